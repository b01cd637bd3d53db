' Menu and toolbar handlers for the Spider form that change axis and title fonts, diagram colour,
' borders, tick marks, grid and symbol settings, then redraw the chart, usually by calling InitXY
' and then GetGraphType. The handlers keep their settings in shared fields such as LabelColor,
' TitleFont, TickMarks and CancelSelect, which other handlers and the plotting routines read.
' OpenFile1 loads label and value pairs from a text file into SpiderX1 and f1SpiderL.
' GetNumSymbols2 fills the symbol arrays that DisplaySymbols turns into a legend, and
' PlotAnnotatePoint places a point callout. Most routines use On Error GoTo bye, which resets the
' cursor and returns without a message.
Imports System.IO

Partial Public Class Spider
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancelling the font dialog goes through the shared CancelSelect flag: it is set to -1,
    ''' cleared back to 0 and the handler returns. The flag must be cleared because the title
    ''' handler reads the same flag after its own dialog.
    ''' </summary>
    Private Sub SetAxesFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesFontToolStripMenuItem.Click
        On Error GoTo bye
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ᝏᙂ.Active = False
        ' The colour box is hidden in this dialog, so the axis title colour comes from
        ' LabelColor, which the diagram colour handler sets.
        AxesTFontColor = LabelColor
        ' Only the separate font fields are saved here and the chart is not touched directly, so
        ' the new axis title font appears through the InitXY and GetGraphType calls at the end.
        AxesTFont1 = FontDialog1.Font.Name
        AxesTFontSize1 = FontDialog1.Font.Size
        AxesTFontItalic1 = FontDialog1.Font.Italic
        AxesTFontBold1 = FontDialog1.Font.Bold
        AxesTFontUnderline1 = FontDialog1.Font.Underline
        AxesTFontStrikeOut1 = FontDialog1.Font.Strikeout
        ' ToOle stores the OLE integer form of the colour next to the Color value kept in
        ' AxesTFontColor.
        AxesTFontColor1 = ColorTranslator.ToOle(AxesTFontColor)
        ' Every redrawing handler in this file that changes a chart setting ends with this same
        ' pair of calls, InitXY followed by GetGraphType.
        InitXY()
        Call GetGraphType()
        Exit Sub
bye:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets the axis label font. Unlike the axis title handler, it also writes the font straight
    ''' onto the chart's axis labels before redrawing.
    ''' </summary>
    Private Sub SetAxesLabelFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesLabelFontToolStripMenuItem.Click
        On Error GoTo bye
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1

        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ᝏᙂ.Active = False

        ' ShowColor is off for this dialog, so FontDialog1.Color holds whatever colour the dialog
        ' already had rather than one the user picked.
        AxesFontColor = FontDialog1.Color
        AxesFont1 = FontDialog1.Font.Name
        AxesFontSize1 = FontDialog1.Font.Size
        AxesFontBold1 = FontDialog1.Font.Bold
        AxesFontItalic1 = FontDialog1.Font.Italic
        AxesFontUnderline1 = FontDialog1.Font.Underline
        AxesFontStrikeOut1 = FontDialog1.Font.Strikeout
        AxesFontColor1 = ColorTranslator.ToOle(LabelColor)
        'Axes labels

        Points1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Points1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Points1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        ' The bottom, right and left axes each get identical values. The top axis is not set here.
        Points1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Points1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Points1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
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

        'Axes labels

        Points1.Chart.Axes.Bottom.Labels.Font.Color = LabelColor
        ' The label colour comes from LabelColor, so it changes only through the diagram colour
        ' handler, not through this font dialog.
        Points1.Chart.Axes.Right.Labels.Font.Color = LabelColor
        Points1.Chart.Axes.Left.Labels.Font.Color = LabelColor
        ' The redraw still runs after the direct axis changes, so anything InitXY or GetGraphType
        ' sets on these axes takes precedence.
        InitXY()
        Call GetGraphType()
        Exit Sub
bye:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' A single colour choice feeds two fields, DefaultColor as an OLE integer and LabelColor as a
    ''' Color, then the chart is redrawn.
    ''' </summary>
    Private Sub SetDiagramColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiagramColorToolStripMenuItem.Click
        On Error GoTo bye
        ' Cancel follows the same CancelSelect pattern as the font handlers, so nothing changes
        ' and no redraw happens.
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1

        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ' Both the OLE integer and the Color form of the chosen colour are kept. LabelColor is
        ' what the axes font handlers read.
        DefaultColor = ColorTranslator.ToOle(ColorDialog1.Color)
        LabelColor = ColorDialog1.Color
        InitXY()
        Call GetGraphType()
        Exit Sub
bye:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same action as ToolStripButton10; both call Color1.
    ''' </summary>
    Private Sub DrawColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawColorToolStripMenuItem.Click
        Call Color1()
    End Sub

    ''' <summary>
    ''' Two dialogs run in sequence: SetTitle edits the text in Title11, then FontDialog1 picks the
    ''' title font and colour.
    ''' </summary>
    Private Sub SetTitleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTitleToolStripMenuItem.Click
        On Error GoTo bye
        ' Title11 is the copy the SetTitle dialog works on. It is written back to Title only
        ' after both dialogs have been shown.
        Title11 = Title
        SetTitle.ShowDialog()
        ' A cancel in SetTitle shows up as CancelSelect = -1. The flag is cleared and the method
        ' returns before Title11 is copied back, so Title keeps its old text.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        FontDialog1.ShowColor = True
        ' Cancelling only the font dialog does not abort. The font fields keep their old values,
        ' but the edited text is still committed below.
        If FontDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            ' Two sets of title font fields are filled from one dialog. The direct header branch
            ' below reads the set ending in 1, and PlotTitle reads the set without the suffix.
            TitleFont1 = FontDialog1.Font.Name
            TitleFontSize1 = FontDialog1.Font.Size
            TitleFontBold1 = FontDialog1.Font.Bold
            TitleFontItalic1 = FontDialog1.Font.Italic
            TitleFontUnderline1 = FontDialog1.Font.Underline
            TitleFontStrikeOut1 = FontDialog1.Font.Strikeout
            ' The colour is also stored as an OLE integer in Module1.TitleFontColor1, next to the
            ' Color value in TitleFontColor.
            Module1.TitleFontColor1 = ColorTranslator.ToOle(FontDialog1.Color)
            TitleFont = FontDialog1.Font.Name
            TitleFontSize = FontDialog1.Font.Size
            TitleFontBold = FontDialog1.Font.Bold
            TitleFontItalic = FontDialog1.Font.Italic
            TitleFontUnderline = FontDialog1.Font.Underline
            TitleFontStrikeOut = FontDialog1.Font.Strikeout
            TitleFontColor = FontDialog1.Color
        End If
        ' The text is committed only here, after both dialogs, so the header code below always
        ' sees the final Title.
        Title = Title11

        ' For the listed diagram names in fontname, such as "LogLog", the header on TChart1.Chart
        ' is made visible and set field by field. Every other name goes through PlotTitle.
        If (fontname = "LogLog" Or fontname = "Y+Nb vs Rb, Pearce et al, 1984" Or _
            fontname = "Y vs Nb, Pearce et al, 1984" Or fontname = "Ta+Yb vs Rb, Pearce et al, 1984" _
                Or fontname = "Yb vs Ta, Pearce et al, 1984" Or fontname = _
        "Nb/Y-Zr/TiO2-Winchester and Floyd 1977") Then
            TChart1.Chart.Header.Visible = True
            TChart1.Chart.Header.Font.Name = TitleFont1
            TChart1.Chart.Header.Font.Size = TitleFontSize1
            TChart1.Chart.Header.Font.Bold = TitleFontBold1
            TChart1.Chart.Header.Font.Italic = TitleFontItalic1
            TChart1.Chart.Header.Font.Underline = TitleFontUnderline1
            TChart1.Chart.Header.Font.Color = TitleFontColor
            TChart1.Chart.Header.Text = Title
        Else
            ' PlotTitle applies the font fields without the suffix and centres the header text.
            Call PlotTitle()


        End If
        Exit Sub
bye:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads FilenamePlot as one header line followed by pairs of lines: a label line, then a value
    ''' line. NumSymbols ends up as the number of pairs read.
    ''' </summary>
    Sub OpenFile1()
        On Error GoTo bye
        Dim FInfo As FileStream
        Dim myReader As StreamReader
        Dim Plotstring6 As String
        Dim i As Long
        i = 0
        ' The count is reset before reading. If opening or reading fails, control jumps to bye,
        ' and NumSymbols holds only the pairs counted so far, or 0 if none.
        NumSymbols = 0.0#
        Delimiter1 = vbTab

        ' FileMode.Open raises an error when the file does not exist, which sends control to bye
        ' without a message.
        FInfo = New FileStream(FilenamePlot, FileMode.Open)

        ' Read data from file and store them in array
        'Above is just opening the file

        myReader = New StreamReader(FInfo)
        ' The first line is read and discarded as a header. It is not stored anywhere.
        Plotstring6 = myReader.ReadLine()

        ' Lines are taken in pairs: first the X label, then the Y value. i starts at 1, so
        ' SpiderX1 and f1SpiderL must already hold at least NumSymbols + 1 slots; an index past
        ' the end jumps to bye.
        While Not myReader.EndOfStream
            Plotstring6 = myReader.ReadLine
            ' All tab characters are stripped, so a line such as "La" followed by a tab is stored
            ' as "La".
            Plotstring6 = Replace(Plotstring6, vbTab, "")
            i = i + 1
            'below puts it into an array 
            SpiderX1(i) = Replace(Plotstring6, vbTab, "")
            ' The second line of each pair is the value line, so each loop pass consumes two
            ' lines.
            Plotstring6 = myReader.ReadLine
            'below replaces it back to a number if it is not 
            Plotstring6 = Replace(Plotstring6, vbTab, "")
            ' Val parses only the leading number. For example, "12.5 ppm" gives 12.5 and "n.d."
            ' gives 0, and no error is raised.
            f1SpiderL(i) = Val(Plotstring6)
            ' NumSymbols equals i after each pass. A header plus four lines gives NumSymbols = 2,
            ' with slots 1 and 2 filled.
            NumSymbols = NumSymbols + 1
        End While

        'Close the text file
        myReader.Close()
        ' The reader is closed before the stream it wraps.
        FInfo.Close()
        Exit Sub
bye:
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Applies the title fields without the suffix (TitleFont, TitleFontSize and so on) and Title
    ''' to TChart1's header, then centres it.
    ''' </summary>
    Sub PlotTitle()
        On Error GoTo bye
        TChart1.Header.Font.Name = TitleFont

        TChart1.Header.Font.Size = TitleFontSize
        TChart1.Header.Font.Bold = TitleFontBold
        TChart1.Header.Font.Italic = TitleFontItalic

        TChart1.Header.Font.Underline = TitleFontUnderline

        TChart1.Header.Font.Strikeout = TitleFontStrikeOut


        ' The header colour comes from TitleFontColor, the Color form that the title handler
        ' saves from the dialog.
        TChart1.Header.Font.Color = TitleFontColor
        TChart1.Header.Text = Title
        ' Centring is set every time, so any earlier alignment of the header is replaced.
        TChart1.Header.TextAlign = StringAlignment.Center
        Exit Sub
bye:
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Borders1 has no cancel check here: after the dialog closes, Borderstyle1 is always copied to
    ''' TitleStyle1 and the chart is redrawn.
    ''' </summary>
    Private Sub BordersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BordersToolStripMenuItem.Click
        Borders1.ShowDialog()

        TitleStyle1 = Borderstyle1
        Call InitXY()
        Call GetGraphType()
    End Sub

    ''' <summary>
    ''' Toggles tick marks and redraws.
    ''' </summary>
    Private Sub TickMarksToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TickMarksToolStripMenuItem.Click
        ᝏᙂ.Active = False
        ' The menu check mark and TickMarks are always flipped together, so they stay
        ' equal.
        If TickMarksToolStripMenuItem.Checked = True Then
            TickMarksToolStripMenuItem.Checked = False
            TickMarks = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            TickMarks = True

        End If
        Call InitXY()
        Call GetGraphType()
    End Sub

    Private Sub BorderSizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorderSizeToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Toggles the grid and redraws.
    ''' </summary>
    Private Sub ShowGridToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowGridToolStripMenuItem.Click
        ' The menu check mark and GridCheck1 are flipped together, so they stay equal.
        If ShowGridToolStripMenuItem.Checked = True Then
            ShowGridToolStripMenuItem.Checked = False
            GridCheck1 = False
        Else
            GridCheck1 = True
            ShowGridToolStripMenuItem.Checked = True

        End If
        Call InitXY()
        Call GetGraphType()
    End Sub

    ''' <summary>
    ''' Items 5 to 9 act as a single-choice group: each handler clears the others and checks itself.
    ''' Here BordSize1 becomes 4; items 6 and 9 set 2 and 5.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = True
        ToolStripMenuItem9.Checked = False

        BordSize1 = 4
        ' Border size changes redraw through GetPlotType, not the InitXY and GetGraphType pair.
        Call GetPlotType()
    End Sub

    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = True

        BordSize1 = 5
        Call GetPlotType()
    End Sub


    ''' <summary>
    ''' The dialog starts from PrintDocument1's current default page settings, and they are replaced
    ''' only when the user presses OK.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        With PageSetupDialog1
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With

        If PageSetupDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        End If
    End Sub


    ''' <summary>
    ''' Single-choice border size item: BordSize1 becomes 2.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = True
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False

        BordSize1 = 2
        Call GetPlotType()

    End Sub

    ''' <summary>
    ''' After SymbolDesc closes, its results in SymbolSolid and SymbSize1 are copied into
    ''' SolidSymbol and SymbSize before the redraw.
    ''' </summary>
    Private Sub SymbolDescriprtionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolDescriprtionsToolStripMenuItem.Click
        SymbolDesc.ShowDialog()

        SolidSymbol = SymbolSolid
        SymbSize = SymbSize1
        Call InitXY()
        Call GetGraphType()

    End Sub


    ''' <summary>
    ''' Sample, Rockname and Standard are mutually exclusive. Sample and Rockname rebuild the legend
    ''' arrays and show the legend, and the check mark set here is what GetNumSymbols2 reads to
    ''' choose the description source.
    ''' </summary>
    Private Sub SampleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SampleToolStripMenuItem.Click
        SampleToolStripMenuItem.Checked = True
        RocknameToolStripMenuItem.Checked = False
        StandardToolStripMenuItem.Checked = False
        Call GetNumSymbols2()
        Call DisplaySymbols()
    End Sub

    ''' <summary>
    ''' Standard does not rebuild the legend. It reopens SymbolDesc and redraws in the same way as
    ''' the symbol descriptions handler.
    ''' </summary>
    Private Sub StandardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandardToolStripMenuItem.Click
        SampleToolStripMenuItem.Checked = False
        RocknameToolStripMenuItem.Checked = False
        StandardToolStripMenuItem.Checked = True

        SymbolDesc.ShowDialog()

        SolidSymbol = SymbolSolid
        SymbSize = SymbSize1
        Call InitXY()
        Call GetGraphType()
    End Sub

    ''' <summary>
    ''' Same as Sample, but GetNumSymbols2 will take descriptions from SampleName.
    ''' </summary>
    Private Sub RocknameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RocknameToolStripMenuItem.Click
        SampleToolStripMenuItem.Checked = False
        RocknameToolStripMenuItem.Checked = True
        StandardToolStripMenuItem.Checked = False
        Call GetNumSymbols2()
        Call DisplaySymbols()
    End Sub

    ''' <summary>
    ''' Copies NumRecords + 1 entries from tempArray, SymbolColor1 and either GraphSample or
    ''' SampleName into the one-based legend arrays SYMBORD, SYMBORD2, SymbDescTT2 and COLORREFB3.
    ''' </summary>
    Sub GetNumSymbols2()
        On Error GoTo bye
        Dim k As Short
        NumSymb2 = 0

        ' Only the Sample and Rockname check marks are tested. If neither is checked, NumSymb2
        ' stays 0 and the arrays are left as they were.
        If SampleToolStripMenuItem.Checked = True Then
            NumSymb2 = 0
            ' Index 0 of the target arrays is never filled. Source index k lands at k + 1, so
            ' NumRecords = 3 gives NumSymb2 = 4 and filled slots 1 to 4.
            For k = 0 To NumRecords
                NumSymb2 = NumSymb2 + 1
                ' Each pass grows all four arrays by one slot while keeping their contents. If a
                ' source array is shorter than NumRecords + 1, the error jumps to bye, leaving
                ' NumSymb2 at the count reached so far.
                ReDim Preserve SYMBORD2(NumSymb2)
                ReDim Preserve SYMBORD(NumSymb2)
                ReDim Preserve SymbDescTT2(NumSymb2)
                ReDim Preserve COLORREFB3(NumSymb2)
                SYMBORD(NumSymb2) = tempArray(k)
                SYMBORD2(NumSymb2) = tempArray(k)
                SymbDescTT2(NumSymb2) = GraphSample(k)
                COLORREFB3(NumSymb2) = SymbolColor1(k)
            Next k
        ElseIf RocknameToolStripMenuItem.Checked = True Then
            NumSymb2 = 0
            ' Same loop as above, except that the descriptions come from SampleName.
            For k = 0 To NumRecords
                NumSymb2 = NumSymb2 + 1
                ReDim Preserve SYMBORD2(NumSymb2)
                ReDim Preserve SYMBORD(NumSymb2)
                ReDim Preserve SymbDescTT2(NumSymb2)
                ReDim Preserve COLORREFB3(NumSymb2)
                SYMBORD(NumSymb2) = tempArray(k)
                SYMBORD2(NumSymb2) = tempArray(k)
                SymbDescTT2(NumSymb2) = SampleName(k)
                COLORREFB3(NumSymb2) = SymbolColor1(k)
            Next k
        End If
        Exit Sub
bye:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the text of SymbLeg1's rich text box as a legend: a bold heading, then one line for
    ''' each symbol with a number, the symbol glyph and its description.
    ''' </summary>
    Sub DisplaySymbols()
        On Error GoTo bye
        SymbLeg1.Show()
        Cursor.Current = Cursors.WaitCursor
        Dim k As Long
        SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
        ' The box is hidden while it is filled and shown again at the end.
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = False
        ' Text is inserted through SelectedText at the caret, so each SelectionFont and
        ' SelectionColor set just before an insert applies to that insert only.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50

        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Symbol Legend"
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left

        For k = 2 To NumSymb2

            SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = COLORREFB3(k)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = CStr(k - 1) & ". "
            ' The glyph is the character with code SYMBORD2(k), drawn in the Minsymbol font and
            ' the symbol's own colour.
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Minsymbol", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = COLORREFB3(k)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(SYMBORD2(k))
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "  " & SymbDescTT2(k)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        Next k

        ' Moves the caret back near the start once the text is built.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True
        Cursor.Current = Cursors.Default

        Exit Sub
bye:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click

    End Sub

    ''' <summary>
    ''' LegendScrollBar1 is deactivated while the chart bitmap is copied to the clipboard and is
    ''' switched back on afterwards.
    ''' </summary>
    Private Sub CopyDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyDiagramToolStripMenuItem.Click
        LegendScrollBar1.Active = False
        My.Computer.Clipboard.Clear()
        TChart1.Chart.Export.Image.Bitmap.CopyToClipboard()
        LegendScrollBar1.Active = True
    End Sub

    Private Sub DeleteAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllToolStripMenuItem.Click
        Call DeleteAllDrawing()
    End Sub

    ''' <summary>
    ''' Opens the help file zaldeto.chm. Unlike most handlers here, a failure shows Err.Description
    ''' in a message box.
    ''' </summary>
    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        On Error GoTo bye
        Dim Pgm As System.Diagnostics.Process = New System.Diagnostics.Process
        ' Shell execution lets the .chm open in the program registered for that file type. The
        ' file is taken from the application folder, and a failure is shown.
        Pgm.StartInfo.UseShellExecute = True
        ' Path.Combine takes the folder of the running application, so the help file must sit next
        ' to the executable.
        Pgm.StartInfo.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "zaldeto.chm")
        Pgm.Start()
        Exit Sub
bye:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)

    End Sub

    ''' <summary>
    ''' Starts wrwizard.exe from AppPath with normal focus. There is no error handler in this
    ''' method, so a failure to start raises out of the handler.
    ''' </summary>
    Private Sub RockClassificationWizardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RockClassificationWizardToolStripMenuItem.Click

        Shell(AppPath & "/wrwizard.exe", vbNormalFocus)

    End Sub

    Private Sub AboutZaldeToToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutZaldeToToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub


    Private Sub BoxDraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoxDraToolStripMenuItem.Click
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

    ''' <summary>
    ''' ToolStripButton11 and ToolStripMenuItem3 both call Ellipse1. EllipseToolStripMenuItem_Click
    ''' has no Handles clause, so no event is wired to it here.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Ellipse1()
    End Sub

    Private Sub EllipseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Ellipse1()
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Color1()

    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Ellipse1()
    End Sub

    ''' <summary>
    ''' The chart's print preview runs with LegendScrollBar1 deactivated, and the scroll bar is
    ''' switched back on afterwards.
    ''' </summary>
    Private Sub PrintDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintDiagramToolStripMenuItem.Click
        On Error GoTo bye
        LegendScrollBar1.Active = False
        TChart1.Printer.Preview()
        LegendScrollBar1.Active = True
        Exit Sub
bye:
        Cursor.Current = Cursors.Default
    End Sub

    Public Sub PrintDiagram1()

    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

    End Sub

    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage

    End Sub

    ''' <summary>
    ''' Shows or hides a callout for point iii, placed at ii10 and KCODE, depending on ChangeMarks.
    ''' </summary>
    Private Sub PlotAnnotatePoint(ByVal iii As Integer, ByVal ii10 As Integer, ByVal KCODE As Integer)
        On Error GoTo bye
        Dim samplen1 As String
        Dim sampleng As String
        If ChangeMarks = True Then
            Dim ptgroup As Single
            ' Maps a zero-based point index to a one-based group, assuming each group holds
            ' NumSymbols points. For example, with 10 points per group, iii = 23 gives 23 / 10
            ' + 1 = 3.3, which Fix truncates to group 3.
            ptgroup = iii / NumSymbols + 1
            ptgroup = Fix(ptgroup)

            ' The group number is used as the index into GraphSample. A NumSymbols of 0 makes the
            ' division non-finite, so the index fails and control goes to bye.
            samplen1 = GraphSample(ptgroup)
            ' The same group number is computed again here and shown as text next to the sample
            ' number taken from GraphSample.
            ptgroup = iii / NumSymbols + 1
            ptgroup = Fix(ptgroup)
            sampleng = CStr(ptgroup)
            ᝏᙂ.Text = String.Format("Point Group: {0} {2}Sample #: {1} {2}", sampleng, samplen1, vbCrLf)
            ᝏᙂ.Shape.AutoSize = True
            ᝏᙂ.TextAlign = StringAlignment.Near
            ᝏᙂ.Shape.Color = System.Drawing.Color.White
            ᝏᙂ.Shape.Transparency = 0
            ᝏᙂ.Callout.ArrowHead = Steema.TeeChart.Styles.ArrowHeadStyles.Line
            ᝏᙂ.Active = True
            ' The callout points at ii10 and KCODE, with Z fixed at 0.
            With ᝏᙂ.Callout
                .Visible = True
                .XPosition = ii10
                .YPosition = KCODE
                .ZPosition = 0
            End With
        Else
            ᝏᙂ.Active = False
            ' When hidden, the callout position is reset to the origin.
            With ᝏᙂ.Callout
                .Visible = False
                .XPosition = 0
                .YPosition = 0
                .ZPosition = 0
            End With


        End If
' The bye label here does nothing, so an error just ends the method without resetting the cursor.
bye:
    End Sub


End Class
