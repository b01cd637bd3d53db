' A Windows Forms pie chart window built on TeeChart. It keeps parallel arrays for the text
' annotations (text, position, font, deleted flag) and for the rectangle annotations.
' CompactObjects packs the live text slots together and disposes the surplus tools. ResizePlots1
' sizes and centres the chart, then turns the stored label and rectangle coordinates back into
' pixel positions. Menu handlers toggle the legend, axes titles, zoom direction and 3D depth, load
' a comma-separated template, and change the plot size in centimetres before calling ResizePlots1.
' Every loop here runs from index 1, so slot 0 of each array is never used.
Option Explicit On

Partial Public Class PieGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parallel per-text arrays, indexed 1 to NewObjectCount. CompactObjects moves every one of
    ''' them together, so a new per-text array must be shifted there as well.
    ''' </summary>
    Private DrawTextText() As String
    Private DrawTextLeft() As Single
    Private DrawTextTop() As Single
    Private DrawTextDeleted() As Boolean
    Private FontNameArray() As String
    Private FontSizeArray() As Single
    Private FontBoldArray() As Boolean
    Private FontItalicArray() As Boolean
    Private FontUnderlineArray() As Boolean
    Private FontColorArray() As System.Drawing.Color
    ''' <summary>
    ''' Template columns, one element per line read by OpenTemplateToolStripMenuItem_Click. They are
    ''' grown with ReDim Preserve, so element 0 stays unused.
    ''' </summary>
    Private TemplateTextLeft() As Single
    Private TemplateTextTop() As Single
    Private TemplateLabelLeft() As Single
    Private TemplateLabelTop() As Single
    ''' <summary>
    ''' Holds the colour column as a number read with CSng, not as a Color.
    ''' </summary>
    Private TemplateFontColor() As Single
    Private TemplateFontSize() As Single
    ''' <summary>
    ''' Number of template lines read by the last successful template load.
    ''' </summary>
    Private TopPoint As Integer
    ''' <summary>
    ''' Compared with and assigned True, which VB stores in an Integer as -1. Only a value of -1
    ''' counts as loaded.
    ''' </summary>
    Private TemplateLoaded As Integer
    ''' <summary>
    ''' Number of rectangle annotations, indexing DrawRectangleArray, RectangleLeft and RectangleTop
    ''' from 1.
    ''' </summary>
    Private ObjectCount As Integer
    Private RectangleLeft() As Single
    Private RectangleTop() As Single
    ''' <summary>
    ''' ResizePlots1 repositions the annotations only while this is True.
    ''' </summary>
    Private Initial As Boolean
    Private LabelLeft() As Single
    Private LabelTop() As Single
    Private DrawTextEnabled As Boolean
    Private RectangleSelected As Boolean
    ''' <summary>
    ''' Plot size in pixels, derived from the centimetre sizes by GetPapsize5.
    ''' </summary>
    Private Plotwsize As Single
    Private Plothsize As Single
    ''' <summary>
    ''' When True, ResizePlots1 fills the client area below the strips instead of using Plotwsize
    ''' and Plothsize.
    ''' </summary>
    Private Autosizemap As Boolean
    Private Plotdpix As Single
    Private Plotdpiy As Single
    ''' <summary>
    ''' Text annotation tools. They are declared as RectangleTool, but every use here goes through
    ''' an Annotation cast.
    ''' </summary>
    Private DrawTextArray() As Steema.TeeChart.Tools.RectangleTool
    Private DrawRectangleArray() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' Only element 1 is touched here, and only to set its position units to pixels.
    ''' </summary>
    Private DrawTextBoxes() As Steema.TeeChart.Tools.RectangleTool

    ''' <summary>
    ''' Count of live text annotations. It is the upper bound for the text arrays and for
    ''' DrawTextArray.
    ''' </summary>
    Dim NewObjectCount As Integer
    ''' <summary>
    ''' Removes deleted text slots by walking from the highest slot down. For each deleted slot, it
    ''' moves the content of every later slot down by one and re-applies it to the tool at the lower
    ''' index. The tool objects stay where they are and only their settings move. Example: with 5
    ''' slots and slot 2 deleted, slots 3 to 5 move into 2 to 4, the count becomes 4, and tool 5 is
    ''' disposed. Any error jumps to err_ and ends silently, possibly with the arrays partly
    ''' shifted.
    ''' </summary>
    Public Sub CompactObjects()
        On Error GoTo err_

        Dim Count4, Count5, TempObjectCount As Integer
        ' Keeps the old count so the tools beyond the new count can be disposed afterwards.
        Dim TempCount As Integer = NewObjectCount
        TempObjectCount = 0
        For Count4 = NewObjectCount To 1 Step -1
            ' Ends any text edit in progress before the slot's deleted flag is checked.
            CType(DrawTextArray(Count4), Steema.TeeChart.Tools.Annotation).EndEdit()
            If DrawTextDeleted(Count4) = True Then
                TempObjectCount = TempObjectCount + 1
                ' NewObjectCount is not reduced inside the outer loop, so each shift still runs to
                ' the old last slot. Tail slots left over from earlier shifts fall beyond the new
                ' count and are disposed.
                For Count5 = Count4 To NewObjectCount - 1
                    FontColorArray(Count5) = FontColorArray(Count5 + 1)
                    FontSizeArray(Count5) = FontSizeArray(Count5 + 1)
                    FontNameArray(Count5) = FontNameArray(Count5 + 1)
                    FontBoldArray(Count5) = FontBoldArray(Count5 + 1)
                    FontItalicArray(Count5) = FontItalicArray(Count5 + 1)
                    FontUnderlineArray(Count5) = FontUnderlineArray(Count5 + 1)
                    ' Takes the text from the next tool's live Text rather than from DrawTextText,
                    ' so an edit made in the annotation moves with it.
                    DrawTextText(Count5) = CType(DrawTextArray(Count5 + 1), Steema.TeeChart.Tools.Annotation).Text.ToString
                    DrawTextDeleted(Count5) = DrawTextDeleted(Count5 + 1)
                    DrawTextLeft(Count5) = DrawTextLeft(Count5 + 1)
                    DrawTextTop(Count5) = DrawTextTop(Count5 + 1)
                    LabelLeft(Count5) = LabelLeft(Count5 + 1)
                    LabelTop(Count5) = LabelTop(Count5 + 1)

                    ' Pushes the shifted font settings onto the tool at the lower index, because
                    ' the tool itself did not move.
                    CType(CType(DrawTextArray(Count5), Steema.TeeChart.Tools.Annotation).Shape, Steema.TeeChart.Drawing.TextShape).Font.Color = FontColorArray(Count5)
                    CType(CType(DrawTextArray(Count5), Steema.TeeChart.Tools.Annotation).Shape, Steema.TeeChart.Drawing.TextShape).Font.Name = FontNameArray(Count5)
                    CType(CType(DrawTextArray(Count5), Steema.TeeChart.Tools.Annotation).Shape, Steema.TeeChart.Drawing.TextShape).Font.Size = CInt(FontSizeArray(Count5))
                    CType(CType(DrawTextArray(Count5), Steema.TeeChart.Tools.Annotation).Shape, Steema.TeeChart.Drawing.TextShape).Font.Bold = FontBoldArray(Count5)
                    CType(CType(DrawTextArray(Count5), Steema.TeeChart.Tools.Annotation).Shape, Steema.TeeChart.Drawing.TextShape).Font.Italic = FontItalicArray(Count5)
                    CType(CType(DrawTextArray(Count5), Steema.TeeChart.Tools.Annotation).Shape, Steema.TeeChart.Drawing.TextShape).Font.Underline = FontUnderlineArray(Count5)
                    CType(DrawTextArray(Count5), Steema.TeeChart.Tools.Annotation).Shape.CustomPosition = True
                    CType(DrawTextArray(Count5), Steema.TeeChart.Tools.Annotation).Text = DrawTextText(Count5)
                    CType(DrawTextArray(Count5), Steema.TeeChart.Tools.Annotation).EndEdit()
                    ' Places the tool by turning the stored label value into a pixel position on
                    ' Pie1's axes.
                    CType(DrawTextArray(Count5), Steema.TeeChart.Tools.Annotation).Left = Pie1.CalcXPosValue(LabelLeft(Count5))
                    CType(DrawTextArray(Count5), Steema.TeeChart.Tools.Annotation).Top = Pie1.CalcYPosValue(LabelTop(Count5))
                Next
            End If
        Next Count4
        ' TempObjectCount is the number of slots that were marked deleted, and NewObjectCount
        ' drops by that amount. Example: 5 slots with 2 deleted gives a new count of 3.
        NewObjectCount = NewObjectCount - TempObjectCount

        For Count4 = 1 To NewObjectCount
            DirectCast(DrawTextArray(Count4), Steema.TeeChart.Tools.Tool).Active = True
        Next Count4
        ' Tools past the new count are ended, deactivated and disposed. Their references stay in
        ' DrawTextArray.
        If TempCount > NewObjectCount Then
            For Count4 = NewObjectCount + 1 To TempCount
                CType(DrawTextArray(Count4), Steema.TeeChart.Tools.Annotation).EndEdit()
                DirectCast(DrawTextArray(Count4), Steema.TeeChart.Tools.Tool).Active = False
                DirectCast(DrawTextArray(Count4), System.ComponentModel.Component).Dispose()
            Next Count4
        End If


err_:

    End Sub
    Private Sub TChart1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseMove
        ' The handler returns at once. The error branch only restores the default cursor.
        On Error GoTo err_

        Return

err_:
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub TChart1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseUp
        On Error GoTo err_
        Exit Sub
err_:

    End Sub

    Private Sub AxesTitlesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesTitlesToolStripMenuItem.Click
        ' Flips the check mark. InitXY and ResizePlots1 then rebuild the layout for the new
        ' setting.
        If AxesTitlesToolStripMenuItem.Checked Then
            AxesTitlesToolStripMenuItem.Checked = False
        Else
            AxesTitlesToolStripMenuItem.Checked = True
        End If
        InitXY()
        ResizePlots1()
    End Sub


    Private Sub Rectangle1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        RectangleSelected = False
    End Sub

    Private Sub Rectangle1_Selected(sender As Steema.TeeChart.Styles.CustomPoint, ByVal selButton As Integer, ByVal xValue As Integer, ByVal yValue As Integer)
        ' The flag is set before CheckObject1 selects the text or symbol under the point.
        ' Rectangle1_MouseUp clears it.
        RectangleSelected = True
        CheckObject1(xValue, yValue)
    End Sub

    Private Sub TChart1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TChart1.Paint

    End Sub
    ''' <summary>
    ''' Does its work only in the Normal or Maximized window states, and both branches are
    ''' identical. Each one undocks the chart and sizes it, either to the client area below the
    ''' strips or to Plotwsize by Plothsize. It then centres the chart horizontally under the
    ''' strips. When Initial is set, it converts every stored text and rectangle coordinate to
    ''' pixels. PlotTitle runs last, but an error skips everything after it, including PlotTitle.
    ''' </summary>
    Sub ResizePlots1()
        Dim Left, Top As Integer
        Dim LocXX, LocYY As Point
        On Error GoTo err_
        ' A change of the window's size (PieGraph1_SizeChanged) keeps this size too.
        chartWidth = Plotwsize : chartHeight = Plothsize : fitToWindow = Autosizemap

        If Me.WindowState = FormWindowState.Normal Then
            TChart1.Dock = DockStyle.None
            If Autosizemap Then
                ' Example: a client height of 600 with a 25-pixel tool strip and a 24-pixel menu
                ' strip gives a chart height of 551.
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = Plothsize
                TChart1.Width = Plotwsize
            End If
            ' Centres against the outer form width. Example: a form 1000 wide and a chart 800 wide
            ' gives X = 100.
            LocXX.X = (Me.Width / 2) - (TChart1.Width / 2)
            LocXX.Y = 0 + ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = LocXX

            If Initial Then
                CType(DrawTextBoxes(1), Steema.TeeChart.Tools.Annotation).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

                Dim Xanot As Single
                Dim Yanot As Single
                Dim Count4 As Integer
                For Count4 = 1 To NewObjectCount
                    ' Forces a draw so the chart's current layout is in place before each stored
                    ' coordinate is converted.
                    TChart1.Draw()
                    CType(DrawTextArray(Count4), Steema.TeeChart.Tools.Annotation).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    Yanot = LabelTop(Count4)
                    Xanot = LabelLeft(Count4)
                    ' ConvXtoPix2 takes both stored coordinates, and its result is read back from
                    ' Left. ConvYtoPix2 does the same with Top.
                    ConvXtoPix2(Xanot, Yanot, Left)
                    CType(DrawTextArray(Count4), Steema.TeeChart.Tools.Annotation).Left = Left
                    ConvYtoPix2(Xanot, Yanot, Top)
                    ' Text is centred vertically on its point by lifting it half its height.
                    ' Example: Top 200 and Height 20 gives 190. Rectangles below are placed by
                    ' their top edge.
                    CType(DrawTextArray(Count4), Steema.TeeChart.Tools.Annotation).Top = Top - CType(DrawTextArray(Count4), Steema.TeeChart.Tools.Annotation).Height / 2
                Next Count4

                For Count4 = 1 To ObjectCount
                    CType(DrawRectangleArray(Count4), Steema.TeeChart.Tools.Annotation).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    TChart1.Draw()
                    CType(DrawRectangleArray(Count4), Steema.TeeChart.Tools.Annotation).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    Xanot = RectangleLeft(Count4)
                    Yanot = RectangleTop(Count4)
                    ConvXtoPix2(Xanot, Yanot, Left)
                    CType(DrawRectangleArray(Count4), Steema.TeeChart.Tools.Annotation).Left = Left
                    ConvYtoPix2(Xanot, Yanot, Top)
                    CType(DrawRectangleArray(Count4), Steema.TeeChart.Tools.Annotation).Top = Top
                Next Count4
            End If
        End If

        ' Same layout as the Normal branch, applied when the window is maximized.
        If WindowState = FormWindowState.Maximized Then
            TChart1.Dock = DockStyle.None
            If Autosizemap Then
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = Plothsize
                TChart1.Width = Plotwsize
            End If
            LocYY.X = (Me.Width / 2) - (TChart1.Width / 2)
            LocYY.Y = 0 + ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = LocYY

            If Initial Then
                CType(DrawTextBoxes(1), Steema.TeeChart.Tools.Annotation).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

                Dim Xanot As Single
                Dim Yanot As Single
                Dim Count4 As Integer
                For Count4 = 1 To NewObjectCount
                    TChart1.Draw()
                    CType(DrawTextArray(Count4), Steema.TeeChart.Tools.Annotation).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    Yanot = LabelTop(Count4)
                    Xanot = LabelLeft(Count4)
                    ConvXtoPix2(Xanot, Yanot, Left)
                    CType(DrawTextArray(Count4), Steema.TeeChart.Tools.Annotation).Left = Left
                    ConvYtoPix2(Xanot, Yanot, Top)
                    CType(DrawTextArray(Count4), Steema.TeeChart.Tools.Annotation).Top = Top - CType(DrawTextArray(Count4), Steema.TeeChart.Tools.Annotation).Height / 2
                Next Count4

                For Count4 = 1 To ObjectCount
                    CType(DrawRectangleArray(Count4), Steema.TeeChart.Tools.Annotation).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    TChart1.Draw()
                    CType(DrawRectangleArray(Count4), Steema.TeeChart.Tools.Annotation).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    Xanot = RectangleLeft(Count4)
                    Yanot = RectangleTop(Count4)
                    ConvXtoPix2(Xanot, Yanot, Left)
                    CType(DrawRectangleArray(Count4), Steema.TeeChart.Tools.Annotation).Left = Left
                    ConvYtoPix2(Xanot, Yanot, Top)
                    CType(DrawRectangleArray(Count4), Steema.TeeChart.Tools.Annotation).Top = Top
                Next Count4
            End If
        End If

        ' Runs after the chart has its final size and position.
        PlotTitle()

' An error anywhere above ends the method here, without PlotTitle.
err_:

    End Sub

    Private Sub PieGraph1_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.StyleChanged

    End Sub

    Private Sub TChart1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.SizeChanged

    End Sub

    ''' <summary>
    ''' Only one template can be loaded. Each line must hold six numeric comma-separated fields, in
    ''' this order: text left, label left, font colour, text top, label top, font size. Example:
    ''' "1,2,3,4,5,6" sets TemplateTextLeft(n)=1, TemplateLabelLeft(n)=2, TemplateFontColor(n)=3,
    ''' TemplateTextTop(n)=4, TemplateLabelTop(n)=5 and TemplateFontSize(n)=6. A short or
    ''' non-numeric line raises an error that closes the streams and shows the message, leaving any
    ''' earlier rows in the arrays.
    ''' </summary>
    Private Sub OpenTemplateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenTemplateToolStripMenuItem.Click
        On Error GoTo err_

        If TemplateLoaded = True Then
            MsgBox("A template is already opened", MsgBoxStyle.Exclamation, "Cannot Load Template")
            Exit Sub
        End If
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Filter = "Template Files (*.wrt)|*.wrt|All Files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then
            Exit Sub
        End If

        Dim TheFilename As String

        TheFilename = OpenFileDialog1.FileName

        ' Filter1 is set to 2 here, so only the comma case below is taken.
        Filter1 = 2
        Select Case Filter1
            Case 1
                Delimiter1 = Chr(9)
                Module1.Skip1 = 0
            Case 2
                Delimiter1 = ","
                Module1.Skip1 = 0
            Case 3
        End Select

        Dim Count4 As Integer = 0
        Dim aFileStream As New System.IO.FileStream(TheFilename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim aStreamReader As New System.IO.StreamReader(aFileStream)
        ' Untyped, so it can hold the string array that Split returns.
        Dim tempstring
        While aStreamReader.EndOfStream = False
            Count4 = Count4 + 1
            ' Each line grows every template array by one, keeping earlier rows.
            ReDim Preserve TemplateTextLeft(Count4)
            ReDim Preserve TemplateTextTop(Count4)
            ReDim Preserve TemplateLabelLeft(Count4)
            ReDim Preserve TemplateLabelTop(Count4)
            ReDim Preserve TemplateFontColor(Count4)
            ReDim Preserve TemplateFontSize(Count4)
            tempstring = Split(aStreamReader.ReadLine, Delimiter1, , CompareMethod.Binary)
            TemplateTextLeft(Count4) = CSng(tempstring(0))
            TemplateLabelLeft(Count4) = CSng(tempstring(1))
            TemplateFontColor(Count4) = CSng(tempstring(2))
            TemplateTextTop(Count4) = CSng(tempstring(3))
            TemplateLabelTop(Count4) = CSng(tempstring(4))
            TemplateFontSize(Count4) = CSng(tempstring(5))
        End While
        ' Line count of the file, which PlotTemplate can use as the template's upper bound.
        TopPoint = Count4

        aStreamReader.Close()
        aFileStream.Close()

        ' Runs only after both streams are closed and every row has parsed.
        PlotTemplate()

        ' Set only on success, so a failed load can be tried again.
        TemplateLoaded = True
        Exit Sub
err_:
        ' Closes whichever streams were opened before the error.
        If aStreamReader IsNot Nothing Then aStreamReader.Close()
        If aFileStream IsNot Nothing Then aFileStream.Close()
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Open File Error")
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Dim Change2 As Boolean
    Private Sub DrawLine1_Select(ByVal selectedLine As Steema.TeeChart.Tools.DrawLine) Handles DrawLine1.Select
        ' Records that a drawn line was selected. The flag is not read in this class.
        Change2 = True
    End Sub

    Private Sub ChartLegendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartLegendToolStripMenuItem.Click
        ' Showing the legend resets all its layout and title settings on each show. Hiding it only
        ' clears Visible.
        If ChartLegendToolStripMenuItem.Checked = False Then
            ChartLegendToolStripMenuItem.Checked = True
            Pie1.Chart.Legend.Transparency = 0
            Pie1.Chart.Legend.Transparent = False

            Pie1.Chart.Legend.Alignment = Steema.TeeChart.LegendAlignments.Right
            Pie1.Chart.Legend.AutoSize = True
            Pie1.Chart.Legend.ResizeChart = False
            Pie1.Chart.Legend.Visible = True
            Pie1.Chart.Legend.Title.Font.Name = "Arial"
            Pie1.Chart.Legend.Title.Font.Size = 12
            Pie1.Chart.Legend.Title.Text = "Legend"
            Pie1.Chart.Legend.Title.Visible = True
            LegendScrollBar1.DrawStyle = Steema.TeeChart.Tools.ScrollBarDrawStyle.WhenNeeded
            Pie1.Chart.Legend.CustomPosition = False
            ' Ignored while CustomPosition is False.
            Pie1.Chart.Legend.TopLeftPos = 1
            Pie1.Chart.Legend.DrawBehind = False
        ElseIf ChartLegendToolStripMenuItem.Checked = True Then
            Pie1.Chart.Legend.Visible = False
            ChartLegendToolStripMenuItem.Checked = False
        End If

    End Sub

    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        ' InitAnnotCallout runs only when text drawing is turned on.
        If ToolStripMenuItem10.Checked = True Then
            ToolStripMenuItem10.Checked = False
            DrawTextEnabled = False
        Else
            InitAnnotCallout()
            ToolStripMenuItem10.Checked = True
            DrawTextEnabled = True
        End If
    End Sub

    Private Sub TrueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem.Click
        ' Zoom acts on the vertical direction only, and the chart is fully repainted during zoom.
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.Vertical
        TChart1.Zoom.FullRepaint = True

    End Sub

    Private Sub FalseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem.Click
        ' Zoom returns to both directions.
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.Both
    End Sub

    Private Sub ToolStripMenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click
        ' Rebuilds the axes and layout without changing any setting.
        InitXY()
        ResizePlots1()
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        ' The scroll value is used as a percentage of the chart height. Example: form height 700,
        ' strips 25+24, chart 1000 and value 50 give 350+1+49-500 = -100. Value 0 gives 400.
        TChart1.Top = (Me.Height / 2) + 1 + ToolStrip1.Height + MenuStrip1.Height - TChart1.Height * (VScrollBar1.Value / 100)
        ' The chart can move up under the strips, so the strips are brought back in front.
        MenuStrip1.BringToFront()
        ToolStrip1.BringToFront()
    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        ' Example: form width 1000, chart 1600 and value 50 give 500-800 = -300.
        TChart1.Left = (Me.Width / 2) - TChart1.Width * (HScrollBar1.Value / 100)
    End Sub

    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click

    End Sub
    ''' <summary>
    ''' Turns the centimetre plot sizes into pixels at the screen DPI: cm / 2.54 gives inches, times
    ''' DPI gives pixels. Example: 20 cm at 96 DPI gives about 755.9 pixels. The Graphics object
    ''' exists only to read the DPI and is disposed straight away.
    ''' </summary>
    Public Sub GetPapsize5()
        Dim g As Graphics = Me.CreateGraphics()
        Plotdpiy = g.DpiY
        Plotdpix = g.DpiX
        g.Dispose()
        Plotwsize = ((Xplotsize / 2.54) * Plotdpix)
        Plothsize = ((Yplotsize / 2.54) * Plotdpiy)
    End Sub

    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click

        ' Refreshes the DPI values that the centimetre conversion below divides by.
        GetPapsize5()

        Xplotsize = ((Plotwsize / Plotdpix) * 2.54)
        Yplotsize = ((Plothsize / Plotdpiy) * 2.54)

        ResizePlot1.ShowDialog()
        ' A Cancel1 of -1 means the dialog was cancelled. It is reset to 0 so the next opening
        ' starts clear.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        ' Copies the dialog's auto-size choice, then recomputes the pixel size from the new
        ' centimetre values before the layout runs.
        Autosizemap = Autosizemap1
        GetPapsize5()

        ResizePlots1()

        ' Scroll bars appear only when the chart is wider than the form or taller than the client
        ' area below the strips.
        If TChart1.Width > Me.Width Or TChart1.Height > (ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height) Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = (ClientSize.Width)
            HScrollBar1.Left = 0
            HScrollBar1.Top = ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True

            ' Fills the height between the strips and the horizontal bar, one pixel short.
            VScrollBar1.Height = (ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height) - 1
            VScrollBar1.Left = ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            ' When the chart fits, the bars are still laid out, but they are hidden and disabled.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = (Me.Width)
            HScrollBar1.Left = 0
            HScrollBar1.Top = ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False


            VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20

            VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If

    End Sub

    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        ' Each of these items sets a fixed 3D depth percentage: 10, 25, 50 and 75 here, and 0 in
        ' ToolStripMenuItem15.
        Pie1.Chart.Aspect.Chart3DPercent = 10
    End Sub

    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        Pie1.Chart.Aspect.Chart3DPercent = 25
    End Sub

    Private Sub ToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click
        Pie1.Chart.Aspect.Chart3DPercent = 50
    End Sub

    Private Sub ToolStripMenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click
        Pie1.Chart.Aspect.Chart3DPercent = 75
    End Sub

    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        Pie1.Chart.Aspect.Chart3DPercent = 0
    End Sub

End Class
