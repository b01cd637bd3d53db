' Prepares one plotting series and its chart for a fresh diagram, given the series index i. It
' switches off and empties the interactive drawing tools, then copies the form-level style fields
' (fonts, colours, symbol size, border width) onto all four axes and the series pointer. Next it
' sets tick, 3D, axis, grid and header visibility from menu check states and stored options, and
' chooses log scaling and axis limits from Template1 and USE_MAXMIN999_. The header is written on
' TChart1 directly rather than through Ser(i).Chart. The series is cleared last, so callers must
' add their points only after this returns.
Partial Public Class Spider
    Inherits System.Windows.Forms.Form

    Public Sub InitLine2(ByVal i As Integer)
        Dim I1 As Integer
        ' Drawing is disabled and rectangle tools 1 through 20 are deactivated before the lines
        ' held by DrawLine2 and DrawLine4 are cleared, so shapes from the previous diagram don't
        ' carry over onto the new one.
        DrawLine1.EnableDraw = False
        For I1 = 1 To 20
            RectTool(I1).Active = False
        Next I1
        DrawLine2.Lines.Clear()
        DrawLine4.Lines.Clear()

        'Axis labels
        Ser(i).Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Ser(i).Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Ser(i).Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Ser(i).Chart.Axes.Top.Labels.Font.Name = AxesFont1
        Ser(i).Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Ser(i).Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Ser(i).Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Ser(i).Chart.Axes.Top.Labels.Font.Size = AxesFontSize1
        Ser(i).Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Ser(i).Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Ser(i).Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Ser(i).Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1
        Ser(i).Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Ser(i).Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Ser(i).Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Ser(i).Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1
        Ser(i).Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Ser(i).Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Ser(i).Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Ser(i).Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1
        Ser(i).Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Ser(i).Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Ser(i).Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Ser(i).Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1
        Ser(i).Chart.Axes.Bottom.Labels.Font.Color = Lab_Color
        Ser(i).Chart.Axes.Right.Labels.Font.Color = Lab_Color
        Ser(i).Chart.Axes.Left.Labels.Font.Color = Lab_Color
        Ser(i).Chart.Axes.Top.Labels.Font.Color = Lab_Color

        'Axis titles
        Ser(i).Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Ser(i).Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Ser(i).Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Ser(i).Chart.Axes.Top.Title.Font.Name = AxesTFont1
        Ser(i).Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Ser(i).Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Ser(i).Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Ser(i).Chart.Axes.Top.Title.Font.Size = AxesTFontSize1
        Ser(i).Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Ser(i).Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Ser(i).Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Ser(i).Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1
        Ser(i).Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Ser(i).Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Ser(i).Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Ser(i).Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1
        Ser(i).Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Ser(i).Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Ser(i).Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Ser(i).Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1
        Ser(i).Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Ser(i).Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Ser(i).Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Ser(i).Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1
        Ser(i).Chart.Axes.Bottom.Title.Font.Color = Lab_Color
        Ser(i).Chart.Axes.Right.Title.Font.Color = Lab_Color
        Ser(i).Chart.Axes.Left.Title.Font.Color = Lab_Color
        Ser(i).Chart.Axes.Top.Title.Font.Color = Lab_Color
        Ser(i).Chart.Axes.Bottom.Title.AutoSize = True
        Ser(i).Chart.Axes.Right.Title.AutoSize = True
        Ser(i).Chart.Axes.Left.Title.AutoSize = True
        Ser(i).Chart.Axes.Top.Title.AutoSize = True

        Dim iii As Integer
        ' The stored symbol size is divided by four and rounded with CShort, which rounds halves
        ' to even: 10 gives 2.5 and then 2, while 14 gives 3.5 and then 4. A quotient outside the
        ' Short range raises an overflow.
        iii = CShort(SymbSize1 / 4)
        Ser(i).Pointer.HorizSize = iii
        Ser(i).Pointer.VertSize = iii
        Ser(i).Pointer.Visible = True
        ' With fill off, the brush is hidden and its foreground set to black, so only the pointer
        ' outline shows. With fill on, the brush colour is left as it was.
        If SymbFill1 = True Then
            Ser(i).Pointer.Brush.Visible = True
        Else
            Ser(i).Pointer.Brush.Visible = False
            Ser(i).Pointer.Brush.ForegroundColor = System.Drawing.Color.Black
        End If
        Ser(i).Chart.Axes.Bottom.AxisPen.Color = Lab_Color
        Ser(i).Chart.Axes.Left.AxisPen.Color = Lab_Color
        Ser(i).Chart.Axes.Right.AxisPen.Color = Lab_Color
        Ser(i).Chart.Axes.Top.AxisPen.Color = Lab_Color
        Ser(i).Chart.Axes.Left.Ticks.Length = 7
        Ser(i).Chart.Axes.Right.Ticks.Length = 7
        Ser(i).Chart.Axes.Bottom.Ticks.Length = 7
        Ser(i).Chart.Axes.Top.Ticks.Length = 7
        Ser(i).Chart.Axes.Left.Ticks.Width = 1
        Ser(i).Chart.Axes.Right.Ticks.Width = 1
        Ser(i).Chart.Axes.Bottom.Ticks.Width = 1
        Ser(i).Chart.Axes.Top.Ticks.Width = 1
        Ser(i).Chart.Axes.Bottom.Ticks.Color = Lab_Color
        Ser(i).Chart.Axes.Left.Ticks.Color = Lab_Color
        Ser(i).Chart.Axes.Right.Ticks.Color = Lab_Color
        Ser(i).Chart.Axes.Top.Ticks.Color = Lab_Color
        Ser(i).Chart.Axes.Bottom.MinorTicks.Color = Lab_Color
        Ser(i).Chart.Axes.Left.MinorTicks.Color = Lab_Color
        Ser(i).Chart.Axes.Right.MinorTicks.Color = Lab_Color
        Ser(i).Chart.Axes.Top.MinorTicks.Color = Lab_Color

        ' When tick marks are enabled, the top axis still hides its labels but shows its ticks.
        ' When they are disabled, every label and tick on all four axes is hidden.
        Select Case TickMarksToolStripMenuItem.Checked
            Case True
                Ser(i).Chart.Axes.Right.Labels.Visible = True
                Ser(i).Chart.Axes.Bottom.Labels.Visible = True
                Ser(i).Chart.Axes.Left.Labels.Visible = True
                Ser(i).Chart.Axes.Top.Labels.Visible = False
                Ser(i).Chart.Axes.Left.Ticks.Visible = True
                Ser(i).Chart.Axes.Right.Ticks.Visible = True
                Ser(i).Chart.Axes.Bottom.Ticks.Visible = True
                Ser(i).Chart.Axes.Top.Ticks.Visible = True
            Case False
                Ser(i).Chart.Axes.Right.Labels.Visible = False
                Ser(i).Chart.Axes.Bottom.Labels.Visible = False
                Ser(i).Chart.Axes.Left.Labels.Visible = False
                Ser(i).Chart.Axes.Top.Labels.Visible = False
                Ser(i).Chart.Axes.Left.Ticks.Visible = False
                Ser(i).Chart.Axes.Right.Ticks.Visible = False
                Ser(i).Chart.Axes.Bottom.Ticks.Visible = False
                Ser(i).Chart.Axes.Top.Ticks.Visible = False
        End Select
        ' The 3D option turns on perspective (non-orthogonal) walls at full depth and activates
        ' the tool at index 5. Turning it off deactivates that same tool. The menu check is
        ' rewritten either way, so it matches the state just applied.
        If DChartToolStripMenuItem.Checked = True Then
            Ser(i).Chart.Aspect.View3D = True
            Ser(i).Chart.Walls.Visible = True
            Ser(i).Chart.Aspect.Orthogonal = False
            Ser(i).Chart.Aspect.Chart3DPercent = 100
            Ser(i).Chart.Tools.Item(5).Active = True
            DChartToolStripMenuItem.Checked = True
        Else
            Ser(i).Chart.Aspect.View3D = False
            Ser(i).Chart.Walls.Visible = False
            Ser(i).Chart.Tools.Item(5).Active = False
            DChartToolStripMenuItem.Checked = False
        End If

        ' BordSize1 drives the width of all four axis lines, independent of the tick width, which
        ' stays fixed at 1.
        Ser(i).Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Ser(i).Chart.Axes.Right.AxisPen.Width = BordSize1
        Ser(i).Chart.Axes.Left.AxisPen.Width = BordSize1
        Ser(i).Chart.Axes.Top.AxisPen.Width = BordSize1
        ' Any TitleStyle1 other than 1, 2 or 3 leaves axis visibility as the previous diagram set it.
        Select Case TitleStyle1
            Case 1
                Ser(i).Chart.Axes.Right.Visible = False
                Ser(i).Chart.Axes.Bottom.Visible = True
                Ser(i).Chart.Axes.Left.Visible = True
                Ser(i).Chart.Axes.Top.Visible = False
            Case 2
                Ser(i).Chart.Axes.Right.Visible = True
                Ser(i).Chart.Axes.Bottom.Visible = True
                Ser(i).Chart.Axes.Left.Visible = True
                Ser(i).Chart.Axes.Top.Visible = False
            Case 3
                Ser(i).Chart.Axes.Right.Visible = True
                Ser(i).Chart.Axes.Bottom.Visible = True
                Ser(i).Chart.Axes.Left.Visible = True
                Ser(i).Chart.Axes.Top.Visible = True
        End Select

        'Grids
        Select Case GridCheck1
            Case False
                Ser(i).Chart.Axes.Bottom.Grid.Visible = False
                Ser(i).Chart.Axes.Left.Grid.Visible = False
                Ser(i).Chart.Axes.Right.Grid.Visible = False
                Ser(i).Chart.Axes.Top.Grid.Visible = False
            Case True
                ShowGrid1()
        End Select

        Ser(i).Visible = True

        'Headers
        If Template1 = "LogLog" Or Template1 = "Y+Nb vs Rb, Pearce et al, 1984" Or Template1 = "Y vs Nb, Pearce et al, 1984" Or Template1 = "Ta+Yb vs Rb, Pearce et al, 1984" Or Template1 = "Yb vs Ta, Pearce et al, 1984" Or Template1 = "Nb/Y-Zr/TiO2-Winchester and Floyd 1977" Then
            TChart1.Chart.Header.Visible = True
            TChart1.Chart.Header.Font.Name = "Arial"
            TChart1.Chart.Header.Font.Size() = 8
            TChart1.Chart.Header.Font.Bold = TitleFontBold1
            TChart1.Chart.Header.Font.Italic = TitleFontItalic1
            TChart1.Chart.Header.Font.Underline = TitleFontUnderline1
            TChart1.Chart.Header.Font.Color = TitleFontColor1
            TChart1.Chart.Header.Text = Title1
        Else
            TChart1.Chart.Header.Text = ""
        End If

        ' Bottom and left titles come from elements 1 and 2 of XYZLabel1; the right and top titles
        ' are not touched.
        Ser(i).Chart.Axes.Bottom.Title.Text = XYZLabel1(1)
        Ser(i).Chart.Axes.Left.Title.Text = XYZLabel1(2)
        ' The "LogLog" template makes all four axes base-10 logarithmic. Every other template
        ' keeps the left and right axes logarithmic and makes the bottom axis linear, spanning 0
        ' to xminmaxN + 1. For example, xminmaxN = 10 gives a bottom range of 0 to 11, which
        ' leaves a margin of one unit past the last position.
        Select Case Template1
            Case "LogLog"
                Ser(i).Chart.Axes.Bottom.Logarithmic = True
                Ser(i).Chart.Axes.Right.Logarithmic = True
                Ser(i).Chart.Axes.Left.Logarithmic = True
                Ser(i).Chart.Axes.Top.Logarithmic = True
                Ser(i).Chart.Axes.Bottom.LogarithmicBase = 10
                Ser(i).Chart.Axes.Left.LogarithmicBase = 10
                Ser(i).Chart.Axes.Right.LogarithmicBase = 10
                Ser(i).Chart.Axes.Top.LogarithmicBase = 10
            Case Else
                Ser(i).Chart.Axes.Bottom.Logarithmic = False
                Ser(i).Chart.Axes.Right.Logarithmic = True
                Ser(i).Chart.Axes.Left.Logarithmic = True
                Ser(i).Chart.Axes.Top.Logarithmic = False
                Ser(i).Chart.Axes.Left.LogarithmicBase = 10
                Ser(i).Chart.Axes.Right.LogarithmicBase = 10
                Ser(i).Chart.Axes.Bottom.Maximum = xminmaxN + 1
                Ser(i).Chart.Axes.Bottom.Minimum = 0
        End Select
        ' Labels are allowed at the exact axis ends. A zero increment leaves label spacing to the
        ' chart, with eight minor ticks between major ones on every axis.
        Ser(i).Chart.Axes.Bottom.Labels.OnAxis = True
        Ser(i).Chart.Axes.Left.Labels.OnAxis = True
        Ser(i).Chart.Axes.Right.Labels.OnAxis = True
        Ser(i).Chart.Axes.Top.Labels.OnAxis = True
        Ser(i).Chart.Axes.Bottom.Increment = 0
        Ser(i).Chart.Axes.Left.Increment = 0
        Ser(i).Chart.Axes.Right.Increment = 0
        Ser(i).Chart.Axes.Top.Increment = 0
        Ser(i).Chart.Axes.Bottom.MinorTicks.Visible = True
        Ser(i).Chart.Axes.Left.MinorTicks.Visible = True
        Ser(i).Chart.Axes.Right.MinorTicks.Visible = True
        Ser(i).Chart.Axes.Top.MinorTicks.Visible = True
        Ser(i).Chart.Axes.Bottom.MinorTickCount = 8
        Ser(i).Chart.Axes.Left.MinorTickCount = 8
        Ser(i).Chart.Axes.Right.MinorTickCount = 8
        Ser(i).Chart.Axes.Top.MinorTickCount = 8
        Ser(i).Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Ser(i).Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Ser(i).Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Ser(i).Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto

        'eliminating overlapping limits
        Select Case USE_MAXMIN999_
            Case False
                Ser(i).Chart.Axes.Right.AutomaticMaximum = False
                Ser(i).Chart.Axes.Bottom.AutomaticMaximum = False
                Ser(i).Chart.Axes.Left.AutomaticMaximum = False
                Ser(i).Chart.Axes.Top.AutomaticMaximum = False
                Ser(i).Chart.Axes.Right.AutomaticMinimum = False
                Ser(i).Chart.Axes.Bottom.AutomaticMinimum = False
                Ser(i).Chart.Axes.Left.AutomaticMinimum = False
                Ser(i).Chart.Axes.Top.AutomaticMinimum = False

                Ser(i).Chart.Axes.Bottom.Maximum = xmaxN
                Ser(i).Chart.Axes.Bottom.Minimum = xminN
                Ser(i).Chart.Axes.Left.Maximum = ymaxN
                Ser(i).Chart.Axes.Left.Minimum = yminN
                Ser(i).Chart.Axes.Right.Maximum = ymaxN
                Ser(i).Chart.Axes.Right.Minimum = yminN

            ' When USE_MAXMIN999_ is True, every axis returns to automatic limits computed from
            ' the data, so the fixed values above play no part.
            Case True
                Ser(i).Chart.Axes.Right.AutomaticMaximum = True
                Ser(i).Chart.Axes.Bottom.AutomaticMaximum = True
                Ser(i).Chart.Axes.Left.AutomaticMaximum = True
                Ser(i).Chart.Axes.Top.AutomaticMaximum = True
                Ser(i).Chart.Axes.Right.AutomaticMinimum = True
                Ser(i).Chart.Axes.Bottom.AutomaticMinimum = True
                Ser(i).Chart.Axes.Left.AutomaticMinimum = True
                Ser(i).Chart.Axes.Top.AutomaticMinimum = True
        End Select

        ' Zero offsets keep the plotted range flush with the limits just chosen, with no extra
        ' padding at either end.
        Ser(i).Chart.Axes.Bottom.MaximumOffset = 0
        Ser(i).Chart.Axes.Bottom.MinimumOffset = 0
        Ser(i).Chart.Axes.Top.MaximumOffset = 0
        Ser(i).Chart.Axes.Top.MinimumOffset = 0
        Ser(i).Chart.Axes.Left.MaximumOffset = 0
        Ser(i).Chart.Axes.Left.MinimumOffset = 0
        Ser(i).Chart.Axes.Right.MaximumOffset = 0
        Ser(i).Chart.Axes.Right.MinimumOffset = 0
        ' Clearing happens after all configuration, so this method leaves the series empty but
        ' fully styled. Setting both value lists to unordered makes points plot in the order they
        ' are added rather than sorted by X, so a connecting line follows the input sequence.
        Ser(i).Clear()
        Ser(i).XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Ser(i).YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None

    End Sub

End Class
