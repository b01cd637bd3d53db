' Applies one set of font settings to all four axes of the chart reached through Points1, so the
' axes look alike. One group of fields drives the tick labels and the AxesT group drives the axis
' titles, while the same colour value, avs, is used for both. Points1 and its chart must exist
' before the call, or the first assignment throws a NullReferenceException. The fields are read as
' they stand, with no checks, so they must already hold the wanted values.
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart
Imports Steema.TeeChart.Editors
Imports System.Windows.Forms
Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each property is written on Bottom, Right, Left and Top in turn, so changing one setting
    ''' means changing all four lines to keep the axes consistent. Calling the method again simply
    ''' overwrites every axis with the current field values.
    ''' </summary>
    Public Sub SetChartFonts()

        ' Label fonts are set in a fixed sequence: name, size, bold, italic, underline, strikeout
        ' and then colour.
        Points1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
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

        ' Label colour comes from avs rather than from a label-only field, so it always matches
        ' the title colour set further down.
        Points1.Chart.Axes.Bottom.Labels.Font.Color = avs
        Points1.Chart.Axes.Right.Labels.Font.Color = avs
        Points1.Chart.Axes.Left.Labels.Font.Color = avs
        Points1.Chart.Axes.Top.Labels.Font.Color = avs

        ' This is set to True whatever the fields hold, so each call turns first-label rounding
        ' back on even if it was switched off elsewhere.
        Points1.Chart.Axes.Bottom.Labels.RoundFirstLabel = True
        Points1.Chart.Axes.Right.Labels.RoundFirstLabel = True
        Points1.Chart.Axes.Left.Labels.RoundFirstLabel = True
        Points1.Chart.Axes.Top.Labels.RoundFirstLabel = True




        ' Titles take their own AxesT fields, so title fonts can differ from label fonts in
        ' everything but colour.
        Points1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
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

        Points1.Chart.Axes.Bottom.Title.Font.Color = avs
        Points1.Chart.Axes.Right.Title.Font.Color = avs
        Points1.Chart.Axes.Left.Title.Font.Color = avs
        Points1.Chart.Axes.Top.Title.Font.Color = avs

        ' This is also forced on at each call, letting every title size itself to the font just
        ' applied.
        Points1.Chart.Axes.Bottom.Title.AutoSize = True
        Points1.Chart.Axes.Right.Title.AutoSize = True
        Points1.Chart.Axes.Left.Title.AutoSize = True
        Points1.Chart.Axes.Top.Title.AutoSize = True


    End Sub

End Class
