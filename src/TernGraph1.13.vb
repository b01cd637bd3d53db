' Sets up the ternary plot window's chart. InitXY copies the window's display settings into fields
' and restyles the TeeChart series Points1 and its four axes, leaving them hidden, fixed-range and
' without padding. It sizes the axes through ScaleObject and then calls PlotTicks, PlotTitle and
' GetGraphType. PlotTicks draws tick marks along the three edges of a triangle with the DrawLine3
' tool and places the three corner labels as pixel-positioned annotations. The triangle lies in
' data units with corners (0,0), (100,0) and apex (50,100), so PlotTicks depends on the axis
' ranges InitXY has just fixed. Both methods swallow any runtime error and only reset the cursor.
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32
Imports System.Math
Imports Steema.TeeChart
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Drawing
Imports System.Drawing.Printing

Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Colour given to the chart header font in InitXY.
    ''' </summary>
    Dim TernaryGraphColor As Color
    ''' <summary>
    ''' Corner label texts, read at indexes 1 to 3 by PlotTicks.
    ''' </summary>
    Dim AxisLabels() As String
    Dim AxesTextColor As Color
    ''' <summary>
    ''' Copied from TickmarksOn; when False, PlotTicks deactivates DrawLine3 instead of building
    ''' tick segments.
    ''' </summary>
    Dim ShowScales As Boolean
    ''' <summary>
    ''' Chooses in InitXY between hiding all four axis grids and calling ShowGrid1.
    ''' </summary>
    Dim ShowGrid As Boolean
    ''' <summary>
    ''' Symbol size setting; InitXY sets the pointer to a quarter of it.
    ''' </summary>
    Dim PointerSize As Single
    ''' <summary>
    ''' Width of the label being centred, reused for each label in turn.
    ''' </summary>
    Dim ScaleTextWidth As Integer
    ''' <summary>
    ''' PlotLeft1, PlotTop1, ByHeight and ByWidth are read from ScaleObject's arguments in InitXY
    ''' and become the axis ranges: each minimum is the Plot value and each maximum adds the By
    ''' value.
    ''' </summary>
    Dim PlotLeft1 As Single
    Dim PlotTop1 As Single
    Dim ByHeight As Single
    Dim ByWidth As Single
    ''' <summary>
    ''' Inputs to ScaleObject; InitXY gives them fixed values before every call.
    ''' </summary>
    Dim Left1 As Single
    Dim Up1 As Single
    Dim Uz1 As Single
    Dim Down1 As Single
    Dim Uy1 As Single
    Dim ShowLegendPoints As Boolean
    ''' <summary>
    ''' Per label, indexes 1 to 3: first scratch pixel values for the anchor point, then the label's
    ''' final left and top in pixels.
    ''' </summary>
    Dim TextPosX() As Single
    Dim TextPosY() As Single
    Dim ShowAxesText As Boolean
    ''' <summary>
    ''' InitXY deactivates entries 1 to 20, so the array must reach index 20 before it runs.
    ''' </summary>
    Dim ScaleText() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' Annotations for the three corner labels at indexes 1 to 3; they must exist before PlotTicks
    ''' runs.
    ''' </summary>
    Dim ScaleTextChart() As Steema.TeeChart.Tools.Annotation

    ''' <summary>
    ''' Can be rerun when settings change: DrawLine2 and DrawLine5 are cleared here and PlotTicks
    ''' clears DrawLine3, so lines from an earlier run are not kept.
    ''' </summary>
    Public Sub InitXY()
        ' Any error jumps to InitErr, which only restores the default cursor, so a failure part
        ' way leaves the chart partly restyled with no message.
        On Error GoTo InitErr
        ' The window's settings (menus, symbol options) under the names InitXY and PlotTicks read.
        AxesTextColor = TernColour1 : PointerSize = SymbSize : ShowLegendPoints = SymbolS
        ShowScales = TickmarksOn : ShowAxesText = DisplayAxesLabels : BordColor = TernColour1
        TemplateColor = TernColour1
        TChart1.Draw()
        ' Turns off mouse drawing of new lines with DrawLine1.
        DrawLine1.EnableDraw = False

        For ggg As Integer = 1 To 20
            ScaleText(ggg).Active = False
        Next ggg

        DrawLine2.Lines.Clear()
        DrawLine5.Lines.Clear()

        Points1.Chart.Panel.Color = System.Drawing.Color.White
        Points1.Chart.Panel.Brush.Color = System.Drawing.Color.White

        ' The Single quotient is rounded to nearest on assignment to Short, halves going to even:
        ' a size of 10 gives 2.5 and so 2, a size of 14 gives 3.5 and so 4.
        Dim NewSize As Short = PointerSize / 4
        Points1.Pointer.HorizSize = NewSize
        Points1.Pointer.VertSize = NewSize
        If PointerVis = True Then Points1.Pointer.Visible = True _
            Else Points1.Pointer.Visible = False
        ' Filled symbols when legend points are on; otherwise the brush is made fully transparent
        ' and only the outline pen shows, giving hollow markers.
        If ShowLegendPoints = True Then
            Points1.Pointer.Brush.Transparency = 0
            Points1.Pointer.Pen.Visible = True
            Points1.Pointer.Pen.Transparency = 0
        Else
            Points1.Pointer.Brush.Transparency = 100
            Points1.Pointer.Brush.ForegroundColor = System.Drawing.Color.Black
            Points1.Pointer.Pen.Visible = True
            Points1.Pointer.Pen.Transparency = 0
        End If

        Points1.ValueFormat = String.Format("##0")

        Points1.Chart.Axes.Bottom.AxisPen.Color = AxesTextColor
        Points1.Chart.Axes.Left.AxisPen.Color = AxesTextColor
        Points1.Chart.Axes.Right.AxisPen.Color = AxesTextColor
        Points1.Chart.Axes.Top.AxisPen.Color = AxesTextColor

        Points1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto

        Points1.Chart.Axes.Left.Ticks.Length = 7
        Points1.Chart.Axes.Right.Ticks.Length = 7
        Points1.Chart.Axes.Bottom.Ticks.Length = 7
        Points1.Chart.Axes.Top.Ticks.Length = 7
        Points1.Chart.Axes.Left.Ticks.Width = 1
        Points1.Chart.Axes.Right.Ticks.Width = 1
        Points1.Chart.Axes.Bottom.Ticks.Width = 1
        Points1.Chart.Axes.Top.Ticks.Width = 1

        Points1.Chart.Axes.Bottom.Ticks.Color = AxesTextColor
        Points1.Chart.Axes.Left.Ticks.Color = AxesTextColor
        Points1.Chart.Axes.Right.Ticks.Color = AxesTextColor
        Points1.Chart.Axes.Top.Ticks.Color = AxesTextColor
        Points1.Chart.Axes.Bottom.MinorTicks.Color = AxesTextColor
        Points1.Chart.Axes.Left.MinorTicks.Color = AxesTextColor
        Points1.Chart.Axes.Right.MinorTicks.Color = AxesTextColor
        Points1.Chart.Axes.Top.MinorTicks.Color = AxesTextColor
        ' Labels and ticks of the rectangular axes are hidden because PlotTicks supplies the
        ' triangle's own ticks and labels.
        Points1.Chart.Axes.Right.Labels.Visible = False
        Points1.Chart.Axes.Bottom.Labels.Visible = False
        Points1.Chart.Axes.Left.Labels.Visible = False
        Points1.Chart.Axes.Top.Labels.Visible = False

        Points1.Chart.Axes.Left.Ticks.Visible = False
        Points1.Chart.Axes.Right.Ticks.Visible = False
        Points1.Chart.Axes.Bottom.Ticks.Visible = False
        Points1.Chart.Axes.Top.Ticks.Visible = False

        ' The 3D menu item picks the view; Rotate1 is active only in 3D so that view can be
        ' turned.
        If DChartToolStripMenuItem.Checked = True Then
            Points1.Chart.Aspect.View3D = True
            Points1.Chart.Walls.Visible = True
            Points1.Chart.Aspect.Orthogonal = False
            Points1.Chart.Aspect.Chart3DPercent = 100
            Rotate1.Active = True
            DChartToolStripMenuItem.Checked = True
        Else
            Points1.Chart.Aspect.View3D = False
            Points1.Chart.Walls.Visible = False
            Rotate1.Active = False
            DChartToolStripMenuItem.Checked = False
        End If

        Points1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Points1.Chart.Axes.Right.AxisPen.Width = BordSize1
        Points1.Chart.Axes.Left.AxisPen.Width = BordSize1
        Points1.Chart.Axes.Top.AxisPen.Width = BordSize1


        ' Case True hands grid drawing to ShowGrid1.
        Select Case ShowGrid
            Case False
                Points1.Chart.Axes.Bottom.Grid.Visible = False
                Points1.Chart.Axes.Left.Grid.Visible = False
                Points1.Chart.Axes.Right.Grid.Visible = False
                Points1.Chart.Axes.Top.Grid.Visible = False
            Case True
                ShowGrid1()
        End Select


        Points1.Visible = True

        ' Header uses fixed Arial 8 plus the title font flags; its text is emptied here.
        TChart1.Chart.Header.Visible = True
        TChart1.Chart.Header.Font.Name = "Arial"
        TChart1.Chart.Header.Font.Size = 8
        TChart1.Chart.Header.Font.Bold = TitleFontBold1
        TChart1.Chart.Header.Font.Italic = TitleFontItalic1
        TChart1.Chart.Header.Font.Underline = TitleFontUnderline1
        TChart1.Chart.Header.Font.Color = TernaryGraphColor
        TChart1.Chart.Header.Text = ""

        ' The axes are hidden, but their ranges still drive the data-to-pixel mapping PlotTicks
        ' uses.
        Points1.Chart.Axes.Right.Visible = False
        Points1.Chart.Axes.Bottom.Visible = False
        Points1.Chart.Axes.Left.Visible = False
        Points1.Chart.Axes.Top.Visible = False

        ' Automatic ranges are switched off so the fixed limits set below are kept whatever data
        ' Points1 holds.
        Points1.Chart.Axes.Right.AutomaticMaximum = False
        Points1.Chart.Axes.Bottom.AutomaticMaximum = False
        Points1.Chart.Axes.Left.AutomaticMaximum = False
        Points1.Chart.Axes.Right.AutomaticMinimum = False
        Points1.Chart.Axes.Bottom.AutomaticMinimum = False
        Points1.Chart.Axes.Left.AutomaticMinimum = False

        ' ScaleObject is relied on to fill ByWidth, ByHeight, PlotTop1 and PlotLeft1, which the
        ' axis ranges below read.
        Up1 = 0
        Uz1 = 100
        Down1 = 0
        Uy1 = 100
        Dim Right1 As Single = 0.1
        Left1 = 1.1547
        ScaleObject(Up1, Down1, Uz1, Uy1, Left1, Right1, 1, 1, ByWidth, ByHeight, PlotTop1, PlotLeft1)
        ' Bottom axis spans PlotLeft1 to PlotLeft1 + ByWidth; for instance PlotLeft1 = -5 and
        ' ByWidth = 110 would give -5 to 105, enclosing the triangle's 0 to 100 in x.
        Points1.Chart.Axes.Bottom.Maximum = ByWidth + PlotLeft1
        Points1.Chart.Axes.Bottom.Minimum = PlotLeft1

        ' Zero offsets keep the axis from adding pixel margins, so the range maps exactly onto the
        ' plot area.
        Points1.Chart.Axes.Bottom.MaximumOffset = 0
        Points1.Chart.Axes.Bottom.MinimumOffset = 0

        ' Left and right axes share one vertical range, so either gives the same y mapping.
        Points1.Chart.Axes.Left.Maximum = ByHeight + PlotTop1
        Points1.Chart.Axes.Left.Minimum = PlotTop1
        Points1.Chart.Axes.Right.Maximum = ByHeight + PlotTop1
        Points1.Chart.Axes.Right.Minimum = PlotTop1

        Points1.Chart.Axes.Left.MaximumOffset = 0
        Points1.Chart.Axes.Left.MinimumOffset = 0
        Points1.Chart.Axes.Right.MaximumOffset = 0
        Points1.Chart.Axes.Right.MinimumOffset = 0

        ' Must follow the range setup above: tick and label positions are computed through these
        ' axes.
        PlotTicks()
        PlotTitle()
        GetGraphType()


        Exit Sub
' Reached on any error; nothing is reported.
InitErr:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds tick marks as line segments on DrawLine3 in data units, then places the three corner
    ''' labels in pixels.
    ''' </summary>
    Public Sub PlotTicks()
        ' One local array per tick direction, filled at indexes 1 to 9; index 0 stays empty.
        Dim YCoordTickLines2() As DrawLineItem
        Dim YCoordTickLines3() As DrawLineItem
        Dim YCoordTickLines5() As DrawLineItem
        Dim YCoordTickLines6() As DrawLineItem
        Dim YCoordTickLines7() As DrawLineItem
        Dim YCoordTickLines8() As DrawLineItem

        ' Any error skips to PlotTErr, which only resets the cursor and leaves the remaining
        ' labels unplaced.
        On Error GoTo PlotTErr
        Dim XX1, XX2, YY1, YY2 As Single
        Dim Counter As Integer

        Dim g As Integer


        Counter = 0

        DrawLine3.Pen.Color = AxesTextColor
        DrawLine3.Pen.Width = 1

        DrawLine3.Active = True
        DrawLine3.EnableSelect = False
        ' Clearing first stops tick segments from piling up when PlotTicks runs again.
        DrawLine3.Lines.Clear()

        If ShowScales = True Then
            ' Nine steps, g = 10, 20, ..., 90, giving one tick position every 10 units along each
            ' edge.
            For g = 10 To 90 Step 10
                ' OD equals 100 - g; for g = 20, OD = 80.
                Dim OD As Single = 100 - (g * 0.5) - (g * 0.5)

                Counter = Counter + 1
                ReDim Preserve YCoordTickLines2(Counter)
                ReDim Preserve YCoordTickLines3(Counter)
                ReDim Preserve YCoordTickLines5(Counter)
                ReDim Preserve YCoordTickLines6(Counter)
                ReDim Preserve YCoordTickLines7(Counter)
                ReDim Preserve YCoordTickLines8(Counter)
                ' Left edge: (g/2, g) lies on the line from (0,0) to the apex (50,100), so g = 20
                ' gives (10,20); this tick runs 1.3 units left and the next runs up and to the
                ' left.
                XX1 = g * 0.5
                YY1 = g
                XX2 = (g * 0.5) - 1.3
                YY2 = g

                ' Each item is created against DrawLine3, which keeps it for drawing; the array
                ' holds only a local reference.
                YCoordTickLines2(Counter) = New DrawLineItem(DrawLine3)
                YCoordTickLines2(Counter).StartPos = New PointDouble(XX1, YY1)
                YCoordTickLines2(Counter).EndPos = New PointDouble(XX2, YY2)
                ' Re-applied after each segment so the user cannot add lines to the tick tool by
                ' mouse.
                DrawLine3.EnableDraw = False

                XX1 = g * 0.5
                YY1 = g
                XX2 = (g * 0.5) - 0.5
                YY2 = g + 1.2

                YCoordTickLines3(Counter) = New DrawLineItem(DrawLine3)
                YCoordTickLines3(Counter).StartPos = New PointDouble(XX1, YY1)
                YCoordTickLines3(Counter).EndPos = New PointDouble(XX2, YY2)
                DrawLine3.EnableDraw = False

                ' Right edge: OD + g/2 = 100 - g/2, on the line from (100,0) to the apex; g = 20
                ' gives 80 + 10 = 90, so (90,20), with ticks mirroring the left ones.
                XX1 = (OD * 1) + (g * 0.5)
                YY1 = g
                XX2 = (OD * 1) + (g * 0.5) + 1.3
                YY2 = g

                YCoordTickLines5(Counter) = New DrawLineItem(DrawLine3)
                YCoordTickLines5(Counter).StartPos = New PointDouble(XX1, YY1)
                YCoordTickLines5(Counter).EndPos = New PointDouble(XX2, YY2)
                DrawLine3.EnableDraw = False

                XX1 = (OD * 1) + (g * 0.5)
                YY1 = g
                XX2 = (OD * 1) + (g * 0.5) + 0.5
                YY2 = g + 1.2

                YCoordTickLines6(Counter) = New DrawLineItem(DrawLine3)
                YCoordTickLines6(Counter).StartPos = New PointDouble(XX1, YY1)
                YCoordTickLines6(Counter).EndPos = New PointDouble(XX2, YY2)
                DrawLine3.EnableDraw = False

                ' Bottom edge: point (g,0) with two ticks slanting down to (g+0.5,-1.5) and
                ' (g-0.5,-1.5), e.g. (20,0) to (20.5,-1.5) and (19.5,-1.5).
                XX1 = g
                YY1 = 0
                XX2 = g + 0.5
                YY2 = -1.5

                YCoordTickLines7(Counter) = New DrawLineItem(DrawLine3)
                YCoordTickLines7(Counter).StartPos = New PointDouble(XX1, YY1)
                YCoordTickLines7(Counter).EndPos = New PointDouble(XX2, YY2)
                DrawLine3.EnableDraw = False

                XX1 = g
                YY1 = 0
                XX2 = g - 0.5
                YY2 = -1.5

                YCoordTickLines8(Counter) = New DrawLineItem(DrawLine3)
                YCoordTickLines8(Counter).StartPos = New PointDouble(XX1, YY1)
                YCoordTickLines8(Counter).EndPos = New PointDouble(XX2, YY2)
                DrawLine3.EnableDraw = False

            Next g
        Else
            ' Ticks off: the tool is deactivated, and its lines were already cleared above.
            DrawLine3.Active = False
        End If

        If ShowAxesText = True Then
            ' Redraws first so the axes have current pixel sizes before CalcXPosValue converts
            ' data positions.
            TChart1.Draw()
            ScaleTextChart(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            ScaleTextChart(1).TextAlign = StringAlignment.Center
            ScaleTextChart(1).AllowEdit = False
            ScaleTextChart(1).AutoSize = True
            ScaleTextChart(1).Shape.Transparent = True
            ScaleTextChart(1).Shape.Font.Color = AxesTextColor
            ScaleTextChart(1).Shape.Font.Name = AxesTFont1
            ScaleTextChart(1).Shape.Font.Size = AxesTFontSize1
            ScaleTextChart(1).Shape.Font.Bold = AxesTFontBold1
            ScaleTextChart(1).Shape.Font.Italic = AxesTFontItalic1
            ScaleTextChart(1).Shape.Font.Underline = AxesTFontUnderline1
            ScaleTextChart(1).Shape.Font.Strikeout = AxesTFontStrikeOut1

            ScaleTextChart(1).Shape.CustomPosition = True
            ' Label 1 goes over the apex, anchored at data (50,102), two units above the top
            ' corner.
            ScaleTextChart(1).Text = AxisLabels(1)
            ScaleTextChart(1).Active = True
            Dim X As Single = 50
            Dim Y As Single = 102
            ' The anchor's x pixel minus half the label width centres the text on x = 50.
            TextPosX(1) = Points1.Chart.Axes.Bottom.CalcXPosValue(50)
            ScaleTextWidth = ScaleTextChart(1).Bounds.Width
            ScaleTextChart(1).Left = TextPosX(1) - ScaleTextWidth * 0.5
            ' ConvYtoPix2 is relied on to write the anchor's vertical pixel position into
            ' TextPosY(1), which the next line reads.
            ConvYtoPix2(X, Y, TextPosY(1))
            ' Subtracting the height puts the label's bottom edge on the anchor, so it sits above
            ' the apex.
            ScaleTextChart(1).Top = TextPosY(1) - ScaleTextChart(1).Height
            ScaleTextChart(1).Shape.Visible = True
            ' From here TextPosX and TextPosY hold the label's final top-left pixel position
            ' rather than the anchor.
            TextPosX(1) = ScaleTextChart(1).Left
            TextPosY(1) = ScaleTextChart(1).Top

            ScaleTextChart(2).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            ScaleTextChart(2).TextAlign = StringAlignment.Center
            ScaleTextChart(2).AllowEdit = False
            ScaleTextChart(2).AutoSize = True
            ScaleTextChart(2).Shape.Transparent = True
            ScaleTextChart(2).Shape.Font.Color = AxesTextColor
            ScaleTextChart(2).Shape.Font.Name = AxesTFont1
            ScaleTextChart(2).Shape.Font.Size = AxesTFontSize1
            ScaleTextChart(2).Shape.Font.Bold = AxesTFontBold1
            ScaleTextChart(2).Shape.Font.Italic = AxesTFontItalic1
            ScaleTextChart(2).Shape.Font.Underline = AxesTFontUnderline1
            ScaleTextChart(2).Shape.Font.Strikeout = AxesTFontStrikeOut1

            ScaleTextChart(2).Shape.CustomPosition = True
            ScaleTextChart(2).Text = AxisLabels(2)
            ScaleTextChart(2).Active = True

            ' Label 2 goes under the bottom-left corner: anchor (0,-2), centred on x = 0, with its
            ' top on the anchor so the text hangs below.
            X = 0
            Y = -2
            TextPosX(2) = Points1.Chart.Axes.Bottom.CalcXPosValue(X)
            ScaleTextWidth = ScaleTextChart(2).Width
            ScaleTextChart(2).Left = TextPosX(2) - ScaleTextWidth * 0.5
            ConvYtoPix2(X, Y, TextPosY(2))
            ScaleTextChart(2).Top = TextPosY(2)
            ScaleTextChart(2).Shape.Visible = True
            TextPosX(2) = ScaleTextChart(2).Left
            TextPosY(2) = ScaleTextChart(2).Top

            ScaleTextChart(3).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            ScaleTextChart(3).TextAlign = StringAlignment.Center
            ScaleTextChart(3).AllowEdit = False
            ScaleTextChart(3).AutoSize = True
            ScaleTextChart(3).Shape.Transparent = True
            ScaleTextChart(3).Shape.Font.Color = AxesTextColor
            ScaleTextChart(3).Shape.Font.Name = AxesTFont1
            ScaleTextChart(3).Shape.Font.Size = AxesTFontSize1
            ScaleTextChart(3).Shape.Font.Bold = AxesTFontBold1
            ScaleTextChart(3).Shape.Font.Italic = AxesTFontItalic1
            ScaleTextChart(3).Shape.Font.Underline = AxesTFontUnderline1
            ScaleTextChart(3).Shape.Font.Strikeout = AxesTFontStrikeOut1
            ScaleTextChart(3).Shape.CustomPosition = True
            ScaleTextChart(3).Text = AxisLabels(3)
            ScaleTextChart(3).Active = True

            ' Label 3 is placed the same way under the bottom-right corner, anchor (100,-2).
            X = 100
            Y = -2
            TextPosX(3) = Points1.Chart.Axes.Bottom.CalcXPosValue(X)
            ScaleTextWidth = ScaleTextChart(3).Width
            ScaleTextChart(3).Left = TextPosX(3) - ScaleTextWidth * 0.5
            ConvYtoPix2(X, Y, TextPosY(3))
            ScaleTextChart(3).Top = TextPosY(3)
            ScaleTextChart(3).Shape.Visible = True
            TextPosX(3) = ScaleTextChart(3).Left
            TextPosY(3) = ScaleTextChart(3).Top
        Else
            ' Labels off: all three annotations are deactivated.
            ScaleTextChart(1).Active = False
            ScaleTextChart(2).Active = False
            ScaleTextChart(3).Active = False
        End If
        ' Final redraw shows the new ticks and label positions.
        TChart1.Draw()
        Exit Sub
PlotTErr:
        ' Reached on any error; nothing is reported.
        Cursor.Current = Cursors.Default
    End Sub


End Class
