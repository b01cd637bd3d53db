' Sets up a TeeChart line-graph window from settings held in shared module variables.
' InitVariables copies those settings into the form's fields, configures the three line series,
' the rectangle tools, menu check marks and the chart size, and resets drawing and paging state.
' GetPlotType then prepares the three series and plots either several lines or one X-Y line.
' SetChartFonts applies the stored axis label and axis title font settings to all four axes.
' InitVariables has to run before GetPlotType, because InitLine1 to InitLine3 read the symbol size
' and fill values that it sets.
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports FlexCell.Grid
Imports System.Math
Imports System.Windows.Forms

Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

    Dim Page As Integer
    Dim CalcStrLine As Boolean
    Dim SaveCount As Integer
    Dim StartYear As Long
    ''' <summary>
    ''' Set to -1 when point labels are shown (NoLabels = 0) and to 0 otherwise.
    ''' </summary>
    Dim SLabel As Integer
    Dim NotPopulated As Boolean
    Dim LinePlot As Boolean
    Dim TextTitle As String
    Dim IsBold As Boolean
    Dim Italic As Boolean
    Dim AFont As Font
    Dim Title As Font
    Dim FColor As Color
    Dim AFColor As Color
    Dim aFont1 As String
    Dim fsize As Single
    Dim LineTitleColor As Color
    ''' <summary>
    ''' Only indices 1 to 4 are filled; index 0 is never assigned here.
    ''' </summary>
    Dim AxisTitle() As String
    Dim FontBackColor As Color
    Dim DisplayLabels As Boolean
    Dim TickMarks As Boolean
    Dim SFieldLines As Boolean
    Dim TickColor As Color
    Dim ArrayCount As Integer
    ''' <summary>
    ''' Starting plot range, copied from MinXT1, MaxXT1, MinYT1 and MaxYT1 when the window is
    ''' initialised.
    ''' </summary>
    Dim mMinX As Single
    Dim mMaxX As Single
    Dim mMinY As Single
    Dim mMaxY As Single
    Dim AutoPlotScale As Boolean
    Dim SymbolFont As Font
    Dim SymbSize As Single
    Dim LineTitleFont As Font
    Dim PrompFont As Font
    Dim SymbFill As Boolean
    Dim DrawEnable As Boolean
    Dim MultiFlag As Boolean
    Dim SLine1Title As String
    Dim SLine2Title As String
    Dim SLine3Title As String
    ''' <summary>
    ''' Chart area in pixels: the form width, and the client height less the tool strip and menu
    ''' strip.
    ''' </summary>
    Dim ResizeWidth As Single
    Dim ResizeHeight As Single
    Dim CoordsSet As Boolean
    Dim Offset As Integer
    Dim Repeat As Boolean
    Dim Resizing As Boolean
    Dim InsertCellChart As Boolean
    Dim LineSize As Short
    ''' <summary>
    ''' RTArray gets a single tool, RowArray gets only index 1 filled (index 0 stays Nothing), and
    ''' ColumnArray gets 21 tools. Each of them starts inactive.
    ''' </summary>
    Dim RTArray() As RectangleTool
    Dim ColumnArray() As RectangleTool
    Dim RowArray() As RectangleTool

    Friend WithEvents AxisScroll1 As Steema.TeeChart.Tools.AxisScroll

    ''' <summary>
    ''' Copies the shared plot settings into this form and puts the chart, its series and its menus
    ''' into their starting state; GetPlotType and SetChartFonts rely on the values set here.
    ''' </summary>
    Public Sub InitVariables()
        ' On any error, control jumps to Trap, which only restores the default cursor, so every
        ' assignment after the failing line is skipped.
        On Error GoTo Trap
        ReDim RTArray(0)
        RTArray(0) = New RectangleTool(TChart1.Chart)
        RTArray(0).Active = False

        Annotation1.Active = False

        ReDim RowArray(1)
        RowArray(1) = New RectangleTool(TChart1.Chart)
        RowArray(1).Active = False

        ' Indices 0 to 20, so ColumnArray holds 21 inactive tools attached to the same chart.
        ReDim ColumnArray(20)
        For I As Integer = 0 To 20
            ColumnArray(I) = New RectangleTool(TChart1.Chart)
            ColumnArray(I).Active = False
        Next

        InsertCellChart = False

        InitAnnotCallout()


        DrawEnable = False

        ' With MultiBar1 all three series start active; otherwise only Line1 does. The blank-title
        ' checks further down can still switch any of them off.
        If MultiBar1 = True Then
            Line1.Active = True
            Line2.Active = True
            Line3.Active = True
        Else
            Line1.Active = True
            Line2.Active = False
            Line3.Active = False
        End If

        ' Marks.Series is the line itself, so these title assignments are overwritten later in
        ' this method by Series1Title to Series3Title.
        If NoLabels = 0 Then
            Line1.Marks.AutoSize = True
            Line1.Marks.Font.Name = "Arial"
            Line1.Marks.Font.Size = 6
            Line1.Marks.Visible = True
            Line1.Marks.Series.Title = ColTitle(XCol)
            Line2.Marks.AutoSize = True
            Line2.Marks.Font.Name = "Arial"
            Line2.Marks.Font.Size = 6
            Line2.Marks.Visible = True
            Line2.Marks.Series.Title = ColTitle(YCol)
            Line3.Marks.AutoSize = True
            Line3.Marks.Font.Name = "Arial"
            Line3.Marks.Font.Size = 6
            Line3.Marks.Visible = True
            Line3.Marks.Series.Title = ColTitle(ZCol)
            ' In multi-line mode each point mark shows its label text; otherwise it uses the
            ' Legend style.
            If MultiBar1 = True Then
                Line1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
                Line2.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
                Line3.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
            Else
                Line1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Legend
                Line2.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Legend
                Line3.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Legend
            End If
        Else
            Line1.Marks.Visible = False
            Line2.Marks.Visible = False
            Line3.Marks.Visible = False
        End If

        AxisScroll1.Active = False

        GetValueFormat()

        ' Gives the three series distinct z-orders so they always stack in the same fixed order.
        Line1.ZOrder = 2
        Line2.ZOrder = 1
        Line3.ZOrder = 0

        Line1.Legend.Visible = True
        Line2.Legend.Visible = True
        Line3.Legend.Visible = True

        ' These checks run after the activation above, so a column title that is empty once
        ' trimmed hides its series, marks and legend entry even in multi-line mode.
        ColTitle(XColBar) = Trim(ColTitle(XColBar))
        ColTitle(YColBar) = Trim(ColTitle(YColBar))
        ColTitle(ZColBar) = Trim(ColTitle(ZColBar))

        If ColTitle(XColBar) = "" Then
            Line1.Marks.Visible = False
            Line1.Active = False
            Line1.Legend.Visible = False
        End If
        If ColTitle(YColBar) = "" Then
            Line2.Marks.Visible = False
            Line2.Active = False
            Line2.Legend.Visible = False
        End If
        If ColTitle(ZColBar) = "" Then
            Line3.Marks.Visible = False
            Line3.Active = False
            Line3.Legend.Visible = False
        End If

        DrawLine2.Active = False
        DrawLine3.Active = False
        DrawLine4.Active = False
        DrawLine5.Active = False
        DrawLine6.Active = False
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.None

        ArrayCount = ArrayCount3
        DisplayLabels = DisplayLabels1
        SFieldLines = Fieldlines1

        Resizing = True
        Offset = 10
        Repeat = False
        ' SetChartFonts colours the axis labels and the axis titles with the stored axis font
        ' colours, not with this value.
        FontBackColor = System.Drawing.ColorTranslator.FromOle(Module1.DefaultColor)
        ' Draw Color... changes the pen of new lines, boxes and ellipses; it starts in this colour.
        DrawColor = FontBackColor
        ' Tickmarks1 is forced to True here, so TickMarks is always True and the tick-mark menu
        ' item below always ends up checked.
        Tickmarks1 = True
        TickMarks = Tickmarks1
        AxisColor = System.Drawing.ColorTranslator.FromOle(FontColor1)
        TickColor = System.Drawing.Color.Black
        NotPopulated = False
        SymbSize = SymbSize1
        SymbFill = SymbolSolid
        ' The symbol size and fill InitLine1 to InitLine3 read (Symbol Descriptions... changes them).
        PointerSizeS = SymbSize : ShowPointer = SymbFill : NodeHt = SymbSize : Pnt = SymbFill
        PointsBackColorTransparency = SymbFill
        LinePlot = Module1.LinePlot
        LineSize = 1
        AutoPlotScale = Module1.AutoPlotScale

        ' The height leaves out the tool strip and menu strip so that it covers only the area
        ' below them.
        ResizeWidth = Me.Width
        ResizeHeight = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
        ' Options > Chart Size... and ResizePlots1 keep the chart size under these names (pixels,
        ' and Xplotsize, Yplotsize in cm).
        GetPapsize5()
        rx = ResizeWidth : Rrx = ResizeHeight
        ' Converts pixels to centimetres using the factors GetPapsize5 sets: for example, if
        ' pix2cmx were 96, a width of 960 gives 960 / 96 * 2.54 = 25.4.
        Xplotsize = rx / pix2cmx * 2.54 : Yplotsize = Rrx / pix2cmy * 2.54
        HScrollBar1.Value = 50
        VScrollBar1.Value = 50
        CoordsSet = True

        mMinX = MinXT1
        mMaxX = MaxXT1

        mMinY = MinYT1
        mMaxY = MaxYT1

        TextTitle = Title11

        MultiFlag = MultiBar1

        Line1.Title = Series1Title
        Line2.Title = Series2Title
        Line3.Title = Series3Title

        SLine1Title = Series1Title
        SLine2Title = Series2Title
        SLine3Title = Series3Title

        ' Or-ing Regular with itself is still just Regular, so this font has no style flags.
        SymbolFont = New Font("Minsymbol", 12, FontStyle.Regular Or FontStyle.Regular, GraphicsUnit.Pixel)

        ' Builds the style by Or-ing one flag for each stored option; for example, bold and italic
        ' set gives Bold Or Italic. AFont takes its family and size from the axis title settings.
        Dim tfs As FontStyle = FontStyle.Regular
        If AxesTFontBold1 Then
            tfs = tfs Or FontStyle.Bold
        End If
        If AxesTFontItalic1 Then
            tfs = tfs Or FontStyle.Italic
        End If
        If AxesTFontUnderline1 Then
            tfs = tfs Or FontStyle.Underline
        End If
        If AxesTFontStrikeOut1 Then
            tfs = tfs Or FontStyle.Strikeout
        End If
        AFont = New Font(AxesTFont1, AxesTFontSize1, tfs, GraphicsUnit.Pixel)
        AFColor = System.Drawing.ColorTranslator.FromOle(AxesTFontColor1)

        ' Title is built from the axis label settings (AxesFont1), not from the axis title
        ' settings.
        Dim fs As FontStyle = FontStyle.Regular
        If AxesFontBold1 Then
            fs = fs Or FontStyle.Bold
        End If
        If AxesFontItalic1 Then
            fs = fs Or FontStyle.Italic
        End If
        If AxesFontUnderline1 Then
            fs = fs Or FontStyle.Underline
        End If
        If AxesFontStrikeOut1 Then
            fs = fs Or FontStyle.Strikeout
        End If
        Title = New Font(AxesFont1, AxesFontSize1, fs, GraphicsUnit.Pixel)
        FColor = System.Drawing.ColorTranslator.FromOle(AxesFontColor1)

        aFont1 = TitleFont1
        fsize = TitleFontSize1

        ' Only the style flags come from the title settings; the font family and size stay fixed
        ' at "Symbol", 8 pixels, while TitleFont1 and its size are kept separately in aFont1 and
        ' fsize.
        Dim tfs1 As FontStyle = FontStyle.Regular
        If TitleFontBold1 Then
            tfs1 = tfs1 Or FontStyle.Bold
        End If
        If TitleFontItalic1 Then
            tfs1 = tfs1 Or FontStyle.Italic
        End If
        If Module1.TitleFontUnderline1 Then
            tfs1 = tfs1 Or FontStyle.Underline
        End If
        If Module1.TitleFontStrikeOut1 Then
            tfs1 = tfs1 Or FontStyle.Strikeout
        End If
        LineTitleColor = System.Drawing.ColorTranslator.FromOle(TitleFontColor1)
        ' Set Title... keeps the title colour in TitleFontColor; it starts from this one.
        TitleFontColor = LineTitleColor
        LineTitleFont = New Font("Symbol", 8, tfs1, GraphicsUnit.Pixel)

        Dim tfs2 As FontStyle = FontStyle.Regular
        NewSymbolFont = New Font("Arial", 12, tfs2, GraphicsUnit.Pixel)
        NewSymbolColor = System.Drawing.ColorTranslator.FromOle(0)

        PrompFont = New System.Drawing.Font("Small Fonts", 6, tfs2, System.Drawing.GraphicsUnit.Pixel)
        FontName = "Arial"
        FontSize = 10
        IsBold = False
        Italic = False

        ' The window keeps its own copy of the axis titles the options set (Module1.AxesTitle).
        ReDim AxisTitle(4) : AxesTitle = Module1.AxesTitle
        ' Only entries 1 to 4 are copied, which matches the four axes.
        AxisTitle(1) = AxesTitle(1)
        AxisTitle(2) = AxesTitle(2)
        AxisTitle(3) = AxesTitle(3)
        AxisTitle(4) = AxesTitle(4)

        UndoDrawToolStripMenuItem.Enabled = False

        GlobPatSize = 12
        GlobPatType = 108
        GlobPatFont = "WingDings"
        SelSymbol = "33"

        ' View is True only when Module1.Num is 0.
        If Module1.Num = 0 Then
            View = True
        Else
            View = False
        End If

        SaveCount = 0


        CalcStrLine = False

        Page = 1
        NumSamps1 = Num

        If NoLabels = 0 Then
            SLabel = -1
        Else
            SLabel = 0
        End If

        If TickMarks = False Then
            TickMarksToolStripMenuItem.Checked = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            TickMarks = True
        End If

        ' Any border size outside 1 to 5 is reset to 3; for example, 0 or 7 becomes 3.
        If BordSize1 < 1 Or BordSize1 > 5 Then
           BordSize1 = 3
        End If
        ' Clears all five border-size items and then checks the one matching BordSize1, so sizes 1
        ' to 5 map to ToolStripMenuItem5 to ToolStripMenuItem9 and exactly one item stays checked.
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

        Exit Sub
' Also reached by any error in the method; the form keeps whatever was assigned before the
' failure.
Trap:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    ''' <summary>
    ''' Prepares the three series with InitLine1 to InitLine3 and resets the coordinate read-out on
    ''' the tool strip to X and Y, hiding the Z label and box. It then plots several lines or a
    ''' single X-Y line, depending on MultiBar1.
    ''' </summary>
    Public Sub GetPlotType()

        ' If an error occurs, the remaining steps are skipped and only the cursor is reset.
        On Error GoTo Trap

        InitLine1()
        InitLine2()
        InitLine3()
        ToolStripLabel1.Visible = False
        ZToolStripTextBox1.Visible = False
        XToolStripLabel1.Text = "X:"
        YToolStripLabel1.Text = "Y:"
        ' MultiBar1 is the same flag InitVariables used to decide which series start active.
        If MultiBar1 = True Then
            PlotMultiLIne()
        Else
            PlotXYLine()
        End If

        Exit Sub
Trap:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Applies the shared axis font settings to the chart that owns Line1, which is the same chart
    ''' for all three series. Label fonts come from the AxesFont settings and title fonts from the
    ''' AxesTFont settings.
    ''' </summary>
    Public Sub SetChartFonts()

        'Axes label style

        Line1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Top.Labels.Font.Name = AxesFont1

        Line1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1

        Line1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1

        Line1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1

        Line1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1

        Line1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1

        ' Label colours come from the stored axis label font colour.
        Line1.Chart.Axes.Bottom.Labels.Font.Color = System.Drawing.ColorTranslator.FromOle(AxesFontColor1)
        Line1.Chart.Axes.Right.Labels.Font.Color = System.Drawing.ColorTranslator.FromOle(AxesFontColor1)
        Line1.Chart.Axes.Left.Labels.Font.Color = System.Drawing.ColorTranslator.FromOle(AxesFontColor1)
        Line1.Chart.Axes.Top.Labels.Font.Color = System.Drawing.ColorTranslator.FromOle(AxesFontColor1)


        'Axes title style

        Line1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Line1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Line1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Line1.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        Line1.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Line1.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Line1.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Line1.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1

        Line1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Line1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Line1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Line1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

        Line1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Line1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Line1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Line1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

        Line1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Line1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Line1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Line1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

        Line1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        Line1.Chart.Axes.Bottom.Title.Font.Color = System.Drawing.ColorTranslator.FromOle(AxesTFontColor1)
        Line1.Chart.Axes.Right.Title.Font.Color = System.Drawing.ColorTranslator.FromOle(AxesTFontColor1)
        Line1.Chart.Axes.Left.Title.Font.Color = System.Drawing.ColorTranslator.FromOle(AxesTFontColor1)
        Line1.Chart.Axes.Top.Title.Font.Color = System.Drawing.ColorTranslator.FromOle(AxesTFontColor1)

        ' AutoSize lets each axis title size itself to fit its text after the font change.
        Line1.Chart.Axes.Bottom.Title.AutoSize = True
        Line1.Chart.Axes.Right.Title.AutoSize = True
        Line1.Chart.Axes.Left.Title.AutoSize = True
        Line1.Chart.Axes.Top.Title.AutoSize = True

    End Sub
End Class
