' Recomputes oxide totals and several ratio indices for every sample row in DataB, runs the
' EquationsOfLeBAS and CIPWFull routines, optionally refines rock names, and writes the results
' back to a file or to the active grid. TASCModal reads input either from a file or from the
' active child's Grid, copies DataB columns into the numeric DatX table, and writes the derived
' values back. Only then does it call the two routines, and the subdivision rules that follow read
' DataB(NameCol, j) and the Vol arrays. A final pass rebuilds columns 5 to 100 and adds a silica
' grade. File mode then writes out and stops, while grid mode regenerates, formats and relabels
' the grid and updates the child's FState entry. The other handlers show helper forms or
' shell-open database paths held in shared variables.
Option Explicit On
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports FlexCell
Imports System.Drawing.Drawing2D

Partial Public Class MDIForm1
    Inherits Form

    Private ExtraToolStripMenuItem As ToolStripMenuItem

    Sub TASCModal()
        ' Per-sample result arrays, left unsized here and grown inside the sample loop so that
        ' index j matches the sample number; index 0 is never used.
        Dim i2(), IM(), FeoC(), K2ON2O(), ABPlusAN(), ANOL(), QC() As Single
        ' Any runtime error jumps to err_, which restores the cursor and shows the error message,
        ' and DataB keeps whatever was written before the failure.
        On Error GoTo err_

        ' Sized from Num before the read step runs, so the loop below re-sizes it to whatever Num
        ' the read leaves.
        Dim DatX(100, Num) As Single
        Dim r, Na2OMol, K2OMol, Al2O3Mol As Single
        Dim j, ar As Long
        Dim g As Grid

        ' File mode reads DataB from a file and, further down, writes back to a file and exits
        ' before any grid work. Grid mode labels columns 32 to 37 on the active grid and then
        ' reads the grid.
        If Calcfromfile1 = True Then
            Readfromfile()
        Else

            If Not Main Is Nothing Then
                ' The active control is converted to Grid implicitly, so an active control of
                ' another type raises an error that lands in err_.
                g = ActiveMdiChild.ActiveControl
                If Not g Is Nothing Then
                    With g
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

        ' Guards every loop below: with no samples, nothing is computed or written, and the cursor
        ' is reset before returning.
        If Num <= 0 Then
            MsgBox("Insufficient Data", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Return
        End If

        For j = 1 To Num

            ' ReDim Preserve may only change the last dimension, which is why DatX is grown along
            ' the sample index; each array gains exactly one slot per sample.
            ReDim Preserve DatX(100, j)
            ReDim Preserve i2(j)
            ReDim Preserve K2ON2O(j)
            ReDim Preserve FeoC(j)
            ReDim Preserve ABPlusAN(j)
            ReDim Preserve QC(j)
            ReDim Preserve ANOL(j)
            ReDim Preserve IM(j)

            ' DatX rows 1 to 27 mirror DataB columns 5 to 31 (row = column - 4). Val turns text
            ' that cannot be parsed as a number into 0, so blank cells count as zero.
            DatX(1, j) = Val(DataB(5, j))
            DatX(2, j) = Val(DataB(6, j))
            DatX(3, j) = Val(DataB(7, j))
            DatX(4, j) = Val(DataB(8, j))
            DatX(5, j) = Val(DataB(9, j))
            DatX(6, j) = Val(DataB(10, j))
            DatX(7, j) = Val(DataB(11, j))
            DatX(8, j) = Val(DataB(12, j))
            DatX(9, j) = Val(DataB(13, j))
            DatX(10, j) = Val(DataB(14, j))
            DatX(11, j) = Val(DataB(15, j))
            DatX(12, j) = Val(DataB(16, j))  'h2o+
            DatX(13, j) = Val(DataB(17, j))
            DatX(14, j) = Val(DataB(18, j))
            DatX(15, j) = Val(DataB(19, j))
            DatX(16, j) = Val(DataB(20, j))
            DatX(17, j) = Val(DataB(21, j))
            DatX(18, j) = Val(DataB(22, j))
            DatX(19, j) = Val(DataB(23, j))
            DatX(20, j) = Val(DataB(24, j))
            DatX(21, j) = Val(DataB(25, j))
            DatX(22, j) = Val(DataB(26, j))
            DatX(23, j) = Val(DataB(27, j))
            DatX(24, j) = Val(DataB(28, j))
            DatX(25, j) = Val(DataB(29, j))
            DatX(26, j) = Val(DataB(30, j))
            DatX(27, j) = Val(DataB(31, j))
            ' Rows 34 to 85 take columns 38 to 89, using the same offset of 4. Rows 28 to 33 are
            ' skipped and stay 0.
            For ar = 34 To 85
                DatX(ar, j) = Val(DataB(ar + 4, j))
            Next

            'alkalinity indices
            K2ON2O(j) = DatX(9, j) + DatX(10, j) 'k2o+na2o
            ' Example: DatX(4)=2.2268 and DatX(5)=3 give 2.2268/1.1134 + 3 = 5.
            FeoC(j) = DatX(4, j) / 1.1134 + DatX(5, j) 'total feo
            ' Percentage share of the DatX(7) term in a sum of three scaled terms, where the
            ' DatX(4) term counts twice. With Single division, a zero denominator yields NaN or
            ' infinity instead of an error.
            ANOL(j) = 100.0# * (DatX(7, j) / 40.3) / (DatX(7, j) / 40.3 + DatX(4, j) / 159.69 * 2.0# + DatX(5, j) / 71.85)
            ' Example: an alkali sum of 6 and DatX(8)=4 give 6/(6+4)*100 = 60.
            ABPlusAN(j) = K2ON2O(j) / (K2ON2O(j) + DatX(8, j)) * 100
            ' Example: DatX(4)=2, DatX(5)=6 and DatX(7)=2 give 100*8/10 = 80.
            QC(j) = 100 * (DatX(4, j) + DatX(5, j)) / (DatX(4, j) + DatX(5, j) + DatX(7, j))
            ' The same pattern as QC, but the alkali sum is added to the denominator.
            IM(j) = 100 * DatX(7, j) / (DatX(7, j) + DatX(4, j) + DatX(5, j) + K2ON2O(j))

            i2(j) = 0
            ' The total covers rows 1 to 26 only (columns 5 to 30), so an existing Total in column
            ' 31 is recomputed rather than added in.
            For ar = 1 To 26
                i2(j) = DatX(ar, j) + i2(j)
            Next
            ' Writes the parsed values back to columns 5 to 32. Column 32 briefly receives the
            ' zero in DatX(28) before the alkali sum overwrites it.
            For ar = 1 To 28
                DataB(ar + 5 - 1, j) = DatX(ar, j)
            Next
            'data after dat
            DataB(31, j) = Format(i2(j), "##0.00")
            'alk indices
            DataB(32, j) = Format(K2ON2O(j), "##0.00")
            DataB(33, j) = Format(FeoC(j), "##0.00")
            DataB(34, j) = Format(ANOL(j), "##0.00")
            DataB(35, j) = Format(ABPlusAN(j), "##0.00")
            DataB(36, j) = Format(QC(j), "##0.00")
            DataB(37, j) = Format(IM(j), "##0.00")
        Next

        ' These run after DataB holds the recomputed values and two-decimal indices, so they work
        ' on the refreshed row data.
        EquationsOfLeBAS()
        WT = 3
        CIPWFull(WT)

        ' The rules below run in sequence on the same name cell, so a name set by one rule can
        ' still be changed by a later rule. For example, a Trachyte that stays Trachyte in the
        ' quartz test may later become Comenditic or Pantelleritic Trachyte.
        If SubdivideTAS = True Then 'if Subdivide TAS

            For j = 1 To Num

                Dim d2 As Single

                '------   Basalt subdivision (Moore, 1979)
                If DataB(NameCol, j) = "Basalt" Then
                    If VolNeph(j) > 0 Then
                        DataB(NameCol, j) = "Alkali Basalt"
                    Else
                        DataB(NameCol, j) = "Subalkali Basalt"
                    End If
                End If

                '------   Trachytoid subdivision, QAPF Streckesen (1979)
                '------   Trachyte subdivision
                If DataB(NameCol, j) = "Trachyte" Then
                    Dim Q0 As Single
                    Dim QAP As Single
                    Q0 = VolQtz(j)
                    QAP = VolQtz(j) + VolAn(j) + VolAb(j) + VolKf(j)
                    ' Quartz as a percentage of the four Vol values. Example: VolQtz 25 with the
                    ' other three summing to 75 gives d2 = 25, which is above 20, so the rock
                    ' becomes Trachydacite.
                    d2 = 100 * Q0 / QAP
                    If d2 > 20 Then
                        DataB(NameCol, j) = "Trachydacite"
                    Else
                        DataB(NameCol, j) = "Trachyte"
                    End If
                End If

                '------   Basanitoid subdivision (According to IUGS)
                '------   Basanite if Ol > 10%, otherwise Tephrite
                If DataB(NameCol, j) = "Basanite" Or
                    DataB(NameCol, j) = "Tephrite" Then
                    ' Strictly greater than 10, so exactly 10 gives Tephrite.
                    If VolOl(j) > 10.0# Then
                        DataB(NameCol, j) = "Basanite"
                    Else
                        DataB(NameCol, j) = "Tephrite"
                    End If
                End If

                '------   Trachybasalt splitting
                If DataB(NameCol, j) = "Trachybasalt" Then
                    ' The two tests are complements, so exactly one fires. Example: DatX(9)=5 and
                    ' DatX(10)=2 give 5-2=3 >= 2, so the rock becomes Hawaiite. With DatX(10)=3.5
                    ' it becomes Potassic Trachybasalt.
                    If DatX(9, j) - 2.0# >= DatX(10, j) Then DataB(NameCol, j) = "Hawaiite"
                    If DatX(9, j) - 2.0# < DatX(10, j) Then DataB(NameCol, j) = "Potassic Trachybasalt"
                End If

                '------   Basaltic Trachyandesite splitting
                If DataB(NameCol, j) = "Basaltic Trachyandesite" Then
                    ' Same Na-minus-2 versus K split as the Trachybasalt rule above.
                    If DatX(9, j) - 2.0# >= DatX(10, j) Then DataB(NameCol, j) = "Mugearite"
                    If DatX(9, j) - 2.0# < DatX(10, j) Then DataB(NameCol, j) = "Shoshonite"
                End If

                '------   Trachyandesite splitting
                If DataB(NameCol, j) = "Trachyandesite" Then
                    ' Same split again, giving Benmoreite or Latite.
                    If DatX(9, j) - 2.0# >= DatX(10, j) Then DataB(NameCol, j) = "Benmoreite"
                    If DatX(9, j) - 2.0# < DatX(10, j) Then DataB(NameCol, j) = "Latite"
                End If

                '-----   Peralkaline subdivision (Sharpless et al., 1993)

                Na2OMol = DatX(9, j) / 61.939
                K2OMol = DatX(10, j) / 94.2034
                Al2O3Mol = DatX(3, j) / 101.9612
                ' Ratio of the two alkali mole values to the Al2O3 mole value. Example: DatX(9)=6,
                ' DatX(10)=5 and DatX(3)=12 give about (0.0969+0.0531)/0.1177, or about 1.27, so
                ' the peralkaline branch runs.
                r = (Na2OMol + K2OMol) / Al2O3Mol

                If r > 1 Then
                    If DataB(NameCol, j) = "Trachyte" Then
                        ' Example: DatX(5)=4 gives 1.33*4+4.4 = 9.72, and DatX(3)=12 exceeds it,
                        ' so the rock becomes Comenditic Trachyte.
                        If DatX(3, j) > 1.33 * DatX(5, j) + 4.4 Then
                            DataB(NameCol, j) = "Comenditic Trachyte"
                        Else
                            DataB(NameCol, j) = "Pantelleritic Trachyte"
                        End If
                    End If
                    If DataB(NameCol, j) = "Rhyolite" Then
                        If DatX(3, j) > 1.33 * DatX(5, j) + 4.4 Then
                            DataB(NameCol, j) = "Comenditic Rhyolite"
                        Else
                            DataB(NameCol, j) = "Pantelleritic Rhyolite"
                        End If
                    End If
                    If DataB(NameCol, j) = "Phonolite" Then
                        DataB(NameCol, j) = "Peralkaline Phonolite"
                    End If
                End If

                '------   Melilitite subdivision
                If DataB(NameCol, j) = "Foidite" AndAlso (VolKal(j) = 0.0# And VolCs(j) > 0) Then
                    ' Inside this branch, VolCs exactly 10 matches none of the three tests, so the
                    ' name stays Foidite. VolCs above 10 with K2O above Na2O but not above 2 also
                    ' leaves Foidite.
                    If VolCs(j) > 10.0# And DatX(10, j) < DatX(9, j) Then
                        DataB(NameCol, j) = "Melilitite"
                    End If

                    If VolCs(j) > 10.0# And DatX(10, j) > DatX(9, j) And DatX(10, j) > 2.0# Then
                        DataB(NameCol, j) = "Potassic Melilitite"
                    End If

                    ' Potassic Melilitite is the default here. It is replaced when VolNeph and
                    ' VolLeuc differ, and it stays when they are equal.
                    If VolCs(j) < 10.0# Then

                        DataB(NameCol, j) = "Potassic Melilitite"
                        If VolNeph(j) > VolLeuc(j) Then
                            DataB(NameCol, j) = "Melilite Nephelinite"
                        End If
                        If VolNeph(j) < VolLeuc(j) Then
                            DataB(NameCol, j) = "Melilite Leucite"
                        End If
                    End If
                End If

            Next j
        End If

        ' Columns 5 to 100 are reset to "0" and then refilled from DatX rows 1 to 85. Rows 28 to
        ' 33 were never read, so columns 32 to 37 come out 0 until the indices are rewritten
        ' below.
        For j = 1 To Num

            ' Column 90 is also reset, so a sample with DataB(5) below 35 keeps "0" as its silica
            ' grade. Columns 91 to 100 are left at "0".
            For ar = 5 To 100

                DataB(ar, j) = "0"

            Next ar

            ' Rows 1 to 85 fill columns 5 to 89, including the subdivision-independent values
            ' written earlier.
            For ar = 1 To 85

                DataB(ar + 5 - 1, j) = DatX(ar, j)

            Next ar

            ' The second write uses three decimals and replaces the two-decimal values written in
            ' the first loop.
            DataB(31, j) = Format(i2(j), "##0.000")
            'alk indices
            DataB(32, j) = Format(K2ON2O(j), "##0.000")
            DataB(33, j) = Format(FeoC(j), "##0.000")
            DataB(34, j) = Format(ANOL(j), "##0.000")
            DataB(35, j) = Format(ABPlusAN(j), "##0.000")
            DataB(36, j) = Format(QC(j), "##0.000")
            DataB(37, j) = Format(IM(j), "##0.000")

            ' Bands are half-open on SiO2. Example: 50 gives Basic, 63 gives Acid, and 34 matches
            ' no band.
            If Val(DataB(5, j)) >= 35.0# And Val(DataB(5, j)) < 45.0# Then DataB(90, j) = "Ultrabasic"
            If Val(DataB(5, j)) >= 45.0# And Val(DataB(5, j)) < 52.0# Then DataB(90, j) = "Basic"
            If Val(DataB(5, j)) >= 52.0# And Val(DataB(5, j)) < 63.0# Then DataB(90, j) = "Intermediate"
            If Val(DataB(5, j)) >= 63.0# Then DataB(90, j) = "Acid"

        Next j
        ' Matches the last column written, the silica grade in column 90.
        NumCols = 90
        ' File mode ends here, so the grid regeneration, relabelling and FState updates below
        ' happen only in grid mode.
        If Calcfromfile1 = True Then
            Writetofile()
            Exit Sub
        End If

        ' GenNew, FormatData and PlaceText are called in this order, and FormatAll is set just
        ' before FormatData.
        GenNew()
        FormatAll = True
        FormatData()
        PlaceText()

        ' Label for desired grid
        If Not Main Is Nothing Then
            g = ActiveMdiChild.ActiveControl
            If Not g Is Nothing Then
                With g

                    ' Clears headers 1 to 100 so that no stale label remains past column 90.
                    For j = 1 To 100
                        .Cell(1, j).Text = ""
                    Next j

                    ' FState is indexed by the numeric value of the active child's Tag, and the
                    ' status label mirrors its GraphType.
                    FState(Val(ActiveMdiChild.Tag)).GraphType = "Whole Rock"
                    ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

                    .Cell(1, 1).Text = "Sample #"
                    .Cell(1, 2).Text = "Rockname"
                    .Cell(1, 3).Text = "Symbol"
                    .Cell(1, 4).Text = "Color"
                    .Cell(1, 5).Text = "SiO2"
                    .Cell(1, 6).Text = "TiO2"
                    .Cell(1, 7).Text = "Al2O3"
                    .Cell(1, 8).Text = "Fe2O3"
                    .Cell(1, 9).Text = "FeO"
                    .Cell(1, 10).Text = "MnO"
                    .Cell(1, 11).Text = "MgO"
                    .Cell(1, 12).Text = "CaO"
                    .Cell(1, 13).Text = "Na2O"
                    .Cell(1, 14).Text = "K2O"
                    .Cell(1, 16).Text = "H2O+"
                    .Cell(1, 17).Text = "H2O-"
                    .Cell(1, 15).Text = "P2O5"
                    .Cell(1, 18).Text = "CO2"
                    .Cell(1, 29).Text = "Cl"
                    .Cell(1, 28).Text = "F"
                    .Cell(1, 30).Text = "S"
                    .Cell(1, 19).Text = "Other"
                    .Cell(1, 21).Text = "Cr2O3"
                    .Cell(1, 20).Text = "ZrO2"
                    .Cell(1, 22).Text = "V2O3"
                    .Cell(1, 23).Text = "NiO"
                    .Cell(1, 24).Text = "CoO"
                    .Cell(1, 25).Text = "BaO"
                    .Cell(1, 26).Text = "SrO"
                    .Cell(1, 27).Text = "Rb2O"
                    .Cell(1, 31).Text = "Total"
                    .Cell(1, 32).Text = "K2O+Na2O"
                    .Cell(1, 33).Text = "FeOt"
                    .Cell(1, 34).Text = "MgRatio"
                    .Cell(1, 35).Text = "Felsic Index"
                    .Cell(1, 36).Text = "Mafic Index"
                    .Cell(1, 37).Text = "SIndex"
                    .Cell(1, 38).Text = "Rb"
                    .Cell(1, 39).Text = "Cs"
                    .Cell(1, 40).Text = "Sr"
                    .Cell(1, 41).Text = "Ba"
                    .Cell(1, 42).Text = "Y"
                    .Cell(1, 43).Text = "Zr"
                    .Cell(1, 44).Text = "Hf"
                    .Cell(1, 45).Text = "V"
                    .Cell(1, 46).Text = "Nb"
                    .Cell(1, 47).Text = "Ta"
                    .Cell(1, 48).Text = "Cr"
                    .Cell(1, 49).Text = "Mo"
                    .Cell(1, 50).Text = "W"
                    .Cell(1, 51).Text = "Co"
                    .Cell(1, 52).Text = "Ni"
                    .Cell(1, 53).Text = "Pd"
                    .Cell(1, 54).Text = "Pt"
                    .Cell(1, 55).Text = "Cu"
                    .Cell(1, 56).Text = "Ag"
                    .Cell(1, 57).Text = "Au"
                    .Cell(1, 58).Text = "Zn"
                    .Cell(1, 59).Text = "Hg"
                    .Cell(1, 60).Text = "B"
                    .Cell(1, 61).Text = "Ga"
                    .Cell(1, 62).Text = "Sn"
                    .Cell(1, 63).Text = "Pb"
                    .Cell(1, 64).Text = "As"
                    .Cell(1, 65).Text = "Sb"
                    .Cell(1, 66).Text = "Bi"
                    .Cell(1, 67).Text = "La"
                    .Cell(1, 68).Text = "Ce"
                    .Cell(1, 69).Text = "Pr"
                    .Cell(1, 70).Text = "Th"
                    .Cell(1, 71).Text = "Pa"
                    .Cell(1, 72).Text = "U"
                    .Cell(1, 73).Text = "Nd"
                    .Cell(1, 74).Text = "Pm"
                    .Cell(1, 75).Text = "Sm"
                    .Cell(1, 76).Text = "Eu"
                    .Cell(1, 77).Text = "Gd"
                    .Cell(1, 78).Text = "Tb"
                    .Cell(1, 79).Text = "Dy"
                    .Cell(1, 80).Text = "Ho"
                    .Cell(1, 81).Text = "Er"
                    .Cell(1, 82).Text = "Tm"
                    .Cell(1, 83).Text = "Yb"
                    .Cell(1, 84).Text = "Lu"
                    .Cell(1, 85).Text = "Trace1"
                    .Cell(1, 86).Text = "Trace2"
                    .Cell(1, 87).Text = "Trace3"
                    .Cell(1, 88).Text = "Trace4"
                    .Cell(1, 89).Text = "Trace5"
                    .Cell(1, 31).Text = "Total"
                    .Cell(1, 90).Text = "Silica Grade"
                End With
            End If
        End If

        ' Marks the child's state as edited. The title suffix is appended on every run, with no
        ' separator.
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True
        ActiveMdiChild.Text = ActiveMdiChild.Text & "TAS Classification"
        FState(Val(ActiveMdiChild.Tag)).GraphType = "TAS Classification"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        Exit Sub

' Handler target for the On Error at the top. It resets the cursor and reports Err.Description,
' leaving earlier writes to DataB in place.
err_:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Calculation Error")
    End Sub

    Private Sub LettersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LettersToolStripMenuItem.Click

    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        ' Shows the About form.
        AboutBox1.Show()
    End Sub

    Private Sub ToolStripMenuItem18_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem18.Click
        ' Shows the Sort1 form.
        Sort1.Show()
    End Sub

    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        ' Shows the SearchFor form.
        SearchFor.Show()
    End Sub

    Private Sub ToolStripMenuItem16_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.Click
        ' Shows the Webconn form.
        Webconn.Show()
    End Sub

    Private Sub DatabaseOptionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DatabaseOptionsToolStripMenuItem.Click
        ' Shows the dbases form.
        dbases.Show()
    End Sub

    Private Sub EconomicMinerasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EconomicMinerasToolStripMenuItem.Click
        ' Any error, such as an empty or missing path, jumps to handler, which opens dbases
        ' instead.
        On Error GoTo handler
        ' Upper-cases the shared path variable in place, so it stays upper case for later calls.
        dbasePathemin = UCase(dbasePathemin)
        Dim proc As New Process()
        With proc
            ' With shell execute on, the file is opened by whatever application the system
            ' associates with it.
            .StartInfo.UseShellExecute = True
            .StartInfo.FileName = dbasePathemin
            .Start()
        End With
        Exit Sub
handler:
        dbases.Show()
    End Sub

    Private Sub GeochemicalDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GeochemicalDatabaseToolStripMenuItem.Click
        ' Same pattern as the economic minerals handler, using dbasePathgchem.
        On Error GoTo handler
        dbasePathgchem = UCase(dbasePathgchem)
        Dim proc As New Process()
        With proc
            .StartInfo.UseShellExecute = True
            .StartInfo.FileName = dbasePathgchem
            .Start()
        End With
        Exit Sub
handler:
        dbases.Show()
    End Sub

    Private Sub MineralsAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MineralsAllToolStripMenuItem.Click
        ' Same open-or-show-dbases pattern, using dbasePathmin.
        On Error GoTo handler
        dbasePathmin = UCase(dbasePathmin)
        Dim proc As New Process()
        With proc
            .StartInfo.UseShellExecute = True
            .StartInfo.FileName = dbasePathmin
            .Start()
        End With
        Exit Sub
handler:
        dbases.Show()
    End Sub

    Private Sub MineralsRockFormingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MineralsRockFormingToolStripMenuItem.Click
        ' Same open-or-show-dbases pattern, using dbasePathrfmin.
        On Error GoTo handler
        dbasePathrfmin = UCase(dbasePathrfmin)
        Dim proc As New Process()
        With proc
            .StartInfo.UseShellExecute = True
            .StartInfo.FileName = dbasePathrfmin
            .Start()
        End With
        Exit Sub
handler:
        dbases.Show()
    End Sub

    Private Sub RocksToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RocksToolStripMenuItem.Click
        ' Same open-or-show-dbases pattern, using dbasePathpet.
        On Error GoTo handler
        dbasePathpet = UCase(dbasePathpet)
        Dim proc As New Process()
        With proc
            .StartInfo.UseShellExecute = True
            .StartInfo.FileName = dbasePathpet
            .Start()
        End With
        Exit Sub
handler:
        dbases.Show()
    End Sub

    Private Sub XRDMineralsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles XRDMineralsToolStripMenuItem.Click
        ' Same open-or-show-dbases pattern, using dbasePathxrd.
        On Error GoTo handler
        dbasePathxrd = UCase(dbasePathxrd)
        Dim proc As New Process()
        With proc
            .StartInfo.UseShellExecute = True
            .StartInfo.FileName = dbasePathxrd
            .Start()
        End With
        Exit Sub
handler:
        dbases.Show()
    End Sub

End Class
