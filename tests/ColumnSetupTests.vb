Imports ZaldeTo

' Options > Define Columns (XY / Bar Chart / Pie Chart / Ternary or Diamond), Colors, Symbols and
' Convert to Coords: what the user chooses is what the next plot or calculation reads.
Public Class ColumnSetupTests

    ''' <summary>
    ''' Tests that drive the column-setup, colour and symbol dialogs and then check that the shared
    ''' registry fields, and the plots or calculations that read them, pick up the choice. Each test
    ''' builds a sheet with SheetWith, clicks menu items on MainWindow, fills the dialog the click
    ''' opened and presses OK or Cancel. The dialogs and settings are shared, so the constructor
    ''' puts the registry back to a known layout first. Fields like ColSet1 and SymbSize1 are also
    ''' shared, so tests restore them in Finally blocks. Heads holds the four leading header cells
    ''' and ends in a tab, so each sheet appends its own value headings from column 5 on.
    ''' </summary>
    Const Heads As String = "Sample #" & vbTab & "Rockname" & vbTab & "Symbol" & vbTab & "Color" & vbTab

    ''' <summary>
    ''' xUnit creates a new instance for every test, so this constructor runs before each one.
    ''' Without it, a test that moved XCol or set MultiBar1 would change what later tests plot.
    ''' </summary>
    Public Sub New()
        ' The column settings live in the shared registry; the main window reads them when it loads.
        MainWindow.Activate()
        SampleCol = 1 : NameCol = 2 : SymbolCol = 3 : ColorCol = 4
        XCol = 5 : YCol = 6 : ZCol = 7 : Z2Col = 8
        XColBar = 5 : YColBar = 6 : ZColBar = 7 : MultiBar1 = False
        AutoSymbol = False : AutoColor = False : Calcfromfile1 = False
    End Sub

    ' Three samples with A = 10/20/30, B = 1/2/3, C = 5/6/9 in columns 5, 6 and 7.
    Private Shared Sub AbcSheet()
        SheetWith(Heads & "A" & vbTab & "B" & vbTab & "C",
                  "S1" & vbTab & "r1" & vbTab & "1" & vbTab & "3" & vbTab & "10" & vbTab & "1" & vbTab & "5",
                  "S2" & vbTab & "r2" & vbTab & "2" & vbTab & "3" & vbTab & "20" & vbTab & "2" & vbTab & "6",
                  "S3" & vbTab & "r3" & vbTab & "3" & vbTab & "3" & vbTab & "30" & vbTab & "3" & vbTab & "9")
    End Sub

    ' A sheet of n samples with empty Symbol and Color columns.
    Private Shared Sub Samples(n As Integer)
        Dim rows As New List(Of String) From {Heads & "X" & vbTab & "Y"}
        For i As Integer = 1 To n
            ' The two tabs in a row leave Symbol and Color empty so Assign Colors and Assign
            ' Symbols have cells to fill. X and Y both hold i.
            rows.Add("S" & i & vbTab & "r" & i & vbTab & vbTab & vbTab & i & vbTab & i)
        Next
        SheetWith(rows.ToArray())
    End Sub

    ''' <summary>
    ''' Reads column c down the sample rows, which begin at row 2. It stops at the first row whose
    ''' first cell is empty, so it returns only the filled samples, not the grid's spare rows.
    ''' </summary>
    Private Shared Function Column(c As Integer) As String()
        Dim g = ActiveGrid(), list As New List(Of String)
        For r As Integer = 2 To g.Rows - 1
            If g.Cell(r, 1).Text = "" Then Exit For
            list.Add(g.Cell(r, c).Text)
        Next
        Return list.ToArray()
    End Function

    ''' <summary>
    ''' Asserts that the XY dialog opens with XCol and YCol preselected, which proves the registry
    ''' reaches the dialog. It then returns the chart indexed by ArrayCount3 after OK.
    ''' </summary>
    Private Shared Function XYPlotOfDefinedColumns() As XYGraph1
        MainWindow.XYPlotToolStripMenuItem.PerformClick()
        Dim dialog = ZaldeTo.My.MyProject.Forms.XYOpt
        Assert.Equal({XCol, YCol}, {dialog.ComboBox1.SelectedIndex, dialog.ComboBox2.SelectedIndex})
        dialog.OK_Button.PerformClick()
        Return XYPlot(ArrayCount3)
    End Function

    <Fact>
    Public Sub DefineColumnsXYSetsTheColumnsTheXYPlotDraws()
        AbcSheet()
        MainWindow.DefineColumnsToolStripMenuItem.PerformClick()
        Dim dialog = ZaldeTo.My.MyProject.Forms.DefCols
        ' Each item shows a column number and its heading, so index 7 is column 7, headed C.
        Assert.Equal("7 - C", dialog.ComboBox5.Items(7))
        dialog.ComboBox5.SelectedIndex = 7
        dialog.ComboBox6.SelectedIndex = 5
        dialog.OK_Button.PerformClick()
        Assert.Equal({7, 5}, {XCol, YCol})
        Dim w = XYPlotOfDefinedColumns()
        ' X comes from C and Y from A, giving the points (5,10), (6,20) and (9,30). The False
        ' argument makes Values return the X values.
        Assert.Equal({5.0, 6.0, 9.0}, Values(w.Points1, False))
        Assert.Equal({10.0, 20.0, 30.0}, Values(w.Points1))
        w.Dispose()
        ' Cancel leaves the columns as they were.
        MainWindow.DefineColumnsToolStripMenuItem.PerformClick()
        dialog = ZaldeTo.My.MyProject.Forms.DefCols
        Assert.Equal(7, dialog.ComboBox5.SelectedIndex)
        dialog.ComboBox5.SelectedIndex = 6
        dialog.ComboBox6.SelectedIndex = 6
        dialog.Cancel_Button.PerformClick()
        Assert.Equal({7, 5}, {XCol, YCol})
    End Sub

    <Fact>
    Public Sub DefineColumnsBarChartSetsTheBarsTheBarChartDraws()
        AbcSheet()
        ' Opens the Multiplebars dialog. Its three combos set XColBar, YColBar and ZColBar, and
        ' CheckBox1 sets MultiBar1.
        MainWindow.ToolStripMenuItem31.PerformClick()
        Dim dialog = ZaldeTo.My.MyProject.Forms.Multiplebars
        dialog.ComboBox1.SelectedIndex = 7
        dialog.ComboBox2.SelectedIndex = 5
        dialog.ComboBox3.SelectedIndex = 6
        dialog.CheckBox1.Checked = True
        dialog.OK_Button.PerformClick()
        Assert.Equal({7, 5, 6}, {XColBar, YColBar, ZColBar})
        Assert.True(MultiBar1)
        ' Plot > Bar Chart starts with the multiple bars chosen and draws the three columns.
        MainWindow.ToolStripMenuItem19.PerformClick()
        Dim opt = ZaldeTo.My.MyProject.Forms.BarChartOpt
        Assert.True(opt.RadioButton2.Checked)
        opt.OK_Button.PerformClick()
        Dim w = BarPLot(ArrayCount8)
        ' Bar1 follows XColBar (C), Bar2 follows YColBar (A) and Bar3 follows ZColBar (B).
        Assert.Equal({5.0, 6.0, 9.0}, Values(w.Bar1))
        Assert.Equal({10.0, 20.0, 30.0}, Values(w.Bar2))
        Assert.Equal({1.0, 2.0, 3.0}, Values(w.Bar3))
        w.Dispose()
    End Sub

    <Fact>
    Public Sub DefineColumnsPieChartSetsTheValuesThePieChartDraws()
        AbcSheet()
        MainWindow.ToolStripMenuItem27.PerformClick()
        Dim dialog = ZaldeTo.My.MyProject.Forms.DefColsPie
        ' The pie setup stores its column in XCol, the same field the XY setup uses. Plot > Pie
        ' Chart then preselects column 6, which is B.
        dialog.ComboBox4.SelectedIndex = 6
        dialog.OK_Button.PerformClick()
        Assert.Equal(6, XCol)
        MainWindow.ToolStripMenuItem29.PerformClick()
        Dim opt = ZaldeTo.My.MyProject.Forms.PieOpt
        Assert.Equal(6, opt.ComboBox1.SelectedIndex)
        opt.OK_Button.PerformClick()
        ' 1, 2 and 3 of 6 are 16.667, 33.333 and 50 %.
        Assert.Equal({16.667, 33.333, 50.0}, Values(PieChart(Arraycount6).Pie1))
        PieChart(Arraycount6).Dispose()
    End Sub

    <Fact>
    Public Sub DefineColsOfTheClassificationDialogSetsTheTernaryApexes()
        AbcSheet()
        MainWindow.ClassificationPlotToolStripMenuItem.PerformClick()
        Dim opt = ZaldeTo.My.MyProject.Forms.ClassOpt
        ' Button1 on ClassOpt opens DefColsTern, so the apexes can be redefined without leaving
        ' the plot dialog.
        opt.Button1.PerformClick()
        Dim dialog = ZaldeTo.My.MyProject.Forms.DefColsTern
        dialog.ComboBox5.SelectedIndex = 6
        dialog.ComboBox6.SelectedIndex = 5
        dialog.ComboBox7.SelectedIndex = 7
        dialog.OK_Button.PerformClick()
        ' The apexes become B (XCol), A (YCol) and C (ZCol).
        Assert.Equal({6, 5, 7}, {XCol, YCol, ZCol})
        opt.ComboBox1.SelectedItem = "QAP-Plutonic, IUGS"
        opt.OK_Button.PerformClick()
        ' The top apex is B's share of A + B + C: 1/16, 2/28 and 3/42.
        Assert.Equal({6.25, 7.143, 7.143}, Values(TernPlot1(ArrayCount2).Points1))
        TernPlot1(ArrayCount2).Dispose()
    End Sub

    <Fact>
    Public Sub AssignColorsNumbersTheSamplesThroughThePaletteAndColorsSetsIt()
        Samples(20)
        MainWindow.AssignColorsToolStripMenuItem.PerformClick()
        ' Colours run 1 to 14 and then wrap, so of 20 samples the 15th gets colour 1 and the 20th
        ' gets colour 6.
        Assert.Equal("1 2 3 4 5 6 7 8 9 10 11 12 13 14 1 2 3 4 5 6", String.Join(" ", Column(4)))
        Assert.False(AutoColor)
        ' Colors... changes colour 3; the XY plot draws a colour-3 sample in it.
        Dim old As Long = ColSet1(3)
        Try
            MainWindow.ColorsToolStripMenuItem1.PerformClick()
            Dim dialog = ZaldeTo.My.MyProject.Forms.Colors1
            dialog.Panel3.BackColor = System.Drawing.Color.Red
            dialog.OK_Button.PerformClick()
            ' OK stores the panel's colour in ColSet1(3) as an OLE colour number, not as ARGB.
            Assert.Equal(CLng(ColorTranslator.ToOle(System.Drawing.Color.Red)), ColSet1(3))
            Dim w = XYPlotOfDefinedColumns()
            ' After Assign Colors the third sample (index 2) has colour 3, so its point takes the
            ' new red.
            Assert.Equal(System.Drawing.Color.Red.ToArgb(), w.Points1(2).Color.ToArgb())
            w.Dispose()
        Finally
            ColSet1(3) = old
        End Try
    End Sub

    <Fact>
    Public Sub AssignSymbolsGivesElevenSymbolsToAColour()
        Samples(12)
        MainWindow.AssignSymbolsToolStripMenuItem.PerformClick()
        ' Symbols run 1 to 11 within a colour. The 12th sample starts again at symbol 1 with
        ' colour 2.
        Assert.Equal("1 2 3 4 5 6 7 8 9 10 11 1", String.Join(" ", Column(3)))
        Assert.Equal("1 1 1 1 1 1 1 1 1 1 1 2", String.Join(" ", Column(4)))
        Assert.False(AutoSymbol)
        ' Symbols... sets the symbol size the plots read; Cancel keeps it.
        Dim old As Single = SymbSize1
        ' SymbSize1 is shared by every plot and is restored in Finally whatever the asserts do.
        Try
            MainWindow.SymbolsToolStripMenuItem1.PerformClick()
            Dim dialog = ZaldeTo.My.MyProject.Forms.Symbols1
            dialog.NumericUpDown1.Value = 12
            dialog.OK_Button.PerformClick()
            Assert.Equal(12.0!, SymbSize1)
            MainWindow.SymbolsToolStripMenuItem1.PerformClick()
            dialog = ZaldeTo.My.MyProject.Forms.Symbols1
            dialog.NumericUpDown1.Value = 40
            dialog.Cancel_Button.PerformClick()
            Assert.Equal(12.0!, SymbSize1)
        Finally
            SymbSize1 = old
        End Try
    End Sub

    <Fact>
    Public Sub ConvertToCoordsRecalculatesXYZTo100OnANewSheet()
        ' T1 totals 2+3+5 = 10, giving 20, 30 and 50. T2 totals 1+1+2 = 4, giving 25, 25 and 50.
        SheetWith(Heads & "Top" & vbTab & "Left" & vbTab & "Right",
                  "T1" & vbTab & "a" & vbTab & "1" & vbTab & "1" & vbTab & "2" & vbTab & "3" & vbTab & "5",
                  "T2" & vbTab & "b" & vbTab & "1" & vbTab & "1" & vbTab & "1" & vbTab & "1" & vbTab & "2")
        Dim source = MainWindow.ActiveMdiChild
        MainWindow.ConvertToCoordsToolStripMenuItem.PerformClick()
        ' The converted values go to a new sheet, which becomes the active child. Column then
        ' reads that new sheet.
        Assert.NotSame(source, MainWindow.ActiveMdiChild)
        Assert.Equal({"20", "25"}, Column(5))
        Assert.Equal({"30", "25"}, Column(6))
        Assert.Equal({"50", "50"}, Column(7))
        Assert.Equal({"T1", "T2"}, Column(1))
        ' The sheet it came from keeps its values.
        Assert.Equal("2", CType(source, Main1).Grid1.Cell(2, 5).Text)
        ' A diamond row without a top value takes the bottom one instead: 3 + 2 + 5 = 10.
        SheetWith(Heads & "Top" & vbTab & "Left" & vbTab & "Right" & vbTab & "Bottom",
                  "D1" & vbTab & "a" & vbTab & "1" & vbTab & "1" & vbTab & "" & vbTab & "3" & vbTab & "2" & vbTab & "5")
        MainWindow.ConvertToCoordsToolStripMenuItem.PerformClick()
        ' With no top value, the top becomes 0 and left, right and bottom are shares of 10: 30, 20
        ' and 50.
        Assert.Equal("0 30 20 50", String.Join(" ", {Column(5)(0), Column(6)(0), Column(7)(0), Column(8)(0)}))
    End Sub

End Class
