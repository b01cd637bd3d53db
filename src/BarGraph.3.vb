' Rebuilds three bar series, Bar1, Bar2 and Bar3, from column data held elsewhere in the BarGraph
' form and redraws the chart. PlotMultiBar sets each series' axes to log or linear according to
' GraphType. Then, according to SavePlotScale, it either pins the axis limits to the row range and
' MinYT..MaxYT or lets the chart size them. It clears and refills every active series, keeps the
' automatic ranges in the four scale fields, and calls TChart1.Draw. Any runtime error jumps to a
' handler that only restores the cursor.
Imports System.Math
Imports LogicNP.CryptoLicensing
Imports Microsoft.Win32
Imports Steema.TeeChart.Themes
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart
Imports Steema.TeeChart.Tools


Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Ranges read back from Bar1's axes after automatic scaling. They are written only when
    ''' SavePlotScale is True, so in custom mode they keep their earlier values. The two Horiz
    ''' fields hold the left axis Y range, not a horizontal one.
    ''' </summary>
    Dim BottomMaxScale, BottomMinScale, HorizMaxScale, HorizMinScale As Double

    ''' <summary>
    ''' Prepares the axes of all three series, fills each active series from its column, and draws.
    ''' It relies on GraphType, SavePlotScale, PointCount, MinYT, MaxYT, ColTitle, the column
    ''' indexes and the coordinate arrays being set beforehand.
    ''' </summary>
    Public Sub PlotMultiBar()
        ' A runtime error in any later step jumps to L0. The steps already done stay in effect, so
        ' a failure partway through can leave some series cleared or partly filled and the chart
        ' not redrawn.
        On Error GoTo L0
        On Error GoTo L0

        ' The point index, which doubles as the X value of every bar.
        Dim i As Long

        ' In BarLogLinear mode the left and right axes are base-10 logarithmic with 8 visible
        ' minor ticks, while bottom and top stay linear. Any other GraphType value gives four
        ' linear axes with hidden minor ticks and a count of 9.
        If GraphType = "BarLogLinear" Then
            Bar1.Chart.Axes.Bottom.Logarithmic = False
            Bar1.Chart.Axes.Right.Logarithmic = True
            Bar1.Chart.Axes.Left.Logarithmic = True
            Bar1.Chart.Axes.Top.Logarithmic = False
            Bar1.Chart.Axes.Left.LogarithmicBase = 10
            Bar1.Chart.Axes.Right.LogarithmicBase = 10
            Bar1.Chart.Axes.Bottom.MinorTicks.Visible = False
            Bar1.Chart.Axes.Left.MinorTicks.Visible = True
            Bar1.Chart.Axes.Right.MinorTicks.Visible = True
            Bar1.Chart.Axes.Top.MinorTicks.Visible = False
            Bar1.Chart.Axes.Bottom.MinorTickCount = 8
            Bar1.Chart.Axes.Left.MinorTickCount = 8
            Bar1.Chart.Axes.Right.MinorTickCount = 8
            Bar1.Chart.Axes.Top.MinorTickCount = 8

            ' Only the log branch touches this menu item. It is hidden and disabled here and left
            ' as it is in the linear branch.
            ToolStripMenuItem20.Enabled = False
            ToolStripMenuItem20.Visible = False
        Else
            Bar1.Chart.Axes.Bottom.Logarithmic = False
            Bar1.Chart.Axes.Right.Logarithmic = False
            Bar1.Chart.Axes.Left.Logarithmic = False
            Bar1.Chart.Axes.Top.Logarithmic = False
            Bar1.Chart.Axes.Bottom.MinorTicks.Visible = False
            Bar1.Chart.Axes.Left.MinorTicks.Visible = False
            Bar1.Chart.Axes.Right.MinorTicks.Visible = False
            Bar1.Chart.Axes.Top.MinorTicks.Visible = False
            Bar1.Chart.Axes.Bottom.MinorTickCount = 9
            Bar1.Chart.Axes.Left.MinorTickCount = 9
            Bar1.Chart.Axes.Right.MinorTickCount = 9
            Bar1.Chart.Axes.Top.MinorTickCount = 9
        End If

        ' Label placement and the Auto label style are applied in both modes, so a change of
        ' GraphType does not leave an earlier label setup behind.
        Bar1.Chart.Axes.Bottom.Labels.OnAxis = True
        Bar1.Chart.Axes.Left.Labels.OnAxis = True
        Bar1.Chart.Axes.Right.Labels.OnAxis = True
        Bar1.Chart.Axes.Top.Labels.OnAxis = True
        Bar1.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
        Bar1.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
        Bar1.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
        Bar1.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto


        ' When SavePlotScale is False, every axis is pinned to fixed limits. Automatic limits must
        ' be turned off first or the set values are not kept.
        If (SavePlotScale = False) Then
            'Use Custom Scaling
            Bar1.Chart.Axes.Right.AutomaticMaximum = False
            Bar1.Chart.Axes.Bottom.AutomaticMaximum = False
            Bar1.Chart.Axes.Left.AutomaticMaximum = False
            Bar1.Chart.Axes.Top.AutomaticMaximum = False
            Bar1.Chart.Axes.Right.AutomaticMinimum = False
            Bar1.Chart.Axes.Bottom.AutomaticMinimum = False
            Bar1.Chart.Axes.Left.AutomaticMinimum = False
            Bar1.Chart.Axes.Top.AutomaticMinimum = False

            'Set Custom Scaling
            Bar1.Chart.Axes.Bottom.Maximum = PointCount - 1
            ' The bottom axis runs from 0 to PointCount - 1 to match the point indexes used as X
            ' below. With 12 rows that is 0 to 11.
            Bar1.Chart.Axes.Bottom.Minimum = 0
            Bar1.Chart.Axes.Top.Maximum = PointCount - 1
            Bar1.Chart.Axes.Top.Minimum = 0
            ' Left and right share MinYT..MaxYT, so the two vertical scales always read the same.
            Bar1.Chart.Axes.Left.Maximum = MaxYT
            Bar1.Chart.Axes.Left.Minimum = MinYT
            Bar1.Chart.Axes.Right.Maximum = MaxYT
            Bar1.Chart.Axes.Right.Minimum = MinYT
            ' Applies the same vertical limits again in one call, after the individual Maximum and
            ' Minimum settings.
            Bar1.GetVertAxis.SetMinMax(MinYT, MaxYT)
            'End Set Custom Scaling


            Bar2.Chart.Axes.Right.AutomaticMaximum = False
            Bar2.Chart.Axes.Bottom.AutomaticMaximum = False
            Bar2.Chart.Axes.Left.AutomaticMaximum = False
            Bar2.Chart.Axes.Top.AutomaticMaximum = False
            Bar2.Chart.Axes.Right.AutomaticMinimum = False
            Bar2.Chart.Axes.Bottom.AutomaticMinimum = False
            Bar2.Chart.Axes.Left.AutomaticMinimum = False
            Bar2.Chart.Axes.Top.AutomaticMinimum = False

            'Set Custom Scaling
            Bar2.Chart.Axes.Bottom.Maximum = PointCount - 1
            Bar2.Chart.Axes.Bottom.Minimum = 0
            Bar2.Chart.Axes.Top.Maximum = PointCount - 1
            Bar2.Chart.Axes.Top.Minimum = 0
            Bar2.Chart.Axes.Left.Maximum = MaxYT
            Bar2.Chart.Axes.Left.Minimum = MinYT
            Bar2.Chart.Axes.Right.Maximum = MaxYT
            Bar2.Chart.Axes.Right.Minimum = MinYT
            Bar2.GetVertAxis.SetMinMax(MinYT, MaxYT)
            'End Set Custom Scaling

            Bar3.Chart.Axes.Right.AutomaticMaximum = False
            Bar3.Chart.Axes.Bottom.AutomaticMaximum = False
            Bar3.Chart.Axes.Left.AutomaticMaximum = False
            Bar3.Chart.Axes.Top.AutomaticMaximum = False
            Bar3.Chart.Axes.Right.AutomaticMinimum = False
            Bar3.Chart.Axes.Bottom.AutomaticMinimum = False
            Bar3.Chart.Axes.Left.AutomaticMinimum = False
            Bar3.Chart.Axes.Top.AutomaticMinimum = False

            'Set Custom Scaling
            Bar3.Chart.Axes.Bottom.Maximum = PointCount - 1
            Bar3.Chart.Axes.Bottom.Minimum = 0
            Bar3.Chart.Axes.Top.Maximum = PointCount - 1
            Bar3.Chart.Axes.Top.Minimum = 0
            Bar3.Chart.Axes.Left.Maximum = MaxYT
            Bar3.Chart.Axes.Left.Minimum = MinYT
            Bar3.Chart.Axes.Right.Maximum = MaxYT
            Bar3.Chart.Axes.Right.Minimum = MinYT
            Bar3.GetVertAxis.SetMinMax(MinYT, MaxYT)
            'End Set Custom Scaling
        ElseIf (SavePlotScale = True) Then
            'Use Automatic Scaling
            Bar1.Chart.Axes.Bottom.AutomaticMaximum = True
            Bar1.Chart.Axes.Right.AutomaticMaximum = True
            Bar1.Chart.Axes.Left.AutomaticMaximum = True
            Bar1.Chart.Axes.Top.AutomaticMaximum = True
            Bar1.Chart.Axes.Right.AutomaticMinimum = True
            Bar1.Chart.Axes.Bottom.AutomaticMinimum = True
            Bar1.Chart.Axes.Left.AutomaticMinimum = True
            Bar1.Chart.Axes.Top.AutomaticMinimum = True

            Bar2.Chart.Axes.Bottom.AutomaticMaximum = True
            Bar2.Chart.Axes.Right.AutomaticMaximum = True
            Bar2.Chart.Axes.Left.AutomaticMaximum = True
            Bar2.Chart.Axes.Top.AutomaticMaximum = True
            Bar2.Chart.Axes.Right.AutomaticMinimum = True
            Bar2.Chart.Axes.Bottom.AutomaticMinimum = True
            Bar2.Chart.Axes.Left.AutomaticMinimum = True
            Bar2.Chart.Axes.Top.AutomaticMinimum = True

            Bar3.Chart.Axes.Bottom.AutomaticMaximum = True
            Bar3.Chart.Axes.Right.AutomaticMaximum = True
            Bar3.Chart.Axes.Left.AutomaticMaximum = True
            Bar3.Chart.Axes.Top.AutomaticMaximum = True
            Bar3.Chart.Axes.Right.AutomaticMinimum = True
            Bar3.Chart.Axes.Bottom.AutomaticMinimum = True
            Bar3.Chart.Axes.Left.AutomaticMinimum = True
            Bar3.Chart.Axes.Top.AutomaticMinimum = True
        End If

        ' Zero offsets stop the chart from adding margin beyond the axis limits, so the ends sit
        ' on the set or computed values.
        Bar1.Chart.Axes.Bottom.MaximumOffset = 0
        Bar1.Chart.Axes.Bottom.MinimumOffset = 0
        Bar1.Chart.Axes.Top.MaximumOffset = 0
        Bar1.Chart.Axes.Top.MinimumOffset = 0
        Bar1.Chart.Axes.Left.MaximumOffset = 0
        Bar1.Chart.Axes.Left.MinimumOffset = 0
        Bar1.Chart.Axes.Right.MaximumOffset = 0
        Bar1.Chart.Axes.Right.MinimumOffset = 0

        ' Clearing first drops the previous plot's points. Order None keeps points in the order
        ' they are added instead of sorting them by X.
        Bar1.Clear()
        Bar1.XValues.Order = ValueListOrder.None
        Bar1.YValues.Order = ValueListOrder.None

        ' Bar2 gets the same log or linear setup as Bar1, chosen by the same GraphType test.
        If GraphType = "BarLogLinear" Then
            Bar2.Chart.Axes.Bottom.Logarithmic = False
            Bar2.Chart.Axes.Right.Logarithmic = True
            Bar2.Chart.Axes.Left.Logarithmic = True
            Bar2.Chart.Axes.Top.Logarithmic = False
            Bar2.Chart.Axes.Left.LogarithmicBase = 10
            Bar2.Chart.Axes.Right.LogarithmicBase = 10
            Bar2.Chart.Axes.Bottom.MinorTicks.Visible = False
            Bar2.Chart.Axes.Left.MinorTicks.Visible = True
            Bar2.Chart.Axes.Right.MinorTicks.Visible = True
            Bar2.Chart.Axes.Top.MinorTicks.Visible = False
            Bar2.Chart.Axes.Bottom.MinorTickCount = 8
            Bar2.Chart.Axes.Left.MinorTickCount = 8
            Bar2.Chart.Axes.Right.MinorTickCount = 8
            Bar2.Chart.Axes.Top.MinorTickCount = 8
        Else
            Bar2.Chart.Axes.Bottom.Logarithmic = False
            Bar2.Chart.Axes.Right.Logarithmic = False
            Bar2.Chart.Axes.Left.Logarithmic = False
            Bar2.Chart.Axes.Top.Logarithmic = False
            Bar2.Chart.Axes.Bottom.MinorTicks.Visible = False
            Bar2.Chart.Axes.Left.MinorTicks.Visible = False
            Bar2.Chart.Axes.Right.MinorTicks.Visible = False
            Bar2.Chart.Axes.Top.MinorTicks.Visible = False
            Bar2.Chart.Axes.Bottom.MinorTickCount = 9
            Bar2.Chart.Axes.Left.MinorTickCount = 9
            Bar2.Chart.Axes.Right.MinorTickCount = 9
            Bar2.Chart.Axes.Top.MinorTickCount = 9
        End If

        Bar2.Chart.Axes.Bottom.Labels.OnAxis = True
        Bar2.Chart.Axes.Left.Labels.OnAxis = True
        Bar2.Chart.Axes.Right.Labels.OnAxis = True
        Bar2.Chart.Axes.Top.Labels.OnAxis = True
        Bar2.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
        Bar2.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
        Bar2.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
        Bar2.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto

        Bar2.Chart.Axes.Bottom.MaximumOffset = 0
        Bar2.Chart.Axes.Bottom.MinimumOffset = 0
        Bar2.Chart.Axes.Top.MaximumOffset = 0
        Bar2.Chart.Axes.Top.MinimumOffset = 0
        Bar2.Chart.Axes.Left.MaximumOffset = 0
        Bar2.Chart.Axes.Left.MinimumOffset = 0
        Bar2.Chart.Axes.Right.MaximumOffset = 0
        Bar2.Chart.Axes.Right.MinimumOffset = 0

        Bar2.Clear()
        Bar2.XValues.Order = ValueListOrder.None
        Bar2.YValues.Order = ValueListOrder.None

        ' Bar3 follows the same pattern. Its offsets are not reset here.
        If GraphType = "BarLogLinear" Then
            Bar3.Chart.Axes.Bottom.Logarithmic = False
            Bar3.Chart.Axes.Right.Logarithmic = True
            Bar3.Chart.Axes.Left.Logarithmic = True
            Bar3.Chart.Axes.Top.Logarithmic = False
            Bar3.Chart.Axes.Left.LogarithmicBase = 10
            Bar3.Chart.Axes.Right.LogarithmicBase = 10
            Bar3.Chart.Axes.Bottom.MinorTicks.Visible = False
            Bar3.Chart.Axes.Left.MinorTicks.Visible = True
            Bar3.Chart.Axes.Right.MinorTicks.Visible = True
            Bar3.Chart.Axes.Top.MinorTicks.Visible = False
            Bar3.Chart.Axes.Bottom.MinorTickCount = 8
            Bar3.Chart.Axes.Left.MinorTickCount = 8
            Bar3.Chart.Axes.Right.MinorTickCount = 8
            Bar3.Chart.Axes.Top.MinorTickCount = 8
        Else
            Bar3.Chart.Axes.Bottom.Logarithmic = False
            Bar3.Chart.Axes.Right.Logarithmic = False
            Bar3.Chart.Axes.Left.Logarithmic = False
            Bar3.Chart.Axes.Top.Logarithmic = False
            Bar3.Chart.Axes.Bottom.MinorTicks.Visible = False
            Bar3.Chart.Axes.Left.MinorTicks.Visible = False
            Bar3.Chart.Axes.Right.MinorTicks.Visible = False
            Bar3.Chart.Axes.Top.MinorTicks.Visible = False
            Bar3.Chart.Axes.Bottom.MinorTickCount = 9
            Bar3.Chart.Axes.Left.MinorTickCount = 9
            Bar3.Chart.Axes.Right.MinorTickCount = 9
            Bar3.Chart.Axes.Top.MinorTickCount = 9
        End If

        Bar3.Chart.Axes.Bottom.Labels.OnAxis = True
        Bar3.Chart.Axes.Left.Labels.OnAxis = True
        Bar3.Chart.Axes.Right.Labels.OnAxis = True
        Bar3.Chart.Axes.Top.Labels.OnAxis = True
        Bar3.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
        Bar3.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
        Bar3.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
        Bar3.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto

        ' Rounding is enabled on the vertical axes of all three series. It is set after the custom
        ' or automatic limits, for both modes.
        Bar1.Chart.Axes.Left.MinimumRound = True
        Bar1.Chart.Axes.Left.MaximumRound = True
        Bar1.Chart.Axes.Right.MinimumRound = True
        Bar1.Chart.Axes.Right.MaximumRound = True
        Bar2.Chart.Axes.Left.MinimumRound = True
        Bar2.Chart.Axes.Left.MaximumRound = True
        Bar2.Chart.Axes.Right.MinimumRound = True
        Bar2.Chart.Axes.Right.MaximumRound = True
        Bar3.Chart.Axes.Left.MinimumRound = True
        Bar3.Chart.Axes.Left.MaximumRound = True
        Bar3.Chart.Axes.Right.MinimumRound = True
        Bar3.Chart.Axes.Right.MaximumRound = True
        Bar3.Clear()
        Bar3.XValues.Order = ValueListOrder.None
        Bar3.YValues.Order = ValueListOrder.None

        ' Stacked mode puts bars that share an X value on top of one another. Each series below
        ' uses i as X, so row i of all three columns lands at one position.
        Bar1.MultiBar = MultiBars.Stacked

        ' A series is filled only when it is active. An empty title for its column ends the loop
        ' at the first pass, so that series stays empty. XCoord, YCoord, Coord3 and SampleNames must each
        ' hold at least PointCount entries.
        If (Bar1.Active = True) Then
            ' Example: with PointCount 3, Bar1 receives X = 0, 1, 2 with XCoord(0..2) as heights
            ' and SampleNames(0..2) as labels. With PointCount 0 the loop body never runs.
            For i = 0 To PointCount - 1
                If (ColTitle(XColBar) = "") Then Exit For
                Bar1.Add(i, XCoord(i), SampleNames(i))
            Next i
        End If

        If (Bar2.Active = True) Then
            For i = 0 To PointCount - 1
                ' Bar2 follows the same rule, using the YColBar title and the YCoord values.
                If (ColTitle(YColBar) = "") Then Exit For
                Bar2.Add(i, YCoord(i), SampleNames(i))
            Next i
        End If

        If (Bar3.Active = True) Then
            For i = 0 To PointCount - 1
                ' Bar3 uses the ZColBar title and the Coord3 values.
                If (ColTitle(ZColBar) = "") Then Exit For
                Bar3.Add(i, Coord3(i), SampleNames(i))
            Next i
        End If

        'Used to minimize error
        If (PointCount = 0) Then Bar1.Add(33, 33, "", System.Drawing.Color.Transparent)

        ' In automatic mode the ranges the chart found from the data are stored for later use.
        ' When PointCount is 0, these come from the single transparent point added just above.
        If (SavePlotScale = True) Then
            ' These read Bar1's axes only, after all points are added, so Bar2 and Bar3 data
            ' influence the stored values only through the shared chart axes.
            BottomMaxScale = Bar1.Chart.Axes.Bottom.MaxXValue
            BottomMinScale = Bar1.Chart.Axes.Bottom.MinXValue
            HorizMaxScale = Bar1.Chart.Axes.Left.MaxYValue
            HorizMinScale = Bar1.Chart.Axes.Left.MinYValue

            'Set initial Increment
            Bar1.Chart.Axes.Bottom.Increment = (Bar1.Chart.Axes.Bottom.MaxXValue - Bar1.Chart.Axes.Bottom.MinXValue) / 10
            Bar1.Chart.Axes.Left.Increment = (Bar1.Chart.Axes.Left.MaxYValue - Bar1.Chart.Axes.Left.MinYValue) / 10
            Bar1.Chart.Axes.Right.Increment = (Bar1.Chart.Axes.Left.MaxYValue - Bar1.Chart.Axes.Left.MinYValue) / 10
            Bar1.Chart.Axes.Top.Increment = (Bar1.Chart.Axes.Bottom.MaxXValue - Bar1.Chart.Axes.Bottom.MinXValue) / 10
        End If

        ' Redraws TChart1 once all axes and series are set, and only on the normal path.
        TChart1.Draw()

        ' Keeps the normal path from falling into the error handler below.
        Exit Sub

' The error is neither reported nor retried. The handler only restores the default cursor, and the
' method then ends without drawing.
L0:     Cursor.Current = Cursors.Default

    End Sub

End Class
