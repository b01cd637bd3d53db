' Stand-in for the outside chart control Steema.TeeChart, which no package registry serves here.
' It is a plain re-write of only the members this program calls, not the vendor's library.
' This file: the one simple painter - layout, panel, titles, walls, grid, axes, series, marks,
' legend, tools - and the bitmap used by export, copy and print.
Imports GDI = System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Linq
Imports Steema.TeeChart.Drawing

Namespace Steema.TeeChart

    Partial Public Class Chart
        Friend ChartRect As New GDI.Rectangle(40, 20, 300, 240)
        Friend LegendRect As GDI.Rectangle
        Friend LegendFirst As Integer
        Friend LegendRows As Integer
        Private ReadOnly titleRects As New Dictionary(Of Title, GDI.Rectangle)
        Private layoutKey As String
        Private legendVersion As Integer = -1
        Private inLayout As Boolean
        Private painting As Boolean

        Friend Function LegendScroll() As Tools.LegendScrollBar
            Return CType(ToolList.Find(Function(t) t.Active AndAlso TypeOf t Is Tools.LegendScrollBar), Tools.LegendScrollBar)
        End Function

        Friend Function PieMode() As Boolean
            Return SeriesList.Exists(Function(s) s.Active AndAlso Not s.UsesAxes)
        End Function

        ' What the layout depends on; the layout is made again when this changes.
        Private Function MakeLayoutKey(w As Integer, h As Integer) As String
            Dim sb As New Text.StringBuilder()
            sb.Append(w).Append(","c).Append(h).Append(","c).Append(Styles.Series.DataVersion)
            For Each t In {Header, SubHeader, Footer, SubFooter}
                sb.Append(t.Visible).Append(t.Text).Append(t.Font.Size).Append(t.CustomPosition)
            Next
            sb.Append(Legend.Visible).Append(Legend.ResizeChart).Append(Legend.LegendStyle).Append(Legend.CustomPosition)
            sb.Append(Legend.Font.Size).Append(Legend.TopLeftPos).Append(Legend.Items.List.Count).Append(LegendScroll() IsNot Nothing)
            sb.Append(Panel.MarginLeft).Append(","c).Append(Panel.MarginRight)
            For Each a In Axes.All()
                Dim lo, hi As Double
                a.GetRange(lo, hi)
                sb.Append("|"c).Append(a.Visible).Append(lo).Append(","c).Append(hi).Append(a.Logarithmic)
                sb.Append(a.Labels.Visible).Append(a.Labels.Font.Size).Append(a.Labels.ValueFormat).Append(a.Labels.Style)
                sb.Append(a.Title.Visible).Append(a.Title.Text).Append(a.Title.Font.Size).Append(a.Ticks.Length)
                sb.Append(a.StartPosition).Append(","c).Append(a.EndPosition).Append(","c).Append(a.RelativePosition)
                sb.Append(a.Increment).Append(a.Automatic)
            Next
            Return sb.ToString()
        End Function

        ' Makes the layout for the control's size when it is not current (for pixel conversions).
        Friend Sub EnsureLayout()
            If inLayout OrElse painting Then Return
            If MakeLayoutKey(Width, Height) = layoutKey Then Return
            DoLayout(Gfx.Scratch, New GDI.Rectangle(0, 0, Width, Height), False)
        End Sub

        Private Sub PlaceAxis(a As Axis, r As GDI.Rectangle)
            Dim length As Integer = If(a.Horizontal, r.Width, r.Height)
            Dim across As Integer = If(a.Horizontal, r.Height, r.Width)
            Dim s, e As Double
            If a.StartEndPositionUnits = PositionUnits.Percent Then
                s = length * a.StartPosition / 100 : e = length * a.EndPosition / 100
            Else
                s = a.StartPosition : e = If(a.EndPosition = 100, length, a.EndPosition)
            End If
            Dim rel As Integer = CInt(If(a.PositionUnits = PositionUnits.Percent, across * a.RelativePosition / 100, a.RelativePosition))
            Dim first As Integer = If(a.Horizontal, r.Left, r.Top)
            a.StartPx = first + CInt(s)
            a.EndPx = first + CInt(e)
            Select Case a.Kind
                Case AxisKind.Left : a.PosPx = r.Left + rel
                Case AxisKind.Right : a.PosPx = r.Right - rel
                Case AxisKind.Top : a.PosPx = r.Top + rel
                Case AxisKind.Bottom : a.PosPx = r.Bottom - rel
            End Select
        End Sub

        ' Room an axis needs outside the chart rectangle for ticks, labels and title.
        Private Function AxisSpace(g As GDI.Graphics, a As Axis) As Integer
            Dim space As Integer = 2
            If a.Ticks.Visible Then space += a.Ticks.Length
            a.LabelSpace = 0
            If a.Labels.Visible Then
                For Each item In a.LabelList(g, False)
                    Dim sz As GDI.SizeF = Gfx.Measure(g, item.Text, a.Labels.Font)
                    a.LabelSpace = Math.Max(a.LabelSpace, CInt(Math.Ceiling(If(a.Horizontal, sz.Height, sz.Width))))
                Next
                space += a.LabelSpace + 3
            End If
            If a.Title.Visible AndAlso Not String.IsNullOrEmpty(a.Title.Text) Then
                space += a.Title.MeasureText(g).Height + 4
            End If
            Return space
        End Function

        Friend Sub DoLayout(g As GDI.Graphics, bounds As GDI.Rectangle, raiseEvents As Boolean)
            inLayout = True
            Try
                Dim ml As Integer = CInt(bounds.Width * Panel.MarginLeft / 100)
                Dim mr As Integer = CInt(bounds.Width * Panel.MarginRight / 100)
                Dim r As New GDI.Rectangle(bounds.X + ml, bounds.Y + 8, bounds.Width - ml - mr, bounds.Height - 16)
                titleRects.Clear()
                For Each t In {Header, SubHeader}
                    If t.IsShown() AndAlso Not t.CustomPosition Then
                        Dim h As Integer = t.MeasureText(g).Height
                        titleRects(t) = New GDI.Rectangle(r.X, r.Y, r.Width, h)
                        r.Y += h + 2 : r.Height -= h + 2
                    End If
                Next
                For Each t In {Footer, SubFooter}
                    If t.IsShown() AndAlso Not t.CustomPosition Then
                        Dim h As Integer = t.MeasureText(g).Height
                        titleRects(t) = New GDI.Rectangle(r.X, r.Bottom - h, r.Width, h)
                        r.Height -= h + 2
                    End If
                Next
                For Each t In {Header, SubHeader, Footer, SubFooter}
                    If t.IsShown() AndAlso t.CustomPosition Then
                        Dim sz As GDI.Size = t.MeasureText(g)
                        titleRects(t) = New GDI.Rectangle(t.Left, t.Top, sz.Width, sz.Height)
                    End If
                Next

                BuildLegendItems(raiseEvents)
                LegendRect = GDI.Rectangle.Empty
                Dim count As Integer = Legend.Items.List.Count
                If Legend.Visible AndAlso count > 0 Then
                    Dim rowH As Integer = CInt(Legend.Font.DrawingFont.GetHeight(g)) + 3
                    Dim titleH As Integer = 0
                    Dim w As Integer = 0
                    If Legend.Title.Visible AndAlso Not String.IsNullOrEmpty(Legend.Title.Text) Then
                        Dim ts As GDI.Size = Legend.Title.MeasureText(g)
                        titleH = ts.Height + 2
                        w = ts.Width
                    End If
                    ' The width comes from the first lines only, so long lists stay quick.
                    For i As Integer = 0 To Math.Min(count, 200) - 1
                        w = Math.Max(w, CInt(Gfx.Measure(g, Legend.Items.List(i).Text, Legend.Font).Width) + 22)
                    Next
                    w += 10
                    Dim bar As Tools.LegendScrollBar = LegendScroll()
                    If bar IsNot Nothing Then w += bar.Size
                    If Not Legend.AutoSize AndAlso Legend.Width > 0 Then w = Legend.Width
                    Dim top As Integer = If(Legend.CustomPosition, Legend.Top, r.Top + CInt(r.Height * Legend.TopLeftPos / 100))
                    Dim h As Integer = Math.Min(count * rowH + titleH + 8, If(Legend.CustomPosition, r.Height, r.Bottom - top))
                    If Not Legend.AutoSize AndAlso Legend.Height > 0 Then h = Legend.Height
                    LegendRows = Math.Max(1, (h - titleH - 8) \ rowH)
                    LegendFirst = If(bar Is Nothing, 0, Math.Max(0, Math.Min(bar.Position, count - LegendRows)))
                    If Legend.CustomPosition Then
                        LegendRect = New GDI.Rectangle(Legend.Left, top, w, h)
                    Else
                        LegendRect = New GDI.Rectangle(r.Right - w, top, w, h)
                        If Legend.ResizeChart Then r.Width -= w + 8
                    End If
                End If

                If Not PieMode() Then
                    Dim spaces As New Dictionary(Of Axis, Integer)
                    For Each a In Axes.All()
                        PlaceAxis(a, r)
                    Next
                    For Each a In Axes.All()
                        If a.IsShown() Then spaces(a) = AxisSpace(g, a)
                    Next
                    For Each kv In spaces
                        Select Case kv.Key.Kind
                            Case AxisKind.Left : r.X += kv.Value : r.Width -= kv.Value
                            Case AxisKind.Right : r.Width -= kv.Value
                            Case AxisKind.Top : r.Y += kv.Value : r.Height -= kv.Value
                            Case AxisKind.Bottom : r.Height -= kv.Value
                        End Select
                    Next
                End If
                If r.Width < 10 Then r.Width = 10
                If r.Height < 10 Then r.Height = 10
                ChartRect = r
                For Each a In Axes.All()
                    PlaceAxis(a, r)
                Next
                layoutKey = MakeLayoutKey(bounds.Width, bounds.Height)
            Finally
                inLayout = False
            End Try
        End Sub

        ' Legend lines: one per series, or one per value of a single series.
        Private Sub BuildLegendItems(raiseEvents As Boolean)
            Dim style As LegendStyles = Legend.LegendStyle
            Dim active As List(Of Styles.Series) = SeriesList.FindAll(Function(s) s.Active)
            If style = LegendStyles.Auto Then style = If(active.Count = 1, LegendStyles.Values, LegendStyles.Series)
            Dim texts As New List(Of String), colors As New List(Of GDI.Color)
            Dim owners As New List(Of Styles.Series), indexes As New List(Of Integer)
            If style = LegendStyles.Series Then
                For i As Integer = 0 To SeriesList.Count - 1
                    Dim s As Styles.Series = SeriesList(i)
                    If s.Active AndAlso s.Legend.Visible Then
                        texts.Add(If(String.IsNullOrEmpty(s.Title), "Series" & (i + 1), s.Title))
                        colors.Add(s.Color) : owners.Add(s) : indexes.Add(-1)
                    End If
                Next
            Else
                Dim s As Styles.Series = If(Legend.Series, If(active.Count > 0, active(0), Nothing))
                If s IsNot Nothing Then
                    For i As Integer = 0 To s.Count - 1
                        texts.Add(s.ValueText(i)) : colors.Add(s.PointColor(i)) : owners.Add(s) : indexes.Add(i)
                    Next
                End If
            End If
            Dim list As List(Of LegendItem) = Legend.Items.List
            Dim fresh As Boolean = legendVersion <> Styles.Series.DataVersion OrElse list.Count <> texts.Count
            If Not raiseEvents AndAlso Not fresh Then Return
            While list.Count > texts.Count
                list.RemoveAt(list.Count - 1)
            End While
            While list.Count < texts.Count
                list.Add(New LegendItem())
            End While
            For i As Integer = 0 To texts.Count - 1
                Dim item As LegendItem = list(i)
                If fresh Then item.Custom = False
                If Not item.Custom Then
                    Dim text As String = texts(i)
                    If raiseEvents AndAlso Control IsNot Nothing Then text = Control.OnGetLegendText(i, text)
                    item.SetDefault(text)
                End If
                item.Color = colors(i) : item.Series = owners(i) : item.ValueIndex = indexes(i)
            Next
            legendVersion = Styles.Series.DataVersion
        End Sub

        ' Paints the whole chart into bounds, then raises AfterDraw.
        Friend Sub PaintChart(g As GDI.Graphics, bounds As GDI.Rectangle)
            If painting Then Return
            For Each s In SeriesList
                s.RefreshFunction()
            Next
            painting = True
            Try
                PaintParts(g, bounds)
            Finally
                painting = False
            End Try
        End Sub

        ''' <summary>
        ''' Everything is painted flat. Nothing here reads a 3D view setting, while TeeChart draws
        ''' walls and series with depth and perspective when its 3D view is on.
        ''' </summary>
        Private Sub PaintParts(g As GDI.Graphics, bounds As GDI.Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            DoLayout(g, bounds, True)
            If Not Panel.Transparent Then
                Using b = New GDI.SolidBrush(Gfx.Fade(Panel.Brush.Shown, Math.Max(Panel.Transparency, Panel.Brush.Transparency)))
                    g.FillRectangle(b, bounds)
                End Using
            End If
            If Panel.Pen.Visible Then
                Using p = Panel.Pen.MakePen()
                    g.DrawRectangle(p, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1)
                End Using
            End If
            For Each kv In titleRects
                kv.Key.DrawText(g, kv.Value)
            Next

            Dim pie As Boolean = PieMode()
            Dim shown As List(Of Axis) = New List(Of Axis)(Axes.All()).FindAll(Function(a) a.IsShown())
            Dim labels As New Dictionary(Of Axis, List(Of AxisLabelItem))
            If Not pie Then
                If Walls.Visible AndAlso Walls.Back.Visible Then Walls.Back.DrawFrame(g, ChartRect)
                For Each a In shown
                    labels(a) = a.LabelList(g, True)
                    DrawGrid(g, a, labels(a))
                Next
            End If

            Dim order As New List(Of Styles.Series)(SeriesList)
            order = order.OrderBy(Function(s) s.ZOrder).ToList()
            Dim state = g.Save()
            If Not pie Then
                Dim clip As GDI.Rectangle = ChartRect
                clip.Inflate(8, 8)
                g.SetClip(clip)
            End If
            For Each s In order
                If s.Active Then s.DrawSeries(g)
            Next
            g.Restore(state)
            If Not pie Then
                For Each a In shown
                    DrawAxis(g, a, labels(a))
                Next
            End If
            For Each s In order
                If s.Active AndAlso s.Marks.Visible Then s.DrawMarks(g)
            Next
            DrawLegend(g)
            For Each t In ToolList.ToArray()
                If t.Active Then t.Draw(g)
            Next
            If Control IsNot Nothing Then
                Control.DrawOverlay(g)
                Graphics3D.G = g
                Control.OnAfterDraw(Graphics3D)
                Graphics3D.G = Nothing
            End If
        End Sub

        ' Values of the minor ticks between the labels.
        Private Function MinorValues(a As Axis, labels As List(Of AxisLabelItem)) As List(Of Double)
            Dim list As New List(Of Double)
            If labels.Count < 2 OrElse labels(0).Index >= 0 Then Return list
            For i As Integer = 0 To labels.Count - 2
                Dim v0 As Double = labels(i).Value, v1 As Double = labels(i + 1).Value
                If a.Logarithmic Then
                    For k As Integer = 2 To CInt(Math.Min(a.LogarithmicBase, 20)) - 1
                        list.Add(v0 * k)
                    Next
                Else
                    For k As Integer = 1 To a.MinorTickCount
                        list.Add(v0 + (v1 - v0) * k / (a.MinorTickCount + 1))
                    Next
                End If
            Next
            Return list
        End Function

        Private Sub DrawGrid(g As GDI.Graphics, a As Axis, labels As List(Of AxisLabelItem))
            Dim lines As New List(Of Double)
            If a.Grid.Visible Then
                For i As Integer = 0 To labels.Count - 1 Step Math.Max(1, a.Grid.DrawEvery)
                    lines.Add(a.ToPixelD(labels(i).Value))
                Next
                Using p = a.Grid.MakePen()
                    DrawAcross(g, a, lines, p)
                End Using
            End If
            If a.MinorGrid.Visible Then
                lines.Clear()
                For Each v In MinorValues(a, labels)
                    lines.Add(a.ToPixelD(v))
                Next
                Using p = a.MinorGrid.MakePen()
                    DrawAcross(g, a, lines, p)
                End Using
            End If
        End Sub

        ' Lines across the chart rectangle at the given pixel positions along the axis.
        Private Sub DrawAcross(g As GDI.Graphics, a As Axis, positions As List(Of Double), p As GDI.Pen)
            For Each pos In positions
                If a.Horizontal Then
                    If pos >= ChartRect.Left - 1 AndAlso pos <= ChartRect.Right + 1 Then
                        g.DrawLine(p, CSng(pos), ChartRect.Top, CSng(pos), ChartRect.Bottom)
                    End If
                ElseIf pos >= ChartRect.Top - 1 AndAlso pos <= ChartRect.Bottom + 1 Then
                    g.DrawLine(p, ChartRect.Left, CSng(pos), ChartRect.Right, CSng(pos))
                End If
            Next
        End Sub

        ' A tick of the given length out of (positive) or into (negative) the chart.
        Private Sub DrawTick(g As GDI.Graphics, a As Axis, p As GDI.Pen, pos As Single, length As Integer)
            Dim dirOut As Integer = If(a.Kind = AxisKind.Left OrElse a.Kind = AxisKind.Top, -1, 1)
            Dim d As Single = dirOut * length
            If a.Horizontal Then
                g.DrawLine(p, pos, a.PosPx, pos, a.PosPx + d)
            Else
                g.DrawLine(p, a.PosPx, pos, a.PosPx + d, pos)
            End If
        End Sub

        Private Sub DrawAxis(g As GDI.Graphics, a As Axis, labels As List(Of AxisLabelItem))
            Dim dirOut As Integer = If(a.Kind = AxisKind.Left OrElse a.Kind = AxisKind.Top, -1, 1)
            Dim lo As Integer = Math.Min(a.StartPx, a.EndPx), hi As Integer = Math.Max(a.StartPx, a.EndPx)
            If a.AxisPen.Visible Then
                Using p = a.AxisPen.MakePen()
                    If a.Horizontal Then g.DrawLine(p, lo, a.PosPx, hi, a.PosPx) Else g.DrawLine(p, a.PosPx, lo, a.PosPx, hi)
                End Using
            End If
            Dim inside = Function(pos As Double) pos >= lo - 1 AndAlso pos <= hi + 1
            If a.Ticks.Visible OrElse a.TicksInner.Visible Then
                Using p = a.Ticks.MakePen(), pin = a.TicksInner.MakePen()
                    For Each item In labels
                        Dim pos As Double = a.ToPixelD(item.Value)
                        If Not inside(pos) Then Continue For
                        If a.Ticks.Visible Then DrawTick(g, a, p, CSng(pos), a.Ticks.Length)
                        If a.TicksInner.Visible Then DrawTick(g, a, pin, CSng(pos), -a.TicksInner.Length)
                    Next
                End Using
            End If
            If a.MinorTicks.Visible Then
                Using p = a.MinorTicks.MakePen()
                    For Each v In MinorValues(a, labels)
                        Dim pos As Double = a.ToPixelD(v)
                        If inside(pos) Then DrawTick(g, a, p, CSng(pos), a.MinorTicks.Length)
                    Next
                End Using
            End If
            Dim gap As Integer = If(a.Ticks.Visible, a.Ticks.Length, 0) + 3
            If a.Labels.Visible Then
                Dim lastEdge As Single = Single.MinValue
                For Each item In labels
                    Dim pos As Double = a.ToPixelD(item.Value)
                    If Not inside(pos) Then Continue For
                    Dim at As Single = a.PosPx + dirOut * gap
                    Select Case a.Kind
                        Case AxisKind.Left
                            Gfx.TextAt(g, item.Text, a.Labels.Font, at, CSng(pos), GDI.StringAlignment.Far, GDI.StringAlignment.Center)
                        Case AxisKind.Right
                            Gfx.TextAt(g, item.Text, a.Labels.Font, at, CSng(pos), GDI.StringAlignment.Near, GDI.StringAlignment.Center)
                        Case Else
                            Dim w As Single = Gfx.Measure(g, item.Text, a.Labels.Font).Width
                            If pos - w / 2 < lastEdge Then Continue For
                            lastEdge = CSng(pos + w / 2 + 2)
                            Gfx.TextAt(g, item.Text, a.Labels.Font, CSng(pos), at, GDI.StringAlignment.Center,
                                       If(a.Kind = AxisKind.Top, GDI.StringAlignment.Far, GDI.StringAlignment.Near))
                    End Select
                Next
                gap += a.LabelSpace + 3
            End If
            If a.Title.Visible AndAlso Not String.IsNullOrEmpty(a.Title.Text) Then
                Dim mid As Single = (lo + hi) / 2.0F
                Dim at As Single = a.PosPx + dirOut * gap
                Dim far As GDI.StringAlignment = GDI.StringAlignment.Far, near As GDI.StringAlignment = GDI.StringAlignment.Near
                Select Case a.Kind
                    Case AxisKind.Left : Gfx.TextAt(g, a.Title.Text, a.Title.Font, at, mid, GDI.StringAlignment.Center, far, -90)
                    Case AxisKind.Right : Gfx.TextAt(g, a.Title.Text, a.Title.Font, at, mid, GDI.StringAlignment.Center, far, 90)
                    Case AxisKind.Top : Gfx.TextAt(g, a.Title.Text, a.Title.Font, mid, at, GDI.StringAlignment.Center, far)
                    Case Else : Gfx.TextAt(g, a.Title.Text, a.Title.Font, mid, at, GDI.StringAlignment.Center, near)
                End Select
            End If
        End Sub

        Private Sub DrawLegend(g As GDI.Graphics)
            If Not Legend.Visible OrElse LegendRect.IsEmpty Then Return
            Legend.DrawFrame(g, LegendRect)
            Dim y As Integer = LegendRect.Top + 4
            If Legend.Title.Visible AndAlso Not String.IsNullOrEmpty(Legend.Title.Text) Then
                Dim ts As GDI.Size = Legend.Title.MeasureText(g)
                Legend.Title.DrawText(g, New GDI.Rectangle(LegendRect.X + 4, y, LegendRect.Width - 8, ts.Height))
                y += ts.Height + 2
            End If
            Dim rowH As Integer = CInt(Legend.Font.DrawingFont.GetHeight(g)) + 3
            Dim list As List(Of LegendItem) = Legend.Items.List
            For i As Integer = LegendFirst To Math.Min(list.Count, LegendFirst + LegendRows) - 1
                Dim item As LegendItem = list(i)
                Dim symbol As New GDI.Rectangle(LegendRect.X + 5, y + rowH \ 2 - 4, 12, 8)
                If TypeOf item.Series Is Styles.CustomPoint AndAlso CType(item.Series, Styles.CustomPoint).Pointer.Visible Then
                    Dim cp = CType(item.Series, Styles.CustomPoint)
                    cp.Pointer.DrawPointer(g, symbol.X + 6, symbol.Y + 4, cp.Pointer.Style, item.Color, 4, 4)
                Else
                    Using b = New GDI.SolidBrush(item.Color), p As New GDI.Pen(GDI.Color.Black)
                        g.FillRectangle(b, symbol)
                        g.DrawRectangle(p, symbol)
                    End Using
                End If
                Gfx.TextAt(g, item.Text, Legend.Font, LegendRect.X + 21, y + rowH / 2.0F, GDI.StringAlignment.Near, GDI.StringAlignment.Center)
                y += rowH
            Next
        End Sub

        ' The chart painted into a new bitmap of the given size.
        Friend Function ToBitmap(w As Integer, h As Integer) As GDI.Bitmap
            Dim bmp As New GDI.Bitmap(Math.Max(1, w), Math.Max(1, h))
            Using g = GDI.Graphics.FromImage(bmp)
                g.Clear(GDI.Color.White)
                PaintChart(g, New GDI.Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            layoutKey = Nothing
            Return bmp
        End Function
    End Class

End Namespace
