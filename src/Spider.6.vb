' Sets up and lays out a spider plot on the Spider form. InitVariables copies global settings into
' form fields, builds the fonts and creates the pools of RectangleTool objects used for the title,
' annotations and labels. Spider_SizeChanged runs whenever the form size changes. It shows or
' hides the scroll bars, resizes and centres TChart1, and, when PlotTitleLoad is set, puts the
' title, annotation and label tools back at their chart coordinates before calling PlotTitle.
' InitClassLabel fills in one pooled label tool, so InitVariables must run first to create
' LabelClass. GetPlotType runs InitXY, LogPlot and PlotTitle in that order.
Imports Steema
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart
Imports Steema.TeeChart.Editors
Imports Steema.TeeChart.Editors.Export

Partial Public Class Spider
    Inherits System.Windows.Forms.Form

    Dim PlotFlag2 As Integer
    Dim DynamicFlag As Boolean
    Dim ScrollFlag As Integer
    Dim CurGraphType As String
    Dim NumRecords As Long
    Dim nLabel As Integer
    Dim FormPrinting As Boolean
    Dim NumArrows As Integer
    Dim ToolFlag1 As Boolean
    Dim LinePlotFlag As Boolean
    Dim Title As String
    Dim LabelFont As String
    Dim LabelFontSize As Single
    Dim DrawBorders As Boolean
    Dim SetCorner As Boolean
    Dim AxesTFont As Font
    Dim AxesFont As Font
    Dim AxesFontColor As Color
    Dim AxesTFontColor As Color
    Dim TitleFont As String
    Dim TitleFontSize As Single
    Dim TitleFontColor As Color
    Dim TitleX1 As Single
    Dim TitleY5 As Single
    ''' <summary>
    ''' Only slots 1 to 4 are filled, from AxesTitle(1) to AxesTitle(4) in InitVariables; slot 0 is
    ''' left empty.
    ''' </summary>
    Dim AxisTitles(4) As String
    Dim LabelColor As Color
    Dim DisplayLabels As Boolean
    Dim TickMarks As Boolean
    Dim Fieldlines As Boolean
    Dim PlotForeColor As Color
    Dim ArrayCount As Integer
    Dim YMin1 As Single
    Dim YMax1 As Single
    Dim MinX As Single
    Dim MaxX As Single
    Dim MinY As Single
    Dim MaxY As Single
    Dim XMin As Single
    Dim XMax As Single
    Dim AutoPlot As Boolean
    Dim MinSymbolFont As Font
    Dim SymbSize As Single
    Dim ScaleFontSize As Font
    Dim XLabel As Font
    Dim SolidSymbol As Boolean
    Dim LabelCount As Integer
    ''' <summary>
    ''' Label1X and Label1Y hold each label's position in chart values, indexed from 1 to
    ''' LabelCount, and Spider_SizeChanged converts them back to pixels.
    ''' </summary>
    Dim Label1X() As Single
    Dim Label1Y() As Single
    Dim PlotTitleLoad As Boolean
    ''' <summary>
    ''' SpiderStack gives the x value and AnnotAngle the y value of each annotation point, indexed
    ''' from 1 to NumArrows.
    ''' </summary>
    Dim SpiderStack() As Single
    Dim AnnotAngle() As Single
    Dim NumSymbols As Single
    Dim SpiderNorm As String
    ''' <summary>
    ''' SetCorner1 and SetCorner2 are the fixed chart width and height used when SetWindow is False;
    ''' when SetWindow is True the chart fills the form instead.
    ''' </summary>
    Dim SetCorner1 As Single
    Dim SetCorner2 As Single
    Dim SetWindow As Boolean
    Dim XInterval As Integer
    Dim CurFlag As Boolean
    Dim MarkProg As Boolean
    Dim VScrollFlag As Short

    ''' <summary>
    ''' TitleClass uses only slot 1, LabelClass uses slots 0 to 20, and AnnotClass starts with just
    ''' slot 0, all created inactive by InitVariables.
    ''' </summary>
    Dim AnnotClass() As TeeChart.Tools.RectangleTool
    Dim LabelClass() As TeeChart.Tools.RectangleTool
    Dim TitleClass() As TeeChart.Tools.RectangleTool

    ''' <summary>
    ''' LabelIndex must be in 0 to 20, the range InitVariables allocates. The label is placed in
    ''' pixels, with its text set before its width is read.
    ''' </summary>
    Public Sub InitClassLabel(ByVal LabelIndex As Integer, ByVal LabelX As Integer, ByVal LabelY As Integer, ByVal LabelT As String)   'Added X4


        LabelClass(LabelIndex).PositionUnits = TeeChart.PositionUnits.Pixels

        CType(LabelClass(LabelIndex).Shape, TeeChart.Drawing.TextShape).AutoSize = True

        LabelClass(LabelIndex).AllowResize = False
        LabelClass(LabelIndex).AllowEdit = False
        LabelClass(LabelIndex).AllowDrag = False

        LabelClass(LabelIndex).AutoSize = True
        CType(LabelClass(LabelIndex).Shape, TeeChart.Drawing.TextShape).Transparent = True
        CType(LabelClass(LabelIndex).Shape, TeeChart.Drawing.TextShape).Font.Color = LabelColor
        CType(LabelClass(LabelIndex).Shape, TeeChart.Drawing.TextShape).Font.Name = "MS Sans Serif"
        CType(LabelClass(LabelIndex).Shape, TeeChart.Drawing.TextShape).Font.Size = 6
        CType(LabelClass(LabelIndex).Shape, TeeChart.Drawing.TextShape).Font.Bold = False
        CType(LabelClass(LabelIndex).Shape, TeeChart.Drawing.TextShape).Font.Italic = False
        CType(LabelClass(LabelIndex).Shape, TeeChart.Drawing.TextShape).Font.Underline = False

        ' Text and Active are set before Left is computed, so Bounds.Width is measured for the new
        ' text.
        LabelClass(LabelIndex).Shape.CustomPosition = True
        LabelClass(LabelIndex).Text = LabelT
        LabelClass(LabelIndex).Active = True

        ' Shifts the label left by a quarter of its width rather than centring it; for LabelX =
        ' 200 and a 40-pixel-wide label, Left = 200 - 10 = 190.
        LabelClass(LabelIndex).Left = CInt(LabelX - LabelClass(LabelIndex).Bounds.Width / 4.0#)

        LabelClass(LabelIndex).Top = LabelY
        CType(LabelClass(LabelIndex).Shape, TeeChart.Drawing.TextShape).Visible = True

    End Sub

    ''' <summary>
    ''' Flips a y value against TopY in place, because both arguments are ByRef; with TopY = 400 and
    ''' Yval1 = 150, Yval1 becomes 250.
    ''' </summary>
    Public Sub ConvY2(ByRef Yval1 As Single, ByRef TopY As Single)

        Yval1 = TopY - Yval1

    End Sub

    ''' <summary>
    ''' Turns on selection for the DrawLine1 tool after UnDoStatus, and sets ToolFlag1 to record
    ''' that drawing mode is on.
    ''' </summary>
    Private Sub StartDrawToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        UnDoStatus()

        Me.TChart1.Cursor = Cursors.Arrow
        Me.DrawLine1.EnableSelect = True
        ToolFlag1 = True


    End Sub

    Private Sub SaveDiagramAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDiagramAsToolStripMenuItem.Click

        ' holdEdit is typed as Object, so Text and ShowDialog are bound late at run time. The legend
        ' scroll bar is switched off while the export dialog is open.
        Dim holdEdit As Object = New Editors.Export.ExportEditor(Me.TChart1.Chart)
        Me.LegendScrollBar1.Active = False

        holdEdit.Text = "Export Diagram"
        holdEdit.ShowDialog()
        ' ShowDialog is modal, so this line runs only after the user closes the export dialog.
        Me.LegendScrollBar1.Active = True

        On Error GoTo DoNothing
        Exit Sub
DoNothing:
    End Sub

    Private Sub SpiderResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize


    End Sub


    Private Sub Spider_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin


    End Sub

    Private Sub Spider_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd


    End Sub

    Private Sub Spider_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        Dim NumLabel As Integer
        Dim ptPoint As Point

        Dim ptPoint1 As Point

        Dim LX1, Ly1 As Single
        Dim nArrow As Integer
        Dim TChartX As Integer
        Dim TChartY As Integer

        ' Any run-time error from here on jumps to DoNothing, which only resets the cursor, so the
        ' rest of the layout is skipped.
        On Error GoTo DoNothing
        ' Options > Chart Size... keeps the chart's size as CustomPaper and gintPSXpix/gintPSYpix.
        SetWindow = CustomPaper : SetCorner1 = gintPSXpix : SetCorner2 = gintPSYpix

        ' Scroll bars are needed when the chart is wider than the form or taller than the client
        ' area left below the tool strip and menu strip.
        Dim newWidth As Boolean = Me.TChart1.Width > Me.Width

        Dim newHeight As Boolean = Me.TChart1.Height > ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height

        If newWidth Or newHeight Then

            Me.HScrollBar1.Height = 20
            Me.VScrollBar1.Width = 20
            Me.HScrollBar1.Width = ClientSize.Width
            Me.HScrollBar1.Left = 0
            Me.HScrollBar1.Top = ClientSize.Height - 20
            Me.HScrollBar1.Enabled = True
            Me.HScrollBar1.Visible = True
            ' The vertical bar runs from just under the two strips to just above the horizontal
            ' bar; with client height 600 and strips of 25 and 24, height = 600 - 25 - 24 - 20 - 1
            ' = 530 and Top = 50.
            Me.VScrollBar1.Height = ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height - Me.HScrollBar1.Height - 1
            Me.VScrollBar1.Left = ClientSize.Width - 20
            Me.VScrollBar1.Top = 1 + Me.ToolStrip1.Height + Me.MenuStrip1.Height
            Me.VScrollBar1.Enabled = True
            Me.VScrollBar1.Visible = True

        Else

            ' The bars are still sized and placed here, then disabled and hidden.
            Me.HScrollBar1.Height = 20
            Me.VScrollBar1.Width = 20
            Me.HScrollBar1.Width = Me.Width
            Me.HScrollBar1.Left = 0
            Me.HScrollBar1.Top = ClientSize.Height - 20 - Me.ToolStrip1.Height - Me.MenuStrip1.Height
            Me.HScrollBar1.Enabled = False
            Me.HScrollBar1.Visible = False
            Me.VScrollBar1.Height = ClientSize.Height - Me.ToolStrip1.Height - 20 - Me.MenuStrip1.Height
            Me.VScrollBar1.Left = Me.Width - 20
            Me.VScrollBar1.Top = 0 + Me.ToolStrip1.Height + Me.MenuStrip1.Height
            Me.VScrollBar1.Enabled = False
            Me.VScrollBar1.Visible = False
        End If


        ' Placement runs only for the Normal and Maximized states, so a minimized form gets only
        ' the scroll-bar and PlotTitle work.
        If Me.WindowState = FormWindowState.Normal Then
            Me.TChart1.Dock = System.Windows.Forms.DockStyle.None
            ' With SetWindow True the chart fills the space under the strips; otherwise it takes
            ' the fixed size held in SetCorner1 by SetCorner2.
            If (Me.SetWindow = True) Then
                Me.TChart1.Height = ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height
                Me.TChart1.Width = Me.Width
            Else
                Me.TChart1.Height = Me.SetCorner2
                Me.TChart1.Width = Me.SetCorner1
            End If
            ' Centres the chart horizontally; a form 800 wide with a chart 600 wide gives X = 100,
            ' and a chart wider than the form gets a negative X.
            ptPoint.X = CInt(Me.Width / 2.0# - Me.TChart1.Width / 2.0#)
            ptPoint.Y = Me.ToolStrip1.Height + Me.MenuStrip1.Height
            Me.TChart1.Location = ptPoint

            If Me.PlotTitleLoad Then    'Added X4.2C
                Me.TitleClass(1).PositionUnits = TeeChart.PositionUnits.Pixels

                ' The title anchor is the middle of the bottom axis at the top of the left axis; a
                ' bottom axis from 0 to 10 gives LX1 = 5.
                LX1 = CSng(CDbl((Points1.Chart.Axes.Bottom.Maximum - Points1.Chart.Axes.Bottom.Minimum) / 2.0#) + CDbl(Points1.Chart.Axes.Bottom.Minimum))
                Ly1 = CSng(Points1.Chart.Axes.Left.Maximum)

                Me.ConvXtoPix2(LX1, Ly1, Me.TitleX1)
                Me.ConvYtoPix2(LX1, Ly1, Me.TitleY5)

                ' Centres the title over the anchor and rests its bottom edge on it.
                Me.TitleClass(1).Left = CInt(Me.TitleX1 - Me.TitleClass(1).Bounds.Width / 2.0#)
                Me.TitleClass(1).Top = CInt(Me.TitleY5 - Me.TitleClass(1).Bounds.Height)

                ' Relies on AnnotClass, SpiderStack and AnnotAngle holding at least NumArrows + 1
                ' elements; an index past their end raises an error that goes to DoNothing.
                For nArrow = 1 To Me.NumArrows
                    ' The chart is redrawn on every pass so the new size is laid out before
                    ' positions are converted to pixels.
                    Me.TChart1.Draw()

                    Me.AnnotClass(nArrow).PositionUnits = TeeChart.PositionUnits.Pixels
                    Me.AnnotClass(nArrow).EndEdit()

                    Ly1 = Me.AnnotAngle(nArrow)
                    LX1 = Me.SpiderStack(nArrow)

                    Me.ConvXtoPix2(LX1, Ly1, TChartX)
                    Me.AnnotClass(nArrow).Left = TChartX
                    Me.ConvYtoPix2(LX1, Ly1, TChartY)
                    ' The annotation's left edge sits on the point, and it is centred vertically
                    ' by taking half its height off the y pixel.
                    Me.AnnotClass(nArrow).Top = CInt(TChartY - Me.AnnotClass(nArrow).Height / 2.0#)
                Next nArrow

                ' LabelCount may not exceed 20, the top index of LabelClass; labels keep their
                ' top-left corner on the converted point.
                For NumLabel = 1 To LabelCount
                    Me.LabelClass(NumLabel).PositionUnits = TeeChart.PositionUnits.Pixels
                    Me.TChart1.Draw()
                    Me.LabelClass(NumLabel).PositionUnits = TeeChart.PositionUnits.Pixels

                    LX1 = Me.Label1X(NumLabel)
                    Me.ConvXtoPix2(LX1, Ly1, TChartX)
                    Me.LabelClass(NumLabel).Left = TChartX

                    Ly1 = Me.Label1Y(NumLabel)
                    Me.ConvYtoPix2(LX1, Ly1, TChartY)
                    Me.LabelClass(NumLabel).Top = TChartY
                Next NumLabel
            End If
        End If

        ' Does the same sizing and repositioning as the Normal branch, for a maximized window.
        If WindowState = FormWindowState.Maximized Then
            Me.TChart1.Dock = System.Windows.Forms.DockStyle.None
            If (Me.SetWindow = True) Then
                Me.TChart1.Height = ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height
                Me.TChart1.Width = Me.Width
            Else
                Me.TChart1.Height = Me.SetCorner2
                Me.TChart1.Width = Me.SetCorner1
            End If
            ptPoint1.X = CInt(Me.Width / 2.0# - Me.TChart1.Width / 2.0#)
            ptPoint1.Y = Me.ToolStrip1.Height + Me.MenuStrip1.Height
            Me.TChart1.Location = ptPoint1

            If Me.PlotTitleLoad Then
                Me.TitleClass(1).PositionUnits = TeeChart.PositionUnits.Pixels

                LX1 = CSng(CDbl((Points1.Chart.Axes.Bottom.Maximum - Points1.Chart.Axes.Bottom.Minimum) / 2.0#) + CDbl(Points1.Chart.Axes.Bottom.Minimum))
                Ly1 = CSng(Points1.Chart.Axes.Left.Maximum)

                Me.ConvXtoPix2(LX1, Ly1, Me.TitleX1)
                Me.ConvYtoPix2(LX1, Ly1, Me.TitleY5)

                Me.TitleClass(1).Left = CInt(Me.TitleX1 - Me.TitleClass(1).Bounds.Width / 2.0#)
                Me.TitleClass(1).Top = CInt(Me.TitleY5 - Me.TitleClass(1).Bounds.Height)

                For nArrow = 1 To Me.NumArrows
                    Me.TChart1.Draw()

                    Me.AnnotClass(nArrow).PositionUnits = TeeChart.PositionUnits.Pixels
                    Me.AnnotClass(nArrow).EndEdit()

                    Ly1 = Me.AnnotAngle(nArrow)
                    LX1 = Me.SpiderStack(nArrow)

                    Me.ConvXtoPix2(LX1, Ly1, TChartX)
                    Me.AnnotClass(nArrow).Left = TChartX
                    Me.ConvYtoPix2(LX1, Ly1, TChartY)
                    Me.AnnotClass(nArrow).Top = CInt(TChartY - Me.AnnotClass(nArrow).Bounds.Height / 2.0#)
                Next nArrow

                For NumLabel = 1 To LabelCount
                    Me.LabelClass(NumLabel).PositionUnits = TeeChart.PositionUnits.Pixels
                    Me.TChart1.Draw()
                    Me.LabelClass(NumLabel).PositionUnits = TeeChart.PositionUnits.Pixels

                    LX1 = Me.Label1X(NumLabel)
                    Me.ConvXtoPix2(LX1, Ly1, TChartX)
                    Me.LabelClass(NumLabel).Left = TChartX

                    Ly1 = Me.Label1Y(NumLabel)
                    Me.ConvYtoPix2(LX1, Ly1, TChartY)
                    Me.LabelClass(NumLabel).Top = TChartY
                Next NumLabel
            End If
        End If

        ' PlotTitle is only called once a plot has been loaded.
        If Not Me.PlotTitleLoad Then Exit Sub

        PlotTitle()

        Exit Sub

' Error exit for the whole handler: it resets the cursor and leaves the layout as far as it got.
DoNothing:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub EditTitleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartEditorToolStripMenuItem.Click

        ' Opens the built-in TeeChart editor on TChart1 from the Chart Editor menu item.
        Me.TChart1.ShowEditor()

    End Sub

    ''' <summary>
    ''' Must run before InitClassLabel or Spider_SizeChanged uses the tool arrays, because it
    ''' creates them and copies the global plot settings into the form's fields.
    ''' </summary>
    Sub InitVariables()

        Dim FontStyle As FontStyle
        Dim FontStyle1 As FontStyle
        Dim FontStyle2 As FontStyle

        Dim FontStyle5 As FontStyle

        Dim i As Integer

        On Error GoTo DoNothing

        ReDim AnnotClass(0)

        AnnotClass(0) = New TeeChart.Tools.RectangleTool(Me.TChart1.Chart)
        AnnotClass(0).Active = False
        Annotation1.Active = False 'Added X4 to fix trace bug

        ReDim TitleClass(1)

        ' Only index 1 of TitleClass gets a tool; index 0 stays Nothing.
        TitleClass(1) = New TeeChart.Tools.RectangleTool(Me.TChart1.Chart)
        TitleClass(1).Active = False

        ReDim LabelClass(20)

        For i = 0 To 20
            LabelClass(i) = New TeeChart.Tools.RectangleTool(Me.TChart1.Chart)
            LabelClass(i).Active = False
        Next i
        ' InitXY hides these labels under the name RectTool.
        RectTool = LabelClass
        MarkProg = False

        InitAnnotCallout()

        NoLabels = -1

        If NoLabels = 0 Then
            CType(Points1.Marks, TeeChart.Drawing.TextShape).AutoSize = False
            CType(Points1.Marks, TeeChart.Drawing.TextShape).Font.Name = "Arial"
            CType(Points1.Marks, TeeChart.Drawing.TextShape).Font.Size = 6
            CType(Points1.Marks, TeeChart.Drawing.Shape).Visible = True
            CType(Points1.Marks, TeeChart.Drawing.TextShape).AutoSize = False
            Points1.Marks.Style = MarksStyles.Label
            Points1.Marks.Style = MarksStyles.Label
            CType(Points1.Marks, TeeChart.Drawing.Shape).Transparent = True
            Points1.Marks.Arrow.Visible = True
            Points1.Marks.Arrow.Color = System.Drawing.Color.Black
        Else
            CType(Points1.Marks, TeeChart.Drawing.Shape).Visible = False
        End If

        GetValueFormat()
        AxisScroll1.Active = False

        'Fill arrays
        NumSymbols = NumElements
        SpiderNorm = SpiderNorm1

        DrawLine2.Active = False     'Crosshair lines
        DrawLine3.Active = False
        DrawLine4.Active = False


        Me.TChart1.Zoom.Direction = ZoomDirections.Both

        'Made this a global variable
        ArrayCount = ArrayCount2

        ' The global flags are numbers, and any nonzero value counts as True.
        DisplayLabels = (DisplayLabels1 <> 0)
        Fieldlines = (Fieldlines1 <> 0)
        ' FromOle reads the value as an OLE colour with red in the low byte, so 255 gives pure
        ' red.
        LabelColor = ColorTranslator.FromOle(CInt(DefaultColor))
        ' Tickmarks1 is forced on, so TickMarks comes out True and the Tick Marks menu item below
        ' ends up checked.
        Tickmarks1 = True
        TickMarks = (Tickmarks1 <> 0)
        CurFlag = False

        FontColor = ColorTranslator.FromOle(CInt(FontColor1))
        PlotForeColor = System.Drawing.Color.Black

        FormPrinting = False

        SymbSize = SymbSize1
        PointerVis = True

        'AllArrays
        SolidSymbol = SymbolSolid

        'Spider Graph
        LinePlotFlag = LinePlot

        VScrollFlag = 1

        CurGraphType = GraphType
        AutoPlot = AutoPlotScale
        ' The default fixed size matches the fill size: the form width by the client height left
        ' under the two strips.
        SetCorner1 = Me.Width
        SetCorner2 = ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height

        Me.HScrollBar1.Value = 50
        Me.VScrollBar1.Value = 50
        SetWindow = True
        ' ResizePlots1 (Edit > Refresh, Options > Chart Size...) sizes the chart by CustomPaper.
        CustomPaper = SetWindow
        XInterval = 10

        MinX = 0
        MaxX = 10.0#
        MinY = MinYT1
        MaxY = MaxYT1
        XMin = 0
        XMax = 10.0#


        YMin1 = MinYT1
        YMax1 = MaxYT1

        Title = Title11

        ' All fonts here use GraphicsUnit.Pixel, so their sizes are in pixels, not points.
        MinSymbolFont = New Font("Minsymbol", 12, FontStyle.Regular, GraphicsUnit.Pixel)


        ' Each style flag is ORed in, so bold plus italic gives Bold Or Italic, and no flags
        ' leaves Regular.
        FontStyle = FontStyle.Regular
        If (AxesTFontBold1 = True) Then
            FontStyle = FontStyle Or FontStyle.Bold
        End If
        If (AxesTFontItalic1 = True) Then
            FontStyle = FontStyle Or FontStyle.Italic
        End If
        If (AxesTFontUnderline1 = True) Then
            FontStyle = FontStyle Or FontStyle.Underline
        End If
        If (AxesTFontStrikeOut1 = True) Then
            FontStyle = FontStyle Or FontStyle.Strikeout
        End If
        AxesTFont = New Font(AxesTFont1, AxesTFontSize1, FontStyle, GraphicsUnit.Pixel)

        AxesTFontColor = ColorTranslator.FromOle(CInt(AxesTFontColor1))

        FontStyle1 = FontStyle.Regular
        If (AxesFontBold1 = True) Then
            FontStyle1 = FontStyle1 Or FontStyle.Bold
        End If
        If (AxesFontItalic1 = True) Then
            FontStyle1 = FontStyle1 Or FontStyle.Italic
        End If
        If (AxesFontUnderline1 = True) Then
            FontStyle1 = FontStyle1 Or FontStyle.Underline
        End If
        If (AxesFontStrikeOut1 = True) Then
            FontStyle1 = FontStyle1 Or FontStyle.Strikeout
        End If

        AxesFont = New Font(AxesFont1, AxesFontSize1, FontStyle1, GraphicsUnit.Pixel)
        AxesFontColor = ColorTranslator.FromOle(CInt(AxesFontColor1))

        TitleFont = TitleFont1
        TitleFontSize = TitleFontSize1

        ' The title style flags end up only in ScaleFontSize; the title itself keeps just a font
        ' name and size.
        FontStyle2 = FontStyle.Regular
        If (TitleFontBold1 = True) Then
            FontStyle2 = FontStyle2 Or FontStyle.Bold
        End If
        If (TitleFontItalic1 = True) Then
            FontStyle2 = FontStyle2 Or FontStyle.Italic
        End If
        If (TitleFontUnderline1 = True) Then
            FontStyle2 = FontStyle2 Or FontStyle.Underline
        End If
        If (TitleFontStrikeOut1 = True) Then
            FontStyle2 = FontStyle2 Or FontStyle.Strikeout
        End If
        TitleFontColor = ColorTranslator.FromOle(CInt(Module1.TitleFontColor1))

        ScaleFontSize = New Font("Symbol", 8, FontStyle2, GraphicsUnit.Pixel)  'Print Log symbols

        'Font for other symbols
        FontStyle5 = FontStyle.Regular

        NewSymbolFont = New Font("Arial", 12, FontStyle5, GraphicsUnit.Pixel)  'Print other symbols
        NewSymbolColor = ColorTranslator.FromOle(0)

        Me.XLabel = New Font("Small Fonts", 6, FontStyle5, GraphicsUnit.Pixel)

        'Default settings for axes, default restored when PlotXY is run
        LabelFont = "Arial"
        LabelFontSize = 10
        DrawBorders = False
        SetCorner = False
        AxisTitles(1) = AxesTitle(1)
        AxisTitles(2) = AxesTitle(2)
        AxisTitles(3) = AxesTitle(3)
        AxisTitles(4) = AxesTitle(4)

        UndoDrawToolStripMenuItem.Enabled = False

        'Font for other symbols
        GlobPatSize = 12.0#
        GlobPatType = 108
        GlobPatFont = "WingDings"

        SelSymbol = "33"

        ' View is True only when Num is zero.
        If Num = 0 Then
            View = True
        Else
            View = False
        End If

        ScrollFlag = 0
        DynamicFlag = False
        Me.PlotFlag2 = 1

        NumRecords = CLng(Num)


        If (NoLabels = 0) Then
            nLabel = -1
        Else
            nLabel = 0
        End If

        If (TickMarks = False) Then
            TickMarksToolStripMenuItem.Checked = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            TickMarks = True
        End If


        ' A border size outside 1 to 5, such as 0 or 7, is reset to 3 before the menu is ticked.
        If (BordSize1 < 1) Or (BordSize1 > 5) Then BordSize1 = 3
        ' All five size items are cleared first so that exactly one ends checked: size 1 checks
        ' ToolStripMenuItem5, up to size 5 for ToolStripMenuItem9.
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False

        If (BordSize1 = 1) Then ToolStripMenuItem5.Checked = True
        If (BordSize1 = 2) Then ToolStripMenuItem6.Checked = True
        If (BordSize1 = 3) Then ToolStripMenuItem7.Checked = True
        If (BordSize1 = 4) Then ToolStripMenuItem8.Checked = True
        If (BordSize1 = 5) Then ToolStripMenuItem9.Checked = True

        Exit Sub

DoNothing:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets up the toolbar for a two-axis X and Y readout by hiding the Z box, then runs InitXY,
    ''' LogPlot and PlotTitle in that order.
    ''' </summary>
    Public Sub GetPlotType()

        Me.ToolStripLabel1.Visible = False
        Me.ZToolStripTextBox1.Visible = False
        Me.XToolStripLabel1.Text = "X:"
        Me.YToolStripLabel1.Text = "Y:"

        InitXY()

        LogPlot()
        PlotTitle()

    End Sub

    ''' <summary>
    ''' Resets the plot with InitXY before GetGraphType, so the graph type is chosen on a freshly
    ''' set-up chart.
    ''' </summary>
    Private Sub PlotTypetoolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        InitXY()


        GetGraphType()

    End Sub

End Class
