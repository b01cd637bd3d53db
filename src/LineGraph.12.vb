' Styles the Line2 series and its chart on this form. Fonts come from shared axis font settings,
' and colours come from LblColor. The form's fields and menu check states decide pointer size,
' fill, ticks, 3D view, which axes are shown and whether grids are hidden. InitLine2 sets fonts,
' colours and pointer first, then visibility switches, and returns early before grid hiding when
' OpenForm is set. A resize of the form calls InitLine1 and GetGraphType again.
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles

Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Single colour used for every axis label, title, axis line, tick and minor tick that
    ''' InitLine2 touches.
    ''' </summary>
    Private LblColor As Color
    ''' <summary>
    ''' When True, InitLine2 returns before hiding the grids, so their visibility stays as it was.
    ''' </summary>
    Private OpenForm As Boolean
    ''' <summary>
    ''' Base size for the series pointers; InitLine2 uses a quarter of it for both width and height.
    ''' </summary>
    Private NodeHt As Single
    ''' <summary>
    ''' Chooses filled pointers (True) or hollow ones with a black foreground brush (False).
    ''' </summary>
    Private Pnt As Boolean
    ''' <summary>
    ''' Axis layout selector read by InitLine2: 1 shows bottom and left, 2 adds right, 3 shows all
    ''' four; other values leave axis visibility unchanged.
    ''' </summary>
    Private IMark As Short

#Region "Line Graph"

    ''' <summary>
    ''' Applies the same label and title fonts to all four axes, so a setting change shows up the
    ''' same way on each axis.
    ''' </summary>
    Public Sub InitLine2()
        Line2.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Line2.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Line2.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Line2.Chart.Axes.Top.Labels.Font.Name = AxesFont1
        Line2.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Line2.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Line2.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Line2.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1
        Line2.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Line2.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Line2.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Line2.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1
        Line2.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Line2.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Line2.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Line2.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1
        Line2.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Line2.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Line2.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Line2.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1
        Line2.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line2.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line2.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line2.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line2.Chart.Axes.Bottom.Labels.Font.Color = LblColor
        Line2.Chart.Axes.Right.Labels.Font.Color = LblColor
        Line2.Chart.Axes.Left.Labels.Font.Color = LblColor
        Line2.Chart.Axes.Top.Labels.Font.Color = LblColor
        Line2.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Line2.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Line2.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Line2.Chart.Axes.Top.Title.Font.Name = AxesTFont1
        Line2.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Line2.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Line2.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Line2.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1
        Line2.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Line2.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Line2.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Line2.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1
        Line2.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Line2.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Line2.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Line2.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1
        Line2.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Line2.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Line2.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Line2.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1
        Line2.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line2.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line2.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line2.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line2.Chart.Axes.Bottom.Title.Font.Color = LblColor
        Line2.Chart.Axes.Right.Title.Font.Color = LblColor
        Line2.Chart.Axes.Left.Title.Font.Color = LblColor
        Line2.Chart.Axes.Top.Title.Font.Color = LblColor
        ' AutoSize is turned on so the title areas fit the font sizes set above.
        Line2.Chart.Axes.Bottom.Title.AutoSize = True
        Line2.Chart.Axes.Right.Title.AutoSize = True
        Line2.Chart.Axes.Left.Title.AutoSize = True
        Line2.Chart.Axes.Top.Title.AutoSize = True
        ' CShort rounds half to even, so NodeHt 10 gives 2.5 and then 2, while NodeHt 14 gives 3.5
        ' and then 4. A quotient above 32767 raises an OverflowException.
        Dim NewHt As Integer = CShort(NodeHt / 4)
        Line2.Pointer.HorizSize = NewHt
        Line2.Pointer.VertSize = NewHt
        Line2.Pointer.Visible = True
        ' With a hidden brush the pointers draw as outlines only; the black foreground colour is
        ' set only in that branch.
        If Pnt = True Then
            Line2.Pointer.Brush.Visible = True
        Else
            Line2.Pointer.Brush.Visible = False
            Line2.Pointer.Brush.ForegroundColor = System.Drawing.Color.Black
        End If
        Line2.Chart.Axes.Bottom.AxisPen.Color = LblColor
        Line2.Chart.Axes.Left.AxisPen.Color = LblColor
        Line2.Chart.Axes.Right.AxisPen.Color = LblColor
        Line2.Chart.Axes.Top.AxisPen.Color = LblColor
        Line2.Chart.Axes.Left.Ticks.Length = 7
        Line2.Chart.Axes.Right.Ticks.Length = 7
        Line2.Chart.Axes.Bottom.Ticks.Length = 7
        Line2.Chart.Axes.Top.Ticks.Length = 7
        Line2.Chart.Axes.Left.Ticks.Width = 1
        Line2.Chart.Axes.Right.Ticks.Width = 1
        Line2.Chart.Axes.Bottom.Ticks.Width = 1
        Line2.Chart.Axes.Top.Ticks.Width = 1
        Line2.Chart.Axes.Bottom.Ticks.Color = LblColor
        Line2.Chart.Axes.Left.Ticks.Color = LblColor
        Line2.Chart.Axes.Right.Ticks.Color = LblColor
        Line2.Chart.Axes.Top.Ticks.Color = LblColor
        Line2.Chart.Axes.Bottom.MinorTicks.Color = LblColor
        Line2.Chart.Axes.Left.MinorTicks.Color = LblColor
        Line2.Chart.Axes.Right.MinorTicks.Color = LblColor
        Line2.Chart.Axes.Top.MinorTicks.Color = LblColor
        ' When the menu item is checked, ticks appear on all four axes but labels only on left,
        ' right and bottom, so the top axis shows ticks without text.
        Select Case TickMarksToolStripMenuItem.Checked
            Case False
                Line2.Chart.Axes.Right.Labels.Visible = False
                Line2.Chart.Axes.Bottom.Labels.Visible = False
                Line2.Chart.Axes.Left.Labels.Visible = False
                Line2.Chart.Axes.Top.Labels.Visible = False
                Line2.Chart.Axes.Left.Ticks.Visible = False
                Line2.Chart.Axes.Right.Ticks.Visible = False
                Line2.Chart.Axes.Bottom.Ticks.Visible = False
                Line2.Chart.Axes.Top.Ticks.Visible = False
            Case True
                Line2.Chart.Axes.Right.Labels.Visible = True
                Line2.Chart.Axes.Bottom.Labels.Visible = True
                Line2.Chart.Axes.Left.Labels.Visible = True
                Line2.Chart.Axes.Top.Labels.Visible = False
                Line2.Chart.Axes.Left.Ticks.Visible = True
                Line2.Chart.Axes.Right.Ticks.Visible = True
                Line2.Chart.Axes.Bottom.Ticks.Visible = True
                Line2.Chart.Axes.Top.Ticks.Visible = True
        End Select
        ' The 3D branch uses a non-orthogonal view at 25 percent depth and turns on the Rotate1
        ' tool. The flat branch turns off the tool at index 5 of the chart's tool list, so that
        ' index must exist.
        If DChartToolStripMenuItem.Checked = True Then
            Line2.Chart.Aspect.View3D = True
            Line2.Chart.Walls.Visible = True
            Line2.Chart.Aspect.Orthogonal = False
            Line2.Chart.Aspect.Chart3DPercent = 25
            Rotate1.Active = True
            DChartToolStripMenuItem.Checked = True
        Else
            Line2.Chart.Aspect.View3D = False
            Line2.Chart.Walls.Visible = False
            Line2.Chart.Tools(5).Active = False
            DChartToolStripMenuItem.Checked = False
        End If
        ' Axis line width follows BordSize1 on all four axes, whichever of them are visible.
        Line2.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Line2.Chart.Axes.Right.AxisPen.Width = BordSize1
        Line2.Chart.Axes.Left.AxisPen.Width = BordSize1
        Line2.Chart.Axes.Top.AxisPen.Width = BordSize1
        ' Visibility is set per axis rather than toggled, so calling this again with another IMark
        ' value fully replaces the earlier layout for values 1 to 3.
        Select Case IMark
            Case 1
                Line2.Chart.Axes.Right.Visible = False
                Line2.Chart.Axes.Bottom.Visible = True
                Line2.Chart.Axes.Left.Visible = True
                Line2.Chart.Axes.Top.Visible = False
            Case 2
                Line2.Chart.Axes.Right.Visible = True
                Line2.Chart.Axes.Bottom.Visible = True
                Line2.Chart.Axes.Left.Visible = True
                Line2.Chart.Axes.Top.Visible = False
            Case 3
                Line2.Chart.Axes.Right.Visible = True
                Line2.Chart.Axes.Bottom.Visible = True
                Line2.Chart.Axes.Left.Visible = True
                Line2.Chart.Axes.Top.Visible = True
            Case Else
        End Select
        ' Grids are hidden only when OpenForm is False; after an early return, earlier grid
        ' visibility is kept.
        If OpenForm = True Then Exit Sub
        Line2.Chart.Axes.Bottom.Grid.Visible = False
        Line2.Chart.Axes.Left.Grid.Visible = False
        Line2.Chart.Axes.Right.Grid.Visible = False
        Line2.Chart.Axes.Top.Grid.Visible = False
        Exit Sub
    End Sub

#End Region

    ''' <summary>
    ''' Writes its result into Xcoord by reference: RightVal plus half the magnitude of TopVal, so
    ''' the sign of TopVal never matters. For example, RightVal 100 and TopVal -30 give 100 + 15 =
    ''' 115.
    ''' </summary>
    Public Sub GetXCoord(ByRef Xcoord As Single, ByVal RightVal As Single, ByVal TopVal As Single)
        Xcoord = RightVal + Math.Abs(TopVal / 2)
    End Sub

    ''' <summary>
    ''' Runs on every resize of the form, so anything set in InitLine1 or GetGraphType is reapplied
    ''' at each size change.
    ''' </summary>
    Private Sub LineGraph_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        InitLine1()
        GetGraphType()
    End Sub
End Class
