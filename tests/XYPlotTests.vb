Imports ZaldeTo

' The XY graph window (XYGraph1): Plot > Classification Plot / Discrimination Plot (TAS, R1-R2,
' Winchester-Floyd, Pearce, Pearce-Cann), Plot > XY Plot and Plot > Log Plot put the sheet's
' samples on the chart; the window's menus annotate, style, size and inspect the diagram.
Public Class XYPlotTests

    Public Sub New()
        ' The column settings live in the shared registry; the diagrams read the whole-rock layout.
        SampleCol = 1 : NameCol = 2 : SymbolCol = 3 : ColorCol = 4
        XCol = 5 : YCol = 6 : ZCol = 7 : Z2Col = 8
        AutoSymbol = False : AutoColor = False
        Fieldlines1 = -1 : DefaultColor = 0
        ' The stored Field Labels choice (Options > Field Labels keeps it) starts off.
        DisplayLabels1 = 0
    End Sub

    ' Picks the diagram in the dialog the menu item opens and presses Plot; returns the new window.
    Private Shared Function Plot(item As ToolStripMenuItem, diagram As String) As XYGraph1
        Dim before As Integer = ArrayCount3
        item.PerformClick()
        If item Is MainWindow.ClassificationPlotToolStripMenuItem Then
            ZaldeTo.My.MyProject.Forms.ClassOpt.ComboBox1.SelectedItem = diagram
            ZaldeTo.My.MyProject.Forms.ClassOpt.OK_Button.PerformClick()
        Else
            ZaldeTo.My.MyProject.Forms.DiscrimOpt.ComboBox1.SelectedItem = diagram
            ZaldeTo.My.MyProject.Forms.DiscrimOpt.OK_Button.PerformClick()
        End If
        Assert.Equal(before + 1, ArrayCount3)
        Return XYPlot(ArrayCount3)
    End Function

    Private Shared Function Points(w As XYGraph1) As List(Of Double())
        Dim list As New List(Of Double())
        For i As Integer = 0 To w.Points1.Count - 1
            list.Add({Math.Round(w.Points1.XValues(i), 3), Math.Round(w.Points1.YValues(i), 3)})
        Next
        Return list
    End Function

    ' Texts of the labels (rectangle tools) showing on the chart.
    Private Shared Function Labels(w As XYGraph1) As List(Of String)
        Return Tools(w.TChart1).OfType(Of Steema.TeeChart.Tools.RectangleTool)().Where(Function(t) t.Active).Select(Function(t) t.Text).ToList()
    End Function

    Private Shared Function HasSegment(w As XYGraph1, x1 As Double, y1 As Double, x2 As Double, y2 As Double) As Boolean
        For i As Integer = 0 To w.DrawLine2.Lines.Count - 1
            Dim l = w.DrawLine2.Lines(i)
            If Math.Abs(l.StartPos.X - x1) < 0.01 AndAlso Math.Abs(l.StartPos.Y - y1) < 0.01 AndAlso
               Math.Abs(l.EndPos.X - x2) < 0.01 AndAlso Math.Abs(l.EndPos.Y - y2) < 0.01 Then Return True
        Next
        Return False
    End Function

    Private Shared Function LineSheetPlot() As XYGraph1
        SheetWith("Sample #" & vbTab & "Rockname" & vbTab & "Symbol" & vbTab & "Color" & vbTab & "X" & vbTab & "Y",
                  "S1" & vbTab & "a" & vbTab & "1" & vbTab & "1" & vbTab & "1" & vbTab & "3",
                  "S2" & vbTab & "b" & vbTab & "2" & vbTab & "2" & vbTab & "2" & vbTab & "5",
                  "S3" & vbTab & "c" & vbTab & "3" & vbTab & "3" & vbTab & "3" & vbTab & "7",
                  "S4" & vbTab & "d" & vbTab & "4" & vbTab & "4" & vbTab & "4" & vbTab & "9",
                  "S5" & vbTab & "e" & vbTab & "5" & vbTab & "5" & vbTab & "5" & vbTab & "11")
        MainWindow.XYPlotToolStripMenuItem.PerformClick()
        Dim dialog = ZaldeTo.My.MyProject.Forms.XYOpt
        dialog.ComboBox1.SelectedIndex = 5
        dialog.ComboBox2.SelectedIndex = 6
        dialog.TextBox1.Text = "Line test"
        dialog.OK_Button.PerformClick()
        Return XYPlot(ArrayCount3)
    End Function

    <Fact>
    Public Sub TasPutsTheBasaltInTheBasaltFieldWithItsLinesAndLabels()
        ' SiO2 49.2, Na2O 2.4 + K2O 1.0 = 3.4.
        RockSheet(Sample("TR-1", 5, 49.2, 13, 2.4, 14, 1.0))
        Dim w = Plot(MainWindow.ClassificationPlotToolStripMenuItem, "TAS-Le Bas, 1986")
        Assert.Equal({49.2, 3.4}, Points(w).Single())
        Assert.Equal("1", w.PointsToolStripLabel3.Text)
        Assert.StartsWith("TAS-Le Bas, 1986(" & ArrayCount3 & ")-", w.Text)
        ' The point's pixel lies where the axes put 49.2 and 3.4 (linear between the axis ends).
        Dim b = w.TChart1.Axes.Bottom, l = w.TChart1.Axes.Left
        Dim bx0 As Double = b.CalcXPosValue(b.Minimum), bx1 As Double = b.CalcXPosValue(b.Maximum)
        Dim ly0 As Double = l.CalcYPosValue(l.Minimum), ly1 As Double = l.CalcYPosValue(l.Maximum)
        Assert.InRange(w.Points1.CalcXPos(0), bx0 + (49.2 - b.Minimum) / (b.Maximum - b.Minimum) * (bx1 - bx0) - 1, bx0 + (49.2 - b.Minimum) / (b.Maximum - b.Minimum) * (bx1 - bx0) + 1)
        Assert.InRange(w.Points1.CalcYPos(0), ly0 + (3.4 - l.Minimum) / (l.Maximum - l.Minimum) * (ly1 - ly0) - 1, ly0 + (3.4 - l.Minimum) / (l.Maximum - l.Minimum) * (ly1 - ly0) + 1)
        ' The basalt field (G) runs from SiO2 45 to 52 below Na2O+K2O 5: the point lies inside.
        Assert.True(HasSegment(w, 45, 0, 45, 3) AndAlso HasSegment(w, 52, 0, 52, 5) AndAlso HasSegment(w, 52, 5, 45, 5))
        Assert.Equal({"G.", "Basalt"}, {w.DataGridView2.Rows(7).Cells(0).Value, w.DataGridView2.Rows(7).Cells(1).Value})
        Assert.Empty(Labels(w))
        ' Options > Field Labels puts the field letters on the chart.
        w.FieldLabelsToolStripMenuItem.PerformClick()
        Assert.Equal(15, Labels(w).Count)
        Assert.Contains("G.", Labels(w))
        w.Dispose()
        ' The next diagram opens with the field labels the stored choice now asks for.
        w = Plot(MainWindow.ClassificationPlotToolStripMenuItem, "TAS-Le Bas, 1986")
        Assert.True(w.FieldLabelsToolStripMenuItem.Checked)
        Assert.Equal(15, Labels(w).Count)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub SamplesMissingAValueAreLeftOff()
        ' The second sample has no SiO2, so it lies outside the TAS diagram.
        RockSheet(Sample("TR-1", 5, 57.0, 13, 3.0, 14, 1.5), Sample("TR-2", 13, 3.0, 14, 1.0))
        Dim w = Plot(MainWindow.ClassificationPlotToolStripMenuItem, "TAS-Middlemost, 1994")
        Assert.Equal({57.0, 4.5}, Points(w).Single())
        Assert.Equal("1", w.PointsToolStripLabel3.Text)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub WinchesterFloydDiagramsPlotTheRatios()
        ' Nb 10 / Y 25 = 0.4; Zr 200 / TiO2 2 * 0.0001 = 0.01; SiO2 50.
        RockSheet(Sample("W1", 5, 50, 6, 2, 42, 25, 43, 200, 46, 10))
        Dim w = Plot(MainWindow.ClassificationPlotToolStripMenuItem, "Nb/Y-Zr/TiO2-Winchester and Floyd 1977")
        Assert.Equal({0.4, 0.01}, Points(w).Single())
        Assert.True(w.TChart1.Axes.Bottom.Logarithmic And w.TChart1.Axes.Left.Logarithmic)
        Assert.True(w.DrawLine2.Lines.Count > 0)
        w.Dispose()
        w = Plot(MainWindow.ClassificationPlotToolStripMenuItem, "Zr/TiO2-SiO2, Winchester and Floyd 1977")
        Assert.Equal({0.01, 50.0}, Points(w).Single())
        w.Dispose()
    End Sub

    <Fact>
    Public Sub PearceGraniteDiagramsReadYbFromItsOwnColumn()
        ' Y 30, Nb 10, Rb 50, Ta 1.2, Yb 3 (column 87); Dy (column 83) holds 9 to show a wrong read.
        RockSheet(Sample("G1", 38, 50, 42, 30, 46, 10, 47, 1.2, 83, 9, 87, 3))
        Dim w = Plot(MainWindow.DiscriminationPlotToolStripMenuItem, "Y+Nb vs Rb, Pearce et al, 1984")
        Assert.Equal({40.0, 50.0}, Points(w).Single())
        Assert.True(w.DrawLine2.Lines.Count > 0)
        w.Dispose()
        w = Plot(MainWindow.DiscriminationPlotToolStripMenuItem, "Ta+Yb vs Rb, Pearce et al, 1984")
        Assert.Equal({4.2, 50.0}, Points(w).Single())
        w.Dispose()
        w = Plot(MainWindow.DiscriminationPlotToolStripMenuItem, "Yb vs Ta, Pearce et al, 1984")
        Assert.Equal({3.0, 1.2}, Points(w).Single())
        w.Dispose()
    End Sub

    <Fact>
    Public Sub PearceCannAndR1R2DiagramsPlotTheirCoordinates()
        ' Ti = TiO2 1.5 * 0.59951 * 10000 = 8992.6 ppm against Zr 120.
        RockSheet(Sample("B1", 6, 1.5, 43, 120))
        Dim w = Plot(MainWindow.DiscriminationPlotToolStripMenuItem, "Ti/Zr, PearceCann, 1973")
        Assert.Equal({120.0, 8992.626}, Points(w).Single())
        w.Dispose()
        ' SiO2 45.06375 = 750 mmol Si, CaO 28.0395 = 500 mmol Ca: R1 = 4 * 750, R2 = 6 * 500.
        RockSheet(Sample("R1", 5, 45.06375, 12, 28.0395))
        w = Plot(MainWindow.ClassificationPlotToolStripMenuItem, "R1/R2, Batchelor and Bowden, 1985")
        Dim p = Points(w).Single()
        Assert.InRange(p(0), 2999.5, 3000.5)
        Assert.InRange(p(1), 2999.5, 3000.5)
        w.FieldLabelsToolStripMenuItem.PerformClick()
        Assert.Equal(6, Labels(w).Count)
        Assert.Contains("6.", Labels(w))
        w.Dispose()
    End Sub

    <Fact>
    Public Sub XYPlotPutsThePointsOnTheLine()
        Dim w = LineSheetPlot()
        Dim pts = Points(w)
        Assert.Equal(5, pts.Count)
        For Each p In pts
            Assert.Equal(2 * p(0) + 1, p(1))
        Next
        Assert.Equal("5", w.PointsToolStripLabel3.Text)
        Assert.Equal("Line test", w.TChart1.Header.Text)
        Assert.Equal({"X", "Y"}, {w.TChart1.Axes.Bottom.Title.Text, w.TChart1.Axes.Left.Title.Text})
        w.Dispose()
    End Sub

    <Fact>
    Public Sub AnXYTemplateDrawsALineThroughThePointsOfEachTitle()
        Dim template = Path.Combine(Path.GetTempPath(), "xy-" & Guid.NewGuid().ToString("N") & ".wrt")
        File.WriteAllLines(template, {"1,Boundary,3,0", "5,Boundary,11,0", "1,Second,9,0", "3,Second,8,0", "5,Second,4,0"})
        Dim w = LineSheetPlot()
        ' File > Open Template...: the file's name typed into the open dialog's name box.
        Answering("Open", Sub() w.OpenTemplateToolStripMenuItem.PerformClick(),
                  Sub(d) AllControls(d).OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).
                      OrderBy(Function(c) d.PointToClient(c.PointToScreen(Point.Empty)).Y).Reverse().ElementAt(1).Text = template)
        File.Delete(template)
        ' Boundary is one segment, Second two joined at (3, 8).
        Dim segments = Enumerable.Range(0, w.DrawLine5.Lines.Count).Select(Function(i) w.DrawLine5.Lines(i)).
            Select(Function(l) {l.StartPos.X, l.StartPos.Y, l.EndPos.X, l.EndPos.Y}).ToArray()
        Assert.Equal({New Double() {1, 3, 5, 11}, New Double() {1, 9, 3, 8}, New Double() {3, 8, 5, 4}}, segments)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub LogPlotsLeaveOutValuesAtOrBelowZero()
        SheetWith("Sample #" & vbTab & "Rockname" & vbTab & "Symbol" & vbTab & "Color" & vbTab & "X" & vbTab & "Y",
                  "S1" & vbTab & "a" & vbTab & "1" & vbTab & "1" & vbTab & "1" & vbTab & "10",
                  "S2" & vbTab & "a" & vbTab & "2" & vbTab & "2" & vbTab & "10" & vbTab & "100",
                  "S3" & vbTab & "a" & vbTab & "3" & vbTab & "3" & vbTab & "0" & vbTab & "5",
                  "S4" & vbTab & "a" & vbTab & "4" & vbTab & "4" & vbTab & "-2" & vbTab & "9",
                  "S5" & vbTab & "a" & vbTab & "5" & vbTab & "5" & vbTab & "100" & vbTab & "1000")
        ' Log-log: the samples with X 0 and -2 are off both log axes.
        MainWindow.LogPlotToolStripMenuItem.PerformClick()
        ZaldeTo.My.MyProject.Forms.LogOpt.ComboBox1.SelectedIndex = 5
        ZaldeTo.My.MyProject.Forms.LogOpt.ComboBox2.SelectedIndex = 6
        ZaldeTo.My.MyProject.Forms.LogOpt.OK_Button.PerformClick()
        Dim w As XYGraph1 = XYPlot(ArrayCount3)
        Assert.Equal({"LogLog", "3"}, {GraphType, w.PointsToolStripLabel3.Text})
        Assert.Equal({1.0, 10.0, 100.0}, Points(w).Select(Function(p) p(0)).ToArray())
        Assert.True(w.TChart1.Axes.Bottom.Logarithmic And w.TChart1.Axes.Left.Logarithmic)
        w.Dispose()
        ' Log Y, linear X: every Y is above 0, so all five samples stay.
        MainWindow.LogPlotToolStripMenuItem.PerformClick()
        ZaldeTo.My.MyProject.Forms.LogOpt.ComboBox1.SelectedIndex = 5
        ZaldeTo.My.MyProject.Forms.LogOpt.ComboBox2.SelectedIndex = 6
        ZaldeTo.My.MyProject.Forms.LogOpt.RadioButton4.Checked = True
        ZaldeTo.My.MyProject.Forms.LogOpt.OK_Button.PerformClick()
        w = XYPlot(ArrayCount3)
        Assert.Equal(5, w.Points1.Count)
        Assert.False(w.TChart1.Axes.Bottom.Logarithmic)
        Assert.True(w.TChart1.Axes.Left.Logarithmic)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub AnnotationsAreDrawnWithTheMouseAndUndone()
        Dim w = LineSheetPlot()
        w.Show()
        ' Edit > Box Draw, then a drag on the chart draws a box; Edit > Undo Draw removes it.
        w.BoxDraToolStripMenuItem.PerformClick()
        Drag(w.TChart1, 100, 100, 160, 150)
        Assert.Equal(1, w.DrawLine1.Lines.Count)
        Assert.Equal(Steema.TeeChart.Tools.DrawLineStyle.Rectangle, w.DrawLine1.Style)
        Assert.True(w.UndoDrawToolStripMenuItem.Enabled)
        w.UndoDrawToolStripMenuItem.PerformClick()
        Assert.Equal(0, w.DrawLine1.Lines.Count)
        ' Edit > Line Draw in the colour the drawing pen holds (black).
        w.LineDrawToolStripMenuItem.PerformClick()
        Drag(w.TChart1, 120, 200, 220, 240)
        Assert.Equal(1, w.DrawLine1.Lines.Count)
        Assert.Equal(System.Drawing.Color.Black.ToArgb(), w.DrawLine1.Pen.Color.ToArgb())
        ' The symbol chooser (Edit > Symbol...) hands on its glyph and font.
        Dim chooser = ZaldeTo.My.MyProject.Forms.Font2
        chooser.Show()
        chooser.ComboBox1.SelectedItem = "+"
        chooser.OK_Button.PerformClick()
        Assert.Equal({"+", "0"}, {SelSymbol, CStr(Cancel1)})
        Assert.NotNull(NewSymbolFont)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub StyleMenusRestyleTheChart()
        RockSheet(Sample("TR-1", 5, 49.2, 13, 2.4, 14, 1.0))
        Dim w = Plot(MainWindow.ClassificationPlotToolStripMenuItem, "TAS-Le Bas, 1986")
        w.ToolStripMenuItem9.PerformClick()          ' Border Size > 5
        Assert.Equal(5, w.TChart1.Axes.Bottom.AxisPen.Width)
        Assert.True(w.ToolStripMenuItem9.Checked And Not w.ToolStripMenuItem7.Checked)
        w.ToolStripMenuItem7.PerformClick()          ' Border Size > 3
        Assert.Equal(3, w.TChart1.Axes.Left.AxisPen.Width)
        w.ToolStripMenuItem19.PerformClick()         ' Axes Label Format > 0.0
        Assert.Equal("0.0", w.TChart1.Axes.Bottom.Labels.ValueFormat)
        w.TrueToolStripMenuItem3.PerformClick()      ' Minor Ticks > True
        DefaultColor = RGB(0, 0, 255)                ' as Edit > Diagram Color... leaves it
        w.ShowGridToolStripMenuItem.PerformClick()   ' redraws the chart with the TAS grid
        Assert.True(w.TChart1.Axes.Bottom.MinorTicks.Visible)
        Assert.Equal(11 + 12, w.DrawLine4.Lines.Count)
        Assert.Equal(System.Drawing.Color.Blue.ToArgb(), w.TChart1.Axes.Left.AxisPen.Color.ToArgb())
        Assert.Equal(System.Drawing.Color.Blue.ToArgb(), w.DrawLine2.Pen.Color.ToArgb())
        ' Edit > Diagram Color..., then Cancel: the colour stays.
        Answering("Cancel", Sub() w.DiagramColorToolStripMenuItem.PerformClick())
        Assert.Equal(RGB(0, 0, 255), DefaultColor)
        DefaultColor = 0
        w.TickMarksToolStripMenuItem.PerformClick()
        Assert.False(w.TChart1.Axes.Left.Labels.Visible)
        w.FieldsToolStripMenuItem.PerformClick()
        Assert.Equal(0, w.DrawLine2.Lines.Count)
        w.FieldsToolStripMenuItem.PerformClick()
        Assert.True(w.DrawLine2.Lines.Count > 0)
        w.DChartToolStripMenuItem.PerformClick()
        Assert.True(w.TChart1.Aspect.View3D)
        w.TrueToolStripMenuItem.PerformClick()       ' Zoom > True
        Assert.Equal(Steema.TeeChart.ZoomDirections.Both, w.TChart1.Zoom.Direction)
        ' Edit > Set Title... and Number of Ticks... hand back what their callers read.
        Title11 = "Old"
        ZaldeTo.My.MyProject.Forms.SetTitle.Show()
        ZaldeTo.My.MyProject.Forms.SetTitle.TextBox1.Text = "Basalts"
        ZaldeTo.My.MyProject.Forms.SetTitle.OK_Button.PerformClick()
        Assert.Equal("Basalts", Title11)
        ZaldeTo.My.MyProject.Forms.SetTicks1.Show()
        ZaldeTo.My.MyProject.Forms.SetTicks1.NumericUpDown1.Value = 4
        ZaldeTo.My.MyProject.Forms.SetTicks1.OK_Button.PerformClick()
        Assert.Equal(4, NumTicks1)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub LegendsListTheSamplesAndTheFields()
        RockSheet(Sample("TR-1", 5, 49.2, 13, 2.4, 14, 1.0), Sample("TR-2", 5, 59.5, 13, 3.5, 14, 1.5))
        Dim w = Plot(MainWindow.ClassificationPlotToolStripMenuItem, "TAS-Le Bas, 1986")
        w.SampleToolStripMenuItem.PerformClick()
        Dim legend As String = ZaldeTo.My.MyProject.Forms.SymbLeg1.RichTextBoxPrintCtrl1.Text
        Assert.Contains("Symbol Legend", legend)
        Assert.Contains("1. ", legend)
        Assert.Contains("TR-2", legend)
        w.RocknameToolStripMenuItem.PerformClick()
        Assert.Contains("rock TR-1", ZaldeTo.My.MyProject.Forms.SymbLeg1.RichTextBoxPrintCtrl1.Text)
        w.ClassificationToolStripMenuItem1.PerformClick()
        legend = ZaldeTo.My.MyProject.Forms.SymbLeg1.RichTextBoxPrintCtrl1.Text
        Assert.Contains("Classification Legend", legend)
        Assert.Contains("G.  Basalt", legend)
        w.ChartLegendToolStripMenuItem.PerformClick()
        Assert.True(w.TChart1.Legend.Visible)
        Assert.Same(w.Points1, w.TChart1.Legend.Series)
        ZaldeTo.My.MyProject.Forms.SymbLeg1.Close()
        w.Dispose()
    End Sub

    <Fact>
    Public Sub CopyDiagramPutsTheChartOnTheClipboard()
        Dim w = LineSheetPlot()
        Clipboard.SetText("before")
        w.CopyDiagramToolStripMenuItem.PerformClick()
        Assert.True(Clipboard.ContainsImage())
        Assert.False(Clipboard.ContainsText())
        w.Dispose()
    End Sub

    <Fact>
    Public Sub ChartSizeAndRefreshKeepTheChartsSize()
        Dim w = LineSheetPlot()
        w.Show()
        Dim size As Size = w.TChart1.Size
        Assert.True(size.Width > 100)
        ' Edit > Refresh and a new window size keep the chart as it was.
        w.ToolStripMenuItem17.PerformClick()
        Assert.Equal(size, w.TChart1.Size)
        w.Size = New Size(w.Width + 40, w.Height + 30)
        Assert.Equal(size, w.TChart1.Size)
        ' Options > Chart Size...: the dialog's 10 x 8 cm, then the handler's resize.
        ZaldeTo.My.MyProject.Forms.ResizePlot1.Show()
        ZaldeTo.My.MyProject.Forms.ResizePlot1.TextBox1.Text = "10"
        ZaldeTo.My.MyProject.Forms.ResizePlot1.TextBox2.Text = "8"
        ZaldeTo.My.MyProject.Forms.ResizePlot1.CheckBox1.Checked = False
        ZaldeTo.My.MyProject.Forms.ResizePlot1.OK_Button.PerformClick()
        Assert.Equal({10.0F, 8.0F}, {Xplotsize, Yplotsize})
        w.GetPapsize5()
        w.ResizePlots1()
        Dim dpi As Single = w.CreateGraphics().DpiX
        Assert.InRange(w.TChart1.Width, CInt(10 / 2.54 * dpi) - 1, CInt(10 / 2.54 * dpi) + 1)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub FindInformationAndCurveFitInspectThePoints()
        Dim w = LineSheetPlot()
        w.Show()
        ' The find box: point 2 turns red.
        w.ToolStripTextBox2.Text = "2"
        Dim press = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        press.Invoke(w.ToolStripTextBox2.TextBox, {New KeyPressEventArgs(Chr(13))})
        Assert.Equal(System.Drawing.Color.Red.ToArgb(), w.Points1.Item(1).Color.ToArgb())
        ' Options > Data Information Display, then a click on point 3 shows its sample.
        w.ToolStripMenuItem13.PerformClick()
        Mouse(w.TChart1, "Down", w.Points1.CalcXPos(2), w.Points1.CalcYPos(2))
        Dim callout = Tools(w.TChart1).OfType(Of Steema.TeeChart.Tools.Annotation)().Where(Function(a) a.Active).Select(Function(a) a.Text).ToList()
        Assert.Contains(callout, Function(t) t.Contains("Sample #: S3") And t.Contains("Point: 3"))
        ' Options > LMS Curve Fit: degree 1 through y = 2x + 1.
        Assert.True(w.ToolStripMenuItem12.Enabled)
        ZaldeTo.My.MyProject.Forms.CurveFit.Show()
        ZaldeTo.My.MyProject.Forms.CurveFit.NumericUpDown1.Value = 1
        ZaldeTo.My.MyProject.Forms.CurveFit.OK_Button.PerformClick()
        w.CurveFit2()
        Assert.True(w.Line2.Active)
        Assert.Equal(1.0, w.PolyFitting1.Coefficient(0), 6)
        Assert.Equal(2.0, w.PolyFitting1.Coefficient(1), 6)
        Assert.True(w.Line2.Count > 1)
        For i As Integer = 0 To w.Line2.Count - 1
            Assert.Equal(2 * w.Line2.XValues(i) + 1, w.Line2.YValues(i), 6)
        Next
        w.Dispose()
    End Sub
End Class
