Imports ZaldeTo

' The spider window (Spider): Plot > Spider Plot opens SpiderOpt, whose Plot button reads the sheet
' and shows the chosen elements along X, one line per sample, each value divided by the chosen
' normaliser on a log Y axis; the window's menus annotate, style, size and inspect the diagram.
Public Class SpiderPlotTests

    Public Sub New()
        SampleCol = 1 : NameCol = 2 : SymbolCol = 3 : ColorCol = 4
        AutoSymbol = False : AutoColor = False
    End Sub

    ' Plot > Spider Plot: the normaliser (list index), the elements ticked (in the list's order) and
    ' Plot; returns the new window.
    Private Shared Function Plot(norm As Integer, ParamArray elements() As String) As Spider
        Dim before As Integer = ArrayCount5
        MainWindow.SpiderPlotToolStripMenuItem.PerformClick()
        Dim d = ZaldeTo.My.MyProject.Forms.SpiderOpt
        d.ComboBox1.SelectedIndex = norm
        For k As Integer = 0 To d.CheckedListBox1.Items.Count - 1
            d.CheckedListBox1.SetItemChecked(k, elements.Contains(CStr(d.CheckedListBox1.Items(k))))
        Next
        d.TextBox1.Text = "Spider test"
        d.OK_Button.PerformClick()
        Assert.Equal(before + 1, ArrayCount5)
        Return SpiderPLot(ArrayCount5)
    End Function

    Private Shared Function YValues(w As Spider) As Double()
        Return Enumerable.Range(0, w.Points1.Count).Select(Function(i) Math.Round(w.Points1.YValues(i), 4)).ToArray()
    End Function

    ' The segments of the sample lines, as (x1, y1, x2, y2) rounded.
    Private Shared Function Segments(w As Spider) As List(Of Double())
        Dim list As New List(Of Double())
        For i As Integer = 0 To w.DrawLine3.Lines.Count - 1
            Dim l = w.DrawLine3.Lines(i)
            list.Add({Math.Round(l.StartPos.X, 3), Math.Round(l.StartPos.Y, 3), Math.Round(l.EndPos.X, 3), Math.Round(l.EndPos.Y, 3)})
        Next
        Return list
    End Function

    <Fact>
    Public Sub SpiderPlotDividesEachSampleByMorbOnALogAxis()
        ' Sr 240 / 120 = 2; K = K2O 1.0 * 0.83016 * 10000 = 8301.6 ppm / 1245 = 6.668; Rb 10 / 2 = 5.
        ' Second sample: Sr 60 / 120 = 0.5, K2O 0.5 -> 3.334, Rb 4 / 2 = 2.
        RockSheet(Sample("TR-1", 40, 240, 14, 1.0, 38, 10), Sample("TR-2", 40, 60, 14, 0.5, 38, 4))
        Dim w = Plot(0, "Sr", "K", "Rb")
        Assert.Equal({2.0, 6.668, 5.0, 0.5, 3.334, 2.0}, YValues(w))
        ' Three elements spread over 0..10: x = 2.5, 5, 7.5 for each sample.
        Assert.Equal({2.5, 5.0, 7.5, 2.5, 5.0, 7.5}, Enumerable.Range(0, 6).Select(Function(i) Math.Round(w.Points1.XValues(i), 3)).ToArray())
        ' One line per sample: Sr-K and K-Rb, in the sample's colour.
        Assert.Equal(4, Segments(w).Count)
        Assert.Contains(Segments(w), Function(s) s.SequenceEqual({5.0, 6.668, 7.5, 5.0}))
        Assert.Contains(Segments(w), Function(s) s.SequenceEqual({2.5, 0.5, 5.0, 3.334}))
        Assert.True(w.TChart1.Axes.Left.Logarithmic)
        Assert.Equal({0.1, 1000.0}, {Math.Round(w.TChart1.Axes.Left.Minimum, 3), w.TChart1.Axes.Left.Maximum})
        Assert.Equal("2", w.PointsToolStripLabel3.Text)
        Assert.StartsWith("Spider Plot(" & ArrayCount5 & ")-", w.Text)
        Assert.Equal("Spider test", w.TChart1.Header.Text)
        ' Set Title with a bold font: the header takes the title and the bold.
        w.FontDialog1.Font = New Font(FontFamily.GenericSansSerif, 12, FontStyle.Bold)
        Answering("OK|OK", Sub() w.SetTitleToolStripMenuItem.PerformClick(), Sub(d) CType(d, SetTitle).TextBox1.Text = "Bold title")
        Assert.Equal("Bold title", w.TChart1.Header.Text)
        Assert.True(w.TChart1.Header.Font.Bold)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub EachNormaliserDividesByItsOwnValues()
        ' La 3.1 / 0.31 = 10 (chondrite); K2O 1.0 / 0.4 = 2.5 and Rb 8 / 4 = 2 (ocean ridge granite);
        ' Rb 6.35 / 0.635 = 10 and La 6.87 / 0.687 = 10 (primitive mantle).
        RockSheet(Sample("S1", 71, 3.1, 14, 1.0, 38, 8))
        Dim w = Plot(1, "La")
        Assert.Equal({10.0}, YValues(w))
        w.Dispose()
        w = Plot(2, "K2O", "Rb")
        Assert.Equal({2.5, 2.0}, YValues(w))
        w.Dispose()
        RockSheet(Sample("S2", 38, 6.35, 71, 6.87))
        w = Plot(3, "Rb", "La")
        Assert.Equal({10.0, 10.0}, YValues(w))
        w.Dispose()
        ' A file of elements and their values (first line skipped, then name / value pairs): Rb 10 / 2.5
        ' = 4, Sr 300 / 150 = 2.
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, "My reference" & vbCrLf & "Rb" & vbCrLf & "2.5" & vbCrLf & "Sr" & vbCrLf & "150" & vbCrLf)
        RockSheet(Sample("S3", 38, 10, 40, 300))
        MainWindow.SpiderPlotToolStripMenuItem.PerformClick()
        Dim d = ZaldeTo.My.MyProject.Forms.SpiderOpt
        d.CheckBox1.Checked = True
        d.TextBox2.Text = file
        d.OK_Button.PerformClick()
        w = SpiderPLot(ArrayCount5)
        Assert.Equal({4.0, 2.0}, YValues(w))
        Assert.Equal("File", SpiderNorm1)
        w.Dispose()
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub ZeroValuesStayOffTheLinesAndTheRangeBoundsTheLines()
        ' Rb 10 -> 5, Ba missing -> 0, Th 0.4 / 0.2 = 2: the zero is a transparent point and the line
        ' bridges it from Rb to Th. Second sample: Rb 4000 -> 2000, above the axis maximum of 1000, so
        ' nothing joins it; Ba 40 -> 2 and Th 1 -> 5 are joined.
        RockSheet(Sample("Z1", 38, 10, 74, 0.4), Sample("Z2", 38, 4000, 41, 40, 74, 1))
        Dim w = Plot(0, "Rb", "Ba", "Th")
        Assert.Equal({5.0, 0.0, 2.0, 2000.0, 2.0, 5.0}, YValues(w))
        Assert.Equal(System.Drawing.Color.Transparent.ToArgb(), w.Points1.Item(1).Color.ToArgb())
        Dim segs = Segments(w).Where(Function(s) s(0) <> s(2)).ToList()
        Assert.Equal(2, segs.Count)
        Assert.Contains(segs, Function(s) s.SequenceEqual({2.5, 5.0, 7.5, 2.0}))
        Assert.Contains(segs, Function(s) s.SequenceEqual({5.0, 2.0, 7.5, 5.0}))
        Assert.DoesNotContain(Segments(w), Function(s) s(1) = 0 Or s(3) = 0 Or s(1) = 2000 Or s(3) = 2000)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub AnnotationsAreDrawnWithTheMouseAndUndone()
        RockSheet(Sample("TR-1", 38, 10, 40, 240))
        Dim w = Plot(0, "Sr", "Rb")
        ' Edit > Box Draw, a drag draws a box; Edit > Ellipse Draw another; Undo Draw removes the last.
        w.BoxDraToolStripMenuItem.PerformClick()
        Drag(w.TChart1, 100, 100, 160, 150)
        Assert.Equal(1, w.DrawLine1.Lines.Count)
        Assert.Equal(Steema.TeeChart.Tools.DrawLineStyle.Rectangle, w.DrawLine1.Style)
        w.ToolStripMenuItem3.PerformClick()
        Drag(w.TChart1, 200, 120, 260, 170)
        Assert.Equal(2, w.DrawLine1.Lines.Count)
        Assert.True(w.UndoDrawToolStripMenuItem.Enabled)
        w.UndoDrawToolStripMenuItem.PerformClick()
        Assert.Equal(1, w.DrawLine1.Lines.Count)
        Assert.False(w.UndoDrawToolStripMenuItem.Enabled)
        ' Edit > Line Draw, then Undo Draw removes that line.
        w.LineDrawToolStripMenuItem.PerformClick()
        Drag(w.TChart1, 120, 200, 220, 240)
        Assert.Equal(2, w.DrawLine1.Lines.Count)
        w.UndoDrawToolStripMenuItem.PerformClick()
        Assert.Equal(1, w.DrawLine1.Lines.Count)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub StyleMenusRestyleTheChartAndKeepTheValues()
        ' The symbol size and fill Options > Symbol Descriptions... leaves are the ones drawn.
        Dim size As Single = SymbSize1, solid As Boolean = SymbolSolid
        SymbSize1 = 24 : SymbolSolid = False
        RockSheet(Sample("TR-1", 38, 10, 40, 240))
        Dim w = Plot(0, "Sr", "Rb")
        SymbSize1 = size : SymbolSolid = solid
        Assert.Equal(6, w.Points1.Pointer.HorizSize)
        Assert.False(w.Points1.Pointer.Brush.Visible)
        Assert.True(w.Points1.Pointer.Visible)
        w.ToolStripMenuItem9.PerformClick()          ' Border Size > 5 redraws the plot
        Assert.Equal(5, w.TChart1.Axes.Bottom.AxisPen.Width)
        Assert.Equal({2.0, 5.0}, YValues(w))         ' normalised once, not again on the redraw
        w.ToolStripMenuItem5.PerformClick()          ' Border Size > 1
        Assert.Equal(1, w.TChart1.Axes.Left.AxisPen.Width)
        Assert.True(w.ToolStripMenuItem5.Checked And Not w.ToolStripMenuItem9.Checked)
        w.ToolStripMenuItem17.PerformClick()         ' Axes Label Format > 0.0
        Assert.Equal("0.0", w.TChart1.Axes.Left.Labels.ValueFormat)
        Assert.False(w.TChart1.Axes.Left.Grid.Visible)
        w.ShowGridToolStripMenuItem.PerformClick()
        Assert.True(w.TChart1.Axes.Left.Grid.Visible)
        w.TickMarksToolStripMenuItem.PerformClick()
        Assert.False(w.TChart1.Axes.Left.Labels.Visible)
        w.DChartToolStripMenuItem.PerformClick()
        Assert.True(w.TChart1.Aspect.View3D)
        w.FalseToolStripMenuItem.PerformClick()      ' Zoom > False
        Assert.Equal(Steema.TeeChart.ZoomDirections.None, w.TChart1.Zoom.Direction)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub LegendsListTheSamples()
        RockSheet(Sample("TR-1", 38, 10), Sample("TR-2", 38, 20))
        Dim w = Plot(0, "Rb")
        w.SampleToolStripMenuItem.PerformClick()
        Dim legend As String = ZaldeTo.My.MyProject.Forms.SymbLeg1.RichTextBoxPrintCtrl1.Text
        Assert.Contains("Symbol Legend", legend)
        Assert.Contains("TR-2", legend)
        w.RocknameToolStripMenuItem.PerformClick()
        Assert.Contains("rock TR-1", ZaldeTo.My.MyProject.Forms.SymbLeg1.RichTextBoxPrintCtrl1.Text)
        ZaldeTo.My.MyProject.Forms.SymbLeg1.Close()
        w.Dispose()
    End Sub

    <Fact>
    Public Sub CopyDiagramPutsTheChartOnTheClipboard()
        RockSheet(Sample("TR-1", 38, 10, 40, 240))
        Dim w = Plot(0, "Sr", "Rb")
        Clipboard.SetText("before")
        w.CopyDiagramToolStripMenuItem.PerformClick()
        Assert.True(Clipboard.ContainsImage())
        w.Dispose()
    End Sub

    <Fact>
    Public Sub RefreshAndResizeFitTheChartToTheWindow()
        RockSheet(Sample("TR-1", 38, 10, 40, 240))
        Dim w = Plot(0, "Sr", "Rb")
        Assert.True(w.TChart1.Width > 100 And w.TChart1.Height > 100)
        ' Edit > Refresh lays the chart out to fill the window below the menu and tool strips, and
        ' so does a new window size.
        Dim fill = Function() New Size(w.Width, w.ClientSize.Height - w.ToolStrip1.Height - w.MenuStrip1.Height)
        w.ToolStripMenuItem15.PerformClick()
        Assert.Equal(fill(), w.TChart1.Size)
        w.Size = New Size(w.Width + 40, w.Height + 30)
        Assert.Equal(fill(), w.TChart1.Size)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub DataInformationDisplayNamesTheClickedSample()
        RockSheet(Sample("TR-1", 38, 10, 40, 240), Sample("TR-2", 38, 20, 40, 120))
        Dim w = Plot(0, "Sr", "Rb")
        w.ToolStripMenuItem10.PerformClick()         ' Options > Data Information Display
        Assert.True(w.ToolStripMenuItem10.Checked)
        ' Point 3 (index 2) is TR-2's Sr.
        Mouse(w.TChart1, "Down", w.Points1.CalcXPos(2), w.Points1.CalcYPos(2))
        Mouse(w.TChart1, "Up", w.Points1.CalcXPos(2), w.Points1.CalcYPos(2))
        Dim texts As New List(Of String)
        Try
            Do
                Dim t = w.TChart1.Tools(texts.Count)
                texts.Add(If(TypeOf t Is Steema.TeeChart.Tools.Annotation AndAlso t.Active, CType(t, Steema.TeeChart.Tools.Annotation).Text, ""))
            Loop
        Catch ex As ArgumentOutOfRangeException
        End Try
        Assert.Contains(texts, Function(t) t.Contains("Point Group: 2") And t.Contains("Sample #: TR-2"))
        w.Dispose()
    End Sub
End Class
