' Plots up to three line series (Line1, Line2 and Line3) on a TeeChart form, using per-row values
' and labels that are held outside this class. PlotMultiLIne first copies the row count, the three
' value arrays, the labels and the scale settings into the class fields below. It then gives each
' series' chart either base-10 vertical axes or all-linear axes, and either a fixed scale or
' automatic scaling. Next it clears each series and adds one point per row to each active series
' whose column has a title, then redraws TChart1. Any run-time error resets the cursor and is
' raised again to the caller.
Imports System.Math
Imports Steema
Imports Steema.TeeChart
Imports Steema.TeeChart.Export
Imports Steema.TeeChart.Printing
Imports Steema.TeeChart.Styles

Partial Public Class LineGraph
    Inherits Form

    ''' <summary>
    ''' Row count for the current plot. It bounds the point-adding loops and, on a fixed scale,
    ''' gives the bottom and top axis range 0 to ActNumberofRows - 1. It is reassigned on every call
    ''' of PlotMultiLIne.
    ''' </summary>
    Dim ActNumberofRows As Integer
    ''' <summary>
    ''' Vertical bounds for the left and right axes of all three series. They take effect only when
    ''' LogicalRange is False.
    ''' </summary>
    Dim ActMaxyYrange, ActYminRange As Double
    ''' <summary>
    ''' False pins every axis to the fields above. True lets TeeChart choose the ranges, after which
    ''' the increments are set to a tenth of the chosen span.
    ''' </summary>
    Dim LogicalRange As Boolean
    ''' <summary>
    ''' One switch for all three series: when True, a point marker is drawn at every added point on
    ''' Line1, Line2 and Line3 alike.
    ''' </summary>
    Dim pointers As Boolean
    ''' <summary>
    ''' Y values for Line1, Line2 and Line3, in that order, indexed by row. The 5000-bound arrays
    ''' declared here are replaced by assignment at the start of PlotMultiLIne, so their usable
    ''' length is that of the arrays assigned to them.
    ''' </summary>
    Dim maxlines(5000), minlines(5000), M_lines(5000) As Double
    ''' <summary>
    ''' Point labels indexed by row and shared by all three series, so row i carries the same text
    ''' on every line.
    ''' </summary>
    Dim mmtxt(5000) As String
    ''' <summary>
    ''' Axis extremes read back from Line1's chart. They are refreshed only when LogicalRange is
    ''' True and otherwise keep the values from an earlier call.
    ''' </summary>
    Dim MaxX, minx, MaxyY, minY As Double

    ''' <summary>
    ''' Rebuilds the whole plot on each call. The order of steps matters: axis types and ranges are
    ''' set first, then each series is cleared and refilled, and the chart is drawn only at the end.
    ''' In automatic mode the increments are computed after the points are in, because they depend
    ''' on the ranges TeeChart derives from those points.
    ''' </summary>
    Public Sub PlotMultiLIne()
        Dim LineGraphLocal As Boolean = True
        ' From here on, any run-time error jumps to LL instead of returning normally.
        On Error GoTo LL
        Dim i As Long
        ' The three lines join the samples GetGraphCoords copied (the bar 1, 2 and 3 columns from
        ' index 0, with their labels) on the scale InitVariables took.
        ActNumberofRows = NumSamps1 : maxlines = NewX : minlines = NewS : M_lines = NewZ
        mmtxt = NewLabels
        ' These four values are read once per call and decide the scale branch and the marker
        ' visibility used below.
        LogicalRange = AutoPlotScale : ActYminRange = mMinY : ActMaxyYrange = mMaxY : pointers = ry

        ' The log case puts base-10 scales on the left and right axes only, keeping the row axis
        ' linear. It shows minor ticks on the vertical axes alone.
        If GraphType = "BarLogLinear" Then


            Line1.Chart.Axes.Bottom.Logarithmic = False
            Line1.Chart.Axes.Right.Logarithmic = True
            Line1.Chart.Axes.Left.Logarithmic = True
            Line1.Chart.Axes.Top.Logarithmic = False
            Line1.Chart.Axes.Left.LogarithmicBase = 10
            Line1.Chart.Axes.Right.LogarithmicBase = 10
            Line1.Chart.Axes.Bottom.MinorTicks.Visible = False
            Line1.Chart.Axes.Left.MinorTicks.Visible = True
            Line1.Chart.Axes.Right.MinorTicks.Visible = True
            Line1.Chart.Axes.Top.MinorTicks.Visible = False

            Line1.Chart.Axes.Bottom.MinorTickCount = 8
            Line1.Chart.Axes.Left.MinorTickCount = 8
            Line1.Chart.Axes.Right.MinorTickCount = 8
            Line1.Chart.Axes.Top.MinorTickCount = 8

            ' The menu item is disabled and hidden only in this branch; the linear branch leaves
            ' its state as it is.
            ToolStripMenuItem21.Enabled = False
            ToolStripMenuItem21.Visible = False

        Else


            ' The linear case turns off log scaling and minor ticks on all four axes. The tick
            ' count of 9 matters only if minor ticks are shown again elsewhere.
            Line1.Chart.Axes.Bottom.Logarithmic = False
            Line1.Chart.Axes.Right.Logarithmic = False
            Line1.Chart.Axes.Left.Logarithmic = False
            Line1.Chart.Axes.Top.Logarithmic = False
            Line1.Chart.Axes.Bottom.MinorTicks.Visible = False
            Line1.Chart.Axes.Left.MinorTicks.Visible = False
            Line1.Chart.Axes.Right.MinorTicks.Visible = False
            Line1.Chart.Axes.Top.MinorTicks.Visible = False
            Line1.Chart.Axes.Bottom.MinorTickCount = 9
            Line1.Chart.Axes.Left.MinorTickCount = 9
            Line1.Chart.Axes.Right.MinorTickCount = 9
            Line1.Chart.Axes.Top.MinorTickCount = 9


        End If
        ' The label placement and style below are applied to Line1's axes on both branches.
        Line1.Chart.Axes.Bottom.Labels.OnAxis = True
        Line1.Chart.Axes.Left.Labels.OnAxis = True
        Line1.Chart.Axes.Right.Labels.OnAxis = True
        Line1.Chart.Axes.Top.Labels.OnAxis = True
        Line1.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto

        Line1.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
        Line1.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
        Line1.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto
        With Me
            ' Fixed scale: automatic limits are turned off before Maximum and Minimum are set.
            ' Example: with ActNumberofRows = 12, the bottom and top axes run from 0 to 11, so the
            ' first and last rows sit at the ends of the axis.
            If LogicalRange = False Then
                Line1.Chart.Axes.Right.AutomaticMaximum = False
                Line1.Chart.Axes.Bottom.AutomaticMaximum = False
                Line1.Chart.Axes.Left.AutomaticMaximum = False
                Line1.Chart.Axes.Top.AutomaticMaximum = False
                Line1.Chart.Axes.Right.AutomaticMinimum = False
                Line1.Chart.Axes.Bottom.AutomaticMinimum = False
                Line1.Chart.Axes.Left.AutomaticMinimum = False
                Line1.Chart.Axes.Top.AutomaticMinimum = False

                Line1.Chart.Axes.Bottom.Maximum = ActNumberofRows - 1
                Line1.Chart.Axes.Bottom.Minimum = 0
                Line1.Chart.Axes.Top.Maximum = ActNumberofRows - 1
                Line1.Chart.Axes.Top.Minimum = 0
                Line1.Chart.Axes.Left.Maximum = ActMaxyYrange
                Line1.Chart.Axes.Left.Minimum = ActYminRange
                Line1.Chart.Axes.Right.Maximum = ActMaxyYrange
                Line1.Chart.Axes.Right.Minimum = ActYminRange

                ' SetMinMax applies the same vertical range again through whichever vertical axis
                ' the series itself is attached to.
                Line1.GetVertAxis.SetMinMax(ActYminRange, ActMaxyYrange)


                ' Line2 gets the same fixed limits as Line1.
                Line2.Chart.Axes.Right.AutomaticMaximum = False
                Line2.Chart.Axes.Bottom.AutomaticMaximum = False
                Line2.Chart.Axes.Left.AutomaticMaximum = False
                Line2.Chart.Axes.Top.AutomaticMaximum = False
                Line2.Chart.Axes.Right.AutomaticMinimum = False
                Line2.Chart.Axes.Bottom.AutomaticMinimum = False
                Line2.Chart.Axes.Left.AutomaticMinimum = False
                Line2.Chart.Axes.Top.AutomaticMinimum = False

                Line2.Chart.Axes.Bottom.Maximum = ActNumberofRows - 1
                Line2.Chart.Axes.Bottom.Minimum = 0
                Line2.Chart.Axes.Top.Maximum = ActNumberofRows - 1
                Line2.Chart.Axes.Top.Minimum = 0
                Line2.Chart.Axes.Left.Maximum = ActMaxyYrange
                Line2.Chart.Axes.Left.Minimum = ActYminRange
                Line2.Chart.Axes.Right.Maximum = ActMaxyYrange
                Line2.Chart.Axes.Right.Minimum = ActYminRange

                Line2.GetVertAxis.SetMinMax(ActYminRange, ActMaxyYrange)


                ' Line3 gets the same fixed limits as Line1.
                Line3.Chart.Axes.Right.AutomaticMaximum = False
                Line3.Chart.Axes.Bottom.AutomaticMaximum = False
                Line3.Chart.Axes.Left.AutomaticMaximum = False
                Line3.Chart.Axes.Top.AutomaticMaximum = False
                Line3.Chart.Axes.Right.AutomaticMinimum = False
                Line3.Chart.Axes.Bottom.AutomaticMinimum = False
                Line3.Chart.Axes.Left.AutomaticMinimum = False
                Line3.Chart.Axes.Top.AutomaticMinimum = False

                Line3.Chart.Axes.Bottom.Maximum = ActNumberofRows - 1
                Line3.Chart.Axes.Bottom.Minimum = 0
                Line3.Chart.Axes.Top.Maximum = ActNumberofRows - 1
                Line3.Chart.Axes.Top.Minimum = 0
                Line3.Chart.Axes.Left.Maximum = ActMaxyYrange
                Line3.Chart.Axes.Left.Minimum = ActYminRange
                Line3.Chart.Axes.Right.Maximum = ActMaxyYrange
                Line3.Chart.Axes.Right.Minimum = ActYminRange

                Line3.GetVertAxis.SetMinMax(ActYminRange, ActMaxyYrange)




            ElseIf LogicalRange = True Then
                ' Automatic scale: all four axes of each series derive their limits from the
                ' points added below.
                Line1.Chart.Axes.Bottom.AutomaticMaximum = True
                Line1.Chart.Axes.Right.AutomaticMaximum = True
                Line1.Chart.Axes.Left.AutomaticMaximum = True
                Line1.Chart.Axes.Top.AutomaticMaximum = True
                Line1.Chart.Axes.Right.AutomaticMinimum = True
                Line1.Chart.Axes.Bottom.AutomaticMinimum = True
                Line1.Chart.Axes.Left.AutomaticMinimum = True
                Line1.Chart.Axes.Top.AutomaticMinimum = True

                Line2.Chart.Axes.Bottom.AutomaticMaximum = True
                Line2.Chart.Axes.Right.AutomaticMaximum = True
                Line2.Chart.Axes.Left.AutomaticMaximum = True
                Line2.Chart.Axes.Top.AutomaticMaximum = True
                Line2.Chart.Axes.Right.AutomaticMinimum = True
                Line2.Chart.Axes.Bottom.AutomaticMinimum = True
                Line2.Chart.Axes.Left.AutomaticMinimum = True
                Line2.Chart.Axes.Top.AutomaticMinimum = True

                Line3.Chart.Axes.Bottom.AutomaticMaximum = True
                Line3.Chart.Axes.Right.AutomaticMaximum = True
                Line3.Chart.Axes.Left.AutomaticMaximum = True
                Line3.Chart.Axes.Top.AutomaticMaximum = True
                Line3.Chart.Axes.Right.AutomaticMinimum = True
                Line3.Chart.Axes.Bottom.AutomaticMinimum = True
                Line3.Chart.Axes.Left.AutomaticMinimum = True
                Line3.Chart.Axes.Top.AutomaticMinimum = True


            End If


            ' Zero offsets leave no padding beyond the axis limits, so the outermost points fall
            ' exactly on the plot edges.
            Line1.Chart.Axes.Bottom.MaximumOffset = 0
            Line1.Chart.Axes.Bottom.MinimumOffset = 0
            Line1.Chart.Axes.Top.MaximumOffset = 0
            Line1.Chart.Axes.Top.MinimumOffset = 0
            Line1.Chart.Axes.Left.MaximumOffset = 0
            Line1.Chart.Axes.Left.MinimumOffset = 0
            Line1.Chart.Axes.Right.MaximumOffset = 0
            Line1.Chart.Axes.Right.MinimumOffset = 0


            With Line1
                ' Clearing first makes each call replace the series' points rather than append to
                ' those of the previous plot.
                .Clear()


                ' Set data labels to y value
                .XValues.Order = ValueListOrder.None
                ' With ordering off, TeeChart keeps the points in the order they are added instead
                ' of re-sorting them.
                .YValues.Order = ValueListOrder.None


                ' Line2's axis type, tick and label settings repeat Line1's choices for the same
                ' GraphType test.
                If GraphType = "BarLogLinear" Then

                    Line2.Chart.Axes.Bottom.Logarithmic = False
                    Line2.Chart.Axes.Right.Logarithmic = True
                    Line2.Chart.Axes.Left.Logarithmic = True
                    Line2.Chart.Axes.Top.Logarithmic = False
                    Line2.Chart.Axes.Left.LogarithmicBase = 10
                    Line2.Chart.Axes.Right.LogarithmicBase = 10
                    Line2.Chart.Axes.Bottom.MinorTicks.Visible = False
                    Line2.Chart.Axes.Left.MinorTicks.Visible = True
                    Line2.Chart.Axes.Right.MinorTicks.Visible = True
                    Line2.Chart.Axes.Top.MinorTicks.Visible = False

                    Line2.Chart.Axes.Bottom.MinorTickCount = 8
                    Line2.Chart.Axes.Left.MinorTickCount = 8
                    Line2.Chart.Axes.Right.MinorTickCount = 8
                    Line2.Chart.Axes.Top.MinorTickCount = 8

                Else


                    Line2.Chart.Axes.Bottom.Logarithmic = False
                    Line2.Chart.Axes.Right.Logarithmic = False
                    Line2.Chart.Axes.Left.Logarithmic = False
                    Line2.Chart.Axes.Top.Logarithmic = False
                    Line2.Chart.Axes.Bottom.MinorTicks.Visible = False
                    Line2.Chart.Axes.Left.MinorTicks.Visible = False
                    Line2.Chart.Axes.Right.MinorTicks.Visible = False
                    Line2.Chart.Axes.Top.MinorTicks.Visible = False
                    Line2.Chart.Axes.Bottom.MinorTickCount = 9
                    Line2.Chart.Axes.Left.MinorTickCount = 9
                    Line2.Chart.Axes.Right.MinorTickCount = 9
                    Line2.Chart.Axes.Top.MinorTickCount = 9


                End If
                Line2.Chart.Axes.Bottom.Labels.OnAxis = True
                Line2.Chart.Axes.Left.Labels.OnAxis = True
                Line2.Chart.Axes.Right.Labels.OnAxis = True
                Line2.Chart.Axes.Top.Labels.OnAxis = True

                Line2.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
                Line2.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
                Line2.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
                Line2.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto


                Line2.Chart.Axes.Bottom.MaximumOffset = 0
                Line2.Chart.Axes.Bottom.MinimumOffset = 0
                Line2.Chart.Axes.Top.MaximumOffset = 0
                Line2.Chart.Axes.Top.MinimumOffset = 0
                Line2.Chart.Axes.Left.MaximumOffset = 0
                Line2.Chart.Axes.Left.MinimumOffset = 0
                Line2.Chart.Axes.Right.MaximumOffset = 0
                Line2.Chart.Axes.Right.MinimumOffset = 0


                ' Line2 is emptied and unordered in the same way as Line1.
                Line2.Clear()


                ' Set data labels to y value
                Line2.XValues.Order = ValueListOrder.None
                Line2.YValues.Order = ValueListOrder.None
                ' Line3 receives the same axis type choice as Line1 and Line2.
                If GraphType = "BarLogLinear" Then

                    Line3.Chart.Axes.Bottom.Logarithmic = False
                    Line3.Chart.Axes.Right.Logarithmic = True
                    Line3.Chart.Axes.Left.Logarithmic = True
                    Line3.Chart.Axes.Top.Logarithmic = False
                    Line3.Chart.Axes.Left.LogarithmicBase = 10
                    Line3.Chart.Axes.Right.LogarithmicBase = 10
                    Line3.Chart.Axes.Bottom.MinorTicks.Visible = False
                    Line3.Chart.Axes.Left.MinorTicks.Visible = True
                    Line3.Chart.Axes.Right.MinorTicks.Visible = True
                    Line3.Chart.Axes.Top.MinorTicks.Visible = False

                    Line3.Chart.Axes.Bottom.MinorTickCount = 8
                    Line3.Chart.Axes.Left.MinorTickCount = 8
                    Line3.Chart.Axes.Right.MinorTickCount = 8
                    Line3.Chart.Axes.Top.MinorTickCount = 8

                Else


                    Line3.Chart.Axes.Bottom.Logarithmic = False
                    Line3.Chart.Axes.Right.Logarithmic = False
                    Line3.Chart.Axes.Left.Logarithmic = False
                    Line3.Chart.Axes.Top.Logarithmic = False
                    Line3.Chart.Axes.Bottom.MinorTicks.Visible = False
                    Line3.Chart.Axes.Left.MinorTicks.Visible = False
                    Line3.Chart.Axes.Right.MinorTicks.Visible = False
                    Line3.Chart.Axes.Top.MinorTicks.Visible = False
                    Line3.Chart.Axes.Bottom.MinorTickCount = 9
                    Line3.Chart.Axes.Left.MinorTickCount = 9
                    Line3.Chart.Axes.Right.MinorTickCount = 9
                    Line3.Chart.Axes.Top.MinorTickCount = 9


                End If

                Line3.Chart.Axes.Bottom.Labels.OnAxis = True
                Line3.Chart.Axes.Left.Labels.OnAxis = True
                Line3.Chart.Axes.Right.Labels.OnAxis = True
                Line3.Chart.Axes.Top.Labels.OnAxis = True

                Line3.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
                Line3.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
                Line3.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
                Line3.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto


                ' Rounding of the vertical limits is switched on after the scale branch, so it is
                ' set on both the fixed and the automatic paths.
                Line1.Chart.Axes.Left.MinimumRound = True
                Line1.Chart.Axes.Left.MaximumRound = True
                Line1.Chart.Axes.Right.MinimumRound = True
                Line1.Chart.Axes.Right.MaximumRound = True

                Line2.Chart.Axes.Left.MinimumRound = True
                Line2.Chart.Axes.Left.MaximumRound = True
                Line2.Chart.Axes.Right.MinimumRound = True
                Line2.Chart.Axes.Right.MaximumRound = True

                Line3.Chart.Axes.Left.MinimumRound = True
                Line3.Chart.Axes.Left.MaximumRound = True
                Line3.Chart.Axes.Right.MinimumRound = True
                Line3.Chart.Axes.Right.MaximumRound = True

                ' Line3's offsets are zeroed here, after its labels, while Line1's and Line2's
                ' were set earlier; the end state is the same.
                Line3.Chart.Axes.Bottom.MaximumOffset = 0
                Line3.Chart.Axes.Bottom.MinimumOffset = 0
                Line3.Chart.Axes.Top.MaximumOffset = 0
                Line3.Chart.Axes.Top.MinimumOffset = 0
                Line3.Chart.Axes.Left.MaximumOffset = 0
                Line3.Chart.Axes.Left.MinimumOffset = 0
                Line3.Chart.Axes.Right.MaximumOffset = 0
                Line3.Chart.Axes.Right.MinimumOffset = 0




                ' Line3 is emptied and unordered in the same way as Line1 and Line2.
                Line3.Clear()


                ' Set data labels to y value
                Line3.XValues.Order = ValueListOrder.None
                Line3.YValues.Order = ValueListOrder.None


                ' Marker visibility is set on all three series whether or not they are active.
                If pointers Then
                    Line1.Pointer.Visible = True
                Else
                    Line1.Pointer.Visible = False
                End If

                If pointers Then
                    Line2.Pointer.Visible = True
                Else
                    Line2.Pointer.Visible = False
                End If

                If pointers Then
                    Line3.Pointer.Visible = True
                Else
                    Line3.Pointer.Visible = False
                End If


                ' An inactive series is still cleared above but receives no points.
                If Line1.Active = True Then


                    ' The row index is used directly as the X value, so points are spaced one unit
                    ' apart.
                    For i = 0 To ActNumberofRows - 1

                        ' The title test does not depend on i. If the column title is empty, the
                        ' loop exits on its first pass and Line1 stays empty; otherwise every row
                        ' is added.
                        If ColTitle(XColBar) = "" Then
                            Exit For
                        Else
                            ' i is a Long but ConvertSymbol is given an Integer, so i passes
                            ' through II. Because II is written back to i, any change
                            ' ConvertSymbol makes to its argument would move the loop index.
                            Dim II As Integer
                            II = i
                            ConvertSymbol(II)
                            i = II
                            ' Each point is (row, value, label). For example, row 3 adds X = 3, Y
                            ' = maxlines(3) and the text mmtxt(3).
                            Line1.Add(i, maxlines(i), mmtxt(i))
                        End If


                    Next


                End If


                If Line2.Active = True Then


                    For i = 0 To ActNumberofRows - 1

                        ' Line2 is filled from minlines only when its column has a title,
                        ' following the same pattern as Line1.
                        If ColTitle(YColBar) = "" Then
                            Exit For
                        Else
                            Dim II As Integer
                            II = i
                            ConvertSymbol(II)
                            i = II
                            Line2.Add(i, minlines(i), mmtxt(i))

                        End If


                    Next


                End If
                If Line3.Active = True Then
                    For i = 0 To ActNumberofRows - 1

                        ' Line3 is filled from M_lines only when its column has a title, following
                        ' the same pattern as Line1.
                        If ColTitle(ZColBar) = "" Then
                            Exit For
                        Else
                            Dim II As Integer
                            II = i
                            ConvertSymbol(II)
                            i = II
                            Line3.Add(i, M_lines(i), mmtxt(i))

                        End If


                    Next


                End If


                ' With zero rows, every loop runs 0 To -1 and adds nothing. Line1 then gets a
                ' single transparent point at (33, 33) with an empty label, so it is not left
                ' empty.
                If ActNumberofRows = 0 Then

                    Line1.Add(33, 33, "", System.Drawing.Color.Transparent)


                End If


            End With
            ' This step applies only under automatic scaling, after TeeChart has set the ranges
            ' from the added points.
            If LogicalRange = True Then


                ' The extremes are stored in the fields here so they are available after this
                ' call.
                MaxX = Line1.Chart.Axes.Bottom.MaxXValue
                minx = Line1.Chart.Axes.Bottom.MinXValue
                MaxyY = Line1.Chart.Axes.Left.MaxYValue
                minY = Line1.Chart.Axes.Left.MinYValue


                ' Each increment is one tenth of the span. For example, a left range from 0 to 50
                ' gives a step of 5, and a bottom range from 0 to 11 gives 1.1. Equal extremes
                ' give a step of 0.
                Line1.Chart.Axes.Bottom.Increment = (Line1.Chart.Axes.Bottom.MaxXValue - Line1.Chart.Axes.Bottom.MinXValue) / 10
                Line1.Chart.Axes.Left.Increment = (Line1.Chart.Axes.Left.MaxYValue - Line1.Chart.Axes.Left.MinYValue) / 10
                ' The right axis takes its step from the left axis span, and the top axis takes
                ' its step from the bottom axis span.
                Line1.Chart.Axes.Right.Increment = (Line1.Chart.Axes.Left.MaxYValue - Line1.Chart.Axes.Left.MinYValue) / 10
                Line1.Chart.Axes.Top.Increment = (Line1.Chart.Axes.Bottom.MaxXValue - Line1.Chart.Axes.Bottom.MinXValue) / 10
            End If
        End With
        ' A single redraw is done after all axis settings and points are in place.
        TChart1.Draw()
        ' Exiting here keeps a successful run from falling into the error handler below.
        Exit Sub

LL:

        ' The cursor is reset and the error is raised again to the caller. Points added before
        ' the failure stay, and TChart1.Draw is skipped.
        Cursor.Current = Cursors.Default
        ' Passing the original number, source and description gives the caller the same error
        ' details that triggered the jump to LL.
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Sub


End Class
