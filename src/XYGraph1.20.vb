' Rebuilds the look of the Points1 chart from stored settings and menu checks in one pass. It
' first switches off drawing tools and clears line lists, then picks a 2D or 3D view from the menu
' check. Next it applies fonts, one shared colour, pointer size, ticks, border width, axis
' visibility and grid, in that order, and ends with the bottom and left axis titles. The colour in
' avs is worked out at the start and reused by every later colour step, so it must be set before
' them. A runtime error jumps straight to the end label, so every step after the failing one is
' left unapplied.
Imports Steema.TeeChart.Tools

Partial Public Class XYGraph1
	Inherits System.Windows.Forms.Form

    Public Sub InitXY()

        ' YesNo stays True for the whole method and serves as the True case label in the two
        ' Boolean Select Case blocks below.
        Dim YesNo As Boolean = True
        'Delete any zoom boxes

        On Error GoTo InitError
        ' The diagram colour (Edit > Diagram Color...) is kept as an OLE colour in DefaultColor.
        avs = System.Drawing.ColorTranslator.FromOle(DefaultColor)

        ' Nothing in this method turns drawing back on for DrawLine1.
        DrawLine1.EnableDraw = False

        Dim YY As Integer
        ' Indexes 1 through 20 are each set inactive. If the collection has fewer entries, the
        ' error handler ends the method at this loop and nothing below is applied.
        For YY = 1 To 20
            Me.តᙂ(YY).Active = False
        Next
        Me.DrawLine2.Lines.Clear()
        Me.DrawLine4.Lines.Clear()
        ' When checked, the chart gets a full-depth (100 percent), non-orthogonal 3D view with
        ' walls and Rotate1 active. Otherwise the view is flat, walls are hidden and tool index 5
        ' is switched off.
        If DChartToolStripMenuItem.Checked = True Then
            Points1.Chart.Aspect.View3D = True
            Points1.Chart.Walls.Visible = True
            Points1.Chart.Aspect.Orthogonal = False
            Points1.Chart.Aspect.Chart3DPercent = 100
            Rotate1.Active = True
            Me.DChartToolStripMenuItem.Checked = True
        Else
            Points1.Chart.Aspect.View3D = False
            Points1.Chart.Walls.Visible = False
            ' This tool is picked by position, so reordering the chart's tools changes which one
            ' gets disabled.
            Points1.Chart.Tools(5).Active = False
            Me.DChartToolStripMenuItem.Checked = False
        End If

        Points1.Chart.Panel.Color = System.Drawing.Color.White
        Points1.Chart.Panel.Brush.Color = System.Drawing.Color.White

        'Fonts
        Points1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        ' All four axes get identical label font settings from the AxesFont*1 variables, so no
        ' axis can be styled on its own here.
        Points1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Points1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Points1.Chart.Axes.Top.Labels.Font.Name = AxesFont1
        Points1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Points1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Points1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Points1.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1
        Points1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Points1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Points1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Points1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1
        Points1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Points1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Points1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Points1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1
        Points1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Points1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Points1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Points1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1
        Points1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Points1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Points1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Points1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1

        'Fonts Color
        Points1.Chart.Axes.Bottom.Labels.Font.Color = avs
        Points1.Chart.Axes.Right.Labels.Font.Color = avs
        Points1.Chart.Axes.Left.Labels.Font.Color = avs
        Points1.Chart.Axes.Top.Labels.Font.Color = avs

        Points1.Chart.Axes.Bottom.Labels.RoundFirstLabel = True
        Points1.Chart.Axes.Right.Labels.RoundFirstLabel = True
        Points1.Chart.Axes.Left.Labels.RoundFirstLabel = True
        Points1.Chart.Axes.Top.Labels.RoundFirstLabel = True

        'Set Title Font
        Points1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        ' Title fonts come from the separate AxesTFont*1 variables, so titles and labels can
        ' differ in style while sharing the colour in avs.
        Points1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Points1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Points1.Chart.Axes.Top.Title.Font.Name = AxesTFont1
        Points1.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Points1.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Points1.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Points1.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1
        Points1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Points1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Points1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Points1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1
        Points1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Points1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Points1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Points1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1
        Points1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Points1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Points1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Points1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1
        Points1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Points1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Points1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Points1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1
        'Set Title font Color
        Points1.Chart.Axes.Bottom.Title.Font.Color = avs
        Points1.Chart.Axes.Right.Title.Font.Color = avs
        Points1.Chart.Axes.Left.Title.Font.Color = avs
        Points1.Chart.Axes.Top.Title.Font.Color = avs
        Points1.Chart.Axes.Bottom.Title.AutoSize = True
        Points1.Chart.Axes.Right.Title.AutoSize = True
        Points1.Chart.Axes.Left.Title.AutoSize = True
        Points1.Chart.Axes.Top.Title.AutoSize = True

        'Series1 Pointer
        Dim QTDosePoint As Short = CShort(SymbSize1 / 4.0!)
        ' The pointer edge is a quarter of SymbSize1, and CShort rounds half values to the even
        ' neighbour. For example, SymbSize1 = 10 gives 2.5, stored as 2, while 14 gives 3.5,
        ' stored as 4. Width and height are always equal.
        Points1.Pointer.HorizSize = QTDosePoint
        Points1.Pointer.VertSize = QTDosePoint
        ' 3D pointer drawing is off only when the size rounds to 0. For example, SymbSize1 = 2
        ' gives 0.5, stored as 0.
        Points1.Pointer.Draw3D = Not (QTDosePoint = 0)
        If PointerVis = True Then
            Points1.Pointer.Visible = True
        Else
            Points1.Pointer.Visible = False
        End If
        ' When SymbolSolid is False, the brush is hidden, and the black foreground colour is set
        ' only in that branch.
        If SymbolSolid = True Then
            Points1.Pointer.Brush.Visible = True
        Else
            Points1.Pointer.Brush.Visible = False
            Points1.Pointer.Brush.ForegroundColor = System.Drawing.Color.Black
        End If

        'Axes color
        Points1.Chart.Axes.Bottom.AxisPen.Color = avs
        Points1.Chart.Axes.Left.AxisPen.Color = avs
        Points1.Chart.Axes.Right.AxisPen.Color = avs
        Points1.Chart.Axes.Top.AxisPen.Color = avs

        'Tick size
        Points1.Chart.Axes.Left.Ticks.Length = 7
        ' Tick length 7 and width 1 are fixed values, not read from any setting.
        Points1.Chart.Axes.Right.Ticks.Length = 7
        Points1.Chart.Axes.Bottom.Ticks.Length = 7
        Points1.Chart.Axes.Top.Ticks.Length = 7
        Points1.Chart.Axes.Left.Ticks.Width = 1
        Points1.Chart.Axes.Right.Ticks.Width = 1
        Points1.Chart.Axes.Bottom.Ticks.Width = 1
        Points1.Chart.Axes.Top.Ticks.Width = 1

        'Tick Color
        Points1.Chart.Axes.Bottom.Ticks.Color = avs
        Points1.Chart.Axes.Left.Ticks.Color = avs
        Points1.Chart.Axes.Right.Ticks.Color = avs
        Points1.Chart.Axes.Top.Ticks.Color = avs
        Points1.Chart.Axes.Bottom.MinorTicks.Color = avs
        Points1.Chart.Axes.Left.MinorTicks.Color = avs
        Points1.Chart.Axes.Right.MinorTicks.Color = avs
        Points1.Chart.Axes.Top.MinorTicks.Color = avs

        'Tick Marks
        Select Case TickMarksToolStripMenuItem.Checked
            ' A Boolean check can only match one of these two cases, so exactly one branch always
            ' runs. When checked, the top axis keeps its labels hidden but shows its ticks, and
            ' minor ticks on every axis follow AllTicks. When unchecked, labels, ticks and minor
            ' ticks are hidden on all four axes.
            Case YesNo
                Points1.Chart.Axes.Right.Labels.Visible = True
                Points1.Chart.Axes.Bottom.Labels.Visible = True
                Points1.Chart.Axes.Left.Labels.Visible = True
                Points1.Chart.Axes.Top.Labels.Visible = False
                Points1.Chart.Axes.Left.Ticks.Visible = True
                Points1.Chart.Axes.Right.Ticks.Visible = True
                Points1.Chart.Axes.Bottom.Ticks.Visible = True
                Points1.Chart.Axes.Top.Ticks.Visible = True
                ' Edit > Minor Ticks keeps its choice in AllTicks.
                Points1.Chart.Axes.Bottom.MinorTicks.Visible = AllTicks
                Points1.Chart.Axes.Left.MinorTicks.Visible = AllTicks
                Points1.Chart.Axes.Right.MinorTicks.Visible = AllTicks
                Points1.Chart.Axes.Top.MinorTicks.Visible = AllTicks
            Case False
                Points1.Chart.Axes.Right.Labels.Visible = False
                Points1.Chart.Axes.Bottom.Labels.Visible = False
                Points1.Chart.Axes.Left.Labels.Visible = False
                Points1.Chart.Axes.Top.Labels.Visible = False
                Points1.Chart.Axes.Left.Ticks.Visible = False
                Points1.Chart.Axes.Right.Ticks.Visible = False
                Points1.Chart.Axes.Bottom.Ticks.Visible = False
                Points1.Chart.Axes.Top.Ticks.Visible = False
                Points1.Chart.Axes.Bottom.MinorTicks.Visible = False
                Points1.Chart.Axes.Left.MinorTicks.Visible = False
                Points1.Chart.Axes.Right.MinorTicks.Visible = False
                Points1.Chart.Axes.Top.MinorTicks.Visible = False
        End Select

        'Border Width
        Points1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        ' The border width is the axis pen width, and BordSize1 is applied to all four axes alike.
        Points1.Chart.Axes.Right.AxisPen.Width = BordSize1
        Points1.Chart.Axes.Left.AxisPen.Width = BordSize1
        Points1.Chart.Axes.Top.AxisPen.Width = BordSize1

        'Display Axes
        Select Case ងᙂ
            ' Only the values 1, 2 and 3 are handled: 1 shows bottom and left, 2 adds right, and 3
            ' shows all four. Any other value leaves each axis as visible or hidden as it was
            ' before this call.
            Case 1
                Points1.Chart.Axes.Right.Visible = False
                Points1.Chart.Axes.Bottom.Visible = True
                Points1.Chart.Axes.Left.Visible = True
                Points1.Chart.Axes.Top.Visible = False
            Case 2
                Points1.Chart.Axes.Right.Visible = True
                Points1.Chart.Axes.Bottom.Visible = True
                Points1.Chart.Axes.Left.Visible = True
                Points1.Chart.Axes.Top.Visible = False
            Case 3
                Points1.Chart.Axes.Right.Visible = True
                Points1.Chart.Axes.Bottom.Visible = True
                Points1.Chart.Axes.Left.Visible = True
                Points1.Chart.Axes.Top.Visible = True
        End Select

        ' When awi is False, all four grids are hidden. When it is True, grid setup is handed to
        ' ShowGrid1 instead of being set here.
        Select Case awi
            Case False
                Points1.Chart.Axes.Bottom.Grid.Visible = False
                Points1.Chart.Axes.Left.Grid.Visible = False
                Points1.Chart.Axes.Right.Grid.Visible = False
                Points1.Chart.Axes.Top.Grid.Visible = False
            Case YesNo
                ShowGrid1()
        End Select
        ' Points1 is made visible only after all the styling above has been applied.
        Points1.Visible = True

        ' Only the bottom and left titles are set, from elements 1 and 2 of avr. The right and top
        ' titles keep whatever text they already had.
        Points1.Chart.Axes.Bottom.Title.Text = avr(1)
        Points1.Chart.Axes.Left.Title.Text = avr(2)

' The normal path and the error jump both end here, so the caller cannot tell whether every step
' ran.
InitError:


    End Sub

End Class
