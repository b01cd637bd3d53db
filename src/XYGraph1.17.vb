' Form logic for a TeeChart XY graph window that keeps its display settings in private fields and
' picks a plotting routine by graph name. InitVariables copies global settings into those fields
' and builds hidden rectangle tools on the chart. It also sets up point marks and fonts, resets
' the drawing tools and syncs menu check marks with the flags. GetPlotType calls InitXY, then runs
' the plot routine that matches graphName, then optionally draws lines and finally the title. It
' reads plotLines, so InitVariables should run before it.
Imports Steema.TeeChart
Imports Steema.TeeChart.Tools
Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    Private firstSample As Integer
    Private redoAxesLabels As Boolean
    Private plotType As Integer
    Private graphName As String
    Private lastSample As Long
    ''' <summary>
    ''' Holds -1 when sample labels are shown and 0 when they are not, following NoLabels in
    ''' InitVariables.
    ''' </summary>
    Private showSampleLabels As Integer
    Private drawActive As Boolean
    Private plotLines As Boolean
    Private plotTitleText As String
    Private annotFontName As String
    Private annotFontSize As Single
    Private annotBold As Boolean
    Private annotItalic As Boolean
    Private axesTitleFont As Font
    Private axesFont As Font
    Private axesFontColor As Color
    Private axesTitleFontColor As Color
    Private titleFontName As String
    Private titleFontSize As Single
    Private titleFontColor As Color
    Private axesTitles() As String
    Private defaultSymbolColor As Color
    Private labelFontColor As Color
    Private displayLabels As Boolean
    Private showTickMarks As Boolean
    Private showFieldLines As Boolean
    Private lineColor As Color
    Private arrayCount As Integer
    Private autoScale As Boolean
    Private symbolFont As Font
    Private symbolSize As Single
    Private titleSymbolFont As Font
    Private smallFont As Font
    Private solidSymbols As Boolean
    ''' <summary>
    ''' Set nowhere in the code shown here.
    ''' </summary>
    Private lineWidth As Short
    Private fieldLinesSet As Boolean
    Private chartHeight As Single
    Private plotHeight As Single
    Private newLabelPosition As Boolean
    Private fieldLabelSize As Integer
    Private firstPlot As Boolean
    Private calloutActive As Boolean
    ''' <summary>
    ''' Starts at 1 in InitVariables.
    ''' </summary>
    Private plotLineStyle As Short
    ''' <summary>
    ''' Each of these arrays is filled by InitVariables with RectangleTool objects created on
    ''' TChart1.Chart and set inactive.
    ''' </summary>
    Private selectRect() As RectangleTool
    Private fieldLabelRects() As RectangleTool
    Private titleRect() As RectangleTool


    ''' <summary>
    ''' Any runtime error jumps to Err_Renamed and ends the routine silently, so every step after
    ''' the failing line keeps its earlier value.
    ''' </summary>
    Public Sub InitVariables()
        ''''''''''''''''''''''''''''''''''''''''
        'This routine initializes all variables
        ''''''''''''''''''''''''''''''''''''''''

        On Error GoTo Err_Renamed

        ' One selection tool at index 0, hidden until a selection is made.
        ReDim selectRect(0)
        selectRect(0) = New RectangleTool(TChart1.Chart)
        selectRect(0).Active = False
        Annotation1.Active = False

        ' ReDim with upper bound 1 gives two slots, but only index 1 gets a tool, so titleRect(0)
        ' stays Nothing.
        ReDim titleRect(1)
        titleRect(1) = New RectangleTool(TChart1.Chart)
        titleRect(1).Active = False

        ' Upper bound 20 gives 21 tools, indices 0 to 20, all created inactive.
        ReDim fieldLabelRects(20)
        Dim i As Integer
        For i = 0 To 20
            fieldLabelRects(i) = New RectangleTool(TChart1.Chart)
            fieldLabelRects(i).Active = False
        Next i
        ' InitClassLabel places the field labels in these tools and InitXY hides them.
        ClassLabels2 = fieldLabelRects
        តᙂ = fieldLabelRects

        calloutActive = False

        Call InitAnnotCallout()

        ' NoLabels = 0 turns on point marks that show each point's label in 6-size Arial,
        ' transparent, with a black arrow; any other value hides the marks.
        If NoLabels = 0 Then
            CType(Points1.Marks, Steema.TeeChart.Drawing.TextShape).AutoSize = False
            CType(Points1.Marks, Steema.TeeChart.Drawing.TextShape).Font.Name = "Arial"
            CType(Points1.Marks, Steema.TeeChart.Drawing.TextShape).Font.Size = 6
            CType(Points1.Marks, Steema.TeeChart.Drawing.Shape).Visible = True 'Display series marks
            CType(Points1.Marks, Steema.TeeChart.Drawing.TextShape).AutoSize = False
            Points1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
            Points1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
            CType(Points1.Marks, Steema.TeeChart.Drawing.Shape).Transparent = True
            Points1.Marks.Arrow.Visible = True
            Points1.Marks.Arrow.Color = System.Drawing.Color.Black
        Else
            CType(Points1.Marks, Steema.TeeChart.Drawing.Shape).Visible = False
        End If

        Call GetValueFormat()
        ' Clears the header so the title drawn later by PlotTitle is the only title.
        TChart1.Chart.Header.Text = ""

        ' Scrolling, the five line tools and zoom all start off.
        AxisScroll1.Active = False
        DrawLine2.Active = False
        DrawLine3.Active = False
        DrawLine4.Active = False
        DrawLine5.Active = False
        DrawLine6.Active = False
        TChart1.Zoom.Direction = ZoomDirections.None
        arrayCount = ArrayCount3

        displayLabels = DisplayLabels1
        'Set up flag to display fieldlines
        fieldLabelSize = 10
        fieldLinesSet = False
        showFieldLines = Fieldlines1
        defaultSymbolColor = System.Drawing.ColorTranslator.FromOle(DefaultColor)

        ' Tickmarks1 is forced to -1, which is True as a Boolean, so showTickMarks always starts
        ' True and the tick mark menu item is always checked.
        Tickmarks1 = -1
        showTickMarks = Tickmarks1

        firstPlot = True
        labelFontColor = System.Drawing.ColorTranslator.FromOle(FontColor1)

        ' The pen of the boxes, lines and ellipses drawn on the chart (TChart1_MouseDown).
        Pen_Color = System.Drawing.Color.Black
        drawActive = False

        symbolSize = SymbSize1
        PointerVis = True
        solidSymbols = SymbolSolid
        plotLines = LinePlot
        plotLineStyle = 1
        autoScale = AutoPlotScale

        ' Both heights use the client area left under the menu and tool strips; for example, a 600
        ' client height with a 25 tool strip and a 24 menu strip gives 551.
        chartHeight = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
        plotHeight = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height

        'Set up scroll bars for data
        HScrollBar1.Value = 50

        VScrollBar1.Value = 50

        'Set up flag that indicates new label position for proportions
        newLabelPosition = False

        'Store continent limits
        minX = MinXT1
        maxX = MaxXT1
        minY = MinYT1
        maxY = MaxYT1

        'Get axes titles
        plotTitleText = Title11

        ' Every font built in this routine uses GraphicsUnit.Pixel, so its size is in pixels, not
        ' points.
        symbolFont = New Font("Minsymbol", 12, FontStyle.Regular, GraphicsUnit.Pixel)

        PenSize = 2

        ' Each true setting adds its flag to the style; for example, bold and italic settings give
        ' Bold Or Italic, and no settings leave the regular style 0.
        Dim FontStyle1 As FontStyle = 0
        If AxesTFontBold1 Then FontStyle1 = FontStyle1 Or FontStyle.Bold
        If AxesTFontItalic1 Then FontStyle1 = FontStyle1 Or FontStyle.Italic
        If AxesTFontUnderline1 Then FontStyle1 = FontStyle1 Or FontStyle.Underline
        If AxesTFontStrikeOut1 Then FontStyle1 = FontStyle1 Or FontStyle.Strikeout

        axesTitleFont = New Font(AxesTFont1, AxesTFontSize1, FontStyle1, GraphicsUnit.Pixel)
        axesTitleFontColor = System.Drawing.ColorTranslator.FromOle(AxesTFontColor1)

        Dim FontStyle2 As FontStyle = 0
        If AxesFontBold1 Then FontStyle2 = FontStyle2 Or FontStyle.Bold
        If AxesFontItalic1 Then FontStyle2 = FontStyle2 Or FontStyle.Italic
        If AxesFontUnderline1 Then FontStyle2 = FontStyle2 Or FontStyle.Underline
        If AxesFontStrikeOut1 Then FontStyle2 = FontStyle2 Or FontStyle.Strikeout

        axesFont = New Font(AxesFont1, AxesFontSize1, FontStyle2, GraphicsUnit.Pixel)
        axesFontColor = System.Drawing.ColorTranslator.FromOle(AxesFontColor1)

        titleFontName = TitleFont1  'Get Title font
        titleFontSize = TitleFontSize1
        Dim FontStyle3 As FontStyle = 0
        If TitleFontBold1 Then FontStyle3 = FontStyle3 Or FontStyle.Bold
        If TitleFontItalic1 Then FontStyle3 = FontStyle3 Or FontStyle.Italic
        If TitleFontUnderline1 Then FontStyle3 = FontStyle3 Or FontStyle.Underline
        If TitleFontStrikeOut1 Then FontStyle3 = FontStyle3 Or FontStyle.Strikeout
        titleFontColor = System.Drawing.ColorTranslator.FromOle(TitleFontColor1)
        ' Uses the title's style flags but a fixed Symbol face at size 8; the title face and size
        ' are kept apart in titleFontName and titleFontSize.
        titleSymbolFont = New Font("Symbol", 8, FontStyle3, GraphicsUnit.Pixel)

        'Init new user symbol properties
        Dim FontStyle4 As FontStyle = 0

        NewSymbolFont = New Font("Arial", 12, FontStyle4, GraphicsUnit.Pixel)
        ' OLE color 0 is black, so new user symbols start black.
        NewSymbolColor = System.Drawing.ColorTranslator.FromOle(0)

        smallFont = New Font("Small Fonts", 6, FontStyle4, GraphicsUnit.Pixel)
        annotFontName = "Arial"
        annotFontSize = 10
        annotBold = False
        annotItalic = False
        ' Titles use indices 1 to 4 and index 0 is unused. InitXY puts avr(1) and avr(2) on the
        ' bottom and left axes.
        avr(1) = AxesTitle(1)
        avr(2) = AxesTitle(2)
        avr(3) = AxesTitle(3)
        avr(4) = AxesTitle(4)

        'Set up Undo Draw menu item
        UndoDrawToolStripMenuItem.Enabled = False

        'Initialize the drawing symbols
        GlobPatSize = 12
        GlobPatType = 108
        GlobPatFont = "WingDings"
        SelSymbol = "33"

        'View or edit data
        If Num = 0 Then View = True Else View = False

        'Define plot type
        plotType = 0

        'Redo position of axes labels
        redoAxesLabels = False

        'Get data values from file
        firstSample = 1
        ' NumVal starts as a copy of Num, the same value that chooses view mode above.
        NumVal = Num

        'Display sample labels
        If NoLabels = 0 Then
            showSampleLabels = -1
        Else
            showSampleLabels = 0
        End If

        'Display labels flag
        If Not displayLabels Then 'Default to display labels
            ' The check mark follows the flag, and the Else branch sets the flag to True so it
            ' stays in step with the checked item.
            FieldLabelsToolStripMenuItem.Checked = False
        Else
            FieldLabelsToolStripMenuItem.Checked = True
            displayLabels = True
        End If

        'Show tick marks flag
        If Not showTickMarks Then
            TickMarksToolStripMenuItem.Checked = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            showTickMarks = True
        End If

        'Show fieldlines
        If Not showFieldLines Then
            FieldsToolStripMenuItem.Checked = False
        Else
            FieldsToolStripMenuItem.Checked = True
            showFieldLines = True
        End If

        'Set up default border size
        If BordSize1 < 1 Or BordSize1 > 5 Then BordSize1 = 3

        ' All five border items are cleared first so that exactly one ends up checked, matching
        ' BordSize1.
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        If BordSize1 = 1 Then ToolStripMenuItem5.Checked = True
        If BordSize1 = 2 Then ToolStripMenuItem6.Checked = True
        If BordSize1 = 3 Then ToolStripMenuItem7.Checked = True
        If BordSize1 = 4 Then ToolStripMenuItem8.Checked = True
        If BordSize1 = 5 Then ToolStripMenuItem9.Checked = True

Err_Renamed:
    End Sub

    ''' <summary>
    ''' Matches graphName exactly; a name that matches no branch still gets InitXY, the optional
    ''' lines and the title, but no points.
    ''' </summary>
    Public Sub GetPlotType()
        '''''''''''''''''''''''''''''''''
        'This routine plots all data
        '''''''''''''''''''''''''''''''''

        'Determine type of diagram

        On Error GoTo Err_Renamed

        ' The axes are reset before any branch runs, so each plot routine starts from a fresh
        ' setup.
        InitXY()

        ' Each classification branch hides the Z box, labels the boxes X and Y, runs its plot
        ' routine, then calls GetGraphType.
        If graphName = "TAS-Le Bas, 1986" Or graphName = "TAS-Middlemost, 1994" Then
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            PlotTAS()
            GetGraphType()

        ElseIf graphName = "TAS-Plutonic, Middlemost, 1994" Then
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            PlotTAS()
            GetGraphType()

        ElseIf graphName = "R1/R2, Batchelor and Bowden, 1985" Then
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            PlotBatchelor()
            GetGraphType()

        ElseIf graphName = "Y+Nb vs Rb, Pearce et al, 1984" Then
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            PlotPearce1984()
            GetGraphType()

        ElseIf graphName = "Y vs Nb, Pearce et al, 1984" Then
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            PlotPearce1984()
            GetGraphType()

        ElseIf graphName = "Ta+Yb vs Rb, Pearce et al, 1984" Then
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            PlotPearce1984()
            GetGraphType()

        ElseIf graphName = "Yb vs Ta, Pearce et al, 1984" Then
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            PlotPearce1984()
            GetGraphType()

        ElseIf graphName = "Ti/Zr, PearceCann, 1973" Then
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            PlotPearceCann()
            GetGraphType()

        ElseIf graphName = "Nb/Y-Zr/TiO2-Winchester and Floyd 1977" Then
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            PlotWinFloyd1()
            GetGraphType()

        ElseIf graphName = "Zr/TiO2-SiO2, Winchester and Floyd 1977" Then
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            PlotWinFloyd2()
            GetGraphType()

        ElseIf graphName = "XY Plot" Then
            ' Plain and log plots enable the sample menu, disable both field menus, hide
            ' DataGridView2 and stretch Grid1 to the chart height; they do not call GetGraphType.
            SampleToolStripMenuItem.Enabled = True
            FieldsToolStripMenuItem.Enabled = False
            FieldLabelsToolStripMenuItem.Enabled = False
            DataGridView2.Visible = False
            Grid1.Height = TChart1.Height
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            PlotXY()

        ElseIf graphName = "LogLog" Or graphName = "LogLinear" Then
            SampleToolStripMenuItem.Enabled = True
            FieldsToolStripMenuItem.Enabled = False
            FieldLabelsToolStripMenuItem.Enabled = False
            DataGridView2.Visible = False
            Grid1.Height = TChart1.Height
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            LogPlot()
        End If

        ' Lines are added after the points of whichever branch ran, and PlotTitle runs last in
        ' every case.
        If plotLines Then
            PlotXYLine() 'plot lines
        End If

        PlotTitle()
Err_Renamed:
    End Sub


    ''' <summary>
    ''' Returns its result through the ByRef Xcoord; for example, RightVal 100 and TopVal -20 give
    ''' 100 + 10 = 110, since the absolute value makes the sign of TopVal irrelevant.
    ''' </summary>
    Public Sub GetXCoord(ByRef Xcoord As Single, ByVal RightVal As Single, ByVal TopVal As Single)

        'This routine gets the x coord of a point in the middle of the left-hand size of the cell
        'RightVal = Cumulative value of column width at right-hand size of current cell
        'TopVal = height of row

        Xcoord = RightVal + Math.Abs((TopVal) / 2)

    End Sub


    ''' <summary>
    ''' Runs InitXY and then GetGraphType, the same order used by the classification branches of
    ''' GetPlotType, but without calling any plot routine.
    ''' </summary>
    Private Sub XYGraph1_MdiChildActivate(sender As Object, e As EventArgs)
        Call InitXY()
        GetGraphType()
    End Sub
End Class
