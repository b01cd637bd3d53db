' Sets up and keeps in place a bar chart form with up to three series. When the form changes size,
' it shows or hides the scrollbars and sizes and centres TChart1. When ReScale is set, it also
' moves the title rectangle, annotation boxes and arrow boxes from chart coordinates to pixel
' positions. InitVariables copies module-wide settings into form fields, fonts, series options and
' menu checks, and creates the rectangle tool arrays. The resize handler reads those arrays, so
' InitVariables must run before a ReScale resize. Until then, any error in the handler is caught
' and only resets the cursor.
Option Strict Off
Option Explicit On
Imports Steema
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Font
Imports System.Drawing.Color
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form
    Dim SaveZoom, ReScale, LabelsOff, SavePlotScale, TickChanged, DisplayLabels, Fieldlines, DoZScale As Boolean
    Dim TSymbolSolid, TLinePlot, AxesBold, AxesItalic, Pressed As Boolean
    Dim SaveWidth, SaveHeight, AnnotCount, TickCount, NewXT, TLS, MyFontSize, UndoT, undoCount, HSymbol As Integer
    Dim RectPixX, RectPixY, SymbSize, MinXT, MaxXT, MinYT, MaxYT, TitleFontSize As Single
    ''' <summary>
    ''' RX and RY hold annotation positions in chart units, read from index 1 to AnnotCount. ArrowX
    ''' and ArrowY have 21 slots (0 to 20), and the resize handler reads them from 1 to ArrowCount.
    ''' </summary>
    Dim RX(), RY(), ArrowX(20), ArrowY(20) As Single
    ''' <summary>
    ''' InitVariables creates AnnotationTool1 with only slot 0, inactive, and ArrowTool1 with 21
    ''' inactive tools to match the ArrowX and ArrowY slots.
    ''' </summary>
    Dim AnnotationTool1(), ArrowTool1() As Steema.TeeChart.Tools.RectangleTool
    Dim LineColor, FontColor, ChartBackColor, AxesTFontColor, AxesFontColor, TitleFontColor As System.Drawing.Color
    Dim MySymbolFont, AxesTFontNew, AxesFont, SymbolFont, LabelFont1 As System.Drawing.Font
    Dim MyTitle, SavTitle1, SavTitle2, SavTitle3, TitleFontText, MyFont As String, PlotAxesTitle(4) As String

    Private Sub BarGraph_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.SizeChanged
        On Error GoTo ErrHandler
        Dim X2, Y2 As Integer
        Dim tp As Point
        Dim tp2 As Point

        ' Scrollbars are needed when the chart is wider than the form or taller than the area
        ' below the tool and menu strips. For example, a client height of 600 with strips of 25
        ' and 24 leaves 551, so a 560-pixel chart sets vs.
        Dim hs As Boolean = TChart1.Width > Me.Width
        Dim vs As Boolean = TChart1.Height > (Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height)

        If hs Or vs Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            ' The vertical bar runs from just below the strips down to the horizontal bar. With
            ' the numbers above, its height is 600 - 25 - 24 - 20 - 1 = 530.
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            ' Hidden bars are still given a size and position so they are laid out before they are
            ' next shown.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If

        ' A WindowState of 0 is the normal state. The minimized state matches neither this block
        ' nor the maximized one, so the chart is left as it is.
        If Me.WindowState = 0 Then
            TChart1.Dock = False
            ' With SaveZoom the chart fills the whole area below the strips. Otherwise it returns
            ' to the size kept in SaveWidth and SaveHeight.
            If SaveZoom Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = SaveHeight
                TChart1.Width = SaveWidth
            End If
            ' Centres the chart across the form. A form 800 wide with a 600-wide chart gives X =
            ' 100. Half-pixel results are rounded when stored in the Integer X.
            tp.X = (Me.Width / 2) - (TChart1.Width / 2)
            tp.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = tp
            If ReScale Then
                ' The title rectangle is placed horizontally at the middle of the bottom axis and
                ' vertically at the left axis maximum. A bottom axis from 0 to 10 gives RX2 = 5.
                RectTool3(1).PositionUnits = PositionUnits.Pixels
                Dim RX2, ry2 As Single
                RX2 = ((Bar1).Chart.Axes.Bottom.Maximum - (Bar1).Chart.Axes.Bottom.Minimum) / 2 + (Bar1).Chart.Axes.Bottom.Minimum
                ry2 = (Bar1).Chart.Axes.Left.Maximum
                ' ConvXtoPix2 and ConvYtoPix2 take chart coordinates, and their third argument is
                ' then used as a pixel position because the tools are switched to pixel units.
                ConvXtoPix2(RX2, ry2, RectPixX)
                ConvYtoPix2(RX2, ry2, RectPixY)
                ' The rectangle is centred on that point and sits just above it, with its bottom
                ' edge at the point.
                RectTool3(1).Left = RectPixX - (RectTool3(1).Bounds.Width / 2)
                RectTool3(1).Top = RectPixY - RectTool3(1).Bounds.Height
                For I As Integer = 1 To AnnotCount
                    ' The chart is drawn before each box is placed so axis positions reflect the
                    ' new chart size.
                    TChart1.Draw()
                    AnnotationTool1(I).PositionUnits = PositionUnits.Pixels
                    AnnotationTool1(I).EndEdit()
                    ry2 = RY(I)
                    RX2 = RX(I)
                    ConvXtoPix2(RX2, ry2, X2)
                    AnnotationTool1(I).Left = X2
                    ConvYtoPix2(RX2, ry2, Y2)
                    ' The annotation box is centred vertically on its point, with its left edge at
                    ' the point's X.
                    AnnotationTool1(I).Top = Y2 - (AnnotationTool1(I).Height / 2)
                Next
                For I As Integer = 1 To ArrowCount
                    ArrowTool1(I).PositionUnits = PositionUnits.Pixels
                    TChart1.Draw()
                    ArrowTool1(I).PositionUnits = PositionUnits.Pixels
                    RX2 = ArrowX(I)
                    ' For arrows, the X conversion uses whatever ry2 holds at that moment, which
                    ' is the previous item's Y. The arrow's own Y is loaded afterwards for the
                    ' vertical conversion.
                    ConvXtoPix2(RX2, ry2, X2)
                    ArrowTool1(I).Left = X2
                    ry2 = ArrowY(I)
                    ConvYtoPix2(RX2, ry2, Y2)
                    ' The arrow box's top-left corner is set to its point.
                    ArrowTool1(I).Top = Y2
                Next
            End If
        End If
        ' Repeats the normal-state layout for a maximized form. Here annotation height comes from
        ' Bounds.Height rather than Height.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            TChart1.Dock = False
            If SaveZoom Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = SaveHeight
                TChart1.Width = SaveWidth
            End If
            tp2.X = (Me.Width / 2) - (TChart1.Width / 2)
            tp2.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = tp2
            If ReScale Then
                RectTool3(1).PositionUnits = PositionUnits.Pixels
                Dim RX2, ry2 As Single
                RX2 = ((Bar1).Chart.Axes.Bottom.Maximum - (Bar1).Chart.Axes.Bottom.Minimum) / 2 + (Bar1).Chart.Axes.Bottom.Minimum
                ry2 = (Bar1).Chart.Axes.Left.Maximum
                ConvXtoPix2(RX2, ry2, RectPixX)
                ConvYtoPix2(RX2, ry2, RectPixY)
                RectTool3(1).Left = RectPixX - (RectTool3(1).Bounds.Width / 2)
                RectTool3(1).Top = RectPixY - RectTool3(1).Bounds.Height
                For I As Integer = 1 To AnnotCount
                    TChart1.Draw()
                    AnnotationTool1(I).PositionUnits = PositionUnits.Pixels
                    AnnotationTool1(I).EndEdit()
                    ry2 = RY(I)
                    RX2 = RX(I)
                    ConvXtoPix2(RX2, ry2, X2)
                    AnnotationTool1(I).Left = X2
                    ConvYtoPix2(RX2, ry2, Y2)
                    AnnotationTool1(I).Top = Y2 - (AnnotationTool1(I).Bounds.Height / 2)
                Next
                For I As Integer = 1 To ArrowCount
                    ArrowTool1(I).PositionUnits = PositionUnits.Pixels
                    TChart1.Draw()
                    ArrowTool1(I).PositionUnits = PositionUnits.Pixels
                    RX2 = ArrowX(I)
                    ConvXtoPix2(RX2, ry2, X2)
                    ArrowTool1(I).Left = X2
                    ry2 = ArrowY(I)
                    ConvYtoPix2(RX2, ry2, Y2)
                    ArrowTool1(I).Top = Y2
                Next
            End If
        End If
        ' PlotTitle runs last, after the chart and tools have their new positions.
        If ReScale Then PlotTitle()
        Exit Sub
' Any runtime error in the handler, such as tool arrays that are not yet created, ends it quietly
' with the default cursor.
ErrHandler:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
    End Sub
    ''' <summary>
    ''' Must run after TChart1 exists, because every rectangle tool created here attaches to
    ''' TChart1.Chart. An error at any step skips all later settings.
    ''' </summary>
    Public Sub InitVariables()
        On Error GoTo ErrHandler
        ReDim AnnotationTool1(0)
        AnnotationTool1(0) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
        AnnotationTool1(0).Active = False
        Annotation1.Active = False
        ' Slot 1 of RectTool3 is the title rectangle that the resize handler moves.
        ReDim RectTool3(1)
        RectTool3(1) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
        RectTool3(1).Active = False
        ReDim ArrowTool1(20)
        For I As Integer = 0 To 20
            ArrowTool1(I) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            ArrowTool1(I).Active = False
        Next I
        LabelsOff = False
        InitAnnotCallout()
        ' Stacked mode shows all three series together. Otherwise only Bar1 starts active, in
        ' stack group 0.
        If MultiBar1 = True Then
            Bar1.MultiBar = Steema.TeeChart.Styles.MultiBars.Stacked
            Bar2.MultiBar = Steema.TeeChart.Styles.MultiBars.Stacked
            Bar3.MultiBar = Steema.TeeChart.Styles.MultiBars.Stacked
            Bar1.Active = True
            Bar2.Active = True
            Bar3.Active = True
        Else
            Bar1.MultiBar = Steema.TeeChart.Styles.MultiBars.None
            Bar2.MultiBar = Steema.TeeChart.Styles.MultiBars.None
            Bar3.MultiBar = Steema.TeeChart.Styles.MultiBars.None
            Bar1.StackGroup = 0
            Bar1.Active = True
            Bar2.Active = False
            Bar3.Active = False
        End If
        AxisScroll1.Active = False
        ' When NoLabels is 0, every series gets small Arial marks with black arrows. The marks
        ' show point labels when stacked and the series legend text otherwise.
        If NoLabels = 0 Then
            Bar1.Marks.AutoSize = True
            Bar1.Marks.Font.Name = "Arial"
            Bar1.Marks.Font.Size = 6
            Bar1.Marks.Visible = True
            Bar2.Marks.AutoSize = True
            Bar2.Marks.Font.Name = "Arial"
            Bar2.Marks.Font.Size = 6
            Bar2.Marks.Visible = True
            Bar3.Marks.AutoSize = True
            Bar3.Marks.Font.Name = "Arial"
            Bar3.Marks.Font.Size = 6
            Bar3.Marks.Visible = True
            Bar1.Marks.Arrow.Visible = True
            Bar1.Marks.Arrow.Color = Black
            Bar2.Marks.Arrow.Visible = True
            Bar2.Marks.Arrow.Color = Black
            Bar3.Marks.Arrow.Visible = True
            Bar3.Marks.Arrow.Color = Black
            If MultiBar1 = True Then
                Bar1.Marks.Series.Title = ColTitle(XCol)
                Bar2.Marks.Series.Title = ColTitle(YCol)
                Bar3.Marks.Series.Title = ColTitle(ZCol)
                Bar1.Marks.Style = MarksStyles.Label
                Bar2.Marks.Style = MarksStyles.Label
                Bar3.Marks.Style = MarksStyles.Label
            Else
                Bar1.Marks.Series.Title = ColTitle(XCol)
                Bar2.Marks.Series.Title = ColTitle(YCol)
                Bar3.Marks.Series.Title = ColTitle(ZCol)
                Bar1.Marks.Style = MarksStyles.Legend
                Bar2.Marks.Style = MarksStyles.Legend
                Bar3.Marks.Style = MarksStyles.Legend
            End If
        Else
            Bar1.Marks.Visible = False
            Bar2.Marks.Visible = False
            Bar3.Marks.Visible = False
        End If
        ' Gives the three series distinct depths: 2, 1 and 0.
        Bar1.ZOrder = 2
        Bar2.ZOrder = 1
        Bar3.ZOrder = 0
        Bar1.Legend.Visible = True
        Bar2.Legend.Visible = True
        Bar3.Legend.Visible = True
        ' Titles are trimmed so a title of only spaces counts as empty. A series with an empty
        ' title is turned off with its marks and legend entry, even if it was switched on above.
        ColTitle(XColBar) = Trim(ColTitle(XColBar))
        ColTitle(YColBar) = Trim(ColTitle(YColBar))
        ColTitle(ZColBar) = Trim(ColTitle(ZColBar))
        If ColTitle(XColBar) = "" Then
            Bar1.Active = False
            Bar1.Marks.Visible = False
            Bar1.Legend.Visible = False
        End If
        If ColTitle(YColBar) = "" Then
            Bar2.Active = False
            Bar2.Marks.Visible = False
            Bar2.Legend.Visible = False
        End If
        If ColTitle(ZColBar) = "" Then
            Bar3.Active = False
            Bar3.Marks.Visible = False
            Bar3.Legend.Visible = False
        End If
        GetValueFormat()
        SavePlotScale = AutoPlotScale
        DrawLine2.Active = False
        DrawLine3.Active = False
        DrawLine4.Active = False
        DrawLine5.Active = False
        DrawLine6.Active = False
        TChart1.Zoom.Direction = 2
        ' The tick count starts from ArrayCount3, and the flag shows that no tick change has been
        ' made yet.
        TickCount = ArrayCount3
        NewXT = 10
        TickChanged = False
        DisplayLabels = CBool(DisplayLabels1)
        Fieldlines = CBool(Fieldlines1)
        ' FromOle turns the stored OLE colour integers into .NET colours.
        LineColor = System.Drawing.ColorTranslator.FromOle(DefaultColor)
        Tickmarks1 = True
        Tickmarks = CBool(Tickmarks1)
        FontColor = System.Drawing.ColorTranslator.FromOle(FontColor1)
        ChartBackColor = Black
        DoZScale = False
        SymbSize = SymbSize1
        TSymbolSolid = SymbolSolid
        TLinePlot = LinePlot
        TLS = 1
        SavePlotScale = AutoPlotScale
        ' The saved size is the same area the resize handler fills when SaveZoom is on: the form
        ' width and the client height below the strips.
        SaveWidth = Me.Width
        SaveHeight = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
        HScrollBar1.Value = 50
        VScrollBar1.Value = 50
        SaveZoom = True
        ' ResizePlots1 and Options > Chart Size... keep the chart size under these names (pixels,
        ' and Xplotsize, Yplotsize in cm).
        GetPapsize5()
        AutoSizePlot = SaveZoom : Xplotsize1 = SaveWidth : Yplotsize1 = SaveHeight
        ' Converts pixels to centimetres using the device DPI. For example, 960 pixels at 96 DPI
        ' gives 960 / 96 * 2.54 = 25.4 cm.
        Xplotsize = Xplotsize1 / pDpiVax * 2.54 : Yplotsize = Yplotsize1 / pDpiVay * 2.54
        MinXT = MinXT1
        MaxXT = MaxXT1
        MinYT = MinYT1
        MaxYT = MaxYT1
        MyTitle = Title11
        Bar1.Title = Series1Title
        Bar2.Title = Series2Title
        Bar3.Title = Series3Title
        SavTitle1 = Series1Title
        SavTitle2 = Series2Title
        SavTitle3 = Series3Title
        ' The chart legend of three series names them so (SampleToolStripMenuItem_Click).
        LegendEntry1 = SavTitle1 : LegendEntry2 = SavTitle2 : LegendEntry3 = SavTitle3
        ' All fonts here use pixel units, so their sizes are pixel heights rather than points.
        MySymbolFont = New System.Drawing.Font("Minsymbol", 12, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Dim myStyle As System.Drawing.FontStyle
        myStyle = System.Drawing.FontStyle.Regular
        ' Each style flag is added with Or, so bold and italic together give Bold Or Italic on a
        ' Regular base.
        If AxesTFontBold1 Then
            myStyle = myStyle Or System.Drawing.FontStyle.Bold
        End If
        If AxesTFontItalic1 Then
            myStyle = myStyle Or System.Drawing.FontStyle.Italic
        End If
        If AxesTFontUnderline1 Then
            myStyle = myStyle Or System.Drawing.FontStyle.Underline
        End If
        If AxesTFontStrikeOut1 Then
            myStyle = myStyle Or System.Drawing.FontStyle.Strikeout
        End If
        AxesTFontNew = New System.Drawing.Font(AxesTFont1, AxesTFontSize1, myStyle, System.Drawing.GraphicsUnit.Pixel)
        AxesTFontColor = System.Drawing.ColorTranslator.FromOle(AxesTFontColor1)
        Dim myStyle1 As System.Drawing.FontStyle
        myStyle1 = System.Drawing.FontStyle.Regular
        If AxesFontBold1 Then
            myStyle1 = myStyle1 Or System.Drawing.FontStyle.Bold
        End If
        If AxesFontItalic1 Then
            myStyle1 = myStyle1 Or System.Drawing.FontStyle.Italic
        End If
        If AxesFontUnderline1 Then
            myStyle1 = myStyle1 Or System.Drawing.FontStyle.Underline
        End If
        If AxesFontStrikeOut1 Then
            myStyle1 = myStyle1 Or System.Drawing.FontStyle.Strikeout
        End If
        AxesFont = New System.Drawing.Font(AxesFont1, AxesFontSize1, myStyle1, System.Drawing.GraphicsUnit.Pixel)
        AxesFontColor = System.Drawing.ColorTranslator.FromOle(AxesFontColor1)
        TitleFontText = TitleFont1
        TitleFontSize = TitleFontSize1
        ' The title style built here is applied only to SymbolFont. The title face and size are
        ' kept separately in TitleFontText and TitleFontSize.
        Dim myStyle2 As System.Drawing.FontStyle
        myStyle2 = System.Drawing.FontStyle.Regular
        If TitleFontBold1 Then
            myStyle2 = myStyle2 Or System.Drawing.FontStyle.Bold
        End If
        If TitleFontItalic1 Then
            myStyle2 = myStyle2 Or System.Drawing.FontStyle.Italic
        End If
        If TitleFontUnderline1 Then
            myStyle2 = myStyle2 Or System.Drawing.FontStyle.Underline
        End If
        If TitleFontStrikeOut1 Then
            myStyle2 = myStyle2 Or System.Drawing.FontStyle.Strikeout
        End If
        TitleFontColor = System.Drawing.ColorTranslator.FromOle(TitleFontColor1)
        ' The menus (Set Title..., Diagram Color..., Borders..., Draw Color...) keep these; they
        ' start from the settings above.
        SetTitle1 = MyTitle : SetTitleFontColor1 = TitleFontColor : Borderstyle2 = Borderstyle1
        DiagramColor = LineColor : SelectedColor = LineColor
        SymbolFont = New System.Drawing.Font("Symbol", 8, myStyle2, System.Drawing.GraphicsUnit.Pixel)
        Dim myStyle3 As System.Drawing.FontStyle
        myStyle3 = System.Drawing.FontStyle.Regular
        NewSymbolFont = New System.Drawing.Font("Arial", 12, myStyle3, System.Drawing.GraphicsUnit.Pixel)
        ' An OLE colour of 0 is black.
        NewSymbolColor = System.Drawing.ColorTranslator.FromOle(0)
        LabelFont1 = New System.Drawing.Font("Small Fonts", 6, myStyle3, System.Drawing.GraphicsUnit.Pixel)
        MyFont = "Arial"
        MyFontSize = 10
        AxesBold = False
        AxesItalic = False
        PlotAxesTitle(1) = AxesTitle(1)
        PlotAxesTitle(2) = AxesTitle(2)
        PlotAxesTitle(3) = AxesTitle(3)
        PlotAxesTitle(4) = AxesTitle(4)
        UndoDrawToolStripMenuItem.Enabled = False
        GlobPatSize = 12
        GlobPatType = 108
        GlobPatFont = "WingDings"
        SelSymbol = "33"
        ' View is set only when Num is zero. PointCount always takes Num.
        If Num = 0.0# Then
            View = True
        Else
            View = False
        End If
        UndoT = 0
        Pressed = False
        undoCount = 1
        PointCount = Num
        ' HSymbol is -1 when labels are shown and 0 when they are not.
        If NoLabels = 0 Then
            HSymbol = -1
        Else
            HSymbol = 0
        End If
        If DisplayLabels = True Then
            DisplayLabels = True
        End If
        ' The menu check follows Tickmarks. Since Tickmarks1 was set to True just above, Tickmarks
        ' is True here.
        If Tickmarks = False Then
            TickMarksToolStripMenuItem.Checked = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            Tickmarks = True
        End If
        ' A border size outside 1 to 5 falls back to 3. ToolStripMenuItem5 to ToolStripMenuItem9
        ' stand for sizes 1 to 5, and exactly one stays checked. For example, BordSize1 = 7
        ' becomes 3 and checks ToolStripMenuItem7.
        If BordSize1 < 1 Or BordSize1 > 5 Then BordSize1 = 3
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
' An error ends initialisation quietly with the default cursor, leaving every later setting
' unapplied.
ErrHandler:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' Opens TeeChart's built-in editor on the live chart, so changes made there apply to TChart1
    ''' directly.
    ''' </summary>
    Private Sub ChartEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartEditorToolStripMenuItem.Click
        TChart1.ShowEditor()
    End Sub

End Class
