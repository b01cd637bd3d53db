' Handles the menus, toolbar and dialogs of a chart form, mostly by setting shared drawing, font,
' colour, border and display variables and then redrawing, either with InitXY followed by
' GetGraphType or with GetPlotType. Handlers that open a dialog share the CancelSelect flag:
' Cancel sets it, and the handler clears it before returning. Drawing tools call UnDoStatus before
' arming their mode flags, and the Activated routine disarms these flags. For the symbol legend,
' GetNumSymbols2 first fills 1-based parallel arrays from per-sample data, and DisplaySymbols then
' writes those arrays into SymbLeg1's rich text box. Many routines trap errors with On Error GoTo
' and only reset the cursor.
Partial Class TernGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True by BoxDraw1 when a rectangle is about to be drawn.
    ''' </summary>
    Dim AddBox1 As Boolean
    ''' <summary>
    ''' MenuBoxD through MenuEll, together with AddText1, are tool-mode flags that the Activated
    ''' routine resets to False.
    ''' </summary>
    Dim MenuBoxD As Boolean
    Dim MenuLineD As Boolean
    Dim MenuSymb As Boolean
    Dim MenuPenD As Boolean
    Dim MenuEll As Boolean
    Dim AddText1 As Boolean
    ''' <summary>
    ''' Undo1, UndoMenu1 and UndoDrawMode are also cleared on activation.
    ''' </summary>
    Dim Undo1 As Boolean
    Dim UndoMenu1 As Boolean
    Dim UndoDrawMode As Boolean
    ''' <summary>
    ''' Hold the colour returned by the font dialog for axis titles and axis labels. The chart text
    ''' itself takes TernColour1.
    ''' </summary>
    Dim AxesTitleColor1 As Color
    Dim AxesLabelColor1 As Color
    ''' <summary>
    ''' Header style flags. SetTitle copies them from the font dialog, and PlotTitle applies them to
    ''' TChart1.
    ''' </summary>
    Dim tbold1 As Boolean
    Dim titalic1 As Boolean
    Dim tunderline1 As Boolean
    Dim tstrikeout1 As Boolean
    ''' <summary>
    ''' Number of legend entries. The arrays below are 1-based, so entries run from 1 to NumSymb12
    ''' and index 0 is not used.
    ''' </summary>
    Dim NumSymb12 As Integer
    ''' <summary>
    ''' Parallel arrays that are grown one slot at a time with ReDim Preserve. Index i in each array
    ''' describes the same legend entry.
    ''' </summary>
    Dim SymbolCode11() As Single
    Dim SymbolCode21() As Single
    Dim Symbol4() As String
    Dim SymbColor2() As Color

    ''' <summary>
    ''' Lets the user pick a drawing colour and stores it in PaintColor. Cancel leaves PaintColor
    ''' unchanged.
    ''' </summary>
    Sub Color1()
        On Error GoTo err_color
        ' Assigning -1 is VB's numeric form of True, so the test below sees a cancel.
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        ' Cancel in the dialog sets the shared CancelSelect flag. The flag is cleared before
        ' leaving so the next dialog starts from False.
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If

        PaintColor = ColorDialog1.Color

Exit Sub
' Any error simply ends the routine, after the cursor is set back to the default.
err_color:
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' UnDoStatus runs before the mode flags change. Then DrawLine1 is set up for rectangles, drawn
    ''' in the current diagram colour TernColour1 at a width of 1.
    ''' </summary>
    Sub BoxDraw1()
        Call UnDoStatus()
        AddBox1 = True
        MenuBoxD = True
        DrawingObject = True

        DrawLine1.Active = True
        DrawLine1.Pen.Color = TernColour1
        DrawLine1.Pen.Width = 1
        ' With the Rectangle style and EnableDraw on, the chart's DrawLine tool draws boxes rather
        ' than straight lines.
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Rectangle
        DrawLine1.EnableDraw = True

    End Sub
    ''' <summary>
    ''' Fills Grid1 with one row per sample. Column 0 holds the 1-based sample number, column 1
    ''' holds NaOK, and columns 2 to 4 hold values rounded to whole numbers.
    ''' </summary>
    Sub DisplayGrid()
        On Error GoTo err_grid
        Dim j As Long
        Dim TCO1s As String
        Dim FEO1s As String
        Dim MGO1s As String
        Dim MNO1s As String
        ' Row 0 is the header row, so sample j goes in row j + 1. The row count follows
        ' VAM, but at most 2000 samples are filled in (j from 0 to 1999), and any rows
        ' after row 2000 stay blank.
        Grid1.Rows = VAM + 1
        Grid1.Cols = 6

        For j = 0 To VAM - 1
            ' Jumping to Leave1 instead of leaving the routine makes sure the focus and View steps
            ' below still run for large data sets.
            If j > 1999 Then GoTo Leave1
            Grid1.Cell(j + 1, 0).Text = j + 1
            ' The "##0" format rounds to a whole number, so 12.6 shows as "13" and 0.4 shows as
            ' "0".
            TCO1s = Format(YCor(j), "##0")
            FEO1s = Format(YCor2(j), "##0")
            MGO1s = Format(Min3D(j), "##0")
            MNO1s = Format(Min4D(j), "##0")
            ' For the QAPF and Diamond diagrams, column 2 holds YCor when it is positive and Min4D
            ' otherwise. For example, YCor = 0 and Min4D = 37.4 shows "37".
            If GraphType = "QAPF-Plutonic, IUGS" Or GraphType = "QAPF-Volcanic, IUGS" Or GraphType = "Diamond" Then
                If (YCor(j) > 0) Then
                    Grid1.Cell(j + 1, 1).Text = NaOK(j)
                    Grid1.Cell(j + 1, 2).Text = TCO1s
                    Grid1.Cell(j + 1, 3).Text = FEO1s
                    Grid1.Cell(j + 1, 4).Text = MGO1s
                Else
                    Grid1.Cell(j + 1, 1).Text = NaOK(j)
                    Grid1.Cell(j + 1, 2).Text = MNO1s
                    Grid1.Cell(j + 1, 3).Text = FEO1s
                    Grid1.Cell(j + 1, 4).Text = MGO1s
                End If
            Else
                Grid1.Cell(j + 1, 1).Text = NaOK(j)
                Grid1.Cell(j + 1, 2).Text = TCO1s
                Grid1.Cell(j + 1, 3).Text = FEO1s
                Grid1.Cell(j + 1, 4).Text = MGO1s
            End If
        Next
Leave1:
        ' Focus goes to the first data cell only when at least one sample exists. For example, VAM
        ' = 0 leaves just the header row and sets View to True.
        If VAM >= 1 Then Grid1.Cell(1, 1).SetFocus()
        If VAM < 1 Then View = True Else View = False

        Exit Sub
err_grid:
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Asks for a font and colour for text annotations. On OK it records UnDoStatus, arms the text
    ''' tool, and copies the chosen attributes into FontName through FontColr.
    ''' </summary>
    Sub InsertText1()

        On Error GoTo err_inst
        ' The colour box is shown here, unlike the axis font dialogs, because the text colour
        ' comes from FontDialog1.Color.
        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = True

        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If

        Call UnDoStatus()
        drawLineTool = True
        AddText1 = True
        FontName = FontDialog1.Font.Name
        FontSiz = FontDialog1.Font.Size
        FontBold = FontDialog1.Font.Bold
        FontItlic = FontDialog1.Font.Italic
        FontUndrln = FontDialog1.Font.Underline
        FontColr = FontDialog1.Color
' Both normal completion and errors reach this label, which is at the end of the routine, so
' neither path changes the cursor.
err_inst:
    End Sub

    ''' <summary>
    ''' Clears every tool-mode flag, so the form comes back with no drawing or text tool armed. app
    ''' is set to True the first time and stays True after that.
    ''' </summary>
    Private Sub TernGraph1_Activated1(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not app Then
            app = True
        End If
        Cursor.Current = Cursors.Default
        Undo1 = False
        UndoMenu1 = False

        MenuBoxD = False
        MenuLineD = False
        MenuSymb = False
        drawLineTool = False
        MenuPenD = False
        UndoDrawMode = False
        AddText1 = False
        MenuEll = False

    End Sub

    Private Sub UndoDrawToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UndoDrawToolStripMenuItem.Click
        Call UnDoDraw1()

    End Sub

    ''' <summary>
    ''' Applies a font choice to the axis titles. No axis is changed directly here: the values go
    ''' into the shared AxesT* variables, and then InitXY and GetGraphType rebuild the diagram.
    ''' </summary>
    Private Sub AxesFontToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxesFontToolStripMenuItem.Click
        On Error GoTo err_fonta
        ' The colour box is hidden, so the title colour is taken from TernColour1 below and not
        ' from the dialog.
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = True
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If

        AxesTitleColor1 = FontDialog1.Color
        AxesTFont1 = FontDialog1.Font.Name
        AxesTFontSize1 = FontDialog1.Font.Size
        AxesTFontBold1 = FontDialog1.Font.Bold
        AxesTFontItalic1 = FontDialog1.Font.Italic
        AxesTFontUnderline1 = FontDialog1.Font.Underline
        AxesTFontStrikeOut1 = FontDialog1.Font.Strikeout
        ' ToOle turns the colour into an OLE integer in BGR order, so pure red becomes 255.
        AxesTFontColor1 = ColorTranslator.ToOle(TernColour1)
        InitXY()
        Call GetGraphType()

        Exit Sub
err_fonta:
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Stores the label font in the shared AxesFont* variables. It also writes the font directly to
    ''' the labels of the bottom, right and left axes of Points1's chart, and then redraws.
    ''' </summary>
    Private Sub AxesLabelFontToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxesLabelFontToolStripMenuItem.Click
        On Error GoTo err_fontl
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = True
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If

        AxesLabelColor1 = FontDialog1.Color
        AxesFont1 = FontDialog1.Font.Name
        AxesFontSize1 = FontDialog1.Font.Size
        AxesFontBold1 = FontDialog1.Font.Bold
        AxesFontItalic1 = FontDialog1.Font.Italic
        AxesFontUnderline1 = FontDialog1.Font.Underline
        AxesFontStrikeOut1 = FontDialog1.Font.Strikeout
        AxesFontColor1 = ColorTranslator.ToOle(TernColour1)
        Points1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Points1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Points1.Chart.Axes.Left.Labels.Font.Name = AxesFont1

        ' CInt rounds half to even, so a size of 10.5 becomes 10 and a size of 11.5 becomes 12.
        Points1.Chart.Axes.Bottom.Labels.Font.Size = CInt(AxesFontSize1)
        Points1.Chart.Axes.Right.Labels.Font.Size = CInt(AxesFontSize1)
        Points1.Chart.Axes.Left.Labels.Font.Size = CInt(AxesFontSize1)

        Points1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Points1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Points1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1

        Points1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Points1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Points1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1

        Points1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Points1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Points1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1

        Points1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Points1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Points1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1

        ' The label colour follows the diagram colour TernColour1, not a colour from the dialog.
        Points1.Chart.Axes.Bottom.Labels.Font.Color = TernColour1
        Points1.Chart.Axes.Right.Labels.Font.Color = TernColour1
        Points1.Chart.Axes.Left.Labels.Font.Color = TernColour1
        InitXY()
        Call GetGraphType()

        Exit Sub
err_fontl:
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Changes the diagram colour. TernColour1 keeps the Color value, and DefaultColor keeps the
    ''' same colour in OLE integer form. GetPlotType then redraws, and later axis-font changes also
    ''' pick up this colour.
    ''' </summary>
    Private Sub DiagramColorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramColorToolStripMenuItem.Click
        On Error GoTo err_back
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If

        DefaultColor = ColorTranslator.ToOle(ColorDialog1.Color)
        TernColour1 = ColorDialog1.Color
        Call GetPlotType()

        Exit Sub
err_back:
        Cursor.Current = Cursors.Default

    End Sub
    Private Sub DrawColorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawColorToolStripMenuItem.Click
        Call Color1()

    End Sub


    ''' <summary>
    ''' title1 is copied into Title11 before SetTitle opens and copied back from Title11 at the end.
    ''' A cancel in SetTitle skips both the font dialog and the title update.
    ''' </summary>
    Private Sub SetTitleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetTitleToolStripMenuItem.Click
        On Error GoTo err_title
        Title11 = title1
        SetTitle.ShowDialog()
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If

        FontDialog1.ShowColor = True
        ' Cancel in this dialog keeps the title font fields; the new title is still applied.
        If FontDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            ' Two sets of variables are filled. The TitleFont*1 set keeps the colour as an OLE
            ' integer, and TitleFont, TitleFontSize, tbold1 to tstrikeout1 and TitleColor are the
            ' ones PlotTitle reads.
            TitleFont1 = FontDialog1.Font.Name
            TitleFontSize1 = FontDialog1.Font.Size
            TitleFontBold1 = FontDialog1.Font.Bold
            TitleFontItalic1 = FontDialog1.Font.Italic
            TitleFontUnderline1 = FontDialog1.Font.Underline
            TitleFontStrikeOut1 = FontDialog1.Font.Strikeout
            TitleFontColor1 = ColorTranslator.ToOle(FontDialog1.Color)
            TitleFont = FontDialog1.Font.Name
            TitleFontSize = FontDialog1.Font.Size
            tbold1 = FontDialog1.Font.Bold
            titalic1 = FontDialog1.Font.Italic
            tunderline1 = FontDialog1.Font.Underline
            tstrikeout1 = FontDialog1.Font.Strikeout
            TitleColor = FontDialog1.Color
        End If
        title1 = Title11
        ' The new title text is applied whether or not a font was chosen.
        Call PlotTitle()

        Exit Sub
err_title:
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Applies the stored title text, font, style and colour to TChart1's header and centres it. It
    ''' can be called again at any time to reapply them.
    ''' </summary>
    Sub PlotTitle()
        On Error GoTo err_title
        TChart1.Header.Font.Name = TitleFont
        TChart1.Header.Font.Size = TitleFontSize
        TChart1.Header.Font.Bold = tbold1
        TChart1.Header.Font.Italic = titalic1
        TChart1.Header.Font.Underline = tunderline1
        TChart1.Header.Font.Strikeout = tstrikeout1
        TChart1.Header.Font.Color = TitleColor
        TChart1.Header.Text = title1
        TChart1.Header.TextAlign = StringAlignment.Center
        Exit Sub
err_title:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub UnusedMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TickMarksToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TickMarksToolStripMenuItem.Click
        ' The check mark and TickmarksOn are kept in step; each click flips both.
        If TickMarksToolStripMenuItem.Checked = True Then
            TickMarksToolStripMenuItem.Checked = False
            TickmarksOn = False

        Else
            TickMarksToolStripMenuItem.Checked = True
            TickmarksOn = True
        End If

        ' InitXY runs before GetGraphType, so the diagram is rebuilt with the new TickmarksOn
        ' value.
        InitXY()
        Call GetGraphType()

    End Sub

    Private Sub BorderSizeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BorderSizeToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' DisplayLabels and DisplayLabels1 are always switched together with the check mark before
    ''' GetPlotType redraws.
    ''' </summary>
    Private Sub FieldLabelsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FieldLabelsToolStripMenuItem.Click
        If FieldLabelsToolStripMenuItem.Checked = True Then
            FieldLabelsToolStripMenuItem.Checked = False
            DisplayLabels = False
            DisplayLabels1 = False
        Else
            FieldLabelsToolStripMenuItem.Checked = True
            DisplayLabels = True
            DisplayLabels1 = True
        End If

        Call GetPlotType()

    End Sub
    ''' <summary>
    ''' The field lines and the field labels move together. Turning fields off also turns labels
    ''' off, and turning fields on forces labels on.
    ''' </summary>
    Private Sub FieldsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FieldsToolStripMenuItem.Click
        If FieldsToolStripMenuItem.Checked = True Then
            FieldsToolStripMenuItem.Checked = False
            FieldLabelsToolStripMenuItem.Checked = False
            DisplayLabels = False
            DisplayLabels1 = False
            DisplayFieldLines = False
            Fieldlines1 = False
            ' Clearing DrawLine2's lines removes field lines that are already on the chart. The on
            ' branch adds no lines here and leaves that to GetPlotType.
            DrawLine2.Lines.Clear()
        Else
            FieldsToolStripMenuItem.Checked = True
            FieldLabelsToolStripMenuItem.Checked = True
            DisplayLabels = True
            DisplayLabels1 = True
            DisplayFieldLines = True
            Fieldlines1 = True
        End If
        Call GetPlotType()

    End Sub

    ''' <summary>
    ''' Toggles ShowGrid together with its check mark and rebuilds the diagram.
    ''' </summary>
    Private Sub ShowGridToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowGridToolStripMenuItem.Click
        If ShowGridToolStripMenuItem.Checked = True Then
            ShowGridToolStripMenuItem.Checked = False
            ShowGrid = False
        Else
            ShowGrid = True
            ShowGridToolStripMenuItem.Checked = True
        End If

        InitXY()
        Call GetGraphType()

    End Sub

    ''' <summary>
    ''' One of the border-size items, which act like radio buttons. Each handler checks only its own
    ''' item among items 5 to 9. This one sets BordSize1 to 4, item 6 sets it to 2, and item 9 sets
    ''' it to 5.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = True
        ToolStripMenuItem9.Checked = False
        BordSize1 = 4
        Call GetPlotType()

    End Sub

    Private Sub ToolStripMenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = True
        BordSize1 = 5
        Call GetPlotType()

    End Sub


    ''' <summary>
    ''' The dialog edits the document's default page settings, and they are written back only when
    ''' the user presses OK.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        With PageSetupDialog1
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
            If PageSetupDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                PrintDocument1.DefaultPageSettings = .PageSettings
            End If
        End With

    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = True
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 2
        Call GetPlotType()

    End Sub

    ''' <summary>
    ''' After the SymbolDesc dialog closes, SymbolSolid and SymbSize1 are copied into SymbolS and
    ''' SymbSize, and the diagram is rebuilt.
    ''' </summary>
    Private Sub SymbolDescriprtionsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SymbolDescriprtionsToolStripMenuItem.Click
        SymbolDesc.ShowDialog()
        SymbolS = SymbolSolid
        SymbSize = SymbSize1
        InitXY()
        Call GetGraphType()
    End Sub

    ''' <summary>
    ''' Sample labels are used for the legend. The three legend-mode items are kept mutually
    ''' exclusive, and GetNumSymbols2 must run before DisplaySymbols so the arrays are filled.
    ''' </summary>
    Private Sub SampleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SampleToolStripMenuItem.Click
        SampleToolStripMenuItem.Checked = True
        RocknameToolStripMenuItem.Checked = False
        StandardToolStripMenuItem.Checked = False
        Call GetNumSymbols2()
        Call DisplaySymbols()
    End Sub

    ''' <summary>
    ''' Standard mode builds no legend. Instead it opens the symbol-description dialog and redraws,
    ''' in the same way as the Symbol Descriptions item.
    ''' </summary>
    Private Sub StandardToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StandardToolStripMenuItem.Click
        SampleToolStripMenuItem.Checked = False
        RocknameToolStripMenuItem.Checked = False
        StandardToolStripMenuItem.Checked = True
        SymbolDesc.ShowDialog()
        SymbolS = SymbolSolid
        SymbSize = SymbSize1
        InitXY()
        Call GetGraphType()
    End Sub

    ''' <summary>
    ''' Works like the Sample handler, but each entry's text comes from Labels instead of NaOK.
    ''' </summary>
    Private Sub RocknameToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RocknameToolStripMenuItem.Click
        SampleToolStripMenuItem.Checked = False
        RocknameToolStripMenuItem.Checked = True
        StandardToolStripMenuItem.Checked = False
        Call GetNumSymbols2()
        Call DisplaySymbols()

    End Sub

    ''' <summary>
    ''' Builds one legend entry per sample from ShapeArray, StrColor and either NaOK or Labels.
    ''' Which text source is used depends on the checked menu item. With neither item checked,
    ''' NumSymb12 stays 0. For example, VAM = 3 gives NumSymb12 = 3, and entries 1 to 3 are taken
    ''' from samples 0 to 2.
    ''' </summary>
    Sub GetNumSymbols2()
        On Error GoTo err_symbx
        NumSymb12 = 0

        Dim I As Short
        Cursor.Current = Cursors.WaitCursor

        If SampleToolStripMenuItem.Checked = True Then
            NumSymb12 = 0
            For I = 0 To VAM - 1
                NumSymb12 = NumSymb12 + 1
                ' ReDim Preserve grows each array to hold index NumSymb12 and keeps the entries
                ' already stored.
                ReDim Preserve SymbolCode11(NumSymb12)
                ReDim Preserve SymbolCode21(NumSymb12)
                ReDim Preserve Symbol4(NumSymb12)
                ReDim Preserve SymbColor2(NumSymb12)
                ' Both symbol code arrays take the same ShapeArray value.
                SymbolCode21(NumSymb12) = ShapeArray(I)
                SymbolCode11(NumSymb12) = ShapeArray(I)
                Symbol4(NumSymb12) = NaOK(I)
                SymbColor2(NumSymb12) = StrColor(I)
            Next

        ElseIf RocknameToolStripMenuItem.Checked = True Then
            NumSymb12 = 0
            For I = 0 To VAM - 1
                NumSymb12 = NumSymb12 + 1
                ReDim Preserve SymbolCode11(NumSymb12)
                ReDim Preserve SymbolCode21(NumSymb12)
                ReDim Preserve Symbol4(NumSymb12)
                ReDim Preserve SymbColor2(NumSymb12)
                SymbolCode21(NumSymb12) = ShapeArray(I)
                SymbolCode11(NumSymb12) = ShapeArray(I)
                Symbol4(NumSymb12) = Labels(I)
                SymbColor2(NumSymb12) = StrColor(I)
            Next
        End If

        Cursor.Current = Cursors.Default

        Exit Sub
err_symbx:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub UnusedMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Shows SymbLeg1 and rebuilds its rich text box. It writes a bold heading, then one line per
    ''' entry with the number, the symbol glyph and the label, all in that entry's colour except the
    ''' label.
    ''' </summary>
    Sub DisplaySymbols()
        On Error GoTo err_legend
        SymbLeg1.Show()
        Dim I As Long

        Cursor.Current = Cursors.WaitCursor

        ' Setting Rtf to an empty string removes the previous legend. The box stays hidden while
        ' text is appended through SelectedText and is shown again at the end.
        SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = False
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        ' An indent of 50 is set for the heading and again for every entry line.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Symbol Legend"
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left

        ' The loop bounds match the 1-based arrays. With NumSymb12 = 0 only the heading is
        ' written.
        For I = 1 To NumSymb12
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = SymbColor2(I)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = CStr(I) & ". "

            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Minsymbol", 12, FontStyle.Bold, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = SymbColor2(I)
            ' CInt turns the Single code into a character code, and the glyph at that code in the
            ' Minsymbol font serves as the marker. For example, 72.0 becomes the character with
            ' code 72.
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(CInt(SymbolCode11(I)))
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
            ' Two spaces separate the marker from the label, which is written in black Arial.
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "  " & Symbol4(I)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        Next I

        ' The caret is moved back near the start of the text before the box is made visible.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True
        Cursor.Current = Cursors.Default
        Exit Sub
err_legend:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub UnusedMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click

    End Sub

    ''' <summary>
    ''' LegendScrollBar1 is inactive only while the bitmap is copied, and it is switched back on
    ''' right after.
    ''' </summary>
    Private Sub CopyDiagramToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyDiagramToolStripMenuItem.Click
        LegendScrollBar1.Active = False
        My.Computer.Clipboard.Clear()
        TChart1.Chart.Export.Image.Bitmap.CopyToClipboard()
        LegendScrollBar1.Active = True
    End Sub

    Private Sub DeleteAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteAllToolStripMenuItem.Click
        Call DeleteADraw()

    End Sub

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        On Error GoTo err_help
        'help
        Dim p As New System.Diagnostics.Process
        ' With shell execution, the manual opens in the viewer associated with .pdf. The file is
        ' taken from the application folder.
        p.StartInfo.UseShellExecute = True
        ' The PDF is looked up next to the application's executable. If the file or a viewer is
        ' missing, Start raises an error, which the handler below reports.
        p.StartInfo.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "zaldetoman.pdf")
        p.Start()
        Exit Sub
err_help:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)

    End Sub

    Private Sub RockClassificationWizardToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RockClassificationWizardToolStripMenuItem.Click
        ' Starts the wizard executable from AppPath in a normal, focused window. The wizard runs
        ' separately from this form.
        Shell(AppPath & "/wrwizard.exe", AppWinStyle.NormalFocus)

    End Sub

    Private Sub AboutZaldeToToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutZaldeToToolStripMenuItem.Click
        AboutBox1.Show()

    End Sub

    Private Sub BoxDraToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BoxDraToolStripMenuItem.Click
        Call BoxDraw1()
    End Sub
    Private Sub LineDrawToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineDrawToolStripMenuItem.Click
        Call LineDraw1()
    End Sub
    Private Sub SymbolToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SymbolToolStripMenuItem.Click
        Call SymbolText()
    End Sub
    Private Sub SymbolPenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SymbolPenToolStripMenuItem.Click
        Call PenDraw1()
    End Sub
    Private Sub InsertTextToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertTextToolStripMenuItem.Click
        Call InsertText1()
    End Sub
    Private Sub FontsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FontsToolStripMenuItem.Click
        Call ChangeFonts()
    End Sub
    ''' <summary>
    ''' Ellipse1 is reached from this toolbar button and from two menu handlers.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Call Ellipse1()

    End Sub
    Private Sub EllipseMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Ellipse1()
    End Sub

    ''' <summary>
    ''' The toolbar colour button and the Draw Color menu item both go through Color1.
    ''' </summary>
    Private Sub ToolStripButton10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Call Color1()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Call Ellipse1()
    End Sub

    Private Sub PrintDiagramToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintDiagramToolStripMenuItem.Click
        On Error GoTo errhandler
        ' The legend scroll bar is turned off during the print preview. The error branch turns it
        ' back on, so it is not left off after a failure.
        LegendScrollBar1.Active = False
        TChart1.Printer.Preview()
        LegendScrollBar1.Active = True
        Exit Sub

errhandler:
        LegendScrollBar1.Active = True
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

    End Sub
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

    End Sub
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage

    End Sub


End Class
