' Menu handlers of the MDI parent that build rock-analysis reports, rescale analyses and run CIPW
' norms on the grid of the active child window. Each New handler sets the shared Filter1,
' Delimiter1 and Skip1 values and opens a tab-delimited template from the templates folder beside
' the executable. It then bolds fixed heading cells and sizes the grid; the matching Format
' handler repeats only the bolding on whatever grid is active. The recalc handler reads the grid
' into DataB, rescales eleven values per sample to a chosen sum, derives totals and ratios, and
' writes them back. Per-window state lives in FState, indexed by the number held in the active
' child's Tag.
Imports FlexCell
Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    Private Sub NewToolStripMenuItem6_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripMenuItem6.Click

        ' The shared fields are set before the call and also passed as its arguments, so both hold
        ' the same values: filter mode 2, tab-delimited, no lines skipped.
        Filter1 = 2
        Delimiter1 = vbTab
        Skip1 = 0
        OpenTextFile(My.Application.Info.DirectoryPath & "\templates\1172met.wrr", Delimiter1, Skip1, Filter1)

        ' Checked only after the template is opened.
        If Main Is Nothing OrElse Me.ActiveMdiChild Is Nothing Then Exit Sub

        ' The active control of the active child must be a FlexCell grid; any other control
        ' gives Nothing and the handler ends.
        Dim ReportGrid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
        If ReportGrid Is Nothing Then Exit Sub
        ' Val turns the child's Tag text into the FState index; a Tag with no leading number gives
        ' 0, so the state would be written to entry 0.
        FState(Val(Me.ActiveMdiChild.Tag)).GraphType = "Report-Metamorphic"
        ToolStripStatusLabel1.Text = FState(Val(Me.ActiveMdiChild.Tag)).GraphType
        ' The bold cells below are the headings of this one template; their row and column numbers
        ' (rows 1, 2, 4, 9 and 34 here) must change together with the template file.
        Dim ReportFont As New Font("Arial", 8, FontStyle.Regular)
        ReportGrid.DefaultFont = ReportFont
        ReportGrid.Cell(1, 1).FontBold = True
        ReportGrid.Cell(2, 1).FontBold = True
        ReportGrid.Cell(2, 3).FontBold = True
        ReportGrid.Cell(2, 5).FontBold = True
        ReportGrid.Cell(2, 9).FontBold = True

        ReportGrid.Cell(4, 1).FontBold = True
        ReportGrid.Cell(4, 3).FontBold = True
        ReportGrid.Cell(4, 5).FontBold = True

        ReportGrid.Cell(9, 1).FontBold = True

        ReportGrid.Cell(34, 1).FontBold = True
        ReportGrid.Cell(34, 3).FontBold = True
        ReportGrid.Cell(34, 5).FontBold = True
        ReportGrid.Cell(34, 7).FontBold = True

        ' Sizing comes last, after the bolding, so the grid ends at 44 rows by 101 columns
        ' whatever size the template loaded with.
        ReportGrid.Rows = 44
        ReportGrid.Cols = 101

    End Sub

    ''' <summary>
    ''' Repeats the metamorphic formatting on the active grid without opening the template or
    ''' resizing, so its cell list must stay in step with NewToolStripMenuItem6_Click.
    ''' </summary>
    Private Sub FormatToolStripMenuItem6_Click(sender As System.Object, e As System.EventArgs) Handles FormatToolStripMenuItem6.Click

        If Main Is Nothing OrElse Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim ReportGrid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
        If ReportGrid Is Nothing Then Exit Sub
        FState(Val(Me.ActiveMdiChild.Tag)).GraphType = "Report-Metamorphic"
        ToolStripStatusLabel1.Text = FState(Val(Me.ActiveMdiChild.Tag)).GraphType
        Dim ReportFont As New Font("Arial", 8, FontStyle.Regular)
        ReportGrid.DefaultFont = ReportFont
        ReportGrid.Cell(1, 1).FontBold = True
        ReportGrid.Cell(2, 1).FontBold = True
        ReportGrid.Cell(2, 3).FontBold = True
        ReportGrid.Cell(2, 5).FontBold = True
        ReportGrid.Cell(2, 9).FontBold = True

        ReportGrid.Cell(4, 1).FontBold = True
        ReportGrid.Cell(4, 3).FontBold = True
        ReportGrid.Cell(4, 5).FontBold = True

        ReportGrid.Cell(9, 1).FontBold = True

        ReportGrid.Cell(34, 1).FontBold = True
        ReportGrid.Cell(34, 3).FontBold = True
        ReportGrid.Cell(34, 5).FontBold = True
        ReportGrid.Cell(34, 7).FontBold = True
    End Sub

    ''' <summary>
    ''' Same flow as the metamorphic report, with the sedimentary template and heading rows 26 and
    ''' 33 in place of row 34.
    ''' </summary>
    Private Sub NewToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripMenuItem2.Click

        Filter1 = 2
        Delimiter1 = vbTab
        Skip1 = 0
        OpenTextFile(My.Application.Info.DirectoryPath & "\templates\1173sed.wrr", Delimiter1, Skip1, Filter1)

        If Main Is Nothing OrElse Me.ActiveMdiChild Is Nothing Then Exit Sub

        Dim ReportGrid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
        If ReportGrid Is Nothing Then Exit Sub
        FState(Val(Me.ActiveMdiChild.Tag)).GraphType = "Report-Sedimentary"
        ToolStripStatusLabel1.Text = FState(Val(Me.ActiveMdiChild.Tag)).GraphType
        Dim ReportFont As New Font("Arial", 8, FontStyle.Regular)
        ReportGrid.DefaultFont = ReportFont
        ReportGrid.Cell(1, 1).FontBold = True
        ReportGrid.Cell(2, 1).FontBold = True
        ReportGrid.Cell(2, 3).FontBold = True
        ReportGrid.Cell(2, 5).FontBold = True
        ReportGrid.Cell(2, 9).FontBold = True

        ReportGrid.Cell(4, 1).FontBold = True
        ReportGrid.Cell(4, 3).FontBold = True
        ReportGrid.Cell(4, 5).FontBold = True

        ReportGrid.Cell(9, 1).FontBold = True

        ReportGrid.Cell(26, 1).FontBold = True
        ReportGrid.Cell(26, 3).FontBold = True
        ReportGrid.Cell(26, 5).FontBold = True
        ReportGrid.Cell(26, 7).FontBold = True

        ReportGrid.Cell(33, 1).FontBold = True
        ReportGrid.Cell(33, 3).FontBold = True
        ReportGrid.Cell(33, 5).FontBold = True
        ReportGrid.Cell(33, 7).FontBold = True

        ReportGrid.Rows = 44
        ReportGrid.Cols = 101

    End Sub

    ''' <summary>
    ''' Sedimentary counterpart of the Format handler above; keep its cells in step with
    ''' NewToolStripMenuItem2_Click.
    ''' </summary>
    Private Sub FormatToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles FormatToolStripMenuItem2.Click

        If Main Is Nothing OrElse Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim ReportGrid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
        If ReportGrid Is Nothing Then Exit Sub
        FState(Val(Me.ActiveMdiChild.Tag)).GraphType = "Report-Sedimentary"
        ToolStripStatusLabel1.Text = FState(Val(Me.ActiveMdiChild.Tag)).GraphType
        Dim ReportFont As New Font("Arial", 8, FontStyle.Regular)
        ReportGrid.DefaultFont = ReportFont
        ReportGrid.Cell(1, 1).FontBold = True
        ReportGrid.Cell(2, 1).FontBold = True
        ReportGrid.Cell(2, 3).FontBold = True
        ReportGrid.Cell(2, 5).FontBold = True
        ReportGrid.Cell(2, 9).FontBold = True

        ReportGrid.Cell(4, 1).FontBold = True
        ReportGrid.Cell(4, 3).FontBold = True
        ReportGrid.Cell(4, 5).FontBold = True

        ReportGrid.Cell(9, 1).FontBold = True

        ReportGrid.Cell(26, 1).FontBold = True
        ReportGrid.Cell(26, 3).FontBold = True
        ReportGrid.Cell(26, 5).FontBold = True
        ReportGrid.Cell(26, 7).FontBold = True

        ReportGrid.Cell(33, 1).FontBold = True
        ReportGrid.Cell(33, 3).FontBold = True
        ReportGrid.Cell(33, 5).FontBold = True
        ReportGrid.Cell(33, 7).FontBold = True


    End Sub

    'Limestone report
    Private Sub NewToolStripMenuItem5_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripMenuItem5.Click
        ' The limestone layout differs from the others: its section heading sits on row 10 and its
        ' later headings on rows 28 and 35.
        Filter1 = 2
        Delimiter1 = vbTab
        Skip1 = 0
        OpenTextFile(My.Application.Info.DirectoryPath & "\templates\1174lime.wrr", Delimiter1, Skip1, Filter1)

        If Main Is Nothing OrElse Me.ActiveMdiChild Is Nothing Then Exit Sub

        Dim ReportGrid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
        If ReportGrid Is Nothing Then Exit Sub
        FState(Val(Me.ActiveMdiChild.Tag)).GraphType = "Report-Limestones"
        ToolStripStatusLabel1.Text = FState(Val(Me.ActiveMdiChild.Tag)).GraphType
        Dim ReportFont As New Font("Arial", 8, FontStyle.Regular)
        ReportGrid.DefaultFont = ReportFont
        ReportGrid.Cell(1, 1).FontBold = True
        ReportGrid.Cell(2, 1).FontBold = True
        ReportGrid.Cell(2, 3).FontBold = True
        ReportGrid.Cell(2, 5).FontBold = True
        ReportGrid.Cell(2, 9).FontBold = True

        ReportGrid.Cell(4, 1).FontBold = True
        ReportGrid.Cell(4, 3).FontBold = True
        ReportGrid.Cell(4, 5).FontBold = True

        ReportGrid.Cell(10, 1).FontBold = True

        ReportGrid.Cell(28, 1).FontBold = True
        ReportGrid.Cell(28, 3).FontBold = True
        ReportGrid.Cell(28, 5).FontBold = True

        ReportGrid.Cell(35, 1).FontBold = True
        ReportGrid.Cell(35, 3).FontBold = True
        ReportGrid.Cell(35, 5).FontBold = True
        ReportGrid.Cell(35, 7).FontBold = True

        ' This template ends with a 41-row grid, three rows fewer than the other reports.
        ReportGrid.Rows = 41
        ReportGrid.Cols = 101
    End Sub

    ''' <summary>
    ''' Reapplies the limestone bolding only; it must list the same cells as
    ''' NewToolStripMenuItem5_Click.
    ''' </summary>
    Private Sub FormatToolStripMenuItem5_Click(sender As System.Object, e As System.EventArgs) Handles FormatToolStripMenuItem5.Click

        If Main Is Nothing OrElse Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim ReportGrid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
        If ReportGrid Is Nothing Then Exit Sub
        FState(Val(Me.ActiveMdiChild.Tag)).GraphType = "Report-Limestones"
        ToolStripStatusLabel1.Text = FState(Val(Me.ActiveMdiChild.Tag)).GraphType
        Dim ReportFont As New Font("Arial", 8, FontStyle.Regular)
        ReportGrid.DefaultFont = ReportFont
        ReportGrid.Cell(1, 1).FontBold = True
        ReportGrid.Cell(2, 1).FontBold = True
        ReportGrid.Cell(2, 3).FontBold = True
        ReportGrid.Cell(2, 5).FontBold = True
        ReportGrid.Cell(2, 9).FontBold = True

        ReportGrid.Cell(4, 1).FontBold = True
        ReportGrid.Cell(4, 3).FontBold = True
        ReportGrid.Cell(4, 5).FontBold = True

        ReportGrid.Cell(10, 1).FontBold = True

        ReportGrid.Cell(28, 1).FontBold = True
        ReportGrid.Cell(28, 3).FontBold = True
        ReportGrid.Cell(28, 5).FontBold = True

        ReportGrid.Cell(35, 1).FontBold = True
        ReportGrid.Cell(35, 3).FontBold = True
        ReportGrid.Cell(35, 5).FontBold = True
        ReportGrid.Cell(35, 7).FontBold = True
    End Sub

    ''' <summary>
    ''' The ore layout follows the metamorphic one but also bolds column 9 on row 34.
    ''' </summary>
    Private Sub NewToolStripMenuItem4_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripMenuItem4.Click
        Filter1 = 2
        Delimiter1 = vbTab
        Skip1 = 0
        OpenTextFile(My.Application.Info.DirectoryPath & "\templates\1176ore.wrr", Delimiter1, Skip1, Filter1)

        If Main Is Nothing OrElse Me.ActiveMdiChild Is Nothing Then Exit Sub

        Dim ReportGrid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
        If ReportGrid Is Nothing Then Exit Sub
        FState(Val(Me.ActiveMdiChild.Tag)).GraphType = "Report-Ore"
        ToolStripStatusLabel1.Text = FState(Val(Me.ActiveMdiChild.Tag)).GraphType
        Dim ReportFont As New Font("Arial", 8, FontStyle.Regular)
        ReportGrid.DefaultFont = ReportFont
        ReportGrid.Cell(1, 1).FontBold = True
        ReportGrid.Cell(2, 1).FontBold = True
        ReportGrid.Cell(2, 3).FontBold = True
        ReportGrid.Cell(2, 5).FontBold = True
        ReportGrid.Cell(2, 9).FontBold = True

        ReportGrid.Cell(4, 1).FontBold = True
        ReportGrid.Cell(4, 3).FontBold = True
        ReportGrid.Cell(4, 5).FontBold = True

        ReportGrid.Cell(9, 1).FontBold = True

        ReportGrid.Cell(34, 1).FontBold = True
        ReportGrid.Cell(34, 3).FontBold = True
        ReportGrid.Cell(34, 5).FontBold = True
        ReportGrid.Cell(34, 7).FontBold = True
        ReportGrid.Cell(34, 9).FontBold = True

        ReportGrid.Rows = 44
        ReportGrid.Cols = 101

    End Sub

    ''' <summary>
    ''' Reapplies the ore bolding without reopening or resizing; keep it matched to
    ''' NewToolStripMenuItem4_Click.
    ''' </summary>
    Private Sub FormatToolStripMenuItem4_Click(sender As System.Object, e As System.EventArgs) Handles FormatToolStripMenuItem4.Click
        If Main Is Nothing OrElse Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim ReportGrid As FlexCell.Grid = TryCast(Me.ActiveMdiChild.ActiveControl, FlexCell.Grid)
        If ReportGrid Is Nothing Then Exit Sub
        FState(Val(Me.ActiveMdiChild.Tag)).GraphType = "Report-Ore"
        ToolStripStatusLabel1.Text = FState(Val(Me.ActiveMdiChild.Tag)).GraphType
        Dim ReportFont As New Font("Arial", 8, FontStyle.Regular)
        ReportGrid.DefaultFont = ReportFont
        ReportGrid.Cell(1, 1).FontBold = True
        ReportGrid.Cell(2, 1).FontBold = True
        ReportGrid.Cell(2, 3).FontBold = True
        ReportGrid.Cell(2, 5).FontBold = True
        ReportGrid.Cell(2, 9).FontBold = True

        ReportGrid.Cell(4, 1).FontBold = True
        ReportGrid.Cell(4, 3).FontBold = True
        ReportGrid.Cell(4, 5).FontBold = True

        ReportGrid.Cell(9, 1).FontBold = True

        ReportGrid.Cell(34, 1).FontBold = True
        ReportGrid.Cell(34, 3).FontBold = True
        ReportGrid.Cell(34, 5).FontBold = True
        ReportGrid.Cell(34, 7).FontBold = True
        ReportGrid.Cell(34, 9).FontBold = True

    End Sub

    ''' <summary>
    ''' Rescales the first eleven values of every sample so each sample sums to a user-chosen total,
    ''' recomputes the derived totals and ratios, writes everything back into DataB as two-decimal
    ''' text, and then redraws the grid through GenNew and PlaceText.
    ''' </summary>
    Private Sub RecalcToANewSumToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecalcToANewSumToolStripMenuItem.Click
        ' Any runtime error jumps to the label at the end, which only restores the cursor; the
        ' grid is then left as it was before GenNew.
        On Error GoTo err_cmdRenorm
        Dim i As Long
        Dim j As Short
        ' A blank or non-numeric entry becomes 0 after Val, and the recalculation is then
        ' abandoned.
        TotalNormal = InputBox("Please input the the new sum:", , "100")
        TotalNormal = Val(TotalNormal)
        If TotalNormal = 0 Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' ReadGrid must run before the loop, because the loop reads Num and DataB only after this
        ' call.
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient Data", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        For i = 1 To Num
            ' ReDim Preserve may grow only the last dimension, so each pass adds one sample column
            ' to D1 and one slot to each result array, keeping earlier samples.
            ReDim Preserve D1(100, i)
            ReDim Preserve TotalChem(i)
            ReDim Preserve TotalKNa(i)
            ReDim Preserve TotalFe(i)
            ReDim Preserve FelsicIndex(i)
            ReDim Preserve MaficIndex(i)
            ReDim Preserve MGRatio(i)
            ReDim Preserve SIIndex(i)

            ' DataB columns 5 to 15 feed D1 slots 1 to 11; the same offset is used when writing
            ' back.
            D1(1, i) = Val(DataB(5, i))
            D1(2, i) = Val(DataB(6, i))
            D1(3, i) = Val(DataB(7, i))
            D1(4, i) = Val(DataB(8, i))
            D1(5, i) = Val(DataB(9, i))
            D1(6, i) = Val(DataB(10, i))
            D1(7, i) = Val(DataB(11, i))
            D1(8, i) = Val(DataB(12, i))
            D1(9, i) = Val(DataB(13, i))
            D1(10, i) = Val(DataB(14, i))
            D1(11, i) = Val(DataB(15, i))

            ' Slots 12 to 26 are zeroed so that the write-back loop below puts 0.00 in DataB
            ' columns 16 to 30.
            D1(12, i) = 0
            D1(13, i) = 0
            D1(14, i) = 0
            D1(15, i) = 0
            D1(16, i) = 0
            D1(17, i) = 0
            D1(18, i) = 0
            D1(19, i) = 0
            D1(20, i) = 0
            D1(21, i) = 0
            D1(22, i) = 0
            D1(23, i) = 0
            D1(24, i) = 0
            D1(25, i) = 0
            D1(26, i) = 0

            TotalChem(i) = 0
            For j = 1 To 11
                TotalChem(i) = D1(j, i) + TotalChem(i)
            Next j
            ' TotalChem first holds the scale factor, the raw sum divided by the target. Example:
            ' a sum of 98.5 with target 100 gives 0.985, a value of 50 becomes 50 / 0.985 = 50.76,
            ' and the eleven scaled values then sum to 100.
            TotalChem(i) = TotalChem(i) / TotalNormal
            ' An all-zero sample would give a factor of 0; forcing 1 avoids dividing by zero and
            ' leaves its values at 0.
            If TotalChem(i) = 0 Then TotalChem(i) = 1

            D1(1, i) = D1(1, i) / TotalChem(i)
            D1(2, i) = D1(2, i) / TotalChem(i)
            D1(3, i) = D1(3, i) / TotalChem(i)
            D1(4, i) = D1(4, i) / TotalChem(i)
            D1(5, i) = D1(5, i) / TotalChem(i)
            D1(6, i) = D1(6, i) / TotalChem(i)
            D1(7, i) = D1(7, i) / TotalChem(i)
            D1(8, i) = D1(8, i) / TotalChem(i)
            D1(9, i) = D1(9, i) / TotalChem(i)
            D1(10, i) = D1(10, i) / TotalChem(i)
            D1(11, i) = D1(11, i) / TotalChem(i)
            ' The derived figures use the already scaled values, so they refer to the new sum.
            TotalKNa(i) = D1(9, i) + D1(10, i)
            ' TotalFe converts slot 4 (Fe2O3) to FeO with FeFac (0.8998) before adding slot 5.
            TotalFe(i) = D1(4, i) * FeFac + D1(5, i)
            ' MGRatio and MaficIndex split the same pair in opposite directions. Example: slot 7 =
            ' 5 and TotalFe = 5 give 50 for both. FelsicIndex compares TotalKNa with slot 8, and
            ' SIIndex divides slot 7 by slot 7 plus TotalFe plus TotalKNa.
            MGRatio(i) = 100 * D1(7, i) / (D1(7, i) + TotalFe(i))
            FelsicIndex(i) = TotalKNa(i) / (TotalKNa(i) + D1(8, i)) * 100
            MaficIndex(i) = TotalFe(i) / (TotalFe(i) + D1(7, i)) * 100
            SIIndex(i) = 100 * D1(7, i) / (D1(7, i) + TotalFe(i) + TotalKNa(i))
            ' The factor is replaced by the actual sum of the scaled values, which should equal
            ' the chosen target apart from rounding.
            TotalChem(i) = 0
            For j = 1 To 11
                TotalChem(i) = D1(j, i) + TotalChem(i)
            Next j
            TotalChem(i) = TotalChem(i)

            ' Slot j goes to column j + 4, so slots 1 to 27 fill DataB columns 5 to 31; the
            ' "##0.00" format keeps two decimals, for example 50.7614 becomes "50.76".
            For j = 1 To 27
                DataB(j + 5 - 1, i) = Format(D1(j, i), "##0.00")
            Next j
            ' Column 31, just written from slot 27, is overwritten here by the sample total;
            ' columns 32 to 37 take the derived figures.
            DataB(31, i) = Format(TotalChem(i), "##0.00")
            DataB(32, i) = Format(TotalKNa(i), "##0.00")
            DataB(33, i) = Format(TotalFe(i), "##0.00")
            DataB(34, i) = Format(MGRatio(i), "##0.00")
            DataB(35, i) = Format(FelsicIndex(i), "##0.00")
            DataB(36, i) = Format(MaficIndex(i), "##0.00")
            DataB(37, i) = Format(SIIndex(i), "##0.00")
        Next

        ' GenNew and PlaceText come after every sample has been written back into DataB, so the
        ' redraw sees the full rescaled set.
        GenNew()
        PlaceText()
        ' Edit1 marks the window as changed, and "Recalc Sum" is appended to the title with no
        ' separator.
        FState(Val(Me.ActiveMdiChild.Tag)).Edit1 = True
        Me.ActiveMdiChild.Text = Me.ActiveMdiChild.Text & "Recalc Sum"
        FState(Val(Me.ActiveMdiChild.Tag)).GraphType = "Recalc Sum"
        ToolStripStatusLabel1.Text = FState(Val(Me.ActiveMdiChild.Tag)).GraphType
        Exit Sub

' The normal path leaves through Exit Sub above, so this label runs only on error.
err_cmdRenorm:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the CIPW norm in weight mode: optional Fe ratio dialog, grid read, CIPWFull, then
    ''' PlaceNorm and the window state update.
    ''' </summary>
    Private Sub WtToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WtToolStripMenuItem.Click
        On Error GoTo err_CIPWWt
        ' UseFeR, CalcFr and CancelSelect are reset before the optional dialog, so answering No
        ' keeps these defaults for CIPWFull.
        UseFeR = False
        CalcFr = 0
        CancelSelect = 0
        Dim G As String : Dim N As Object
        G = "Adjust Fe ratio?" : N = "Norm Options"
        If MessageBox.Show(CStr(G), CStr(N), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            FeRatio.ShowDialog()
        End If
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' WT is set here and also passed to CIPWFull; this handler uses 3, and the mole handler
        ' below uses 2.
        WT = 3 : Call CIPWFull(WT)
        ' A CancelSelect of -1 after CIPWFull ends the handler without placing results or marking
        ' the window edited; it is reset to 0 first so the next run starts clean.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ' PlaceNorm runs only after CIPWFull finishes without cancel, and it comes before the
        ' FState update.
        PlaceNorm()
        FState(Val(Me.ActiveMdiChild.Tag)).Edit1 = True
        FState(Val(Me.ActiveMdiChild.Tag)).GraphType = "Classic CIPW Norm wt%"
        ToolStripStatusLabel1.Text = FState(Val(Me.ActiveMdiChild.Tag)).GraphType
        Exit Sub
' Any error inside the handler ends here with only the cursor restored, so nothing is placed and
' Edit1 is unchanged.
err_CIPWWt: : Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same flow as the weight-percent handler; only the mode value 2 and the status text differ.
    ''' </summary>
    Private Sub MolToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MolToolStripMenuItem.Click
        On Error GoTo err_CIPWMol
        UseFeR = False
        CalcFr = 0
        CancelSelect = 0
        Dim G As String : Dim N As Object
        G = "Adjust Fe ratio?" : N = "Norm Options"
        If MessageBox.Show(CStr(G), CStr(N), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            FeRatio.ShowDialog()
        End If
        ReadGrid()
        If Num <= 0 Then
            MsgBox("Insufficient data points", MsgBoxStyle.Exclamation, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' A value of 2 selects the mole-percent run of CIPWFull, which matches the "mole%" status
        ' text set below.
        WT = 2
        Call CIPWFull(WT)
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        PlaceNorm()
        FState(Val(Me.ActiveMdiChild.Tag)).Edit1 = True
        FState(Val(Me.ActiveMdiChild.Tag)).GraphType = "Classic CIPW Norm mole%"
        ToolStripStatusLabel1.Text = FState(Val(Me.ActiveMdiChild.Tag)).GraphType
        Exit Sub
err_CIPWMol: : Cursor.Current = Cursors.Default
    End Sub

End Class
