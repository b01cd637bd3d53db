' Drives the interactive side of a TeeChart bar chart form. It lays dashed reference grids for the
' TAS diagrams or turns on the plain axis grid, and it converts data values to chart pixels. It
' also reacts to clicks, keys and menu items. Typing a 1-based bar number in ToolStripTextBox2
' restores the previously marked bar's colour from oldcolor1, paints the new bar red and labels it
' through TopLab1; clicking a bar only labels it. The flag bIgnoreDeselect lets a series click
' survive the chart click raised with it. Drawn lines and RectangleTool text labels are tracked by
' counters and LabelString, so Delete can remove or hide one and Redo1 can bring one back.
Imports FlexCell.Grid
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the bar currently painted red by the text box; the next Enter restores this bar's
    ''' colour from oldcolor1 before moving on. It starts at 0, so the first Enter restores bar 0.
    ''' </summary>
    Private NSh1 As Integer
    ''' <summary>
    ''' Original bar colours indexed by sample, refreshed from SymbolColor on every key press in
    ''' ToolStripTextBox2.
    ''' </summary>
    Private oldcolor1() As System.Drawing.Color
    ''' <summary>
    ''' Selects which grid layout ShowGrid1 builds; any text other than the three TAS cases falls to
    ''' the axis grid.
    ''' </summary>
    Private GraphSelect1 As String
    ''' <summary>
    ''' Number of samples, which bounds the 0-based index a typed bar number may reach.
    ''' </summary>
    Private Points1 As Long
    Private Labels1() As String
    ''' <summary>
    ''' Index of the text label Redo1 reactivated last; it is raised before use, so the label
    ''' restored is the one after the previous value.
    ''' </summary>
    Private SelectText1 As Integer
    ''' <summary>
    ''' Count of drawn lines; Redo1 raises it and then shows the line at ArraySize2 - 1.
    ''' </summary>
    Private ArraySize2 As Integer
    Private TransDraw1() As Boolean
    ''' <summary>
    ''' While True, the Delete key removes the selected line from DrawLine1.
    ''' </summary>
    Private DrawingLine1 As Boolean
    ''' <summary>
    ''' While True, the Delete key hides the border and fill of label NumberLabel.
    ''' </summary>
    Private DrawingText1 As Boolean
    Private NumberLabel As Integer
    ''' <summary>
    ''' Axis range used by ConvXtoPix and ConvYtoPix; both divide by the maximum, so a zero maximum
    ''' yields Infinity or NaN.
    ''' </summary>
    Private XminGraf As Single
    Private XmaxGraf As Single
    Private YminGraf As Single
    Private YmaxGraf As Single
    ''' <summary>
    ''' Log of drawing actions; Redo1 grows it so its upper bound equals NumDraw2.
    ''' </summary>
    Private LabelString() As String
    Private NumDraw2 As Integer
    ''' <summary>
    ''' Either "UndoLine" or "UndoText" decides what Redo1 restores; any other value makes Redo1
    ''' only disable the redo item.
    ''' </summary>
    Private LabelType As String
    ''' <summary>
    ''' Set by a series click so that the chart click raised with it does not hide the annotation.
    ''' </summary>
    Private bIgnoreDeselect As Boolean
    Private NewLabel() As RectangleTool
    ''' <summary>
    ''' Annotation created by InitAnnotCallout; it must exist before the click handlers or the
    ''' DChart menu item touch it.
    ''' </summary>
    Private CurrentLabel As Annotation

    Public Sub ShowGrid1()
        On Error GoTo ErrHandler

        ' The string comparisons are exact, so a label differing in case or spacing gets the plain
        ' axis grid instead.
        Select Case GraphSelect1
            Case "TAS-Le Bas, 1986"
                With DrawLine4
                    .Pen.Color = System.Drawing.Color.Gray
                    .Pen.Width = 1
                    .Active = True
                    .EnableSelect = False
                    ' Existing lines are cleared first, so calling ShowGrid1 repeatedly does not
                    ' pile up duplicate grid lines.
                    .Lines.Clear()
                    .Pen.Style = DashStyle.Dash
                    'Plot grid
                    For y = 0 To 20 Step 2
                        ' Horizontal lines every 2 units from 0 to 20 (eleven lines) span x 33 to
                        ' 90; vertical lines every 5 units from 35 to 90 (twelve lines) span y 0
                        ' to 20.
                        Dim tempLine As Object
                        tempLine = New DrawLineItem(DrawLine4)
                        tempLine.StartPos() = New Steema.TeeChart.Drawing.PointDouble(33, y)
                        tempLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(90, y)
                        ' EnableDraw is set False, and EnableSelect above is False too, so the
                        ' grid drawn through DrawLine4 cannot be dragged or extended by mouse.
                        .EnableDraw = False
                    Next
                    For x = 35 To 90 Step 5
                        Dim tempLine As Object = New DrawLineItem(DrawLine4)
                        tempLine.StartPos() = New Steema.TeeChart.Drawing.PointDouble(x, 0)
                        tempLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(x, 20)
                        .EnableDraw = False
                    Next
                End With
            ' Builds the same grid as the Le Bas case.
            Case "TAS-Middlemost, 1994"
                With DrawLine4
                    .Pen.Color = System.Drawing.Color.Gray
                    .Pen.Width = 1
                    .Active = True
                    .EnableSelect = False
                    .Lines.Clear()
                    .Pen.Style = DashStyle.Dash
                    For y = 0 To 20 Step 2
                        Dim tempLine As Object
                        tempLine = New DrawLineItem(DrawLine4)
                        tempLine.StartPos() = New Steema.TeeChart.Drawing.PointDouble(33, y)
                        tempLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(90, y)
                        .EnableDraw = False
                    Next
                    For x = 35 To 90 Step 5
                        Dim tempLine As Object = New DrawLineItem(DrawLine4)
                        tempLine.StartPos() = New Steema.TeeChart.Drawing.PointDouble(x, 0)
                        tempLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(x, 20)
                        .EnableDraw = False
                    Next
                End With
            Case "TAS-Plutonic"
                With DrawLine4
                    .Pen.Color = System.Drawing.Color.Gray
                    .Pen.Width = 1
                    .Active = True
                    .EnableSelect = False
                    .Lines.Clear()
                    .Pen.Style = DashStyle.Dash
                    ' The plutonic grid is smaller: eight horizontal lines at y 2 to 16 span x 40
                    ' to 80, and seven vertical lines at x 45 to 75 span y 0 to 16.
                    For y = 2 To 16 Step 2
                        Dim tempLine As Object
                        tempLine = New DrawLineItem(DrawLine4)
                        tempLine.StartPos() = New Steema.TeeChart.Drawing.PointDouble(40, y)
                        tempLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(80, y)
                        .EnableDraw = False
                    Next
                    For x = 45 To 75 Step 5
                        Dim tempLine As Object = New DrawLineItem(DrawLine4)
                        tempLine.StartPos() = New Steema.TeeChart.Drawing.PointDouble(x, 0)
                        tempLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(x, 16)
                        .EnableDraw = False
                    Next
                End With
            ' Non-TAS graphs use the chart's own axis grids, drawn at every label with 1-pixel
            ' pens and made visible on all four axes.
            Case Else
                'Graf 1
                With TChart1.Chart.Axes
                    .Bottom.Grid.DrawEvery = 1
                    .Right.Grid.Centered = False
                    .Left.Grid.DrawEvery = 1
                    .Top.Grid.Centered = False
                    With Bar1.Chart.Axes
                        CType(.Bottom.Grid, Steema.TeeChart.Drawing.ChartPen).DrawingPen.Width = 1
                        CType(.Left.Grid, Steema.TeeChart.Drawing.ChartPen).DrawingPen.Width = 1
                        CType(.Right.Grid, Steema.TeeChart.Drawing.ChartPen).DrawingPen.Width = 1
                        CType(.Top.Grid, Steema.TeeChart.Drawing.ChartPen).DrawingPen.Width = 1
                        CType(.Bottom.Grid, Steema.TeeChart.Drawing.ChartPen).Visible = True
                        CType(.Left.Grid, Steema.TeeChart.Drawing.ChartPen).Visible = True
                        CType(.Top.Grid, Steema.TeeChart.Drawing.ChartPen).Visible = True
                        CType(.Right.Grid, Steema.TeeChart.Drawing.ChartPen).Visible = True
                    End With
                End With
        End Select

        Exit Sub
ErrHandler:
        ' Any failure while building the grid only resets the cursor; lines already added stay on
        ' the tool.
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    Public Sub ConvXtoPix(ByRef XUser1 As Single, ByRef XPix1 As Single)
        Dim Width1 As Single
        Width1 = TChart1.Width
        ' Example: XminGraf 30, XmaxGraf 90 and a width of 600 give (60 - 30) * (600 / 90) = 200
        ' for XUser1 = 60. An XmaxGraf of 0 gives Infinity or NaN rather than an error.
        XPix1 = (XUser1 - XminGraf) * (Width1 / (XmaxGraf))
        Exit Sub
    End Sub
    Public Sub ConvXtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef XPix1 As Single)
        ' The chart is redrawn first so that the series has current axis positions before
        ' CalcXPosValue maps the value; the pixel is returned as a positive number.
        TChart1.Draw()
        Dim X As Integer = Bar1.CalcXPosValue(XUser1)
        XPix1 = X
        XPix1 = Math.Abs(XPix1)
        Dim Test As Integer = 2
        Exit Sub
    End Sub
    Public Sub ConvYtoPix(ByRef YUser1 As Single, ByRef YPix1 As Single)
        Dim Height1 As Single
        Height1 = TChart1.Height
        ' Same scaling as ConvXtoPix on the height: YminGraf 0, YmaxGraf 20 and a height of 400
        ' give (10 - 0) * (400 / 20) = 200 for YUser1 = 10.
        YPix1 = (YUser1 - YminGraf) * (Height1 / (YmaxGraf))
        Exit Sub
    End Sub
    Public Sub ConvYtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef YPix1 As Single)
        ' Maps through the series axis without calling Draw first, unlike ConvXtoPix2, and returns
        ' the absolute pixel value.
        Dim Y As Integer = Bar1.CalcYPosValue(YUser1)
        YPix1 = Y
        YPix1 = Math.Abs(YPix1)
        Dim Test As Integer = 2
        Exit Sub
    End Sub
    Public Sub ConvertX(ByRef XCoord1 As Single)
        Dim Xin As Single
        Dim Width1 As Single
        Dim Height1 As Single
        Dim IntWidth As Single
        Width1 = TChart1.Width
        Height1 = TChart1.Height
        ' Rescales a coordinate laid out for a 535-unit-wide chart to the current width; 100 with
        ' a width of 642 gives 100 / 535 * 642 = 120. CInt rounds to the nearest integer, with
        ' halves going to the even number.
        Xin = XCoord1 / 535 * Width1
        XCoord1 = CInt(Xin)
        Exit Sub
    End Sub
    Public Sub ConvertY(ByRef YCoord1 As Single)
        Dim Yin As Single
        Dim Width1 As Single
        Dim Height1 As Single
        Dim IntHeight1 As Single
        Width1 = TChart1.Width
        Height1 = TChart1.Bounds.Height
        Yin = YCoord1 / 96
        IntHeight1 = Height1 / 96
        ' The result scales by the chart's bounds height over 535; 100 with a height of 428 gives
        ' 80, rounded the same way as ConvertX.
        Yin = YCoord1 * (Height1 / 535)
        YCoord1 = CInt(Yin)
    End Sub
    Public Sub Redo1()
        ' The undone line sits just past the current count, so raising ArraySize2 from 3 to 4
        ' makes the line at index 3 visible again.
        If LabelType = "UndoLine" Then
            NumDraw2 += 1
            ArraySize2 += 1
            Me.DrawLine1.Lines(ArraySize2 - 1).Pen.Visible = True
            ' ReDim Preserve keeps earlier entries and sets the upper bound to NumDraw2, so the
            ' new action is written at the last slot.
            ReDim Preserve LabelString(NumDraw2)
            LabelString(NumDraw2) = "UndoLine"
        End If
        If LabelType = "UndoText" Then
            SelectText1 += 1
            NumDraw2 += 1
            ' NewLabel must already hold an entry at the raised SelectText1; no error handler
            ' guards this method.
            NewLabel(SelectText1).Active = True
            ReDim Preserve LabelString(NumDraw2)
            LabelString(NumDraw2) = "UndoText"
        End If
        ' Disabling the redo item allows only one redo until something enables it again.
        ToolStripMenuItem11.Enabled = False
        Exit Sub
    End Sub
    Public Sub ConvClassLabel(ByVal LabelXCoord As Single, ByVal LabelYCoord As Single, _
                              ByVal NumberLabel As Integer)
        Exit Sub
    End Sub
    Public Sub InitAnnotCallout()
        'Initially assign CurrentLabel into an Annotation object
        CurrentLabel = New Annotation(Me.TChart1.Chart)
        'Set its properties
        CurrentLabel.PositionUnits = Steema.TeeChart.PositionUnits.Pixels
        ' The label is styled as a black-on-white box placed in pixels; the callout is configured
        ' and then hidden, so only the box shows once something activates it.
        CurrentLabel.AllowEdit = False
        CurrentLabel.AutoSize = True
        CurrentLabel.Shape.Color = System.Drawing.Color.White
        CurrentLabel.Shape.Pen.Color = System.Drawing.Color.Black
        CurrentLabel.Shape.Transparent = False
        CurrentLabel.Shape.Font.Color = System.Drawing.Color.Black
        CurrentLabel.Shape.Font.Name = "MS SansSerif"
        CurrentLabel.Shape.Font.Size = 8
        CurrentLabel.Shape.Font.Bold = False
        CurrentLabel.Shape.Font.Italic = False
        CurrentLabel.Shape.Font.Underline = False
        CurrentLabel.Shape.CustomPosition = True
        CurrentLabel.Callout.Visible = True
        CurrentLabel.Callout.Arrow.Visible = True
        CurrentLabel.Callout.Arrow.Color = System.Drawing.Color.Black
        CurrentLabel.Callout.Visible = False
        CurrentLabel.Active = False
        ' The chart control's Left and Top within its parent serve as the starting pixel position
        ' inside the chart.
        CurrentLabel.Left = TChart1.Left
        CurrentLabel.Top = TChart1.Top
    End Sub
    Public Sub Bar1__GetSeriesMark(ByVal series As Series, ByVal e As Steema.TeeChart.Styles.GetSeriesMarkEventArgs)

    End Sub
    Private Sub ToolStripTextBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox2.Click


    End Sub
    Private Sub ToolStripTextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox2.KeyPress
        'User changes Selected Point Value
        On Error GoTo ErrHandler
        Dim Test As Char
        Dim NewSample As Integer
        Dim XPoint As Integer
        Dim YPoint As Integer
        Dim LineSample As ToolStripTextBox
        ' The samples on the chart and the colours PlotBar gave their bars.
        Points1 = PointCount : oldcolor1 = SymbolColor
        Test = e.KeyChar
        If Test = ChrW(13) Then
            ' The previous bar is restored before the typed number is checked, so an out-of-range
            ' number clears the red mark without moving it.
            Bar1.Item(NSh1).Color = oldcolor1(NSh1)
            ' The typed number is 1-based: "3" becomes index 2, which is valid when 3 or more
            ' samples exist. Non-numeric text makes CInt fail and lands in the error handler.
            NewSample = CInt(ToolStripTextBox2.Text()) - 1
            If NewSample >= 0 And NewSample <= Points1 - 1 Then
                Bar1.Item(NewSample).Color = System.Drawing.Color.Red
                NSh1 = NewSample
                ' The bar's pixel position anchors the label that TopLab1 places.
                XPoint = Bar1.CalcXPos(NewSample)
                YPoint = Bar1.CalcYPos(NewSample)
                TopLab1(NewSample, XPoint, YPoint)
            End If
        End If
        Exit Sub
ErrHandler:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    Private Sub DChartToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DChartToolStripMenuItem.Click
        ' The annotation is hidden and the check state toggled before InitBar1 and GetGraphType
        ' rebuild the chart, so any reading of the check state in them sees the new value.
        CurrentLabel.Active = False
        If DChartToolStripMenuItem.Checked = True Then
            DChartToolStripMenuItem.Checked = False
        Else
            DChartToolStripMenuItem.Checked = True
        End If  'DChartToolStripMenuItem.Checked
        InitBar1()
        GetGraphType()
    End Sub
    Private Sub MainChartFrom_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.StyleChanged

    End Sub
    Private Sub TChart1_AfterDraw(ByVal sender As Object, ByVal g As Steema.TeeChart.Drawing.Graphics3D) Handles TChart1.AfterDraw

    End Sub

    Private Sub TChart1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.Click
        ' to avoid sending message when clicking on annotation
        If bIgnoreDeselect = False Then
            ' Hides the annotation only on clicks that did not hit a series; the flag is then
            ' cleared so the next plain click deselects again.
            CurrentLabel.Active = False
        End If
        bIgnoreDeselect = False
    End Sub

    Private Sub TChart1_ClickSeries(sender As Object, series As Series, index As Integer, e As System.Windows.Forms.MouseEventArgs) Handles TChart1.ClickSeries
        ' For this flag to work, ClickSeries must be raised before Click for the same mouse press.
        bIgnoreDeselect = True
        ' The label is placed at the mouse position of the click, not at the bar's computed
        ' position.
        TopLab1(index, e.X, e.Y)
    End Sub

    Private Sub TChart1_GetLegendText(sender As Object, e As Steema.TeeChart.GetLegendTextEventArgs) Handles TChart1.GetLegendText
        ' Labels1 needs an entry for every legend index; a shorter array throws here, and no
        ' handler catches it.
        e.Text = Labels1(e.Index)

    End Sub

    Private Sub TChart1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TChart1.KeyDown
        On Error GoTo ErrHandler
        Dim Five1 As System.Windows.Forms.Keys = e.KeyCode
        Select Case Five1
            Case Keys.Delete
                If DrawingLine1 = True Then
                    ' After the selected line is deleted, CompactObjects runs, and undo is
                    ' disabled because the deleted line can no longer be brought back.
                    Me.DrawLine1.DeleteSelected()
                    Me.UndoDrawToolStripMenuItem.Enabled = False
                    Call CompactObjects()
                    DrawingLine1 = False
                End If
                If DrawingText1 = True Then
                    Me.UndoDrawToolStripMenuItem.Enabled = False
                    ' The end state is an invisible black border and a transparent fill; the label
                    ' is not deactivated, and TransDraw1 records its new state.
                    NewLabel(NumberLabel).Shape.Pen.Visible = True
                    NewLabel(NumberLabel).Shape.Pen.Color = System.Drawing.Color.Black
                    NewLabel(NumberLabel).Shape.Pen.Visible = False
                    NewLabel(NumberLabel).Shape.Transparent = True
                    DrawingText1 = False
                    TransDraw1(NumberLabel) = False
                    Call CompactObjects()
                    DrawingText1 = False
                End If
        End Select
' Errors and the normal path both end here, so a failure in either branch leaves its flag
' unchanged.
ErrHandler:
    End Sub

    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        ' Redo1 disables this menu item itself, so each enable allows a single redo.
        Redo1()

    End Sub
End Class
