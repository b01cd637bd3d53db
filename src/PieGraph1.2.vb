Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.IO
Imports System.Drawing.SystemIcons
Imports System.Diagnostics
Imports System.Media
Imports System.Math
Imports Steema.TeeChart.Tools
Partial Public Class PieGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ClassCount sets the upper bound used on EndClass, ClassFreq and SortColor, which are read
    ''' from index 1.
    ''' </summary>
    Dim ClassCount As Long                     'Number of classes
    Dim EndClass() As String                   'Class descriptions
    Dim ClassFreq() As Single
    Dim Sample_Source() As String              'Sample source
    ''' <summary>
    ''' True means the next undo call performs an undo.
    ''' </summary>
    Dim UndoState As Boolean                   'Next undo does undo ?
    ''' <summary>
    ''' Indexed by class number, starting at 1, as in DisplaySymbols.
    ''' </summary>
    Dim SortColor() As Color                   'Symbol color for each class

    '***************** plot data ****************
    Dim TitleStr As String                          'Title String
    Dim AxesColor1 As Color
    Dim TitleFont As String
    Dim TitleFontBold As Boolean
    Dim TitleFontSize As Single
    Dim TitleFontItalic As Boolean
    Dim TitleFontColor As Color
    Dim TitleFontUnderline As Boolean
    Dim TitleFontStrikeOut As Boolean
    Dim AxesColor As Color
    Dim TickMarks As Boolean
    Dim ShowGrid As Boolean
    Dim SymbSize As Single
    Dim SymbSolid As Boolean
    Dim AnnotateOn As Boolean
    ''' <summary>
    ''' Each entry must hold a RectangleTool before InitClassLabel uses it.
    ''' </summary>
    Dim Labels1() As Steema.TeeChart.Tools.RectangleTool

    Private Sub AxesLabelFontToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxesLabelFontToolStripMenuItem.Click
        ' Any error ends the handler silently, and ChartErr only restores the cursor.
        On Error GoTo ChartErr
        'FontDialog fonts
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = DialogResult.Cancel Then CancelSelect = -1
        ' CancelSelect = -1 marks a cancelled dialog. It is reset to 0 so the next dialog does not
        ' see it as cancelled.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        AxesColor1 = FontDialog1.Color
        AxesFont1 = FontDialog1.Font.Name
        AxesFontSize1 = FontDialog1.Font.Size
        AxesFontBold1 = FontDialog1.Font.Bold
        AxesFontItalic1 = FontDialog1.Font.Italic
        AxesFontUnderline1 = FontDialog1.Font.Underline
        AxesFontStrikeOut1 = FontDialog1.Font.Strikeout
        ' Colour selection is hidden in this dialog, so the label colour comes from AxesColor, set
        ' through the diagram colour menu.
        AxesFontColor1 = ColorTranslator.ToOle(AxesColor)

        '*********** Set X-axes labels *****************
        Pie1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Pie1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Pie1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Pie1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Pie1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Pie1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Pie1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Pie1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Pie1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Pie1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Pie1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Pie1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Pie1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Pie1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Pie1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Pie1.Chart.Axes.Bottom.Labels.Font.StrikeOut = AxesFontStrikeOut1
        Pie1.Chart.Axes.Right.Labels.Font.StrikeOut = AxesFontStrikeOut1
        Pie1.Chart.Axes.Left.Labels.Font.StrikeOut = AxesFontStrikeOut1
        ' AxesColor, not the dialog colour, is applied to all three axes.
        Pie1.Chart.Axes.Bottom.Labels.Font.Color = AxesColor
        Pie1.Chart.Axes.Right.Labels.Font.Color = AxesColor
        Pie1.Chart.Axes.Left.Labels.Font.Color = AxesColor

        '**************** redraw the plot *******************
        InitXY()
        ResizePlots1()

        Exit Sub
ChartErr:
        Cursor.Current = Cursors.Default        'Change cursor to normal
    End Sub

    Private Sub DiagramColorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramColorToolStripMenuItem.Click
        On Error GoTo ChartErr
        'Set color of diagram
        If ColorDialog1.ShowDialog() = DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ' The colour is kept both as an OLE integer in DefaultColor and as a Color in AxesColor.
        ' InitClassLabel reads AxesColor for class label text.
        DefaultColor = ColorTranslator.ToOle(ColorDialog1.Color)    'Convert from icon to OLE color
        AxesColor = ColorDialog1.Color
        '***************** send to color check ****************
        GetPlotType()                   'resend symbols to diagram 1/11/05

        Exit Sub
ChartErr:
        Cursor.Current = Cursors.Default        'Change cursor to normal
    End Sub

    Private Sub DrawColorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawColorToolStripMenuItem.Click
        Call Color1()
    End Sub

    Private Sub SetTitleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetTitleToolStripMenuItem.Click

        On Error GoTo ChartErr

        'Set Page Title
        Title11 = TitleStr            'Set sort name
        SetTitle.ShowDialog()           'Set name for sort
        If CancelSelect = -1 Then       'True if set sort name canceled
            CancelSelect = 0            'Reset variable
            Exit Sub
        End If
        '****************** Set title fonts ***************** 
        FontDialog1.ShowColor = True    'Allow color selection
        If FontDialog1.ShowDialog() <> DialogResult.Cancel Then        'Show FontDialog
            ' The ...1 copies keep the title style, with the colour as an OLE integer. The fields
            ' below are the ones PlotTitle reads.
            TitleFont1 = FontDialog1.Font.Name
            TitleFontSize1 = FontDialog1.Font.Size
            TitleFontBold1 = FontDialog1.Font.Bold
            TitleFontItalic1 = FontDialog1.Font.Italic
            TitleFontUnderline1 = FontDialog1.Font.Underline
            TitleFontStrikeOut1 = FontDialog1.Font.Strikeout
            TitleFontColor1 = ColorTranslator.ToOle(FontDialog1.Color)  'Convert from icon to OLE color

            '****************** Set title fonts ***************** 
            TitleFont = FontDialog1.Font.Name
            TitleFontSize = FontDialog1.Font.Size
            TitleFontBold = FontDialog1.Font.Bold
            TitleFontItalic = FontDialog1.Font.Italic
            TitleFontUnderline = FontDialog1.Font.Underline
            TitleFontStrikeOut = FontDialog1.Font.Strikeout
            TitleFontColor = FontDialog1.Color
        End If

        ' TitleStr must be set before PlotTitle, which reads it for the header text.
        TitleStr = Title11
        Call PlotTitle()                     'Annotate plot with title

        Exit Sub
ChartErr:
        Cursor.Current = Cursors.Default        'Change cursor to normal
    End Sub

    ''' <summary>
    ''' Applies the stored title fields to the chart header. Set those fields before calling it.
    ''' </summary>
    Public Sub PlotTitle()
        On Error GoTo ChartError

        TChart1.Header.Font.Name = TitleFont            'Set font name
        TChart1.Header.Font.Size = TitleFontSize        'Set font size
        TChart1.Header.Font.Bold = TitleFontBold        'Is font bold ?
        TChart1.Header.Font.Italic = TitleFontItalic    'Is font italic ?
        TChart1.Header.Font.Underline = TitleFontUnderline  'Is font underlined ?
        TChart1.Header.Font.StrikeOut = TitleFontStrikeOut  'Is font struck out ?
        TChart1.Header.Font.Color = TitleFontColor      'Set font color
        TChart1.Header.Text = TitleStr                  'enter title
        TChart1.Header.TextAlign = StringAlignment.Center

        Exit Sub

ChartError:
        Cursor.Current = Cursors.Default        'Change cursor to normal
    End Sub

    Private Sub BoxDraToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TickMarksToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TickMarksToolStripMenuItem.Click

        '****************** Setup tickmarks *******************
        If TickMarksToolStripMenuItem.Checked = True Then
            TickMarksToolStripMenuItem.Checked = False      'Tick marks are not displayed
            TickMarks = False
        Else
            TickMarksToolStripMenuItem.Checked = True       'Tick marks are displayed
            TickMarks = True
        End If

        '***************** called here to allow ticks to be plotted when turned on 8/12/04 ***************
        '*************************** on data changes *******************************
        InitXY()
        ResizePlots1()      'Resize and replot diagram
    End Sub

    Private Sub BorderSizeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BorderSizeToolStripMenuItem.Click

    End Sub

    Private Sub ShowGridToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowGridToolStripMenuItem.Click

        '***************** Reset AxesGrid ********************
        If ShowGridToolStripMenuItem.Checked = True Then    'Are grids displayed ?
            ShowGridToolStripMenuItem.Checked = False
            ShowGrid = False
        Else
            ShowGrid = True
            ShowGridToolStripMenuItem.Checked = True
        End If
        '***************** Called here to allow grid to be drawn *********************
        '***************************** on data changes ******************************
        InitXY()
        ResizePlots1()
    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        ' The five point-size items work as one group: exactly one stays checked, matching
        ' bordsize1.
        ToolStripMenuItem5.Checked = False      'Large points
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False      'Small points
        ToolStripMenuItem8.Checked = True
        ToolStripMenuItem9.Checked = False

        ' bordsize1 is read by GetPlotType, which redraws the symbols at the new size.
        bordsize1 = 4         'Set scatter pen size to 4
        GetPlotType()
    End Sub

    Private Sub ToolStripMenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        ToolStripMenuItem5.Checked = False      'Large points
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False      'Small points
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = True
        ' Size 5 is the largest of the values set in this group.
        bordsize1 = 5         'Set scatter pen size to 5
        GetPlotType()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        With PageSetupDialog1
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
            If PageSetupDialog1.ShowDialog = DialogResult.OK Then
                ' The page settings change only when the user presses OK, so a cancelled dialog
                ' keeps the old layout.
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        End With
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ToolStripMenuItem5.Checked = False      'Large points
        ToolStripMenuItem6.Checked = True
        ToolStripMenuItem7.Checked = False      'Small points
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        ' Size 2 pairs with ToolStripMenuItem6 being the only checked item.
        bordsize1 = 2        'Set pen size to 2
        GetPlotType()
    End Sub

    Private Sub SymbolDescriprtionsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SymbolDescriprtionsToolStripMenuItem.Click

        '******************* Set symbol description popup ****************
        SymbolDesc.ShowDialog()           'Bring up symbol description popup
        ' The symbol style and size are copied from SymbolDesc after it closes, then the plot is
        ' rebuilt with them.
        SymbSolid = SymbolSolid
        SymbSize = Symbsize1
        InitXY()
        ResizePlots1()


    End Sub

    Private Sub SymbolToolStripMenuItem_Click_1(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub EnterTextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DisplaySymbols1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Public Sub DisplaySymbols()
        On Error GoTo ChartError

        Dim LegIndex As Long                  'Index for legend character loop
        Dim TabIndex As Long                  'Index for character loop

        '******************** Initialize symbol legends **********************
        SymbLeg1.Show()

        Cursor.Current = Cursors.WaitCursor     'Set busy cursor

        LegIndex = 0                    'Initialize legend index
        TabIndex = 0                    'Initialize tab character index

        '*********************** Display symbol description ***************
        SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
        ' The box is hidden while text is appended and shown again only after the last entry, so
        ' the user sees the finished legend.
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = False
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)

        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Symbol Legend"
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)

        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left

        ' Class arrays are read from index 1 to ClassCount, so element 0 is never shown. When
        ' ClassCount is 0, only the heading is written.
        For LegIndex = 1 To ClassCount
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = SortColor(LegIndex)     'Symbol color
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = LegIndex & ". "

            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Minsymbol", 12, FontStyle.Bold, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = SortColor(LegIndex)     'Symbol color
            ' The ClassFreq value is turned into a character code and drawn in the "Minsymbol"
            ' font. It must fit the range Chr accepts, or the sub jumps to ChartError.
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(ClassFreq(LegIndex))

            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "  " & EndClass(LegIndex)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(13)

        Next LegIndex

        SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True   'Enable temp symbol legend box
        Cursor.Current = Cursors.Default

        Exit Sub

ChartError:
        Cursor.Current = Cursors.Default        'Change cursor to normal

    End Sub

    Private Sub FontsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click

    End Sub

    Private Sub CopyDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyDiagramToolStripMenuItem.Click
        ' With the legend scrollbar active, only the visible legend rows would be copied. It is
        ' turned off for the copy and back on after.
        LegendScrollBar1.Active = False 'Disable scrollbar to allow copying of all symbols
        My.Computer.Clipboard.Clear()
        TChart1.Chart.Export.Image.Bitmap.CopyToClipboard()    'Copy diagram to clipboard
        LegendScrollBar1.Active = True  'Reset scrollbar
    End Sub

    Private Sub DeleteAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllToolStripMenuItem.Click
        Call DeleteAll()
    End Sub

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        On Error GoTo ChartError
        '************************* show help file *************************
        Dim useViewer As New Process()

        ' With shell execute, the PDF opens in whatever viewer is registered. The file is taken
        ' from the application folder, and a failure lands in ChartError, which reports it.
        useViewer.StartInfo.UseShellExecute = True
        useViewer.StartInfo.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "zaldetoman.pdf")
        useViewer.Start()
        Exit Sub

ChartError:
        Cursor.Current = Cursors.Default        'Change cursor to normal
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)

    End Sub

    Private Sub WizardToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '********** show wizard **************
        Shell(AppPath & "/" & "wrwizard.exe", vbNormalFocus)
    End Sub

    Private Sub AboutZaldeToToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutZaldeToToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    Private Sub BoxDraToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoxDraToolStripMenuItem.Click
        Call BoxDraw1()
    End Sub

    Private Sub LineDrawToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineDrawToolStripMenuItem.Click
        Call LineDraw1()
    End Sub

    Private Sub SymbolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolToolStripMenuItem.Click
        Call SymbolText()
    End Sub

    Private Sub SymbolPenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolPenToolStripMenuItem.Click
        Call PenDraw1()
    End Sub

    Private Sub InsertTextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertTextToolStripMenuItem.Click
        Call InsertText1()
    End Sub

    Private Sub FontsToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontsToolStripMenuItem.Click
        Call ChangeFonts()
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Call Ellipse1()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Ellipse1()

    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Call Color1()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Call Ellipse1()
    End Sub

    Private Sub PrintDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintDiagramToolStripMenuItem.Click
        On Error GoTo ChartError

        ' The scrollbar is turned off so the preview holds every legend entry, then turned back
        ' on, also when the preview fails.
        LegendScrollBar1.Active = False 'Disable scrollbar to allow printing of all symbols 5/1/09
        TChart1.Printer.Preview()    'Preview printout
        LegendScrollBar1.Active = True  'Reset zoom/scroll to original settings

        Exit Sub

ChartError:
        Cursor.Current = Cursors.Default        'Change cursor to normal
        LegendScrollBar1.Active = True
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)

    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

    End Sub

    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage

    End Sub

    Public Sub ShowGrid1()
        On Error GoTo ChartError
        Dim ClassVal1 As Integer                    'Grid line position
        Dim ClassVal2 As Single                     'Grid line offset
        Dim ValX1 As Single                         'Start X value for line
        Dim ValY1 As Single                         'Start Y value for line
        Dim ValX2 As Single                         'End X value for line
        Dim ValY2 As Single                         'End Y value for line
        Dim PieRadius As Integer                    'Pie chart radius

        '*************** Set plot attributes *********************
        DrawLine5.Pen.Color = System.Drawing.Color.Gray
        DrawLine5.Pen.Width = 1
        DrawLine5.Active = True
        DrawLine5.EnableSelect = False
        ' Old items are cleared first so each call draws exactly 27 dashed lines, 9 per loop,
        ' instead of adding to earlier ones.
        DrawLine5.Lines.Clear()
        DrawLine5.Pen.Style = Drawing2D.DashStyle.Dash
        '*************************** Plot lines 1 ******************
        For ClassVal1 = 10 To 90 Step 10
            PieRadius = 100 - ClassVal1             'x1 = x0/2 + y0/2
            ClassVal2 = 100.0 - PieRadius * 0.5 - PieRadius * 0.5

            ValX1 = ClassVal1
            ValY1 = 0.0             'x1 = 0.0
            ValX2 = ClassVal2 * 1.0 + (PieRadius) * 0.5    'y1 = 0.0
            ValY2 = PieRadius       'x2 = x0/2 + y0/2

            With CObj(New Steema.TeeChart.Tools.DrawLineItem(DrawLine5))
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(ValX1, ValY1)          'Set start of line
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(ValX2, ValY2)            'Set end of line
                ' With EnableDraw off, mouse dragging cannot add lines to the grid tool.
                DrawLine5.EnableDraw = False
            End With

        Next ClassVal1
        '*************************** Plot lines 2 ******************
        For ClassVal1 = 90 To 10 Step -10
            ValX1 = ClassVal1
            'y1 = 0.0
            ValY1 = 0.0                         'x1 = 0.0
            ValX2 = 0.0 + (ClassVal1) * 0.5     'y1 = 0.0
            ValY2 = ClassVal1                   'x2 = x0/2 + y0/2

            With CObj(New Steema.TeeChart.Tools.DrawLineItem(DrawLine5))
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(ValX1, ValY1)          'Set start of line
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(ValX2, ValY2)            'Set end of line
                DrawLine5.EnableDraw = False
            End With
        Next ClassVal1
        '*************************** Plot lines 3 ******************
        For ClassVal1 = 10 To 90 Step 10
            'x1 = y0/2 + (x0 - y0)/2
            ValX1 = ClassVal2 * 0.0F + (ClassVal1) * 0.5
            ValY1 = ClassVal1                       'y1 = y0   
            ValX2 = 100.0 - (ClassVal1) * 0.5       'x2 = x0 - y0/2
            ValY2 = ClassVal1                       'y2 = y0
            With CObj(New Steema.TeeChart.Tools.DrawLineItem(DrawLine5))
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(ValX1, ValY1)          'Set start of line
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(ValX2, ValY2)            'Set end of line
                DrawLine5.EnableDraw = False
            End With

        Next ClassVal1

        Exit Sub

ChartError:
        Cursor.Current = Cursors.Default        'Change cursor to normal

    End Sub

    Private Sub AnnotateXY(ByVal PointIndex As Integer, ByVal Xp As Integer, ByVal Yp As Integer)
        On Error GoTo ChartError
        ' Options > Data Information Display turns the callout on (DrawTextEnabled) and makes it
        ' (AnnotCallout); the samples are named as in the slice marks.
        AnnotateOn = DrawTextEnabled : Annotation1 = AnnotCallout : Sample_Source = SampName


        If AnnotateOn Then
            Dim XValueS As String
            Dim YValueS As String

            XValueS = CStr(Pie1.XValues(PointIndex))         'Get text x axis coordinate value
            YValueS = CStr(Pie1.YValues(PointIndex))         'Get text y axis coordinate value

            ' "##0.000" always gives three decimals, so 12.5 shows as "12.500" and 0.25 as
            ' "0.250".
            XValueS = Format(Val(XValueS), "##0.000")       'Round to 3 decimals
            YValueS = Format(Val(YValueS), "##0.000")       'Round to 3 decimals
            Dim ColorName As String
            ' Sample_Source is read with the same zero-based index as the series points. An index
            ' past its end jumps to ChartError, and the annotation keeps only what was set before
            ' that.
            ColorName = Sample_Source(PointIndex)           'Get sample name

            ' Only {0}, {2}, {3} and {4} appear in the format, so XValueS is not shown.
            ' PointIndex.ToString + 1.0 is added as a number, so point index 0 is shown as "Point:
            ' 1".
            Annotation1.Text = String.Format("Point: {0} {4}Value: {2} {4}Sample: {3}",
                                             PointIndex.ToString + 1.0, XValueS, YValueS, ColorName, vbNewLine)

            Annotation1.Shape.AutoSize = True               'make sure is at least as big as frame 9/19/13
            Annotation1.TextAlign = StringAlignment.Near    'Align text left
            Annotation1.Shape.Color = System.Drawing.Color.White           'Set annotation color to white
            Annotation1.Shape.Transparency = 0                  'Make annotation opaque
            Annotation1.Callout.ArrowHead = Steema.TeeChart.Styles.ArrowHeadStyles.Line   'Set arrow
            Annotation1.Active = True                       'Enable annotation
            ' The box stays at a fixed position 20,20 and only the callout arrow moves to the
            ' point at Xp,Yp.
            Annotation1.Left = 20                        'Set left edge of annotation
            Annotation1.Top = 20                      'Set top edge of annotation
            With Annotation1.Callout                        'Set position of arrow
                .Visible = True
                .XPosition = Xp                             'Set arrow x value
                .YPosition = Yp                             'Set arrow y value
                .ZPosition = 0
            End With

        Else
            ' When annotation is off, the box is hidden and the arrow is sent back to 0,0 so no
            ' old callout stays visible.
            Annotation1.Active = False
            With Annotation1.Callout
                .Visible = False
                .XPosition = 0                              'Set arrow x value
                .YPosition = 0                              'Set arrow y value
                .ZPosition = 0                              'Set arrow z value
            End With
        End If

ChartError:
    End Sub

    Public Sub InitClassLabel(ByVal LabelIndex As Integer, ByVal LabelX As Integer,
                              ByVal LabelY As Integer, ByVal LabelT As String)

        ' Labels1(LabelIndex) must already hold a RectangleTool, and positions are in pixels.
        Labels1(LabelIndex).PositionUnits = Steema.TeeChart.PositionUnits.Pixels    'Annotation units
        Labels1(LabelIndex).Shape.AutoSize = True                   'Allow resize of annotaion
        Labels1(LabelIndex).AllowResize = False                     'Prevent resize of annotation
        Labels1(LabelIndex).AllowEdit = False                       'Prevent edit of annotation
        Labels1(LabelIndex).AllowDrag = False                       'Prevent drag of annotation
        Labels1(LabelIndex).AutoSize = True              'Make bounds known by resizing at least as large as text 9/19/13
        Labels1(LabelIndex).Shape.Transparent = True               'Make annotation transparent
        Labels1(LabelIndex).Shape.Font.Color = AxesColor            'Set class label color
        Labels1(LabelIndex).Shape.Font.Name = "MS Sans Serif"       'Set font name
        Labels1(LabelIndex).Shape.Font.Size = 6                     'Set font size
        Labels1(LabelIndex).Shape.Font.Bold = False                 'Set to not bold
        Labels1(LabelIndex).Shape.Font.Italic = False               'Set to not italic
        Labels1(LabelIndex).Shape.Font.Underline = False            'Set to not underlined
        Labels1(LabelIndex).Shape.CustomPosition = True        'Enable custom annotation position
        Labels1(LabelIndex).Text = LabelT                        'Set annotation text
        Labels1(LabelIndex).Active = True             'Make annotation visible
        ' Left is set after Text and AutoSize so that Bounds.Width reflects the new text. A 40
        ' pixel wide label at LabelX = 100 starts at 90.
        Labels1(LabelIndex).Left = LabelX - (Labels1(LabelIndex).Bounds.Width / 4)    'Set left edge of annotation
        Labels1(LabelIndex).Top = LabelY                'Set top edge of annotation
        Labels1(LabelIndex).Shape.Visible = True                    'Make annotation visible
    End Sub

    Public Sub ConvY2(ByRef Yval1 As Single, ByRef TopY As Single)
        ' This flips a Y value against TopY: with TopY = 300, a Yval1 of 50 becomes 250. Only
        ' Yval1 is changed.
        Yval1 = TopY - Yval1
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        Call UnDoStatus()

        TChart1.Cursor = Cursors.Arrow          'Don't show hand cursor when cursor is out of diagram
        DrawLine1.EnableSelect = True           'OK to select this line
        ' UndoState set to True means the next undo call performs an undo.
        UndoState = True                        'Next undo does undo
    End Sub

    Private Sub SaveDiagramAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDiagramAsToolStripMenuItem.Click


        ' Export_Dialog1 is declared As Object, so Text and ShowDialog are bound late at run time.
        Dim Export_Dialog1 As Object = New Steema.TeeChart.Editors.Export.ExportEditor(Me.TChart1.Chart) 'Open up a save dialog to allow printing
        ' The scrollbar is turned off so the exported image holds every legend entry, and turned
        ' back on when the dialog closes.
        LegendScrollBar1.Active = False 'Disable scrollbar to allow printing of all symbols 5/1/09
        Export_Dialog1.Text = "Export Diagram"
        Export_Dialog1.ShowDialog()           'Save diagram as an image
        LegendScrollBar1.Active = True

        On Error GoTo ExportError

ExportError:
    End Sub

    Private Sub PieGraph1_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin

    End Sub

    Private Sub PieGraph1_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd


    End Sub

End Class
