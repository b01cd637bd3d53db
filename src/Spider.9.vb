' Sets how the Spider chart's points and axes are drawn. When TeeChart asks for each point's
' marker, Points1_GetPointerStyle reads a symbol code for that point's group from tempArray and
' turns it into a marker shape. SetChartFonts copies the shared axis font settings and the label
' colour onto all four axes of the chart that Points1 belongs to. tempArray must be filled,
' starting at index 1, before the chart draws its points.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
#Region "Imports statements"
Imports System.Math
#End Region
Partial Public Class Spider
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Symbol codes, one per group of NumSymbols points, starting at index 1. Codes run from 33 to
	''' 44. Points1_GetPointerStyle overwrites any out-of-range entry with 37, so the array itself
	''' changes.
	''' </summary>
	Dim tempArray() As Single
	''' <summary>
	''' Holds the colour that SetChartFonts applies to both axis labels and axis titles.
	''' </summary>
	Dim clr2 As System.Drawing.Color
	
	Public Sub ConvPix(ByVal XCoord As Single, ByVal XPix As Single)
		
	End Sub
	
	''' <summary>
	''' Raised by TeeChart once for each point it draws. Whatever e.Style holds when the handler
	''' returns is the marker used for that point.
	''' </summary>
	Public Sub Points1_GetPointerStyle(ByVal series As Object, ByVal e As Steema.TeeChart.Styles.GetPointerStyleEventArgs)
		' Each sample's run of NumSymbols consecutive points shares one symbol code, and groups
		' count from 1. For example, with NumSymbols 3, points 0 to 2 read tempArray(1) and point 7
		' reads tempArray(3), since 7 / 3 + 1 = 3.33.
		Dim X As Single = e.ValueIndex / NumSymbols + 1 'set X representing value index
        ' With Option Strict Off, a Single used as an index is rounded, not truncated. For
        ' example, point 8 with NumSymbols 3 gives 3.67, which would round to 4 and pick the next
        ' group's code. Truncate keeps it at 3. If NumSymbols is 0, the division gives a
        ' non-finite X that cannot be used as an index.
        X = Truncate(X) 'set X to integer
		' An out-of-range code is written back to the array as 37 (Cross), so later points in the
		' same group see the corrected value. A value inside 33 to 44 that is not a whole number
		' matches none of the checks below and leaves e.Style unchanged.
		If tempArray(X) < 33 Or tempArray(X) > 44 Then tempArray(X) = 37 'data must be in range 33-44
		If tempArray(X) = 33 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Rectangle 'Pointer Style
		If tempArray(X) = 34 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Circle 'Pointer Style
		If tempArray(X) = 35 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Triangle 'Pointer Style
		If tempArray(X) = 36 Then e.Style = Steema.TeeChart.Styles.PointerStyles.DownTriangle 'Pointer Style
		If tempArray(X) = 37 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Cross 'Pointer Style
		If tempArray(X) = 38 Then e.Style = Steema.TeeChart.Styles.PointerStyles.DiagCross 'Pointer Style
		If tempArray(X) = 39 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Star 'Pointer Style
		If tempArray(X) = 40 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Diamond 'Pointer Style
		If tempArray(X) = 41 Then e.Style = Steema.TeeChart.Styles.PointerStyles.LeftTriangle 'Pointer Style
		If tempArray(X) = 42 Then e.Style = Steema.TeeChart.Styles.PointerStyles.RightTriangle 'Pointer Style
		If tempArray(X) = 43 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Hexagon 'Pointer Style
		' Code 44 selects the Nothing style, so no marker is drawn for points in that group.
		If tempArray(X) = 44 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Nothing 'Pointer Style
	End Sub
	
	''' <summary>
	''' Applies the label font settings (the AxesFont…1 values) and the title font settings (the
	''' AxesTFont…1 values) to the bottom, right, left and top axes alike. Call it again after any
	''' of these settings or LabelColor change, because the chart keeps only the values copied here.
	''' </summary>
	Public Sub SetChartFonts()
        ' The window's label colour (Edit > Diagram Color...).
        clr2 = LabelColor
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
        Points1.Chart.Axes.Bottom.Labels.Font.Color = clr2
        Points1.Chart.Axes.Right.Labels.Font.Color = clr2
        Points1.Chart.Axes.Left.Labels.Font.Color = clr2
        Points1.Chart.Axes.Top.Labels.Font.Color = clr2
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
        Points1.Chart.Axes.Bottom.Title.Font.Color = clr2
        Points1.Chart.Axes.Right.Title.Font.Color = clr2
        Points1.Chart.Axes.Left.Title.Font.Color = clr2
        Points1.Chart.Axes.Top.Title.Font.Color = clr2
        ' Title AutoSize is set after the fonts, so each axis title is sized to fit the font just
        ' assigned.
        Points1.Chart.Axes.Bottom.Title.AutoSize = True
        Points1.Chart.Axes.Right.Title.AutoSize = True
        Points1.Chart.Axes.Left.Title.AutoSize = True
        Points1.Chart.Axes.Top.Title.AutoSize = True
    End Sub


End Class
