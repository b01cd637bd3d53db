' Draws an XY scatter plot on a TeeChart form from parallel X, Y and colour arrays, with optional
' line overlays. PlotXY sets up all four axes and adds one coloured point per entry, taking fixed
' bounds from the Xmin3..Ymax3 extents or letting the chart pick them, depending on scaleset.
' PlotXYLine joins consecutive data points with DrawLine3 segments. PlotTemplate draws the
' segments stored in gx1/gy1/gx2/gy2 with DrawLine5, but only when patt is "XY Plot". The caller
' must fill ArraySize, Xval, Yval, GColor and the template arrays before calling these methods.
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles

Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

#Region " Arrays"
    ''' <summary>
    ''' Filled by GetColors at indices 1 to ArraySize, with slot 0 left unused.
    ''' </summary>
    Private PointColors() As Long
    ''' <summary>
    ''' Per-point colours read by PlotXY at the same 0-based index as Xval and Yval.
    ''' </summary>
    Private GColor() As System.Drawing.Color
    Private patt As String
    Private ArraySize As Long
    Dim Xval(), Yval() As Double
    Private CBGColor As System.Drawing.Color
    ''' <summary>
    ''' Endpoints of the template segments, read at indices 1 to LineCount.
    ''' </summary>
    Private gx1(), gx2(), gy1(), gy2() As Single
    Private LineCount As Integer
    ''' <summary>
    ''' Data extents that become the fixed axis bounds when scaleset is False.
    ''' </summary>
    Private Xmin3, Xmax3, Ymin3, Ymax3 As Single
    ''' <summary>
    ''' False means PlotXY applies Xmin3..Ymax3 as fixed bounds; True means the chart scales itself
    ''' and PlotXY reads the bounds back afterwards.
    ''' </summary>
    Private scaleset As Boolean
    ''' <summary>
    ''' Current axis bounds: Xac/Xbc are the X minimum and maximum, Yac/Ybc the Y minimum and
    ''' maximum.
    ''' </summary>
    Private Xac, Xbc, Yac, Ybc As Single
    Private YShowSubTics As Boolean
#End Region


    ''' <summary>
    ''' Grows PointColors one slot at a time and fills each slot with the ColSet1 entry picked by
    ''' Color(x).
    ''' </summary>
    Public Sub GetColors()
        ' On any error the loop stops without a message, and the slots already filled stay in
        ' place.
        On Error GoTo GetColorsError
        For x = 1 To ArraySize
            ReDim Preserve PointColors(x)
            ' Codes outside 1 to 14 are first replaced by 5, so for example a code of 0 or 20 gets
            ' ColSet1(5).
            If Color(x) < 1 Or Color(x) > 14 Then Color(x) = 5
            If Color(x) = 1 Then PointColors(x) = ColSet1(1)
            If Color(x) = 2 Then PointColors(x) = ColSet1(2)
            If Color(x) = 3 Then PointColors(x) = ColSet1(3)
            If Color(x) = 4 Then PointColors(x) = ColSet1(4)
            If Color(x) = 5 Then PointColors(x) = ColSet1(5)
            If Color(x) = 6 Then PointColors(x) = ColSet1(6)
            If Color(x) = 7 Then PointColors(x) = ColSet1(7)
            If Color(x) = 8 Then PointColors(x) = ColSet1(8)
            If Color(x) = 9 Then PointColors(x) = ColSet1(9)
            If Color(x) = 10 Then PointColors(x) = ColSet1(10)
            If Color(x) = 11 Then PointColors(x) = ColSet1(11)
            If Color(x) = 12 Then PointColors(x) = ColSet1(12)
            If Color(x) = 13 Then PointColors(x) = ColSet1(13)
            If Color(x) = 14 Then PointColors(x) = ColSet1(14)
            If Color(x) = 15 Then PointColors(x) = ColSet1(15)

        Next x
GetColorsError:

    End Sub
    Private Sub XYGraph1_MaximumSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MaximumSizeChanged
    End Sub

    Private Sub XYGraph1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
    End Sub

    ''' <summary>
    ''' Rebuilds the DrawLine5 template overlay from the stored segment endpoints.
    ''' </summary>
    Public Sub PlotTemplate()
        On Error GoTo PlotTemplateError
        Dim Sx1, Sy1, Sx2, Sy2 As Single
        DrawLine5.Pen.Color = CBGColor
        DrawLine5.Pen.Width = 1
        DrawLine5.Active = True
        DrawLine5.EnableSelect = False
        ' The old lines are cleared before the patt check, so any other pattern leaves the
        ' template overlay empty.
        DrawLine5.Lines.Clear()
        DrawLine5.Pen.Style = System.Drawing.Drawing2D.DashStyle.Solid
        If patt <> "XY Plot" Then Exit Sub

        Dim ThisLine() As Steema.TeeChart.Tools.DrawLineItem
        Dim count As Integer
        ' LineCount of 3 creates three segments from entries 1 to 3 of each endpoint array.
        For count = 1 To LineCount
            ReDim Preserve ThisLine(count)
            Sx1 = gx1(count) : Sy1 = gy1(count) : Sx2 = gx2(count) : Sy2 = gy2(count)

            Dim Sx11, Sy11, Sx22, Sy22 As Double
            ' The Single endpoints are widened to Double because PointDouble takes Double
            ' coordinates.
            Sx11 = Sx1 : Sy11 = Sy1 : Sx22 = Sx2 : Sy22 = Sy2
            ThisLine(count) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine5)
            ThisLine(count).StartPos = New Steema.TeeChart.Drawing.PointDouble(Sx11, Sy11)
            ThisLine(count).EndPos = New Steema.TeeChart.Drawing.PointDouble(Sx22, Sy22)
            ' Turns off interactive line drawing on the tool, so only these coded segments appear.
            DrawLine5.EnableDraw = False

        Next
        Exit Sub
PlotTemplateError:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Template Error")
    End Sub
    ' ########################################################################################
    ' ################        Plot XY data to screen                   #######################
    ' ########################################################################################
    Public Sub PlotXY()
        ' Errors skip straight to the end of the method without a message, so the chart may be
        ' left partly set up and not redrawn.
        On Error GoTo PlotXYError
        Dim JustChanged As Boolean
        JustChanged = True
        Dim ij As Long
        ' In fixed mode the data extents become the axis bounds before the axes are configured.
        If scaleset = False Then
            Ybc = Ymax3
            Yac = Ymin3
            Xbc = Xmax3
            Xac = Xmin3
        ElseIf scaleset = True Then
        End If
        ' Zero offsets keep the axes from adding padding beyond the chosen bounds.
        Points1.Chart.Axes.Bottom.MaximumOffset = 0
        Points1.Chart.Axes.Bottom.MinimumOffset = 0
        Points1.Chart.Axes.Top.MaximumOffset = 0
        Points1.Chart.Axes.Top.MinimumOffset = 0
        Points1.Chart.Axes.Left.MaximumOffset = 0
        Points1.Chart.Axes.Left.MinimumOffset = 0
        Points1.Chart.Axes.Right.MaximumOffset = 0
        Points1.Chart.Axes.Right.MinimumOffset = 0


        Points1.Chart.Axes.Bottom.Logarithmic = False
        Points1.Chart.Axes.Right.Logarithmic = False
        Points1.Chart.Axes.Left.Logarithmic = False
        Points1.Chart.Axes.Top.Logarithmic = False

        Points1.Chart.Axes.Bottom.Labels.OnAxis = True
        Points1.Chart.Axes.Left.Labels.OnAxis = True
        Points1.Chart.Axes.Right.Labels.OnAxis = True
        Points1.Chart.Axes.Top.Labels.OnAxis = True

        Points1.Chart.Axes.Bottom.MinorTicks.Visible = YShowSubTics
        Points1.Chart.Axes.Left.MinorTicks.Visible = YShowSubTics
        Points1.Chart.Axes.Right.MinorTicks.Visible = YShowSubTics
        Points1.Chart.Axes.Top.MinorTicks.Visible = YShowSubTics

        ' Nine minor ticks split each major interval into ten parts; they show only when
        ' YShowSubTics is set.
        Points1.Chart.Axes.Bottom.MinorTickCount = 9
        Points1.Chart.Axes.Left.MinorTickCount = 9
        Points1.Chart.Axes.Right.MinorTickCount = 9
        Points1.Chart.Axes.Top.MinorTickCount = 9
        Points1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto

        ' Automatic scaling is switched off before the fixed Maximum and Minimum values are
        ' assigned, so the chart keeps these bounds.
        If scaleset = False Then
            Points1.Chart.Axes.Right.AutomaticMaximum = False
            Points1.Chart.Axes.Bottom.AutomaticMaximum = False
            Points1.Chart.Axes.Left.AutomaticMaximum = False
            Points1.Chart.Axes.Top.AutomaticMaximum = False

            Points1.Chart.Axes.Right.AutomaticMinimum = False
            Points1.Chart.Axes.Bottom.AutomaticMinimum = False
            Points1.Chart.Axes.Left.AutomaticMinimum = False
            Points1.Chart.Axes.Top.AutomaticMinimum = False


            Points1.Chart.Axes.Bottom.Maximum = Xbc
            Points1.Chart.Axes.Bottom.Minimum = Xac

            Points1.Chart.Axes.Top.Maximum = Xbc
            Points1.Chart.Axes.Top.Minimum = Xac

            Points1.Chart.Axes.Left.Maximum = Ybc
            Points1.Chart.Axes.Left.Minimum = Yac
            Points1.Chart.Axes.Right.Maximum = Ybc
            Points1.Chart.Axes.Right.Minimum = Yac

            Points1.GetVertAxis.SetMinMax(Yac, Ybc)
            Points1.GetHorizAxis.SetMinMax(Xac, Xbc)

            ' Ten major divisions per axis: X bounds 0 to 50 give an increment of 5.
            Points1.Chart.Axes.Bottom.Increment = (Xbc - Xac) / 10
            Points1.Chart.Axes.Left.Increment = (Ybc - Yac) / 10
            Points1.Chart.Axes.Right.Increment = (Ybc - Yac) / 10
            Points1.Chart.Axes.Top.Increment = (Xbc - Xac) / 10
        ElseIf scaleset = True Then
            Points1.Chart.Axes.Bottom.AutomaticMaximum = True
            Points1.Chart.Axes.Right.AutomaticMaximum = True
            Points1.Chart.Axes.Left.AutomaticMaximum = True
            Points1.Chart.Axes.Top.AutomaticMaximum = True

            Points1.Chart.Axes.Right.AutomaticMinimum = True
            Points1.Chart.Axes.Bottom.AutomaticMinimum = True
            Points1.Chart.Axes.Left.AutomaticMinimum = True
            Points1.Chart.Axes.Top.AutomaticMinimum = True
        End If
        Points1.Chart.Axes.Bottom.MaximumOffset = 0
        Points1.Chart.Axes.Bottom.MinimumOffset = 0
        Points1.Chart.Axes.Top.MaximumOffset = 0
        Points1.Chart.Axes.Top.MinimumOffset = 0
        Points1.Chart.Axes.Left.MaximumOffset = 0
        Points1.Chart.Axes.Left.MinimumOffset = 0
        Points1.Chart.Axes.Right.MaximumOffset = 0
        Points1.Chart.Axes.Right.MinimumOffset = 0
        ' Removes the previous points; order None keeps the points in the order they are added
        ' instead of sorting them by X.
        Points1.Clear()
        Points1.XValues.Order = Styles.ValueListOrder.None
        Points1.YValues.Order = ValueListOrder.None
        Dim index As Integer
        For ij = 0 To ArraySize - 1

            index = ij
            ' ConvertSymbol gets a copy of the loop index, and any change it makes is written back
            ' to ij before the point is added.
            ConvertSymbol(index)
            ij = index
            Points1.Add(Xval(ij), Yval(ij), "", GColor(ij))
        Next
        ' With no data, a single transparent point is added so the series still has a value.
        If ArraySize = 0 Then
            Points1.Add(33, 33, "", System.Drawing.Color.Transparent)
        End If

        If scaleset = True Then
            ' In automatic mode the bounds the chart chose are read back into Xac..Ybc, so later
            ' code sees the range actually shown.
            Xbc = Points1.Chart.Axes.Bottom.Maximum
            Xac = Points1.Chart.Axes.Bottom.Minimum
            Ybc = Points1.Chart.Axes.Left.Maximum
            Yac = Points1.Chart.Axes.Left.Minimum

            ' Increments come from the data span the axis reports, again split into ten divisions.
            Points1.Chart.Axes.Top.Increment = (Points1.Chart.Axes.Bottom.MaxXValue - Points1.Chart.Axes.Bottom.MinXValue) / 10
            Points1.Chart.Axes.Bottom.Increment = (Points1.Chart.Axes.Bottom.MaxXValue - Points1.Chart.Axes.Bottom.MinXValue) / 10
            Points1.Chart.Axes.Left.Increment = (Points1.Chart.Axes.Left.MaxYValue - Points1.Chart.Axes.Left.MinYValue) / 10
            Points1.Chart.Axes.Right.Increment = (Points1.Chart.Axes.Left.MaxYValue - Points1.Chart.Axes.Left.MinYValue) / 10
        End If
        ' Forces a redraw so the new axes and points appear at once.
        Me.TChart1.Draw()
PlotXYError:


    End Sub
    ''' <summary>
    ''' Joins consecutive data points with DrawLine3 segments; errors end the method without a
    ''' message.
    ''' </summary>
    Public Sub PlotXYLine()
        On Error GoTo PlotXYLineError
        Dim Sx1, Sy1, Sx2, Sy2 As Single
        Dim counter As Integer = 0
        DrawLine3.Pen.Color = CBGColor
        DrawLine3.Pen.Width = 1
        DrawLine3.Active = True
        DrawLine3.EnableSelect = False
        ' Old segments are cleared first, so with fewer than two points the overlay ends up empty.
        DrawLine3.Lines.Clear()

        Dim ThisLine() As Steema.TeeChart.Tools.DrawLineItem
        Dim count As Integer
        ' Builds ArraySize minus 1 segments: 4 points give segments 0-1, 1-2 and 2-3, with counter
        ' running from 1 to 3.
        For count = 0 To ArraySize - 2

            counter = counter + 1
            ReDim Preserve ThisLine(counter)
            ' Each coordinate passes through a Single variable before the Double copies used for
            ' PointDouble.
            Sx1 = Xval(count) : Sy1 = Yval(count) : Sx2 = Xval(count + 1) : Sy2 = Yval(count + 1)

            Dim Sx11, Sy11, Sx22, Sy22 As Double
            Sx11 = Sx1 : Sy11 = Sy1 : Sx22 = Sx2 : Sy22 = Sy2
            ThisLine(counter) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine3)
            ThisLine(counter).StartPos = New Steema.TeeChart.Drawing.PointDouble(Sx11, Sy11)
            ThisLine(counter).EndPos = New Steema.TeeChart.Drawing.PointDouble(Sx22, Sy22)
            DrawLine3.EnableDraw = False

        Next
PlotXYLineError:

    End Sub
End Class
