' Styles the Bar2 TeeChart bar series and its chart from stored settings. It reads outside font
' settings such as AxesFont1 and AxesTFont1, the fields declared below, and the check states of
' two menu items. InitBar2 applies every font, colour and tick setting to all four axes first. It
' then switches labels, ticks, 3D view, axes and grids on or off, and shows Bar2 only as the last
' step. ToRGB, BordSize1, CheckOut and Trans must be set before the call, because InitBar2 only
' reads them.
Imports System.Math

Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One colour used for every label font, title font, axis line, tick and minor tick on all four
    ''' axes.
    ''' </summary>
    Private ToRGB As Color
    ''' <summary>
    ''' Read by InitBar2 to decide whether axis grid lines are forced off.
    ''' </summary>
    Private Trans As Boolean
    ''' <summary>
    ''' Read by InitBar2 only to compute a quarter value. For example, 100 gives 25, and 10 gives
    ''' 2.5, which CShort rounds to the even value 2.
    ''' </summary>
    Private RectHeight As Single
    ''' <summary>
    ''' Selects which axes InitBar2 shows. Values other than 1, 2 or 3 leave axis visibility as it
    ''' was.
    ''' </summary>
    Private CheckOut As Short

    ''' <summary>
    ''' Can be called again to reapply the settings, because each property is assigned outright
    ''' rather than toggled.
    ''' </summary>
    Public Sub InitBar2()
        'these are the Axes name, fonts, sizes, bold, underline, italic, strikeout & color 
        Bar2.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Bar2.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Bar2.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Bar2.Chart.Axes.Top.Labels.Font.Name = AxesFont1
        Bar2.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Bar2.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Bar2.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Bar2.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1
        Bar2.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Bar2.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Bar2.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Bar2.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1
        Bar2.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Bar2.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Bar2.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Bar2.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1
        Bar2.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Bar2.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Bar2.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Bar2.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1
        Bar2.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar2.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar2.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar2.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar2.Chart.Axes.Bottom.Labels.Font.Color = ToRGB
        Bar2.Chart.Axes.Right.Labels.Font.Color = ToRGB
        Bar2.Chart.Axes.Left.Labels.Font.Color = ToRGB
        Bar2.Chart.Axes.Top.Labels.Font.Color = ToRGB
        ' Titles take their font from the separate AxesT settings, so titles and labels can
        ' differ. AutoSize below lets each title box grow to fit the chosen size.
        Bar2.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Bar2.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Bar2.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Bar2.Chart.Axes.Top.Title.Font.Name = AxesTFont1
        Bar2.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Bar2.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Bar2.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Bar2.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1
        Bar2.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Bar2.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Bar2.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Bar2.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1
        Bar2.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Bar2.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Bar2.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Bar2.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1
        Bar2.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Bar2.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Bar2.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Bar2.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1
        Bar2.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar2.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar2.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar2.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar2.Chart.Axes.Bottom.Title.Font.Color = ToRGB
        Bar2.Chart.Axes.Right.Title.Font.Color = ToRGB
        Bar2.Chart.Axes.Left.Title.Font.Color = ToRGB
        Bar2.Chart.Axes.Top.Title.Font.Color = ToRGB
        Bar2.Chart.Axes.Bottom.Title.AutoSize = True
        Bar2.Chart.Axes.Right.Title.AutoSize = True
        Bar2.Chart.Axes.Left.Title.AutoSize = True
        Bar2.Chart.Axes.Top.Title.AutoSize = True
        Dim kf2 As Short = CShort(RectHeight / 4)
        'this is the bar width
        Bar2.BarWidthPercent = 50
        Bar2.BarStyle = Steema.TeeChart.Styles.BarStyles.Rectangle
        Bar2.Chart.Axes.Bottom.AxisPen.Color = ToRGB
        Bar2.Chart.Axes.Left.AxisPen.Color = ToRGB
        Bar2.Chart.Axes.Right.AxisPen.Color = ToRGB
        Bar2.Chart.Axes.Top.AxisPen.Color = ToRGB
        'these are the Axes Tick length then width & colorin pixels
        Bar2.Chart.Axes.Left.Ticks.Length = 7
        Bar2.Chart.Axes.Right.Ticks.Length = 7
        Bar2.Chart.Axes.Bottom.Ticks.Length = 7
        Bar2.Chart.Axes.Top.Ticks.Length = 7

        Bar2.Chart.Axes.Left.Ticks.Width = 1
        Bar2.Chart.Axes.Right.Ticks.Width = 1
        Bar2.Chart.Axes.Bottom.Ticks.Width = 1
        Bar2.Chart.Axes.Top.Ticks.Width = 1
        Bar2.Chart.Axes.Bottom.Ticks.Color = ToRGB
        Bar2.Chart.Axes.Left.Ticks.Color = ToRGB
        Bar2.Chart.Axes.Right.Ticks.Color = ToRGB
        Bar2.Chart.Axes.Top.Ticks.Color = ToRGB
        Bar2.Chart.Axes.Bottom.MinorTicks.Color = ToRGB
        Bar2.Chart.Axes.Left.MinorTicks.Color = ToRGB
        Bar2.Chart.Axes.Right.MinorTicks.Color = ToRGB
        Bar2.Chart.Axes.Top.MinorTicks.Color = ToRGB

        ' When the tick menu is checked, labels show on the right, bottom and left axes. Top
        ' labels stay hidden even though top ticks are shown. When it is unchecked, every label
        ' and tick is hidden.
        If TickMarksToolStripMenuItem.Checked = True Then
            Bar2.Chart.Axes.Right.Labels.Visible = True
            Bar2.Chart.Axes.Bottom.Labels.Visible = True
            Bar2.Chart.Axes.Left.Labels.Visible = True
            Bar2.Chart.Axes.Top.Labels.Visible = False
            Bar2.Chart.Axes.Left.Ticks.Visible = True
            Bar2.Chart.Axes.Right.Ticks.Visible = True
            Bar2.Chart.Axes.Bottom.Ticks.Visible = True
            Bar2.Chart.Axes.Top.Ticks.Visible = True
        Else
            Bar2.Chart.Axes.Right.Labels.Visible = False
            Bar2.Chart.Axes.Bottom.Labels.Visible = False
            Bar2.Chart.Axes.Left.Labels.Visible = False
            Bar2.Chart.Axes.Top.Labels.Visible = False
            Bar2.Chart.Axes.Left.Ticks.Visible = False
            Bar2.Chart.Axes.Right.Ticks.Visible = False
            Bar2.Chart.Axes.Bottom.Ticks.Visible = False
            Bar2.Chart.Axes.Top.Ticks.Visible = False
        End If

        ' The 3D branch turns on perspective (not orthogonal) with walls and 50 percent depth, and
        ' activates the Rotate1 tool so the chart can be turned. The Checked property is assigned
        ' again in each branch, so the menu mark stays matched to the view that was applied.
        If DChartToolStripMenuItem.Checked = True Then
            Bar2.Chart.Aspect.View3D = True
            Bar2.Chart.Walls.Visible = True
            Bar2.Chart.Aspect.Orthogonal = False
            Bar2.Chart.Aspect.Chart3DPercent = 50
            Rotate1.Active = True
            DChartToolStripMenuItem.Checked = True
        Else
            Bar2.Chart.Aspect.View3D = False
            Bar2.Chart.Walls.Visible = False

            ' The flat branch disables the tool at index 5 of the chart's tool collection. That
            ' collection must therefore hold at least six tools, or this line throws.
            Bar2.Chart.Tools(5).Active = False
            DChartToolStripMenuItem.Checked = False
        End If
        ' BordSize1 sets the line width of all four axis lines alike.
        Bar2.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Bar2.Chart.Axes.Right.AxisPen.Width = BordSize1
        Bar2.Chart.Axes.Left.AxisPen.Width = BordSize1
        Bar2.Chart.Axes.Top.AxisPen.Width = BordSize1
        ' With 1, only the bottom and left axes show. With 2, the right axis is added. With 3, all
        ' four axes show, including the top.
        Select Case CheckOut
            Case 1
                Bar2.Chart.Axes.Right.Visible = False
                Bar2.Chart.Axes.Bottom.Visible = True
                Bar2.Chart.Axes.Left.Visible = True
                Bar2.Chart.Axes.Top.Visible = False
            Case 2
                Bar2.Chart.Axes.Right.Visible = True
                Bar2.Chart.Axes.Bottom.Visible = True
                Bar2.Chart.Axes.Left.Visible = True
                Bar2.Chart.Axes.Top.Visible = False
            Case 3
                Bar2.Chart.Axes.Right.Visible = True
                Bar2.Chart.Axes.Bottom.Visible = True
                Bar2.Chart.Axes.Left.Visible = True
                Bar2.Chart.Axes.Top.Visible = True

        End Select


        ' False hides the grid on all four axes. True assigns nothing, so each grid keeps whatever
        ' visibility it already had.
        Select Case Trans
            Case False
                Bar2.Chart.Axes.Bottom.Grid.Visible = False
                Bar2.Chart.Axes.Left.Grid.Visible = False
                Bar2.Chart.Axes.Right.Grid.Visible = False
                Bar2.Chart.Axes.Top.Grid.Visible = False
            Case True

        End Select

        ' Shown only after every setting above is applied, so the chart never appears half-styled.
        Bar2.Visible = True
    End Sub
End Class
