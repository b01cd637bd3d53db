' Code-behind for the XYGraph1 chart form. It draws fixed dashed reference grids through the
' DrawLine4 tool or turns on the axis grids, depending on which string ᢀ matches. It converts
' between user coordinates and chart pixels, and redoes the last undone line or text item. It
' keeps the highlighted point on Points1 in step with the grid row or typed point number, and it
' builds the log-log Pearce plot from the arrays ᤇ, ᤈ and ᢔ. Point index i in those arrays,
' Points1 index i and grid row i+1 all refer to the same sample, so everything here depends on
' Points1 keeping insertion order.
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Functions
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Themes
Imports System.Drawing.Drawing2D
Imports Steema.TeeChart

Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the background grid by exact match of ᢀ against fixed strings. The three TAS cases
    ''' rebuild DrawLine4's dashed lines, the Else case switches on the four axis grids, and every
    ''' other listed case does nothing. DrawLine4 is cleared only inside the TAS cases, so lines
    ''' from an earlier TAS call stay until one of those cases runs again.
    ''' </summary>
    Public Sub ShowGrid1()
        ' Any error jumps to errhandler and the sub ends silently, so a half-built grid can
        ' remain.
        On Error GoTo errhandler
        Select Case ᢀ
            Case "TAS-Le Bas, 1986"

                DrawLine4.Pen.Color = System.Drawing.Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                ' Clearing first keeps repeated calls from stacking duplicate lines on DrawLine4.
                DrawLine4.Lines.Clear()

                DrawLine4.Pen.Style = DashStyle.Dash
                Dim xStart, yStart, xEnd1, yEnd As Single
                ' Horizontal lines at y = 0, 2, …, 20, eleven in all, each running from x = 33 to
                ' x = 90.
                For ii = 0 To 20 Step 2
                    xStart = 33
                    yStart = ii
                    xEnd1 = 90
                    yEnd = ii
                    ' rItem is typed Object, so its StartPos and EndPos are set late-bound through
                    ' CallByName.
                    Dim rItem As Object = New DrawLineItem(DrawLine4)
                    CallByName(rItem, "StartPos", CallType.Set, New PointDouble(xStart, yStart))
                    CallByName(rItem, "EndPos", CallType.Set, New PointDouble(xEnd1, yEnd))
                    ' Turning EnableDraw off stops the user from adding lines to DrawLine4 with
                    ' the mouse, so only the generated grid lines are shown.
                    DrawLine4.EnableDraw = False

                Next
                ' Vertical lines at x = 35, 40, …, 90, twelve in all, spanning y = 0 to 20 so they
                ' meet the horizontal lines' range.
                For ii = 35 To 90 Step 5
                    xStart = ii
                    yStart = 0
                    xEnd1 = ii
                    yEnd = 20
                    Dim rItem As Object = New DrawLineItem(DrawLine4)
                    CallByName(rItem, "StartPos", CallType.Set, New PointDouble(xStart, yStart))
                    CallByName(rItem, "EndPos", CallType.Set, New PointDouble(xEnd1, yEnd))
                    DrawLine4.EnableDraw = False

                Next

            ' Produces exactly the same grid as the previous case.
            Case "TAS-Middlemost, 1994"

                DrawLine4.Pen.Color = System.Drawing.Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                DrawLine4.Lines.Clear()

                DrawLine4.Pen.Style = DashStyle.Dash
                Dim xStart, yStart, xEnd1, yEnd As Single
                For ii = 0 To 20 Step 2
                    xStart = 33
                    yStart = ii
                    xEnd1 = 90
                    yEnd = ii
                    Dim rItem As Object = New DrawLineItem(DrawLine4)
                    CallByName(rItem, "StartPos", CallType.Set, New PointDouble(xStart, yStart))
                    CallByName(rItem, "EndPos", CallType.Set, New PointDouble(xEnd1, yEnd))
                    DrawLine4.EnableDraw = False

                Next
                For ii = 35 To 90 Step 5
                    xStart = ii
                    yStart = 0
                    xEnd1 = ii
                    yEnd = 20
                    Dim rItem As Object = New DrawLineItem(DrawLine4)
                    CallByName(rItem, "StartPos", CallType.Set, New PointDouble(xStart, yStart))
                    CallByName(rItem, "EndPos", CallType.Set, New PointDouble(xEnd1, yEnd))
                    DrawLine4.EnableDraw = False

                Next

            ' A smaller grid: eight horizontals at y = 2 to 16 spanning x = 40 to 80, and seven
            ' verticals at x = 45 to 75 spanning y = 0 to 16.
            Case "TAS-Plutonic, Middlemost, 1994"

                DrawLine4.Pen.Color = System.Drawing.Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                DrawLine4.Lines.Clear()

                DrawLine4.Pen.Style = DashStyle.Dash
                Dim xStart, yStart, xEnd1, yEnd As Single
                For ii = 2 To 16 Step 2
                    xStart = 40
                    yStart = ii
                    xEnd1 = 80
                    yEnd = ii
                    Dim rItem As Object = New DrawLineItem(DrawLine4)
                    CallByName(rItem, "StartPos", CallType.Set, New PointDouble(xStart, yStart))
                    CallByName(rItem, "EndPos", CallType.Set, New PointDouble(xEnd1, yEnd))
                    DrawLine4.EnableDraw = False

                Next
                For ii = 45 To 75 Step 5
                    xStart = ii
                    yStart = 0
                    xEnd1 = ii
                    yEnd = 16
                    Dim rItem As Object = New DrawLineItem(DrawLine4)
                    CallByName(rItem, "StartPos", CallType.Set, New PointDouble(xStart, yStart))
                    CallByName(rItem, "EndPos", CallType.Set, New PointDouble(xEnd1, yEnd))
                    DrawLine4.EnableDraw = False

                Next

            ' These cases deliberately leave both DrawLine4 and the axis grids as they are.
            Case "LogLog"
                'don't show Grid
            Case "LogLinear"
                'don't show Grid

            Case "Ti/Zr, PearceCann, 1973"

            Case "R1/R2, Batchelor and Bowden, 1985"

            Case "Y+Nb vs Rb, Pearce et al, 1984"

            Case "Y vs Nb, Pearce et al, 1984"
            Case "Ta+Yb vs Rb, Pearce et al, 1984"
            Case "Yb vs Ta, Pearce et al, 1984"
            Case "Nb/Y-Zr/TiO2-Winchester and Floyd 1977"
            Case "Zr/TiO2-SiO2, Winchester and Floyd 1977"
            ' Grids are made visible on all four axes with one line per label and 1-pixel pens.
            Case Else

                TChart1.Chart.Axes.Bottom.Grid.DrawEvery = 1 'nicht logarithisch
                TChart1.Chart.Axes.Right.Grid.Centered = False 'nicht logarithisch
                TChart1.Chart.Axes.Left.Grid.DrawEvery = 1  'nicht logarithisch
                TChart1.Chart.Axes.Top.Grid.Centered = False 'nicht logarithisch
                CType(TChart1.Chart.Axes.Bottom.Grid, ChartPen).DrawingPen.Width = 1
                CType(TChart1.Chart.Axes.Right.Grid, ChartPen).DrawingPen.Width = 1
                CType(TChart1.Chart.Axes.Left.Grid, ChartPen).DrawingPen.Width = 1
                CType(TChart1.Chart.Axes.Top.Grid, ChartPen).DrawingPen.Width = 1
                CType(TChart1.Chart.Axes.Bottom.Grid, ChartPen).Visible = True
                CType(TChart1.Chart.Axes.Left.Grid, ChartPen).Visible = True
                CType(TChart1.Chart.Axes.Top.Grid, ChartPen).Visible = True
                CType(TChart1.Chart.Axes.Right.Grid, ChartPen).Visible = True
        End Select
errhandler:
    End Sub
    ''' <summary>
    ''' Linear map using the whole chart width: pixel = (x − ᙝᙂ) × width / ᙞᙂ. For example, with
    ''' width 600, ᙝᙂ = 30 and ᙞᙂ = 60, x = 45 gives 15 × 10 = 150.
    ''' </summary>
    Public Sub ConvXtoPix(ByRef XUser1 As Single, ByRef XPix1 As Single)
        Dim FormWidth As Single
        FormWidth = TChart1.Width
        XPix1 = ((XUser1 - ᙝᙂ) * (FormWidth / ᙞᙂ))
    End Sub
    ''' <summary>
    ''' Uses the series' own axis scaling, so log axes and chart margins are respected. The absolute
    ''' value makes the result non-negative.
    ''' </summary>
    Public Sub ConvXtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef XPix1 As Single)
        XPix1 = Points1.CalcXPosValue(XUser1)
        XPix1 = Math.Abs(XPix1)
    End Sub

    ''' <summary>
    ''' Same linear form as ConvXtoPix but uses the chart height with ᙟᙂ and ᙠᙂ.
    ''' </summary>
    Public Sub ConvYtoPix(ByRef YUser1 As Single, ByRef YPix1 As Single)
        Dim FormHeight As Single
        FormHeight = TChart1.Height
        YPix1 = ((YUser1 - ᙟᙂ) * (FormHeight / ᙠᙂ))
    End Sub

    ''' <summary>
    ''' Uses Points1's vertical axis conversion, then takes the absolute value.
    ''' </summary>
    Public Sub ConvYtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef YPix1 As Single)
        YPix1 = Points1.CalcYPosValue(YUser1)
        YPix1 = Math.Abs(YPix1)
    End Sub

    ''' <summary>
    ''' Rescales a coordinate from a 535-unit span to the chart width. For example, 107 with width
    ''' 600 gives 107 / 535 × 600 = 120. CInt rounds half to even before the value is stored back as
    ''' Single.
    ''' </summary>
    Public Sub ConvertX(ByRef XCoord1 As Single)
        Dim FormWidth As Single = TChart1.Width
        Dim FormHeight As Single = TChart1.Height
        XCoord1 = CInt((((XCoord1) / 535) * FormWidth))
    End Sub
    ''' <summary>
    ''' Rescales a coordinate from a 535-unit span to the chart's bounds height. For example, 535
    ''' maps to the full height.
    ''' </summary>
    Public Sub ConvertY(ByRef YCoord1 As Single)
        Dim FormWidth As Single = TChart1.Width
        Dim FormHeight As Single = TChart1.Bounds.Height
        Dim XPix2 As Single = YCoord1 / 96
        Dim YPix2 As Single = FormHeight / 96
        YCoord1 = CInt((((YCoord1) * (FormHeight / 535))))
    End Sub

    ''' <summary>
    ''' The menu item is disabled again inside Redo1, so each click redoes at most one step.
    ''' </summary>
    Private Sub ToolStripMenuItem11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Me.Redo1()
    End Sub
    ''' <summary>
    ''' Acts only when ᝧᙂ is "UndoLine" or "UndoText". Either branch grows ᝥᙂ by one with ReDim
    ''' Preserve and stores the tag at the new last index.
    ''' </summary>
    Public Sub Redo1()
        If ᝧᙂ = "UndoLine" Then
            ᝦᙂ = ᝦᙂ + 1
            ᢪ = ᢪ + 1
            ' ᢪ was just incremented, so ᢪ − 1 is the line index held in ᢪ before this call. That
            ' line's pen is made visible again.
            DrawLine1.Lines(ᢪ - 1).Pen.Visible = True
            ReDim Preserve ᝥᙂ(ᝦᙂ)
            ᝥᙂ(ᝦᙂ) = "UndoLine"
        End If
        If ᝧᙂ = "UndoText" Then
            ' avb is incremented before use, so the item reactivated is the one just above the
            ' previous avb.
            avb = avb + 1
            ᝦᙂ = ᝦᙂ + 1
            ណᙂ(avb).Active = True
            ReDim Preserve ᝥᙂ(ᝦᙂ)
            ᝥᙂ(ᝦᙂ) = "UndoText"
        End If
        ' Disabled on every call, even when neither tag matched.
        ToolStripMenuItem11.Enabled = False
    End Sub

    Public Sub ConvClassLabel(ByVal LabelXCoord As Single, ByVal LabelYCoord As Single, ByVal NumberLabel As Integer)
    End Sub
    ''' <summary>
    ''' Builds a pixel-positioned, non-editable annotation in black text on white and leaves it
    ''' inactive, with its callout hidden. The arrow colour and visibility set here stay configured
    ''' for when the callout is shown later.
    ''' </summary>
    Public Sub InitAnnotCallout()
        ទᙂ = New Annotation(TChart1.Chart)
        ទᙂ.PositionUnits = Steema.TeeChart.PositionUnits.Pixels
        ទᙂ.AllowEdit = False
        ទᙂ.AutoSize = True
        ទᙂ.Shape.Color = System.Drawing.Color.White
        ទᙂ.Shape.Pen.Color = System.Drawing.Color.Black
        ទᙂ.Shape.Transparent = False
        CType(ទᙂ.Shape, Steema.TeeChart.Drawing.TextShape).Font.Color = System.Drawing.Color.Black
        CType(ទᙂ.Shape, Steema.TeeChart.Drawing.TextShape).Font.Name = "MS SansSerif"
        CType(ទᙂ.Shape, Steema.TeeChart.Drawing.TextShape).Font.Size = 8
        CType(ទᙂ.Shape, Steema.TeeChart.Drawing.TextShape).Font.Bold = False
        CType(ទᙂ.Shape, Steema.TeeChart.Drawing.TextShape).Font.Italic = False
        CType(ទᙂ.Shape, Steema.TeeChart.Drawing.TextShape).Font.Underline = False
        ទᙂ.Shape.CustomPosition = True
        ទᙂ.Callout.Visible = True
        ទᙂ.Callout.Arrow.Visible = True
        ទᙂ.Callout.Arrow.Color = System.Drawing.Color.Black
        ទᙂ.Callout.Visible = False
        ទᙂ.Active = False
        ទᙂ.Left = TChart1.Left
        ទᙂ.Top = TChart1.Top
        ' PointLabel receives the same Annotation instance just configured.
        PointLabel = ទᙂ
    End Sub
    ''' <summary>
    ''' When NoLabels is 0, replaces each mark's text with ᢢ at the same index for indexes up to and
    ''' including ᢳ. Any error, such as an index past the end of ᢢ, is swallowed and the default
    ''' mark text is kept.
    ''' </summary>
    Public Sub Points1__GetSeriesMark(ByVal series As Steema.TeeChart.Styles.Series, ByVal e As Steema.TeeChart.Styles.GetSeriesMarkEventArgs)
        On Error GoTo handler
        If NoLabels = 0 Then
            If e.ValueIndex <= ᢳ Then e.MarkText = ᢢ(e.ValueIndex)
        End If
handler:
    End Sub

    Private Sub ToolStripTextBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox2.Click
    End Sub
    ''' <summary>
    ''' Only the Enter key is handled. A non-numeric entry makes CInt throw, and control jumps to
    ''' handler1.
    ''' </summary>
    Private Sub ToolStripTextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox2.KeyPress
        On Error GoTo handler1
        Select Case e.KeyChar
            Case (Chr(13))
                ' The previously highlighted point gets its stored colour back first, so it is
                ' restored even when the new number is rejected.
                Points1.Item(ᢄ).Color = ᢔ(ᢄ)
                Dim NewPt2 As Integer = CInt(ToolStripTextBox2.Text) - 1
                'flexcell row numbers begin with 1, whereas
                'points in array are numbered from 0 to n
                If NewPt2 >= 0 And NewPt2 <= ᢳ - 1 Then
                    ' Typing 1 selects point 0. Values outside 1 to ᢳ leave no point highlighted.
                    Points1.Item(NewPt2).Color = System.Drawing.Color.Red
                    ᢄ = NewPt2
                    ' These are the pixel positions of the chosen point, passed on to DisplayPoint.
                    Dim XPix As Integer = Points1.CalcXPos(NewPt2)
                    ' The pixel positions come from the series itself, so they follow the current
                    ' axis scaling.
                    Dim YPix As Integer = Points1.CalcYPos(NewPt2)
                    DisplayPoint(NewPt2, XPix, YPix)
                End If
        End Select
handler1:
    End Sub

    Private Sub Grid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click

    End Sub

    Private Sub Grid1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Enter

    End Sub

    Private Sub Grid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown
        Dim keyValue As Integer = e.KeyValue
    End Sub

    Private Sub Grid1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseClick

    End Sub


    ''' <summary>
    ''' Moves the red highlight to the point matching the new grid row.
    ''' </summary>
    Private Sub Grid1_RowColChange(ByVal sender As Object, ByVal e As FlexCell.Grid.RowColChangeEventArgs) Handles Grid1.RowColChange
        On Error GoTo handler
        ' Restoring the old colour first matters for the header row. There e.Row − 1 is −1,
        ' Item(−1) throws, and the handler is reached with the old point already uncoloured.
        Points1.Item(ᢄ).Color = ᢔ(ᢄ) 'this needed if click on header
        Dim NewPt1 As Long = e.Row - 1
        Points1.Item(NewPt1).Color = System.Drawing.Color.Red
        ᢄ = NewPt1
handler:
    End Sub
    ''' <summary>
    ''' Rebuilds Points1 as a log-log plot with fixed 1 to 1000 ranges on all four axes. The two
    ''' matched diagrams use 0 to 1000 instead.
    ''' </summary>
    Public Sub PlotPearce1984()
        On Error GoTo handler
        Dim Diagrammymin As Single = 1
        Dim Diagrammymax As Single = 1000
        Dim Diagrammxmin As Single = 1
        Dim Diagrammxmax As Single = 1000
        If ᢀ = "Ta+Yb vs Rb, Pearce et al, 1984" Then
            Diagrammxmin = 0
            Diagrammxmax = 1000
            Diagrammymin = 0
            Diagrammymax = 1000
        End If
        If ᢀ = "Yb vs Ta, Pearce et al, 1984" Then
            Diagrammxmin = 0
            Diagrammxmax = 1000
            Diagrammymin = 0
            Diagrammymax = 1000
        End If
        ' All four axes are set identically, so the top and right axes mirror the bottom and left
        ' ones.
        Points1.Chart.Axes.Bottom.Logarithmic = True
        Points1.Chart.Axes.Right.Logarithmic = True
        Points1.Chart.Axes.Left.Logarithmic = True
        Points1.Chart.Axes.Top.Logarithmic = True
        Points1.Chart.Axes.Bottom.LogarithmicBase = 10
        Points1.Chart.Axes.Left.LogarithmicBase = 10
        Points1.Chart.Axes.Right.LogarithmicBase = 10
        Points1.Chart.Axes.Top.LogarithmicBase = 10
        Points1.Chart.Axes.Bottom.Labels.OnAxis = True
        Points1.Chart.Axes.Left.Labels.OnAxis = True
        Points1.Chart.Axes.Right.Labels.OnAxis = True
        Points1.Chart.Axes.Top.Labels.OnAxis = True
        ' An increment of 0 leaves label spacing to the chart.
        Points1.Chart.Axes.Bottom.Increment = 0
        Points1.Chart.Axes.Left.Increment = 0
        Points1.Chart.Axes.Right.Increment = 0
        Points1.Chart.Axes.Top.Increment = 0
        CType(Points1.Chart.Axes.Bottom.MinorTicks, ChartPen).Visible = True
        CType(Points1.Chart.Axes.Left.MinorTicks, ChartPen).Visible = True
        CType(Points1.Chart.Axes.Right.MinorTicks, ChartPen).Visible = True
        CType(Points1.Chart.Axes.Top.MinorTicks, ChartPen).Visible = True
        ' Eight minor ticks are drawn between each pair of adjacent labelled ticks.
        Points1.Chart.Axes.Bottom.MinorTickCount = 8
        Points1.Chart.Axes.Left.MinorTickCount = 8
        Points1.Chart.Axes.Right.MinorTickCount = 8
        Points1.Chart.Axes.Top.MinorTickCount = 8

        Points1.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
        Points1.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
        Points1.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
        Points1.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto

        ' Turning off the automatic limits makes the Maximum and Minimum values below fixed,
        ' whatever data is added.
        Points1.Chart.Axes.Right.AutomaticMaximum = False
        Points1.Chart.Axes.Bottom.AutomaticMaximum = False
        Points1.Chart.Axes.Left.AutomaticMaximum = False
        Points1.Chart.Axes.Top.AutomaticMaximum = False

        Points1.Chart.Axes.Right.AutomaticMinimum = False
        Points1.Chart.Axes.Bottom.AutomaticMinimum = False
        Points1.Chart.Axes.Left.AutomaticMinimum = False
        Points1.Chart.Axes.Top.AutomaticMinimum = False
        Points1.Chart.Axes.Bottom.Maximum = Diagrammxmax
        Points1.Chart.Axes.Bottom.Minimum = Diagrammxmin
        ' Zero offsets remove padding, so the plotted area runs exactly from the minimum to the
        ' maximum.
        Points1.Chart.Axes.Bottom.MaximumOffset = 0
        Points1.Chart.Axes.Bottom.MinimumOffset = 0
        Points1.Chart.Axes.Top.Maximum = Diagrammxmax
        Points1.Chart.Axes.Top.Minimum = Diagrammxmin
        Points1.Chart.Axes.Top.MaximumOffset = 0
        Points1.Chart.Axes.Top.MinimumOffset = 0
        Points1.Chart.Axes.Left.Maximum = Diagrammymax
        Points1.Chart.Axes.Left.Minimum = Diagrammymin
        Points1.Chart.Axes.Left.MaximumOffset = 0
        Points1.Chart.Axes.Left.MinimumOffset = 0
        Points1.Chart.Axes.Right.Maximum = Diagrammymax
        Points1.Chart.Axes.Right.Minimum = Diagrammymin
        Points1.Chart.Axes.Right.MaximumOffset = 0
        Points1.Chart.Axes.Right.MinimumOffset = 0

        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "0.#"
        Points1.Chart.Axes.Left.Labels.ValueFormat = "0.#"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "0.#"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "0.#"

        Points1.Clear()
        ' Ordering None keeps points in insertion order, so Points1 index i stays aligned with
        ' ᤇ(i), ᤈ(i), ᢔ(i) and grid row i+1.
        Points1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Points1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Dim i As Long
        For i = 0 To ᢳ - 1

            'bug when set negative value to log scale
            'in teechart, so only set point to shown range
            'if point in C4 to C6, then value fixed to 0

            ConvertSymbol(i)
            ' ConvertSymbol(i) runs before each Add, and each point is added in ᢔ(i) colour with
            ' an empty label.
            Points1.Add(ᤇ(i), ᤈ(i), "", ᢔ(i))
        Next i
        i = Points1.Count() 'allows Charts to load with no selected rows
        ' With no rows, a single transparent point at (33, 33) is added so that Points1 is not
        ' empty.
        If ᢳ = 0 Then Points1.Add(33, 33, "", System.Drawing.Color.Transparent)
        PlotTitle()
        Exit Sub
' An error anywhere above exits before PlotTitle runs, leaving the axes partly configured.
handler:
        Exit Sub
    End Sub

End Class
