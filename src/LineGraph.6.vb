' Menu and toolbar handlers for the line-graph form. They restyle the chart (axis label fonts,
' diagram colour, title, borders, tick marks, grid, symbol size, legend) and also cover printing,
' copying to the clipboard, help and drawing tools. Many styling handlers follow one order: show a
' dialog, stop if the shared CancelSelect flag marks a cancel, copy the choice into shared
' settings, apply it to the TeeChart objects, then redraw with InitLine1 followed by GetGraphType.
' The border-size items redraw with GetPlotType instead. Some settings are held twice, as a
' module-level OLE colour integer and as a form field such as DefaultColor, and the handlers
' update both together. ValLab, InitClassLabel and ConvY2 are helpers for point callouts,
' pixel-placed labels and flipping a Y coordinate.
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports System.Drawing.Printing.PrinterSettings
Imports System.Drawing.Printing
Imports System.Math
Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

    Dim AxesLabelColor As Color
    ''' <summary>
    ''' Starts from the module-wide OLE colour, so a new form opens in the diagram colour last
    ''' chosen in DiagramColorToolStripMenuItem_Click, which writes both values.
    ''' </summary>
    Dim DefaultColor As Color = System.Drawing.ColorTranslator.FromOle(Module1.DefaultColor)
    Dim TitleFontName As String
    Dim TitleFontSize As Single
    ''' <summary>
    ''' These title font fields feed PlotTitle. SetTitleToolStripMenuItem_Click fills them together
    ''' with the module-level TitleFont* values.
    ''' </summary>
    Dim TitleFontBold, TitleFontItalic, TitleFontUnderline, TitleFontStrikeOut As Boolean
    Dim TitleFontColor As Color
    Dim DiagramType As String
    Dim NewStyle As Boolean
    ''' <summary>
    ''' Legend item texts used only when NewStyle is True. They overwrite legend entries 0 to 2.
    ''' </summary>
    Dim LegLabel1, LegLabel2, LegLabel3 As String
    Dim NumbSymb As Integer
    ''' <summary>
    ''' Colors, Symb and RockType are read in parallel by DisplaySymbols at indexes 1 to NumbSymb.
    ''' NumbSymb must therefore stay within 0 to 100, and index 0 is not read by that loop.
    ''' </summary>
    Dim Colors(100) As Color
    Dim Symb(100) As Integer
    Dim RockType(100) As String
    ''' <summary>
    ''' Array of sample names indexed like the series points. ValLab replaces this reference with
    ''' NewLabels before reading it.
    ''' </summary>
    Dim SampSymb(5000) As String
    ''' <summary>
    ''' Declared without a size. InitClassLabel indexes it directly, so it must be allocated and
    ''' filled with RectangleTool objects before any label is placed.
    ''' </summary>
    Dim TeeAnn1() As Steema.TeeChart.Tools.RectangleTool

    Private Sub AxesLabelFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesLabelFontToolStripMenuItem.Click
        ' Any runtime error jumps to Errhand, which only restores the default cursor. Settings
        ' applied before the error stay in place.
        On Error GoTo Errhand
        ' With the colour option hidden, the dialog's colour isn't chosen by the user. The axis
        ' label colour below comes from DefaultColor instead.
        FontDialog1.ShowColor = False
        ' CancelSelect is a shared flag: -1 marks a cancel. It is reset to 0 before leaving so the
        ' next dialog check starts clear.
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ' The point callout is hidden before the redraw.
        Annotation1.Active = False
        AxesLabelColor = FontDialog1.Color
        AxesFont1 = FontDialog1.Font.Name
        AxesFontSize1 = FontDialog1.Font.Size
        AxesFontBold1 = FontDialog1.Font.Bold
        AxesFontItalic1 = FontDialog1.Font.Italic
        AxesFontUnderline1 = FontDialog1.Font.Underline
        AxesFontStrikeOut1 = FontDialog1.Font.Strikeout
        ' Stores the axis font colour as an OLE integer, like Module1.DefaultColor, so it matches
        ' the diagram colour rather than a dialog pick.
        AxesFontColor1 = ColorTranslator.ToOle(DefaultColor)
        Line1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        ' The chart font size is an integer, so the dialog's Single size is rounded by CInt. For
        ' example, 9.75 becomes 10.
        Line1.Chart.Axes.Bottom.Labels.Font.Size = CInt(AxesFontSize1)
        Line1.Chart.Axes.Right.Labels.Font.Size = CInt(AxesFontSize1)
        Line1.Chart.Axes.Left.Labels.Font.Size = CInt(AxesFontSize1)
        Line1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        ' All three axes (bottom, right, left) get identical label fonts.
        Line1.Chart.Axes.Bottom.Labels.Font.Color = DefaultColor
        Line1.Chart.Axes.Right.Labels.Font.Color = DefaultColor
        Line1.Chart.Axes.Left.Labels.Font.Color = DefaultColor
        ' The redraw comes after all axis font properties are set, in the same InitLine1 then
        ' GetGraphType order as the other settings handlers.
        InitLine1()
        GetGraphType()
        Exit Sub
Errhand:
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub DiagramColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiagramColorToolStripMenuItem.Click
        On Error GoTo Errhand
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ' Writes the colour to the module-level OLE integer and to the form field, keeping them
        ' equal. New forms read the module value in the DefaultColor initializer.
        Module1.DefaultColor = ColorTranslator.ToOle(ColorDialog1.Color)
        DefaultColor = ColorDialog1.Color
        InitLine1()
        GetGraphType()
        Exit Sub
Errhand:
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub DrawColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawColorToolStripMenuItem.Click
        Color1()
    End Sub

    Private Sub SetTitleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTitleToolStripMenuItem.Click
        On Error GoTo Errhand
        ' The title round-trips through the shared Title11: it is seeded from TextTitle before
        ' SetTitle opens and copied back afterwards.
        Title11 = TextTitle
        SetTitle.ShowDialog()
        ' CancelSelect = -1 after the SetTitle dialog ends the handler without changing fonts. It
        ' is reset to 0 first.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        FontDialog1.ShowColor = True
        ' If the font dialog is cancelled, the previous font values are kept and the new title
        ' text is still applied.
        If FontDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            TitleFont1 = FontDialog1.Font.Name
            TitleFontSize1 = FontDialog1.Font.Size
            TitleFontBold1 = FontDialog1.Font.Bold
            TitleFontItalic1 = FontDialog1.Font.Italic
            TitleFontUnderline1 = FontDialog1.Font.Underline
            TitleFontStrikeOut1 = FontDialog1.Font.Strikeout
            ' The title colour is kept twice, as an OLE integer for the module and as a Color for
            ' PlotTitle.
            TitleFontColor1 = ColorTranslator.ToOle(FontDialog1.Color)
            TitleFontName = FontDialog1.Font.Name
            TitleFontSize = FontDialog1.Font.Size
            TitleFontBold = FontDialog1.Font.Bold
            TitleFontItalic = FontDialog1.Font.Italic
            TitleFontUnderline = FontDialog1.Font.Underline
            TitleFontStrikeOut = FontDialog1.Font.Strikeout
            TitleFontColor = FontDialog1.Color
        End If
        TextTitle = Title11
        ' These diagram types draw the header directly from the module-level TitleFont* values and
        ' return. Every other type goes through PlotTitle and the form's own title fields.
        If DiagramType = "LogLog" Or _
           DiagramType = "Y+Nb vs Rb, Pearce et al, 1984" Or _
           DiagramType = "Y vs Nb, Pearce et al, 1984" Or _
           DiagramType = "Ta+Yb vs Rb, Pearce et al, 1984" Or _
           DiagramType = "Yb vs Ta, Pearce et al, 1984" Or _
           DiagramType = "Nb/Y-Zr/TiO2-Winchester and Floyd 1977" Then
            TChart1.Chart.Header.Visible = True
            TChart1.Chart.Header.Font.Name = TitleFont1
            ' CInt rounds the font size. For example, 8.25 becomes 8.
            TChart1.Chart.Header.Font.Size = CInt(TitleFontSize1)
            TChart1.Chart.Header.Font.Bold = TitleFontBold1
            TChart1.Chart.Header.Font.Italic = TitleFontItalic1
            TChart1.Chart.Header.Font.Underline = TitleFontUnderline1
            TChart1.Chart.Header.Font.Color = TitleFontColor
            TChart1.Chart.Header.Text = TextTitle
            Exit Sub
        End If
        PlotTitle()
        Exit Sub
Errhand:
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Applies the form's title font fields and TextTitle to the chart header and centres it.
    ''' Errors fall to Errhand, which only resets the cursor.
    ''' </summary>
    Public Sub PlotTitle()
        On Error GoTo Errhand
        TChart1.Header.Font.Name = TitleFontName
        TChart1.Header.Font.Size = CInt(TitleFontSize)
        TChart1.Header.Font.Italic = TitleFontItalic
        TChart1.Header.Font.Underline = TitleFontUnderline
        TChart1.Header.Font.Strikeout = TitleFontStrikeOut
        TChart1.Header.Font.Color = TitleFontColor
        TChart1.Header.Text = TextTitle
        TChart1.Header.TextAlign = StringAlignment.Center
        Exit Sub
Errhand:
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub BordersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BordersToolStripMenuItem.Click
        Borders1.ShowDialog()
        ' Copies the choice made in the Borders dialog into the shared border style before the
        ' redraw.
        BoarderStyle = Borderstyle1
        InitLine1()
        GetGraphType()
    End Sub

    Private Sub TickMarksToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TickMarksToolStripMenuItem.Click
        Annotation1.Active = False
        ' Toggles the tick mark setting and keeps the menu check mark in step with TickMarks.
        If TickMarksToolStripMenuItem.Checked = True Then
            TickMarksToolStripMenuItem.Checked = False
            TickMarks = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            TickMarks = True
        End If
        InitLine1()
        GetGraphType()
    End Sub

    Private Sub BorderSizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorderSizeToolStripMenuItem.Click

    End Sub

    Private Sub ShowGridToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowGridToolStripMenuItem.Click
        ' Same toggle pattern as tick marks, applied to VisibleGrid. The menu check always mirrors
        ' the flag.
        If ShowGridToolStripMenuItem.Checked = True Then
            ShowGridToolStripMenuItem.Checked = False
            VisibleGrid = False
        Else
            VisibleGrid = True
            ShowGridToolStripMenuItem.Checked = True
        End If
        InitLine1()
        GetGraphType()
    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        ' ToolStripMenuItem5 to 9 behave as one radio group. Exactly one item is checked, and the
        ' checked item sets BordSize1 (item 6 gives 2, item 8 gives 4, item 9 gives 5) before
        ' GetPlotType redraws.
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = True
        ToolStripMenuItem9.Checked = False
        BordSize1 = 4
        GetPlotType()
    End Sub

    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = True
        BordSize1 = 5
        GetPlotType()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' The dialog edits PrintDocument1's default page settings. They are written back only when
        ' the user presses OK, so Cancel leaves them unchanged.
        With PageSetupDialog1
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With
        If PageSetupDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        End If
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = True
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 2
        GetPlotType()
    End Sub

    Private Sub SymbolDescriprtionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolDescriprtionsToolStripMenuItem.Click
        On Error GoTo Errhand
        SymbolDesc.ShowDialog()
        ' Takes the solid-symbol flag and size from SymbolDesc after it closes.
        ShowPointer = SymbolSolid
        PointerSizeS = SymbSize1
        ' The pointer size is a quarter of the symbol size, rounded by CShort with banker's
        ' rounding. A size of 10 gives 2.5, which rounds to 2. A size of 14 gives 3.5, which
        ' rounds to 4.
        Dim i As Integer = CShort(PointerSizeS / 4)
        Line1.Pointer.HorizSize = i
        Line1.Pointer.VertSize = i
        Line2.Pointer.HorizSize = i
        Line2.Pointer.VertSize = i
        Line3.Pointer.HorizSize = i
        Line3.Pointer.VertSize = i
        Line1.Pointer.Visible = True
        ' Solid symbols show the pointer brush fill. Hollow symbols hide the brush and set its
        ' foreground to black for all three series.
        If ShowPointer = True Then
            Line1.Pointer.Brush.Visible = True
            Line2.Pointer.Brush.Visible = True
            Line3.Pointer.Brush.Visible = True
        Else
            Line1.Pointer.Brush.Visible = False
            Line1.Pointer.Brush.ForegroundColor = System.Drawing.Color.Black
            Line2.Pointer.Brush.Visible = False
            Line2.Pointer.Brush.ForegroundColor = System.Drawing.Color.Black
            Line3.Pointer.Brush.Visible = False
            Line3.Pointer.Brush.ForegroundColor = System.Drawing.Color.Black
        End If
' The normal path falls through to this label, since nothing follows it. An error part-way leaves
' the sizes already set.
Errhand:
    End Sub

    Private Sub StandardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandardToolStripMenuItem.Click
        Dim DisplayLegend = True
        ' The menu item acts as a toggle. When it is already checked, control jumps to NoDisp,
        ' which hides the legend and unchecks it.
        If StandardToolStripMenuItem.Checked = DisplayLegend Then GoTo NoDisp

        StandardToolStripMenuItem.Checked = True
        Line1.Chart.Legend.Alignment = LegendAlignments.Right
        ' NewStyle selects a legend that lists series; otherwise it lists point values.
        If NewStyle = False Then
            Line1.Chart.Legend.LegendStyle = LegendStyles.Values
        Else
            Line1.Chart.Legend.LegendStyle = LegendStyles.Series
        End If
        Line1.Chart.Legend.AutoSize = True
        Line1.Chart.Legend.ResizeChart = True
        Line1.Chart.Legend.Visible = True
        Line1.Chart.Legend.Title.Font.Name = "Arial"
        Line1.Chart.Legend.Title.Font.Size = 12
        Line1.Chart.Legend.Title.Text = "Legend"
        Line1.Chart.Legend.Title.Visible = True
        LegendScrollBar1.DrawStyle = Steema.TeeChart.Tools.ScrollBarDrawStyle.WhenNeeded
        Line1.Chart.Legend.CustomPosition = False
        Line1.Chart.Legend.TopLeftPos = 1
        TChart1.Refresh()
        If NewStyle = True Then
            ' With NewStyle, the first three legend entries are relabelled from LegLabel1 to
            ' LegLabel3, so the legend must hold at least three items at this point.
            TChart1.Chart.Legend.Items(0).Text = LegLabel1
            TChart1.Chart.Legend.Items(1).Text = LegLabel2
            TChart1.Chart.Legend.Items(2).Text = LegLabel3
        End If
        Exit Sub
NoDisp:
        Line1.Chart.Legend.Visible = False
        StandardToolStripMenuItem.Checked = False

    End Sub

    ''' <summary>
    ''' Writes a symbol legend into the rich text box on SymbLeg1. The heading is followed by one
    ''' line per symbol, made of a coloured number, the symbol glyph in its colour, and the rock
    ''' type in black.
    ''' </summary>
    Sub DisplaySymbols()
        Dim TextLine As Integer
        Dim LabelLine As Integer
        On Error GoTo Errhand:
        SymbLeg1.Show()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        TextLine = 0
        LabelLine = 0
        ' The box is cleared and hidden while text is appended through SelectedText, then shown
        ' again at the end.
        SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = False
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = ("Symbol Legend")
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        ' Each line is built in four appends with its own font and colour. For I = 3 it gives "3.
        ' ", the glyph for Symb(3), two spaces and RockType(3). With NumbSymb 0 only the heading
        ' is written.
        For I As Long = 1 To NumbSymb 'procedure to list the symbols and rocktype in Symbol Legend window
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = Colors(I)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = I & ". "
            ' The Symb value is a character code. It is drawn in this symbol font, so the
            ' character only shows as a symbol while the font is set.
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Minsymbol", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = Colors(I)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(Symb(I))
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "  " & RockType(I)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
        Next I
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
Errhand:
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub BoxDraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click

    End Sub

    Private Sub CopyDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyDiagramToolStripMenuItem.Click
        ' The legend scroll bar tool is switched off while the chart bitmap is copied, then
        ' switched back on.
        LegendScrollBar1.Active() = False
        ' The clipboard is cleared before the chart bitmap is placed on it.
        My.Computer.Clipboard.Clear()
        TChart1.Chart.Export.Image.Bitmap.CopyToClipboard()
        LegendScrollBar1.Active() = True
    End Sub

    Private Sub DeleteAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllToolStripMenuItem.Click
        DeleteAllDraws()
    End Sub

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        'Opens the help file
        On Error GoTo Errhand
        Dim p As New Process
        p.StartInfo.UseShellExecute = True
        ' The file is taken from the application folder. If the open fails, the error goes to
        ' Errhand and is shown.
        p.StartInfo.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "zaldetoman.pdf")
        p.Start()
        Exit Sub
Errhand:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub
    Private Sub RockClassificationWizardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RockClassificationWizardToolStripMenuItem.Click
        ' Launches an executable from AppPath with normal focus. Shell returns without waiting for
        ' it to exit.
        Shell(AppPath & "/wrwizard.exe", AppWinStyle.NormalFocus)
    End Sub

    Private Sub AboutZaldeToToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutZaldeToToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    Private Sub BoxDraToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoxDraToolStripMenuItem.Click
        BoxDraw1()
    End Sub

    Private Sub LineDrawToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineDrawToolStripMenuItem.Click
        LineDraw1()
    End Sub

    Private Sub SymbolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolToolStripMenuItem.Click
        SymbolText()
    End Sub

    Private Sub SymbolPenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolPenToolStripMenuItem.Click
        PenDraw1()
    End Sub

    Private Sub InsertTextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertTextToolStripMenuItem.Click
        InsertText1()
    End Sub

    Private Sub FontsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontsToolStripMenuItem.Click
        ChangeFonts()
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Ellipse1()
    End Sub
    Private Sub InsertTextToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Ellipse1()
    End Sub
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Color1()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Ellipse1()
    End Sub

    Private Sub PrintDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintDiagramToolStripMenuItem.Click
        On Error GoTo Errhand:

        ' As with copying, the legend scroll bar is deactivated for the print preview and
        ' reactivated when the preview call returns. On an error it stays inactive, since Errhand
        ' only resets the cursor.
        LegendScrollBar1.Active() = False
        TChart1.Printer.Preview()
        LegendScrollBar1.Active() = True
        Exit Sub
Errhand:
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

    End Sub

    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage

    End Sub

    ''' <summary>
    ''' Shows a callout with the point number and sample at pixel position Xpos, Ypos when
    ''' Options > Data Information Display is on. Otherwise it hides the callout and moves it to 0, 0.
    ''' </summary>
    Sub ValLab(ByVal IPos As Integer, ByVal Xpos As Integer, ByVal Ypos As Integer)
        Dim Rstr As String, Lstr As String, tstr As String
        On Error GoTo Errhand
        ' Clicking the chart (TChart1_Click) hides the callout as Annot1; the samples are named as
        ' on the bottom axis.
        Annot1 = Annotation1 : SampSymb = NewLabels
        ' ᙩᙂ chooses between showing and hiding the callout.
        If ᙩᙂ = True Then
            ' IPos indexes both the series values and SampSymb, so the labels must line up with
            ' Line1's point order.
            Rstr = Line1.XValues(IPos)
            Lstr = Line1.YValues(IPos)
            ' Formats with three decimals. For example, 3.14159 becomes "3.142".
            Rstr = Format(Val(Rstr), "##0.000")
            Lstr = Format(Val(Lstr), "##0.000")
            tstr = SampSymb(IPos)
            ' The point number is one-based. IPos = 4 is shown as "Point: 5", with the sample name
            ' on a new line.
            Annotation1.Text = String.Format("Point: {0} {4}Sample #: {3}", CDbl(IPos.ToString) + 1, Rstr, Lstr, tstr, vbNewLine)
            Annotation1.Shape.AutoSize = True
            Annotation1.TextAlign = StringAlignment.Near
            Annotation1.Shape.Color = System.Drawing.Color.White
            Annotation1.Shape.Transparency = 0

            Annotation1.Callout.ArrowHead = Steema.TeeChart.Styles.ArrowHeadStyles.Line
            Annotation1.Active = True
            With Annotation1.Callout
                .Visible = True
                ' The callout arrow points at the pixel position passed in, and Z is kept at 0.
                .XPosition() = Xpos
                .YPosition() = Ypos
                .ZPosition = 0
            End With
        Else
            Annotation1.Active = False
            With Annotation1.Callout
                .Visible = False
                .XPosition() = 0
                .YPosition() = 0
                .ZPosition = 0
            End With
        End If
        Exit Sub
' Errors leave the callout in whatever state it had reached.
Errhand:

    End Sub

    ''' <summary>
    ''' Styles TeeAnn1(LabelIndex) as a fixed, non-editable transparent text label in the diagram
    ''' colour, then places it in pixel units.
    ''' </summary>
    Public Sub InitClassLabel(ByVal LabelIndex As Integer, ByVal LabelX As Integer, _
       ByVal LabelY As Integer, ByVal LabelT As String)
        With Me.TeeAnn1(LabelIndex)
            .PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            .Shape.AutoSize = True
            .AllowResize = False
            .AllowEdit = False
            .AllowDrag = False
            .AutoSize = True
            .Shape.Transparent = True
            .Shape.Font.Color = DefaultColor
            .Shape.Font.Name = "MS Sans Serif"
            .Shape.Font.Size = 6
            .Shape.Font.Bold = False
            .Shape.Font.Italic = False
            .Shape.Font.Underline = False
            .Shape.CustomPosition = True

            ' The text is set and the tool activated before positioning, so the auto-sized bounds
            ' used below reflect this text.
            .Text = LabelT
            .Active = True

            ' The label is shifted left by a quarter of its width. With LabelX = 200 and a width
            ' of 40, Left becomes 190. Top stays at LabelY.
            .Left = LabelX - .Bounds.Width / 4
            .Top = LabelY
            .Shape.Visible = True
        End With
    End Sub
    ''' <summary>
    ''' Flips a Y value in place against TopY, for a coordinate system whose origin is at the top.
    ''' With TopY = 500 and Yval1 = 120, Yval1 becomes 380. TopY is passed ByRef but not changed.
    ''' </summary>
    Public Sub ConvY2(ByRef Yval1 As Single, ByRef TopY As Single)
        Yval1 = TopY - Yval1
    End Sub


End Class
