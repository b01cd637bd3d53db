' Stand-in for the outside chart control Steema.TeeChart, which no package registry serves here.
' It is a plain re-write of only the members this program calls, not the vendor's library.
' This file: the series (points, line, bar, pie), their values, pointers and marks.
Imports GDI = System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports Steema.TeeChart.Drawing

Namespace Steema.TeeChart.Styles

    Public Enum ArrowHeadDirection
        FromPoint
        Right
        Top
    End Enum

    Public Enum ArrowHeadStyles
        None
        Line
    End Enum

    Public Enum BarStyles
        Rectangle
    End Enum

    Public Enum HorizontalAxis
        Bottom
        Both
    End Enum

    Public Enum VerticalAxis
        Left
        Both
    End Enum

    Public Enum MarksStyles
        Label
        Legend
    End Enum

    Public Enum MultiBars
        None
        Stacked
    End Enum

    Public Enum MultiPies
        Automatic
    End Enum

    Public Enum PieOtherStyles
        None
    End Enum

    Public Enum PointerSizeUnits
        Pixels
    End Enum

    Public Enum PointerStyles
        Rectangle
        Circle
        Triangle
        DownTriangle
        Cross
        DiagCross
        Star
        Diamond
        Hexagon
        HorizLine
        LeftTriangle
        [Nothing]
        Pentagon
        RightTriangle
        VertLine
        XWing
    End Enum

    Public Enum ValueListOrder
        None
        Ascending
    End Enum

    Public Class GetPointerStyleEventArgs
        Inherits EventArgs
        Public Property Style As PointerStyles
        Public Property ValueIndex As Integer
    End Class

    Public Class GetSeriesMarkEventArgs
        Inherits EventArgs
        Public Property MarkText As String
        Public Property ValueIndex As Integer
    End Class

    Public Class ValueList
        Friend ReadOnly Data As New List(Of Double)

        Public Property DataMember As String = ""
        Public Property Order As ValueListOrder

        Default Public ReadOnly Property Item(index As Integer) As Double
            Get
                Return Data(index)
            End Get
        End Property
    End Class

    Public Class ColorList
        Inherits List(Of GDI.Color)
    End Class

    ' One point of a series, as returned by the series' Item.
    Public Class SeriesPoint
        Private ReadOnly owner As Series
        Private ReadOnly index As Integer

        Friend Sub New(owner As Series, index As Integer)
            Me.owner = owner
            Me.index = index
        End Sub

        Public Property Color As GDI.Color
            Get
                Return owner.PointColor(index)
            End Get
            Set(value As GDI.Color)
                owner.PointColors(index) = value
                owner.Repaint()
            End Set
        End Property
    End Class

    Public Class SeriesLegend
        Public Property Visible As Boolean = True
    End Class

    Public Class SeriesMarksSymbol
        Inherits Shape
    End Class

    Public Class SeriesMarks
        Inherits TextShape

        Friend Sub New(owner As Series)
            Series = owner
            Visible = False
            Brush.Color = GDI.Color.LightYellow
            Pen.Color = GDI.Color.Gray
            Arrow.Color = GDI.Color.Gray
        End Sub

        Public Property Arrow As New ChartPen
        Public Property Clip As Boolean
        Public ReadOnly Property Series As Series
        Public Property Style As MarksStyles
        Public Property Symbol As New SeriesMarksSymbol

        Public ReadOnly Property Shape As TextShape
            Get
                Return Me
            End Get
        End Property
    End Class

    Public Class SeriesPointer
        Public Property Brush As New ChartBrush
        Public Property Dark3D As Boolean
        Public Property Draw3D As Boolean
        Public Property HorizSize As Integer = 4
        Public Property Pen As New ChartPen
        Public Property SizeDouble As Double
        Public Property SizeUnits As PointerSizeUnits
        Public Property Style As PointerStyles
        Public Property VertSize As Integer = 4
        Public Property Visible As Boolean = True

        ' Draws one pointer of half-width hs and half-height vs centred on (x, y).
        Friend Sub DrawPointer(g As GDI.Graphics, x As Single, y As Single, style As PointerStyles,
                               color As GDI.Color, hs As Integer, vs As Integer)
            If style = PointerStyles.Nothing OrElse color.A = 0 Then Return
            Dim pts As GDI.PointF() = Nothing
            Dim lines As New List(Of GDI.PointF)
            Select Case style
                Case PointerStyles.Rectangle
                    pts = {New GDI.PointF(x - hs, y - vs), New GDI.PointF(x + hs, y - vs), New GDI.PointF(x + hs, y + vs), New GDI.PointF(x - hs, y + vs)}
                Case PointerStyles.Circle
                    pts = Polygon(x, y, hs, vs, 24, 0, 1)
                Case PointerStyles.Triangle
                    pts = {New GDI.PointF(x, y - vs), New GDI.PointF(x + hs, y + vs), New GDI.PointF(x - hs, y + vs)}
                Case PointerStyles.DownTriangle
                    pts = {New GDI.PointF(x, y + vs), New GDI.PointF(x + hs, y - vs), New GDI.PointF(x - hs, y - vs)}
                Case PointerStyles.LeftTriangle
                    pts = {New GDI.PointF(x - hs, y), New GDI.PointF(x + hs, y - vs), New GDI.PointF(x + hs, y + vs)}
                Case PointerStyles.RightTriangle
                    pts = {New GDI.PointF(x + hs, y), New GDI.PointF(x - hs, y - vs), New GDI.PointF(x - hs, y + vs)}
                Case PointerStyles.Diamond
                    pts = Polygon(x, y, hs, vs, 4, -90, 1)
                Case PointerStyles.Star
                    pts = Polygon(x, y, hs, vs, 10, -90, 0.45)
                Case PointerStyles.Hexagon
                    pts = Polygon(x, y, hs, vs, 6, 0, 1)
                Case PointerStyles.Pentagon
                    pts = Polygon(x, y, hs, vs, 5, -90, 1)
                Case PointerStyles.Cross, PointerStyles.XWing, PointerStyles.HorizLine, PointerStyles.VertLine, PointerStyles.DiagCross
                    If style <> PointerStyles.VertLine AndAlso style <> PointerStyles.DiagCross Then
                        lines.AddRange({New GDI.PointF(x - hs, y), New GDI.PointF(x + hs, y)})
                    End If
                    If style = PointerStyles.Cross OrElse style = PointerStyles.XWing OrElse style = PointerStyles.VertLine Then
                        lines.AddRange({New GDI.PointF(x, y - vs), New GDI.PointF(x, y + vs)})
                    End If
                    If style = PointerStyles.DiagCross OrElse style = PointerStyles.XWing Then
                        lines.AddRange({New GDI.PointF(x - hs, y - vs), New GDI.PointF(x + hs, y + vs),
                                        New GDI.PointF(x - hs, y + vs), New GDI.PointF(x + hs, y - vs)})
                    End If
            End Select
            If pts IsNot Nothing Then
                If Brush.Visible Then
                    Using b = Brush.MakeBrush(color)
                        g.FillPolygon(b, pts)
                    End Using
                End If
                If Pen.Visible Then
                    Using p = Pen.MakePen()
                        g.DrawPolygon(p, pts)
                    End Using
                End If
            Else
                Using p As New GDI.Pen(color, Math.Max(1, Pen.Width))
                    For i As Integer = 0 To lines.Count - 2 Step 2
                        g.DrawLine(p, lines(i), lines(i + 1))
                    Next
                End Using
            End If
        End Sub

        ' Points on an ellipse; with inner < 1 every second point is pulled in (a star).
        Private Shared Function Polygon(x As Single, y As Single, hs As Integer, vs As Integer, n As Integer,
                                        startDegrees As Double, inner As Double) As GDI.PointF()
            Dim pts(n - 1) As GDI.PointF
            For i As Integer = 0 To n - 1
                Dim a As Double = (startDegrees + i * 360.0 / n) * Math.PI / 180
                Dim f As Double = If(i Mod 2 = 1, inner, 1)
                pts(i) = New GDI.PointF(CSng(x + hs * f * Math.Cos(a)), CSng(y + vs * f * Math.Sin(a)))
            Next
            Return pts
        End Function
    End Class

    Public Class Callout
        Inherits SeriesPointer

        Public Property Arrow As New ChartPen
        Public Property ArrowHead As ArrowHeadStyles
        Public Property ArrowHeadDirection As ArrowHeadDirection
        Public Property ArrowHeadSize As Integer = 8
        Public Property Distance As Integer
    End Class

    Public Class TFrame
        Inherits ChartPen
        Public Property Circled As Boolean
        Public Property FrameElementPercents As Double()
        Public Property OuterBand As New ChartBrush
    End Class

    Public Class PieMarks
        Public Property LegSize As Integer
        Public Property VertCenter As Boolean
    End Class

    Public Class PieOtherSlice
        Public Property Color As GDI.Color
        Public Property Style As PieOtherStyles
        Public Property Text As String = ""
        Public Property Value As Double
    End Class

    ' A series: its values, labels and colours, how it maps to the axes, and its marks.
    Public Class Series
        Inherits System.ComponentModel.Component

        ' Bumped by every change of any series' values, so cached axis ranges and layouts renew.
        Friend Shared DataVersion As Integer
        Friend Shared ReadOnly Palette As GDI.Color() = {
            GDI.Color.FromArgb(68, 102, 163), GDI.Color.FromArgb(243, 156, 53), GDI.Color.FromArgb(241, 76, 20),
            GDI.Color.FromArgb(78, 151, 168), GDI.Color.FromArgb(43, 64, 107), GDI.Color.FromArgb(29, 123, 99),
            GDI.Color.FromArgb(179, 8, 14), GDI.Color.FromArgb(255, 204, 0), GDI.Color.FromArgb(102, 51, 153),
            GDI.Color.FromArgb(128, 128, 128)}

        Private owner As Chart
        Private isActive As Boolean = True
        Private horiz As HorizontalAxis
        Private vert As VerticalAxis
        Private func As Functions.[Function]
        Private functionSourceVersion As Integer = -1
        Friend Version As Integer
        Friend ReadOnly LabelsList As New List(Of String)
        Friend ReadOnly PointColors As New ColorList

        Public Event Click(sender As Object, e As MouseEventArgs)
        Public Event DblClick(sender As Object, e As MouseEventArgs)
        Public Event GetSeriesMark(series As Series, e As GetSeriesMarkEventArgs)

        Public Sub New()
            XValues.Order = ValueListOrder.Ascending
            Marks = New SeriesMarks(Me)
        End Sub

        Public Property Color As GDI.Color
        Public Property ColorEach As Boolean
        Public Property ColorMember As String = ""
        Public Property DataSource As Object
        Public Property LabelMember As String = ""
        Public ReadOnly Property Legend As New SeriesLegend
        Public ReadOnly Property Marks As SeriesMarks
        Public Property PercentFormat As String = "##0.## %"
        Public Property Title As String = ""
        Public Property TreatNaNAsNull As Boolean
        Public Property TreatNulls As Boolean
        Public Property ValueFormat As String = "#,##0.###"
        Public ReadOnly Property XValues As New ValueList
        Public ReadOnly Property YValues As New ValueList
        Public Property ZOrder As Integer

        Public ReadOnly Property Chart As Chart
            Get
                Return owner
            End Get
        End Property

        Public Property Active As Boolean
            Get
                Return isActive
            End Get
            Set(value As Boolean)
                isActive = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Active
            End Get
            Set(value As Boolean)
                Active = value
            End Set
        End Property

        Public Property HorizAxis As HorizontalAxis
            Get
                Return horiz
            End Get
            Set(value As HorizontalAxis)
                horiz = value
                Changed()
            End Set
        End Property

        Public Property VertAxis As VerticalAxis
            Get
                Return vert
            End Get
            Set(value As VerticalAxis)
                vert = value
                Changed()
            End Set
        End Property

        ' Colours from the designer's resources come as Nothing here; then nothing changes.
        Public Property Colors As ColorList
            Get
                Return PointColors
            End Get
            Set(value As ColorList)
                If value Is Nothing OrElse value Is PointColors Then Return
                For i As Integer = 0 To Count - 1
                    PointColors(i) = If(i < value.Count, value(i), GDI.Color.Empty)
                Next
                Repaint()
            End Set
        End Property

        Public Property [Function] As Functions.[Function]
            Get
                Return func
            End Get
            Set(value As Functions.[Function])
                func = value
                functionSourceVersion = -1
                If value IsNot Nothing Then value.Series = Me
                Repaint()
            End Set
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return XValues.Data.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As SeriesPoint
            Get
                If index < 0 OrElse index >= Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Return New SeriesPoint(Me, index)
            End Get
        End Property

        Public ReadOnly Property GetHorizAxis As Axis
            Get
                Return owner.Axes.Bottom
            End Get
        End Property

        Public ReadOnly Property GetVertAxis As Axis
            Get
                Return owner.Axes.Left
            End Get
        End Property

        Public Function Add(y As Double) As Integer
            Return Add(Count, y, "", GDI.Color.Empty)
        End Function

        Public Function Add(x As Double, y As Double, text As String) As Integer
            Return Add(x, y, text, GDI.Color.Empty)
        End Function

        ' Adds a point; with ascending X order it goes in its sorted place. Returns its index.
        Public Function Add(x As Double, y As Double, text As String, color As GDI.Color) As Integer
            Dim i As Integer = Count
            If XValues.Order = ValueListOrder.Ascending Then
                While i > 0 AndAlso XValues.Data(i - 1) > x
                    i -= 1
                End While
            End If
            XValues.Data.Insert(i, x)
            YValues.Data.Insert(i, y)
            LabelsList.Insert(i, If(text, ""))
            PointColors.Insert(i, color)
            Changed()
            Return i
        End Function

        Public Sub Clear()
            XValues.Data.Clear()
            YValues.Data.Clear()
            LabelsList.Clear()
            PointColors.Clear()
            Changed()
        End Sub

        Public Function CalcXPos(index As Integer) As Integer
            Return CalcXPosValue(XValues(index))
        End Function

        Public Overridable Function CalcYPos(index As Integer) As Integer
            Return CalcYPosValue(YValues(index))
        End Function

        Public Function CalcXPosValue(value As Double) As Integer
            Return GetHorizAxis.ToPixel(value)
        End Function

        Public Function CalcYPosValue(value As Double) As Integer
            Return GetVertAxis.ToPixel(value)
        End Function

        Public Function XScreenToValue(screenPos As Integer) As Double
            Return GetHorizAxis.ToValue(screenPos)
        End Function

        Public Function YScreenToValue(screenPos As Integer) As Double
            Return GetVertAxis.ToValue(screenPos)
        End Function

        Friend Sub Attach(chart As Chart, index As Integer)
            owner = chart
            If Color.IsEmpty Then Color = Palette(index Mod Palette.Length)
        End Sub

        Friend Sub Repaint()
            If owner IsNot Nothing Then owner.Invalidate()
        End Sub

        Friend Sub Changed()
            Version += 1
            DataVersion += 1
            Repaint()
        End Sub

        ' Whether the series stands on the axes (a circular series does not).
        Friend Overridable ReadOnly Property UsesAxes As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Function UsesAxis(a As Axis) As Boolean
            If Not UsesAxes Then Return False
            Select Case a.Kind
                Case AxisKind.Bottom, AxisKind.Left : Return True
                Case AxisKind.Top : Return HorizAxis = HorizontalAxis.Both
                Case AxisKind.Right : Return VertAxis = VerticalAxis.Both
            End Select
            Return False
        End Function

        Friend Function IsNull(i As Integer) As Boolean
            If Double.IsNaN(XValues.Data(i)) OrElse Double.IsNaN(YValues.Data(i)) Then Return True
            ' A value of 0 or less has no place on a logarithmic axis: the point is not drawn.
            Return owner IsNot Nothing AndAlso UsesAxes AndAlso ((XValues.Data(i) <= 0 AndAlso GetHorizAxis.Logarithmic) _
                OrElse (YValues.Data(i) <= 0 AndAlso GetVertAxis.Logarithmic))
        End Function

        Friend Function HasLabels() As Boolean
            Return LabelsList.Exists(Function(s) Not String.IsNullOrEmpty(s))
        End Function

        Friend Function PointColor(i As Integer) As GDI.Color
            Dim c As GDI.Color = PointColors(i)
            If Not c.IsEmpty Then Return c
            If ColorEach Then Return Palette(i Mod Palette.Length)
            Return Color
        End Function

        ' A point's label, or its value when it has none.
        Friend Function ValueText(i As Integer) As String
            If Not String.IsNullOrEmpty(LabelsList(i)) Then Return LabelsList(i)
            Try
                Return YValues(i).ToString(ValueFormat)
            Catch
                Return YValues(i).ToString()
            End Try
        End Function

        ' Widens lo..hi by the X (horizontal) or Y values.
        Friend Overridable Sub AddExtent(horizontal As Boolean, ByRef lo As Double, ByRef hi As Double)
            Dim data As List(Of Double) = If(horizontal, XValues.Data, YValues.Data)
            For i As Integer = 0 To data.Count - 1
                If IsNull(i) Then Continue For
                lo = Math.Min(lo, data(i))
                hi = Math.Max(hi, data(i))
            Next
        End Sub

        ' A series with a function (and another series as its source) is filled from the source.
        Friend Sub RefreshFunction()
            Dim source As Series = TryCast(DataSource, Series)
            If func Is Nothing OrElse source Is Nothing OrElse source.Version = functionSourceVersion Then Return
            functionSourceVersion = source.Version
            func.Refill()
        End Sub

        Friend Overridable Sub DrawSeries(g As GDI.Graphics)
        End Sub

        ' Index of the point under (x, y), or -1.
        Friend Overridable Function Clicked(x As Integer, y As Integer) As Integer
            Return -1
        End Function

        ' Raised by the chart when the user clicks this series.
        Friend Overridable Sub OnClicked(index As Integer, e As MouseEventArgs, onPointer As Boolean)
            Try
                RaiseEvent Click(Me, e)
                If e.Clicks >= 2 Then RaiseEvent DblClick(Me, e)
            Catch
            End Try
        End Sub

        ' Where point i's mark hangs: the point itself and the direction (radians) the mark goes.
        Friend Overridable Sub MarkAnchor(i As Integer, ByRef p As GDI.PointF, ByRef angle As Double)
            p = New GDI.PointF(GetHorizAxis.ToPixelD(XValues(i)), GetVertAxis.ToPixelD(YValues(i)))
            angle = -Math.PI / 2
        End Sub

        Friend Sub DrawMarks(g As GDI.Graphics)
            For i As Integer = 0 To Count - 1
                If IsNull(i) OrElse PointColor(i).A = 0 Then Continue For
                Dim e As New GetSeriesMarkEventArgs With {.ValueIndex = i, .MarkText = ValueText(i)}
                Try
                    RaiseEvent GetSeriesMark(Me, e)
                Catch
                End Try
                If String.IsNullOrEmpty(e.MarkText) Then Continue For
                Dim p As GDI.PointF, angle As Double
                MarkAnchor(i, p, angle)
                Dim size As GDI.SizeF = Gfx.Measure(g, e.MarkText, Marks.Font)
                Dim w As Single = size.Width + 4, h As Single = size.Height + 2
                Dim tip As New GDI.PointF(CSng(p.X + 12 * Math.Cos(angle)), CSng(p.Y + 12 * Math.Sin(angle)))
                Dim cx As Single = CSng(tip.X + Math.Cos(angle) * w / 2), cy As Single = CSng(tip.Y + Math.Sin(angle) * h / 2)
                If Marks.Arrow.Visible Then
                    Using pen = Marks.Arrow.MakePen()
                        g.DrawLine(pen, p, tip)
                    End Using
                End If
                Marks.DrawText(g, New GDI.Rectangle(CInt(cx - w / 2), CInt(cy - h / 2), CInt(w), CInt(h)), e.MarkText)
            Next
        End Sub
    End Class

    Public Class BaseLine
        Inherits Series
        Public ReadOnly Property LinePen As New ChartPen
    End Class

    ' Series drawn as pointers (and optionally lines between them).
    Public Class CustomPoint
        Inherits BaseLine

        Public Event GetPointerStyle(sender As CustomPoint, e As GetPointerStyleEventArgs)
        Public Event ClickPointer(sender As CustomPoint, valueIndex As Integer, x As Integer, y As Integer)

        Public ReadOnly Property Pointer As New SeriesPointer

        Friend Overridable ReadOnly Property Smooth As Boolean
            Get
                Return False
            End Get
        End Property

        Private Function PointAt(i As Integer) As GDI.PointF
            Return New GDI.PointF(CSng(GetHorizAxis.ToPixelD(XValues(i))), CSng(GetVertAxis.ToPixelD(YValues(i))))
        End Function

        ' Whether the line pen joins the points in order (a Points series never does).
        Protected Overridable ReadOnly Property JoinsPoints As Boolean
            Get
                Return True
            End Get
        End Property

        ' Whether a click on the joining line counts as a click on the series.
        Protected Overridable ReadOnly Property HitsLine As Boolean
            Get
                Return JoinsPoints
            End Get
        End Property

        Friend Overrides Sub DrawSeries(g As GDI.Graphics)
            If LinePen.Visible AndAlso Count > 1 AndAlso JoinsPoints Then
                Dim run As New List(Of GDI.PointF)
                For i As Integer = 0 To Count
                    If i < Count AndAlso Not IsNull(i) Then
                        run.Add(PointAt(i))
                        If Not Smooth AndAlso run.Count > 1 Then
                            Using p = LinePen.MakePen(If(ColorEach, PointColor(i), Color))
                                g.DrawLine(p, run(run.Count - 2), run(run.Count - 1))
                            End Using
                        End If
                    Else
                        If Smooth AndAlso run.Count > 1 Then
                            Using p = LinePen.MakePen(Color)
                                g.DrawCurve(p, run.ToArray())
                            End Using
                        End If
                        run.Clear()
                    End If
                Next
            End If
            If Pointer.Visible Then
                For i As Integer = 0 To Count - 1
                    If IsNull(i) Then Continue For
                    Dim e As New GetPointerStyleEventArgs With {.ValueIndex = i, .Style = Pointer.Style}
                    Try
                        RaiseEvent GetPointerStyle(Me, e)
                    Catch
                    End Try
                    Dim pt As GDI.PointF = PointAt(i)
                    Pointer.DrawPointer(g, pt.X, pt.Y, e.Style, PointColor(i), Pointer.HorizSize, Pointer.VertSize)
                Next
            End If
        End Sub

        Private lastHitPointer As Boolean

        Friend Overrides Function Clicked(x As Integer, y As Integer) As Integer
            lastHitPointer = False
            If Pointer.Visible Then
                For i As Integer = Count - 1 To 0 Step -1
                    If IsNull(i) OrElse PointColor(i).A = 0 Then Continue For
                    Dim pt As GDI.PointF = PointAt(i)
                    If Math.Abs(x - pt.X) <= Pointer.HorizSize + 2 AndAlso Math.Abs(y - pt.Y) <= Pointer.VertSize + 2 Then
                        lastHitPointer = True
                        Return i
                    End If
                Next
            End If
            If LinePen.Visible AndAlso HitsLine Then
                For i As Integer = 1 To Count - 1
                    If IsNull(i) OrElse IsNull(i - 1) Then Continue For
                    Dim a As GDI.PointF = PointAt(i - 1), b As GDI.PointF = PointAt(i)
                    If Geometry.SegmentDistance(x, y, a, b) <= 3 Then
                        Return If(Math.Abs(x - a.X) + Math.Abs(y - a.Y) <= Math.Abs(x - b.X) + Math.Abs(y - b.Y), i - 1, i)
                    End If
                Next
            End If
            Return -1
        End Function

        Friend Overrides Sub OnClicked(index As Integer, e As MouseEventArgs, onPointer As Boolean)
            MyBase.OnClicked(index, e, onPointer)
            If lastHitPointer Then
                Try
                    RaiseEvent ClickPointer(Me, index, e.X, e.Y)
                Catch
                End Try
            End If
        End Sub
    End Class

    Public Class Custom
        Inherits CustomPoint

        Public Property Brush As New ChartBrush
        Public Property ClickableLine As Boolean = True
        Public Property Smoothed As Boolean

        Protected Overrides ReadOnly Property HitsLine As Boolean
            Get
                Return ClickableLine AndAlso MyBase.HitsLine
            End Get
        End Property

        Friend Overrides ReadOnly Property Smooth As Boolean
            Get
                Return Smoothed
            End Get
        End Property
    End Class

    Public Class Line
        Inherits Custom

        Public Sub New()
            Pointer.Visible = False
            LinePen.Width = 2
        End Sub
    End Class

    Public Class Points
        Inherits CustomPoint

        Public Sub New()
            LinePen.Visible = False
        End Sub

        Protected Overrides ReadOnly Property JoinsPoints As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Public Class CustomBar
        Inherits Series

        ''' <summary>
        ''' These event args hold no values in this stub, so a GetBarStyle handler cannot tell which
        ''' bar is being drawn or change its shape. TeeChart's own GetBarStyleEventArgs carries the
        ''' bar's value index and a style the handler can set.
        ''' </summary>
        Public Class GetBarStyleEventArgs
            Inherits EventArgs
        End Class

        Public Event GetBarStyle(sender As CustomBar, e As GetBarStyleEventArgs)

        Private multi As MultiBars
        Private ReadOnly barRects As New List(Of GDI.RectangleF)

        Public Property BarStyle As BarStyles
        Public Property BarWidthPercent As Integer = 70
        Public Property Brush As New ChartBrush
        Public Property Pen As New ChartPen
        Public Property StackGroup As Integer

        Public Property MultiBar As MultiBars
            Get
                Return multi
            End Get
            Set(value As MultiBars)
                multi = value
                Changed()
            End Set
        End Property

        ' Sum of the values of the stacked bar series drawn before this one, at index i.
        Private Function StackBase(i As Integer) As Double
            If multi <> MultiBars.Stacked OrElse Chart Is Nothing Then Return 0
            Dim sum As Double = 0
            For Each s In Chart.SeriesList
                If s Is Me Then Exit For
                Dim b As CustomBar = TryCast(s, CustomBar)
                If b IsNot Nothing AndAlso b.Active AndAlso b.multi = MultiBars.Stacked AndAlso b.StackGroup = StackGroup _
                    AndAlso i < b.Count AndAlso Not b.IsNull(i) Then sum += b.YValues(i)
            Next
            Return sum
        End Function

        ' Stacked bars of different stack groups stand side by side: this series' slot and the slot count.
        Private Sub GroupSlot(ByRef slot As Integer, ByRef slots As Integer)
            Dim groups As New List(Of Integer)
            If multi = MultiBars.Stacked AndAlso Chart IsNot Nothing Then
                For Each s In Chart.SeriesList
                    Dim b As CustomBar = TryCast(s, CustomBar)
                    If b IsNot Nothing AndAlso b.Active AndAlso b.multi = MultiBars.Stacked AndAlso Not groups.Contains(b.StackGroup) Then groups.Add(b.StackGroup)
                Next
            End If
            slots = Math.Max(1, groups.Count)
            slot = Math.Max(0, groups.IndexOf(StackGroup))
        End Sub

        ' Smallest gap between neighbouring X values (1 when there is none).
        Private Function XSpacing() As Double
            Dim xs As New List(Of Double)(XValues.Data)
            xs.Sort()
            Dim best As Double = Double.MaxValue
            For i As Integer = 1 To xs.Count - 1
                If xs(i) > xs(i - 1) Then best = Math.Min(best, xs(i) - xs(i - 1))
            Next
            Return If(best = Double.MaxValue, 1, best)
        End Function

        Friend Overrides Sub AddExtent(horizontal As Boolean, ByRef lo As Double, ByRef hi As Double)
            If Count = 0 Then Return
            If horizontal Then
                Dim a As Double = Double.MaxValue, b As Double = Double.MinValue
                MyBase.AddExtent(True, a, b)
                If a > b Then Return
                Dim half As Double = XSpacing() / 2
                lo = Math.Min(lo, a - half)
                hi = Math.Max(hi, b + half)
            Else
                lo = Math.Min(lo, 0)
                hi = Math.Max(hi, 0)
                For i As Integer = 0 To Count - 1
                    If IsNull(i) Then Continue For
                    Dim top As Double = StackBase(i) + YValues(i)
                    lo = Math.Min(lo, top)
                    hi = Math.Max(hi, top)
                Next
            End If
        End Sub

        Public Overrides Function CalcYPos(index As Integer) As Integer
            Return CalcYPosValue(StackBase(index) + YValues(index))
        End Function

        Friend Overrides Sub DrawSeries(g As GDI.Graphics)
            barRects.Clear()
            Dim h As Axis = GetHorizAxis, v As Axis = GetVertAxis
            Dim w As Double = Math.Abs(h.ToPixelD(XSpacing()) - h.ToPixelD(0)) * BarWidthPercent / 100
            w = Math.Max(1, w)
            Dim slot, slots As Integer
            GroupSlot(slot, slots)
            Dim shift As Double = -w / 2 + (slot + 0.5) * w / slots
            w = Math.Max(1, w / slots)
            For i As Integer = 0 To Count - 1
                If IsNull(i) Then barRects.Add(GDI.RectangleF.Empty) : Continue For
                Dim baseValue As Double = StackBase(i)
                Dim x As Double = h.ToPixelD(XValues(i)) + shift
                Dim y0 As Double = v.ToPixelD(baseValue), y1 As Double = v.ToPixelD(baseValue + YValues(i))
                Dim r As New GDI.RectangleF(CSng(x - w / 2), CSng(Math.Min(y0, y1)), CSng(w), CSng(Math.Abs(y1 - y0)))
                barRects.Add(r)
                Try
                    RaiseEvent GetBarStyle(Me, New GetBarStyleEventArgs())
                Catch
                End Try
                Dim c As GDI.Color = PointColor(i)
                If c.A = 0 Then Continue For
                If Brush.Visible Then
                    Using b = Brush.MakeBrush(c)
                        g.FillRectangle(b, r)
                    End Using
                End If
                If Pen.Visible Then
                    Using p = Pen.MakePen()
                        g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                    End Using
                End If
            Next
        End Sub

        Friend Overrides Function Clicked(x As Integer, y As Integer) As Integer
            For i As Integer = barRects.Count - 1 To 0 Step -1
                If barRects(i).Contains(x, y) Then Return i
            Next
            Return -1
        End Function

        Friend Overrides Sub MarkAnchor(i As Integer, ByRef p As GDI.PointF, ByRef angle As Double)
            Dim r As GDI.RectangleF = If(i < barRects.Count, barRects(i), GDI.RectangleF.Empty)
            Dim x As Double = If(r.IsEmpty, GetHorizAxis.ToPixelD(XValues(i)), r.X + r.Width / 2)
            p = New GDI.PointF(CSng(x), CSng(GetVertAxis.ToPixelD(StackBase(i) + YValues(i))))
            angle = If(YValues(i) < 0, Math.PI / 2, -Math.PI / 2)
        End Sub
    End Class

    Public Class Bar
        Inherits CustomBar
    End Class

    Public Class Circular
        Inherits Series

        Friend Overrides ReadOnly Property UsesAxes As Boolean
            Get
                Return False
            End Get
        End Property

        Public Property Brush As New ChartBrush
        Public Property Circled As Boolean
    End Class

    Public Class Pie
        Inherits Circular

        Private center As GDI.PointF
        Private radius As Single
        Private ReadOnly startAngles As New List(Of Single)
        Private ReadOnly sweeps As New List(Of Single)

        Public Sub New()
            ColorEach = True
        End Sub

        Public Property ExplodeBiggest As Integer
        Public Property Frame As New TFrame
        Public ReadOnly Property MarksPie As New PieMarks
        Public Property MultiPie As MultiPies
        Public ReadOnly Property OtherSlice As New PieOtherSlice
        Public Property UniqueCustomRadius As Boolean

        Friend Overrides Sub DrawSeries(g As GDI.Graphics)
            Dim r As GDI.Rectangle = Chart.ChartRect
            radius = Math.Max(5, Math.Min(r.Width, r.Height) / 2.0F - If(Marks.Visible, 30, 6))
            center = New GDI.PointF(r.X + r.Width / 2.0F, r.Y + r.Height / 2.0F)
            startAngles.Clear()
            sweeps.Clear()
            Dim total As Double = 0, biggest As Integer = -1
            For i As Integer = 0 To Count - 1
                If IsNull(i) Then Continue For
                total += Math.Abs(YValues(i))
                If biggest < 0 OrElse Math.Abs(YValues(i)) > Math.Abs(YValues(biggest)) Then biggest = i
            Next
            Dim angle As Single = 0
            For i As Integer = 0 To Count - 1
                Dim sweep As Single = If(IsNull(i) OrElse total = 0, 0, CSng(Math.Abs(YValues(i)) / total * 360))
                startAngles.Add(angle)
                sweeps.Add(sweep)
                If sweep > 0 Then
                    Dim c As GDI.PointF = SliceCenter(i, If(i = biggest, ExplodeBiggest, 0))
                    Using b = Brush.MakeBrush(PointColor(i)), p As New GDI.Pen(GDI.Color.Black)
                        g.FillPie(b, c.X - radius, c.Y - radius, radius * 2, radius * 2, angle, sweep)
                        g.DrawPie(p, c.X - radius, c.Y - radius, radius * 2, radius * 2, angle, sweep)
                    End Using
                End If
                angle += sweep
            Next
        End Sub

        ' Centre of slice i, moved out along its middle by explode percent of the radius.
        Private Function SliceCenter(i As Integer, explode As Integer) As GDI.PointF
            If explode = 0 Then Return center
            Dim mid As Double = (startAngles(i) + sweeps(i) / 2) * Math.PI / 180
            Dim d As Double = radius * explode / 100
            Return New GDI.PointF(CSng(center.X + d * Math.Cos(mid)), CSng(center.Y + d * Math.Sin(mid)))
        End Function

        Friend Overrides Function Clicked(x As Integer, y As Integer) As Integer
            Dim dx As Double = x - center.X, dy As Double = y - center.Y
            If Math.Sqrt(dx * dx + dy * dy) > radius Then Return -1
            Dim a As Double = Math.Atan2(dy, dx) * 180 / Math.PI
            If a < 0 Then a += 360
            For i As Integer = 0 To sweeps.Count - 1
                If sweeps(i) > 0 AndAlso a >= startAngles(i) AndAlso a < startAngles(i) + sweeps(i) Then Return i
            Next
            Return -1
        End Function

        Friend Overrides Sub MarkAnchor(i As Integer, ByRef p As GDI.PointF, ByRef angle As Double)
            If i >= sweeps.Count Then p = center : angle = 0 : Return
            angle = (startAngles(i) + sweeps(i) / 2) * Math.PI / 180
            p = New GDI.PointF(CSng(center.X + radius * Math.Cos(angle)), CSng(center.Y + radius * Math.Sin(angle)))
        End Sub
    End Class

    Friend Module Geometry
        ' Distance from (x, y) to the segment a-b.
        Friend Function SegmentDistance(x As Double, y As Double, a As GDI.PointF, b As GDI.PointF) As Double
            Dim dx As Double = b.X - a.X, dy As Double = b.Y - a.Y
            Dim len2 As Double = dx * dx + dy * dy
            Dim t As Double = If(len2 = 0, 0, Math.Max(0, Math.Min(1, ((x - a.X) * dx + (y - a.Y) * dy) / len2)))
            Dim px As Double = a.X + t * dx - x, py As Double = a.Y + t * dy - y
            Return Math.Sqrt(px * px + py * py)
        End Function
    End Module

End Namespace
