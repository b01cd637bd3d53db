' Drives the Points1 point series on this form for two plot kinds: a log-log or semi-log plot
' scaled from the stored data range, and a fixed-range linear plot. Each plot method sets all four
' chart axes, clears the series and refills it from the shared arrays mx, myv and ec for nog
' points, calling ConvertSymbol before each Add and PlotTitle at the end. The marker shape of each
' point is chosen later by the GetPointerStyle handler, which reads ep using the same point index.
' That handler therefore relies on the series keeping points in insertion order, and mx, myv, ec
' and ep must each hold at least nog entries before a plot runs.
Imports System.Drawing.Printing
Imports ZaldeTo.GlobalCode

Partial Public Class XYGraph1
    Inherits Form

    ''' <summary>
    ''' Marker code per point, read by Points1_GetPointerStyle; only the whole values 33 through 44
    ''' change the shape.
    ''' </summary>
    Private ep() As Single
    ''' <summary>
    ''' Colour per point, passed to Points1.Add at the same index as the X and Y values.
    ''' </summary>
    Private ec() As Color

#Region "Default Graphs"

    ''' <summary>
    ''' Plot kind: "LogLog" makes all four axes logarithmic, and any other value makes only the left
    ''' and right axes logarithmic; "LogLinear" also gets a computed X step.
    ''' </summary>
    Private lnp As String
    ''' <summary>
    ''' Number of points to plot; the add loops run from 0 to nog - 1, so zero adds no data points.
    ''' </summary>
    Private nog As Long

    ''' <summary>
    ''' X and Y values of each point, indexed alongside ec and ep.
    ''' </summary>
    Private mx() As Double
    Private myv() As Double

    ''' <summary>
    ''' Stored data range, read by LogPlot only when angr is False.
    ''' </summary>
    Private xmn As Single
    Private xmx As Single
    Private ymn As Single
    Private ymx As Single

    ''' <summary>
    ''' True lets the chart pick every axis range in LogPlot; False applies the stored range
    ''' instead.
    ''' </summary>
    Private angr As Boolean

#Region "Log-Log Graph"

    ''' <summary>
    ''' Uses locals named like the class fields declared above PlotPearceCann; in Visual Basic these
    ''' locals hide those fields, so LogPlot neither reads nor changes them.
    ''' </summary>
    Sub LogPlot()
        ' Log-Log graphs
        Dim up As Boolean = True

        ' The fixed range below puts mnx on the left and right axes and mny on the bottom and top,
        ' so mnx holds the Y minimum and mny the X minimum.
        Dim mnx As Single = ymn
        Dim mxx As Single = xmx
        Dim mny As Single = xmn
        Dim mxy As Single = ymx
        Dim x As Long

        ' Base 10 is set on each axis made logarithmic; in the semi-log case the bottom and top
        ' axes stay linear and keep no base setting.
        Select Case lnp
            Case "LogLog"
                Points1.Chart.Axes.Bottom.Logarithmic = True
                Points1.Chart.Axes.Right.Logarithmic = True
                Points1.Chart.Axes.Left.Logarithmic = True
                Points1.Chart.Axes.Top.Logarithmic = True

                Points1.Chart.Axes.Bottom.LogarithmicBase = 10
                Points1.Chart.Axes.Left.LogarithmicBase = 10
                Points1.Chart.Axes.Right.LogarithmicBase = 10
                Points1.Chart.Axes.Top.LogarithmicBase = 10
            Case Else
                Points1.Chart.Axes.Bottom.Logarithmic = False
                Points1.Chart.Axes.Right.Logarithmic = True
                Points1.Chart.Axes.Left.Logarithmic = True
                Points1.Chart.Axes.Top.Logarithmic = False

                Points1.Chart.Axes.Left.LogarithmicBase = 10
                Points1.Chart.Axes.Right.LogarithmicBase = 10
        End Select


        Points1.Chart.Axes.Bottom.Labels.OnAxis = True
        Points1.Chart.Axes.Left.Labels.OnAxis = True
        Points1.Chart.Axes.Right.Labels.OnAxis = True
        Points1.Chart.Axes.Top.Labels.OnAxis = True

        ' Zero clears any fixed step an earlier plot set, such as the 50 and 5000 steps from
        ' PlotPearceCann.
        Points1.Chart.Axes.Bottom.Increment = 0
        Points1.Chart.Axes.Left.Increment = 0
        Points1.Chart.Axes.Right.Increment = 0
        Points1.Chart.Axes.Top.Increment = 0

        Points1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Points1.Chart.Axes.Left.MinorTicks.Visible = True
        Points1.Chart.Axes.Right.MinorTicks.Visible = True
        Points1.Chart.Axes.Top.MinorTicks.Visible = True

        Points1.Chart.Axes.Bottom.MinorTickCount = 8
        Points1.Chart.Axes.Left.MinorTickCount = 8
        Points1.Chart.Axes.Right.MinorTickCount = 8
        Points1.Chart.Axes.Top.MinorTickCount = 8

        Points1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto


        ' up is always True here, so the True branch always turns on automatic minimum and maximum
        ' for all four axes.
        Select Case angr
            Case True
                If up = True Then
                    Points1.Chart.Axes.Right.AutomaticMaximum = True
                    Points1.Chart.Axes.Bottom.AutomaticMaximum = True
                    Points1.Chart.Axes.Left.AutomaticMaximum = True
                    Points1.Chart.Axes.Top.AutomaticMaximum = True

                    Points1.Chart.Axes.Right.AutomaticMinimum = True
                    Points1.Chart.Axes.Bottom.AutomaticMinimum = True
                    Points1.Chart.Axes.Left.AutomaticMinimum = True
                    Points1.Chart.Axes.Top.AutomaticMinimum = True
                End If
            ' Manual range: automatic scaling is turned off first so the Minimum and Maximum
            ' values written below are kept.
            Case Else
                Points1.Chart.Axes.Right.AutomaticMaximum = False
                Points1.Chart.Axes.Bottom.AutomaticMaximum = False
                Points1.Chart.Axes.Left.AutomaticMaximum = False
                Points1.Chart.Axes.Top.AutomaticMaximum = False

                Points1.Chart.Axes.Right.AutomaticMinimum = False
                Points1.Chart.Axes.Bottom.AutomaticMinimum = False
                Points1.Chart.Axes.Left.AutomaticMinimum = False
                Points1.Chart.Axes.Top.AutomaticMinimum = False

                Select Case lnp
                    Case "LogLog"
                        ' mnx is a Single, and widening it to Double is inexact for fractions;
                        ' 0.1F widens to about 0.10000000149, so a matched decade is written as
                        ' the exact Double literal instead.
                        Select Case mnx
                            Case 0.00001F
                                Points1.Chart.Axes.Left.Minimum = 0.00001
                                Points1.Chart.Axes.Right.Minimum = 0.00001
                            Case 0.0001F
                                Points1.Chart.Axes.Left.Minimum = 0.0001
                                Points1.Chart.Axes.Right.Minimum = 0.0001
                            Case 0.001F
                                Points1.Chart.Axes.Left.Minimum = 0.001
                                Points1.Chart.Axes.Right.Minimum = 0.001
                            Case 0.01F
                                Points1.Chart.Axes.Left.Minimum = 0.01
                                Points1.Chart.Axes.Right.Minimum = 0.01
                            Case 0.1F
                                Points1.Chart.Axes.Left.Minimum = 0.1
                                Points1.Chart.Axes.Right.Minimum = 0.1
                            ' From 1 upward the powers of ten widen exactly, so these cases give
                            ' the same result as the Case Else.
                            Case 1
                                Points1.Chart.Axes.Left.Minimum = 1
                                Points1.Chart.Axes.Right.Minimum = 1
                            Case 10
                                Points1.Chart.Axes.Left.Minimum = 10
                                Points1.Chart.Axes.Right.Minimum = 10
                            Case 100
                                Points1.Chart.Axes.Left.Minimum = 100
                                Points1.Chart.Axes.Right.Minimum = 100
                            Case 1000
                                Points1.Chart.Axes.Left.Minimum = 1000
                                Points1.Chart.Axes.Right.Minimum = 1000
                            ' Any value that is not one of the listed decades is used as it
                            ' stands.
                            Case Else
                                Points1.Chart.Axes.Left.Minimum = mnx
                                Points1.Chart.Axes.Right.Minimum = mnx
                        End Select

                        Select Case mny
                            Case 0.00001F
                                Points1.Chart.Axes.Bottom.Minimum = 0.00001
                                Points1.Chart.Axes.Top.Minimum = 0.00001
                            Case 0.0001F
                                Points1.Chart.Axes.Bottom.Minimum = 0.0001
                                Points1.Chart.Axes.Top.Minimum = 0.0001
                            Case 0.001F
                                Points1.Chart.Axes.Bottom.Minimum = 0.001
                                Points1.Chart.Axes.Top.Minimum = 0.001
                            Case 0.01F
                                Points1.Chart.Axes.Bottom.Minimum = 0.01
                                Points1.Chart.Axes.Top.Minimum = 0.01
                            Case 0.1F
                                Points1.Chart.Axes.Bottom.Minimum = 0.1
                                Points1.Chart.Axes.Top.Minimum = 0.1
                            Case 1
                                Points1.Chart.Axes.Bottom.Minimum = 1
                                Points1.Chart.Axes.Top.Minimum = 1
                            Case 10
                                Points1.Chart.Axes.Bottom.Minimum = 10
                                Points1.Chart.Axes.Top.Minimum = 10
                            Case 100
                                Points1.Chart.Axes.Bottom.Minimum = 100
                                Points1.Chart.Axes.Top.Minimum = 100
                            Case 1000
                                Points1.Chart.Axes.Bottom.Minimum = 1000
                                Points1.Chart.Axes.Top.Minimum = 1000
                            Case Else
                                Points1.Chart.Axes.Bottom.Minimum = mny
                                Points1.Chart.Axes.Top.Minimum = mny
                        End Select

                        ' The maxima are not adjusted to decades; xmx and ymx go straight to the
                        ' axes.
                        Points1.Chart.Axes.Bottom.Maximum = mxx
                        Points1.Chart.Axes.Top.Maximum = mxx

                        Points1.Chart.Axes.Left.Maximum = mxy
                        Points1.Chart.Axes.Right.Maximum = mxy
                    ' Semi-log manual range: only the left and right minimum gets the decade
                    ' handling, and the bottom axis takes xmn and xmx unchanged.
                    Case Else
                        Select Case mnx
                            Case 0.00001F
                                Points1.Chart.Axes.Left.Minimum = 0.00001
                                Points1.Chart.Axes.Right.Minimum = 0.00001
                            Case 0.0001F
                                Points1.Chart.Axes.Left.Minimum = 0.0001
                                Points1.Chart.Axes.Right.Minimum = 0.0001
                            Case 0.001F
                                Points1.Chart.Axes.Left.Minimum = 0.001
                                Points1.Chart.Axes.Right.Minimum = 0.001
                            Case 0.01F
                                Points1.Chart.Axes.Left.Minimum = 0.01
                                Points1.Chart.Axes.Right.Minimum = 0.01
                            Case 0.1F
                                Points1.Chart.Axes.Left.Minimum = 0.1
                                Points1.Chart.Axes.Right.Minimum = 0.1
                            Case 1
                                Points1.Chart.Axes.Left.Minimum = 1
                                Points1.Chart.Axes.Right.Minimum = 1
                            Case 10
                                Points1.Chart.Axes.Left.Minimum = 10
                                Points1.Chart.Axes.Right.Minimum = 10
                            Case 100
                                Points1.Chart.Axes.Left.Minimum = 100
                                Points1.Chart.Axes.Right.Minimum = 100
                            Case 1000
                                Points1.Chart.Axes.Left.Minimum = 1000
                                Points1.Chart.Axes.Right.Minimum = 1000
                            Case Else
                                Points1.Chart.Axes.Left.Minimum = mnx
                                Points1.Chart.Axes.Right.Minimum = mnx
                        End Select

                        Points1.Chart.Axes.Bottom.Maximum = mxx
                        Points1.Chart.Axes.Bottom.Minimum = mny

                        Points1.Chart.Axes.Left.Maximum = mxy
                        Points1.Chart.Axes.Right.Maximum = mxy
                End Select
        End Select

        ' Zero offsets keep the plotted area exactly at the set minimum and maximum, with no
        ' padding beyond them.
        Points1.Chart.Axes.Bottom.MaximumOffset = 0
        Points1.Chart.Axes.Bottom.MinimumOffset = 0

        Points1.Chart.Axes.Top.MaximumOffset = 0
        Points1.Chart.Axes.Top.MinimumOffset = 0

        Points1.Chart.Axes.Left.MaximumOffset = 0
        Points1.Chart.Axes.Left.MinimumOffset = 0

        Points1.Chart.Axes.Right.MaximumOffset = 0
        Points1.Chart.Axes.Right.MinimumOffset = 0

        Points1.Clear()
        ' With no ordering, points stay in insertion order, so point index x in the series matches
        ' index x in ep and ec.
        Points1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Points1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None

        For x = 0 To nog - 1
            ' Called before each Add, with the same index the point is then added at.
            ConvertSymbol(x)
            Points1.Add(mx(x), myv(x), "", ec(x))
        Next

        ' The step is a tenth of the bottom axis span, so 0 to 50 gives 5; the top axis takes the
        ' same step from the bottom axis values.
        If lnp = "LogLinear" Then

            Points1.Chart.Axes.Bottom.Increment = (Points1.Chart.Axes.Bottom.MaxXValue _
           - Points1.Chart.Axes.Bottom.MinXValue) / 10

            Points1.Chart.Axes.Top.Increment = (Points1.Chart.Axes.Bottom.MaxXValue _
                                                - Points1.Chart.Axes.Bottom.MinXValue) / 10
        End If

        x = Points1.Count
        ' With no data, one point at (33,33) is added in Transparent colour, so the series is not
        ' empty yet nothing visible is drawn.
        If nog = 0 Then Points1.Add(33, 33, "", System.Drawing.Color.Transparent)

        PlotTitle()

    End Sub

#End Region

#Region "Pearce Canon Graph"

    ''' <summary>
    ''' Range fields written by PlotPearceCann, which sets them to fixed values each time before
    ''' using them.
    ''' </summary>
    Private mnx As Single
    Private mxx As Single
    Private mny As Single
    Private mxy As Single

    ''' <summary>
    ''' Draws a linear plot with a fixed range of 0 to 250 across and 0 to 20000 up, whatever data
    ''' range is stored.
    ''' </summary>
    Sub PlotPearceCann()

        ' Any runtime error jumps to booboo at the end, so the sub returns quietly with only the
        ' axis settings made before the error.
        On Error GoTo booboo
        On Error GoTo booboo

        Dim ay As Long

        mnx = 0 : mny = 0 'manual min-max
        mxx = 250 : mxy = 20000

        ' Steps come from the fixed range: 250 / 5 = 50 on the bottom and top axes, and 20000 / 4
        ' = 5000 on the left and right.
        Points1.Chart.Axes.Bottom.Increment = (mxx - mnx) / 5
        Points1.Chart.Axes.Left.Increment = (mxy - mny) / 4
        Points1.Chart.Axes.Right.Increment = (mxy - mny) / 4
        Points1.Chart.Axes.Top.Increment = (mxx - mnx) / 5

        ' Nine minor ticks split each step into ten, giving marks every 5 across and every 500 up.
        Points1.Chart.Axes.Bottom.MinorTickCount = 9
        Points1.Chart.Axes.Left.MinorTickCount = 9
        Points1.Chart.Axes.Right.MinorTickCount = 9
        Points1.Chart.Axes.Top.MinorTickCount = 9

        ' The left and right axes start 16 percent along their length rather than at its start.
        Points1.Chart.Axes.Left.StartEndPositionUnits = Steema.TeeChart.PositionUnits.Percent
        Points1.Chart.Axes.Left.StartPosition = 16
        Points1.Chart.Axes.Right.StartEndPositionUnits = Steema.TeeChart.PositionUnits.Percent
        Points1.Chart.Axes.Right.StartPosition = 16

        Points1.Chart.Axes.Left.StartEndPositionUnits = Steema.TeeChart.PositionUnits.Percent
        Points1.Chart.Axes.Top.RelativePosition = 16

        ' All axes are set linear, undoing any logarithmic setting left behind by LogPlot.
        Points1.Chart.Axes.Bottom.Logarithmic = False
        Points1.Chart.Axes.Right.Logarithmic = False
        Points1.Chart.Axes.Left.Logarithmic = False
        Points1.Chart.Axes.Top.Logarithmic = False

        Points1.Chart.Axes.Bottom.Labels.OnAxis = True
        Points1.Chart.Axes.Left.Labels.OnAxis = True
        Points1.Chart.Axes.Right.Labels.OnAxis = True
        Points1.Chart.Axes.Top.Labels.OnAxis = True

        Points1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Points1.Chart.Axes.Left.MinorTicks.Visible = True
        Points1.Chart.Axes.Right.MinorTicks.Visible = True
        Points1.Chart.Axes.Top.MinorTicks.Visible = True

        ' Value style labels the axes with their numbers at the fixed steps set above.
        Points1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Value
        Points1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Value
        Points1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Value
        Points1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Value

        Points1.Chart.Axes.Right.AutomaticMaximum = False
        Points1.Chart.Axes.Bottom.AutomaticMaximum = False
        Points1.Chart.Axes.Left.AutomaticMaximum = False
        Points1.Chart.Axes.Top.AutomaticMaximum = False

        Points1.Chart.Axes.Right.AutomaticMinimum = False
        Points1.Chart.Axes.Bottom.AutomaticMinimum = False
        Points1.Chart.Axes.Left.AutomaticMinimum = False
        Points1.Chart.Axes.Top.AutomaticMinimum = False

        Points1.Chart.Axes.Bottom.Maximum = mxx
        Points1.Chart.Axes.Bottom.Minimum = mnx
        Points1.Chart.Axes.Top.Maximum = mxx
        Points1.Chart.Axes.Top.Minimum = mnx

        Points1.Chart.Axes.Left.Maximum = mxy
        Points1.Chart.Axes.Left.Minimum = mny
        Points1.Chart.Axes.Right.Maximum = mxy
        Points1.Chart.Axes.Right.Minimum = mny

        Points1.Chart.Axes.Bottom.MaximumOffset = 0
        Points1.Chart.Axes.Bottom.MinimumOffset = 0

        Points1.Chart.Axes.Top.MaximumOffset = 0
        Points1.Chart.Axes.Top.MinimumOffset = 0

        Points1.Chart.Axes.Left.MaximumOffset = 0
        Points1.Chart.Axes.Left.MinimumOffset = 0

        Points1.Chart.Axes.Right.MaximumOffset = 0
        Points1.Chart.Axes.Right.MinimumOffset = 0

        ' At most one decimal place is shown, so 50 shows as "50" and 12.34 as "12.3".
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "0.#"
        Points1.Chart.Axes.Left.Labels.ValueFormat = "0.#"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "0.#"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "0.#"

        Points1.Chart.Axes.Bottom.Scroll(3, False)

        ' Same refill as in LogPlot: insertion order is kept so the series index matches the ep
        ' and ec index.
        Points1.Clear()
        Points1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Points1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        For ay = 0 To nog - 1
            ConvertSymbol(ay)
            Points1.Add(mx(ay), myv(ay), "", ec(ay))
        Next

        ay = Points1.Count
        ' The placeholder point at (33,33) lies inside the fixed 0 to 250 and 0 to 20000 range.
        If nog = 0 Then Points1.Add(33, 33, "", System.Drawing.Color.Transparent)

        PlotTitle()
booboo:
    End Sub
#End Region

#End Region


#Region "Peripheral stuff"

    Public Sub ConvPix(ByVal XCoord As Single, ByVal XPix As Single)

    End Sub

    ''' <summary>
    ''' Called for each point as it is drawn; e.ValueIndex is the point's series index and is used
    ''' directly as an index into ep.
    ''' </summary>
    Public Sub Points1_GetPointerStyle(ByVal series As Object, ByVal e As Steema.TeeChart.Styles.GetPointerStyleEventArgs)
        On Error GoTo booboo
        Dim a_ As Long, _
        b_ As Long
        a_ = 33 : b_ = 44
        ' Indexes below zero or above nog, and codes outside 33 to 44, leave the default marker;
        ' an index equal to nog passes, which covers the placeholder point added when nog is 0.
        If e.ValueIndex < 0 Or e.ValueIndex > nog Or ep(e.ValueIndex) < a_ _
        Or ep(e.ValueIndex) > b_ Then GoTo booboo

        ' ep holds Singles, so only whole codes match; a value such as 35.5 passes the range check
        ' above but matches none of these and keeps the default marker. For example, ep(3) = 36
        ' gives point 3 a triangle.
        If ep(e.ValueIndex) = 33 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Circle
        If ep(e.ValueIndex) = 34 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Rectangle
        If ep(e.ValueIndex) = 35 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Diamond
        If ep(e.ValueIndex) = 36 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Triangle
        If ep(e.ValueIndex) = 37 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Cross
        If ep(e.ValueIndex) = 38 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Star
        ' Codes 39 and 40 give a circle, the same shape as code 33.
        If ep(e.ValueIndex) = 39 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Circle
        If ep(e.ValueIndex) = 40 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Circle
        If ep(e.ValueIndex) = 41 Then e.Style = Steema.TeeChart.Styles.PointerStyles.VertLine ' vert line
        If ep(e.ValueIndex) = 42 Then e.Style = Steema.TeeChart.Styles.PointerStyles.HorizLine ' horz line
        If ep(e.ValueIndex) = 43 Then e.Style = Steema.TeeChart.Styles.PointerStyles.XWing
        If ep(e.ValueIndex) = 44 Then e.Style = Steema.TeeChart.Styles.PointerStyles.Pentagon

' Reached when the guard fails, and also when reading ep raises an error, for example an index
' past the end of ep.
booboo:
    End Sub

#End Region

End Class
