' Three menu handlers recompute derived columns for every sample row of the active data grid. Each
' handler calls ReadGrid, checks Num, copies selected DataB columns into a per-sample working
' array A, derives sums and ratios, and writes them back to DataB as two-decimal text in columns
' 31 and up. GenNew and PlaceText then rebuild the sheet. Afterwards, the FState entry chosen by
' the active child's Tag is marked with Edit1, and its GraphType, the window title and the status
' bar record which calculation ran. Row 1 headers of the focused Grid are relabelled before the
' read in the two total handlers and after the rebuild in the metamorphic one.
Imports FlexCell

Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    Private ToolStripMenuItem2TotalW As ToolStripMenuItem
    Private ToolStripMenuItem3TotalWOut As ToolStripMenuItem

    Private Sub CalcMetamorphicIndicesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal args As System.EventArgs) Handles MetamorphicIndicesToolStripMenuItem.Click


        ' The column-number fields are reset to fixed positions 1 to 7 before the grid is read.
        SampleCol = 1
        NameCol = 2
        SymbolCol = 3
        ColorCol = 4
        XCol = 5
        YCol = 6
        ZCol = 7

        Dim J As Long
        Dim I As Short
        ReadGrid()
        'HOW MANY SAMPLES?
        If Num <= 0 Then
            MsgBox("Insufficient Data", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' A is indexed (slot, sample) with the sample last because ReDim Preserve can only grow
        ' the final dimension of a multidimensional array. Slots up to 100 are allocated, though
        ' at most 26 are used, and sample index 0 is never filled.
        Dim A(100, 1) As Single
        Dim B(1), C(1), D(1), SI(1), PM(1), CP(1) As Single
        For J = 1 To Num
            ReDim Preserve A(100, J)
            ReDim Preserve B(J)
            ReDim Preserve C(J)
            ReDim Preserve CP(J)
            ReDim Preserve D(J)
            ReDim Preserve PM(J)
            ReDim Preserve SI(J)


            ' Val reads the leading number of each cell and gives 0 for blank or non-numeric text,
            ' so empty cells count as zero; assignment narrows the value to Single. Slots 1 to 14
            ' take columns 5 to 18 in order, while slots 15 onward take columns 29, 28, 30, 21, 20
            ' and then 22 to 27.
            A(1, J) = CDbl(Val(DataB(5, J)))
            A(2, J) = CDbl(Val(DataB(6, J)))
            A(3, J) = CDbl(Val(DataB(7, J)))
            A(4, J) = CDbl(Val(DataB(8, J)))
            A(5, J) = CDbl(Val(DataB(9, J)))
            A(6, J) = CDbl(Val(DataB(10, J)))
            A(7, J) = CDbl(Val(DataB(11, J)))
            A(8, J) = CDbl(Val(DataB(12, J)))
            A(9, J) = CDbl(Val(DataB(13, J)))
            A(10, J) = CDbl(Val(DataB(14, J)))
            A(11, J) = CDbl(Val(DataB(15, J)))
            A(12, J) = CDbl(Val(DataB(16, J)))
            A(13, J) = CDbl(Val(DataB(17, J)))
            A(14, J) = CDbl(Val(DataB(18, J)))
            A(15, J) = CDbl(Val(DataB(29, J)))
            A(16, J) = CDbl(Val(DataB(28, J)))
            A(17, J) = CDbl(Val(DataB(30, J)))
            A(18, J) = CDbl(Val(DataB(21, J)))
            A(19, J) = CDbl(Val(DataB(20, J)))
            A(20, J) = CDbl(Val(DataB(22, J)))
            A(21, J) = CDbl(Val(DataB(23, J)))
            A(22, J) = CDbl(Val(DataB(24, J)))
            A(23, J) = CDbl(Val(DataB(25, J)))
            A(24, J) = CDbl(Val(DataB(26, J)))
            A(25, J) = CDbl(Val(DataB(27, J)))
            A(26, J) = 0.0# 'MGO

            ' Worked example: A3=15, A4=3, A9=3 and A10=2 give PM = 18 - 5 = 13, and with A8=1 the
            ' D line gives 18 - 6 = 12.
            PM(J) = ((A(3, J) + A(4, J)) - (A(9, J) + A(10, J)))
            ' CP sums slots 5 to 7 (columns 9 to 11) and is written to both column 35 and column
            ' 38.
            CP(J) = (A(5, J) + A(6, J) + A(7, J))
            C(J) = (A(8, J))
            D(J) = ((A(3, J) + A(4, J)) - (A(9, J) + A(10, J) + A(8, J)))
            SI(J) = (A(10, J))
            B(J) = 0.0#
            ' B totals slots 1 to 25 only, so the zeroed slot 26 plays no part.
            For I = 1 To 25
                B(J) = A(I, J) + B(J)
            Next I

            ' Column 32 is not written by this handler, so it keeps its prior content.
            DataB(31, J) = Format(B(J), "##0.00")
            DataB(33, J) = Format(PM(J), "##0.00")
            DataB(34, J) = Format(C(J), "##0.00")
            DataB(35, J) = Format(CP(J), "##0.00")
            DataB(36, J) = Format(D(J), "##0.00")
            DataB(37, J) = Format(SI(J), "##0.00")
            DataB(38, J) = Format(CP(J), "##0.00")
        Next J



        ' NumCols is raised to 40 ahead of the rebuild, above the highest column written here, 38.
        NumCols = 40
        'redo SheetB
        GenNew()
        PlaceText()
        If Not Main Is Nothing Then
            Dim MD As Grid
            ' Headers are written after GenNew and PlaceText. The CType cast succeeds only when
            ' the active child's focused control is a Grid; this handler has no On Error, so a
            ' failed cast raises an exception out of the handler.
            MD = CType(ActiveMdiChild.ActiveControl, Grid)
            If Not MD Is Nothing Then
                MD.Cell(1, 33).Text = "A"
                MD.Cell(1, 34).Text = "C"
                MD.Cell(1, 35).Text = "F"
                MD.Cell(1, 36).Text = "A'"
                MD.Cell(1, 37).Text = "K"
                MD.Cell(1, 38).Text = "F"

            End If

        End If
        ' The FState entry is picked by the numeric value of the active child's Tag, and the label
        ' is appended to the title with no separator.
        FState(CInt(Val(ActiveMdiChild.Tag))).Edit1 = True
        ActiveMdiChild.Text = ActiveMdiChild.Text & "Metamorphic Indices"
        FState(CInt(Val(ActiveMdiChild.Tag))).GraphType = "Metamorphic Indices"
        ToolStripStatusLabel1.Text = FState(CInt(Val(ActiveMdiChild.Tag))).GraphType

    End Sub

    Private Sub H2OWholeRockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal args As System.EventArgs) Handles H2OWholeRockToolStripMenuItem.Click


    End Sub

    Private Sub TotalInclH2OToolStripMenuItem_Click(ByVal sender As System.Object, ByVal args As System.EventArgs) Handles TotalInclH2OToolStripMenuItem.Click

        ' Any runtime error, such as no active child or a focused control that is not a Grid,
        ' jumps to L0, which restores the cursor and leaves without a message. Floating-point
        ' division by zero below raises no error and yields Infinity or NaN instead.
        On Error GoTo L0

        Dim J As Long
        Dim I As Short
        If Not Main Is Nothing Then
            Dim MD As Grid
            MD = CType(ActiveMdiChild.ActiveControl, Grid)
            If Not MD Is Nothing Then
                ' The labels for columns 32 to 37 line up with the order in which E, F2, FMAFIC,
                ' D, MG and C are written below.
                MD.Cell(1, 32).Text = "K2O+Na2O"
                MD.Cell(1, 33).Text = "FeOt"
                MD.Cell(1, 34).Text = "MgRatio"
                MD.Cell(1, 35).Text = "Felsic Index"
                MD.Cell(1, 36).Text = "Mafic Index"
                MD.Cell(1, 37).Text = "SIndex"

            End If
        End If

        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient Data", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        Dim A(100, 1) As Single
        Dim B, C, D, E, F2, FMAFIC, MG As Single()
        ReDim B(1), C(1), D(1), E(1), F2(1), FMAFIC(1), MG(1)
        For J = 1 To Num
            ReDim Preserve A(100, J)
            ReDim Preserve B(J)
            ReDim Preserve C(J)
            ReDim Preserve D(J)
            ReDim Preserve E(J)
            ReDim Preserve FMAFIC(J)
            ReDim Preserve MG(J)
            ReDim Preserve F2(J)

            A(1, J) = CDbl(Val(DataB(5, J)))
            A(2, J) = CDbl(Val(DataB(6, J)))
            A(3, J) = CDbl(Val(DataB(7, J)))
            A(4, J) = CDbl(Val(DataB(8, J)))
            A(5, J) = CDbl(Val(DataB(9, J)))
            A(6, J) = CDbl(Val(DataB(10, J)))
            A(7, J) = CDbl(Val(DataB(11, J)))
            A(8, J) = CDbl(Val(DataB(12, J)))
            A(9, J) = CDbl(Val(DataB(13, J)))
            A(10, J) = CDbl(Val(DataB(14, J)))
            A(11, J) = CDbl(Val(DataB(15, J)))
            A(12, J) = CDbl(Val(DataB(16, J)))
            A(13, J) = CDbl(Val(DataB(17, J)))
            A(14, J) = CDbl(Val(DataB(18, J)))
            A(15, J) = CDbl(Val(DataB(29, J)))
            A(16, J) = CDbl(Val(DataB(28, J)))
            A(17, J) = CDbl(Val(DataB(30, J)))
            A(18, J) = CDbl(Val(DataB(21, J)))
            A(19, J) = CDbl(Val(DataB(20, J)))
            A(20, J) = CDbl(Val(DataB(22, J)))
            A(21, J) = CDbl(Val(DataB(23, J)))
            A(22, J) = CDbl(Val(DataB(24, J)))
            A(23, J) = CDbl(Val(DataB(25, J)))
            A(24, J) = CDbl(Val(DataB(26, J)))
            A(25, J) = CDbl(Val(DataB(27, J)))
            ' Here slot 26 reads column 19, so total B includes that column.
            A(26, J) = CDbl(Val(DataB(19, J)))
            'Calculations
            E(J) = A(9, J) + A(10, J)
            ' F2 divides slot 4 by 1.1134 and adds slot 5: A4=11.134 and A5=5 give 10 + 5 = 15.
            F2(J) = (A(4, J) / 1.1134 + A(5, J))
            ' Worked example: A7=40.3, A4=0 and A5=71.85 give 100 * 1 / (1 + 0 + 1) = 50.
            FMAFIC(J) = 100 * (A(7, J) / 40.3) / (A(7, J) / 40.3 + A(4, J) / 159.69 * 2 + A(5, J) / 71.85)
            ' E=6 and A8=2 give 6 / 8 * 100 = 75; if E and A8 are both 0, the result is NaN and is
            ' formatted as such.
            D(J) = E(J) / (E(J) + A(8, J)) * 100
            ' A4=2, A5=3 and A7=5 give 100 * 5 / 10 = 50.
            MG(J) = 100 * (A(4, J) + A(5, J)) / (A(4, J) + A(5, J) + A(7, J))
            ' C is slot 7 as a percentage of slots 7, 4 and 5 plus E.
            C(J) = 100 * A(7, J) / (A(7, J) + A(4, J) + A(5, J) + E(J))

            B(J) = 0.0
            ' Unlike the metamorphic sum, this loop runs to 26, taking in column 19.
            For I = 1 To 26
                B(J) = A(I, J) + B(J)
            Next I

            DataB(31, J) = Format(B(J), "##0.00")
            DataB(32, J) = Format(E(J), "##0.00")
            DataB(33, J) = Format(F2(J), "##0.00")
            DataB(34, J) = Format(FMAFIC(J), "##0.00")
            DataB(35, J) = Format(D(J), "##0.00")
            DataB(36, J) = Format(MG(J), "##0.00")
            DataB(37, J) = Format(C(J), "##0.00")
        Next J

        ' The rebuild runs once after every row is written; NumCols is not set in this handler, so
        ' the sheet width depends on its existing value.
        GenNew()
        PlaceText()
        FState(CInt(Val(ActiveMdiChild.Tag))).Edit1 = True
        ActiveMdiChild.Text = ActiveMdiChild.Text & "Total w/H2O"
        FState(CInt(Val(ActiveMdiChild.Tag))).GraphType = "Total w/H2O"
        ToolStripStatusLabel1.Text = FState(CInt(Val(ActiveMdiChild.Tag))).GraphType
        Exit Sub

' L0 is reached only through On Error; the normal path leaves at the Exit Sub above.
L0:
        Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub TotalExclH2OToolStripMenuItem_Click(ByVal sender As System.Object, ByVal args As System.EventArgs) Handles TotalExclH2OToolStripMenuItem.Click

        ' Errors are handled as in the handler that includes H2O: L0 restores the cursor and exits
        ' silently.
        On Error GoTo L0

        Dim J As Long
        Dim I, K As Short
        If Not Main Is Nothing Then
            Dim MD As Grid
            MD = CType(ActiveMdiChild.ActiveControl, Grid)
            If Not MD Is Nothing Then
                MD.Cell(1, 32).Text = "K2O+Na2O"
                MD.Cell(1, 33).Text = "FeOt"
                MD.Cell(1, 34).Text = "MgRatio"
                MD.Cell(1, 35).Text = "Felsic Index"
                MD.Cell(1, 36).Text = "Mafic Index"
                MD.Cell(1, 37).Text = "SIndex"

            End If
        End If

        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient Data", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        Dim A(100, 1) As Single
        Dim B(1), C(1), D(1), E(1), F2(1), FMAFIC(1), MG(1) As Single

        For J = 1 To Num
            ReDim Preserve A(100, J)
            ReDim Preserve B(J)
            ReDim Preserve C(J)
            ReDim Preserve D(J)
            ReDim Preserve E(J)
            ReDim Preserve FMAFIC(J)
            ReDim Preserve MG(J)
            ReDim Preserve F2(J)


            A(1, J) = CDbl(Val(DataB(5, J)))
            A(2, J) = CDbl(Val(DataB(6, J)))
            A(3, J) = CDbl(Val(DataB(7, J)))
            A(4, J) = CDbl(Val(DataB(8, J)))
            A(5, J) = CDbl(Val(DataB(9, J)))
            A(6, J) = CDbl(Val(DataB(10, J)))
            A(7, J) = CDbl(Val(DataB(11, J)))
            A(8, J) = CDbl(Val(DataB(12, J)))
            A(9, J) = CDbl(Val(DataB(13, J)))
            A(10, J) = CDbl(Val(DataB(14, J)))
            A(11, J) = CDbl(Val(DataB(15, J)))
            ' Slots 12 to 14 and 26 are forced to zero, so columns 16 to 19 drop out of total B.
            ' The ratios below use only slots 4, 5, 7, 8, 9 and 10, so they match those of the
            ' handler that includes H2O.
            A(12, J) = 0.0
            A(13, J) = 0.0
            A(14, J) = 0.0
            A(15, J) = CDbl(Val(DataB(29, J)))
            A(16, J) = CDbl(Val(DataB(28, J)))
            A(17, J) = CDbl(Val(DataB(30, J)))
            A(18, J) = CDbl(Val(DataB(21, J)))
            A(19, J) = CDbl(Val(DataB(20, J)))
            A(20, J) = CDbl(Val(DataB(22, J)))
            A(21, J) = CDbl(Val(DataB(23, J)))
            A(22, J) = CDbl(Val(DataB(24, J)))
            A(23, J) = CDbl(Val(DataB(25, J)))
            A(24, J) = CDbl(Val(DataB(26, J)))
            A(25, J) = CDbl(Val(DataB(27, J)))
            A(26, J) = 0.0


            E(J) = A(9, J) + A(10, J)
            F2(J) = (A(4, J) / 1.1134 + A(5, J))
            FMAFIC(J) = 100 * (A(7, J) / 40.3) / (A(7, J) / 40.3 + A(4, J) / 159.69 * 2 + A(5, J) / 71.85)
            D(J) = E(J) / (E(J) + A(8, J)) * 100
            MG(J) = 100 * (A(4, J) + A(5, J)) / (A(4, J) + A(5, J) + A(7, J))
            C(J) = 100 * A(7, J) / (A(7, J) + A(4, J) + A(5, J) + E(J))

            B(J) = 0.0
            For I = 1 To 26
                B(J) = A(I, J) + B(J)
            Next I

            ' Slots 1 to 14 are written back to columns 5 to 18, so columns 16 to 18 hold 0 after
            ' this command.
            For K = 1 To 14
                ' Values go back as Single numbers rather than formatted text. Columns 5 to 15 are
                ' rewritten with their Val-parsed values, so any non-numeric text there becomes 0.
                DataB(K + 5 - 1, J) = A(K, J)
            Next K
            ' Results land in the same columns 31 to 37 as in the handler that includes H2O,
            ' replacing that handler's figures if both are run.
            DataB(31, J) = Format(B(J), "##0.00")
            DataB(32, J) = Format(E(J), "##0.00")
            DataB(33, J) = Format(F2(J), "##0.00")
            DataB(34, J) = Format(FMAFIC(J), "##0.00")
            DataB(35, J) = Format(D(J), "##0.00")
            DataB(36, J) = Format(MG(J), "##0.00")
            DataB(37, J) = Format(C(J), "##0.00")
        Next J

        GenNew()
        PlaceText()
        FState(CInt(Val(ActiveMdiChild.Tag))).Edit1 = True
        ' The label is appended to the existing title, so running several commands chains their
        ' labels.
        ActiveMdiChild.Text = ActiveMdiChild.Text & "Total w/o H2O"
        FState(CInt(Val(ActiveMdiChild.Tag))).GraphType = "Total w/o H2O"
        ToolStripStatusLabel1.Text = FState(CInt(Val(ActiveMdiChild.Tag))).GraphType
        Exit Sub

L0:
        Cursor.Current = Cursors.Default
        Exit Sub


    End Sub


End Class
