' Styles the TeeChart line series Line3 and its chart from form-level settings. InitLine3 copies
' the label and title font settings and ColorAxes1 onto all four axes. It sizes the point markers
' from LineSize. It then reads the TickMarks and 3D menu check states, plus LogAxes and
' ShowGridsInCharts, to decide which labels, ticks, axes and grids show and whether the chart is
' drawn in 3D. Each call writes these properties again, so it can be run again after any setting
' changes to bring the chart back in line.
Imports Steema.Teechart.Drawing
Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

		''' <summary>
		''' One colour is used for every axis's label text, title text, axis line, major ticks and
		''' minor ticks.
		''' </summary>
		Dim ColorAxes1 As System.Drawing.Color
		''' <summary>
		''' Only False has an effect: it hides all four grids. True leaves grid visibility as it
		''' already is.
		''' </summary>
		Dim ShowGridsInCharts As Boolean
		''' <summary>
		''' True makes the marker fill brush visible. False hides the brush and sets its foreground
		''' colour to black.
		''' </summary>
		Dim PointsBackColorTransparency As Boolean
		''' <summary>
		''' Picks which axes are shown: 1 gives left and bottom, 2 adds right, and 3 shows all four.
		''' Any other value leaves axis visibility unchanged.
		''' </summary>
		Dim LogAxes As Short

    Public Sub InitLine3()
        ' Always True, so the If inside Case True always passes and the True branch always applies
        ' its settings.
        Dim MarkSpt As Boolean = True

        ' Label fonts come from the AxesFont*1 settings and title fonts from the AxesTFont*1
        ' settings. Each property is set on all four axes so they match.
        Line3.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Line3.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Line3.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Line3.Chart.Axes.Top.Labels.Font.Name = AxesFont1

        Line3.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Line3.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Line3.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Line3.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1


        Line3.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Line3.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Line3.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Line3.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1

        Line3.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Line3.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Line3.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Line3.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1

        Line3.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Line3.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Line3.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Line3.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1

        Line3.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line3.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line3.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line3.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1

        Line3.Chart.Axes.Bottom.Labels.Font.Color = ColorAxes1
        Line3.Chart.Axes.Right.Labels.Font.Color = ColorAxes1
        Line3.Chart.Axes.Left.Labels.Font.Color = ColorAxes1
        Line3.Chart.Axes.Top.Labels.Font.Color = ColorAxes1

        Line3.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Line3.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Line3.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Line3.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        Line3.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Line3.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Line3.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Line3.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1


        Line3.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Line3.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Line3.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Line3.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

        Line3.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Line3.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Line3.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Line3.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

        Line3.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Line3.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Line3.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Line3.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

        Line3.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line3.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line3.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line3.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        Line3.Chart.Axes.Bottom.Title.Font.Color = ColorAxes1
        Line3.Chart.Axes.Right.Title.Font.Color = ColorAxes1
        Line3.Chart.Axes.Left.Title.Font.Color = ColorAxes1
        Line3.Chart.Axes.Top.Title.Font.Color = ColorAxes1

        ' AutoSize lets each title's space follow its font size, which was just set above.
        Line3.Chart.Axes.Bottom.Title.AutoSize = True
        Line3.Chart.Axes.Right.Title.AutoSize = True
        Line3.Chart.Axes.Left.Title.AutoSize = True
        Line3.Chart.Axes.Top.Title.AutoSize = True
        ' Marker size is a quarter of LineSize, narrowed to Short with round-half-to-even. For
        ' example, LineSize 10 gives 2.5, which becomes 2, and LineSize 14 gives 3.5, which
        ' becomes 4. Values outside the Short range raise an OverflowException.
        Dim PointSize As Short = CSng(LineSize) / 4

        ' The same value goes to both dimensions, so markers have equal width and height.
        Line3.Pointer.HorizSize = PointSize
        Line3.Pointer.VertSize = PointSize
        Line3.Pointer.Visible = True

        ' Only the brush's visibility depends on this flag, and only the False branch sets a fill
        ' colour.
        If PointsBackColorTransparency = True Then
            Line3.Pointer.Brush.Visible = True
        Else
            Line3.Pointer.Brush.Visible = False
            Line3.Pointer.Brush.ForegroundColor = System.Drawing.Color.Black
        End If

        ' The axis lines share the label colour, so all axis elements look the same.
        Line3.Chart.Axes.Bottom.AxisPen.Color = ColorAxes1

        Line3.Chart.Axes.Left.AxisPen.Color = ColorAxes1

        Line3.Chart.Axes.Right.AxisPen.Color = ColorAxes1

        Line3.Chart.Axes.Top.AxisPen.Color = ColorAxes1


        ' The four axes get the same tick length and width, so ticks look alike on every side.
        Line3.Chart.Axes.Left.Ticks.Length = 7

        Line3.Chart.Axes.Right.Ticks.Length = 7


        Line3.Chart.Axes.Bottom.Ticks.Length = 7

        Line3.Chart.Axes.Top.Ticks.Length = 7


        Line3.Chart.Axes.Left.Ticks.Width = 1

        Line3.Chart.Axes.Right.Ticks.Width = 1


        Line3.Chart.Axes.Bottom.Ticks.Width = 1

        Line3.Chart.Axes.Top.Ticks.Width = 1

        Line3.Chart.Axes.Bottom.Ticks.Color = ColorAxes1

        Line3.Chart.Axes.Left.Ticks.Color = ColorAxes1

        Line3.Chart.Axes.Right.Ticks.Color = ColorAxes1

        Line3.Chart.Axes.Top.Ticks.Color = ColorAxes1

        ' Minor ticks use the axis colour too, but their length and width are left as the chart
        ' already has them.
        Line3.Chart.Axes.Bottom.MinorTicks.Color = ColorAxes1

        Line3.Chart.Axes.Left.MinorTicks.Color = ColorAxes1

        Line3.Chart.Axes.Right.MinorTicks.Color = ColorAxes1

        Line3.Chart.Axes.Top.MinorTicks.Color = ColorAxes1

        ' When checked, labels show on the left, right and bottom axes but not the top, and ticks
        ' show on all four axes. When unchecked, every label and tick is hidden.
        Select Case TickMarksToolStripMenuItem.Checked

            Case True
                If TickMarksToolStripMenuItem.Checked = MarkSpt Then
                    Line3.Chart.Axes.Right.Labels.Visible = True

                    Line3.Chart.Axes.Bottom.Labels.Visible = True

                    Line3.Chart.Axes.Left.Labels.Visible = True

                    Line3.Chart.Axes.Top.Labels.Visible = False

                    Line3.Chart.Axes.Left.Ticks.Visible = True

                    Line3.Chart.Axes.Right.Ticks.Visible = True

                    Line3.Chart.Axes.Bottom.Ticks.Visible = True

                    Line3.Chart.Axes.Top.Ticks.Visible = True
                    Exit Select
                End If
            Case Else
                Line3.Chart.Axes.Right.Labels.Visible = False

                Line3.Chart.Axes.Bottom.Labels.Visible = False

                Line3.Chart.Axes.Left.Labels.Visible = False

                Line3.Chart.Axes.Top.Labels.Visible = False

                Line3.Chart.Axes.Left.Ticks.Visible = False

                Line3.Chart.Axes.Right.Ticks.Visible = False

                Line3.Chart.Axes.Bottom.Ticks.Visible = False

                Line3.Chart.Axes.Top.Ticks.Visible = False
        End Select

        ' The checked state turns on perspective 3D with walls and a 25 percent depth, and
        ' activates Rotate1 so the view can be turned. The unchecked state goes back to a flat
        ' view without walls.
        Select Case DChartToolStripMenuItem.Checked
            Case True
                Line3.Chart.Aspect.View3D = True
                Line3.Chart.Walls.Visible = True
                Line3.Chart.Aspect.Orthogonal = False
                Line3.Chart.Aspect.Chart3DPercent = 25
                Rotate1.Active = True
                DChartToolStripMenuItem.Checked = True
            Case Else
                Line3.Chart.Aspect.View3D = False
                Line3.Chart.Walls.Visible = False
                ' The tool is found by its index, so it depends on the order of tools in the
                ' chart's collection. Item(5) must exist, or this line throws.
                Line3.Chart.Tools.Item(5).Active = False
                ' Writing the check state back keeps the menu in step with the view that was just
                ' applied.
                DChartToolStripMenuItem.Checked = False
        End Select

        ' Axis line thickness comes from BordSize1 and is the same for all four axes.
        Line3.Chart.Axes.Bottom.AxisPen.Width = BordSize1

        Line3.Chart.Axes.Right.AxisPen.Width = BordSize1


        Line3.Chart.Axes.Left.AxisPen.Width = BordSize1

        Line3.Chart.Axes.Top.AxisPen.Width = BordSize1

        ' This sets only axis visibility. The label and tick visibility set earlier stays as it
        ' was, even on axes hidden here.
        Select Case LogAxes
            Case 1
                Line3.Chart.Axes.Right.Visible = False

                Line3.Chart.Axes.Bottom.Visible = True

                Line3.Chart.Axes.Left.Visible = True

                Line3.Chart.Axes.Top.Visible = False
            Case 2
                Line3.Chart.Axes.Right.Visible = True

                Line3.Chart.Axes.Bottom.Visible = True

                Line3.Chart.Axes.Left.Visible = True

                Line3.Chart.Axes.Top.Visible = False
            Case 3
                Line3.Chart.Axes.Right.Visible = True

                Line3.Chart.Axes.Bottom.Visible = True

                Line3.Chart.Axes.Left.Visible = True

                Line3.Chart.Axes.Top.Visible = True
        End Select

        ' The True branch is empty on purpose, so grids that are already visible stay on.
        If ShowGridsInCharts = True Then
        Else
            Line3.Chart.Axes.Bottom.Grid.Visible = False
            Line3.Chart.Axes.Left.Grid.Visible = False
            Line3.Chart.Axes.Right.Grid.Visible = False
            Line3.Chart.Axes.Top.Grid.Visible = False
        End If
    End Sub
End Class
