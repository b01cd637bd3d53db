' Sets up the form's bar chart from stored settings, copying them into private fields first and
' then applying them to the Bar1 series, its chart and TChart1's header. InitBar1 runs in a fixed
' order: it copies the settings, switches off drawing and rectangle tools, then styles all four
' axes the same way. The checked state of two menu items picks the tick and 3D modes, and
' ndsLegend and Grid_Check_ pick axis and grid visibility. An error at any step skips the rest of
' the setup and only restores the default cursor.
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    ''' <summary>
    ''' Header text for TChart1, copied from SetTitle1 in InitBar1.
    ''' </summary>
    Private Grid_Title As String
    Private Grid_ColorX_ As Color
    Private AxisTitles() As String
    ''' <summary>
    ''' One color shared by axis labels, axis titles, axis pens, ticks and minor ticks, taken from
    ''' DiagramColor.
    ''' </summary>
    Private ndsFontColor As Color
    Private Grid_Check_ As Boolean
    Private Grid_BorderSizeX As Single
    Private Grid_MinorTicks_ As Boolean
    ''' <summary>
    ''' Axis visibility mode taken from Borderstyle2: 1, 2 or 3 shows more axes as it rises, and any
    ''' other value leaves visibility as it was.
    ''' </summary>
    Private ndsLegend As Short
    ''' <summary>
    ''' Refers to the same array object as ArrowTool1 once InitBar1 runs, so switching its elements
    ''' off switches off those tools.
    ''' </summary>
    Private RectTool() As Steema.TeeChart.Tools.RectangleTool
#End Region
#Region "Forms"
    Public Sub InitBar1()
        ' Any runtime error jumps to ErrHandle, which does not rethrow; settings applied before
        ' the failing line stay in effect.
        On Error GoTo ErrHandle
        ' The settings InitVariables and the menus keep, under the names read here and in InitBar2
        ' and InitBar3 (the three series share one chart).
        RectTool = ArrowTool1 : AxisTitles = PlotAxesTitle
        Grid_Title = SetTitle1 : Grid_ColorX_ = SetTitleFontColor1
        ndsFontColor = DiagramColor : ToRGB = DiagramColor : ᣝ = DiagramColor : Grid_MinorTicks_ = ᙫᙂ
        Grid_Check_ = GridShow : Trans = GridShow : ᣭ = GridShow
        ndsLegend = Borderstyle2 : CheckOut = Borderstyle2 : ᙱᙂ = Borderstyle2
        ' Drawing with DrawLine1 is turned off, and lines already drawn with DrawLine2 and
        ' DrawLine4 are cleared below; DrawLine3 is not touched here.
        DrawLine1.EnableDraw = False
        ' Both the panel color and its brush color are set to white.
        Bar1.Chart.Panel.Color = System.Drawing.Color.White
        Bar1.Chart.Panel.Brush.Color = System.Drawing.Color.White
        ' Index 0 is skipped; only elements 1 to 20 are deactivated.
        For ng As Integer = 1 To 20
            RectTool(ng).Active = False
        Next
        DrawLine2.Lines.Clear()
        DrawLine4.Lines.Clear()
        ' Label font settings with suffix 1 apply to all four axes alike, one property at a time.
        Bar1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Bar1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Bar1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Bar1.Chart.Axes.Top.Labels.Font.Name = AxesFont1
        Bar1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Bar1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Bar1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Bar1.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1
        Bar1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Bar1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Bar1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Bar1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1
        Bar1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Bar1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Bar1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Bar1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1
        Bar1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Bar1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Bar1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Bar1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1
        Bar1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar1.Chart.Axes.Bottom.Labels.Font.Color = ndsFontColor
        Bar1.Chart.Axes.Right.Labels.Font.Color = ndsFontColor
        Bar1.Chart.Axes.Left.Labels.Font.Color = ndsFontColor
        Bar1.Chart.Axes.Top.Labels.Font.Color = ndsFontColor
        ' Title fonts use the separate AxesTFont*1 settings but the same shared color.
        Bar1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Bar1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Bar1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Bar1.Chart.Axes.Top.Title.Font.Name = AxesTFont1
        Bar1.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Bar1.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Bar1.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Bar1.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1
        Bar1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Bar1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Bar1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Bar1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1
        Bar1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Bar1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Bar1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Bar1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1
        Bar1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Bar1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Bar1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Bar1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1
        Bar1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        Bar1.Chart.Axes.Bottom.Title.Font.Color = ndsFontColor
        Bar1.Chart.Axes.Right.Title.Font.Color = ndsFontColor
        Bar1.Chart.Axes.Left.Title.Font.Color = ndsFontColor
        Bar1.Chart.Axes.Top.Title.Font.Color = ndsFontColor
        ' AutoSize lets each axis title size itself to its text and font.
        Bar1.Chart.Axes.Bottom.Title.AutoSize = True
        Bar1.Chart.Axes.Right.Title.AutoSize = True
        Bar1.Chart.Axes.Left.Title.AutoSize = True
        Bar1.Chart.Axes.Top.Title.AutoSize = True

        Dim nrows As Short

        nrows = CShort(Grid_BorderSizeX / 4)
        ' Bars take half of each slot's width and are drawn as plain rectangles.
        Bar1.BarWidthPercent = 50
        Bar1.BarStyle = Steema.TeeChart.Styles.BarStyles.Rectangle
        Bar1.Chart.Axes.Bottom.AxisPen.Color = ndsFontColor
        Bar1.Chart.Axes.Left.AxisPen.Color = ndsFontColor
        Bar1.Chart.Axes.Right.AxisPen.Color = ndsFontColor
        Bar1.Chart.Axes.Top.AxisPen.Color = ndsFontColor

        ' Tick length 7 and width 1 are fixed values, not read from the settings.
        Bar1.Chart.Axes.Left.Ticks.Length = 7
        Bar1.Chart.Axes.Right.Ticks.Length = 7
        Bar1.Chart.Axes.Bottom.Ticks.Length = 7
        Bar1.Chart.Axes.Top.Ticks.Length = 7
        Bar1.Chart.Axes.Left.Ticks.Width = 1
        Bar1.Chart.Axes.Right.Ticks.Width = 1
        Bar1.Chart.Axes.Bottom.Ticks.Width = 1
        Bar1.Chart.Axes.Top.Ticks.Width = 1
        Bar1.Chart.Axes.Bottom.Ticks.Color = ndsFontColor
        Bar1.Chart.Axes.Left.Ticks.Color = ndsFontColor
        Bar1.Chart.Axes.Right.Ticks.Color = ndsFontColor
        Bar1.Chart.Axes.Top.Ticks.Color = ndsFontColor
        Bar1.Chart.Axes.Bottom.MinorTicks.Color = ndsFontColor
        Bar1.Chart.Axes.Left.MinorTicks.Color = ndsFontColor
        Bar1.Chart.Axes.Right.MinorTicks.Color = ndsFontColor
        Bar1.Chart.Axes.Top.MinorTicks.Color = ndsFontColor


        ' With tick marks on, labels show on right, bottom and left but never on top. Major ticks
        ' show on all four axes, and minor ticks only on left and right, per Grid_MinorTicks_.
        Select Case TickMarksToolStripMenuItem.Checked
            Case True
                Bar1.Chart.Axes.Right.Labels.Visible = True
                Bar1.Chart.Axes.Bottom.Labels.Visible = True
                Bar1.Chart.Axes.Left.Labels.Visible = True
                Bar1.Chart.Axes.Top.Labels.Visible = False
                Bar1.Chart.Axes.Left.Ticks.Visible = True
                Bar1.Chart.Axes.Right.Ticks.Visible = True
                Bar1.Chart.Axes.Bottom.Ticks.Visible = True
                Bar1.Chart.Axes.Top.Ticks.Visible = True
                Bar1.Chart.Axes.Bottom.MinorTicks.Visible = False
                Bar1.Chart.Axes.Left.MinorTicks.Visible = Grid_MinorTicks_
                Bar1.Chart.Axes.Right.MinorTicks.Visible = Grid_MinorTicks_
                Bar1.Chart.Axes.Top.MinorTicks.Visible = False
            ' Minor ticks are hidden here as well, so turning tick marks off hides them on every axis.
            Case Else
                Bar1.Chart.Axes.Right.Labels.Visible = False
                Bar1.Chart.Axes.Bottom.Labels.Visible = False
                Bar1.Chart.Axes.Left.Labels.Visible = False
                Bar1.Chart.Axes.Top.Labels.Visible = False
                Bar1.Chart.Axes.Left.Ticks.Visible = False
                Bar1.Chart.Axes.Right.Ticks.Visible = False
                Bar1.Chart.Axes.Bottom.Ticks.Visible = False
                Bar1.Chart.Axes.Top.Ticks.Visible = False
                Bar1.Chart.Axes.Bottom.MinorTicks.Visible = False
                Bar1.Chart.Axes.Left.MinorTicks.Visible = False
                Bar1.Chart.Axes.Right.MinorTicks.Visible = False
                Bar1.Chart.Axes.Top.MinorTicks.Visible = False
        End Select

        ' The 3D view uses a 50 percent depth with perspective (Orthogonal off) and turns on
        ' Rotate1. Writing Checked back leaves the menu state unchanged.
        Select Case DChartToolStripMenuItem.Checked
            Case True
                Bar1.Chart.Aspect.View3D = True
                Bar1.Chart.Walls.Visible = True
                Bar1.Chart.Aspect.Orthogonal = False
                Bar1.Chart.Aspect.Chart3DPercent = 50
                Rotate1.Active = True
                DChartToolStripMenuItem.Checked = True
            Case Else
                Bar1.Chart.Aspect.View3D = False
                Bar1.Chart.Walls.Visible = False
                ' In 2D the chart tool at index 5 of Bar1.Chart.Tools is deactivated, so the chart
                ' must hold at least six tools.
                Bar1.Chart.Tools(5).Active = False
                DChartToolStripMenuItem.Checked = False
        End Select

        ' Axis line width comes from BordSize1 for every axis, whether or not it is visible.
        Bar1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Bar1.Chart.Axes.Right.AxisPen.Width = BordSize1
        Bar1.Chart.Axes.Left.AxisPen.Width = BordSize1
        Bar1.Chart.Axes.Top.AxisPen.Width = BordSize1
        ' Example: ndsLegend = 2 shows left, bottom and right and hides top; 1 hides right as
        ' well; 3 shows all four.
        Select Case ndsLegend
            Case 1
                Bar1.Chart.Axes.Right.Visible = False
                Bar1.Chart.Axes.Bottom.Visible = True
                Bar1.Chart.Axes.Left.Visible = True
                Bar1.Chart.Axes.Top.Visible = False
            Case 2
                Bar1.Chart.Axes.Right.Visible = True
                Bar1.Chart.Axes.Bottom.Visible = True
                Bar1.Chart.Axes.Left.Visible = True
                Bar1.Chart.Axes.Top.Visible = False
            Case 3
                Bar1.Chart.Axes.Right.Visible = True
                Bar1.Chart.Axes.Bottom.Visible = True
                Bar1.Chart.Axes.Left.Visible = True
                Bar1.Chart.Axes.Top.Visible = True
        End Select
        ' A True value hands grid display to ShowGrid1; a False value hides the grid on every axis
        ' here.
        Select Case Grid_Check_
            Case False
                Bar1.Chart.Axes.Bottom.Grid.Visible = False
                Bar1.Chart.Axes.Left.Grid.Visible = False
                Bar1.Chart.Axes.Right.Grid.Visible = False
                Bar1.Chart.Axes.Top.Grid.Visible = False
            Case True
                ShowGrid1()
        End Select

        Bar1.Visible = True

        ' The header is set on TChart1, not through Bar1.Chart, and its strikeout is not set,
        ' unlike the axis fonts.
        TChart1.Chart.Header.Visible = True
        TChart1.Chart.Header.Font.Name = TitleFont1
        TChart1.Chart.Header.Font.Size = TitleFontSize1
        TChart1.Chart.Header.Font.Bold = TitleFontBold1
        TChart1.Chart.Header.Font.Italic = TitleFontItalic1
        TChart1.Chart.Header.Font.Underline = TitleFontUnderline1
        TChart1.Chart.Header.Font.Color = Grid_ColorX_
        TChart1.Chart.Header.Text = Grid_Title
        ' Only AxisTitles indexes 1 and 2 are read, for the bottom and left titles; index 0 is not
        ' used, and the right and top titles are left as they were.
        Bar1.Chart.Axes.Bottom.Title.Text = AxisTitles(1)
        Bar1.Chart.Axes.Left.Title.Text = AxisTitles(2)

        ' Exit Sub keeps the normal path from falling through into the error handler.
        Exit Sub
ErrHandle:
        ' The handler's only action is restoring the default cursor; the error is not reported.
        Cursor.Current = Cursors.Default
    End Sub
#End Region
End Class
