' Stand-in for the outside chart control Steema.TeeChart, which no package registry serves here.
' It is a plain re-write of only the members this program calls, not the vendor's library.
' This file: chart tools - annotations and rectangles, drawn lines, axis scrolling, the legend
' scroll bar and rotation.
Imports GDI = System.Drawing
Imports System.Windows.Forms
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles

Namespace Steema.TeeChart.Tools

    Public Enum DrawLineStyle
        Line
        Ellipse
        Rectangle
    End Enum

    Public Enum ScrollBarDrawStyle
        Always
        Auto
        Projected3D
        ThumbOnly
        WhenNeeded
    End Enum

    ' A tool sits on a chart, is drawn after the series and may take mouse input.
    Public Class Tool
        Inherits System.ComponentModel.Component

        Private isActive As Boolean = True
        Friend Chart As Chart

        Public Property Active As Boolean
            Get
                Return isActive
            End Get
            Set(value As Boolean)
                isActive = value
                Invalidate()
            End Set
        End Property

        Public Sub Invalidate()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub

        Friend Overridable Sub Draw(g As GDI.Graphics)
        End Sub

        ' True when the press is on something of this tool, which then gets the moves and the
        ' release.
        Friend Overridable Function MouseDown(e As MouseEventArgs) As Boolean
            Return False
        End Function

        ' True when the tool starts drawing with a press that hit nothing else.
        Friend Overridable Function StartDraw(e As MouseEventArgs) As Boolean
            Return False
        End Function

        Friend Overridable Sub MouseMove(e As MouseEventArgs)
        End Sub

        Friend Overridable Sub MouseUp(e As MouseEventArgs)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Chart IsNot Nothing Then
                Chart.ToolList.Remove(Me)
                Chart.Invalidate()
                Chart = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class ToolsCollection
        Private ReadOnly owner As Chart

        Friend Sub New(owner As Chart)
            Me.owner = owner
        End Sub

        Public Function Add(t As Tool) As Tool
            If t IsNot Nothing AndAlso Not owner.ToolList.Contains(t) Then
                owner.ToolList.Add(t)
                t.Chart = owner
                owner.Invalidate()
            End If
            Return t
        End Function

        Default Public ReadOnly Property Item(index As Integer) As Tool
            Get
                Return owner.ToolList(index)
            End Get
        End Property
    End Class

    Public Class AnnotationCallout
        Inherits Callout

        Friend Sub New()
            Visible = False
        End Sub

        Public Property XPosition As Integer
        Public Property YPosition As Integer
        Public Property ZPosition As Integer
    End Class

    ' A text box at a pixel position, with an optional callout arrow to a point.
    Public Class Annotation
        Inherits Tool

        Private editor As TextBox

        Public Event KeyDown(sender As Object, e As KeyEventArgs)

        Public Sub New()
            Shape.CustomPosition = False
        End Sub

        Public Sub New(c As Chart)
            Me.New()
            If c IsNot Nothing Then c.Tools.Add(Me)
        End Sub

        Public Property AllowEdit As Boolean
        Public Property AutoSize As Boolean = True
        Public ReadOnly Property Callout As New AnnotationCallout
        Public Property ClipText As Boolean
        Public Property Cursor As Cursor
        Public Property PositionUnits As PositionUnits = PositionUnits.Pixels
        Public ReadOnly Property Shape As New TextShapePosition

        Public Property Text As String
            Get
                Return Shape.Text
            End Get
            Set(value As String)
                Shape.Text = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property TextAlign As GDI.StringAlignment
            Get
                Return Shape.TextAlign
            End Get
            Set(value As GDI.StringAlignment)
                Shape.TextAlign = value
            End Set
        End Property

        Public Property Left As Integer
            Get
                Return Bounds.Left
            End Get
            Set(value As Integer)
                Shape.Left = value
                Shape.CustomPosition = True
                Invalidate()
            End Set
        End Property

        Public Property Top As Integer
            Get
                Return Bounds.Top
            End Get
            Set(value As Integer)
                Shape.Top = value
                Shape.CustomPosition = True
                Invalidate()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return Bounds.Width
            End Get
            Set(value As Integer)
                Shape.Width = value
                Invalidate()
            End Set
        End Property

        Public Property Height As Integer
            Get
                Return Bounds.Height
            End Get
            Set(value As Integer)
                Shape.Height = value
                Invalidate()
            End Set
        End Property

        ' The box: at Left/Top (or the top-left corner), sized to the text when AutoSize.
        Public ReadOnly Property Bounds As GDI.Rectangle
            Get
                Dim x As Integer = If(Shape.CustomPosition, Shape.Left, 10)
                Dim y As Integer = If(Shape.CustomPosition, Shape.Top, 10)
                If Not AutoSize AndAlso Shape.Width > 0 AndAlso Shape.Height > 0 Then
                    Return New GDI.Rectangle(x, y, Shape.Width, Shape.Height)
                End If
                If String.IsNullOrEmpty(Shape.Text) Then Return New GDI.Rectangle(x, y, 0, 0)
                Dim sz As GDI.Size = Shape.MeasureText(Gfx.Scratch)
                Return New GDI.Rectangle(x, y, sz.Width + 8, sz.Height + 4)
            End Get
        End Property

        ' Closes the in-place text editor, keeping what was typed.
        Public Sub EndEdit()
            If editor Is Nothing Then Return
            Dim box As TextBox = editor
            editor = Nothing
            Text = box.Text
            If box.Parent IsNot Nothing Then box.Parent.Controls.Remove(box)
            box.Dispose()
        End Sub

        Friend Sub BeginEdit()
            If Chart Is Nothing OrElse Chart.Control Is Nothing Then Return
            EndEdit()
            Dim b As GDI.Rectangle = Bounds
            editor = New TextBox With {.Multiline = True, .Text = Text, .Font = Shape.Font.DrawingFont,
                .Bounds = New GDI.Rectangle(b.X, b.Y, Math.Max(b.Width, 80), Math.Max(b.Height, 22))}
            AddHandler editor.KeyDown,
                Sub(s As Object, e As KeyEventArgs)
                    If e.KeyCode = Keys.Enter AndAlso Not e.Shift Then e.SuppressKeyPress = True : EndEdit()
                End Sub
            AddHandler editor.LostFocus, Sub(s As Object, e As EventArgs) EndEdit()
            Chart.Control.Controls.Add(editor)
            editor.Focus()
            editor.SelectAll()
        End Sub

        Friend Sub OnKeyDown(e As KeyEventArgs)
            Try
                RaiseEvent KeyDown(Me, e)
            Catch
            End Try
        End Sub

        Friend Overrides Sub Draw(g As GDI.Graphics)
            If Not Shape.Visible Then Return
            Dim b As GDI.Rectangle = Bounds
            If b.Width = 0 Then Return
            If Callout.Visible Then DrawCallout(g, b)
            Dim state = g.Save()
            If ClipText Then g.SetClip(b)
            Shape.DrawText(g, b)
            g.Restore(state)
        End Sub

        ' Line from the box to the callout point, with a head and the pointer there.
        Private Sub DrawCallout(g As GDI.Graphics, b As GDI.Rectangle)
            Dim tx As Single = Callout.XPosition, ty As Single = Callout.YPosition
            Dim fx As Single = Math.Max(b.Left, Math.Min(b.Right, tx))
            Dim fy As Single = Math.Max(b.Top, Math.Min(b.Bottom, ty))
            If fx > b.Left AndAlso fx < b.Right AndAlso fy > b.Top AndAlso fy < b.Bottom Then Return
            If Callout.Arrow.Visible Then
                Using p = Callout.Arrow.MakePen()
                    g.DrawLine(p, fx, fy, tx, ty)
                    If Callout.ArrowHead = ArrowHeadStyles.Line Then
                        Dim a As Double = Math.Atan2(ty - fy, tx - fx), s As Double = Math.Max(4, Callout.ArrowHeadSize)
                        For Each d In {2.6, -2.6}
                            g.DrawLine(p, tx, ty, CSng(tx + s * Math.Cos(a + d)), CSng(ty + s * Math.Sin(a + d)))
                        Next
                    End If
                End Using
            End If
            Callout.DrawPointer(g, tx, ty, Callout.Style, Callout.Brush.Shown, Callout.HorizSize, Callout.VertSize)
        End Sub

        Friend Overrides Function MouseDown(e As MouseEventArgs) As Boolean
            If e.Button <> MouseButtons.Left OrElse Not Bounds.Contains(e.Location) Then Return False
            If Chart IsNot Nothing AndAlso Chart.Control IsNot Nothing Then Chart.Control.FocusedAnnotation = Me
            If AllowEdit AndAlso e.Clicks >= 2 Then
                BeginEdit()
                Return True
            End If
            Return False
        End Function
    End Class

    ' An annotation the user may drag and resize.
    Public Class RectangleTool
        Inherits Annotation

        Private dragStart As GDI.Point
        Private startBounds As GDI.Rectangle
        Private resizing, dragging As Boolean

        Public Sub New()
        End Sub

        Public Sub New(c As Chart)
            MyBase.New(c)
        End Sub

        Public Property AllowDrag As Boolean = True
        Public Property AllowResize As Boolean = True

        Friend Overrides Function MouseDown(e As MouseEventArgs) As Boolean
            If MyBase.MouseDown(e) Then Return True
            Dim b As GDI.Rectangle = Bounds
            If e.Button <> MouseButtons.Left OrElse Not b.Contains(e.Location) Then Return False
            resizing = AllowResize AndAlso e.X >= b.Right - 6 AndAlso e.Y >= b.Bottom - 6
            dragging = Not resizing AndAlso AllowDrag
            dragStart = e.Location
            startBounds = b
            Return resizing OrElse dragging
        End Function

        Friend Overrides Sub MouseMove(e As MouseEventArgs)
            Dim dx As Integer = e.X - dragStart.X, dy As Integer = e.Y - dragStart.Y
            If dragging Then
                Left = startBounds.Left + dx
                Top = startBounds.Top + dy
            ElseIf resizing Then
                AutoSize = False
                Width = Math.Max(8, startBounds.Width + dx)
                Height = Math.Max(8, startBounds.Height + dy)
            End If
        End Sub

        Friend Overrides Sub MouseUp(e As MouseEventArgs)
            dragging = False
            resizing = False
        End Sub
    End Class

    Public Class DrawLineItem
        Private ReadOnly parent As DrawLine
        Private startValue, endValue As PointDouble
        ' The tool's style when the item was made: a line, box or ellipse stays what it was drawn as.
        Friend ReadOnly Style As DrawLineStyle

        ' Making an item puts it on its tool's list, with a copy of the tool's pen and style.
        Public Sub New(parent As DrawLine)
            Me.parent = parent
            Pen = If(parent Is Nothing, New ChartPen(), parent.Pen.Copy())
            If parent IsNot Nothing Then
                Style = parent.Style
                parent.Lines.List.Add(Me)
                parent.Invalidate()
            End If
        End Sub

        Public Property StartPos As PointDouble
            Get
                Return startValue
            End Get
            Set(value As PointDouble)
                startValue = value
                If parent IsNot Nothing Then parent.Invalidate()
            End Set
        End Property

        Public Property EndPos As PointDouble
            Get
                Return endValue
            End Get
            Set(value As PointDouble)
                endValue = value
                If parent IsNot Nothing Then parent.Invalidate()
            End Set
        End Property

        ' The item's own pen, a copy of the tool's pen when the item was made.
        Public ReadOnly Property Pen As ChartPen
    End Class

    Public Class DrawLineItemCollection
        Private ReadOnly owner As DrawLine
        Friend ReadOnly List As New List(Of DrawLineItem)

        Friend Sub New(owner As DrawLine)
            Me.owner = owner
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As DrawLineItem
            Get
                Return List(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Sub Clear()
            List.Clear()
            owner.Selected = Nothing
        End Sub

        Public Sub RemoveAt(index As Integer)
            If List(index) Is owner.Selected Then owner.Selected = Nothing
            List.RemoveAt(index)
            owner.Invalidate()
        End Sub
    End Class

    ' Lines (or rectangles, ellipses) in axis values; the user draws them with the left button
    ' and selects one by clicking it.
    Public Class DrawLine
        Inherits Tool

        Private selectedItem As DrawLineItem
        Private drawing As DrawLineItem
        Private drawStart As GDI.Point

        Public Event [Select](sender As DrawLine)

        Public Sub New()
            Lines = New DrawLineItemCollection(Me)
        End Sub

        Public Property EnableDraw As Boolean = True
        Public Property EnableSelect As Boolean = True
        Public ReadOnly Property Lines As DrawLineItemCollection
        Public ReadOnly Property Pen As New ChartPen
        Public Property Style As DrawLineStyle

        Public Property Selected As DrawLineItem
            Get
                Return selectedItem
            End Get
            Set(value As DrawLineItem)
                selectedItem = value
                Invalidate()
            End Set
        End Property

        Public Sub DeleteSelected()
            If selectedItem Is Nothing Then Return
            Lines.List.Remove(selectedItem)
            Selected = Nothing
        End Sub

        Private Function ToPixels(p As PointDouble) As GDI.PointF
            Return New GDI.PointF(CSng(Chart.Axes.Bottom.ToPixelD(p.X)), CSng(Chart.Axes.Left.ToPixelD(p.Y)))
        End Function

        Private Function ToValues(x As Integer, y As Integer) As PointDouble
            Return New PointDouble(Chart.Axes.Bottom.ToValue(x), Chart.Axes.Left.ToValue(y))
        End Function

        Private Function Box(a As GDI.PointF, b As GDI.PointF) As GDI.RectangleF
            Return GDI.RectangleF.FromLTRB(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Max(a.X, b.X), Math.Max(a.Y, b.Y))
        End Function

        Friend Overrides Sub Draw(g As GDI.Graphics)
            For Each item In Lines.List
                If Not item.Pen.Visible Then Continue For
                Dim a As GDI.PointF = ToPixels(item.StartPos), b As GDI.PointF = ToPixels(item.EndPos)
                Using p = item.Pen.MakePen()
                    Select Case item.Style
                        Case DrawLineStyle.Line : g.DrawLine(p, a, b)
                        Case DrawLineStyle.Rectangle
                            Dim r As GDI.RectangleF = Box(a, b)
                            g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                        Case DrawLineStyle.Ellipse : g.DrawEllipse(p, Box(a, b))
                    End Select
                End Using
                If item Is selectedItem Then
                    For Each pt In {a, b}
                        g.FillRectangle(GDI.Brushes.Black, pt.X - 3, pt.Y - 3, 6, 6)
                    Next
                End If
            Next
        End Sub

        Private Function HitTest(x As Integer, y As Integer) As DrawLineItem
            For i As Integer = Lines.List.Count - 1 To 0 Step -1
                Dim item As DrawLineItem = Lines.List(i)
                Dim a As GDI.PointF = ToPixels(item.StartPos), b As GDI.PointF = ToPixels(item.EndPos)
                Dim d As Double
                If item.Style = DrawLineStyle.Line Then
                    d = Geometry.SegmentDistance(x, y, a, b)
                Else
                    Dim r As GDI.RectangleF = Box(a, b)
                    Dim tl As New GDI.PointF(r.Left, r.Top), tr As New GDI.PointF(r.Right, r.Top)
                    Dim bl As New GDI.PointF(r.Left, r.Bottom), br As New GDI.PointF(r.Right, r.Bottom)
                    d = Math.Min(Math.Min(Geometry.SegmentDistance(x, y, tl, tr), Geometry.SegmentDistance(x, y, bl, br)),
                                 Math.Min(Geometry.SegmentDistance(x, y, tl, bl), Geometry.SegmentDistance(x, y, tr, br)))
                End If
                If d <= 4 Then Return item
            Next
            Return Nothing
        End Function

        Friend Overrides Function MouseDown(e As MouseEventArgs) As Boolean
            If e.Button <> MouseButtons.Left OrElse Chart Is Nothing OrElse Not EnableSelect Then Return False
            Dim hit As DrawLineItem = HitTest(e.X, e.Y)
            If hit Is Nothing Then
                If selectedItem IsNot Nothing Then Selected = Nothing
                Return False
            End If
            Selected = hit
            Try
                RaiseEvent [Select](Me)
            Catch
            End Try
            Return True
        End Function

        ' The new line is made once the mouse has moved a little, so a plain click adds nothing.
        Friend Overrides Function StartDraw(e As MouseEventArgs) As Boolean
            If e.Button <> MouseButtons.Left OrElse Chart Is Nothing OrElse Not EnableDraw Then Return False
            drawStart = e.Location
            drawing = Nothing
            Return True
        End Function

        Friend Overrides Sub MouseMove(e As MouseEventArgs)
            If drawing Is Nothing AndAlso Math.Abs(e.X - drawStart.X) + Math.Abs(e.Y - drawStart.Y) >= 3 Then
                drawing = New DrawLineItem(Me)
                drawing.StartPos = ToValues(drawStart.X, drawStart.Y)
            End If
            If drawing IsNot Nothing Then drawing.EndPos = ToValues(e.X, e.Y)
        End Sub

        Friend Overrides Sub MouseUp(e As MouseEventArgs)
            drawing = Nothing
        End Sub
    End Class

    ' Dragging along an axis with the left button scrolls that axis.
    Public Class AxisScroll
        Inherits Tool

        Private dragAxis As Axis
        Private lastPos As Integer

        Public Property Cursor As Cursor

        Friend Overrides Function MouseDown(e As MouseEventArgs) As Boolean
            If e.Button <> MouseButtons.Left OrElse Chart Is Nothing Then Return False
            For Each a In Chart.Axes.All()
                If Not a.IsShown() Then Continue For
                Dim along As Integer = If(a.Horizontal, e.X, e.Y), across As Integer = If(a.Horizontal, e.Y, e.X)
                If Math.Abs(across - a.PosPx) <= 8 AndAlso along >= Math.Min(a.StartPx, a.EndPx) AndAlso along <= Math.Max(a.StartPx, a.EndPx) Then
                    dragAxis = a
                    lastPos = along
                    Return True
                End If
            Next
            Return False
        End Function

        Friend Overrides Sub MouseMove(e As MouseEventArgs)
            If dragAxis Is Nothing Then Return
            Dim along As Integer = If(dragAxis.Horizontal, e.X, e.Y)
            dragAxis.Scroll(dragAxis.ToValue(lastPos) - dragAxis.ToValue(along), False)
            lastPos = along
        End Sub

        Friend Overrides Sub MouseUp(e As MouseEventArgs)
            dragAxis = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' A plain ScrollBar in this stub only holds settings: it draws nothing and ignores the mouse,
    ''' since only LegendScrollBar overrides Draw and MouseDown, unlike TeeChart's scroll bar tool,
    ''' which shows a bar that scrolls the chart.
    ''' </summary>
    Public Class ScrollBar
        Inherits Tool

        Private first As Integer

        Public Property Bevel As New Bevel
        Public Property DrawStyle As ScrollBarDrawStyle = ScrollBarDrawStyle.WhenNeeded
        Public Property Horizontal As Boolean
        Public Property Pen As New ChartPen(GDI.Color.Gray)
        Public Property Size As Integer = 18
        Public Property ThumbBrush As New ChartBrush(GDI.Color.Silver)

        Public Property Position As Integer
            Get
                Return first
            End Get
            Set(value As Integer)
                first = Math.Max(0, value)
                Invalidate()
            End Set
        End Property
    End Class

    ' Scrolls the legend lines when they do not all fit.
    Public Class LegendScrollBar
        Inherits ScrollBar

        Private Function BarRect() As GDI.Rectangle
            If Chart Is Nothing OrElse Chart.LegendRect.IsEmpty Then Return GDI.Rectangle.Empty
            Dim r As GDI.Rectangle = Chart.LegendRect
            Return New GDI.Rectangle(r.Right - Size, r.Top, Size, r.Height)
        End Function

        Private Function Needed() As Boolean
            Return Chart.Legend.Items.List.Count > Chart.LegendRows
        End Function

        Friend Overrides Sub Draw(g As GDI.Graphics)
            Dim r As GDI.Rectangle = BarRect()
            If r.IsEmpty OrElse (DrawStyle <> ScrollBarDrawStyle.Always AndAlso Not Needed()) Then Return
            Dim count As Integer = Math.Max(1, Chart.Legend.Items.List.Count)
            Using back As New GDI.SolidBrush(GDI.Color.Gainsboro), p = Pen.MakePen(), thumb = ThumbBrush.MakeBrush()
                g.FillRectangle(back, r)
                Dim top As Integer = r.Top + r.Height * Chart.LegendFirst \ count
                Dim h As Integer = Math.Max(6, r.Height * Math.Min(count, Chart.LegendRows) \ count)
                g.FillRectangle(thumb, r.X + 2, top, r.Width - 4, Math.Min(h, r.Bottom - top))
                g.DrawRectangle(p, r)
            End Using
        End Sub

        Friend Overrides Function MouseDown(e As MouseEventArgs) As Boolean
            Dim r As GDI.Rectangle = BarRect()
            If r.IsEmpty OrElse Not r.Contains(e.Location) Then Return False
            Dim count As Integer = Chart.Legend.Items.List.Count, rows As Integer = Chart.LegendRows
            Dim thumbTop As Integer = r.Top + r.Height * Chart.LegendFirst \ Math.Max(1, count)
            If e.Y < thumbTop Then
                Position = Math.Max(0, Chart.LegendFirst - rows)
            Else
                Position = Math.Max(0, Math.Min(count - rows, Chart.LegendFirst + rows))
            End If
            Return True
        End Function
    End Class

    ' Kept for its settings; the stand-in draws in 2D only.
    Public Class Rotate
        Inherits Tool
    End Class

End Namespace
