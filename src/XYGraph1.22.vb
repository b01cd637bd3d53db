' Sets up a TeeChart points series, Points1, for two fixed-scale plot layouts, fills it from
' indexed arrays, and handles a menu item that toggles a chart option. PlotWinFloyd1 makes all
' four axes base-10 logarithmic. PlotWinFloyd2 keeps the horizontal axes logarithmic and makes the
' vertical axes linear. Both follow the same order: set axis scale, ticks, label style and fixed
' ranges, then clear the series, add one point per index below ᢳ, and call PlotTitle. The menu
' handler flips its check mark and then calls InitXY and GetGraphType.
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles

Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a log-log layout: bottom and top run from 0.01 to 10, and left and right run from
    ''' 0.001 to 5.
    ''' </summary>
    Public Sub PlotWinFloyd1()
        ' Any runtime error jumps to the end. The remaining axis settings, the points and
        ' PlotTitle are then skipped, and the axes keep whatever was set before the error.
        On Error GoTo ExitSub

        Dim minValue As Single
        Dim maxValue As Single
        ' A logarithmic axis cannot reach zero, so the lower bounds here and on the vertical axes
        ' are small positive values.
        minValue = 0.01
        maxValue = 10

        Points1.Chart.Axes.Bottom.LogarithmicBase = 10
        Points1.Chart.Axes.Left.LogarithmicBase = 10
        Points1.Chart.Axes.Right.LogarithmicBase = 10
        Points1.Chart.Axes.Top.LogarithmicBase = 10

        Points1.Chart.Axes.Bottom.Logarithmic = True
        Points1.Chart.Axes.Right.Logarithmic = True
        Points1.Chart.Axes.Left.Logarithmic = True
        Points1.Chart.Axes.Top.Logarithmic = True

        Points1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Points1.Chart.Axes.Left.MinorTicks.Visible = True
        Points1.Chart.Axes.Right.MinorTicks.Visible = True
        Points1.Chart.Axes.Top.MinorTicks.Visible = True

        ' With base 10, eight minor ticks fill each decade at 2 through 9 times its start. Between
        ' 1 and 10 they fall at 2, 3, …, 9.
        Points1.Chart.Axes.Bottom.MinorTickCount = 8
        Points1.Chart.Axes.Left.MinorTickCount = 8
        Points1.Chart.Axes.Right.MinorTickCount = 8
        Points1.Chart.Axes.Top.MinorTickCount = 8

        Points1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Value
        Points1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Value
        Points1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Value
        Points1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Value

        ' Automatic scaling is turned off so the fixed ranges below hold whatever data is added.
        Points1.Chart.Axes.Right.AutomaticMaximum = False
        Points1.Chart.Axes.Bottom.AutomaticMaximum = False
        Points1.Chart.Axes.Left.AutomaticMaximum = False
        Points1.Chart.Axes.Top.AutomaticMaximum = False

        Points1.Chart.Axes.Right.AutomaticMinimum = False
        Points1.Chart.Axes.Bottom.AutomaticMinimum = False
        Points1.Chart.Axes.Left.AutomaticMinimum = False
        Points1.Chart.Axes.Top.AutomaticMinimum = False

        Points1.Chart.Axes.Bottom.Maximum = maxValue
        Points1.Chart.Axes.Bottom.Minimum = minValue
        ' Zero offsets keep the plotted area exactly at the stated range, with no padding.
        Points1.Chart.Axes.Bottom.MaximumOffset = 0
        Points1.Chart.Axes.Bottom.MinimumOffset = 0

        Points1.Chart.Axes.Top.Maximum = maxValue
        Points1.Chart.Axes.Top.Minimum = minValue
        Points1.Chart.Axes.Top.MaximumOffset = 0
        Points1.Chart.Axes.Top.MinimumOffset = 0

        Points1.Chart.Axes.Left.Maximum = 5
        Points1.Chart.Axes.Left.Minimum = 0.001
        Points1.Chart.Axes.Left.MaximumOffset = 0
        Points1.Chart.Axes.Left.MinimumOffset = 0

        Points1.Chart.Axes.Right.Maximum = 5
        Points1.Chart.Axes.Right.Minimum = 0.001
        Points1.Chart.Axes.Right.MaximumOffset = 0
        Points1.Chart.Axes.Right.MinimumOffset = 0

        ' Shows at least two and at most four decimals. For example, 0.001 shows as "0.001", 10 as
        ' "10.00" and 1234.5 as "1,234.50".
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00##"
        Points1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00##"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00##"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.00##"

        ' Clearing first keeps repeated calls from piling points onto earlier ones.
        Points1.Clear()
        ' With no ordering, points stay in the order they are added and are not sorted by X.
        Points1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Points1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Dim i As Long
        For i = 0 To ᢳ - 1
            ConvertSymbol(i)
            ' The values at index i go to Add as x, y and point color, with no label.
            Points1.Add(ᤇ(i), ᤈ(i), "", ᢔ(i))
        Next i

        i = Points1.Count
        ' An empty series still gets one transparent point. At (33,33) it lies past the bottom
        ' maximum of 10 and the left maximum of 5, so it sits outside the fixed ranges.
        If ᢳ = 0 Then
            Points1.Add(33, 33, "", System.Drawing.Color.Transparent)
        End If

        ' Reached only when no error occurred above.
        PlotTitle()
ExitSub:
    End Sub
    ''' <summary>
    ''' Same flow as PlotWinFloyd1, but bottom and top are logarithmic from 0.001 to 10 while left
    ''' and right are linear from 40 to 80.
    ''' </summary>
    Public Sub PlotWinFloyd2()
        On Error GoTo ExitSub

        ᙟᙂ = 40
        ᙠᙂ = 80
        ᥡ = 1
        ᥢ = 1000

        Points1.Chart.Axes.Bottom.Logarithmic = True
        Points1.Chart.Axes.Right.Logarithmic = False
        Points1.Chart.Axes.Left.Logarithmic = False
        Points1.Chart.Axes.Top.Logarithmic = True

        ' The base is set on all four axes, but it only takes effect where Logarithmic is True.
        Points1.Chart.Axes.Bottom.LogarithmicBase = 10
        Points1.Chart.Axes.Left.LogarithmicBase = 10
        Points1.Chart.Axes.Right.LogarithmicBase = 10
        Points1.Chart.Axes.Top.LogarithmicBase = 10

        Points1.Chart.Axes.Bottom.Labels.OnAxis = True
        Points1.Chart.Axes.Left.Labels.OnAxis = True
        Points1.Chart.Axes.Right.Labels.OnAxis = True
        Points1.Chart.Axes.Top.Labels.OnAxis = True

        ' An increment of 0 leaves label spacing to the chart. An increment of 5 on the vertical
        ' axes puts labels at 40, 45, …, 80, which gives nine labels.
        Points1.Chart.Axes.Bottom.Increment = 0
        Points1.Chart.Axes.Left.Increment = 5
        Points1.Chart.Axes.Right.Increment = 5
        Points1.Chart.Axes.Top.Increment = 0

        ' Draw the minor ticks in the TeeChart axes. 

        Points1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Points1.Chart.Axes.Left.MinorTicks.Visible = True
        Points1.Chart.Axes.Right.MinorTicks.Visible = True
        Points1.Chart.Axes.Top.MinorTicks.Visible = True

        Points1.Chart.Axes.Bottom.MinorTickCount = 8
        ' Nine minor ticks split each 5-unit step into ten parts of 0.5, so between 40 and 45 they
        ' fall at 40.5, 41, …, 44.5.
        Points1.Chart.Axes.Left.MinorTickCount = 9
        Points1.Chart.Axes.Right.MinorTickCount = 9
        Points1.Chart.Axes.Top.MinorTickCount = 8

        Points1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Value
        Points1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Value
        Points1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Value
        Points1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Value

        Points1.Chart.Axes.Right.AutomaticMaximum = False
        Points1.Chart.Axes.Bottom.AutomaticMaximum = False
        Points1.Chart.Axes.Left.AutomaticMaximum = False
        Points1.Chart.Axes.Top.AutomaticMaximum = False

        Points1.Chart.Axes.Right.AutomaticMinimum = False
        Points1.Chart.Axes.Bottom.AutomaticMinimum = False
        Points1.Chart.Axes.Left.AutomaticMinimum = False
        Points1.Chart.Axes.Top.AutomaticMinimum = False

        Points1.Chart.Axes.Bottom.Maximum = 10

        Points1.Chart.Axes.Bottom.Minimum = 0.001

        Points1.Chart.Axes.Bottom.MaximumOffset = 0
        Points1.Chart.Axes.Bottom.MinimumOffset = 0

        Points1.Chart.Axes.Top.Maximum = 10
        Points1.Chart.Axes.Top.Minimum = 0.001
        Points1.Chart.Axes.Top.MaximumOffset = 0
        Points1.Chart.Axes.Top.MinimumOffset = 0

        Points1.Chart.Axes.Left.Maximum = 80
        Points1.Chart.Axes.Left.Minimum = 40
        Points1.Chart.Axes.Left.MaximumOffset = 0
        Points1.Chart.Axes.Left.MinimumOffset = 0

        Points1.Chart.Axes.Right.Maximum = 80
        Points1.Chart.Axes.Right.Minimum = 40
        Points1.Chart.Axes.Right.MaximumOffset = 0
        Points1.Chart.Axes.Right.MinimumOffset = 0

        ' The horizontal axes use exactly two decimals, while the vertical axes allow up to four.
        ' For example, 2.5 shows as "2.50" on both.
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
        Points1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00##"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00##"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.00"

        Points1.Clear()
        Points1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Points1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Dim i As Long
        For i = 0 To ᢳ - 1
            ConvertSymbol(i)
            Points1.Add(ᤇ(i), ᤈ(i), "", ᢔ(i))
        Next i

        i = Points1.Count
        ' As in PlotWinFloyd1, the (33,33) placeholder falls below the left minimum of 40, so it
        ' sits outside the fixed ranges.
        If ᢳ = 0 Then
            Points1.Add(33, 33, "", System.Drawing.Color.Transparent)
        End If

        PlotTitle()
ExitSub:
    End Sub

    Private Sub DChartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DChartToolStripMenuItem.Click
        ទᙂ.Active = False
        ' Toggles the check mark. Only the unchecking branch changes the pointer, turning Draw3D
        ' off; checking leaves Draw3D as it was.
        If DChartToolStripMenuItem.Checked = True Then
            DChartToolStripMenuItem.Checked = False
            Points1.Pointer.Draw3D = False
        Else
            DChartToolStripMenuItem.Checked = True
        End If
        ' Both branches reach these two calls, in this order, after the check state has changed.
        InitXY()
        GetGraphType()
    End Sub
End Class
