' Resets the TeeChart form to its plain XY scatter layout. InitXY copies the window's label
' colour, symbol fill and minor-tick choices into fields, then applies the shared font and colour
' settings to all four axes of the chart behind Points1. It then reads the menu check states,
' TitleStyle1 and GridCheck1 to decide which axes, ticks, grid and 3D view are shown. It finishes
' by setting the header and the two axis titles. Any runtime error jumps to ErrHandler, which
' leaves every setting after the failing line unapplied.
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Partial Public Class Spider
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compared against fixed template names in InitXY; only those matches get a visible, styled
    ''' header.
    ''' </summary>
    Dim Template1 As String
    Dim Title1 As String
    Dim TitleFontColor1 As System.Drawing.Color
    Dim TitleFontUnderline1 As Boolean
    ''' <summary>
    ''' InitXY reads entries 1 and 2 only, for the bottom and left axis titles, so the array needs
    ''' at least three slots.
    ''' </summary>
    Dim XYZLabel1() As String
    Dim Lab_Color As Color
    Dim GridCheck1 As Boolean
    Dim SymbFill1 As Boolean
    Private MinorTicks1 As Boolean
    ''' <summary>
    ''' Selects which axes are visible: 1, 2 or 3. Any other value leaves axis visibility as it was.
    ''' </summary>
    Private TitleStyle1 As Short
    ''' <summary>
    ''' InitXY indexes entries 1 through 20, so the array must hold at least 21 elements.
    ''' </summary>
    Dim RectTool() As RectangleTool

    ''' <summary>
    ''' Runs top to bottom with no return value and leaves chart state changed. Call it after the
    ''' window-level font, size and visibility settings it reads have been filled in.
    ''' </summary>
    Public Sub InitXY()
        Dim X As Integer
        'Disable line functions
        On Error GoTo ErrHandler
        ' The window keeps the diagram colour, the symbol fill and the minor ticks under these names.
        Lab_Color = LabelColor : SymbFill1 = SolidSymbol : MinorTicks1 = DrawAxieMins
        ' Turns off interactive line drawing so XY mode starts without the line tool capturing
        ' mouse input.
        DrawLine1.EnableDraw = False
        Points1.Chart.Panel.Color = System.Drawing.Color.White
        Points1.Chart.Panel.Brush.Color = System.Drawing.Color.White
        ' Deactivates every rectangle tool, so none stays on screen from an earlier layout. Index
        ' 0 is never touched.
        For X = 1 To 20
            RectTool(X).Active = False
        Next
        ' Drops lines already drawn by these two line tools. DrawLine1 is only disabled, so its
        ' lines are kept.
        DrawLine2.Lines.Clear()
        DrawLine4.Lines.Clear()
        ' Label fonts for the four axes all come from the same settings, so every axis looks
        ' alike. Title fonts below use a separate set of settings.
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
        Points1.Chart.Axes.Bottom.Labels.Font.Color = Lab_Color
        Points1.Chart.Axes.Right.Labels.Font.Color = Lab_Color
        Points1.Chart.Axes.Left.Labels.Font.Color = Lab_Color
        Points1.Chart.Axes.Top.Labels.Font.Color = Lab_Color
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
        Points1.Chart.Axes.Bottom.Title.Font.Color = Lab_Color
        Points1.Chart.Axes.Right.Title.Font.Color = Lab_Color
        Points1.Chart.Axes.Left.Title.Font.Color = Lab_Color
        Points1.Chart.Axes.Top.Title.Font.Color = Lab_Color
        ' Lets each axis title size itself to its text, so larger title fonts are not clipped.
        Points1.Chart.Axes.Bottom.Title.AutoSize = True
        Points1.Chart.Axes.Right.Title.AutoSize = True
        Points1.Chart.Axes.Left.Title.AutoSize = True
        Points1.Chart.Axes.Top.Title.AutoSize = True
        Dim X1 As Short
        ' VB's / gives a Double, which is rounded when stored in a Short. For example, 20 gives 5,
        ' and 10 gives 2.5, which rounds to even, giving 2.
        X1 = SymbSize1 / 4
        Points1.Pointer.HorizSize = X1 : Points1.Pointer.VertSize = X1
        If PointerVis = True Then
            Points1.Pointer.Visible = True
        Else
            Points1.Pointer.Visible = False
        End If
        ' An unfilled symbol draws only its outline. The foreground colour is set to black in that
        ' case.
        If SymbFill1 = True Then
            Points1.Pointer.Brush.Visible = True
        Else
            Points1.Pointer.Brush.Visible = False
            Points1.Pointer.Brush.ForegroundColor = System.Drawing.Color.Black
        End If
        Points1.Chart.Axes.Bottom.AxisPen.Color = Lab_Color
        Points1.Chart.Axes.Left.AxisPen.Color = Lab_Color
        Points1.Chart.Axes.Right.AxisPen.Color = Lab_Color
        Points1.Chart.Axes.Top.AxisPen.Color = Lab_Color
        ' Tick length and width are fixed for all axes and do not follow any setting.
        Points1.Chart.Axes.Left.Ticks.Length = 7
        Points1.Chart.Axes.Right.Ticks.Length = 7
        Points1.Chart.Axes.Bottom.Ticks.Length = 7
        Points1.Chart.Axes.Top.Ticks.Length = 7
        Points1.Chart.Axes.Left.Ticks.Width = 1
        Points1.Chart.Axes.Right.Ticks.Width = 1
        Points1.Chart.Axes.Bottom.Ticks.Width = 1
        Points1.Chart.Axes.Top.Ticks.Width = 1
        Points1.Chart.Axes.Bottom.Ticks.Color = Lab_Color
        Points1.Chart.Axes.Left.Ticks.Color = Lab_Color
        Points1.Chart.Axes.Right.Ticks.Color = Lab_Color
        Points1.Chart.Axes.Top.Ticks.Color = Lab_Color
        Points1.Chart.Axes.Bottom.MinorTicks.Color = Lab_Color
        Points1.Chart.Axes.Left.MinorTicks.Color = Lab_Color
        Points1.Chart.Axes.Right.MinorTicks.Color = Lab_Color
        Points1.Chart.Axes.Top.MinorTicks.Color = Lab_Color
        ' When checked, the left, right and bottom axes show labels, and all four axes show major
        ' ticks. Minor ticks appear only on the left and right axes, and only if MinorTicks1 is
        ' set. When unchecked, labels and major ticks are hidden, but minor tick visibility keeps
        ' its earlier value.
        Select Case TickMarksToolStripMenuItem.Checked
            Case True
                Points1.Chart.Axes.Right.Labels.Visible = True
                Points1.Chart.Axes.Bottom.Labels.Visible = True
                Points1.Chart.Axes.Left.Labels.Visible = True
                Points1.Chart.Axes.Top.Labels.Visible = False
                Points1.Chart.Axes.Left.Ticks.Visible = True
                Points1.Chart.Axes.Right.Ticks.Visible = True
                Points1.Chart.Axes.Bottom.Ticks.Visible = True
                Points1.Chart.Axes.Top.Ticks.Visible = True
                Points1.Chart.Axes.Bottom.MinorTicks.Visible = False
                Points1.Chart.Axes.Left.MinorTicks.Visible = MinorTicks1
                Points1.Chart.Axes.Right.MinorTicks.Visible = MinorTicks1
                Points1.Chart.Axes.Top.MinorTicks.Visible = False
            Case False
                Points1.Chart.Axes.Right.Labels.Visible = False
                Points1.Chart.Axes.Bottom.Labels.Visible = False
                Points1.Chart.Axes.Left.Labels.Visible = False
                Points1.Chart.Axes.Top.Labels.Visible = False
                Points1.Chart.Axes.Left.Ticks.Visible = False
                Points1.Chart.Axes.Right.Ticks.Visible = False
                Points1.Chart.Axes.Bottom.Ticks.Visible = False
                Points1.Chart.Axes.Top.Ticks.Visible = False
        End Select
        ' The 3D view uses perspective (not orthogonal) at full depth, and turns on the chart tool
        ' at index 5 along with it. Turning 3D off disables that same tool.
        If DChartToolStripMenuItem.Checked = True Then
            Points1.Chart.Aspect.View3D = True
            Points1.Chart.Walls.Visible = True
            Points1.Chart.Aspect.Orthogonal = False
            Points1.Chart.Aspect.Chart3DPercent = 100
            Points1.Chart.Tools.Item(5).Active = True
        Else
            Points1.Chart.Aspect.View3D = False
            Points1.Chart.Walls.Visible = False
            Points1.Chart.Tools.Item(5).Active = False
        End If
        ' All four axis lines take the same pen width, BordSize1, including axes that TitleStyle1
        ' then hides.
        Points1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Points1.Chart.Axes.Right.AxisPen.Width = BordSize1
        Points1.Chart.Axes.Left.AxisPen.Width = BordSize1
        Points1.Chart.Axes.Top.AxisPen.Width = BordSize1
        ' Style 1 shows the bottom and left axes, style 2 adds the right axis, and style 3 adds
        ' the top one as well.
        Select Case TitleStyle1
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
        ' When GridCheck1 is true, grid setup is handed to ShowGrid1. Otherwise the grid is hidden
        ' on all four axes.
        Select Case GridCheck1
            Case False
                Points1.Chart.Axes.Bottom.Grid.Visible = False
                Points1.Chart.Axes.Left.Grid.Visible = False
                Points1.Chart.Axes.Right.Grid.Visible = False
                Points1.Chart.Axes.Top.Grid.Visible = False
            Case True
                ShowGrid1()
        End Select
        'Add points
        Points1.Visible = True
        ' The header is styled and shown only for these exact template strings. It uses a fixed 8
        ' pt Arial font, while bold, italic, underline and colour come from the title fields. The
        ' header is set on TChart1 rather than through Points1.Chart.
        If Template1 = "LogLog" Or Template1 = "Y+Nb vs Rb, Pearce et al, 1984" Or Template1 = "Y vs Nb, Pearce et al, 1984" Or _
        Template1 = "Ta+Yb vs Rb, Pearce et al, 1984" Or Template1 = "Yb vs Ta, Pearce et al, 1984" Or Template1 = "Nb/Y-Zr/TiO2-Winchester and Floyd 1977" Then
            TChart1.Chart.Header.Visible = True
            TChart1.Chart.Header.Font.Name = "Arial"
            TChart1.Chart.Header.Font.Size = 8
            TChart1.Chart.Header.Font.Bold = TitleFontBold1
            TChart1.Chart.Header.Font.Italic = TitleFontItalic1
            TChart1.Chart.Header.Font.Underline = TitleFontUnderline1
            TChart1.Chart.Header.Font.Color = TitleFontColor1
            TChart1.Chart.Header.Text = Title1
        Else
            ' Other templates get empty header text, but the header's Visible flag is left as it
            ' was.
            TChart1.Chart.Header.Text = ""
        End If
        'New XY Axes titles
        Points1.Chart.Axes.Bottom.Title.Text = XYZLabel1(1)
        ' The left axis title comes from entry 2 and the bottom axis title from entry 1. Entry 0
        ' is not used here.
        Points1.Chart.Axes.Left.Title.Text = XYZLabel1(2)
        ' Exit Sub keeps a normal run from falling through into the error handler.
        Exit Sub
' On any error, the cursor is reset to the default and the method returns. Every step after the
' failing line is skipped, so the chart can be left part-configured, with no error reported.
ErrHandler:
        Cursor.Current = Cursors.Default
    End Sub

End Class
