' Builds and decorates a TeeChart line plot of sample points and handles the user's interaction
' with it. LogPlot fills Line1 from the shared XNewOrder, YNewOrder and ColorArrayP arrays and
' sets base-10 log axes, while ShowGrid1 adds either fixed dashed guide lines through DrawLine4 or
' the ordinary axis grids, depending on GraphType. Picking a point, either by typing its number or
' by clicking it, highlights it and passes its pixel position to ValLab. The form-level flags
' ClickSeries, SelectToDelete and SelectText carry state between mouse and key events. Redo1 and
' the Delete key share the drawn-line and text-box counters with the undo bookkeeping in
' UndoDrawArray.
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart
Imports System.Drawing.Drawing2D

Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the point last painted red from the text box, so the next Enter can restore its own
    ''' colour from ColorArrayP.
    ''' </summary>
    Private pointIndex As Integer
    Private ColorArrayP() As System.Drawing.Color
    Private GraphType As String
    ''' <summary>
    ''' Number of points read from XNewOrder, YNewOrder and ColorArrayP; those arrays need at least
    ''' this many entries.
    ''' </summary>
    Private CellCount As Long
    Private NameSeries() As String
    Private CurrentText As Integer
    Private LineCount As Integer
    ''' <summary>
    ''' One flag per text box in TChart5, cleared when that box's frame is hidden by the Delete key.
    ''' </summary>
    Private ClickLabel() As Boolean
    Private SelectToDelete As Boolean
    Private SelectText As Boolean
    Private SelectedTextIndex As Integer
    Private XNewOrder() As Double
    Private YNewOrder() As Double
    ''' <summary>
    ''' Fixed axis limits, applied by LogPlot only when AutoS is False: X1 and X2 go to the bottom
    ''' axis, Y1 and Y2 to both left and right.
    ''' </summary>
    Private LimitX1 As Single
    Private LimitX2 As Single
    Private LimitY1 As Single
    Private LimitY2 As Single
    Private AutoS As Boolean
    ''' <summary>
    ''' Offset and range pairs used by ConvXtoPix and ConvYtoPix to scale a user value linearly to
    ''' pixels.
    ''' </summary>
    Private OffsetX As Single
    Private RangeX As Single
    Private OffsetY As Single
    Private RangeY As Single
    ''' <summary>
    ''' Kinds of drawing steps ("UndoLine" or "UndoText") stored at indices up to LineCount1.
    ''' </summary>
    Private UndoDrawArray() As String
    Private LineCount1 As Integer
    ''' <summary>
    ''' Set by a series click and read by the chart's Click handler that follows, so a point click
    ''' does not hide the label it has just shown.
    ''' </summary>
    Private ClickSeries As Boolean
    ''' <summary>
    ''' Rectangle tools used as text boxes, indexed by CurrentText and SelectedTextIndex.
    ''' </summary>
    Private TChart5() As RectangleTool
    Private Annot1 As Annotation

    Public Sub LogPlot()
        Dim i As Long

        ' "LogLog" makes all four axes logarithmic; every other graph type keeps X linear and puts
        ' only the left and right (Y) axes on a base-10 log scale.
        Select Case GraphType
            Case "LogLog"
                Line1.Chart.Axes.Bottom.Logarithmic = True
                Line1.Chart.Axes.Right.Logarithmic = True
                Line1.Chart.Axes.Left.Logarithmic = True
                Line1.Chart.Axes.Top.Logarithmic = True
                Line1.Chart.Axes.Bottom.LogarithmicBase = 10
                Line1.Chart.Axes.Left.LogarithmicBase = 10
                Line1.Chart.Axes.Right.LogarithmicBase = 10
                Line1.Chart.Axes.Top.LogarithmicBase = 10
            Case Else
                Line1.Chart.Axes.Bottom.Logarithmic = False
                Line1.Chart.Axes.Right.Logarithmic = True
                Line1.Chart.Axes.Left.Logarithmic = True
                Line1.Chart.Axes.Top.Logarithmic = False
                Line1.Chart.Axes.Left.LogarithmicBase = 10
                Line1.Chart.Axes.Right.LogarithmicBase = 10
        End Select

        Line1.Chart.Axes.Bottom.Labels.OnAxis = True
        Line1.Chart.Axes.Left.Labels.OnAxis = True
        Line1.Chart.Axes.Right.Labels.OnAxis = True
        Line1.Chart.Axes.Top.Labels.OnAxis = True

        ' An increment of 0 leaves label spacing to the chart's automatic choice.
        Line1.Chart.Axes.Bottom.Increment = 0
        Line1.Chart.Axes.Left.Increment = 0
        Line1.Chart.Axes.Right.Increment = 0
        Line1.Chart.Axes.Top.Increment = 0

        Line1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Line1.Chart.Axes.Left.MinorTicks.Visible = True
        Line1.Chart.Axes.Right.MinorTicks.Visible = True
        Line1.Chart.Axes.Top.MinorTicks.Visible = True

        Line1.Chart.Axes.Bottom.MinorTickCount = 8
        Line1.Chart.Axes.Left.MinorTickCount = 8
        Line1.Chart.Axes.Right.MinorTickCount = 8
        Line1.Chart.Axes.Top.MinorTickCount = 8

        Line1.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
        Line1.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
        Line1.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
        Line1.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto

        Select Case AutoS

            Case True
                Line1.Chart.Axes.Right.AutomaticMaximum = True
                Line1.Chart.Axes.Bottom.AutomaticMaximum = True
                Line1.Chart.Axes.Left.AutomaticMaximum = True
                Line1.Chart.Axes.Top.AutomaticMaximum = True

                Line1.Chart.Axes.Right.AutomaticMinimum = True
                Line1.Chart.Axes.Bottom.AutomaticMinimum = True
                Line1.Chart.Axes.Left.AutomaticMinimum = True
                Line1.Chart.Axes.Top.AutomaticMinimum = True

            ' With fixed limits the top axis gets no Minimum or Maximum, only the bottom, left and
            ' right axes do.
            Case False
                Line1.Chart.Axes.Right.AutomaticMaximum = False
                Line1.Chart.Axes.Bottom.AutomaticMaximum = False
                Line1.Chart.Axes.Left.AutomaticMaximum = False
                Line1.Chart.Axes.Top.AutomaticMaximum = False

                Line1.Chart.Axes.Right.AutomaticMinimum = False
                Line1.Chart.Axes.Bottom.AutomaticMinimum = False
                Line1.Chart.Axes.Left.AutomaticMinimum = False
                Line1.Chart.Axes.Top.AutomaticMinimum = False

                Line1.Chart.Axes.Bottom.Maximum = LimitX2
                Line1.Chart.Axes.Bottom.Minimum = LimitX1
                Line1.Chart.Axes.Left.Maximum = LimitY2
                Line1.Chart.Axes.Left.Minimum = LimitY1
                Line1.Chart.Axes.Right.Maximum = LimitY2
                Line1.Chart.Axes.Right.Minimum = LimitY1
        End Select

        ' Zero offsets stop the axes from padding past the data or the fixed limits.
        Line1.Chart.Axes.Bottom.MaximumOffset = 0
        Line1.Chart.Axes.Bottom.MinimumOffset = 0
        Line1.Chart.Axes.Top.MaximumOffset = 0
        Line1.Chart.Axes.Top.MinimumOffset = 0
        Line1.Chart.Axes.Left.MaximumOffset = 0
        Line1.Chart.Axes.Left.MinimumOffset = 0
        Line1.Chart.Axes.Right.MaximumOffset = 0
        Line1.Chart.Axes.Right.MinimumOffset = 0

        Line1.Clear()
        ' With no ordering, points keep the order in which they are added, so the line joins them
        ' in array order rather than sorted by X.
        Line1.XValues.Order = ValueListOrder.None
        Line1.YValues.Order = ValueListOrder.None

        For i = 0 To CellCount - 1

            ' The Long loop index goes through an Int32 copy for ConvertSymbol and is read back
            ' into i before being used to index the arrays.
            Dim ix As Int32 = i
            ConvertSymbol(ix)
            i = ix

            Line1.Add(XNewOrder(i), YNewOrder(i), "", ColorArrayP(i))
        Next i

        i = Line1.Count

        ' An empty data set still gets one transparent point, so the series always holds at least
        ' one point.
        If CellCount = 0 Then
            Line1.Add(33, 33, "", System.Drawing.Color.Transparent)
        End If


    End Sub

    Public Sub ConvPix(XCoord As Single, XPix As Single)

    End Sub

    Public Sub ShowGrid1()

        ' Any error in building the grid resets the cursor and leaves quietly, keeping whatever
        ' lines were added before the failure.
        On Error GoTo Err1

        Select Case GraphType
            Case "TAS-Le Bas, 1986"
                DrawLine4.Pen.Color = System.Drawing.Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                ' Clearing first means repeated calls replace the guide lines instead of stacking
                ' copies.
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = DashStyle.Dash

                Dim XST As Single
                Dim YST As Single
                Dim XET As Single
                Dim I As Integer
                Dim YED As Single

                ' Horizontal guides at y = 0, 2, ..., 20 (11 lines) spanning x from 33 to 90, in
                ' axis units.
                For I = 0 To 20 Step 2

                    XST = 33
                    YST = I
                    XET = 90
                    YED = I
                    ' Each item is created for DrawLine4 and given its two end points in data
                    ' coordinates.
                    Dim LineItem As Object = New DrawLineItem(DrawLine4)
                    LineItem.StartPos = New Steema.TeeChart.Drawing.PointDouble(XST, YST)
                    LineItem.EndPos = New Steema.TeeChart.Drawing.PointDouble(XET, YED)
                    ' With EnableDraw off, DrawLine4 only shows these fixed lines and does not let
                    ' the user draw new ones with the mouse.
                    DrawLine4.EnableDraw = False

                Next

                ' Vertical guides at x = 35, 40, ..., 90 (12 lines) running from y = 0 to 20.
                For I = 35 To 90 Step 5

                    XST = I
                    YST = 0
                    XET = I
                    YED = 20

                    Dim LineItem As Object = New DrawLineItem(DrawLine4)
                    LineItem.StartPos = New Steema.TeeChart.Drawing.PointDouble(XST, YST)
                    LineItem.EndPos = New Steema.TeeChart.Drawing.PointDouble(XET, YED)
                    DrawLine4.EnableDraw = False

                Next

            ' Same grid as the previous case: 11 horizontal and 12 vertical dashed lines.
            Case "TAS-Middlemost, 1994"
                DrawLine4.Pen.Color = System.Drawing.Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = DashStyle.Dash

                Dim XST As Single
                Dim YST As Single
                Dim XET As Single
                Dim I As Integer
                Dim YED As Single

                For I = 0 To 20 Step 2

                    XST = 33
                    YST = I
                    XET = 90
                    YED = I
                    Dim LineItem As Object = New DrawLineItem(DrawLine4)
                    LineItem.StartPos = New Steema.TeeChart.Drawing.PointDouble(XST, YST)
                    LineItem.EndPos = New Steema.TeeChart.Drawing.PointDouble(XET, YED)
                    DrawLine4.EnableDraw = False

                Next

                For I = 35 To 90 Step 5

                    XST = I
                    YST = 0
                    XET = I
                    YED = 20

                    Dim LineItem As Object = New DrawLineItem(DrawLine4)
                    LineItem.StartPos = New Steema.TeeChart.Drawing.PointDouble(XST, YST)
                    LineItem.EndPos = New Steema.TeeChart.Drawing.PointDouble(XET, YED)
                    DrawLine4.EnableDraw = False

                Next
            Case "TAS-Plutonic"
                DrawLine4.Pen.Color = System.Drawing.Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = DashStyle.Dash

                Dim XST As Single
                Dim YST As Single
                Dim XET As Single
                Dim I As Integer
                Dim YED As Single

                ' A smaller frame here: 8 horizontal lines at y = 2 to 16 spanning x from 40 to
                ' 80, then 7 vertical lines at x = 45 to 75 running from y = 0 to 16.
                For I = 2 To 16 Step 2

                    XST = 40
                    YST = I
                    XET = 80
                    YED = I
                    Dim LineItem As Object = New DrawLineItem(DrawLine4)
                    LineItem.StartPos = New Steema.TeeChart.Drawing.PointDouble(XST, YST)
                    LineItem.EndPos = New Steema.TeeChart.Drawing.PointDouble(XET, YED)
                    DrawLine4.EnableDraw = False

                Next

                For I = 45 To 75 Step 5

                    XST = I
                    YST = 0
                    XET = I
                    YED = 16

                    Dim LineItem As Object = New DrawLineItem(DrawLine4)
                    LineItem.StartPos = New Steema.TeeChart.Drawing.PointDouble(XST, YST)
                    LineItem.EndPos = New Steema.TeeChart.Drawing.PointDouble(XET, YED)
                    DrawLine4.EnableDraw = False

                Next

            ' Types with no guide set use the chart's own axis grids, with a line at every label
            ' and a 1-pixel pen.
            Case Else
                TChart1.Chart.Axes.Bottom.Grid.DrawEvery = 1
                TChart1.Chart.Axes.Right.Grid.Centered = False
                TChart1.Chart.Axes.Left.Grid.DrawEvery = 1
                TChart1.Chart.Axes.Top.Grid.Centered = False

                Line1.Chart.Axes.Bottom.Grid.DrawingPen.Width = 1
                Line1.Chart.Axes.Left.Grid.DrawingPen.Width = 1
                Line1.Chart.Axes.Right.Grid.DrawingPen.Width = 1
                Line1.Chart.Axes.Top.Grid.DrawingPen.Width = 1

                Line1.Chart.Axes.Bottom.Grid.Visible = True
                Line1.Chart.Axes.Left.Grid.Visible = True
                Line1.Chart.Axes.Right.Grid.Visible = True
                Line1.Chart.Axes.Top.Grid.Visible = True

        End Select

        Exit Sub
Err1:   System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

    End Sub

    Public Sub ConvXtoPix(ByRef XUser1 As Single, ByRef XPix1 As Single)

        Dim HeightScreen As Single

        HeightScreen = Me.TChart1.Height
        ' Linear scaling: for example, OffsetX = 30, RangeX = 60 and a chart 600 pixels high map
        ' XUser1 = 45 to (45 - 30) * 10 = 150.
        XPix1 = (XUser1 - OffsetX) * (HeightScreen / RangeX)

    End Sub

    Public Sub ConvXtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef XPix1 As Single)

        ' Redrawing first makes the axis scales current, so CalcXPosValue converts against the
        ' chart as it now stands.
        TChart1.Draw()

        XPix1 = Line1.CalcXPosValue(XUser1)

        XPix1 = Math.Abs(XPix1)

    End Sub

    Public Sub ConvYtoPix(ByRef YUser1 As Single, ByRef YPix1 As Single)

        Dim HeightScreen As Single
        HeightScreen = Me.TChart1.Height
        YPix1 = (YUser1 - OffsetY) * (HeightScreen / RangeY)

    End Sub

    Public Sub ConvYtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef YPix1 As Single)

        ' There is no redraw here, so this relies on the chart having been drawn since its last
        ' change, for example through ConvXtoPix2.
        YPix1 = Line1.CalcYPosValue(YUser1)

        YPix1 = Math.Abs(YPix1)

    End Sub

    Public Sub ConvertX(ByRef XCoord1 As Single)

        Dim WidthScreen As Single
        Dim HeightScreen As Single
        Dim ScaleWidth As Single
        Dim XCoord As Single

        WidthScreen = Me.TChart1.Width
        HeightScreen = Me.TChart1.Height
        ScaleWidth = WidthScreen

        ' Scales a coordinate given on a 535-unit base to the chart width, for example 100 on a
        ' chart 1070 pixels wide gives 200; CInt then rounds to a whole pixel, with halves going
        ' to the even number.
        XCoord = XCoord1 / 535 * ScaleWidth

        XCoord1 = CInt(XCoord)

    End Sub

    Public Sub ConvertY(ByRef YCoord1 As Single)

        Dim WidthScreen As Single
        Dim HeightScreen As Single
        Dim YCoord As Single

        WidthScreen = Me.TChart1.Width
        HeightScreen = Me.TChart1.Bounds.Height

        ' Same scaling as ConvertX but against the chart's height, so 535 maps to the full height.
        YCoord = YCoord1 * (HeightScreen / 535)

        YCoord1 = CInt(YCoord)

    End Sub

    Private Sub Redo1Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Redo1()
    End Sub

    Public Sub Redo1()

        ' Redoing a line bumps both counters and shows line LineCount - 1 again, which is the
        ' newly counted last line.
        If undoL = "UndoLine" Then
            LineCount1 = LineCount1 + 1
            LineCount = LineCount + 1
            DrawLine1.Lines(LineCount - 1).Pen.Visible = True
            ' ReDim Preserve grows the array to LineCount1 + 1 entries so the redone step can be
            ' recorded at index LineCount1.
            ReDim Preserve UndoDrawArray(LineCount1)
            UndoDrawArray(LineCount1) = "UndoLine"
        End If

        ' Redoing text reactivates the next text box in TChart5 and records it the same way.
        If undoL = "UndoText" Then
            CurrentText = CurrentText + 1
            LineCount1 = LineCount1 + 1
            TChart5(CurrentText).Active = True
            ReDim Preserve UndoDrawArray(LineCount1)
            UndoDrawArray(LineCount1) = "UndoText"
        End If

        ' Redo is switched off after one use, so each undo allows at most one redo.
        ToolStripMenuItem11.Enabled = False

    End Sub

    Public Sub ConvClassLabel(LabelXCoord As Single, LabelYCoord As Single, NumberLabel As Integer)

    End Sub

    Sub InitAnnotCallout()

        ' The annotation is positioned in pixels and starts inactive with its callout hidden, so
        ' nothing is shown until a point is picked.
        Annot1 = New Annotation(TChart1.Chart)
        With Annot1
            .PositionUnits = PositionUnits.Pixels
            .AllowEdit = False
            .AutoSize = True
            .Shape.Color = System.Drawing.Color.White
            .Shape.Pen.Color = System.Drawing.Color.Black
            .Shape.Transparent = False
            .Shape.Font.Color = System.Drawing.Color.Black
            .Shape.Font.Name = "MS SansSerif"
            .Shape.Font.Size = 8
            .Shape.Font.Bold = False
            .Shape.Font.Italic = False
            .Shape.Font.Underline = False
            .Shape.CustomPosition = True

            .Callout.Visible = True
            .Callout.Arrow.Visible = True
            .Callout.Arrow.Color = System.Drawing.Color.Black
            .Callout.Visible = False
            .Active = False
            .Left = Me.TChart1.Left
            .Top = Me.TChart1.Top
        End With

    End Sub

    Private Sub ToolStripTextBoxClick(sender As System.Object, e As System.EventArgs) Handles ToolStripTextBox2.Click
    End Sub

    Private Sub ToolStripTextBoxKeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox2.KeyPress

        On Error GoTo Err1

        Dim i As Integer, X As Integer, Y As Integer


        ' Only the Enter key acts; other keys are ignored.
        If e.KeyChar <> Chr(13) Then Exit Sub
        ' The samples on the chart and the colours PlotXYLine gave their points.
        CellCount = NumSamps1 : ColorArrayP = NewColors

        ' The previously highlighted point gets its colour back before anything else, even if the
        ' new number turns out to be out of range.
        Line1.Item(pointIndex).Color = ColorArrayP(pointIndex)

        ' The box holds a 1-based point number, so typing 3 selects index 2; text that is not a
        ' number raises an error and ends at Err1.
        i = CInt(ToolStripTextBox2.Text) - 1

        ' Numbers below 1 or above CellCount leave no point highlighted.
        If Not (i >= 0 And i <= (CellCount - 1)) Then Exit Sub

        Line1.Item(i).Color = System.Drawing.Color.Red

        ' Remembered so the next Enter can restore this point's colour.
        pointIndex = i

        ' Find (X,Y) Coordinate to draw

        X = Line1.CalcXPos(i)
        Y = Line1.CalcYPos(i)

        ' X and Y are the point's pixel position on the chart, the same kind of position a mouse
        ' click passes to ValLab.
        Call ValLab(i, X, Y)

        Exit Sub

Err1:   System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub
    End Sub

    Private Sub DChartToolStripMenuItemClick(sender As System.Object, e As System.EventArgs) Handles DChartToolStripMenuItem.Click
        ' The label is hidden before the chart is rebuilt, so it does not point at a stale
        ' position.
        Annot1.Active = False
        If DChartToolStripMenuItem.Checked = True Then
            DChartToolStripMenuItem.Checked = False
        Else
            DChartToolStripMenuItem.Checked = True
        End If
        ' InitLine1 runs before GetGraphType, once the checked state has been toggled.
        InitLine1()
        GetGraphType()

    End Sub

    Private Sub LineGraph_StyleChanged(sender As Object, e As System.EventArgs) Handles Me.StyleChanged

    End Sub

    Private Sub TChart1AfterDraw(sender As Object, ByVal g As Steema.TeeChart.Drawing.Graphics3D) Handles TChart1.AfterDraw


    End Sub

    Private Sub TChart1_Click(sender As Object, e As System.EventArgs) Handles TChart1.Click


        ' A click that did not land on a point hides the label; this relies on the ClickSeries
        ' handler running before Click for the same mouse action.
        If ClickSeries = False Then

            Annot1.Active = False

        End If

        ' The flag is cleared after every click, so each click is judged on its own.
        ClickSeries = False

    End Sub

    Private Sub TChart1_ClickSeries(ByVal sender As Object, _
    ByVal ser As Steema.TeeChart.Styles.Series, _
    ByVal index As Integer, _
    ByVal e As MouseEventArgs) Handles TChart1.ClickSeries

        ClickSeries = True
        ValLab(index, e.X, e.Y)
    End Sub

    Private Sub TChart1GetLegendText(sender As System.Object, e As Steema.TeeChart.GetLegendTextEventArgs) Handles TChart1.GetLegendText
        ' Legend item N shows NameSeries(N), so NameSeries needs an entry for every legend item.
        e.Text = NameSeries(e.Index)
    End Sub

    Private Sub TChart1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TChart1.KeyDown

        ' Any error while deleting jumps straight to the end of the Sub and is ignored.
        On Error GoTo Err1

        Select Case e.KeyCode()
            Case Keys.Delete
                ' If both a line and a text box are flagged as selected, one Delete press handles
                ' both, and each branch disables undo before compacting.
                If SelectToDelete = True Then
                    DrawLine1.DeleteSelected()
                    UndoDrawToolStripMenuItem.Enabled = False
                    CompactObjects()
                    SelectToDelete = False
                End If
                If SelectText = True Then
                    UndoDrawToolStripMenuItem.Enabled = False
                    ' The text box is hidden by turning off its frame and making its shape
                    ' transparent, and its ClickLabel flag is cleared.
                    TChart5(SelectedTextIndex).Shape.Pen.Visible = True
                    TChart5(SelectedTextIndex).Shape.Pen.Color = System.Drawing.Color.Black
                    TChart5(SelectedTextIndex).Shape.Pen.Visible = False
                    TChart5(SelectedTextIndex).Shape.Transparent = True
                    SelectText = False
                    ClickLabel(SelectedTextIndex) = False
                    CompactObjects()
                    SelectText = False
                End If
        End Select
Err1:
    End Sub


End Class
