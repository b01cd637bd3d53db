' Builds a set of derived indices and a refined rock name for each sample held in Module1.DataB,
' taking the samples from a file or from the active grid and sending the results back the same
' way. TASCModal copies DataB columns 5-31 into a local numeric table, derives the indices, and
' writes them to columns 31-37. It then calls EquationsOfLeBAS and CIPWFull. When SubdivideTAS is
' set, the name in column NameCol and the Module1 Vol arrays drive a chain of renaming tests.
' Finally it rewrites columns 5-100, adds a silica class in column 85, sets NumCols, and hands off
' to Writetofile or to GenNew and the formatting calls.
Partial Public Class FileProcOpt
    Inherits System.Windows.Forms.Form


    Sub TASCModal()
        Dim DataCalc(,) As Single
        Dim I As Long
        Dim Sumcatsanhy() As Single, FeO() As Single, Felsic() As Single, MgRatio() As Single
        Dim Mafic() As Single, Sindex() As Single, SolidIndex() As Single
        Dim II As Long
        ' Any runtime error, including a cast failure when the active control is not a grid, jumps
        ' to Err_Renamed. That handler reports the error and restores the cursor, and DataB keeps
        ' whatever was written so far.
        On Error GoTo Err_Renamed

        ' DataCalc is indexed (row, sample). Rows 1-27 receive copied values; rows 28-100 are
        ' never assigned here and stay 0. The sample bound is reset inside the loop below, which
        ' uses Num as it stands after reading.
        ReDim DataCalc(100, Module1.Num)

        ' Calcfromfile1 picks both the source and the destination: file data goes back through
        ' Writetofile, and grid data goes through GenNew and the formatting calls.
        If Calcfromfile1 = True Then
            Readfromfile()
        Else
            If Not Main Is Nothing Then
                ' If no MDI child is active, this access fails and control jumps to Err_Renamed.
                ' The row 1 headers are written before Num is checked, so they remain even when
                ' the run stops with Insufficient Data.
                Dim ActiveSS As FlexCell.Grid = CType(MDIForm1.ActiveMdiChild.ActiveControl, FlexCell.Grid)
                If Not ActiveSS Is Nothing Then
                    With ActiveSS
                        .Cell(1, 32).Text = "K2O+Na2O"
                        .Cell(1, 33).Text = "FeOt"
                        .Cell(1, 34).Text = "MgRatio"
                        .Cell(1, 35).Text = "Felsic Index"
                        .Cell(1, 36).Text = "Mafic Index"
                        .Cell(1, 37).Text = "SIndex"
                    End With
                End If
            End If
            ReadGrid()
        End If

        If Num <= 0 Then
            MsgBox("Insufficient Data", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        For I = 1 To Num
            ' ReDim Preserve may change only the last bound, which is why samples sit in the
            ' second index. For example, with Num = 3 the passes size it to 1, 2, then 3.
            ReDim Preserve DataCalc(100, I)

            ReDim Preserve Sumcatsanhy(I)
            ReDim Preserve FeO(I)
            ReDim Preserve Felsic(I)
            ReDim Preserve MgRatio(I)
            ReDim Preserve Sindex(I)
            ReDim Preserve Mafic(I)
            ReDim Preserve SolidIndex(I)

            ' Val reads only the leading number and gives 0 for blank or non-numeric text, so a
            ' missing value counts as 0 in every index below.
            DataCalc(1, I) = Val(Module1.DataB(5, I))
            DataCalc(2, I) = Val(Module1.DataB(6, I))
            DataCalc(3, I) = Val(Module1.DataB(7, I))
            DataCalc(4, I) = Val(Module1.DataB(8, I))
            DataCalc(5, I) = Val(Module1.DataB(9, I))
            DataCalc(6, I) = Val(Module1.DataB(10, I))
            DataCalc(7, I) = Val(Module1.DataB(11, I))
            DataCalc(8, I) = Val(Module1.DataB(12, I))
            DataCalc(9, I) = Val(Module1.DataB(13, I))
            DataCalc(10, I) = Val(Module1.DataB(14, I))
            DataCalc(11, I) = Val(Module1.DataB(15, I))
            DataCalc(12, I) = Val(Module1.DataB(16, I))
            DataCalc(13, I) = Val(Module1.DataB(17, I))
            DataCalc(14, I) = Val(Module1.DataB(18, I))
            DataCalc(15, I) = Val(Module1.DataB(19, I))
            DataCalc(16, I) = Val(Module1.DataB(20, I))
            DataCalc(17, I) = Val(Module1.DataB(21, I))
            DataCalc(18, I) = Val(Module1.DataB(22, I))
            DataCalc(19, I) = Val(Module1.DataB(23, I))
            DataCalc(20, I) = Val(Module1.DataB(24, I))
            DataCalc(21, I) = Val(Module1.DataB(25, I))
            DataCalc(22, I) = Val(Module1.DataB(26, I))
            DataCalc(23, I) = Val(Module1.DataB(27, I))
            ' Rows 24 and 25 come from columns 28 and 29, so when DataCalc is written back, both
            ' columns keep their places.
            DataCalc(24, I) = Val(Module1.DataB(28, I))
            DataCalc(25, I) = Val(Module1.DataB(29, I))
            DataCalc(26, I) = Val(Module1.DataB(30, I))
            DataCalc(27, I) = Val(Module1.DataB(31, I))

            ' This holds rows 9 plus 10, the same two rows later scaled into NNa2O and NK2O. It is
            ' written to column 32.
            FeO(I) = DataCalc(9, I) + DataCalc(10, I)
            ' Example: row 4 = 11.134 and row 5 = 2 give 11.134/1.1134 + 2 = 12.
            Felsic(I) = (DataCalc(4, I) / 1.1134) + DataCalc(5, I)
            ' Floating-point division does not raise on zero. A sample with rows 4, 5 and 7 all 0
            ' therefore gets NaN here and in Sindex, instead of reaching Err_Renamed.
            Mafic(I) = 100 * (DataCalc(7, I) / 40.3) / ((DataCalc(7, I) / 40.3) + ((DataCalc(4, I) / 159.69) * 2) + (DataCalc(5, I) / 71.85))
            ' Example: FeO 6 and row 8 = 4 give 6/(6+4)*100 = 60.
            MgRatio(I) = (FeO(I) / (FeO(I) + DataCalc(8, I))) * 100
            Sindex(I) = 100 * (DataCalc(4, I) + DataCalc(5, I)) / (DataCalc(4, I) + DataCalc(5, I) + DataCalc(7, I))
            SolidIndex(I) = (100 * DataCalc(7, I)) / (DataCalc(7, I) + DataCalc(4, I) + DataCalc(5, I) + FeO(I))
            Sumcatsanhy(I) = 0
            ' The total covers rows 1-26, so row 27 (from column 31) is left out.
            For II = 1 To 26
                Sumcatsanhy(I) = DataCalc(II, I) + Sumcatsanhy(I)
            Next II

            ' Columns 5-100 are cleared, so columns 1-4 are kept. Oxides then go back to columns 5-32,
            ' and columns 31 and 32 are overwritten by the indices.
            For II = 5 To 100
                Module1.DataB(II, I) = ""
            Next II
            For II = 1 To 28
                Module1.DataB(II + 5 - 1, I) = CStr(DataCalc(II, I))
            Next II
            ' Two decimals are used at this stage; the final write-back stores the same values
            ' with three decimals.
            Module1.DataB(31, I) = Format(Sumcatsanhy(I), "##0.00")
            Module1.DataB(32, I) = Format(FeO(I), "##0.00")
            Module1.DataB(33, I) = Format(Felsic(I), "##0.00")
            Module1.DataB(34, I) = Format(Mafic(I), "##0.00")
            Module1.DataB(35, I) = Format(MgRatio(I), "##0.00")
            Module1.DataB(36, I) = Format(Sindex(I), "##0.00")
            Module1.DataB(37, I) = Format(SolidIndex(I), "##0.00")
        Next I

        ' Both calls see DataB as rewritten above: indices in columns 31-37 and columns 38-100
        ' empty.
        EquationsOfLeBAS()

        WT = 3
        CIPWFull(WT)

        ' Each test reads the name left by the tests before it, so their order matters. For
        ' example, a Trachyte renamed Trachydacite by the quartz test is no longer seen by the
        ' later Trachyte tests.
        If SubdivideTAS Then

            For I = 1 To Num
                If Module1.DataB(NameCol, I) = "Basalt" Then
                    If Module1.VolNeph(I) > 0 Then
                        Module1.DataB(NameCol, I) = "Alkali Basalt"
                    Else
                        Module1.DataB(NameCol, I) = "Subalkali Basalt"
                    End If
                End If

                If Module1.DataB(NameCol, I) = "Trachyte" Then
                    ' Quartz is taken as a percentage of quartz plus the three other volumes; for
                    ' example, 25 out of a total of 100 gives 25, which is above 20. The VB "/"
                    ' always divides in floating point, so a zero total gives NaN, which fails the
                    ' test and keeps Trachyte.
                    If (100 * Module1.VolQtz(I) / (Module1.VolQtz(I) + Module1.VolAn(I) + Module1.VolAb(I) + Module1.VolKf(I))) > 20 Then
                        Module1.DataB(NameCol, I) = "Trachydacite"
                    Else
                        Module1.DataB(NameCol, I) = "Trachyte"
                    End If
                End If

                ' Both names are reassigned from olivine volume alone. Exactly 10 gives Tephrite.
                If (Module1.DataB(NameCol, I) = "Basanite") Or (Module1.DataB(NameCol, I) = "Tephrite") Then
                    If Module1.VolOl(I) > 10 Then
                        Module1.DataB(NameCol, I) = "Basanite"
                    Else
                        Module1.DataB(NameCol, I) = "Tephrite"
                    End If
                End If

                If Module1.DataB(NameCol, I) = "Trachybasalt" Then
                    ' The two tests are complementary on the same numbers, so exactly one applies.
                    ' Row 9 = 5 and row 10 = 2 give 3 >= 2, Hawaiite; row 9 = 3 gives 1 < 2,
                    ' Potassic Trachybasalt.
                    If (DataCalc(9, I) - 2) >= DataCalc(10, I) Then
                        Module1.DataB(NameCol, I) = "Hawaiite"
                    End If
                    If (DataCalc(9, I) - 2) < DataCalc(10, I) Then
                        Module1.DataB(NameCol, I) = "Potassic Trachybasalt"
                    End If
                End If

                ' This uses the same row 9 minus 2 versus row 10 split as Trachybasalt, and
                ' Trachyandesite below follows it too.
                If Module1.DataB(NameCol, I) = "Basaltic Trachyandesite" Then
                    If (DataCalc(9, I) - 2) >= DataCalc(10, I) Then
                        Module1.DataB(NameCol, I) = "Mugearite"
                    End If
                    If (DataCalc(9, I) - 2) < DataCalc(10, I) Then
                        Module1.DataB(NameCol, I) = "Shoshonite"
                    End If
                End If

                If Module1.DataB(NameCol, I) = "Trachyandesite" Then
                    If (DataCalc(9, I) - 2) >= DataCalc(10, I) Then
                        Module1.DataB(NameCol, I) = "Benmoreite"
                    End If
                    If (DataCalc(9, I) - 2) < DataCalc(10, I) Then
                        Module1.DataB(NameCol, I) = "Latite"
                    End If
                End If

                Dim NNa2O As Single = CSng(DataCalc(9, I) / 61.939)
                Dim NK2O As Single = CSng(DataCalc(10, I) / 94.2034)
                Dim NAl2O3 As Single = CSng(DataCalc(3, I) / 101.9612)

                ' Example: rows 9 = 6, 10 = 5 and 3 = 10 give (0.0969 + 0.0531) / 0.0981 ≈ 1.53,
                ' above 1, so the renames below apply. A row 3 of 0 with positive alkalis makes
                ' the ratio infinite, which also passes.
                If ((NNa2O + NK2O) / NAl2O3) > 1 Then
                    If Module1.DataB(NameCol, I) = "Trachyte" Then
                        ' Example: row 5 = 4 puts the threshold at 1.33*4 + 4.4 = 9.72, so row 3 =
                        ' 10 gives Comenditic. A row 3 at or below the threshold gives
                        ' Pantelleritic.
                        If DataCalc(3, I) > (1.33 * DataCalc(5, I)) + 4.4 Then
                            Module1.DataB(NameCol, I) = "Comenditic Trachyte"
                        Else
                            Module1.DataB(NameCol, I) = "Pantelleritic Trachyte"
                        End If
                    End If

                    If Module1.DataB(NameCol, I) = "Rhyolite" Then
                        If DataCalc(3, I) > (1.33 * DataCalc(5, I)) + 4.4 Then
                            Module1.DataB(NameCol, I) = "Comenditic Rhyolite"
                        Else
                            Module1.DataB(NameCol, I) = "Pantelleritic Rhyolite"
                        End If

                    End If

                    If Module1.DataB(NameCol, I) = "Phonolite" Then Module1.DataB(NameCol, I) = "Peralkaline Phonolite"

                End If

                ' This runs only when VolKal is exactly 0 and VolCs is positive. A VolCs of
                ' exactly 10 matches no branch and leaves Foidite. With VolCs above 10, the name
                ' also stays when row 10 equals row 9, or when row 10 exceeds row 9 but is 2 or
                ' less.
                If Module1.DataB(NameCol, I) = "Foidite" Then
                    If Module1.VolKal(I) = 0 And Module1.VolCs(I) > 0 Then
                        If (Module1.VolCs(I) > 10) And (DataCalc(10, I) < DataCalc(9, I)) Then Module1.DataB(NameCol, I) = "Melilitite"
                        If (Module1.VolCs(I) > 10) And (DataCalc(10, I) > DataCalc(9, I)) And (DataCalc(10, I) > 2) Then Module1.DataB(NameCol, I) = "Potassic Melilitite"
                        If Module1.VolCs(I) < 10 Then
                            ' Potassic Melilitite is the fallback and is replaced only when
                            ' VolNeph and VolLeuc differ.
                            Module1.DataB(NameCol, I) = "Potassic Melilitite"
                            If Module1.VolNeph(I) > Module1.VolLeuc(I) Then Module1.DataB(NameCol, I) = "Melilite Nephelinite"
                            If Module1.VolNeph(I) < Module1.VolLeuc(I) Then Module1.DataB(NameCol, I) = "Melilite Leucite"
                        End If
                    End If
                End If

            Next I

        End If


        For I = 1 To Num
            ' Whatever sits in columns 5-100 at this point is replaced by "0", including anything
            ' the calls or the renaming stored there. Only DataCalc, the indices and the silica
            ' class are then written back.
            For II = 5 To 100
                Module1.DataB(II, I) = "0"
            Next II
            For II = 1 To 80
                ' Rows 28-80 were never assigned, so columns 32-84 receive "0" unless the index
                ' writes just below replace them.
                Module1.DataB(II + 5 - 1, I) = CStr(DataCalc(II, I))
            Next II
            Module1.DataB(31, I) = Format(Sumcatsanhy(I), "##0.000")
            Module1.DataB(32, I) = Format(FeO(I), "##0.000")
            Module1.DataB(33, I) = Format(Felsic(I), "##0.000")
            Module1.DataB(34, I) = Format(Mafic(I), "##0.000")
            Module1.DataB(35, I) = Format(MgRatio(I), "##0.000")
            Module1.DataB(36, I) = Format(Sindex(I), "##0.000")
            Module1.DataB(37, I) = Format(SolidIndex(I), "##0.000")

            ' Column 5 sets the class. For example, 50 falls in 45-52 and gives Basic, and 63 or
            ' more gives Acid. Values below 35 match no test, so column 85 keeps "0".
            If Val(Module1.DataB(5, I)) >= 35 And Val(Module1.DataB(5, I)) < 45 Then
                Module1.DataB(85, I) = "Ultrabasic"
            End If
            If Val(Module1.DataB(5, I)) >= 45 And Val(Module1.DataB(5, I)) < 52 Then
                Module1.DataB(85, I) = "Basic"
            End If
            If Val(Module1.DataB(5, I)) >= 52 And Val(Module1.DataB(5, I)) < 63 Then
                Module1.DataB(85, I) = "Intermediate"
            End If
            If Val(Module1.DataB(5, I)) >= 63 Then
                Module1.DataB(85, I) = "Acid"
            End If
        Next I
        ' 85 is the last column filled above.
        NumCols = 85

        If Calcfromfile1 = True Then
            Writetofile()
        Else
            GenNew()
            FormatAll = True
            FormatData()
            PlaceText()
        End If


        Exit Sub
Err_Renamed:

        ' Errors skip the write-out entirely, so neither Writetofile nor GenNew runs after a
        ' failure.
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Calculation Error")
        Cursor.Current = Cursors.Default

    End Sub


End Class
