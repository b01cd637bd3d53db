' Partial form class holding the menu and toolbar handlers of a bar chart window built on the
' TeeChart control TChart1 and its Bar1 series. Most handlers store a user choice in a form field
' or shared variable, such as title font, border size, tick marks, grid or symbol options. They
' then call InitBar1 and GetGraphType, or GetPlotType, so the new value is in place before those
' run. Title settings are kept in the SetTitle* fields and written to the chart header when chosen
' and again by PlotTitle. Symbol data moves from ValArray, ColorArray and ClassToSample through
' GetNumSymbols2 into 1-based arrays that DisplaySymbols writes out, so GetNumSymbols2 must run
' first.
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-point values, read by GetNumSymbols2 at indexes 0 to ptCount - 1; ColorArray and
    ''' ClassToSample are read at the same indexes, so all three must hold at least ptCount entries.
    ''' </summary>
    Dim ValArray() As Single
    Dim NumSymbols As Long
    Dim ColorArray() As System.Drawing.Color
    Dim ptCount As Long
    ''' <summary>
    ''' SymbLegend, SymbolNum and DisplayVal are 1-based: GetNumSymbols2 fills indexes 1 to
    ''' NumSymbols and leaves index 0 unused, and DisplaySymbols reads them over the same range.
    ''' </summary>
    Dim SymbLegend() As String
    Dim SymbolNum() As Single
    Dim DisplayVal() As Single
    ''' <summary>
    ''' Sample name for each point; TopLab1 replaces this array with SampleNames before reading it.
    ''' </summary>
    Dim ClassToSample() As String
    ''' <summary>
    ''' Set to True by ToolStripButton9_Click after UnDoStatus has run.
    ''' </summary>
    Dim NewDiag As Boolean
    ''' <summary>
    ''' Title text and font chosen through SetTitleToolStripMenuItem_Click; PlotTitle reapplies
    ''' these fields to the chart header.
    ''' </summary>
    Dim SetTitle1 As String
    Dim SetTitleFont1 As String
    Dim SetTitleFontBold1 As Boolean
    Dim SetTitleFontSize1 As Single
    Dim SetTitleFontItalic1 As Boolean
    Dim SetTitleFontColor1 As System.Drawing.Color
    Dim SetTitleFontUnderline1 As Boolean
    Dim SetTitleFontStrikeout1 As Boolean
    Dim LabelColor1 As System.Drawing.Color
    ''' <summary>
    ''' TickMarks and GridShow follow the checked state of their menu items and are toggled before
    ''' InitBar1 and GetGraphType run.
    ''' </summary>
    Dim TickMarks As Boolean
    Dim GridShow As Boolean
    Dim SymSize2 As Single
    Dim SolidSymbol2 As Boolean
    ''' <summary>
    ''' Copied from ManualStrain each time TopLab1 runs; decides whether the point callout is shown
    ''' or cleared.
    ''' </summary>
    Dim ShowAnnotate As Boolean
    ''' <summary>
    ''' Texts given to the first three legend items when the legend is turned on in multi-bar mode.
    ''' </summary>
    Dim LegendEntry1 As String
    Dim LegendEntry2 As String
    Dim LegendEntry3 As String
    Dim Borderstyle2 As Short
    ''' <summary>
    ''' Rectangle tools used as fixed class labels; InitClassLabel configures one element by index
    ''' and expects that element to exist.
    ''' </summary>
    Dim LabelGroup() As Steema.TeeChart.Tools.RectangleTool

    ''' <summary>
    ''' Title11 is seeded with the stored title before the SetTitle dialog opens; if that dialog
    ''' sets CancelSelect, the flag is reset so the next call is not affected, and nothing else
    ''' changes.
    ''' </summary>
    Private Sub SetTitleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetTitleToolStripMenuItem.Click
        On Error GoTo ErrHandler
        Title11 = SetTitle1
        SetTitle.ShowDialog()
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If

        ' Each font choice is written twice: into the shared Title* variables, with the color
        ' converted to an OLE value, and into this form's SetTitle* fields, with the color kept as
        ' a Color. If the font dialog is cancelled, the header still gets the Title* values that
        ' were already set.
        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            TitleFont1 = FontDialog1.Font.Name
            TitleFontSize1 = FontDialog1.Font.Size
            TitleFontBold1 = FontDialog1.Font.Bold
            TitleFontItalic1 = FontDialog1.Font.Italic
            TitleFontUnderline1 = FontDialog1.Font.Underline
            TitleFontStrikeOut1 = FontDialog1.Font.Strikeout
            TitleFontColor1 = System.Drawing.ColorTranslator.ToOle(FontDialog1.Color)

            SetTitleFont1 = FontDialog1.Font.Name
            SetTitleFontSize1 = FontDialog1.Font.Size
            SetTitleFontBold1 = FontDialog1.Font.Bold
            SetTitleFontItalic1 = FontDialog1.Font.Italic
            SetTitleFontUnderline1 = FontDialog1.Font.Underline
            SetTitleFontStrikeout1 = FontDialog1.Font.Strikeout
            SetTitleFontColor1 = FontDialog1.Color
        End If

        ' The title text is taken back from Title11 after the dialog, so it is kept even when the
        ' font dialog is cancelled.
        SetTitle1 = Title11
        TChart1.Chart.Header.Visible = True
        CType(TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Font.Name = TitleFont1
        CType(TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Font.Size = TitleFontSize1
        CType(TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Font.Bold = TitleFontBold1
        CType(TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Font.Italic = TitleFontItalic1
        CType(TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Font.Underline = TitleFontUnderline1
        ' The header color comes from SetTitleFontColor1, a Color, rather than the OLE integer
        ' held in TitleFontColor1.
        CType(TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Font.Color = SetTitleFontColor1
        CType(TChart1.Chart.Header, Steema.TeeChart.Drawing.TextShape).Text = SetTitle1

        Exit Sub
ErrHandler:
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes every stored SetTitle* value, strikeout included, to the header and centers it; any
    ''' error only restores the default cursor.
    ''' </summary>
    Public Sub PlotTitle()
        On Error GoTo ErrHandler

        CType(TChart1.Header, Steema.TeeChart.Drawing.TextShape).Font.Name = SetTitleFont1
        CType(TChart1.Header, Steema.TeeChart.Drawing.TextShape).Font.Size = SetTitleFontSize1
        CType(TChart1.Header, Steema.TeeChart.Drawing.TextShape).Font.Bold = SetTitleFontBold1
        CType(TChart1.Header, Steema.TeeChart.Drawing.TextShape).Font.Italic = SetTitleFontItalic1
        CType(TChart1.Header, Steema.TeeChart.Drawing.TextShape).Font.Underline = SetTitleFontUnderline1
        CType(TChart1.Header, Steema.TeeChart.Drawing.TextShape).Font.Strikeout = SetTitleFontStrikeout1
        CType(TChart1.Header, Steema.TeeChart.Drawing.TextShape).Font.Color = SetTitleFontColor1
        CType(TChart1.Header, Steema.TeeChart.Drawing.TextShape).Text = SetTitle1
        CType(TChart1.Header, Steema.TeeChart.Drawing.TextShape).TextAlign = System.Drawing.StringAlignment.Center

        Exit Sub
ErrHandler:
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies Borderstyle1, set by the Borders1 dialog, into this form before the chart is rebuilt.
    ''' </summary>
    Private Sub BordersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BordersToolStripMenuItem.Click
        Borders1.ShowDialog()
        Borderstyle2 = Borderstyle1
        InitBar1()
        GetGraphType()
    End Sub

    Private Sub TickMarksToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TickMarksToolStripMenuItem.Click
        ' Any open point callout is deactivated before the tick mark setting changes.
        Me.Annotation1.Active = False
        ' The checked state is flipped by hand, and TickMarks always ends up equal to the new
        ' checked state.
        If TickMarksToolStripMenuItem.Checked = True Then
            TickMarksToolStripMenuItem.Checked = False
            TickMarks = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            TickMarks = True
        End If
        InitBar1()
        GetGraphType()
    End Sub

    Private Sub BorderSizeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BorderSizeToolStripMenuItem.Click

    End Sub

    Private Sub ShowGridToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowGridToolStripMenuItem.Click
        If ShowGridToolStripMenuItem.Checked = True Then
            ShowGridToolStripMenuItem.Checked = False
            GridShow = False
        Else
            GridShow = True
            ShowGridToolStripMenuItem.Checked = True
        End If
        InitBar1()
        GetGraphType()
    End Sub

    ''' <summary>
    ''' ToolStripMenuItem5 to 9 act as one exclusive group: each handler clears the other four and
    ''' sets its own size, here BordSize1 = 4, before GetPlotType runs.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = True
        ToolStripMenuItem9.Checked = False
        BordSize1 = 4
        GetPlotType()
    End Sub

    ''' <summary>
    ''' Same exclusive group as above; this item sets BordSize1 = 5.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = True
        BordSize1 = 5
        GetPlotType()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' The dialog starts from the current default page settings, and the result is stored only
        ' when the user clicks OK.
        PageSetupDialog1.Document = PrintDocument1
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        If PageSetupDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        End If
    End Sub

    ''' <summary>
    ''' Same exclusive group as above; this item sets BordSize1 = 2.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = True
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 2
        GetPlotType()
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so no event is bound to it here; it copies the SymbolDesc dialog
    ''' results (SymbolSolid, SymbSize1) before rebuilding.
    ''' </summary>
    Private Sub SymbolToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SymbolDesc.ShowDialog()
        SolidSymbol2 = SymbolSolid
        SymSize2 = SymbSize1
        InitBar1()
        GetGraphType()
    End Sub

    ''' <summary>
    ''' Turns the chart legend on or off. When MultiBar1 is False the legend lists values, one entry
    ''' per point; when it is True it lists series.
    ''' </summary>
    Private Sub SampleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SampleToolStripMenuItem.Click
        On Error GoTo ErrHandler
        If SampleToolStripMenuItem.Checked = False Then
            If MultiBar1 = False Then
                SampleToolStripMenuItem.Checked = True
                Bar1.Chart.Legend.Alignment = Steema.TeeChart.LegendAlignments.Right
                Bar1.Chart.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Values
                CType(Bar1.Chart.Legend, Steema.TeeChart.Drawing.TextShape).AutoSize = True
                Bar1.Chart.Legend.ResizeChart = True
                CType(Bar1.Chart.Legend, Steema.TeeChart.Drawing.Shape).Visible = True
                CType(Bar1.Chart.Legend.Title, Steema.TeeChart.Drawing.TextShape).Font.Name = "Arial"
                CType(Bar1.Chart.Legend.Title, Steema.TeeChart.Drawing.TextShape).Font.Size = 12
                CType(Bar1.Chart.Legend.Title, Steema.TeeChart.Drawing.TextShape).Text = "Legend"
                CType(Bar1.Chart.Legend.Title, Steema.TeeChart.Drawing.Shape).Visible = True
                LegendScrollBar1.DrawStyle = Steema.TeeChart.Tools.ScrollBarDrawStyle.WhenNeeded
                CType(Bar1.Chart.Legend, Steema.TeeChart.Drawing.TextShapePosition).CustomPosition = False
                Bar1.Chart.Legend.TopLeftPos = 1
            ElseIf MultiBar1 = True Then
                SampleToolStripMenuItem.Checked = True
                Bar1.Chart.Legend.Alignment = Steema.TeeChart.LegendAlignments.Right
                Bar1.Chart.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series
                CType(Bar1.Chart.Legend, Steema.TeeChart.Drawing.TextShape).AutoSize = True
                Bar1.Chart.Legend.ResizeChart = True
                CType(Bar1.Chart.Legend, Steema.TeeChart.Drawing.Shape).Visible = True
                CType(Bar1.Chart.Legend.Title, Steema.TeeChart.Drawing.TextShape).Font.Name = "Arial"
                CType(Bar1.Chart.Legend.Title, Steema.TeeChart.Drawing.TextShape).Font.Size = 12
                CType(Bar1.Chart.Legend.Title, Steema.TeeChart.Drawing.TextShape).Text = "Legend"
                CType(Bar1.Chart.Legend.Title, Steema.TeeChart.Drawing.Shape).Visible = True
                LegendScrollBar1.DrawStyle = Steema.TeeChart.Tools.ScrollBarDrawStyle.WhenNeeded
                CType(Bar1.Chart.Legend, Steema.TeeChart.Drawing.TextShapePosition).CustomPosition = False
                Bar1.Chart.Legend.TopLeftPos = 1
                ' The chart is refreshed before item texts are set, and items 0 to 2 are then
                ' renamed. If fewer items exist, the error jumps to ErrHandler and the remaining
                ' texts are left unchanged.
                TChart1.Refresh()
                TChart1.Chart.Legend.Items(0).Text = LegendEntry1
                TChart1.Chart.Legend.Items(1).Text = LegendEntry2
                TChart1.Chart.Legend.Items(2).Text = LegendEntry3
            End If
        ElseIf SampleToolStripMenuItem.Checked = True Then
            ' Turning the legend off only hides it; its other settings are kept for the next time
            ' it is shown.
            CType(Bar1.Chart.Legend, Steema.TeeChart.Drawing.Shape).Visible = False
            SampleToolStripMenuItem.Checked = False
        End If
ErrHandler:
    End Sub

    ''' <summary>
    ''' Builds the 1-based symbol arrays from the per-point arrays, only while the Sample legend
    ''' menu item is checked; otherwise NumSymbols stays 0.
    ''' </summary>
    Public Sub GetNumSymbols2()
        Dim ValArray1 As Single()
        On Error GoTo ErrHandler
        NumSymbols = 0
        ReDim ValArray1(ptCount)
        If SampleToolStripMenuItem.Checked = True Then
            NumSymbols = 0
            ' Example: ptCount = 3 gives NumSymbols = 3, and ReDim Preserve grows each array to 4
            ' slots, copying ValArray(0..2), ClassToSample(0..2) and ColorArray(0..2) into slots 1
            ' to 3.
            For X As Short = 0 To ptCount - 1
                NumSymbols += 1
                ReDim Preserve SymbolNum(NumSymbols)
                ReDim Preserve DisplayVal(NumSymbols)
                ReDim Preserve SymbLegend(NumSymbols)
                ReDim Preserve SymbolColor(NumSymbols)
                DisplayVal(NumSymbols) = ValArray(X)
                SymbolNum(NumSymbols) = ValArray(X)
                SymbLegend(NumSymbols) = ClassToSample(X)
                SymbolColor(NumSymbols) = ColorArray(X)
            Next X
        Else
            Exit Sub
        End If
        Exit Sub
ErrHandler:
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rewrites the SymbLeg1 rich text box from the arrays filled by GetNumSymbols2. With
    ''' NumSymbols = 0 only the heading is written.
    ''' </summary>
    Public Sub DisplaySymbols()
        Dim SymbNum
        Dim SymbThis
        On Error GoTo ErrHandler
        SymbLeg1.Show()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        SymbNum = 0
        SymbThis = 0
        SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
        ' The box is hidden while text is appended through SelectedText and shown again at the
        ' end; each write takes the selection font, color and indent set just before it.
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = False
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12, FontStyle.Bold Or FontStyle.Regular, GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Symbol Legend"
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        For SymbIndex As Long = 1 To NumSymbols
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12, FontStyle.Regular Or FontStyle.Regular, GraphicsUnit.Pixel)
            ' Each line shows the index in the symbol's color, the character whose code is
            ' SymbolNum in the Minsymbol font, and then the legend text in black.
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = SymbolColor(SymbIndex)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = SymbIndex & ". "
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Minsymbol", 12, FontStyle.Bold Or FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = SymbolColor(SymbIndex)
            ' Chr converts the Single value to a character code, so a value of 65 writes the
            ' character with code 65 in the Minsymbol font.
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(SymbolNum(SymbIndex))
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12, FontStyle.Regular Or FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "  " & SymbLegend(SymbIndex)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        Next SymbIndex
        ' The caret is moved back near the start once all lines are written.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True

        Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
ErrHandler:
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub SymbolNormalizationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
    End Sub

    Private Sub CopyDiagramToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyDiagramToolStripMenuItem.Click
        ' The legend scroll bar is deactivated while the bitmap is taken and activated again
        ' afterwards; the clipboard is cleared first.
        Me.LegendScrollBar1.Active = False
        My.Computer.Clipboard.Clear()
        TChart1.Chart.Export.Image.Bitmap.CopyToClipboard()
        Me.LegendScrollBar1.Active = True
    End Sub

    Private Sub DeleteAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteAllToolStripMenuItem.Click
        UnDoAll()
    End Sub

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        On Error GoTo ErrHandler
        Dim proc As New System.Diagnostics.Process
        ' Shell execution opens the PDF with the viewer registered for it; the file is taken
        ' from the application folder, and a failure is reported.
        proc.StartInfo.UseShellExecute = True
        proc.StartInfo.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "zaldetoman.pdf")
        proc.Start()

        Exit Sub
ErrHandler:
        Windows.Forms.Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub

    Private Sub RockClassificationWizardToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RockClassificationWizardToolStripMenuItem.Click
        Shell(AppPath & "/wrwizard.exe", AppWinStyle.NormalFocus)
    End Sub

    Private Sub AboutZaldeToToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutZaldeToToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    Private Sub BoxDraToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BoxDraToolStripMenuItem.Click
        BoxDraw1()

    End Sub

    Private Sub LineDrawToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineDrawToolStripMenuItem.Click
        LineDraw1()
    End Sub

    Private Sub SymbolToolStripMenuItem_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles SymbolToolStripMenuItem.Click
        SymbolText()
    End Sub


    Private Sub SymbolPenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SymbolPenToolStripMenuItem.Click
        PenDraw1()

    End Sub

    Private Sub InsertTextToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertTextToolStripMenuItem.Click
        InsertText1()
    End Sub

    Private Sub FontsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FontsToolStripMenuItem.Click
        ChangeFonts()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is bound to ToolStripButton11; ToolStripButton10 is handled
    ''' by ToolStripButton10_Click_1.
    ''' </summary>
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Ellipse1()
    End Sub

    ''' <summary>
    ''' Has no Handles clause; ToolStripButton11 and ToolStripMenuItem3 call Ellipse1 directly.
    ''' </summary>
    Private Sub EllipseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Ellipse1()
    End Sub

    Private Sub ToolStripButton10_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Color1()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Ellipse1()
    End Sub

    Private Sub PrintDiagramToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintDiagramToolStripMenuItem.Click
        On Error GoTo ErrHandler
        ' If the preview raises an error, the handler turns the scroll bar back on and reports
        ' the error.
        Me.LegendScrollBar1.Active = False
        TChart1.Printer.Preview()
        Me.LegendScrollBar1.Active = True
        Exit Sub
ErrHandler:
        Windows.Forms.Cursor.Current = Cursors.Default
        Me.LegendScrollBar1.Active = True
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
    End Sub

    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
    End Sub

    Private Sub TopLab1(ByVal pointIndex As Integer, ByVal X As Integer, ByVal Y As Integer)
        On Error GoTo ErrHandler
        ' Options > Data Information Display turns the callout on (ManualStrain); the samples are
        ' named as on the bottom axis; clicking the chart (TChart1_Click) hides it as CurrentLabel.
        ShowAnnotate = ManualStrain : ClassToSample = SampleNames : CurrentLabel = Annotation1
        If ShowAnnotate = True Then

            Dim PointX, PointY As String
            ' Both values are turned into text with three decimals, so 2.5 becomes "2.500".
            PointX = Bar1.XValues(pointIndex)
            PointY = Bar1.YValues(pointIndex)
            PointX = Format(Val(PointX), "##0.000")
            PointY = Format(Val(PointY), "##0.000")
            Dim PointZ As String
            PointZ = ClassToSample(pointIndex)

            With Annotation1
                ' Only arguments 0, 3 and 4 appear in the format string, giving the point number
                ' and the sample name on two lines. Because the string is added to 1 with +,
                ' pointIndex 2 shows as "Point: 3".
                .Text = String.Format("Point: {0} {4}Sample #: {3}", pointIndex.ToString() + 1, PointX, PointY, PointZ, vbNewLine)
                .Shape.AutoSize = True
                .TextAlign = System.Drawing.StringAlignment.Near
                .Shape.Color = System.Drawing.Color.White
                .Shape.Transparency = 0
                .Callout.ArrowHead = Steema.TeeChart.Styles.ArrowHeadStyles.Line
                .Active = True
                With .Callout
                    .Visible = True
                    ' The callout arrow points to the X and Y passed in, which are taken as the
                    ' pixel position of the clicked point.
                    .XPosition = X
                    .YPosition = Y
                    .ZPosition = 0
                End With

            End With

        Else

            ' When the callout is off it is deactivated and its position is reset to 0, 0, 0, so
            ' no old arrow is left behind.
            Annotation1.Active = False

            With Annotation1.Callout
                .Visible = False
                .XPosition = 0
                .YPosition = 0
                .ZPosition = 0
            End With


        End If

' Any error, such as a pointIndex past the end of ClassToSample, ends the method silently and
' leaves the annotation as it was.
ErrHandler:
    End Sub

    ''' <summary>
    ''' Sets up one label in pixel units with a fixed, transparent, non-editable and non-draggable
    ''' box and a small font. There is no error handler, so an index outside LabelGroup raises to
    ''' the caller.
    ''' </summary>
    Public Sub InitClassLabel(ByVal LabelIndex As Integer, ByVal LabelX As Integer, ByVal LabelY As Integer, ByVal LabelT As String)
        LabelGroup(LabelIndex).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

        With CType(LabelGroup(LabelIndex).Shape, Steema.TeeChart.Drawing.TextShape)
            .AutoSize = True
        End With
        LabelGroup(LabelIndex).AllowResize = False
        LabelGroup(LabelIndex).AllowEdit = False
        LabelGroup(LabelIndex).AllowDrag = False
        LabelGroup(LabelIndex).AutoSize = True
        LabelGroup(LabelIndex).Shape.Transparent = True
        With CType(LabelGroup(LabelIndex).Shape, Steema.TeeChart.Drawing.TextShape).Font
            .Color = LabelColor1
            .Name = "MS Sans Serif"
            .Size = 6
            .Bold = False
            .Italic = False
            .Underline = False
        End With
        LabelGroup(LabelIndex).Shape.CustomPosition = True
        ' The text is set and the tool activated before Left is computed, so the auto-sized width
        ' is read from the new text.
        LabelGroup(LabelIndex).Text = LabelT
        LabelGroup(LabelIndex).Active = True
        ' Shifts the label left by a quarter of its width; with LabelX = 200 and a width of 40,
        ' Left becomes 190.
        LabelGroup(LabelIndex).Left = LabelX - (LabelGroup(LabelIndex).Bounds.Width / 4)
        LabelGroup(LabelIndex).Top = LabelY
        LabelGroup(LabelIndex).Shape.Visible = True
    End Sub

    ''' <summary>
    ''' Flips a Y value against TopY in place through ByRef; Yval1 = 30 with TopY = 400 becomes 370,
    ''' and a second call with the same TopY restores 30.
    ''' </summary>
    Public Sub ConvY2(ByRef Yval1 As Single, ByRef TopY As Single)
        Yval1 = TopY - Yval1

    End Sub

    ''' <summary>
    ''' After UnDoStatus, the chart is given the arrow cursor and line selection is switched on.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        UnDoStatus()
        TChart1.Cursor = Cursors.Arrow
        DrawLine1.EnableSelect = True
        NewDiag = True
    End Sub

    Private Sub SaveDiagramAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDiagramAsToolStripMenuItem.Click
        ' Export1 is typed as Object, so its Text and ShowDialog calls are late bound.
        Dim Export1 As Object = New Steema.TeeChart.Editors.Export.ExportEditor(TChart1.Chart)
        ' The scroll bar is off while the export editor is open and turned back on when it
        ' closes.
        Me.LegendScrollBar1.Active = False
        Export1.Text = "Export Diagram"
        Export1.ShowDialog()
        Me.LegendScrollBar1.Active = True
        On Error GoTo lab1

lab1:

    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub


    Private Sub Form1_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
    End Sub


    Private Sub BarGraph_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

    End Sub
End Class
