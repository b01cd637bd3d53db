' Stand-in for the outside chart control Steema.TeeChart, which no package registry serves here.
' It is a plain re-write of only the members this program calls, not the vendor's library.
' This file: the TChart control - painting, the chart events, mouse and keyboard input.
Imports GDI = System.Drawing
Imports System.Windows.Forms
Imports Steema.TeeChart.Drawing

Namespace Steema.TeeChart

    <System.ComponentModel.DesignerCategory("Code")>
    Public Class TChart
        Inherits Control

        Private captured As Tools.Tool
        Private zoomStart As GDI.Point, zoomEnd As GDI.Point
        Private zooming As Boolean
        Private ReadOnly zoomSaved As New Dictionary(Of Axis, Double())
        Friend FocusedAnnotation As Tools.Annotation

        ' Raised at the end of each paint with a Graphics3D drawing on the paint Graphics.
        Public Event AfterDraw(sender As Object, g As Graphics3D)
        Public Event ClickSeries(sender As Object, s As Styles.Series, valueIndex As Integer, e As MouseEventArgs)
        Public Event GetAxisLabel(sender As Object, e As GetAxisLabelEventArgs)
        Public Event GetLegendText(sender As Object, e As GetLegendTextEventArgs)
        Public Event GetNextAxisLabel(sender As Object, e As GetNextAxisLabelEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer _
                     Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            Chart = New Chart(Me)
            Size = New GDI.Size(400, 250)
        End Sub

        Public ReadOnly Property Chart As Chart
        Public ReadOnly Property Panning As New Scroll

        Public ReadOnly Property Aspect As Aspect
            Get
                Return Chart.Aspect
            End Get
        End Property

        Public ReadOnly Property Axes As Axes
            Get
                Return Chart.Axes
            End Get
        End Property

        Public ReadOnly Property Header As Title
            Get
                Return Chart.Header
            End Get
        End Property

        Public ReadOnly Property SubHeader As Title
            Get
                Return Chart.SubHeader
            End Get
        End Property

        Public ReadOnly Property Footer As Title
            Get
                Return Chart.Footer
            End Get
        End Property

        Public ReadOnly Property SubFooter As Title
            Get
                Return Chart.SubFooter
            End Get
        End Property

        Public ReadOnly Property Legend As Legend
            Get
                Return Chart.Legend
            End Get
        End Property

        Public ReadOnly Property Panel As Panel
            Get
                Return Chart.Panel
            End Get
        End Property

        Public ReadOnly Property Printer As Printer
            Get
                Return Chart.Printer
            End Get
        End Property

        Public ReadOnly Property Series As SeriesCollection
            Get
                Return Chart.SeriesItems
            End Get
        End Property

        Public ReadOnly Property Tools As Global.Steema.TeeChart.Tools.ToolsCollection
            Get
                Return Chart.Tools
            End Get
        End Property

        Public ReadOnly Property Walls As Walls
            Get
                Return Chart.Walls
            End Get
        End Property

        Public ReadOnly Property Zoom As Zoom
            Get
                Return Chart.Zoom
            End Get
        End Property

        ' Redraws now, so that the pixel positions read afterwards are those on screen.
        Public Sub Draw()
            If IsHandleCreated AndAlso Visible Then
                Refresh()
            Else
                Chart.EnsureLayout()
            End If
        End Sub

        Public Sub ShowEditor()
            Using dlg As New Editors.ChartEditor(Chart)
                dlg.ShowDialog(Me)
            End Using
            Invalidate()
        End Sub

        ''' <summary>
        ''' The GetNextAxisLabel arguments are built fresh and then dropped, so nothing a handler
        ''' sets on them changes the labels in this stub, whereas TeeChart reads them back to place
        ''' custom axis labels.
        ''' </summary>
        Friend Function OnGetAxisLabel(axis As Axis, index As Integer, text As String) As String
            Dim e As New GetAxisLabelEventArgs With {.ValueIndex = index, .LabelText = text}
            ' An exception thrown by a handler is swallowed here and the label text set so far is
            ' returned, while in TeeChart it would reach the caller as with any .NET event.
            Try
                If index < 0 Then RaiseEvent GetNextAxisLabel(axis, New GetNextAxisLabelEventArgs())
                RaiseEvent GetAxisLabel(axis, e)
            Catch
            End Try
            Return e.LabelText
        End Function

        Friend Function OnGetLegendText(index As Integer, text As String) As String
            Dim e As New GetLegendTextEventArgs With {.Index = index, .Text = text}
            Try
                RaiseEvent GetLegendText(Me, e)
            Catch
            End Try
            Return e.Text
        End Function

        Friend Sub OnAfterDraw(g As Graphics3D)
            Try
                RaiseEvent AfterDraw(Me, g)
            Catch
            End Try
        End Sub

        ' The zoom rectangle while the user drags one.
        Friend Sub DrawOverlay(g As GDI.Graphics)
            If Not zooming Then Return
            Dim r As GDI.Rectangle = GDI.Rectangle.FromLTRB(Math.Min(zoomStart.X, zoomEnd.X), Math.Min(zoomStart.Y, zoomEnd.Y),
                                                        Math.Max(zoomStart.X, zoomEnd.X), Math.Max(zoomStart.Y, zoomEnd.Y))
            Using p As New GDI.Pen(GDI.Color.Black) With {.DashStyle = Drawing2D.DashStyle.Dot}
                g.DrawRectangle(p, r)
            End Using
        End Sub

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            If Chart.Panel.Transparent Then MyBase.OnPaintBackground(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Try
                Chart.PaintChart(e.Graphics, ClientRectangle)
            Catch ex As Exception
                e.Graphics.DrawString(ex.Message, Font, GDI.Brushes.Red, 4, 4)
            End Try
            MyBase.OnPaint(e)
        End Sub

        ' Order for a press: the code's MouseDown; a tool object under the mouse (annotation,
        ' drawn line, scroll bar, axis) takes it; else a series hit raises the series' Click,
        ' ClickPointer and then ClickSeries; then the first drawing tool may start a line, else a
        ' zoom drag starts. Click follows on release.
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If CanFocus Then Focus()
            MyBase.OnMouseDown(e)
            Dim active As Tools.Tool() = Chart.ToolList.FindAll(Function(t) t.Active).ToArray()
            For i As Integer = active.Length - 1 To 0 Step -1
                If active(i).MouseDown(e) Then
                    StartCapture(active(i))
                    Return
                End If
            Next
            For i As Integer = Chart.SeriesList.Count - 1 To 0 Step -1
                Dim s As Styles.Series = Chart.SeriesList(i)
                If Not s.Active Then Continue For
                Dim index As Integer = s.Clicked(e.X, e.Y)
                If index >= 0 Then
                    s.OnClicked(index, e, True)
                    Try
                        RaiseEvent ClickSeries(Me, s, index, e)
                    Catch
                    End Try
                    Exit For
                End If
            Next
            For Each t In active
                If t.Active AndAlso t.StartDraw(e) Then
                    StartCapture(t)
                    Return
                End If
            Next
            If Chart.Zoom.Direction <> ZoomDirections.None AndAlso e.Button = Chart.Zoom.MouseButton _
                AndAlso Chart.ChartRect.Contains(e.Location) AndAlso Not Chart.PieMode() Then
                zooming = True
                zoomStart = e.Location
                zoomEnd = e.Location
            End If
        End Sub

        Private Sub StartCapture(t As Tools.Tool)
            captured = t
            Capture = True
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If captured IsNot Nothing Then
                captured.MouseMove(e)
            ElseIf zooming Then
                zoomEnd = e.Location
                Invalidate()
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If captured IsNot Nothing Then
                captured.MouseUp(e)
                captured = Nothing
                Capture = False
            ElseIf zooming Then
                zooming = False
                FinishZoom()
                Invalidate()
            End If
            MyBase.OnMouseUp(e)
        End Sub

        ' Dragging down-right zooms into the rectangle; dragging up-left undoes the zoom.
        Private Sub FinishZoom()
            Dim dx As Integer = zoomEnd.X - zoomStart.X, dy As Integer = zoomEnd.Y - zoomStart.Y
            If Math.Abs(dx) < 5 AndAlso Math.Abs(dy) < 5 Then Return
            If dx < 0 AndAlso dy < 0 Then
                For Each kv In zoomSaved
                    kv.Key.AutomaticMinimum = kv.Value(0) <> 0
                    kv.Key.AutomaticMaximum = kv.Value(1) <> 0
                    kv.Key.Minimum = kv.Value(2)
                    kv.Key.Maximum = kv.Value(3)
                Next
                zoomSaved.Clear()
                Return
            End If
            If dx <= 0 OrElse dy <= 0 Then Return
            Dim dir As ZoomDirections = Chart.Zoom.Direction
            For Each a In Chart.Axes.All()
                If a.Horizontal AndAlso dir = ZoomDirections.Vertical Then Continue For
                Dim lo, hi As Double
                a.GetRange(lo, hi)
                If Not zoomSaved.ContainsKey(a) Then
                    zoomSaved(a) = {If(a.AutomaticMinimum, 1, 0), If(a.AutomaticMaximum, 1, 0), lo, hi}
                End If
                Dim v1 As Double = a.ToValue(If(a.Horizontal, zoomStart.X, zoomStart.Y))
                Dim v2 As Double = a.ToValue(If(a.Horizontal, zoomEnd.X, zoomEnd.Y))
                a.SetMinMax(v1, v2)
            Next
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If FocusedAnnotation IsNot Nothing AndAlso FocusedAnnotation.Active Then FocusedAnnotation.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Invalidate()
        End Sub
    End Class

End Namespace
