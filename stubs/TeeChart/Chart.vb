' Stand-in for the outside chart control Steema.TeeChart, which no package registry serves here.
' It is a plain re-write of only the members this program calls, not the vendor's library.
' This file: the chart model (Chart, axes, legend, titles, walls, zoom) and the event arguments.
Imports GDI = System.Drawing
Imports Steema.TeeChart.Drawing

Namespace Steema.TeeChart

    Public Enum AxisLabelStyle
        Auto
        Value
        Text
    End Enum

    Public Enum PositionUnits
        Percent
        Pixels
    End Enum

    Public Enum LegendAlignments
        ''' <summary>
        ''' Only Right is defined here, while TeeChart's LegendAlignments also has Left, Top and
        ''' Bottom.
        ''' </summary>
        Right
    End Enum

    Public Enum LegendStyles
        Auto
        Series
        Values
    End Enum

    Public Enum ScrollModes
        ''' <summary>
        ''' Only None is defined here, while TeeChart's ScrollModes also offers Horizontal, Vertical
        ''' and Both.
        ''' </summary>
        None
    End Enum

    Public Enum ZoomDirections
        ''' <summary>
        ''' Horizontal is not defined here, unlike TeeChart, whose ZoomDirections also includes it.
        ''' Code that names it will not compile against this stub.
        ''' </summary>
        Vertical = 1
        Both = 2
        None = 3
    End Enum

    Public Class GetAxisLabelEventArgs
        Inherits EventArgs
        Public Property LabelText As String
        Public Property ValueIndex As Integer
    End Class

    Public Class GetLegendTextEventArgs
        Inherits EventArgs
        Public Property Index As Integer
        Public Property Text As String
    End Class

    ''' <summary>
    ''' The class is empty in this stub, unlike TeeChart, where the arguments carry the label's
    ''' index and value and a Stop flag. A handler here can read or set nothing.
    ''' </summary>
    Public Class GetNextAxisLabelEventArgs
        Inherits EventArgs
    End Class

    Public Class Aspect
        Public Property Chart3DPercent As Integer = 15
        Public Property Elevation As Integer = 345
        Public Property ElevationFloat As Double = 345
        Public Property Orthogonal As Boolean = True
        Public Property Perspective As Integer
        Public Property Rotation As Integer = 345
        Public Property RotationFloat As Double = 345
        ''' <summary>
        ''' View3D starts as False in this stub, whereas a new TeeChart chart is drawn in 3D by
        ''' default.
        ''' </summary>
        Public Property View3D As Boolean
        Public Property Zoom As Integer = 100
        Public Property ZoomFloat As Double = 100
    End Class

    Public Class TicksPen
        Inherits ChartPen
        Public Property Length As Integer = 4
    End Class

    Public Class GridPen
        Inherits ChartPen
        Public Property Centered As Boolean
        Public Property DrawEvery As Integer = 1
    End Class

    Public Class AxisLabels
        Inherits TextShape
        Public Property OnAxis As Boolean = True
        Public Property RoundFirstLabel As Boolean = True
        Public Property Style As AxisLabelStyle
        Public Property ValueFormat As String = "#,##0.###"
    End Class

    Public Class AxisTitle
        Inherits TextShape

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property
    End Class

    ' One label of an axis: its value and text (and the point it came from, or -1).
    Friend Class AxisLabelItem
        Friend Value As Double
        Friend Text As String
        Friend Index As Integer = -1
    End Class

    Friend Enum AxisKind
        Left
        Top
        Right
        Bottom
        Depth
    End Enum

    Public Class Axis
        Friend ReadOnly Owner As Chart
        Friend ReadOnly Kind As AxisKind
        Private minSet, maxSet As Double
        Private cacheKey As String
        Private cacheLo, cacheHi As Double
        Private logStart As Double = 1
        ' Pixel geometry from the last layout: the ends along the axis and the axis line position.
        Friend StartPx As Integer, EndPx As Integer = 100, PosPx As Integer
        ' Width (vertical axis) or height (horizontal axis) of the widest label.
        Friend LabelSpace As Integer

        Friend Sub New(owner As Chart, kind As AxisKind)
            Me.Owner = owner
            Me.Kind = kind
            Grid.Color = GDI.Color.FromArgb(210, 210, 210)
            MinorGrid.Visible = False
            MinorGrid.Color = GDI.Color.FromArgb(230, 230, 230)
            MinorTicks.Length = 2
            TicksInner.Visible = False
            AxisPen.Width = 2
            Labels.Transparent = True
            Title.Transparent = True
            Title.Font.Size = 9
            Title.Owner = owner
        End Sub

        Public Property AutomaticMaximum As Boolean = True
        Public Property AutomaticMinimum As Boolean = True
        Public Property AxisPen As New ChartPen
        Public Property Grid As New GridPen
        Public Property Increment As Double
        Public Property Labels As New AxisLabels
        Public Property Logarithmic As Boolean
        Public Property LogarithmicBase As Double = 10
        Public Property MaximumOffset As Integer
        Public Property MinimumOffset As Integer
        Public Property MaximumRound As Boolean
        Public Property MinimumRound As Boolean
        Public Property MinorGrid As New ChartPen
        Public Property MinorTickCount As Integer = 3
        Public Property MinorTicks As New TicksPen
        Public Property PositionUnits As PositionUnits
        Public Property RelativePosition As Double
        Public Property StartEndPositionUnits As PositionUnits
        Public Property StartPosition As Double
        Public Property EndPosition As Double = 100
        Public Property TickOnLabelsOnly As Boolean = True
        Public Property Ticks As New TicksPen
        Public Property TicksInner As New TicksPen
        Public Property Title As New AxisTitle
        Public Property Visible As Boolean = True

        Public Property Automatic As Boolean
            Get
                Return AutomaticMinimum AndAlso AutomaticMaximum
            End Get
            Set(value As Boolean)
                AutomaticMinimum = value
                AutomaticMaximum = value
            End Set
        End Property

        Public Property Minimum As Double
            Get
                Dim lo, hi As Double
                GetRange(lo, hi)
                Return lo
            End Get
            Set(value As Double)
                minSet = value
            End Set
        End Property

        Public Property Maximum As Double
            Get
                Dim lo, hi As Double
                GetRange(lo, hi)
                Return hi
            End Get
            Set(value As Double)
                maxSet = value
            End Set
        End Property

        Public ReadOnly Property MinXValue As Double
            Get
                Return DataExtent(True, False)
            End Get
        End Property

        Public ReadOnly Property MaxXValue As Double
            Get
                Return DataExtent(True, True)
            End Get
        End Property

        Public ReadOnly Property MinYValue As Double
            Get
                Return DataExtent(False, False)
            End Get
        End Property

        Public ReadOnly Property MaxYValue As Double
            Get
                Return DataExtent(False, True)
            End Get
        End Property

        Public Sub SetMinMax(min As Double, max As Double)
            minSet = Math.Min(min, max)
            maxSet = Math.Max(min, max)
            Automatic = False
            Owner.Invalidate()
        End Sub

        ' Moves the shown range by offset (in axis units).
        Public Sub Scroll(offset As Double, checkLimits As Boolean)
            Dim lo, hi As Double
            GetRange(lo, hi)
            If checkLimits Then
                Dim dlo As Double = DataExtent(Horizontal, False), dhi As Double = DataExtent(Horizontal, True)
                If offset > 0 Then offset = Math.Max(0, Math.Min(offset, dhi - hi))
                If offset < 0 Then offset = Math.Min(0, Math.Max(offset, dlo - lo))
            End If
            SetMinMax(lo + offset, hi + offset)
        End Sub

        Public Function CalcXPosValue(value As Double) As Integer
            Return ToPixel(value)
        End Function

        Public Function CalcYPosValue(value As Double) As Integer
            Return ToPixel(value)
        End Function

        Friend ReadOnly Property Horizontal As Boolean
            Get
                Return Kind = AxisKind.Bottom OrElse Kind = AxisKind.Top
            End Get
        End Property

        Friend Function Series() As List(Of Styles.Series)
            Return Owner.SeriesList.FindAll(Function(s) s.Active AndAlso s.UsesAxis(Me))
        End Function

        ' Shown when visible and it has something to show: a series on it, or limits set by the code.
        Friend Function IsShown() As Boolean
            If Not Visible OrElse Kind = AxisKind.Depth Then Return False
            Return Series().Count > 0 OrElse Not Automatic
        End Function

        ' Smallest or largest X (horizontal) or Y value of the active series on this axis.
        Private Function DataExtent(horiz As Boolean, max As Boolean) As Double
            Dim lo As Double = Double.MaxValue, hi As Double = Double.MinValue
            For Each s In Series()
                s.AddExtent(horiz, lo, hi)
            Next
            If lo > hi Then Return 0
            Return If(max, hi, lo)
        End Function

        ' The shown range: the code's limits, or for automatic ends the extent of the series values.
        Friend Sub GetRange(ByRef lo As Double, ByRef hi As Double)
            Dim key As String = String.Join("|", Styles.Series.DataVersion, AutomaticMinimum, AutomaticMaximum,
                minSet, maxSet, Logarithmic, LogarithmicBase, MinimumRound, MaximumRound, Increment)
            If key <> cacheKey Then
                Dim dlo As Double = Double.MaxValue, dhi As Double = Double.MinValue
                For Each s In Series()
                    s.AddExtent(Horizontal, dlo, dhi)
                Next
                If dlo > dhi Then dlo = 0 : dhi = 0
                ' Where a log axis whose minimum is 0 or less starts: at 1, or at the power of the
                ' base below the smallest (positive) value when that is below 1.
                logStart = If(dlo > 0 AndAlso dlo < 1, Math.Pow(LogarithmicBase, Math.Floor(Math.Log(dlo) / Math.Log(LogarithmicBase) + 0.000000001)), 1)
                If Logarithmic AndAlso dlo <= 0 Then dlo = If(dhi > 1, 1, dhi / LogarithmicBase)
                If Logarithmic AndAlso dhi <= 0 Then dlo = 1 : dhi = LogarithmicBase
                cacheLo = If(AutomaticMinimum, dlo, minSet)
                cacheHi = If(AutomaticMaximum, dhi, maxSet)
                If cacheLo = cacheHi AndAlso (AutomaticMinimum OrElse AutomaticMaximum) Then
                    If Logarithmic AndAlso cacheLo > 0 Then
                        cacheLo /= LogarithmicBase : cacheHi *= LogarithmicBase
                    Else
                        cacheLo -= 1 : cacheHi += 1
                    End If
                End If
                If Not Logarithmic AndAlso cacheHi > cacheLo Then
                    Dim stepValue As Double = If(Increment > 0, Increment, NiceStep((cacheHi - cacheLo) / 8))
                    If MinimumRound AndAlso AutomaticMinimum Then cacheLo = Math.Floor(cacheLo / stepValue) * stepValue
                    If MaximumRound AndAlso AutomaticMaximum Then cacheHi = Math.Ceiling(cacheHi / stepValue) * stepValue
                End If
                cacheKey = key
            End If
            lo = cacheLo
            hi = cacheHi
        End Sub

        ' The range as drawn: a log axis with a minimum of 0 or less starts at a positive value.
        Private Sub DrawnRange(ByRef lo As Double, ByRef hi As Double)
            GetRange(lo, hi)
            If Logarithmic AndAlso lo <= 0 Then lo = logStart
        End Sub

        ' Pixels of the minimum and maximum ends (after the offsets).
        Private Sub Ends(ByRef a As Double, ByRef b As Double)
            If Horizontal Then
                a = StartPx + MinimumOffset : b = EndPx - MaximumOffset
            Else
                a = EndPx - MinimumOffset : b = StartPx + MaximumOffset
            End If
        End Sub

        Private Function Fraction(value As Double, lo As Double, hi As Double) As Double
            If Logarithmic Then
                If value <= 0 OrElse lo <= 0 OrElse hi <= lo Then Return 0
                Return (Math.Log(value) - Math.Log(lo)) / (Math.Log(hi) - Math.Log(lo))
            End If
            If hi = lo Then Return 0
            Return (value - lo) / (hi - lo)
        End Function

        ' Value to pixel, with the layout the chart was last drawn with.
        Friend Function ToPixelD(value As Double) As Double
            Owner.EnsureLayout()
            Dim lo, hi, a, b As Double
            DrawnRange(lo, hi)
            Ends(a, b)
            Dim p As Double = a + Fraction(value, lo, hi) * (b - a)
            If Double.IsNaN(p) Then Return a
            Return Math.Max(-1000000.0, Math.Min(1000000.0, p))
        End Function

        Friend Function ToPixel(value As Double) As Integer
            Return CInt(Math.Round(ToPixelD(value)))
        End Function

        ' Pixel to value: the inverse of ToPixel.
        Friend Function ToValue(pixel As Double) As Double
            Owner.EnsureLayout()
            Dim lo, hi, a, b As Double
            DrawnRange(lo, hi)
            Ends(a, b)
            If a = b Then Return lo
            Dim f As Double = (pixel - a) / (b - a)
            If Logarithmic AndAlso lo > 0 AndAlso hi > 0 Then
                Return Math.Exp(Math.Log(lo) + f * (Math.Log(hi) - Math.Log(lo)))
            End If
            Return lo + f * (hi - lo)
        End Function

        Friend Shared Function NiceStep(raw As Double) As Double
            If raw <= 0 OrElse Double.IsNaN(raw) OrElse Double.IsInfinity(raw) Then Return 1
            Dim magnitude As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim r As Double = raw / magnitude
            If r <= 1 Then Return magnitude
            If r <= 2 Then Return 2 * magnitude
            If r <= 5 Then Return 5 * magnitude
            Return 10 * magnitude
        End Function

        Friend Function FormatValue(v As Double) As String
            Try
                Return v.ToString(If(String.IsNullOrEmpty(Labels.ValueFormat), "#,##0.###", Labels.ValueFormat))
            Catch
                Return v.ToString()
            End Try
        End Function

        ' Step between value labels: the code's Increment (made coarser while labels would
        ' overlap), or a round step for the axis length.
        Friend Function LabelStep(g As GDI.Graphics, lo As Double, hi As Double) As Double
            Dim length As Double = Math.Max(20, Math.Abs(EndPx - StartPx))
            Dim spacing As Double
            If Horizontal Then
                spacing = Math.Max(Gfx.Measure(g, FormatValue(lo), Labels.Font).Width,
                                   Gfx.Measure(g, FormatValue(hi), Labels.Font).Width) + 10
            Else
                spacing = Labels.Font.DrawingFont.GetHeight(g) * 1.6
            End If
            Dim maxCount As Double = Math.Max(1, length / spacing)
            If Increment > 0 Then
                Dim k As Double = Math.Max(1, Math.Ceiling((hi - lo) / Increment / maxCount))
                Return Increment * k
            End If
            Return NiceStep((hi - lo) / maxCount)
        End Function

        ' The labels to draw, from the series' point labels (text style) or at round values.
        Friend Function LabelList(g As GDI.Graphics, raiseEvents As Boolean) As List(Of AxisLabelItem)
            Dim list As New List(Of AxisLabelItem)
            Dim lo, hi As Double
            DrawnRange(lo, hi)
            If Not (hi >= lo) Then Return list
            Dim textSource As Styles.Series = Nothing
            If Labels.Style <> AxisLabelStyle.Value Then
                For Each s In Series()
                    If Labels.Style = AxisLabelStyle.Text OrElse (Horizontal AndAlso s.HasLabels()) Then textSource = s : Exit For
                Next
            End If
            If textSource IsNot Nothing Then
                For i As Integer = 0 To textSource.Count - 1
                    Dim v As Double = If(Horizontal, textSource.XValues(i), textSource.YValues(i))
                    If v >= lo AndAlso v <= hi Then
                        list.Add(New AxisLabelItem With {.Value = v, .Text = textSource.LabelsList(i), .Index = i})
                    End If
                Next
            ElseIf Logarithmic Then
                If lo > 0 AndAlso LogarithmicBase > 1 Then
                    Dim k As Integer = CInt(Math.Ceiling(Math.Log(lo) / Math.Log(LogarithmicBase) - 0.000000001))
                    Dim v As Double = Math.Pow(LogarithmicBase, k)
                    While v <= hi * 1.000000001 AndAlso list.Count < 100
                        list.Add(New AxisLabelItem With {.Value = v, .Text = FormatValue(v)})
                        k += 1
                        v = Math.Pow(LogarithmicBase, k)
                    End While
                End If
            ElseIf hi > lo Then
                Dim stepValue As Double = LabelStep(g, lo, hi)
                Dim v As Double = If(Labels.RoundFirstLabel, Math.Ceiling(lo / stepValue - 0.000000001) * stepValue, lo)
                While v <= hi + stepValue * 0.000000001 AndAlso list.Count < 1000
                    Dim shown As Double = If(Math.Abs(v) < stepValue * 0.000000001, 0, v)
                    list.Add(New AxisLabelItem With {.Value = shown, .Text = FormatValue(shown)})
                    v += stepValue
                End While
            Else
                list.Add(New AxisLabelItem With {.Value = lo, .Text = FormatValue(lo)})
            End If
            If raiseEvents AndAlso Owner.Control IsNot Nothing Then
                For Each item In list
                    item.Text = Owner.Control.OnGetAxisLabel(Me, item.Index, item.Text)
                Next
            End If
            Return list
        End Function
    End Class

    Public Class Axes
        Friend Sub New(owner As Chart)
            Left = New Axis(owner, AxisKind.Left)
            Top = New Axis(owner, AxisKind.Top)
            Right = New Axis(owner, AxisKind.Right)
            Bottom = New Axis(owner, AxisKind.Bottom)
            Depth = New Axis(owner, AxisKind.Depth)
            DepthTop = New Axis(owner, AxisKind.Depth)
        End Sub

        Public ReadOnly Property Left As Axis
        Public ReadOnly Property Top As Axis
        Public ReadOnly Property Right As Axis
        Public ReadOnly Property Bottom As Axis
        Public ReadOnly Property Depth As Axis
        Public ReadOnly Property DepthTop As Axis

        Friend Function All() As Axis()
            Return {Left, Top, Right, Bottom}
        End Function
    End Class

    ' Header, footer and their sub-titles.
    Public Class Title
        Inherits TextShapePosition

        Friend Sub New(fontSize As Integer)
            Font.Size = fontSize
            Transparent = True
        End Sub

        ' Width and height are those of the text unless the code set them.
        Public Overrides Property Width As Integer
            Get
                If MyBase.Width > 0 Then Return MyBase.Width
                Return MeasureText(Gfx.Scratch).Width
            End Get
            Set(value As Integer)
                MyBase.Width = value
            End Set
        End Property

        Public Overrides Property Height As Integer
            Get
                If MyBase.Height > 0 Then Return MyBase.Height
                Return MeasureText(Gfx.Scratch).Height
            End Get
            Set(value As Integer)
                MyBase.Height = value
            End Set
        End Property

        Friend Function IsShown() As Boolean
            Return Visible AndAlso Not String.IsNullOrEmpty(Text)
        End Function
    End Class

    Public Class LegendTitle
        Inherits TextShape
    End Class

    Public Class LegendItem
        Private itemText As String = ""
        Friend Custom As Boolean

        Public Property Text As String
            Get
                Return itemText
            End Get
            Set(value As String)
                itemText = value
                Custom = True
            End Set
        End Property

        Friend Color As GDI.Color
        Friend Series As Styles.Series
        Friend ValueIndex As Integer
        Friend Sub SetDefault(value As String)
            itemText = value
        End Sub
    End Class

    Public Class LegendItems
        Friend ReadOnly List As New List(Of LegendItem)

        Default Public ReadOnly Property Item(index As Integer) As LegendItem
            Get
                Return List(index)
            End Get
        End Property
    End Class

    Public Class Legend
        Inherits TextShapePosition

        Friend Sub New()
            Title.Transparent = True
            Title.Font.Bold = True
        End Sub

        Public Property Alignment As LegendAlignments
        Public Property DrawBehind As Boolean
        Public ReadOnly Property Items As New LegendItems
        Public Property LegendStyle As LegendStyles
        Public Property ResizeChart As Boolean = True
        Public Property Series As Styles.Series
        Public Property Title As New LegendTitle
        Public Property TopLeftPos As Integer
    End Class

    Public Class Panel
        Inherits Shape

        Friend Sub New()
            Pen.Visible = False
        End Sub

        Public Property MarginLeft As Double = 3
        Public Property MarginRight As Double = 3
    End Class

    Public Class Wall
        Inherits Shape
    End Class

    Public Class Walls
        Public Property Back As New Wall
        Public Property Bottom As New Wall
        Public Property Left As New Wall
        Public Property Right As New Wall
        Public Property Visible As Boolean = True
    End Class

    Public Class Scroll
        Public Property Allow As ScrollModes
    End Class

    Public Class Zoom
        Private ReadOnly owner As Chart

        Friend Sub New(owner As Chart)
            Me.owner = owner
        End Sub

        Public Property Animated As Boolean
        Public Property Direction As ZoomDirections = ZoomDirections.Both
        Public Property FullRepaint As Boolean
        Public Property History As Boolean
        Public Property MouseButton As Windows.Forms.MouseButtons = Windows.Forms.MouseButtons.Left

        ' Zooms all shown axes about their middle: 125 shows 100/125 of the range.
        Public Sub ZoomPercent(percent As Double)
            If percent <= 0 Then Return
            For Each a In owner.Axes.All()
                Dim lo, hi As Double
                a.GetRange(lo, hi)
                Dim mid As Double = (lo + hi) / 2, half As Double = (hi - lo) / 2 * 100 / percent
                a.SetMinMax(mid - half, mid + half)
            Next
        End Sub
    End Class

    Public Class Printer
        Private ReadOnly owner As Chart

        Friend Sub New(owner As Chart)
            Me.owner = owner
        End Sub

        ' Print preview of the chart through a PrintDocument; the dialog's print button prints it.
        Public Sub Preview()
            Using doc As New Printing.PrintDocument()
                doc.DocumentName = "Chart"
                doc.DefaultPageSettings.Landscape = owner.Width > owner.Height
                AddHandler doc.PrintPage,
                    Sub(sender As Object, e As Printing.PrintPageEventArgs)
                        Dim m As GDI.Rectangle = e.MarginBounds
                        Dim scale As Double = Math.Min(m.Width / owner.Width, m.Height / owner.Height)
                        Using bmp = owner.ToBitmap(owner.Width, owner.Height)
                            e.Graphics.DrawImage(bmp, m.X, m.Y, CInt(owner.Width * scale), CInt(owner.Height * scale))
                        End Using
                        e.HasMorePages = False
                    End Sub
                Using dlg As New Windows.Forms.PrintPreviewDialog()
                    dlg.Document = doc
                    dlg.Width = 800
                    dlg.Height = 600
                    dlg.ShowDialog()
                End Using
            End Using
        End Sub
    End Class

    Public Class SeriesCollection
        Private ReadOnly owner As Chart

        Friend Sub New(owner As Chart)
            Me.owner = owner
        End Sub

        Public Function Add(s As Styles.Series) As Styles.Series
            owner.AddSeries(s)
            Return s
        End Function

        Default Public ReadOnly Property Item(index As Integer) As Styles.Series
            Get
                Return owner.SeriesList(index)
            End Get
        End Property
    End Class

    ' Everything the chart holds; TChart shows it. The painting is in Painter.vb.
    Partial Public Class Chart
        Friend Control As TChart
        Friend ReadOnly SeriesList As New List(Of Styles.Series)
        Friend ReadOnly ToolList As New List(Of Tools.Tool)
        Friend ReadOnly SeriesItems As SeriesCollection
        Friend ReadOnly Footer As New Title(8)
        Friend ReadOnly SubHeader As New Title(8)
        Friend ReadOnly SubFooter As New Title(8)
        Friend ReadOnly Printer As Printer

        Friend Sub New(control As TChart)
            Me.Control = control
            Axes = New Axes(Me)
            Zoom = New Zoom(Me)
            Tools = New Global.Steema.TeeChart.Tools.ToolsCollection(Me)
            Graphics3D = New Graphics3D(Me)
            Export = New Global.Steema.TeeChart.Export.Exports(Me)
            SeriesItems = New SeriesCollection(Me)
            Printer = New Printer(Me)
            Header.Text = ""
            For Each t As TextShape In {Header, SubHeader, Footer, SubFooter, Legend.Title}
                t.Owner = Me
            Next
            Walls.Back.Pen.Color = GDI.Color.Gray
        End Sub

        Public ReadOnly Property Aspect As New Aspect
        Public ReadOnly Property Axes As Axes
        Public ReadOnly Property Export As Global.Steema.TeeChart.Export.Exports
        Public ReadOnly Property Graphics3D As Graphics3D
        Public ReadOnly Property Header As New Title(12)
        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property Panel As New Panel
        Public ReadOnly Property Tools As Global.Steema.TeeChart.Tools.ToolsCollection
        Public ReadOnly Property Walls As New Walls
        Public ReadOnly Property Zoom As Zoom

        Friend ReadOnly Property Width As Integer
            Get
                Return If(Control Is Nothing, 400, Math.Max(1, Control.ClientSize.Width))
            End Get
        End Property

        Friend ReadOnly Property Height As Integer
            Get
                Return If(Control Is Nothing, 300, Math.Max(1, Control.ClientSize.Height))
            End Get
        End Property

        Friend Sub Invalidate()
            If Control IsNot Nothing Then Control.Invalidate()
        End Sub

        Friend Sub AddSeries(s As Styles.Series)
            If s Is Nothing OrElse SeriesList.Contains(s) Then Return
            SeriesList.Add(s)
            s.Attach(Me, SeriesList.Count - 1)
            Invalidate()
        End Sub
    End Class

End Namespace
