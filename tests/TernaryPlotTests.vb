Imports ZaldeTo

' Plot > Classification Plot (ClassOpt) and Plot > Ternary/Diamond Plot (TernaryOpt) into the
' ternary window TernGraph1 and the QAPF window QAPFGraph1, and the jobs inside those windows.
' Ternary coordinates: base (0,0)-(100,0), apex (50,100); a sample plots at y = top share and
' x = right share + top share / 2. The QAPF diamond puts F below the base at y = -F.
Public Class TernaryPlotTests

    Const Ids As String = "Sample #" & vbTab & "Rockname" & vbTab & "Symbol" & vbTab & "Color" & vbTab
    Const Qapf As String = Ids & "Q" & vbTab & "A" & vbTab & "P" & vbTab & "F"

    Public Sub New()
        SampleCol = 1 : NameCol = 2 : SymbolCol = 3 : ColorCol = 4
        XCol = 5 : YCol = 6 : ZCol = 7 : Z2Col = 8
        AutoSymbol = False : AutoColor = False
    End Sub

    Private Shared Function Row(name As String, ParamArray values() As String) As String
        Return name & vbTab & "-" & vbTab & "1" & vbTab & "1" & vbTab & String.Join(vbTab, values)
    End Function

    ' The sheet, then Plot > Classification Plot with the diagram chosen and Plot pressed.
    Private Shared Sub Classify(diagram As String, ParamArray lines() As String)
        SheetWith(lines)
        Dim co As ClassOpt = ZaldeTo.My.MyProject.Forms.ClassOpt
        co.Show()
        co.ComboBox1.SelectedItem = diagram
        co.OK_Button.PerformClick()
    End Sub

    Private Shared Function Ternary(diagram As String, ParamArray lines() As String) As TernGraph1
        Classify(diagram, lines)
        Return TernPlot1(ArrayCount2)
    End Function

    Private Shared Function Diamond(diagram As String, ParamArray lines() As String) As QAPFGraph1
        Classify(diagram, lines)
        Return QAPFPlot(ArrayCount4)
    End Function

    Private Shared Sub AssertPoint(series As Steema.TeeChart.Styles.Points, index As Integer, x As Double, y As Double)
        Assert.Equal(x, series.XValues(index), 2)
        Assert.Equal(y, series.YValues(index), 2)
    End Sub

    ' The texts of the chart's shown labels (active annotation and rectangle tools).
    Private Shared Function ShownTexts(chart As Steema.TeeChart.TChart) As List(Of String)
        Dim texts As New List(Of String)
        Dim i As Integer = 0
        Do
            Dim tool As Steema.TeeChart.Tools.Tool
            Try
                tool = chart.Tools(i)
            Catch ex As ArgumentOutOfRangeException
                Exit Do
            End Try
            Dim a = TryCast(tool, Steema.TeeChart.Tools.Annotation)
            If a IsNot Nothing AndAlso a.Active Then texts.Add(a.Text)
            i += 1
        Loop
        Return texts
    End Function

    <Fact>
    Public Sub QAPPlutonicPutsQ30A35P35InTheMonzograniteField()
        Dim w = Ternary("QAP-Plutonic, IUGS", Qapf, Row("S1", "30", "35", "35", "0"))
        ' y = Q = 30, x = P + Q/2 = 35 + 15.
        AssertPoint(w.Points1, 0, 50, 30)
        Assert.Equal("1", w.PointsToolStripLabel3.Text)
        ' The 8 field lines; field E runs between the lines (35,0)-(44,60) and (65,0)-(56,60),
        ' which at y = 30 pass x = 39.5 and 60.5, and between the lines y = 20 and y = 60.
        Assert.Equal(8, w.DrawLine2.Lines.Count)
        Assert.Equal(44, w.DrawLine2.Lines(5).EndPos.X, 3)
        Dim bottom = w.TChart1.Axes.Bottom, left = w.TChart1.Axes.Left
        Dim px = w.Points1.CalcXPos(0), py = w.Points1.CalcYPos(0)
        Assert.InRange(px, bottom.CalcXPosValue(39.5) + 1, bottom.CalcXPosValue(60.5) - 1)
        Assert.InRange(py, left.CalcYPosValue(60) + 1, left.CalcYPosValue(20) - 1)
        ' The frame spans the fixed axis ranges: the apex is centred over the base.
        Assert.Equal((bottom.CalcXPosValue(0) + bottom.CalcXPosValue(100)) / 2.0, bottom.CalcXPosValue(50), 0)
        Assert.Equal(3, w.DrawLine4.Lines.Count)
        Assert.Equal("E.", w.DataGridView2.Rows(4).Cells(0).Value)
        Assert.Equal("Monzogranite (Granite)", w.DataGridView2.Rows(4).Cells(1).Value)
        w.Hide()
    End Sub

    <Fact>
    Public Sub AFMReadsTheOxideColumnsAndSkipsASampleWithAMissingValue()
        Dim heads = Ids & "SiO2" & vbTab & "TiO2" & vbTab & "Al2O3" & vbTab & "Fe2O3" & vbTab & "FeO" & vbTab & "MnO" &
                    vbTab & "MgO" & vbTab & "CaO" & vbTab & "Na2O" & vbTab & "K2O" & vbTab & "P2O5"
        Dim w = Ternary("AFM", heads,
                        Row("B1", "49.2", "1.5", "15.8", "1.8", "8.2", "0.17", "8", "11.2", "2.9", "0.5", "0.14"),
                        Row("B2", "50", "1.2", "15", "2", "8", "0.2", "", "11", "3", "0.6", "0.1"))
        ' F = FeO + Fe2O3 = 10, A = Na2O + K2O = 3.4, M = MgO = 8 of 21.4:
        ' y = 100*10/21.4 = 46.729, x = (100 - 46.729) * 8/11.4 + 46.729/2 = 60.748.
        Assert.Equal(1, w.Points1.Count)
        AssertPoint(w.Points1, 0, 60.748, 46.729)
        Assert.Equal("1", w.PointsToolStripLabel3.Text)
        Assert.True(w.DrawLine2.Lines.Count > 0)
        w.Hide()
    End Sub

    <Fact>
    Public Sub MeschedeDiscriminationReadsNbZrYFromTheTraceColumns()
        ' Demo geochemistry: sample TR-1 has Y 28 (col 42), Zr 100 (43), Nb 4.5 (46).
        Dim demo = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MDIForm1).Assembly.Location), "data", "trace.rok")
        Dim w = Ternary("Nb/Zr/Y, Meschede, 1986", IO.File.ReadAllLines(demo))
        ' 2Nb = 9, Zr/4 = 25, Y = 28 of 62: y = 14.516, x = (100 - 14.516) * 28/53 + 7.258 = 52.419.
        AssertPoint(w.Points1, 0, 52.419, 14.516)
        Assert.Equal("6", w.PointsToolStripLabel3.Text)
        Assert.True(w.DrawLine2.Lines.Count > 0)
        w.Hide()
    End Sub

    <Fact>
    Public Sub QAPFTakesFOnlyWhenQIsZero()
        Dim w = Diamond("QAPF-Plutonic, IUGS", Qapf,
                        Row("S1", "30", "35", "35", "0"), Row("S2", "0", "60", "20", "20"), Row("S3", "10", "60", "20", "20"))
        Assert.Equal(3, w.Points1.Count)
        AssertPoint(w.Points1, 0, 50, 30)
        ' Q = 0: F 20 of F+A+P 100 plots below, y = -20, x = (100-20) * P/(A+P) + 20/2 = 30.
        AssertPoint(w.Points1, 1, 30, -20)
        ' Q = 10: F is not read, Q 10 of 90 plots above: y = 11.11, x = 88.89 * 0.25 + 5.556.
        AssertPoint(w.Points1, 2, 27.778, 11.111)
        Assert.True(w.DrawLine2.Lines.Count > 0)
        Assert.Equal(5, w.DrawLine4.Lines.Count)
        w.Hide()
    End Sub

    ' A QAPF window keeps its own number: the sheets' counter and their states are left alone, so
    ' the next new sheet gets a number of its own and every sheet can still be closed.
    <Fact>
    Public Sub AQAPFWindowLeavesTheSheetCounterAlone()
        NewSheet() : NewSheet()
        Dim sheets As Integer = ArrayCount
        Dim w = Diamond("QAPF-Plutonic, IUGS", Qapf, Row("S1", "30", "35", "35", "0"))
        w.Hide()
        NewSheet()
        Assert.Equal(sheets + 2, ArrayCount)
        Assert.Equal(sheets + 2, UBound(FState))
    End Sub

    <Fact>
    Public Sub TernaryOptPlotsATernaryOrADiamondFromTheChosenColumns()
        SheetWith(Qapf, Row("S1", "30", "35", "35", "0"), Row("S2", "0", "60", "20", "20"))
        Dim t As TernaryOpt = ZaldeTo.My.MyProject.Forms.TernaryOpt
        t.Show()
        t.ComboBox1.SelectedIndex = 5 : t.ComboBox2.SelectedIndex = 6 : t.ComboBox3.SelectedIndex = 7
        Assert.Equal("Q", t.TextBox2.Text)
        t.OK_Button.PerformClick()
        Dim w = TernPlot1(ArrayCount2)
        AssertPoint(w.Points1, 0, 50, 30)
        ' S2: top 0, right 20 of 80 → (25, 0).
        AssertPoint(w.Points1, 1, 25, 0)
        Assert.False(w.FieldsToolStripMenuItem.Visible)
        w.Hide()

        t = ZaldeTo.My.MyProject.Forms.TernaryOpt
        t.Show()
        t.RadioButton4.Checked = True
        t.ComboBox1.SelectedIndex = 5 : t.ComboBox2.SelectedIndex = 6 : t.ComboBox3.SelectedIndex = 7 : t.ComboBox4.SelectedIndex = 8
        t.OK_Button.PerformClick()
        Dim d = QAPFPlot(ArrayCount4)
        AssertPoint(d.Points1, 0, 50, 30)
        AssertPoint(d.Points1, 1, 30, -20)
        d.Hide()
    End Sub

    <Fact>
    Public Sub FieldsFieldLabelsTicksAndAxesTitlesFollowTheirMenus()
        Dim w = Ternary("QAP-Plutonic, IUGS", Qapf, Row("S1", "30", "35", "35", "0"))
        Assert.DoesNotContain("E.", ShownTexts(w.TChart1))
        w.FieldLabelsToolStripMenuItem.PerformClick()
        Assert.Contains("E.", ShownTexts(w.TChart1))
        w.FieldLabelsToolStripMenuItem.PerformClick()
        Assert.DoesNotContain("E.", ShownTexts(w.TChart1))
        w.ToolStripMenuItem16.PerformClick()
        Assert.Contains("Q", ShownTexts(w.TChart1))
        Assert.Contains("P", ShownTexts(w.TChart1))
        Assert.True(w.DrawLine3.Active)
        w.TickMarksToolStripMenuItem.PerformClick()
        Assert.False(w.DrawLine3.Active)
        w.FieldsToolStripMenuItem.PerformClick()
        Assert.Equal(0, w.DrawLine2.Lines.Count)
        w.FieldsToolStripMenuItem.PerformClick()
        Assert.Equal(8, w.DrawLine2.Lines.Count)
        w.ToolStripMenuItem9.PerformClick()
        Assert.Equal(5, w.DrawLine4.Pen.Width)
        w.ToolStripMenuItem7.PerformClick()
        Assert.Equal(3, w.DrawLine4.Pen.Width)
        w.DChartToolStripMenuItem.PerformClick()
        Assert.True(w.Points1.Chart.Aspect.View3D)
        w.Hide()

        Dim q = Diamond("QAPF-Plutonic, IUGS", Qapf, Row("S1", "30", "35", "35", "0"))
        q.FieldLabelsToolStripMenuItem.PerformClick()
        Assert.Contains("E.", ShownTexts(q.TChart1))
        q.FieldLabelsToolStripMenuItem.PerformClick()
        Assert.DoesNotContain("E.", ShownTexts(q.TChart1))
        q.ToolStripMenuItem17.PerformClick()
        Assert.Contains("F", ShownTexts(q.TChart1))
        q.Hide()
    End Sub

    ' Field labels and legend rows of further classification diagrams: each field's label shows,
    ' with the period the legend codes carry, and the legend tells basalt (SiO2 < 52%) from andesite.
    <Fact>
    Public Sub FieldLabelsAndLegendsOfTheJensenAndVolcanicDiagrams()
        Dim heads = Ids & "SiO2" & vbTab & "TiO2" & vbTab & "Al2O3" & vbTab & "Fe2O3" & vbTab & "FeO" & vbTab & "MnO" &
                    vbTab & "MgO" & vbTab & "CaO" & vbTab & "Na2O" & vbTab & "K2O" & vbTab & "P2O5"
        Dim j = Ternary("Jensen Cation, 1976", heads, Row("B1", "49.2", "1.5", "15.8", "1.8", "8.2", "0.17", "8", "11.2", "2.9", "0.5", "0.14"))
        j.FieldLabelsToolStripMenuItem.PerformClick()
        Assert.Contains("E.", ShownTexts(j.TChart1))
        j.Hide()
        Dim v = Ternary("QAP-Volcanic, IUGS", Qapf, Row("S1", "30", "35", "35", "0"))
        v.FieldLabelsToolStripMenuItem.PerformClick()
        Assert.Contains("F.", ShownTexts(v.TChart1))
        v.Hide()
        Dim f = Ternary("FAP-Volcanic, IUGS", Qapf, Row("S1", "0", "35", "35", "30"))
        Assert.Equal("Basalt (M = 35-90% or SiO2 < 52%)", f.DataGridView2.Rows(3).Cells(1).Value)
        Assert.Equal("Andesite (M = 0-35% or SiO2 > 52%)", f.DataGridView2.Rows(4).Cells(1).Value)
        f.Hide()
        Dim d = Diamond("QAPF-Volcanic, IUGS", Qapf, Row("S1", "0", "35", "35", "30"))
        Assert.Equal("Basalt (M = 35-90% or SiO2 < 52%)", d.DataGridView2.Rows(14).Cells(1).Value)
        Assert.Equal("Andesite (M = 0-35% or SiO2 > 52%)", d.DataGridView2.Rows(15).Cells(1).Value)
        d.Hide()
    End Sub

    ' The drawn texts and symbols: active rectangle tools.
    Private Shared Function Placed(chart As Steema.TeeChart.TChart) As Integer
        Return Tools(chart).OfType(Of Steema.TeeChart.Tools.RectangleTool)().Count(Function(t) t.Active)
    End Function

    <Fact>
    Public Sub DrawingsInTheTernaryWindowAreUndoneAndAllDeleted()
        Dim w = Ternary("QAP-Plutonic, IUGS", Qapf, Row("S1", "30", "35", "35", "0"))
        Dim labels As Integer = Placed(w.TChart1)
        ' Edit > Box Draw and a drag: Undo Draw is enabled and takes the box away.
        w.BoxDraToolStripMenuItem.PerformClick()
        Drag(w.TChart1, 100, 100, 160, 150)
        Assert.True(w.UndoDrawToolStripMenuItem.Enabled)
        w.UndoDrawToolStripMenuItem.PerformClick()
        Assert.Equal(0, w.DrawLine1.Lines.Count)
        ' Edit > Add Text (its font dialog confirmed) and a click: a text, which Undo Draw removes.
        Answering("OK", Sub() w.InsertTextToolStripMenuItem.PerformClick())
        Mouse(w.TChart1, "Down", 200, 200)
        Assert.Equal(labels + 1, Placed(w.TChart1))
        w.UndoDrawToolStripMenuItem.PerformClick()
        Assert.Equal(labels, Placed(w.TChart1))
        ' A line and a text, then Delete All (answered Yes) removes both.
        w.LineDrawToolStripMenuItem.PerformClick()
        Drag(w.TChart1, 120, 200, 220, 240)
        Answering("OK", Sub() w.InsertTextToolStripMenuItem.PerformClick())
        Mouse(w.TChart1, "Down", 200, 260)
        Answering("Yes", Sub() w.DeleteAllToolStripMenuItem.PerformClick())
        Assert.Equal(0, w.DrawLine1.Lines.Count)
        Assert.Equal(labels, Placed(w.TChart1))
        w.Hide()
    End Sub

    <Fact>
    Public Sub TheQAPFChartKeepsItsSizeThroughRefreshAndChartSize()
        Dim w = Diamond("QAPF-Plutonic, IUGS", Qapf, Row("S1", "30", "35", "35", "0"))
        Dim opened As Size = w.TChart1.Size
        Assert.True(opened.Width > 0)
        w.ToolStripMenuItem15.PerformClick()        ' Edit > Refresh
        Assert.Equal(opened, w.TChart1.Size)
        ' Options > Chart Size... 10 x 5 cm, then Refresh again.
        Answering("OK", Sub() w.ToolStripMenuItem16.PerformClick(),
                  Sub(d)
                      DirectCast(d, ResizePlot1).TextBox1.Text = "10"
                      DirectCast(d, ResizePlot1).TextBox2.Text = "5"
                      DirectCast(d, ResizePlot1).CheckBox1.Checked = False
                  End Sub)
        w.ToolStripMenuItem15.PerformClick()
        Dim dpi As Single = w.CreateGraphics().DpiX
        Assert.Equal(CInt(10 / 2.54 * dpi), w.TChart1.Width)
        Assert.Equal(CInt(5 / 2.54 * dpi), w.TChart1.Height)
        w.Hide()
    End Sub

    <Fact>
    Public Sub TheQAPFFindBoxMarksThePointAndShowsItsCalloutWithDataInformationDisplay()
        Dim w = Diamond("QAPF-Plutonic, IUGS", Qapf, Row("S1", "30", "35", "35", "0"), Row("S2", "25", "15", "60", "0"))
        Dim kp = GetType(QAPFGraph1).GetMethod("ToolStripTextBox2_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        w.ToolStripTextBox2.Text = "2"
        kp.Invoke(w, {w.ToolStripTextBox2, New KeyPressEventArgs(ChrW(13))})
        Assert.Equal(System.Drawing.Color.Red.ToArgb(), w.Points1(1).Color.ToArgb())
        Assert.DoesNotContain(ShownTexts(w.TChart1), Function(t) t.StartsWith("Point: 2"))
        ' With Options > Data Information Display on, the callout names the sample.
        w.ToolStripMenuItem10.PerformClick()
        w.ToolStripTextBox2.Text = "1"
        kp.Invoke(w, {w.ToolStripTextBox2, New KeyPressEventArgs(ChrW(13))})
        Assert.NotEqual(System.Drawing.Color.Red.ToArgb(), w.Points1(1).Color.ToArgb())
        Assert.Contains(ShownTexts(w.TChart1), Function(t) t.StartsWith("Point: 1") AndAlso t.Contains("S1"))
        w.Hide()
    End Sub

    <Fact>
    Public Sub LegendsAndTheFindBoxInTheTernaryWindow()
        Dim w = Ternary("QAP-Plutonic, IUGS", Qapf, Row("S1", "30", "35", "35", "0"), Row("S2", "25", "15", "60", "0"))
        w.ClassificationToolStripMenuItem1.PerformClick()
        Dim legend As SymbLeg1 = ZaldeTo.My.MyProject.Forms.SymbLeg1
        Assert.Contains("E.  Monzogranite (Granite)", legend.RichTextBoxPrintCtrl1.Text)
        legend.Hide()
        w.ChartLegendToolStripMenuItem.PerformClick()
        Assert.True(w.Points1.Chart.Legend.Visible)
        w.ChartLegendToolStripMenuItem.PerformClick()
        Assert.False(w.Points1.Chart.Legend.Visible)
        ' Data Information Display on, then the find box: point 2 turns red and its callout
        ' shows the sample with its Top/Left/Right values.
        w.ToolStripMenuItem10.PerformClick()
        w.ToolStripTextBox2.Text = "2"
        ' Enter in the box runs its KeyPress handler.
        Dim kp = GetType(TernGraph1).GetMethod("ToolStripTextBox2_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        kp.Invoke(w, {w.ToolStripTextBox2, New KeyPressEventArgs(ChrW(13))})
        Assert.Equal(System.Drawing.Color.Red.ToArgb(), w.Points1(1).Color.ToArgb())
        Assert.Contains(ShownTexts(w.TChart1), Function(s) s.StartsWith("S2") AndAlso s.Contains("Top: 25"))
        w.Hide()
    End Sub
End Class
