Imports ZaldeTo

' Plot > Bar Chart (BarChartOpt → BarGraph, or LineGraph for lines) and Plot > Pie Chart
' (PieOpt → PieGraph1): the sheet's values reach the chart's series; the windows' own menus
' annotate, style, label, size, export and inspect the chart.
Public Class BarPieLinePlotTests

    Const Heads As String = "Sample #" & vbTab & "Rockname" & vbTab & "Symbol" & vbTab & "Color" & vbTab

    Public Sub New()
        ' The column settings live in the shared registry.
        SampleCol = 1 : NameCol = 2 : SymbolCol = 3 : ColorCol = 4
        XColBar = 5 : YColBar = 6 : ZColBar = 7
        AutoSymbol = False : AutoColor = False
    End Sub

    ' Four samples with Bar1 = 10/20/30/40, Bar2 = 5/15/25/35, Bar3 = 2/4/6/8.
    Private Shared Sub BarSheet()
        SheetWith(Heads & "Bar1" & vbTab & "Bar2" & vbTab & "Bar3",
                  "S1" & vbTab & "Granite" & vbTab & "1" & vbTab & "1" & vbTab & "10" & vbTab & "5" & vbTab & "2",
                  "S2" & vbTab & "Basalt" & vbTab & "2" & vbTab & "2" & vbTab & "20" & vbTab & "15" & vbTab & "4",
                  "S3" & vbTab & "Gabbro" & vbTab & "3" & vbTab & "3" & vbTab & "30" & vbTab & "25" & vbTab & "6",
                  "S4" & vbTab & "Diorite" & vbTab & "4" & vbTab & "4" & vbTab & "40" & vbTab & "35" & vbTab & "8")
    End Sub

    ' Plot > Bar Chart, the series and chart choices, Plot.
    Private Shared Sub BarDialog(multiple As Boolean, lines As Boolean, Optional labels As Boolean = True)
        MainWindow.ToolStripMenuItem19.PerformClick()
        Dim dialog = ZaldeTo.My.MyProject.Forms.BarChartOpt
        dialog.TextBox1.Text = "Bars"
        dialog.RadioButton2.Checked = multiple
        dialog.RadioButton1.Checked = Not multiple
        dialog.RadioButton4.Checked = lines
        dialog.RadioButton3.Checked = Not lines
        dialog.CheckBox1.Checked = labels
        dialog.OK_Button.PerformClick()
    End Sub

    Private Shared Function Bars(multiple As Boolean, Optional labels As Boolean = True) As BarGraph
        BarSheet()
        Dim before As Integer = ArrayCount8
        BarDialog(multiple, False, labels)
        Assert.Equal(before + 1, ArrayCount8)
        Return BarPLot(ArrayCount8)
    End Function

    Private Shared Function Lines(multiple As Boolean) As LineGraph
        BarSheet()
        Dim before As Integer = ArrayCount9
        BarDialog(multiple, True)
        Assert.Equal(before + 1, ArrayCount9)
        Return LineGraphPLot(ArrayCount9)
    End Function

    ' A pie sheet (Options > Add Pie Chart Headings layout) with the given values, plotted from
    ' column 5 through Plot > Pie Chart.
    Private Shared Function Pie(ParamArray values() As String) As PieGraph1
        Return Pie(False, values)
    End Function

    Private Shared Function Pie(labels As Boolean, ParamArray values() As String) As PieGraph1
        Dim rows As New List(Of String) From {"Sample" & vbTab & "Name" & vbTab & "Symbol" & vbTab & "Color" & vbTab & "Percentage"}
        For i As Integer = 0 To values.Length - 1
            rows.Add("P" & (i + 1) & vbTab & "Rock" & (i + 1) & vbTab & "1" & vbTab & (i + 1) & vbTab & values(i))
        Next
        SheetWith(rows.ToArray())
        Dim before As Integer = Arraycount6
        MainWindow.ToolStripMenuItem29.PerformClick()
        Dim dialog = ZaldeTo.My.MyProject.Forms.PieOpt
        dialog.TextBox1.Text = "Shares"
        dialog.ComboBox1.SelectedIndex = 5
        dialog.CheckBox1.Checked = labels
        dialog.OK_Button.PerformClick()
        Assert.Equal(before + 1, Arraycount6)
        Return PieChart(Arraycount6)
    End Function

    Private Shared Function SheetTitle() As String
        Return MainWindow.ActiveMdiChild.Text
    End Function

    ' The toolbar's find box: a sample number and Enter.
    Private Shared Sub Find(box As ToolStripTextBox, sample As String)
        box.Text = sample
        GetType(ToolStripControlHost).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(box, {New KeyPressEventArgs(ChrW(13))})
    End Sub

    ' A window's private handler, run as the chart would run it.
    Private Shared Sub Raise(w As Form, handler As String, ParamArray args() As Object)
        w.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(w, args)
    End Sub

    <Fact>
    Public Sub PieSlicesTakeTheSharesOfTheSheetValues()
        Dim w = Pie("1", "2", "3", "4")
        ' 1, 2, 3 and 4 of a total of 10 are 10, 20, 30 and 40 %.
        Assert.Equal({10.0, 20.0, 30.0, 40.0}, Values(w.Pie1))
        Assert.Equal("4", w.PointsToolStripLabel3.Text)
        Assert.Equal("Pie Chart(" & Arraycount6 & ")-" & Mid(SheetTitle(), InStr(SheetTitle(), "-") + 1), w.Text)
        ' Set Title, then Cancel in the font dialog: the title is set and its font stays.
        Dim font As String = w.TChart1.Header.Font.Name
        Answering("OK|Cancel", Sub() w.SetTitleToolStripMenuItem.PerformClick(), Sub(d) CType(d, SetTitle).TextBox1.Text = "Pie title")
        Assert.Equal("Pie title", w.TChart1.Header.Text)
        Assert.Equal(font, w.TChart1.Header.Font.Name)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub SingleBarsStandAtTheSheetValues()
        Dim w = Bars(False)
        Assert.Equal({10.0, 20.0, 30.0, 40.0}, Values(w.Bar1))
        Assert.Equal(0, w.Bar2.Count + w.Bar3.Count)
        Assert.Equal("4", w.PointsToolStripLabel3.Text)
        Assert.Equal("Bar Chart(" & ArrayCount8 & ")-" & Mid(SheetTitle(), InStr(SheetTitle(), "-") + 1), w.Text)
        ' The bars stand at 0..3 and the value axis reaches the tallest.
        Assert.Equal(3.0, w.Bar1.XValues(3))
        Assert.True(w.TChart1.Axes.Left.Maximum >= 40)
        w.Dispose()
        ' Without value labels the bars are still drawn.
        w = Bars(False, labels:=False)
        Assert.Equal({10.0, 20.0, 30.0, 40.0}, Values(w.Bar1))
        Assert.False(w.Bar1.Marks.Visible)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub MultipleBarsShowTheThreeColumns()
        Dim w = Bars(True)
        Assert.Equal({10.0, 20.0, 30.0, 40.0}, Values(w.Bar1))
        Assert.Equal({5.0, 15.0, 25.0, 35.0}, Values(w.Bar2))
        Assert.Equal({2.0, 4.0, 6.0, 8.0}, Values(w.Bar3))
        Assert.Equal({"Bar1", "Bar2", "Bar3"}, {w.Bar1.Title, w.Bar2.Title, w.Bar3.Title})
        ' Each series is a stack group of its own (BarGraph.2.Designer.vb), so the three bars of a
        ' sample stand side by side and the value axis reaches the tallest, 40.
        Assert.Equal({1, 2, 3}, {w.Bar1.StackGroup, w.Bar2.StackGroup, w.Bar3.StackGroup})
        Assert.True(w.TChart1.Axes.Left.Maximum >= 40)
        Assert.Equal("4", w.PointsToolStripLabel3.Text)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub LineChartsJoinTheSheetValues()
        Dim w = Lines(False)
        Assert.Equal({10.0, 20.0, 30.0, 40.0}, Values(w.Line1))
        Assert.Equal(0, w.Line2.Count + w.Line3.Count)
        Assert.Equal("4", w.PointsToolStripLabel3.Text)
        Assert.Equal("Line Chart(" & ArrayCount9 & ")-" & Mid(SheetTitle(), InStr(SheetTitle(), "-") + 1), w.Text)
        w.Dispose()
        w = Lines(True)
        Assert.Equal({10.0, 20.0, 30.0, 40.0}, Values(w.Line1))
        Assert.Equal({5.0, 15.0, 25.0, 35.0}, Values(w.Line2))
        Assert.Equal({2.0, 4.0, 6.0, 8.0}, Values(w.Line3))
        w.Dispose()
    End Sub

    ' Edit > Box Draw and a drag on the chart draw a box in the drawing pen; Edit > Undo Draw
    ' takes it away again.
    <Fact>
    Public Sub BoxesAreDrawnAndUndoneInTheThreeWindows()
        Dim bar = Bars(False)
        bar.BoxDraToolStripMenuItem.PerformClick()
        Drag(bar.TChart1, 200, 150, 300, 250)
        Assert.Equal(1, bar.DrawLine1.Lines.Count)
        Assert.Equal(255, CInt(bar.DrawLine1.Pen.Color.A))
        bar.UndoDrawToolStripMenuItem.PerformClick()
        Assert.Equal(0, bar.DrawLine1.Lines.Count)
        bar.Dispose()
        Dim line = Lines(False)
        line.BoxDraToolStripMenuItem.PerformClick()
        Drag(line.TChart1, 200, 150, 300, 250)
        Assert.Equal(1, line.DrawLine1.Lines.Count)
        Assert.Equal(255, CInt(line.DrawLine1.Pen.Color.A))
        line.UndoDrawToolStripMenuItem.PerformClick()
        Assert.Equal(0, line.DrawLine1.Lines.Count)
        line.Dispose()
        Dim w = Pie("1", "2", "3", "4")
        w.BoxDraToolStripMenuItem.PerformClick()
        Drag(w.TChart1, 200, 150, 300, 250)
        Assert.Equal(1, w.DrawLine1.Lines.Count)
        Assert.Equal(255, CInt(w.DrawLine1.Pen.Color.A))
        w.UndoDrawToolStripMenuItem.PerformClick()
        Assert.Equal(0, w.DrawLine1.Lines.Count)
        w.Dispose()
    End Sub

    ' Border Size > 5, Show Grid and Axes Label Format > 0.0 restyle the bar and line charts; in the
    ' pie window 3D Chart and Edit > Refresh keep the pie at its size.
    <Fact>
    Public Sub StyleMenusRestyleTheCharts()
        Dim bar = Bars(False)
        bar.ToolStripMenuItem9.PerformClick()
        bar.ShowGridToolStripMenuItem.PerformClick()
        bar.ToolStripMenuItem16.PerformClick()
        Assert.Equal({5, 5}, {bar.TChart1.Axes.Left.AxisPen.Width, bar.TChart1.Axes.Bottom.AxisPen.Width})
        Assert.True(bar.TChart1.Axes.Left.Grid.Visible)
        Assert.Equal("0.0", bar.TChart1.Axes.Left.Labels.ValueFormat)
        Assert.Equal({10.0, 20.0, 30.0, 40.0}, Values(bar.Bar1))
        ' Minor Ticks > True, then Tick Marks off: no tick of any kind is left on the value axis.
        bar.TrueToolStripMenuItem2.PerformClick()
        bar.TickMarksToolStripMenuItem.PerformClick()
        Assert.False(bar.TickMarksToolStripMenuItem.Checked)
        Assert.False(bar.TChart1.Axes.Left.Ticks.Visible Or bar.TChart1.Axes.Left.MinorTicks.Visible)
        bar.Dispose()
        Dim line = Lines(False)
        line.ToolStripMenuItem9.PerformClick()
        line.ShowGridToolStripMenuItem.PerformClick()
        line.ToolStripMenuItem18.PerformClick()
        Assert.Equal(5, line.TChart1.Axes.Left.AxisPen.Width)
        Assert.True(line.TChart1.Axes.Left.Grid.Visible)
        Assert.Equal("0.0", line.TChart1.Axes.Left.Labels.ValueFormat)
        line.Dispose()
        BordSize1 = 3
        Dim w = Pie("1", "2", "3", "4")
        Dim size As Size = w.TChart1.Size
        w.DChartToolStripMenuItem.PerformClick()
        Assert.True(w.TChart1.Aspect.View3D)
        w.ToolStripMenuItem13.PerformClick()
        Assert.Equal(size, w.TChart1.Size)
        Assert.True(size.Width > 100)
        w.Dispose()
    End Sub

    ' Options > Legends > Chart Legend shows the chart's legend; the pie names its slices (and its
    ' legend lines) after the samples.
    <Fact>
    Public Sub ChartLegendsNameTheSamples()
        Dim bar = Bars(False)
        bar.SampleToolStripMenuItem.PerformClick()
        Assert.True(bar.TChart1.Legend.Visible)
        Assert.Equal(Steema.TeeChart.LegendStyles.Values, bar.TChart1.Legend.LegendStyle)
        bar.Dispose()
        ' Three series are listed under the headings of their columns.
        bar = Bars(True)
        bar.SampleToolStripMenuItem.PerformClick()
        Assert.Equal({"Bar1", "Bar2", "Bar3"}, Enumerable.Range(0, 3).Select(Function(i) bar.TChart1.Legend.Items(i).Text).ToArray())
        bar.Dispose()
        Dim line = Lines(False)
        line.StandardToolStripMenuItem.PerformClick()
        Assert.True(line.TChart1.Legend.Visible)
        line.Dispose()
        Dim w = Pie(True, "1", "2", "3", "4")
        w.ChartLegendToolStripMenuItem.PerformClick()
        Assert.True(w.TChart1.Legend.Visible)
        Dim legendText As New Steema.TeeChart.GetLegendTextEventArgs With {.Index = 2}
        Raise(w, "TChart1_GetLegendText", w.TChart1, legendText)
        Assert.Equal("Rock3", legendText.Text)
        Dim mark As New Steema.TeeChart.Styles.GetSeriesMarkEventArgs With {.ValueIndex = 0}
        w.Pie1__GetSeriesMark(w.Pie1, mark)
        Assert.Equal("Rock1", mark.MarkText)
        Assert.True(w.Pie1.Marks.Visible)
        w.Dispose()
    End Sub

    ' With Options > Data Information Display on, the find box (bar, line) or a click on a slice
    ' (pie) marks the sample and names it in a callout.
    <Fact>
    Public Sub FindBoxAndCalloutShowTheSample()
        Dim bar = Bars(False)
        bar.ToolStripMenuItem10.PerformClick()
        Find(bar.ToolStripTextBox2, "2")
        Assert.Equal(System.Drawing.Color.Red.ToArgb(), bar.Bar1(1).Color.ToArgb())
        Assert.True(bar.Annotation1.Active)
        Assert.Contains("Sample #: S2", bar.Annotation1.Text)
        Find(bar.ToolStripTextBox2, "3")
        Assert.NotEqual(System.Drawing.Color.Red.ToArgb(), bar.Bar1(1).Color.ToArgb())
        bar.Dispose()
        Dim line = Lines(False)
        line.ToolStripMenuItem10.PerformClick()
        Find(line.ToolStripTextBox2, "4")
        Assert.Equal(System.Drawing.Color.Red.ToArgb(), line.Line1(3).Color.ToArgb())
        Assert.Contains("Sample #: S4", line.Annotation1.Text)
        line.Dispose()
        Dim w = Pie("1", "2", "3", "4")
        w.ToolStripMenuItem10.PerformClick()
        Raise(w, "TChart1_ClickSeries", w.TChart1, w.Pie1, 1, New MouseEventArgs(MouseButtons.Left, 1, 300, 300, 0))
        Dim callout = Tools(w.TChart1).OfType(Of Steema.TeeChart.Tools.Annotation)().Single(Function(t) t.Active)
        Assert.Contains("Value: 20.000", callout.Text)
        Assert.Contains("Sample: Rock2", callout.Text)
        w.Dispose()
    End Sub

    ' Edit > Refresh lays the chart out at the size Options > Chart Size... offers (Xplotsize,
    ' Yplotsize in cm), which starts as the size the window gave the chart.
    <Fact>
    Public Sub RefreshKeepsTheChartSize()
        Dim dpi As Single = Graphics.FromHwnd(IntPtr.Zero).DpiX
        Dim bar = Bars(False)
        bar.ToolStripMenuItem14.PerformClick()
        Assert.True(bar.TChart1.Width > 100 And bar.TChart1.Height > 100)
        Assert.Equal(bar.TChart1.Height / dpi * 2.54, Yplotsize, 1)
        bar.Dispose()
        Dim line = Lines(False)
        line.ToolStripMenuItem16.PerformClick()
        Assert.True(line.TChart1.Width > 100 And line.TChart1.Height > 100)
        Assert.Equal(line.TChart1.Height / dpi * 2.54, Yplotsize, 1)
        line.Dispose()
        Dim w = Pie("1", "2", "3", "4")
        w.ToolStripMenuItem13.PerformClick()
        Assert.True(w.TChart1.Width > 100 And w.TChart1.Height > 100)
        Assert.Equal(w.TChart1.Width / dpi * 2.54, Xplotsize, 1)
        w.Dispose()
    End Sub

    ' Edit > Copy Diagram puts the chart on the clipboard as a picture.
    <Fact>
    Public Sub CopyDiagramPutsTheChartOnTheClipboard()
        Dim w = Pie("1", "2", "3", "4")
        Clipboard.SetText("before")
        w.CopyDiagramToolStripMenuItem.PerformClick()
        Assert.True(Clipboard.ContainsImage())
        w.Dispose()
        Dim bar = Bars(True)
        Clipboard.SetText("before")
        bar.CopyDiagramToolStripMenuItem.PerformClick()
        Assert.True(Clipboard.ContainsImage())
        bar.Dispose()
    End Sub

End Class
