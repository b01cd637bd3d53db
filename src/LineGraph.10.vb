' Applies saved appearance settings to the Line1 chart and to the TChart1 header. InitLine1 first
' copies shared settings into this form's own fields. It then resets the drawing and column tools
' and styles every axis, the series pointer, the ticks, the 3D view, axis visibility, the grid,
' the header and the axis titles. Those steps read the fields it just filled, plus two menu
' checks, so the copy must come first. Any runtime error jumps to one handler that only restores
' the default cursor, so steps after the failing line are skipped and earlier ones stay applied.
Imports System.Windows.Forms
Imports System.Math
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles

Imports System.Drawing.Printing


Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ''' <summary>
    ''' Header text; filled from TextTitle at the start of InitLine1.
    ''' </summary>
    Dim TitleString As String
    ''' <summary>
    ''' Axis titles by index: element 1 goes to the bottom axis and element 2 to the left. After
    ''' InitLine1 it refers to the AxisTitle array, which needs at least three elements or the last
    ''' steps raise an error.
    ''' </summary>
    Dim AxesTitle() As String
    ''' <summary>
    ''' One color used for axis lines, major and minor ticks, and both label and title fonts;
    ''' InitLine1 sets it from DefaultColor.
    ''' </summary>
    Dim AxesPenColor As System.Drawing.Color


    ''' <summary>
    ''' Chooses grid display: False hides all four grids and True hands off to ShowGrid1. InitLine1
    ''' reads it but never sets it.
    ''' </summary>
    Dim VisibleGrid As Boolean
    ''' <summary>
    ''' Divided by 4 to get the pointer's width and height.
    ''' </summary>
    Dim PointerSizeS As Single
    ''' <summary>
    ''' Decides whether the pointer's brush is drawn.
    ''' </summary>
    Dim ShowPointer As Boolean
    ''' <summary>
    ''' Set from MinorTickMarks1; only the left and right minor ticks follow it, and only while tick
    ''' marks are shown.
    ''' </summary>
    Dim ShowMinor As Boolean

    ''' <summary>
    ''' Axis layout code: 1 shows left and bottom, 2 adds right, and 3 shows all four. Any other
    ''' value, including the default 0, leaves axis visibility as it was.
    ''' </summary>
    Dim BoarderStyle As Short

    Dim sbox() As RectangleTool


#End Region

#Region "Load Data"

    Public Sub InitLine1()

        ' Any error below jumps to Err_Renamed, which only resets the cursor, so the remaining
        ' steps are skipped with no message.
        On Error GoTo Err_Renamed
        ' The settings InitVariables and the menus keep, under the names read here and in InitLine2
        ' and InitLine3 (the three lines share one chart).
        AxesTitle = AxisTitle : TitleString = TextTitle : TitleColor = TitleFontColor
        ' A single DefaultColor feeds the axis pen color and two shared color settings.
        AxesPenColor = DefaultColor : LblColor = DefaultColor : ColorAxes1 = DefaultColor
        ' VisibleGrid is the source here, not the target: its current value is pushed out to
        ' OpenForm and ShowGridsInCharts.
        ShowMinor = MinorTickMarks1 : OpenForm = VisibleGrid : ShowGridsInCharts = VisibleGrid
        ' Likewise, the value of BoarderStyle is copied into IMark and LogAxes.
        IMark = BoarderStyle : LogAxes = BoarderStyle
        ' Turns off drawing with DrawLine1.
        DrawLine1.EnableDraw = False

        Line1.Chart.Panel.Color = System.Drawing.Color.White
        Line1.Chart.Panel.Brush.Color = System.Drawing.Color.White

        ' Elements 1 to 20 of ColumnArray (created in InitVariables) must exist and be non-null.
        ' Element 0 is not touched here.
        For i As Integer = 1 To 20
            ColumnArray(i).Active = False
        Next

        ' Removes lines held by these two drawing tools, so earlier drawings do not carry over.
        DrawLine2.Lines.Clear()
        DrawLine4.Lines.Clear()

        ' The label fonts of all four axes get identical name, size, style and color settings from
        ' the AxesFont values.
        Line1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Top.Labels.Font.Name = AxesFont1

        Line1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1

        Line1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1

        Line1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1

        Line1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1

        Line1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1

        Line1.Chart.Axes.Bottom.Labels.Font.Color = AxesPenColor
        Line1.Chart.Axes.Right.Labels.Font.Color = AxesPenColor
        Line1.Chart.Axes.Left.Labels.Font.Color = AxesPenColor
        Line1.Chart.Axes.Top.Labels.Font.Color = AxesPenColor

        ' Axis title fonts use the separate AxesTFont values, but share AxesPenColor with the
        ' labels.
        Line1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Line1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Line1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Line1.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        Line1.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Line1.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Line1.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Line1.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1

        Line1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Line1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Line1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Line1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

        Line1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Line1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Line1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Line1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

        Line1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Line1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Line1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Line1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

        Line1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        Line1.Chart.Axes.Bottom.Title.Font.Color = AxesPenColor
        Line1.Chart.Axes.Right.Title.Font.Color = AxesPenColor
        Line1.Chart.Axes.Left.Title.Font.Color = AxesPenColor
        Line1.Chart.Axes.Top.Title.Font.Color = AxesPenColor

        Line1.Chart.Axes.Bottom.Title.AutoSize = True
        Line1.Chart.Axes.Right.Title.AutoSize = True
        Line1.Chart.Axes.Left.Title.AutoSize = True
        Line1.Chart.Axes.Top.Title.AutoSize = True

        Dim i1 As Short
        ' Assigning the Single quotient to a Short rounds to the nearest integer, with halves
        ' going to even. PointerSizeS 10 gives 2.5, stored as 2; 14 gives 3.5, stored as 4; any
        ' value up to 2 gives 0.
        i1 = PointerSizeS / 4

        Line1.Pointer.HorizSize = i1
        Line1.Pointer.VertSize = i1
        ' The pointer itself is always visible; ShowPointer only controls whether its brush is
        ' drawn, and the hidden case also sets the brush's foreground color to black.
        Line1.Pointer.Visible = True
        If ShowPointer = True Then
            Line1.Pointer.Brush.Visible = True
        Else
            Line1.Pointer.Brush.Visible = False
            Line1.Pointer.Brush.ForegroundColor = System.Drawing.Color.Black
        End If

        Line1.Chart.Axes.Bottom.AxisPen.Color = AxesPenColor
        Line1.Chart.Axes.Left.AxisPen.Color = AxesPenColor
        Line1.Chart.Axes.Right.AxisPen.Color = AxesPenColor
        Line1.Chart.Axes.Top.AxisPen.Color = AxesPenColor

        ' Fixed tick geometry: major ticks are 7 long and 1 wide on every axis.
        Line1.Chart.Axes.Left.Ticks.Length = 7
        Line1.Chart.Axes.Right.Ticks.Length = 7
        Line1.Chart.Axes.Bottom.Ticks.Length = 7
        Line1.Chart.Axes.Top.Ticks.Length = 7

        Line1.Chart.Axes.Left.Ticks.Width = 1
        Line1.Chart.Axes.Right.Ticks.Width = 1
        Line1.Chart.Axes.Bottom.Ticks.Width = 1
        Line1.Chart.Axes.Top.Ticks.Width = 1

        Line1.Chart.Axes.Bottom.Ticks.Color = AxesPenColor
        Line1.Chart.Axes.Left.Ticks.Color = AxesPenColor
        Line1.Chart.Axes.Right.Ticks.Color = AxesPenColor
        Line1.Chart.Axes.Top.Ticks.Color = AxesPenColor

        Line1.Chart.Axes.Bottom.MinorTicks.Color = AxesPenColor
        Line1.Chart.Axes.Left.MinorTicks.Color = AxesPenColor
        Line1.Chart.Axes.Right.MinorTicks.Color = AxesPenColor
        Line1.Chart.Axes.Top.MinorTicks.Color = AxesPenColor

        ' The tick-marks menu check decides labels and ticks. Checked: labels on left, right and
        ' bottom but never top, major ticks on all four axes, and minor ticks only on left and
        ' right per ShowMinor. Unchecked: all labels and major ticks are hidden, while minor tick
        ' visibility is not changed.
        Select Case TickMarksToolStripMenuItem.Checked
            Case True
                Line1.Chart.Axes.Right.Labels.Visible = True
                Line1.Chart.Axes.Bottom.Labels.Visible = True
                Line1.Chart.Axes.Left.Labels.Visible = True
                Line1.Chart.Axes.Top.Labels.Visible = False

                Line1.Chart.Axes.Left.Ticks.Visible = True
                Line1.Chart.Axes.Right.Ticks.Visible = True
                Line1.Chart.Axes.Bottom.Ticks.Visible = True
                Line1.Chart.Axes.Top.Ticks.Visible = True

                Line1.Chart.Axes.Bottom.MinorTicks.Visible = False
                Line1.Chart.Axes.Left.MinorTicks.Visible = ShowMinor
                Line1.Chart.Axes.Right.MinorTicks.Visible = ShowMinor
                Line1.Chart.Axes.Top.MinorTicks.Visible = False
            Case False
                Line1.Chart.Axes.Right.Labels.Visible = False
                Line1.Chart.Axes.Bottom.Labels.Visible = False
                Line1.Chart.Axes.Left.Labels.Visible = False
                Line1.Chart.Axes.Top.Labels.Visible = False

                Line1.Chart.Axes.Left.Ticks.Visible = False
                Line1.Chart.Axes.Right.Ticks.Visible = False
                Line1.Chart.Axes.Bottom.Ticks.Visible = False
                Line1.Chart.Axes.Top.Ticks.Visible = False
        End Select

        ' 3D mode gives a non-orthogonal view at 25 percent depth with walls, and turns Rotate1
        ' on. Otherwise the chart is flat and the tool at index 5 in Tools is turned off; that
        ' index must exist, or the error handler ends the method here.
        If DChartToolStripMenuItem.Checked = True Then
            Line1.Chart.Aspect.View3D = True
            Line1.Chart.Walls.Visible = True

            Line1.Chart.Aspect.Orthogonal = False
            Line1.Chart.Aspect.Chart3DPercent = 25
            Rotate1.Active = True
            DChartToolStripMenuItem.Checked = True
        Else
            Line1.Chart.Aspect.View3D = False
            Line1.Chart.Walls.Visible = False
            Line1.Chart.Tools(5).Active = False
            DChartToolStripMenuItem.Checked = False
        End If

        ' BordSize1 sets the axis line width on all four axes, including axes that the next step
        ' hides.
        Line1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Line1.Chart.Axes.Right.AxisPen.Width = BordSize1
        Line1.Chart.Axes.Left.AxisPen.Width = BordSize1
        Line1.Chart.Axes.Top.AxisPen.Width = BordSize1

        Select Case BoarderStyle
            Case Is = 1
                Line1.Chart.Axes.Right.Visible = False
                Line1.Chart.Axes.Bottom.Visible = True
                Line1.Chart.Axes.Left.Visible = True
                Line1.Chart.Axes.Top.Visible = False
            Case Is = 2
                Line1.Chart.Axes.Right.Visible = True
                Line1.Chart.Axes.Bottom.Visible = True
                Line1.Chart.Axes.Left.Visible = True
                Line1.Chart.Axes.Top.Visible = False
            Case Is = 3
                Line1.Chart.Axes.Right.Visible = True
                Line1.Chart.Axes.Bottom.Visible = True
                Line1.Chart.Axes.Left.Visible = True
                Line1.Chart.Axes.Top.Visible = True
        End Select

        Select Case VisibleGrid
            Case Is = False
                Line1.Chart.Axes.Bottom.Grid.Visible = False
                Line1.Chart.Axes.Left.Grid.Visible = False
                Line1.Chart.Axes.Right.Grid.Visible = False
                Line1.Chart.Axes.Top.Grid.Visible = False
            Case Is = True
                ' In the True case, grid display is left entirely to ShowGrid1.
                ShowGrid1()
        End Select

        ' The header is styled on TChart1 with a fixed Arial 8 font. Only bold, italic, underline
        ' and color come from settings, and strikeout is not set.
        TChart1.Chart.Header.Visible = True
        TChart1.Chart.Header.Font.Name = "Arial"
        TChart1.Chart.Header.Font.Size = 8
        TChart1.Chart.Header.Font.Bold = TitleFontBold1
        TChart1.Chart.Header.Font.Italic = TitleFontItalic1
        TChart1.Chart.Header.Font.Underline = TitleFontUnderline1
        TChart1.Chart.Header.Font.Color = TitleColor
        TChart1.Chart.Header.Text = TitleString

        ' These run last, so if AxesTitle is too short the header above is already set but the
        ' axis titles are not.
        Line1.Chart.Axes.Bottom.Title.Text = AxesTitle(1)
        Line1.Chart.Axes.Left.Title.Text = AxesTitle(2)

        Exit Sub
Err_Renamed:
        ' Reached only on error; after the cursor is reset, control leaves the method at End Sub.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

#End Region


End Class
