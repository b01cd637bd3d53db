' Lays out the ternary diagram form. InitVariables copies the shared module settings into form
' fields, builds fonts and colours, and creates inactive TeeChart rectangle and annotation tools
' that later code reuses as labels and titles. GetPlotType then runs the diagram steps in a fixed
' order. ResizePlots1 sizes and centres TChart1 under the tool and menu strips. When CenterXY is
' set, it also converts each stored label's chart coordinates back to pixels, so labels stay on
' their data points after a resize, and it finishes by re-placing the corner titles through
' PlotAxesTitles and calling PlotTitle.
Option Strict Off
Option Explicit On
Imports Steema.TeeChart.Drawing
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Dim AxisNum As Integer
    Dim que1 As Boolean
    Dim Shift As Integer
    Dim VAM As Long
    Dim BadVariable2 As Integer
    Dim GraphTracking As Boolean
    ''' <summary>
    ''' Count of RectToolI boxes that ResizePlots1 re-places, starting at index 1; slot 0 of
    ''' RectToolI is never part of that loop.
    ''' </summary>
    Dim UndoB As Integer
    Dim LineP As Boolean
    Dim Title1 As String
    Dim AxesTFont As String
    Dim AxesTFontSize As Single
    Dim AxesTFontBold As Boolean
    Dim AxesTFontUnderLine As Boolean
    Dim AxesTitleFont As Font
    Dim AxesFont As Font
    Dim AxesColor As Color
    Dim AxesTFontColor As Color
    Dim TitleFont As String
    Dim TitleFontSize As Single
    Dim TitleColor As Color
    ''' <summary>
    ''' Pixel position of the centred annotation RectoolA(1); the normal-size branch of ResizePlots1
    ''' computes it, and the maximized branch reads back the last value.
    ''' </summary>
    Dim AnnotX As Integer
    Dim AnnotY As Integer
    Dim AxesTitle(4) As String
    Dim TernColour1 As Color
    Dim TextFontColor As Color
    Dim DisplayLabels As Boolean
    Dim TickmarksOn As Boolean
    Dim DisplayFieldLines As Boolean
    Dim TickColor As Color
    Dim ArrayCount3 As Integer
    Dim AutoPlotScale As Boolean
    Dim Symbfont As Font
    Dim SymbSize As Single
    Dim TitleWidth As Integer
    Dim SymbolFont1 As Font
    Dim SmallTitleFont As Font
    Dim SymbolS As Boolean
    ''' <summary>
    ''' Number of RectToolA1 labels in use; ResizePlots1 walks indices 1 to RecNum of RectToolA1,
    ''' RecXPos and RecYPos together, so all three need at least RecNum + 1 slots.
    ''' </summary>
    Dim RecNum As Integer
    Dim RecXPos() As Single
    Dim RecYPos() As Single
    Dim CenterXY As Boolean
    ''' <summary>
    ''' Chart coordinates of the RectToolI boxes, indexed 1 to UndoB like RectToolI; ResizePlots1
    ''' converts them to pixels after each resize.
    ''' </summary>
    Dim RecLeft() As Single
    Dim RecTop() As Single
    ''' <summary>
    ''' Indices 1 to 3 match DrawAxe; after PlotAxesTitles they hold each title's final Left and Top
    ''' in pixels, not its anchor point.
    ''' </summary>
    Dim AxeXPos(3) As Single
    Dim AxeYPos(3) As Single
    Dim CallingOutPar As Boolean
    Dim FcsLabels As Boolean
    ''' <summary>
    ''' Fixed chart size used by ResizePlots1 when AutoScale is False, which is how InitVariables
    ''' leaves it.
    ''' </summary>
    Dim PictureWidth As Single
    Dim PictureHeight As Single
    Dim AutoScale As Boolean
    Dim DisplayAxesLabels As Boolean
    Dim RectToolI() As Steema.TeeChart.Tools.RectangleTool
    Dim RectToolA1() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' Only index 1 is used; InitVariables sizes the array to two slots and leaves slot 0 empty.
    ''' </summary>
    Dim RectoolA() As Steema.TeeChart.Tools.RectangleTool
    Dim Annot1 As Steema.TeeChart.Tools.Annotation
    Dim DrawAxe(3) As Steema.TeeChart.Tools.Annotation

    ''' <summary>
    ''' Each branch sizes TChart1, centres it, and only then converts the stored positions, so the
    ''' conversions see the new chart size. A minimized form skips both branches but still reaches
    ''' the two title calls.
    ''' </summary>
    Public Sub ResizePlots1()
        Dim kr As Integer, Ls As Integer, Ts As Integer

        Dim ff As Point
        ' Any runtime error jumps to Quit, which only restores the default cursor; the remaining
        ' placements and both title calls are then skipped.
        On Error GoTo Quit
        If Me.WindowState = FormWindowState.Normal Then

            TChart1.Dock = System.Windows.Forms.DockStyle.None

            ' AutoScale fills the client area below the strips; otherwise the chart keeps
            ' PictureWidth by PictureHeight.
            If AutoScale = True Then
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width() = Me.Width
            Else
                TChart1.Height() = PictureHeight
                TChart1.Width() = PictureWidth
            End If

            ' Centres the chart horizontally: with a form 800 wide and a chart 600 wide, X is 400
            ' - 300 = 100, and Y sits just below the two strips.
            ff.X = (Me.Width / 2) - (TChart1.Width / 2)
            ff.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = ff

            If CenterXY = True Then
                RectoolA(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                ' Midpoint of the bottom axis, 50 for a range of 0 to 100; paired with the
                ' left-axis maximum, it marks the top centre of the diagram, and the two
                ' conversions write its pixel position into AnnotX and AnnotY.
                Dim tr As Single = ((Points1.Chart.Axes.Bottom.Maximum - Points1.Chart.Axes.Bottom.Minimum) / 2) + Points1.Chart.Axes.Bottom.Minimum
                Dim p1 As Single = (Points1.Chart.Axes.Left.Maximum)
                Me.ConvXtoPix2(tr, p1, AnnotX)
                Me.ConvYtoPix2(tr, p1, AnnotY)
                ' Centres the box on the point and lifts it by its full height so it sits just
                ' above; a box 80 wide at AnnotX 300 gets Left 260.
                RectoolA(1).Left = AnnotX - (RectoolA(1).Bounds.Width / 2)
                RectoolA(1).Top = AnnotY - (RectoolA(1).Bounds.Height)
                Dim Ok1 As Integer
                Ok1 = UndoB

                For kr = 1 To Ok1
                    ' Redrawing before each box lets the chart recompute its axes and the tool's
                    ' Bounds for the new size before they are read.
                    TChart1.Draw()
                    RectToolI(kr).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    RectToolI(kr).EndEdit()
                    p1 = RecTop(kr)
                    tr = RecLeft(kr)
                    Me.ConvXtoPix2(tr, p1, Ls)
                    RectToolI(kr).Left = Ls
                    Me.ConvYtoPix2(tr, p1, Ts)
                    ' For these boxes the saved point gives the left edge and the vertical centre.
                    RectToolI(kr).Top = Ts - (RectToolI(kr).Bounds.Height / 2)
                Next

                For kr = 1 To RecNum
                    RectToolA1(kr).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    TChart1.Draw()
                    RectToolA1(kr).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    Me.ConvXtoPix2(RecXPos(kr), RecYPos(kr), Ls)
                    ' Unlike RectToolI, these labels are centred horizontally on their point and
                    ' hang below it, with their top edge on the point.
                    RectToolA1(kr).Left = Ls - (RectToolA1(kr).Bounds.Width / 2)
                    Me.ConvYtoPix2(RecXPos(kr), RecYPos(kr), Ts)
                    RectToolA1(kr).Top = Ts
                Next

            End If
        End If

        ' Same steps as the normal branch except for the centred annotation. Its Left comes from
        ' half the chart width, and its Top is the AnnotY kept from the last normal-size layout
        ' after ConvertY, given the box height, updates it.
        If Me.WindowState = FormWindowState.Maximized Then

            TChart1.Dock = System.Windows.Forms.DockStyle.None
            If AutoScale = True Then
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width() = Me.Width
            Else
                TChart1.Height() = PictureHeight
                TChart1.Width() = PictureWidth
            End If

            Dim ff2 As New Point
            ff2.X = (Me.Width / 2) - (TChart1.Width / 2)
            ff2.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = ff2

            If CenterXY = True Then

                RectoolA(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                Dim tr As Single = AnnotX
                RectoolA(1).Left = (TChart1.Size.Width / 2) - (RectoolA(1).Bounds.Width / 2)
                Dim p1 As Single = AnnotY
                ConvertY(p1, RectoolA(1).Bounds.Height)
                RectoolA(1).Top = p1
                Dim Ok1 As Integer
                Ok1 = UndoB

                For kr = 1 To Ok1
                    TChart1.Draw()
                    RectToolI(kr).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    RectToolI(kr).EndEdit()
                    p1 = RecTop(kr)
                    tr = RecLeft(kr)
                    Me.ConvXtoPix2(tr, p1, Ls)
                    RectToolI(kr).Left = Ls
                    Me.ConvYtoPix2(tr, p1, Ts)
                    RectToolI(kr).Top = Ts - RectToolI(kr).Bounds.Height / 2
                Next

                For kr = 1 To RecNum
                    RectToolA1(kr).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    TChart1.Draw()
                    RectToolA1(kr).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    Me.ConvXtoPix2(RecXPos(kr), RecYPos(kr), Ls)
                    RectToolA1(kr).Left = Ls - (RectToolA1(kr).Bounds.Width / 2)
                    Me.ConvYtoPix2(RecXPos(kr), RecYPos(kr), Ts)
                    RectToolA1(kr).Top = Ts
                Next

            End If

        End If
        ' Titles are re-placed only after the chart's final size and position are set, since
        ' PlotAxesTitles reads axis pixel positions.
        PlotAxesTitles()
        PlotTitle()
        Exit Sub
Quit:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Places the three DrawAxe titles at bottom-axis values 50, 0 and 100. CalcXPosValue turns
    ''' each value into a pixel X, and ConvYtoPix2 gets the same value with a second coordinate and
    ''' fills AxeYPos. Each title is centred on its X using the Bounds width read before it moves.
    ''' </summary>
    Public Sub PlotAxesTitles()
        Dim TypeTit As Integer
        Dim XInv As Integer
        XInv = 50

        AxeXPos(1) = Me.Points1.Chart.Axes.Bottom.CalcXPosValue((XInv))
        Me.TitleWidth = DrawAxe(1).Bounds.Width

        DrawAxe(1).AutoSize = True
        DrawAxe(1).TextAlign = StringAlignment.Center
        ' Centring example: at pixel X 250, a title 60 wide gets Left 250 - 30 = 220.
        DrawAxe(1).Left = AxeXPos(1) - (TitleWidth * 0.5)
        TypeTit = 102

        Me.ConvYtoPix2(XInv, TypeTit, AxeYPos(1))
        ' The top title uses second coordinate 102 and subtracts its full height, so it sits above
        ' that point; the two lower titles use -2 and hang below theirs.
        DrawAxe(1).Top = AxeYPos(1) - DrawAxe(1).Bounds.Height
        DrawAxe(1).Shape.Visible = True

        ' The anchors are overwritten with the final corners, so later reads of AxeXPos and
        ' AxeYPos get the box position.
        AxeXPos(1) = DrawAxe(1).Left
        AxeYPos(1) = DrawAxe(1).Top

        XInv = 0
        AxeXPos(2) = Me.Points1.Chart.Axes.Bottom.CalcXPosValue((XInv))
        Me.TitleWidth = DrawAxe(2).Bounds.Width

        DrawAxe(2).Left = AxeXPos(2) - (TitleWidth * 0.5)
        TypeTit = -2

        Me.ConvYtoPix2(XInv, TypeTit, AxeYPos(2))
        DrawAxe(2).Top = AxeYPos(2)
        DrawAxe(2).Shape.Visible = True

        DrawAxe(2).AutoSize = True
        DrawAxe(2).TextAlign = StringAlignment.Center
        AxeXPos(2) = DrawAxe(2).Left
        AxeYPos(2) = DrawAxe(2).Top

        XInv = 100
        AxeXPos(3) = Me.Points1.Chart.Axes.Bottom.CalcXPosValue((XInv))

        Me.TitleWidth = DrawAxe(3).Bounds.Width

        DrawAxe(3).Left = AxeXPos(3) - (TitleWidth * 0.5)
        TypeTit = -2

        Me.ConvYtoPix2(XInv, TypeTit, AxeYPos(3))
        DrawAxe(3).Top = AxeYPos(3)
        DrawAxe(3).Shape.Visible = True

        DrawAxe(3).AutoSize = True
        DrawAxe(3).TextAlign = StringAlignment.Center
        AxeXPos(3) = DrawAxe(3).Left
        AxeYPos(3) = DrawAxe(3).Top

    End Sub
    Private Sub ChartEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartEditorToolStripMenuItem.Click
        TChart1.ShowEditor()
    End Sub
    ''' <summary>
    ''' Must run before ResizePlots1 or PlotAxesTitles, which index RectoolA, RectToolA1 and
    ''' DrawAxe. Every tool it creates starts inactive. An error jumps to Quit and leaves all later
    ''' fields unset.
    ''' </summary>
    Public Sub InitVariables()
        On Error GoTo Quit

        ' Slot 0 is a single inactive placeholder; ResizePlots1 only uses indices from 1 up to
        ' UndoB.
        ReDim RectToolI(0)
        RectToolI(0) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
        RectToolI(0).Active = False
        ReDim RectoolA(1)
        RectoolA(1) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
        RectoolA(1).Active = False

        ' Thirty label tools at indices 1 to 30; slot 0 stays Nothing, so label indices run 1 to
        ' 30.
        ReDim RectToolA1(30)
        For NsurNB% = 1 To 30
            RectToolA1(NsurNB%) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            RectToolA1(NsurNB%).Active = False
        Next NsurNB%
        ' The field labels of the diagrams (SPLabels, TeeClassLabel) are these tools; InitXY hides
        ' them (ScaleText) before a diagram draws its labels again.
        SPLabels = RectToolA1 : TeeClassLabel = RectToolA1 : ScaleText = RectToolA1

        Dim NsurNB101 As Integer
        ' Fills DrawAxe indices 1 to 3, all of which PlotAxesTitles uses.
        For NsurNB101 = 1 To 3
            DrawAxe(NsurNB101) = New Steema.TeeChart.Tools.Annotation(TChart1.Chart)
            DrawAxe(NsurNB101).Active = False
        Next NsurNB101
        ' The corner titles of PlotTicks are the DrawAxe annotations, showing AxesTitle.
        ScaleTextChart = DrawAxe : AxisLabels = AxesTitle
        ReDim TextPosX(3), TextPosY(3)
        Annot1 = New Steema.TeeChart.Tools.Annotation(TChart1.Chart)
        Annot1.Active = False

        CallingOutPar = False
        Call InitAnnotCallout()
        ' The data information callout (arrowmouse) is the label that 3D Chart and a click hide.
        classnamelabel = mAnnCall

        ' NoLabels of 0 turns on small transparent point marks that show each point's label with a
        ' black arrow; any other value hides the marks.
        If NoLabels = 0 Then

            Points1.Marks.AutoSize = False
            Points1.Marks.Font.Name = "Arial"
            Points1.Marks.Font.Size = 6
            Points1.Marks.Visible = True

            Points1.Marks.AutoSize = False
            Points1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
            Points1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
            Points1.Marks.Transparent = True
            Points1.Marks.Arrow.Visible = True
            Points1.Marks.Arrow.Color = System.Drawing.Color.Black

        Else
            Points1.Marks.Visible = False
        End If
        DrawLine2.Active = False
        DrawLine3.Active = False
        DrawLine4.Active = False
        DrawLine5.Active = False
        DrawLine6.Active = False
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.None
        ArrayCount3 = ArrayCount2
        DisplayLabels = DisplayLabels1
        DisplayAxesLabels = DisplayAxesLabels1
        FcsLabels = False
        DisplayFieldLines = Fieldlines1
        ' FromOle converts the stored OLE colour integer to a Color; the font, axis and title
        ' colours below are converted the same way.
        TernColour1 = System.Drawing.ColorTranslator.FromOle(DefaultColor)
        ' Line and ellipse drawing start in the diagram colour, as box drawing does.
        PaintColor = TernColour1
        ' -1 is True in Visual Basic, so TickmarksOn becomes True and the tick marks menu item is
        ' checked further down.
        Tickmarks1 = -1
        TickmarksOn = Tickmarks1

        TextFontColor = System.Drawing.ColorTranslator.FromOle(FontColor1)
        TickColor = System.Drawing.Color.Black

        GraphTracking = False

        SymbSize = SymbSize1
        SymbolS = SymbolSolid
        PointerVis = True
        AutoPlotScale = Module1.AutoPlotScale
        ' Both values are taken from the client height, so the fixed chart starts square; with a
        ' client height of 600 and strips of 25 and 24, each is 551.
        PictureHeight = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
        PictureWidth = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height

        HScrollBar1.Value = 50
        VScrollBar1.Value = 50

        AutoScale = False
        LineP = LinePlot

        Title1 = Title11

        Symbfont = New System.Drawing.Font("Minsymbol", 12, FontStyle.Regular, GraphicsUnit.Pixel)

        VAM = Module1.Num

        Dim styles As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular

        ' Each set flag is OR-ed into the style, so bold and italic together give Bold Or Italic;
        ' sizes are in pixels because of GraphicsUnit.Pixel.
        If AxesTFontBold1 Then
            styles = styles Or System.Drawing.FontStyle.Bold
        End If

        If AxesTFontItalic1 Then
            styles = styles Or System.Drawing.FontStyle.Italic
        End If

        If AxesTFontUnderline1 Then
            styles = styles Or System.Drawing.FontStyle.Underline
        End If

        If AxesTFontStrikeOut1 Then
            styles = styles Or System.Drawing.FontStyle.Strikeout
        End If

        AxesTitleFont = New System.Drawing.Font(AxesTFont1, AxesTFontSize1, styles, GraphicsUnit.Pixel)

        AxesTFontColor = System.Drawing.ColorTranslator.FromOle(AxesTFontColor1)

        Dim styles1 As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular

        If AxesFontBold1 Then
            styles1 = styles1 Or System.Drawing.FontStyle.Bold
        End If

        If AxesFontItalic1 Then
            styles1 = styles1 Or System.Drawing.FontStyle.Italic
        End If

        If AxesFontUnderline1 Then
            styles1 = styles1 Or System.Drawing.FontStyle.Underline
        End If

        If AxesFontStrikeOut1 Then
            styles1 = styles1 Or System.Drawing.FontStyle.Strikeout
        End If

        AxesFont = New System.Drawing.Font(AxesFont1, AxesFontSize1, styles1, GraphicsUnit.Pixel)

        AxesColor = System.Drawing.ColorTranslator.FromOle(AxesFontColor1)

        TitleFont = TitleFont1
        TitleFontSize = TitleFontSize1
        Dim styles2 As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular

        If TitleFontBold1 Then
            styles2 = styles2 Or System.Drawing.FontStyle.Bold
        End If

        If TitleFontItalic1 Then
            styles2 = styles2 Or System.Drawing.FontStyle.Italic
        End If

        If TitleFontUnderline1 Then
            styles2 = styles2 Or System.Drawing.FontStyle.Underline
        End If

        If TitleFontStrikeOut1 Then
            styles2 = styles2 Or System.Drawing.FontStyle.Strikeout
        End If

        ' styles2 is applied to SymbolFont1 below, while the title keeps only its name and size in
        ' TitleFont and TitleFontSize.
        TitleColor = System.Drawing.ColorTranslator.FromOle(TitleFontColor1)

        SymbolFont1 = New System.Drawing.Font("Symbol", 8, styles2, GraphicsUnit.Pixel)
        Dim styles21 As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
        NewSymbolFont = (New System.Drawing.Font("Arial", 12, styles21, GraphicsUnit.Pixel))
        ' RGB(0, 0, 0) is black, so the new-symbol colour starts black.
        NewSymbolColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))

        SmallTitleFont = New System.Drawing.Font("Small Fonts", 6, styles21, GraphicsUnit.Pixel)
        AxesTFont = "Arial"
        AxesTFontSize = 10
        AxesTFontBold = False
        AxesTFontUnderLine = False
        AxesTitle(1) = Module1.AxesTitle(1)
        AxesTitle(2) = Module1.AxesTitle(2)
        AxesTitle(3) = Module1.AxesTitle(3)
        AxesTitle(4) = Module1.AxesTitle(4)
        UndoDrawToolStripMenuItem.Enabled = False
        GlobPatSize = 12
        GlobPatType = 108
        GlobPatFont = "WingDings"
        SelSymbol = "33"

        ' View is True only when Module1.Num is 0; VAM keeps the same count.
        If Module1.Num = 0 Then
            View = True
        Else
            View = False
        End If

        Shift = 0
        que1 = False

        AxisNum = 1

        ' BadVariable2 takes -1 or 0, Visual Basic's True and False, following the same NoLabels
        ' test as the marks.
        If NoLabels = 0 Then
            BadVariable2 = -1
        Else
            BadVariable2 = 0
        End If

        ' DisplayLabels is set to False just before the test, so the field labels menu item starts
        ' unchecked whatever DisplayLabels1 held.
        DisplayLabels = False
        If DisplayLabels = False Then
            FieldLabelsToolStripMenuItem.Checked = False
        Else
            FieldLabelsToolStripMenuItem.Checked = True
            DisplayLabels = True
        End If

        If TickmarksOn = False Then
            TickMarksToolStripMenuItem.Checked = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            TickmarksOn = True
        End If

        If DisplayFieldLines = False Then
            FieldsToolStripMenuItem.Checked = False
        Else
            FieldsToolStripMenuItem.Checked = True
            DisplayFieldLines = True
        End If

        ' Likewise forced off, and the shared DisplayAxesLabels1 setting is written back as False
        ' too.
        DisplayAxesLabels = False

        If DisplayAxesLabels = False Then
            ToolStripMenuItem16.Checked = False
            DisplayAxesLabels = False
            DisplayAxesLabels1 = False
        Else
            ToolStripMenuItem16.Checked = True
            DisplayAxesLabels = True
            DisplayAxesLabels1 = True
        End If

        ' A border size outside 1 to 5 falls back to 3, and then exactly one of the five menu
        ' items is checked; a stored 7 becomes 3 and checks ToolStripMenuItem7.
        If BordSize1 < 1 Or BordSize1 > 5 Then
            BordSize1 = 3
        End If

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
Quit:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Sets the toolbar captions, then runs InitXY, PlotTernary, PlotTicks and GetGraphType in that
    ''' order. Any error jumps to Quit and silently skips the remaining steps.
    ''' </summary>
    Public Sub GetPlotType()
        On Error GoTo Quit

        XToolStripLabel1.Text = "Top:"
        YToolStripLabel1.Text = "Left:"

        Call InitXY()
        Call PlotTernary()
        Call PlotTicks()
        Call GetGraphType()
Quit:
    End Sub
End Class
