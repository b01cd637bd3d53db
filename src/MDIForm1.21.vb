' Classifies rock samples for the TAS scheme. TASC loads samples from a file or from the active
' grid into DataB, copies columns 5 to 31 into a working array and writes a total and six derived
' indices into columns 31 to 37. It then calls EquationsOfLeBAS and CIPWFull, and when
' SubdivideTAS is set it refines the names in NameCol using the norm arrays and oxide tests.
' Finally it either writes the results back to the file or rebuilds and labels the active grid
' window.
Imports FlexCell

Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    Public Sub TASC()
        '******************************************************************************************************************************
        'This subroutine calculates the TAS classification of samples. It uses norm calculations
        'and then subdivides some of the TAS fields.
        '
        '******************************************************************************************************************************
        Dim Q As Int64
        Dim VFeot(), vAlkali(), vFeom() As Single, VTasIndex() As Single, VMg() As Single, VSi() As Single
        'the following variables hold temporary data that are used in the calculations but not saved
        Dim Y() As Single
        Dim VolCalc(,) As Single
        Dim A As Long

        ' Any runtime error jumps to the end, resets the cursor and reports the error, leaving
        ' DataB partly updated.
        On Error GoTo TASCerror

        ' This sizes VolCalc from whatever Num holds before the read. It is regrown inside the
        ' loop, where ReDim Preserve may only change the last dimension, so samples must stay in
        ' the second index.
        ReDim VolCalc(100, Num)
        Dim f1 As Grid
        If Main IsNot Nothing Then
            ' The active control of the MDI child is assumed to be a FlexCell Grid. Its header row
            ' gets the labels for the derived columns before the data is read.
            f1 = ActiveMdiChild.ActiveControl
            If f1 IsNot Nothing Then
                f1.Cell(1, 32).Text = "K2O+Na2O"
                f1.Cell(1, 33).Text = "FeOt"
                f1.Cell(1, 34).Text = "MgRatio"
                f1.Cell(1, 35).Text = "Felsic Index"
                f1.Cell(1, 36).Text = "Mafic Index"
                f1.Cell(1, 37).Text = "SIndex"
            End If
        End If
        If Calcfromfile1 = True Then
            Readfromfile()
        Else
            ReadGrid()
        End If
        ' When no samples are read, the routine leaves after the header labels have been written
        ' and before any DataB change.
        If Num <= 0 Then
            MsgBox("Insufficient Data", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        For Q = 1 To Num
            ReDim Preserve VolCalc(100, Q)
            ReDim Preserve Y(Q)
            ReDim Preserve VFeot(Q)
            ReDim Preserve vFeom(Q)
            ReDim Preserve VTasIndex(Q)
            ReDim Preserve vAlkali(Q)
            ReDim Preserve VMg(Q)
            ReDim Preserve VSi(Q)
            ' VolCalc(k, Q) holds DataB column k + 4. For example, VolCalc(9, Q) is column 13. Val
            ' turns blank or non-numeric cells into 0.
            VolCalc(1, Q) = Val(DataB(5, Q))
            VolCalc(2, Q) = Val(DataB(6, Q))
            VolCalc(3, Q) = Val(DataB(7, Q))
            VolCalc(4, Q) = Val(DataB(8, Q))
            VolCalc(5, Q) = Val(DataB(9, Q))
            VolCalc(6, Q) = Val(DataB(10, Q))
            VolCalc(7, Q) = Val(DataB(11, Q))
            VolCalc(8, Q) = Val(DataB(12, Q))
            VolCalc(9, Q) = Val(DataB(13, Q))
            VolCalc(10, Q) = Val(DataB(14, Q))
            VolCalc(11, Q) = Val(DataB(15, Q))
            VolCalc(12, Q) = Val(DataB(16, Q))
            VolCalc(13, Q) = Val(DataB(17, Q))
            VolCalc(14, Q) = Val(DataB(18, Q))
            VolCalc(15, Q) = Val(DataB(19, Q))
            VolCalc(16, Q) = Val(DataB(20, Q))
            VolCalc(17, Q) = Val(DataB(21, Q))
            VolCalc(18, Q) = Val(DataB(22, Q))
            VolCalc(19, Q) = Val(DataB(23, Q))
            VolCalc(20, Q) = Val(DataB(24, Q))
            VolCalc(21, Q) = Val(DataB(25, Q))
            VolCalc(22, Q) = Val(DataB(26, Q))
            VolCalc(23, Q) = Val(DataB(27, Q))
            VolCalc(24, Q) = Val(DataB(28, Q))
            VolCalc(25, Q) = Val(DataB(29, Q))
            VolCalc(26, Q) = Val(DataB(30, Q))
            VolCalc(27, Q) = Val(DataB(31, Q))
            ' Every division here is in Single arithmetic. A zero denominator gives Infinity or
            ' NaN rather than an error, and Format writes that result into DataB.
            VFeot(Q) = VolCalc(9, Q) + VolCalc(10, Q)
            vFeom(Q) = (VolCalc(4, Q) / 1.1134) + VolCalc(5, Q)
            VMg(Q) = 100 * (VolCalc(7, Q) / 40.3) / ((VolCalc(7, Q) / 40.3) + (VolCalc(4, Q) / 159.69) * 2 + (VolCalc(5, Q) / 71.85))
            VTasIndex(Q) = (VFeot(Q) / (VFeot(Q) + VolCalc(8, Q))) * 100
            vAlkali(Q) = (100 * (VolCalc(4, Q) + VolCalc(5, Q))) / (VolCalc(4, Q) + VolCalc(5, Q) + VolCalc(7, Q))
            VSi(Q) = ((100 * VolCalc(7, Q)) / (VolCalc(7, Q) + VolCalc(4, Q) + VolCalc(5, Q) + VFeot(Q)))

            ' The total adds entries 1 to 26, which are DataB columns 5 to 30. For example,
            ' entries of 50, 15 and 10 with the rest zero give 75.00 in column 31.
            Y(Q) = 0
            For A = 1 To 26
                Y(Q) = VolCalc(A, Q) + Y(Q)
            Next
            For A = 1 To 28
                ' Writes values 1 to 28 back to columns 5 to 32. Columns 31 and 32 are overwritten
                ' just below.
                DataB(A + 5 - 1, Q) = VolCalc(A, Q)
            Next
            DataB(31, Q) = Format((Y(Q)), "##0.00")
            DataB(32, Q) = Format((VFeot(Q)), "##0.00")
            DataB(33, Q) = Format((vFeom(Q)), "##0.00")
            DataB(34, Q) = Format((VMg(Q)), "##0.00")
            DataB(35, Q) = Format((VTasIndex(Q)), "##0.00")
            DataB(36, Q) = Format((vAlkali(Q)), "##0.00")
            DataB(37, Q) = Format((VSi(Q)), "##0.00")

        Next
        ' The base names are computed before the norm, and the subdivision below reads both the
        ' names in NameCol and the Vol arrays. It therefore depends on EquationsOfLeBAS and then
        ' CIPWFull having run first.
        EquationsOfLeBAS()

        'Calculate the normative formulae, as per CIPW calculation.
        Wt = 2
        CIPWFull(Wt)
        'Subdivide all TAS fields
        If SubdivideTAS = True Then
            For Q = 1 To Num
                ' Each test reads the name as changed by the tests above it. So a Trachyte renamed
                ' Trachydacite is skipped by the peralkaline test further down.
                If DataB(NameCol, Q) = "Basalt" Then
                    If VolNeph(Q) > 0 Then
                        DataB(NameCol, Q) = "Alkali Basalt"
                    Else
                        DataB(NameCol, Q) = "Subalkali Basalt"
                    End If
                End If
                If DataB(NameCol, Q) = "Trachyte" Then
                    ' The Qtz share uses the norm values of Qtz, An, Ab and Kf. For example, 12
                    ' against a sum of 50 gives 24, which is above 20, so the sample becomes
                    ' Trachydacite.
                    If 100 * VolQtz(Q) / (VolQtz(Q) + VolAn(Q) + VolAb(Q) + VolKf(Q)) > 20 Then
                        DataB(NameCol, Q) = "Trachydacite"
                    Else
                        DataB(NameCol, Q) = "Trachyte"
                    End If
                End If
                If DataB(NameCol, Q) = "Basanite" Or DataB(NameCol, Q) = "Tephrite" Then
                    If VolOl(Q) > 10 Then
                        DataB(NameCol, Q) = "Basanite"
                    Else
                        DataB(NameCol, Q) = "Tephrite"
                    End If
                End If
                If DataB(NameCol, Q) = "Trachybasalt" Then
                    ' The two conditions are complementary, so exactly one name applies. For
                    ' example, with VolCalc(9) = 4.0 and VolCalc(10) = 1.5, 4.0 - 2.0 = 2.0 >=
                    ' 1.5, giving Hawaiite. With VolCalc(10) = 2.5 the sample becomes Potassic
                    ' Trachybasalt.
                    If VolCalc(9, Q) - 2.0 >= VolCalc(10, Q) Then DataB(NameCol, Q) = "Hawaiite"
                    If VolCalc(9, Q) - 2.0 < VolCalc(10, Q) Then DataB(NameCol, Q) = "Potassic Trachybasalt"
                End If
                If DataB(NameCol, Q) = "Basaltic Trachyandesite" Then
                    If VolCalc(9, Q) - 2.0 >= VolCalc(10, Q) Then DataB(NameCol, Q) = "Mugearite"
                    If VolCalc(9, Q) - 2.0 < VolCalc(10, Q) Then DataB(NameCol, Q) = "Shoshonite"
                End If
                If DataB(NameCol, Q) = "Trachyandesite" Then
                    If VolCalc(9, Q) - 2.0 >= VolCalc(10, Q) Then DataB(NameCol, Q) = "Benmoreite"
                    If VolCalc(9, Q) - 2.0 < VolCalc(10, Q) Then DataB(NameCol, Q) = "Latite"
                End If
                ' The oxide amounts are divided by the constants used in the code to give molar
                ' amounts. A ratio of (Na2O + K2O) to Al2O3 above 1 selects the peralkaline names.
                Dim Na2OMol, K2OMol, A23Mol As Single
                Na2OMol = VolCalc(9, Q) / 61.939
                K2OMol = VolCalc(10, Q) / 94.2034
                A23Mol = VolCalc(3, Q) / 101.9612
                ' If VolCalc(3) is 0 and either alkali is positive, the ratio is Infinity and the
                ' branch is taken. If all three are 0, the ratio is NaN, the comparison is false
                ' and the branch is skipped.
                If ((Na2OMol + K2OMol) / A23Mol) > 1 Then
                    If DataB(NameCol, Q) = "Trachyte" Then
                        ' For example, with VolCalc(5) = 6 the limit is 1.33 * 6 + 4.4 = 12.38. A
                        ' VolCalc(3) of 13 then gives the comenditic name, and a value of 12 gives
                        ' the pantelleritic one.
                        If VolCalc(3, Q) > (1.33 * VolCalc(5, Q) + 4.4) Then
                            DataB(NameCol, Q) = "Comenditic Trachyte"
                        Else
                            DataB(NameCol, Q) = "Pantelleritic Trachyte"
                        End If
                    End If
                    If DataB(NameCol, Q) = "Rhyolite" Then
                        If VolCalc(3, Q) > (1.33 * VolCalc(5, Q) + 4.4) Then
                            DataB(NameCol, Q) = "Comenditic Rhyolite"
                        Else
                            DataB(NameCol, Q) = "Pantelleritic Rhyolite"
                        End If
                    End If
                    If DataB(NameCol, Q) = "Phonolite" Then
                        DataB(NameCol, Q) = "Peralkaline Phonolite"
                    End If
                End If

                ' Only Foidites with VolKal equal to 0 and a positive VolCs are renamed. A VolCs
                ' of exactly 10 matches none of the inner tests, so the name stays Foidite.
                If DataB(NameCol, Q) = "Foidite" AndAlso (VolKal(Q) = 0 And VolCs(Q) > 0) Then
                    If VolCs(Q) > 10 And VolCalc(10, Q) < VolCalc(9, Q) Then DataB(NameCol, Q) = "Melilitite"
                    If VolCs(Q) > 10 And VolCalc(10, Q) > VolCalc(9, Q) And VolCalc(10, Q) > 2 Then DataB(NameCol, Q) = "Potassic Melilitite"
                    If VolCs(Q) < 10 Then
                        ' This assignment is the default. It stands only when VolNeph and VolLeuc
                        ' are equal, because otherwise one of the next two lines overrides it.
                        DataB(NameCol, Q) = "Potassic Melilitite"
                        If VolNeph(Q) > VolLeuc(Q) Then DataB(NameCol, Q) = "Melilite Nephelinite"
                        If VolNeph(Q) < VolLeuc(Q) Then DataB(NameCol, Q) = "Melilite Leucite"
                    End If
                End If
            Next Q
        End If
        NumCols = 32
        ' The file path returns here after Writetofile, which skips the grid rebuild and the
        ' window updates below.
        If Calcfromfile1 = True Then Writetofile() : Exit Sub     'done if we are doing this calculation for an external file
        GenNew()
        FormatAll = True
        FormatData()
        PlaceNorm()
        ' The sample grid belongs to the active MDI child, whose Tag indexes FState. The routine
        ' marks that window as edited, appends the classification to its title and shows the new
        ' graph type in the status bar.
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True
        ActiveMdiChild.Text = ActiveMdiChild.Text + "TAS Classification"
        FState(Val(ActiveMdiChild.Tag)).GraphType = "TAS Classification"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        Exit Sub


' The handler only restores the cursor and shows the error text. Any DataB columns and names
' already changed keep their new values.
TASCerror:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Calculation Error")

    End Sub

End Class
