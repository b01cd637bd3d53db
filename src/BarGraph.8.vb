' Copies stored axis font settings onto the chart held by Bar1 so that all four axes look the
' same. SetChartFonts reads two separate groups of form-level values, one for tick labels and one
' for axis titles. It writes each attribute to the bottom, right, left and top axes in turn. Both
' groups share the colour value ᣝ. Because the attributes are assigned one after another, a
' failure partway through leaves the earlier attributes applied and the later ones untouched.
Partial Class BarGraph
    Inherits System.Windows.Forms.Form

    Public Sub SetChartFonts()
        Bar1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Bar1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Bar1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Bar1.Chart.Axes.Top.Labels.Font.Name = AxesFont1

        ' CInt rounds to the nearest whole number, sending halves to the even neighbour, so a
        ' stored size of 10.5 becomes 10 and 11.5 becomes 12. A value outside the Integer range
        ' throws OverflowException after the label font names are already set.
        Bar1.Chart.Axes.Bottom.Labels.Font.Size = CInt(AxesFontSize1)
        Bar1.Chart.Axes.Right.Labels.Font.Size = CInt(AxesFontSize1)
        Bar1.Chart.Axes.Left.Labels.Font.Size = CInt(AxesFontSize1)
        Bar1.Chart.Axes.Top.Labels.Font.Size = CInt(AxesFontSize1)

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

        ' Labels take their colour from ᣝ, which the titles are also given below, so this method
        ' cannot give labels and titles different colours.
        Bar1.Chart.Axes.Bottom.Labels.Font.Color = ᣝ

        Bar1.Chart.Axes.Right.Labels.Font.Color = ᣝ

        Bar1.Chart.Axes.Left.Labels.Font.Color = ᣝ

        Bar1.Chart.Axes.Top.Labels.Font.Color = ᣝ

        ' Titles use the separate AxesT values, so they can differ from the labels in name, size
        ' and style but not in colour.
        Bar1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Bar1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Bar1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Bar1.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        ' The same CInt rounding applies here: a title size of 12.5 becomes 12.
        Bar1.Chart.Axes.Bottom.Title.Font.Size = CInt(AxesTFontSize1)
        Bar1.Chart.Axes.Right.Title.Font.Size = CInt(AxesTFontSize1)
        Bar1.Chart.Axes.Left.Title.Font.Size = CInt(AxesTFontSize1)
        Bar1.Chart.Axes.Top.Title.Font.Size = CInt(AxesTFontSize1)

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

        Bar1.Chart.Axes.Bottom.Title.Font.Color = ᣝ
        Bar1.Chart.Axes.Right.Title.Font.Color = ᣝ
        Bar1.Chart.Axes.Left.Title.Font.Color = ᣝ
        Bar1.Chart.Axes.Top.Title.Font.Color = ᣝ

        ' Title auto-sizing is turned on for every axis once the title fonts are in place. Nothing
        ' in this method ever turns it off.
        Bar1.Chart.Axes.Bottom.Title.AutoSize = True
        Bar1.Chart.Axes.Right.Title.AutoSize = True
        Bar1.Chart.Axes.Left.Title.AutoSize = True
        Bar1.Chart.Axes.Top.Title.AutoSize = True


    End Sub


End Class
