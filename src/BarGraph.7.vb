' Plots sample data as a TeeChart bar series, Bar1, on a form. GetPlotType reinitialises the three
' bar charts, resets the toolbar and hands off to PlotMultiBar or PlotBar. PlotBar loads the
' module-level data into this form's fields, chooses a linear or log vertical scale and a fixed or
' automatic range, fills Bar1 and redraws TChart1. LogPlot is a separate fill path: it makes the
' axes logarithmic and plots NDLeft/NDRight pairs as x/y points. The fields carry the current data
' and scale between these calls and Bar1_GetPointerStyle. GetValueFormat sets the number format of
' the axis labels on all three charts.
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-point codes read by Bar1_GetPointerStyle. Only the values 33 to 44 select a marker
    ''' shape; any other value keeps the series default.
    ''' </summary>
    Dim NDSource As Single()
    Dim NDColors As Color()
    Dim sngGraphType As String
    ''' <summary>
    ''' Number of points to plot. Every fill loop runs from 0 to NDCount - 1, so each per-point
    ''' array must hold at least NDCount elements.
    ''' </summary>
    Dim NDCount As Long

    Dim NDStyle() As String
    ''' <summary>
    ''' Bar heights in PlotBar but x positions in LogPlot, where NDRight supplies the matching y
    ''' values.
    ''' </summary>
    Dim NDLeft() As Double
    Dim NDRight() As Double

    ''' <summary>
    ''' RightMin/RightMax bound the bottom axis in LogPlot. TopMin/TopMax bound both vertical axes.
    ''' These are used only when AutoScale is False.
    ''' </summary>
    Dim RightMin As Single
    Dim RightMax As Single
    Dim TopMin As Single
    Dim TopMax As Single
    Dim AutoScale As Boolean
    ''' <summary>
    ''' Data extents of the bottom and left axes, recorded by PlotBar after an autoscaled fill.
    ''' </summary>
    Dim abmin, abmax, obmin, obmax As Single

    ''' <summary>
    ''' Copies ValueFormat1 to the left, right and bottom label formats of Bar1, Bar2 and Bar3. The
    ''' top axis is not changed. A value that matches none of the five cases leaves every format as
    ''' it was, so a new format needs its own Case.
    ''' </summary>
    Public Sub GetValueFormat()
        Select Case ValueFormat1
            Case "0"
                Bar1.Chart.Axes.Left.Labels.ValueFormat = "0"
                Bar1.Chart.Axes.Right.Labels.ValueFormat = "0"
                Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "0"
                Bar2.Chart.Axes.Left.Labels.ValueFormat = "0"
                Bar2.Chart.Axes.Right.Labels.ValueFormat = "0"
                Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "0"
                Bar3.Chart.Axes.Left.Labels.ValueFormat = "0"
                Bar3.Chart.Axes.Right.Labels.ValueFormat = "0"
                Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "0"
            Case "0.0"
                Bar1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Bar1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
                Bar2.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Bar2.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
                Bar3.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Bar3.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
            Case "#,##0.00"
                Bar1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Bar1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
                Bar2.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Bar2.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
                Bar3.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Bar3.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
            Case "#,##0.000"
                Bar1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
                Bar1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
                Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
                Bar2.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
                Bar2.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
                Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
                Bar3.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
                Bar3.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
                Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
            Case "#.0E+0"
                Bar1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Bar1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
                Bar2.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Bar2.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
                Bar3.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Bar3.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
        End Select
    End Sub
    Public Sub PlotBar()
        Dim i As Long
        ' On any runtime error, control jumps to vberror, which only restores the cursor, so the
        ' chart is left partly configured and not redrawn.
        On Error GoTo vberror
        ' The bars are the samples GetGraphCoords copied (values of the bar 1 column from index 0,
        ' labelled with the sample names) on the scale InitVariables took, as in PlotMultiBar.
        NDCount = PointCount : NDLeft = XCoord : NDStyle = SampleNames : NDColors = SymbolColor
        ' AutoScale decides whether the chart picks the axis ranges. TopMin/TopMax are the fixed
        ' vertical range used when it does not.
        AutoScale = SavePlotScale : TopMin = MinYT : TopMax = MaxYT
        ' In log mode only the value axes (left and right) are base-10 logarithmic, and the bar
        ' positions stay linear. Eight minor ticks fall between the decades. Menu item 20 is
        ' hidden and disabled here, and the Else branch does not restore it.
        If GraphType = "BarLogLinear" Then
            Bar1.Chart.Axes.Bottom.Logarithmic = False
            Bar1.Chart.Axes.Right.Logarithmic = True
            Bar1.Chart.Axes.Left.Logarithmic = True
            Bar1.Chart.Axes.Top.Logarithmic = False
            Bar1.Chart.Axes.Left.LogarithmicBase = 10
            Bar1.Chart.Axes.Right.LogarithmicBase = 10
            Bar1.Chart.Axes.Bottom.MinorTickCount = 8
            Bar1.Chart.Axes.Left.MinorTickCount = 8
            Bar1.Chart.Axes.Right.MinorTickCount = 8
            Bar1.Chart.Axes.Top.MinorTickCount = 8
            ToolStripMenuItem20.Enabled = False
            ToolStripMenuItem20.Visible = False
        Else
            Bar1.Chart.Axes.Bottom.Logarithmic = False
            Bar1.Chart.Axes.Right.Logarithmic = False
            Bar1.Chart.Axes.Left.Logarithmic = False
            Bar1.Chart.Axes.Top.Logarithmic = False
            ' Nine minor ticks split each linear major interval into ten parts.
            Bar1.Chart.Axes.Bottom.MinorTickCount = 9
            Bar1.Chart.Axes.Left.MinorTickCount = 9
            Bar1.Chart.Axes.Right.MinorTickCount = 9
            Bar1.Chart.Axes.Top.MinorTickCount = 9
        End If
        Bar1.Chart.Axes.Bottom.Labels.OnAxis = False
        Bar1.Chart.Axes.Left.Labels.OnAxis = True
        Bar1.Chart.Axes.Right.Labels.OnAxis = True
        Bar1.Chart.Axes.Top.Labels.OnAxis = False
        Bar1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Bar1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Bar1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Bar1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto

        ' Fixed scale: the bottom and top axes span 0 to NDCount, so 5 bars sitting at x = 0..4
        ' get an axis from 0 to 5. Both vertical axes use TopMin..TopMax.
        If Not AutoScale Then
            Bar1.Chart.Axes.Right.AutomaticMaximum = False
            Bar1.Chart.Axes.Bottom.AutomaticMaximum = False
            Bar1.Chart.Axes.Left.AutomaticMaximum = False
            Bar1.Chart.Axes.Top.AutomaticMaximum = False
            Bar1.Chart.Axes.Right.AutomaticMinimum = False
            Bar1.Chart.Axes.Bottom.AutomaticMinimum = False
            Bar1.Chart.Axes.Left.AutomaticMinimum = False
            Bar1.Chart.Axes.Top.AutomaticMinimum = False
            Bar1.Chart.Axes.Bottom.Maximum = NDCount
            Bar1.Chart.Axes.Bottom.Minimum = 0
            Bar1.Chart.Axes.Top.Maximum = NDCount
            Bar1.Chart.Axes.Top.Minimum = 0
            Bar1.Chart.Axes.Left.Maximum = TopMax
            Bar1.Chart.Axes.Left.Minimum = TopMin
            Bar1.Chart.Axes.Right.Maximum = TopMax
            Bar1.Chart.Axes.Right.Minimum = TopMin
            Bar1.GetVertAxis.SetMinMax(TopMin, TopMax)
        ElseIf AutoScale Then
            Bar1.Chart.Axes.Bottom.AutomaticMaximum = True
            Bar1.Chart.Axes.Right.AutomaticMaximum = True
            Bar1.Chart.Axes.Left.AutomaticMaximum = True
            Bar1.Chart.Axes.Top.AutomaticMaximum = True
            Bar1.Chart.Axes.Right.AutomaticMinimum = True
            Bar1.Chart.Axes.Bottom.AutomaticMinimum = True
            Bar1.Chart.Axes.Left.AutomaticMinimum = True
            Bar1.Chart.Axes.Top.AutomaticMinimum = True
        End If
        ' Rounds the vertical axis ends to label-friendly values.
        Bar1.Chart.Axes.Left.MinimumRound = True
        Bar1.Chart.Axes.Left.MaximumRound = True
        Bar1.Chart.Axes.Right.MinimumRound = True
        Bar1.Chart.Axes.Right.MaximumRound = True
        Bar1.Clear()
        ' With ordering turned off, points keep the order they are added in, so point i stays
        ' matched to NDLeft(i), NDStyle(i) and NDColors(i).
        Bar1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Bar1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        ' Bar i sits at x = i, with height NDLeft(i) and label NDStyle(i). When AutoColor is
        ' False, the colour comes from NDColors(i). When it is True, ColorEach lets the chart give
        ' each bar its own colour.
        For i = 0 To NDCount - 1
            Select Case AutoColor
                Case False
                    Bar1.Add(i, NDLeft(i), NDStyle(i), NDColors(i))
                Case True
                    Bar1.ColorEach = True
                    Bar1.Add(i, NDLeft(i), NDStyle(i))
            End Select
        Next
        ' When there is no data, one transparent, unlabelled point at (33, 33) is added so the
        ' series is never empty.
        If NDCount = 0 Then Bar1.Add(33, 33, "", System.Drawing.Color.Transparent)
        ' With automatic scaling, the tick step is one tenth of the data span. For example, bars
        ' at x = 0..9 give a bottom step of 0.9, and heights from 2 to 52 give a left step of 5.
        ' The right axis reuses the left span and the top axis reuses the bottom span. If every
        ' value is equal, the span is 0 and so is the step.
        If AutoScale Then
            abmax = Bar1.Chart.Axes.Bottom.MaxXValue
            abmin = Bar1.Chart.Axes.Bottom.MinXValue
            obmax = Bar1.Chart.Axes.Left.MaxYValue
            obmin = Bar1.Chart.Axes.Left.MinYValue
            Bar1.Chart.Axes.Bottom.Increment = (Bar1.Chart.Axes.Bottom.MaxXValue - Bar1.Chart.Axes.Bottom.MinXValue) / 10
            Bar1.Chart.Axes.Left.Increment = (Bar1.Chart.Axes.Left.MaxYValue - Bar1.Chart.Axes.Left.MinYValue) / 10
            Bar1.Chart.Axes.Right.Increment = (Bar1.Chart.Axes.Left.MaxYValue - Bar1.Chart.Axes.Left.MinYValue) / 10
            Bar1.Chart.Axes.Top.Increment = (Bar1.Chart.Axes.Bottom.MaxXValue - Bar1.Chart.Axes.Bottom.MinXValue) / 10
        End If
        TChart1.Draw()
        Exit Sub
' Restores only the cursor. The error is otherwise dropped.
vberror:
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Both branches exit before the error label, so vberror runs only after an error in the setup
    ''' or in the chosen plot routine.
    ''' </summary>
    Public Sub GetPlotType()
        On Error GoTo vberror
        ' Each chart is reinitialised before any plotting. The toolbar then shows only the X and Y
        ' fields, with the Z box hidden.
        InitBar1()
        InitBar2()
        InitBar3()
        SampleToolStripMenuItem.Enabled = True
        ToolStripLabel1.Visible = False
        ZToolStripTextBox1.Visible = False
        XToolStripLabel1.Text = "X:"
        YToolStripLabel1.Text = "Y:"

        If MultiBar1 = True Then
            PlotMultiBar()
            Exit Sub
        Else
            PlotBar()
            Exit Sub
        End If
vberror:
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Returns, through the ByRef Xcoord, RightVal plus half the size of TopVal. For example,
    ''' RightVal 3 and TopVal -4 give 3 + 2 = 5.
    ''' </summary>
    Public Sub GetXCoord(ByRef Xcoord As Single, ByVal RightVal As Single, ByVal TopVal As Single)
        Xcoord = RightVal + Math.Abs(TopVal / 2)

    End Sub
    ''' <summary>
    ''' Resets Bar1, then lets GetGraphType choose and redraw the plot.
    ''' </summary>
    Private Sub ResetScaleToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        InitBar1()
        GetGraphType()
    End Sub

    ''' <summary>
    ''' Works on local copies of the current range fields. The bottom range is RightMin..RightMax
    ''' and the vertical range is TopMin..TopMax.
    ''' </summary>
    Public Sub LogPlot()
        Dim i As Long
        Dim min1 As Single
        Dim max1 As Single
        Dim om1 As Single
        Dim on1 As Single
        min1 = TopMin
        max1 = TopMax
        om1 = RightMin
        on1 = RightMax
        ' "LogLog" makes all four axes base-10 logarithmic. Any other sngGraphType, including an
        ' empty one, makes only the left and right axes logarithmic.
        Select Case sngGraphType
            Case "LogLog"
                Bar1.Chart.Axes.Bottom.Logarithmic = True
                Bar1.Chart.Axes.Right.Logarithmic = True
                Bar1.Chart.Axes.Left.Logarithmic = True
                Bar1.Chart.Axes.Top.Logarithmic = True
                Bar1.Chart.Axes.Bottom.LogarithmicBase = 10
                Bar1.Chart.Axes.Left.LogarithmicBase = 10
                Bar1.Chart.Axes.Right.LogarithmicBase = 10
                Bar1.Chart.Axes.Top.LogarithmicBase = 10
            Case Else
                Bar1.Chart.Axes.Bottom.Logarithmic = False
                Bar1.Chart.Axes.Right.Logarithmic = True
                Bar1.Chart.Axes.Left.Logarithmic = True
                Bar1.Chart.Axes.Top.Logarithmic = False
                Bar1.Chart.Axes.Left.LogarithmicBase = 10
                Bar1.Chart.Axes.Right.LogarithmicBase = 10
        End Select
        Bar1.Chart.Axes.Bottom.Labels.OnAxis = True
        Bar1.Chart.Axes.Left.Labels.OnAxis = True
        Bar1.Chart.Axes.Right.Labels.OnAxis = True
        Bar1.Chart.Axes.Top.Labels.OnAxis = True
        ' An increment of 0 leaves label spacing to the chart, which suits log axes where a fixed
        ' step would not fit the decades.
        Bar1.Chart.Axes.Bottom.Increment = 0
        Bar1.Chart.Axes.Left.Increment = 0
        Bar1.Chart.Axes.Right.Increment = 0
        Bar1.Chart.Axes.Top.Increment = 0
        Bar1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Bar1.Chart.Axes.Left.MinorTicks.Visible = True
        Bar1.Chart.Axes.Right.MinorTicks.Visible = True
        Bar1.Chart.Axes.Top.MinorTicks.Visible = True
        Bar1.Chart.Axes.Bottom.MinorTickCount = 8
        Bar1.Chart.Axes.Left.MinorTickCount = 8
        Bar1.Chart.Axes.Right.MinorTickCount = 8
        Bar1.Chart.Axes.Top.MinorTickCount = 8
        Bar1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Bar1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Bar1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Bar1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        ' On a fixed scale, the top axis is switched off automatic ranging but gets no explicit
        ' minimum or maximum here.
        If Not AutoScale Then
            Bar1.Chart.Axes.Right.AutomaticMaximum = False
            Bar1.Chart.Axes.Bottom.AutomaticMaximum = False
            Bar1.Chart.Axes.Left.AutomaticMaximum = False
            Bar1.Chart.Axes.Top.AutomaticMaximum = False
            Bar1.Chart.Axes.Right.AutomaticMinimum = False
            Bar1.Chart.Axes.Bottom.AutomaticMinimum = False
            Bar1.Chart.Axes.Left.AutomaticMinimum = False
            Bar1.Chart.Axes.Top.AutomaticMinimum = False
            Bar1.Chart.Axes.Bottom.Maximum = on1
            Bar1.Chart.Axes.Bottom.Minimum = om1
            Bar1.Chart.Axes.Left.Maximum = max1
            Bar1.Chart.Axes.Left.Minimum = min1
            Bar1.Chart.Axes.Right.Maximum = max1
            Bar1.Chart.Axes.Right.Minimum = min1
        ElseIf AutoScale Then
            Bar1.Chart.Axes.Right.AutomaticMaximum = True
            Bar1.Chart.Axes.Bottom.AutomaticMaximum = True
            Bar1.Chart.Axes.Left.AutomaticMaximum = True
            Bar1.Chart.Axes.Top.AutomaticMaximum = True
            Bar1.Chart.Axes.Right.AutomaticMinimum = True
            Bar1.Chart.Axes.Bottom.AutomaticMinimum = True
            Bar1.Chart.Axes.Left.AutomaticMinimum = True
            Bar1.Chart.Axes.Top.AutomaticMinimum = True
        End If
        ' Zero offsets stop the chart from adding padding past the axis ends.
        Bar1.Chart.Axes.Bottom.MaximumOffset = 0
        Bar1.Chart.Axes.Bottom.MinimumOffset = 0
        Bar1.Chart.Axes.Top.MaximumOffset = 0
        Bar1.Chart.Axes.Top.MinimumOffset = 0
        Bar1.Chart.Axes.Left.MaximumOffset = 0
        Bar1.Chart.Axes.Left.MinimumOffset = 0
        Bar1.Chart.Axes.Right.MaximumOffset = 0
        Bar1.Chart.Axes.Right.MinimumOffset = 0
        Bar1.Clear()
        Bar1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Bar1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        ' ConvertSymbol(i) runs before each point is added. Each point uses NDLeft(i) as x and
        ' NDRight(i) as y, with no label. Values of zero or below cannot be placed on a
        ' logarithmic axis.
        For i = 0 To NDCount - 1
            ConvertSymbol(i)
            Bar1.Add(NDLeft(i), NDRight(i), "", NDColors(i))
        Next
        i = Bar1.Count
        ' Same empty-series placeholder as in PlotBar.
        If NDCount = 0 Then Bar1.Add(33, 33, "", System.Drawing.Color.Transparent)
    End Sub

    Public Sub ConvPix(ByVal XCoord As Single, ByVal XPix As Single)
    End Sub
    ''' <summary>
    ''' Called by the chart for each point as it is drawn. It picks the marker shape from NDSource
    ''' at that point's index, and any error jumps to ptrerror, which leaves the default shape.
    ''' </summary>
    Public Sub Bar1_GetPointerStyle(ByVal series As Object, ByVal e As Steema.TeeChart.Styles.GetPointerStyleEventArgs)
        On Error GoTo ptrerror
        'set pointer style
        If e.ValueIndex < 0 Or e.ValueIndex > NDCount Then Exit Sub
        If (NDSource(e.ValueIndex) < 33) Or (NDSource(e.ValueIndex) > 44) Then Exit Sub
        ' Maps the codes in order. For example, 35 gives Triangle, 40 gives Diamond, and 44 gives
        ' Nothing, which draws no marker.
        If NDSource(e.ValueIndex) = 33 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Rectangle
        If NDSource(e.ValueIndex) = 34 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Circle
        If NDSource(e.ValueIndex) = 35 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Triangle
        If NDSource(e.ValueIndex) = 36 Then e.Style = Steema.TeeChart.Styles.PointerStyles.DownTriangle
        If NDSource(e.ValueIndex) = 37 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Cross
        If NDSource(e.ValueIndex) = 38 Then e.Style = Steema.TeeChart.Styles.PointerStyles.DiagCross
        If NDSource(e.ValueIndex) = 39 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Star
        If NDSource(e.ValueIndex) = 40 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Diamond
        If NDSource(e.ValueIndex) = 41 Then e.Style = Steema.TeeChart.Styles.PointerStyles.LeftTriangle
        If NDSource(e.ValueIndex) = 42 Then e.Style = Steema.TeeChart.Styles.PointerStyles.RightTriangle
        If NDSource(e.ValueIndex) = 43 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Hexagon
        If NDSource(e.ValueIndex) = 44 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Nothing
        Exit Sub
ptrerror:
    End Sub
End Class
