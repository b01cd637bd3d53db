' Applies shared style and visibility settings to the TeeChart bar series Bar3 and then shows it.
' InitBar3 first copies form-level font values, a single color ᣝ and the border size onto all four
' axes' labels, titles, pens and ticks. It then picks label, tick, 3D, axis and grid visibility
' from two menu check states and the fields ᣭ and ᙱᙂ. Those fields and the form-level settings
' must be set before InitBar3 is called, because it only reads them.
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart


Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When False, InitBar3 hides the grid on all four axes; when True, grid visibility is left as
    ''' it already was.
    ''' </summary>
    Private ᣭ As Boolean
    ''' <summary>
    ''' Divided by four and converted to Short in InitBar3, so kf/4 must fit in a Short or the
    ''' conversion throws an OverflowException.
    ''' </summary>
    Private kf As Single
    ''' <summary>
    ''' Chooses how many axes InitBar3 shows: 1 shows bottom and left, 2 adds right, 3 shows all
    ''' four; any other value leaves axis visibility untouched.
    ''' </summary>
    Private ᙱᙂ As Short

    ''' <summary>
    ''' Styles every axis identically and then applies visibility choices; values changed elsewhere
    ''' on Bar3 are overwritten each time this runs.
    ''' </summary>
    Public Sub InitBar3()
        ' Always True, so each Case hj below behaves as Case True.
        Dim hj As Boolean = True

        ' Label font properties are set one by one on all four axes from the form-level
        ' AxesFont/AxesFontSize/AxesFontBold settings.
        Bar3.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Bar3.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Bar3.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Bar3.Chart.Axes.Top.Labels.Font.Name = AxesFont1

        Bar3.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Bar3.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Bar3.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Bar3.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1

        Bar3.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Bar3.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Bar3.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Bar3.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1

        Bar3.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Bar3.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Bar3.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Bar3.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1

        Bar3.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Bar3.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Bar3.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Bar3.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1

        Bar3.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar3.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar3.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar3.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1


        ' The same color ᣝ is reused for label text, titles, axis lines, ticks and minor ticks, so
        ' changing ᣝ before the call recolors all of them together.
        Bar3.Chart.Axes.Bottom.Labels.Font.Color = ᣝ
        Bar3.Chart.Axes.Right.Labels.Font.Color = ᣝ
        Bar3.Chart.Axes.Left.Labels.Font.Color = ᣝ
        Bar3.Chart.Axes.Top.Labels.Font.Color = ᣝ

        ' Axis titles take their own font settings, separate from the label fonts above.
        Bar3.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Bar3.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Bar3.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Bar3.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        Bar3.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Bar3.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Bar3.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Bar3.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1

        Bar3.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Bar3.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Bar3.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Bar3.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

        Bar3.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Bar3.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Bar3.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Bar3.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

        Bar3.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Bar3.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Bar3.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Bar3.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

        Bar3.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar3.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar3.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar3.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1


        Bar3.Chart.Axes.Bottom.Title.Font.Color = ᣝ
        Bar3.Chart.Axes.Right.Title.Font.Color = ᣝ
        Bar3.Chart.Axes.Left.Title.Font.Color = ᣝ
        Bar3.Chart.Axes.Top.Title.Font.Color = ᣝ

        ' AutoSize lets each title's space follow its text and font size.
        Bar3.Chart.Axes.Bottom.Title.AutoSize = True
        Bar3.Chart.Axes.Right.Title.AutoSize = True
        Bar3.Chart.Axes.Left.Title.AutoSize = True
        Bar3.Chart.Axes.Top.Title.AutoSize = True

        ' CShort rounds to the nearest even integer on a .5 tie, so kf = 10 gives 2.5 and then 2,
        ' while kf = 14 gives 3.5 and then 4.
        Dim BarW1 As Short = CShort(kf / 4)

        ' Each bar fills half of the width available to its point.
        Bar3.BarWidthPercent = 50

        Bar3.BarStyle = Styles.BarStyles.Rectangle

        Bar3.Chart.Axes.Bottom.AxisPen.Color = ᣝ
        Bar3.Chart.Axes.Left.AxisPen.Color = ᣝ
        Bar3.Chart.Axes.Right.AxisPen.Color = ᣝ
        Bar3.Chart.Axes.Top.AxisPen.Color = ᣝ

        ' Major ticks on all axes are 7 pixels long and 1 pixel wide.
        Bar3.Chart.Axes.Left.Ticks.Length = 7
        Bar3.Chart.Axes.Right.Ticks.Length = 7
        Bar3.Chart.Axes.Bottom.Ticks.Length = 7
        Bar3.Chart.Axes.Top.Ticks.Length = 7

        Bar3.Chart.Axes.Left.Ticks.Width = 1
        Bar3.Chart.Axes.Right.Ticks.Width = 1
        Bar3.Chart.Axes.Bottom.Ticks.Width = 1
        Bar3.Chart.Axes.Top.Ticks.Width = 1


        Bar3.Chart.Axes.Bottom.Ticks.Color = ᣝ
        Bar3.Chart.Axes.Left.Ticks.Color = ᣝ
        Bar3.Chart.Axes.Right.Ticks.Color = ᣝ
        Bar3.Chart.Axes.Top.Ticks.Color = ᣝ

        Bar3.Chart.Axes.Bottom.MinorTicks.Color = ᣝ
        Bar3.Chart.Axes.Left.MinorTicks.Color = ᣝ
        Bar3.Chart.Axes.Right.MinorTicks.Color = ᣝ
        Bar3.Chart.Axes.Top.MinorTicks.Color = ᣝ

        ' With tick marks checked, labels show on right, bottom and left but stay hidden on top,
        ' while ticks show on all four axes; unchecked hides both everywhere.
        Select Case TickMarksToolStripMenuItem.Checked
            Case hj
                Bar3.Chart.Axes.Right.Labels.Visible = True
                Bar3.Chart.Axes.Bottom.Labels.Visible = True
                Bar3.Chart.Axes.Left.Labels.Visible = True
                Bar3.Chart.Axes.Top.Labels.Visible = False

                Bar3.Chart.Axes.Left.Ticks.Visible = True
                Bar3.Chart.Axes.Right.Ticks.Visible = True
                Bar3.Chart.Axes.Bottom.Ticks.Visible = True
                Bar3.Chart.Axes.Top.Ticks.Visible = True
            Case False
                Bar3.Chart.Axes.Right.Labels.Visible = False
                Bar3.Chart.Axes.Bottom.Labels.Visible = False
                Bar3.Chart.Axes.Left.Labels.Visible = False
                Bar3.Chart.Axes.Top.Labels.Visible = False

                Bar3.Chart.Axes.Left.Ticks.Visible = False
                Bar3.Chart.Axes.Right.Ticks.Visible = False
                Bar3.Chart.Axes.Bottom.Ticks.Visible = False
                Bar3.Chart.Axes.Top.Ticks.Visible = False
        End Select

        ' Checked turns on a perspective (non-orthogonal) 3D view whose depth is 50 percent and
        ' activates Rotate1; unchecked returns to 2D, hides the walls and deactivates the tool at
        ' index 5 of the chart's tool collection.
        Select Case DChartToolStripMenuItem.Checked
            Case hj
                Bar3.Chart.Aspect.View3D = True
                Bar3.Chart.Walls.Visible = True

                Bar3.Chart.Aspect.Orthogonal = False
                Bar3.Chart.Aspect.Chart3DPercent = 50
                Rotate1.Active = True

                DChartToolStripMenuItem.Checked = True
            Case False
                Bar3.Chart.Aspect.View3D = False
                Bar3.Chart.Walls.Visible = False
                Bar3.Chart.Tools.Item(5).Active = False

                DChartToolStripMenuItem.Checked = False
        End Select
        ' Every axis line uses BordSize1 as its pen width, set after the visibility choices so
        ' hidden axes keep the same width if shown later.
        Bar3.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Bar3.Chart.Axes.Right.AxisPen.Width = BordSize1
        Bar3.Chart.Axes.Left.AxisPen.Width = BordSize1
        Bar3.Chart.Axes.Top.AxisPen.Width = BordSize1

        ' For example, ᙱᙂ = 2 shows right, bottom and left axes and hides the top one.
        Select Case ᙱᙂ
            Case 1
                Bar3.Chart.Axes.Right.Visible = False
                Bar3.Chart.Axes.Bottom.Visible = True
                Bar3.Chart.Axes.Left.Visible = True
                Bar3.Chart.Axes.Top.Visible = False
            Case 2
                Bar3.Chart.Axes.Right.Visible = True
                Bar3.Chart.Axes.Bottom.Visible = True
                Bar3.Chart.Axes.Left.Visible = True
                Bar3.Chart.Axes.Top.Visible = False
            Case 3
                Bar3.Chart.Axes.Right.Visible = True
                Bar3.Chart.Axes.Bottom.Visible = True
                Bar3.Chart.Axes.Left.Visible = True
                Bar3.Chart.Axes.Top.Visible = True
        End Select

        Select Case ᣭ
            Case False
                Bar3.Chart.Axes.Bottom.Grid.Visible = False
                Bar3.Chart.Axes.Left.Grid.Visible = False
                Bar3.Chart.Axes.Right.Grid.Visible = False
                Bar3.Chart.Axes.Top.Grid.Visible = False
            Case hj

        End Select

        ' The series is made visible only after all settings are applied, so it first draws with
        ' the final style.
        Bar3.Visible = True

    End Sub

End Class
