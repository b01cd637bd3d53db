' Stand-in for the outside chart control Steema.TeeChart, which no package registry serves here.
' It is a plain re-write of only the members this program calls, not the vendor's library.
' This file: pens, brushes, fonts, shapes and the Graphics3D handed to AfterDraw.
Imports GDI = System.Drawing
Imports System.Drawing.Drawing2D

Namespace Steema.TeeChart.Drawing

    Public Structure PointDouble
        Public X As Double
        Public Y As Double

        Public Sub New(x As Double, y As Double)
            Me.X = x
            Me.Y = y
        End Sub
    End Structure

    Public Interface IOpenGL
    End Interface

    Public Enum BevelStyles
        Lowered
        Raised
    End Enum

    Public Enum TextFormat
        Normal
        Text
    End Enum

    ' A pen setting. Colour, width, dash and end cap live in a real GDI+ pen, so changes made
    ' through DrawingPen are kept too. An empty colour (never set) draws in the default colour.
    Public Class ChartPen
        Private ReadOnly gdiPen As New GDI.Pen(GDI.Color.Black, 1)
        Private ReadOnly fallback As GDI.Color = GDI.Color.Black
        Private setColor As GDI.Color = GDI.Color.Black

        Friend Sub New()
        End Sub

        Friend Sub New(color As GDI.Color)
            fallback = color
            Me.Color = color
        End Sub

        Public Property Visible As Boolean = True
        Public Property Transparency As Integer

        Public Property Color As GDI.Color
            Get
                Return setColor
            End Get
            Set(value As GDI.Color)
                setColor = value
                gdiPen.Color = If(value.IsEmpty, fallback, value)
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return CInt(gdiPen.Width)
            End Get
            Set(value As Integer)
                gdiPen.Width = Math.Max(0, value)
            End Set
        End Property

        Public Property Style As DashStyle
            Get
                Return gdiPen.DashStyle
            End Get
            Set(value As DashStyle)
                If value <> DashStyle.Custom Then gdiPen.DashStyle = value
            End Set
        End Property

        Public Property EndCap As LineCap
            Get
                Return gdiPen.EndCap
            End Get
            Set(value As LineCap)
                gdiPen.EndCap = value
            End Set
        End Property

        Public ReadOnly Property DrawingPen As GDI.Pen
            Get
                Return gdiPen
            End Get
        End Property

        ' An independent pen with the same settings.
        Friend Function Copy() As ChartPen
            Dim c As New ChartPen(fallback)
            c.Color = Color : c.Width = Width : c.Style = Style : c.EndCap = EndCap
            c.Visible = Visible : c.Transparency = Transparency
            Return c
        End Function

        ' A copy to draw with, in the given colour (or the pen's own), with transparency applied.
        Friend Function MakePen(Optional color As GDI.Color = Nothing) As GDI.Pen
            Dim c As GDI.Color = If(color.IsEmpty, gdiPen.Color, color)
            Dim p As GDI.Pen = CType(gdiPen.Clone(), GDI.Pen)
            p.Color = Gfx.Fade(c, Transparency)
            If p.Width < 1 Then p.Width = 1
            Return p
        End Function
    End Class

    ''' <summary>
    ''' The gradient settings are only stored. No drawing code in this stub reads StartColor,
    ''' UseMiddle or Visible, so a visible gradient fills nothing, whereas TeeChart paints a visible
    ''' gradient over the brush area.
    ''' </summary>
    Public Class Gradient
        Public Property StartColor As GDI.Color
        Public Property UseMiddle As Boolean
        Public Property Visible As Boolean
    End Class

    ' A fill setting; an empty colour (never set) fills in the default colour.
    Public Class ChartBrush
        Private ReadOnly fallback As GDI.Color = GDI.Color.White

        Friend Sub New()
            Color = fallback
        End Sub

        Friend Sub New(color As GDI.Color)
            fallback = color
            Me.Color = color
        End Sub

        Public Property Color As GDI.Color
        Public Property ForegroundColor As GDI.Color
        Public Property Gradient As New Gradient
        Public Property Transparency As Integer
        Public Property Visible As Boolean = True

        Friend ReadOnly Property Shown As GDI.Color
            Get
                Return If(Color.IsEmpty, fallback, Color)
            End Get
        End Property

        Friend Function MakeBrush(Optional color As GDI.Color = Nothing) As GDI.Brush
            Return New GDI.SolidBrush(Gfx.Fade(If(color.IsEmpty, Shown, color), Transparency))
        End Function
    End Class

    Public Class ChartFont
        Private cached As GDI.Font

        Public Property Name As String = "Arial"
        Public Property Size As Integer = 8
        Public Property Bold As Boolean
        Public Property Italic As Boolean
        Public Property Underline As Boolean
        Public Property Strikeout As Boolean
        Public Property Unit As GDI.GraphicsUnit = GDI.GraphicsUnit.Point
        Public Property Brush As New ChartBrush(GDI.Color.Black)

        Public Property Color As GDI.Color
            Get
                Return Brush.Color
            End Get
            Set(value As GDI.Color)
                Brush.Color = value
            End Set
        End Property

        ' The GDI+ font for the current settings; made again when a setting has changed.
        Public ReadOnly Property DrawingFont As GDI.Font
            Get
                Dim style As GDI.FontStyle = GDI.FontStyle.Regular
                If Bold Then style = style Or GDI.FontStyle.Bold
                If Italic Then style = style Or GDI.FontStyle.Italic
                If Underline Then style = style Or GDI.FontStyle.Underline
                If Strikeout Then style = style Or GDI.FontStyle.Strikeout
                Dim s As Single = If(Size > 0, Size, 8)
                If cached Is Nothing OrElse cached.OriginalFontName <> Name OrElse cached.Size <> s _
                    OrElse cached.Style <> style OrElse cached.Unit <> Unit Then
                    Try
                        cached = New GDI.Font(If(String.IsNullOrEmpty(Name), "Arial", Name), s, style, Unit)
                    Catch
                        cached = New GDI.Font(GDI.FontFamily.GenericSansSerif, s, style, Unit)
                    End Try
                End If
                Return cached
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The bevel settings are only stored. Shape.DrawFrame draws no raised or lowered bevel edges
    ''' whatever Outer, ColorOne or ColorTwo say, unlike TeeChart, which draws the bevel around the
    ''' shape.
    ''' </summary>
    Public Class Bevel
        Public Property ColorOne As GDI.Color
        Public Property ColorTwo As GDI.Color
        Public Property Outer As BevelStyles
    End Class

    Public Class Shadow
        Public Property Brush As New ChartBrush(GDI.Color.DarkGray)
        Public Property Visible As Boolean
    End Class

    ' A framed, filled box.
    Public Class Shape
        Public Property Bevel As New Bevel
        Public Property Brush As New ChartBrush
        Public Property Pen As New ChartPen
        Public Property Shadow As New Shadow
        Public Property Transparency As Integer
        Public Property Transparent As Boolean
        Public Property Visible As Boolean = True
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer
        Public Overridable Property Width As Integer
        Public Overridable Property Height As Integer

        Public Property Color As GDI.Color
            Get
                Return Brush.Color
            End Get
            Set(value As GDI.Color)
                Brush.Color = value
            End Set
        End Property

        ' Fills and frames r as the settings say.
        Friend Sub DrawFrame(g As GDI.Graphics, r As GDI.Rectangle)
            If Shadow.Visible AndAlso Not Transparent Then
                Using b = Shadow.Brush.MakeBrush()
                    g.FillRectangle(b, r.X + 3, r.Y + 3, r.Width, r.Height)
                End Using
            End If
            If Not Transparent AndAlso Brush.Visible Then
                Using b = New GDI.SolidBrush(Gfx.Fade(Brush.Shown, Math.Max(Transparency, Brush.Transparency)))
                    g.FillRectangle(b, r)
                End Using
            End If
            If Pen.Visible AndAlso Not Transparent Then
                Using p = Pen.MakePen()
                    g.DrawRectangle(p, r)
                End Using
            End If
        End Sub
    End Class

    ' A shape holding text.
    Public Class TextShape
        Inherits Shape

        Public Property AutoSize As Boolean = True
        Public Property Font As New ChartFont
        Private textValue As String = ""
        ' The chart showing this text (header, footer, titles): a new text repaints it.
        Friend Owner As Chart

        Public Property Text As String
            Get
                Return textValue
            End Get
            Set(value As String)
                textValue = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property

        Public Property TextAlign As GDI.StringAlignment = GDI.StringAlignment.Center
        Public Property TextFormat As TextFormat

        Public Property Lines As String()
            Get
                Return Text.Replace(vbCrLf, vbLf).Split(ChrW(10))
            End Get
            Set(value As String())
                Text = If(value Is Nothing, "", String.Join(vbCrLf, value))
            End Set
        End Property

        ' Size of the text in pixels.
        Friend Function MeasureText(g As GDI.Graphics) As GDI.Size
            If String.IsNullOrEmpty(Text) Then Return GDI.Size.Empty
            Dim s As GDI.SizeF = g.MeasureString(Text, Font.DrawingFont)
            Return New GDI.Size(CInt(Math.Ceiling(s.Width)), CInt(Math.Ceiling(s.Height)))
        End Function

        ' Frame plus text (this shape's own, or the given one) inside r.
        Friend Sub DrawText(g As GDI.Graphics, r As GDI.Rectangle, Optional other As String = Nothing)
            DrawFrame(g, r)
            Gfx.Text(g, If(other, Text), Font, r, TextAlign)
        End Sub
    End Class

    Public Class TextShapePosition
        Inherits TextShape

        Public Property CustomPosition As Boolean
    End Class

    ' Drawing surface given to AfterDraw; it draws on the Graphics being painted.
    Public Class Graphics3D
        Friend G As GDI.Graphics

        Friend Sub New(chart As Chart)
            Me.Chart = chart
        End Sub

        Public Property Chart As Chart
        Public Property Font As New ChartFont
        Public Property Pen As New ChartPen

        Public Function TextWidth(text As String) As Single
            If String.IsNullOrEmpty(text) Then Return 0
            Return If(G, Gfx.Scratch).MeasureString(text, Font.DrawingFont).Width
        End Function
    End Class

    ' Small drawing helpers shared by the painter.
    Friend Module Gfx
        Friend Function Fade(c As GDI.Color, transparency As Integer) As GDI.Color
            If transparency <= 0 Then Return c
            Dim a As Integer = CInt(c.A * (100 - Math.Min(100, transparency)) / 100)
            Return GDI.Color.FromArgb(a, c.R, c.G, c.B)
        End Function

        Friend Sub Text(g As GDI.Graphics, s As String, font As ChartFont, r As GDI.Rectangle,
                        align As GDI.StringAlignment)
            If String.IsNullOrEmpty(s) Then Return
            Using b = font.Brush.MakeBrush(), f As New GDI.StringFormat()
                f.Alignment = align
                f.LineAlignment = GDI.StringAlignment.Center
                g.DrawString(s, font.DrawingFont, b, New GDI.RectangleF(r.X, r.Y, r.Width + 1, r.Height + 1), f)
            End Using
        End Sub

        ' Text whose reference point (x, y) is placed by the two alignments; angle in degrees.
        Friend Sub TextAt(g As GDI.Graphics, s As String, font As ChartFont, x As Single, y As Single,
                          h As GDI.StringAlignment, v As GDI.StringAlignment, Optional angle As Single = 0)
            If String.IsNullOrEmpty(s) Then Return
            Dim state = g.Save()
            g.TranslateTransform(x, y)
            If angle <> 0 Then g.RotateTransform(angle)
            Using b = font.Brush.MakeBrush(), f As New GDI.StringFormat()
                f.Alignment = h
                f.LineAlignment = v
                g.DrawString(s, font.DrawingFont, b, 0, 0, f)
            End Using
            g.Restore(state)
        End Sub

        Friend Function Measure(g As GDI.Graphics, s As String, font As ChartFont) As GDI.SizeF
            If String.IsNullOrEmpty(s) Then Return New GDI.SizeF(0, font.DrawingFont.GetHeight(g))
            Return g.MeasureString(s, font.DrawingFont)
        End Function

        Private scratchGraphics As GDI.Graphics

        ' A Graphics for measuring text outside painting (kept, not to be disposed).
        Friend ReadOnly Property Scratch As GDI.Graphics
            Get
                If scratchGraphics Is Nothing Then scratchGraphics = GDI.Graphics.FromImage(New GDI.Bitmap(1, 1))
                Return scratchGraphics
            End Get
        End Property
    End Module

End Namespace
