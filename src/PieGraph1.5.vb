' Handles a mouse press on the pie chart by placing whatever the current mode flags ask for: an
' editable text box, a centred symbol, or the first point of a line, box or ellipse. Each
' placement pushes a tag onto UndoList and grows a set of parallel arrays by one slot. Text arrays
' are indexed by nobj and shape arrays by nlines, so one index picks out the same object in every
' array. Positions are kept both in pixels and as chart values from Pie1's screen-to-value
' conversion. The text and symbol modes are cleared after one press, while the shape flags keep
' their values.
Imports Steema.TeeChart.Tools

Partial Public Class PieGraph1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Xpos and Ypos hold the last press point and UndoCount is the top index of UndoList. nobj
    ''' counts placed text tools and nlines counts recorded shapes. Each counter is raised before
    ''' its arrays are resized, so slot 0 stays unused when counting starts at 0.
    ''' </summary>
    Dim Xpos, Ypos, UndoCount, nobj, nlines, LinesCounter, PenSize As Integer
    ''' <summary>
    ''' Mode flags: each one that is True makes the next press place one object of that kind.
    ''' </summary>
    Dim ToolMoveCheck, txtclick, WaterMark, DrawLineBollean, DrawBoxClick, DrawBoxClick2, EllipseDraw, EllipseDraw2 As Boolean
    Dim TextUnderline As Boolean, TextColor, PenColor As Color, PenStyle As System.Drawing.Drawing2D.DashStyle
    ''' <summary>
    ''' LineHatchStyle, PenStylearray, LineColor, LineName, AutoSharp, Left1, Top1, xValue and
    ''' yValue are indexed by nlines. The Text arrays and IsNewText are indexed by nobj.
    ''' </summary>
    Dim FillHatchStyle As System.Drawing.Drawing2D.HatchStyle, LineHatchStyle() As System.Drawing.Drawing2D.HatchStyle
    Dim PenStylearray() As System.Drawing.Drawing2D.DashStyle, LineColor(), TextColors() As Color, LineName() As String
    Dim TextFontNames(), TextStrings() As String, TextFontSizes() As Single, TextLefts(), TextTops(), Left1(), Top1() As Integer
    Dim TextBolds(), TextItalics(), TextUnderlines(), IsNewText(), AutoSharp() As Boolean
    ''' <summary>
    ''' xValue, yValue, TextXValues and TextYValues hold chart-value coordinates. Left1, Top1,
    ''' TextLefts and TextTops hold pixel coordinates of the same objects.
    ''' </summary>
    Dim TextXValues(), TextYValues(), xValue(), yValue() As Double
    Private Sub TChart1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles TChart1.MouseDown
        ' Any runtime error jumps to L0 and drops the rest of this press without a message, while
        ' any arrays already resized keep their new size.
        On Error GoTo L0
        Xpos = e.X : Ypos = e.Y
        ' The font and colour Add Text, Symbol... and Fonts... chose (InsertText1, SymbolText,
        ' ChangeFonts).
        TextFontName = NewFont : TextFontSize = NewFontSize : TextBold = NewFontBold1
        TextItalic = NewFontItalic1 : TextUnderline = NewFontUnderline1 : TextColor = TextColor1
        ' In move mode the press is first handed to CheckObject1 with the click point. The
        ' placement blocks below still run if their flags are set.
        If ToolMoveCheck = True Then CheckObject1(e.X, e.Y)
        If txtclick = True Then
            ' The undo tag is pushed before the tool is built, so UndoList(UndoCount) names the
            ' kind of object added by the latest press.
            UndoCount += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoText"
            ' Raising nobj before ReDim Preserve puts the new tool at the new top index and leaves
            ' earlier tools in their slots.
            nobj += 1
            ReDim Preserve TextTools(nobj)
            TextTools(nobj) = New RectangleTool(TChart1.Chart)
            ' Pixel units make Left and Top agree with the mouse coordinates in e.
            TextTools(nobj).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            TextTools(nobj).AllowResize = True
            TextTools(nobj).AllowEdit = True
            TextTools(nobj).AllowDrag = True
            TextTools(nobj).AutoSize = True
            TextTools(nobj).Shape.Transparent = True
            TextTools(nobj).Shape.Font.Color = TextColor
            TextTools(nobj).Shape.Font.Name = TextFontName
            TextTools(nobj).Shape.Font.Size = TextFontSize
            TextTools(nobj).Shape.Font.Bold = TextBold
            TextTools(nobj).Shape.Font.Italic = TextItalic
            TextTools(nobj).Shape.Font.Underline = TextUnderline
            TextTools(nobj).Shape.CustomPosition = True
            TextTools(nobj).Text = "Enter Text"
            TextTools(nobj).EndEdit()
            TextTools(nobj).Left = e.X
            ' Top is read from Bounds.Height after the text and font are set. For example, height
            ' 20 and e.Y 100 give Top 90, which centres the box vertically on the click while its
            ' left edge sits at the click. The Double result of the division is converted to
            ' Integer on assignment.
            TextTools(nobj).Top = e.Y - (TextTools(nobj).Bounds.Height / 2)
            TextTools(nobj).Shape.Visible = True
            ' The parallel arrays keep a copy of every style setting and the text of this tool in
            ' the same nobj slot.
            ReDim Preserve TextColors(nobj)
            ReDim Preserve TextFontNames(nobj)
            ReDim Preserve TextFontSizes(nobj)
            ReDim Preserve TextBolds(nobj)
            ReDim Preserve TextItalics(nobj)
            ReDim Preserve TextUnderlines(nobj)
            ReDim Preserve TextStrings(nobj)
            ReDim Preserve TextLefts(nobj)
            ReDim Preserve TextTops(nobj)
            ReDim Preserve TextXValues(nobj)
            ReDim Preserve TextYValues(nobj)
            ReDim Preserve IsNewText(nobj) 'new text string
            IsNewText(nobj) = True 'new text string
            TextStrings(nobj) = "Enter Text"
            TextColors(nobj) = TextColor
            TextFontNames(nobj) = TextFontName
            TextFontSizes(nobj) = TextFontSize
            TextBolds(nobj) = TextBold
            TextItalics(nobj) = TextItalic
            TextUnderlines(nobj) = TextUnderline
            TextLefts(nobj) = TextTools(nobj).Left
            TextTops(nobj) = TextTools(nobj).Top
            ' The X value comes from the tool's left edge, while the Y value comes from the
            ' click's y rather than the tool's top.
            TextXValues(nobj) = Pie1.XScreenToValue(TextLefts(nobj))
            TextYValues(nobj) = Pie1.YScreenToValue(e.Y)
            TextTools(nobj).Active = True
            TextTools(nobj).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            UndoDrawToolStripMenuItem.Enabled = True
        End If
        ' Symbol mode places SymbolType as fixed-size text centred on the click, using the same
        ' fonts and the same per-slot bookkeeping as plain text.
        If WaterMark = True Then
            UndoCount += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoText"
            nobj += 1
            ' Only symbol placement advances LinesCounter here, even though the object is stored
            ' in the text arrays.
            LinesCounter += 1
            ReDim Preserve TextTools(nobj)
            TextTools(nobj) = New RectangleTool(TChart1.Chart)
            TextTools(nobj).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            TextTools(nobj).AllowResize = True
            TextTools(nobj).AllowEdit = True
            TextTools(nobj).AllowDrag = True
            ' AutoSize is off so that Width and Height can be set explicitly from the measured
            ' symbol.
            TextTools(nobj).AutoSize = False
            TextTools(nobj).Shape.TextAlign = System.Drawing.StringAlignment.Far
            TextTools(nobj).Shape.Transparent = True
            TextTools(nobj).Shape.Font.Color = TextColor
            TextTools(nobj).Shape.Font.Name = TextFontName
            TextTools(nobj).Shape.Font.Size = TextFontSize
            TextTools(nobj).Shape.Font.Bold = TextBold
            TextTools(nobj).Shape.Font.Italic = TextItalic
            TextTools(nobj).Shape.Font.Underline = TextUnderline
            TextTools(nobj).Shape.CustomPosition = True
            TextTools(nobj).Shape.TextFormat = Steema.TeeChart.Drawing.TextFormat.Text
            TextTools(nobj).Text = SymbolType
            TextTools(nobj).EndEdit()
            ' The chart's Graphics3D font is set to the same face, size, style and pixel unit, so
            ' TextWidth measures the symbol as it will be drawn.
            Pie1.Chart.Graphics3D.Font.Name = TextFontName
            Pie1.Chart.Graphics3D.Font.Size = TextFontSize
            Pie1.Chart.Graphics3D.Font.Italic = TextItalic
            Pie1.Chart.Graphics3D.Font.Bold = TextBold
            Pie1.Chart.Graphics3D.Font.Underline = TextUnderline
            Pie1.Chart.Graphics3D.Font.Color = TextColor
            Pie1.Chart.Graphics3D.Font.Unit = GraphicsUnit.Pixel
            TextTools(nobj).Height = TextTools(nobj).Shape.Font.DrawingFont.Height
            TextTools(nobj).Width = Pie1.Chart.Graphics3D.TextWidth(SymbolType)
            ' Half the width is subtracted to centre the box on the click. For example, width 40
            ' and e.X 200 give Left 180.
            TextTools(nobj).Left = e.X - (TextTools(nobj).Width / 2)
            TextTools(nobj).Top = e.Y - (TextTools(nobj).Bounds.Height / 2)
            TextTools(nobj).Shape.Visible = True
            ' After sizing, the alignment set earlier is replaced with Center so the symbol sits
            ' in the middle of its box.
            TextTools(nobj).Shape.TextAlign = System.Drawing.StringAlignment.Center
            ReDim Preserve TextTools(nobj)
            ReDim Preserve TextColors(nobj)
            ReDim Preserve TextFontNames(nobj)
            ReDim Preserve TextFontSizes(nobj)
            ReDim Preserve TextBolds(nobj)
            ReDim Preserve TextItalics(nobj)
            ReDim Preserve TextUnderlines(nobj)
            ReDim Preserve TextStrings(nobj)
            ReDim Preserve TextLefts(nobj)
            ReDim Preserve TextTops(nobj)
            ReDim Preserve TextXValues(nobj)
            ReDim Preserve TextYValues(nobj)
            ReDim Preserve IsNewText(nobj) 'new text string
            IsNewText(nobj) = True 'new text string
            TextStrings(nobj) = SymbolType
            TextColors(nobj) = TextColor
            TextFontNames(nobj) = TextFontName
            TextFontSizes(nobj) = TextFontSize
            TextBolds(nobj) = TextBold
            TextItalics(nobj) = TextItalic
            TextUnderlines(nobj) = TextUnderline
            TextLefts(nobj) = TextTools(nobj).Left
            TextTops(nobj) = TextTools(nobj).Top
            TextXValues(nobj) = Pie1.XScreenToValue(TextLefts(nobj))
            TextYValues(nobj) = Pie1.YScreenToValue(e.Y)
            TextTools(nobj).Active = True
            TextTools(nobj).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
        End If
        ' Both one-shot flags are cleared after every press, so a text or symbol is placed once
        ' per menu choice. The shape flags below are not cleared, so those modes carry on across
        ' presses.
        WaterMark = False
        txtclick = False
        ' Line mode records only the press point as the start of the line, in pixels and chart
        ' values. DrawLine1's pen is set from the current pen settings.
        If DrawLineBollean = True Then
            UndoCount += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoLine"
            nlines += 1
            UndoDrawToolStripMenuItem.Enabled = True
            DrawLine1.Pen.Color = PenColor
            DrawLine1.Pen.Width = PenSize
            DrawLine1.Pen.Style = PenStyle
            ReDim Preserve PenStylearray(nlines)
            ' Selection on DrawLine1 is turned off while a line is being started.
            DrawLine1.EnableSelect = False
            ReDim Preserve LineName(nlines)
            LineName(nlines) = "Line"
            ReDim Preserve LineHatchStyle(nlines)
            LineHatchStyle(nlines) = FillHatchStyle
            ReDim Preserve LineColor(nlines)
            LineColor(nlines) = PenColor
            ReDim Preserve AutoSharp(nlines)
            ' AutoSharp is False only when PenSize is 0. For example, a size of 1 or more stores
            ' True.
            AutoSharp(nlines) = If(PenSize = 0, False, True)
            ReDim Preserve PenStylearray(nlines)
            PenStylearray(nlines) = PenStyle
            ReDim Preserve Left1(nlines)
            ReDim Preserve Top1(nlines)
            ReDim Preserve xValue(nlines)
            ReDim Preserve yValue(nlines)
            Left1(nlines) = e.X  'mouse location
            Top1(nlines) = e.Y
            xValue(nlines) = Pie1.XScreenToValue(e.X)
            yValue(nlines) = Pie1.YScreenToValue(e.Y)
        End If
        ' Filled box mode keeps the same bookkeeping as a line, and only LineName tells them
        ' apart. All shape modes push the same "UndoLine" tag.
        If DrawBoxClick = True Then
            DrawLine1.Pen.Color = PenColor
            DrawLine1.Pen.Width = PenSize
            DrawLine1.Pen.Style = PenStyle
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoLine"
            nlines += 1
            ReDim Preserve LineName(nlines)
            LineName(nlines) = "FilledBox"
            ReDim Preserve LineHatchStyle(nlines)
            ' The current fill hatch is stored for every shape kind, whether or not that kind is
            ' filled.
            LineHatchStyle(nlines) = FillHatchStyle
            ReDim Preserve LineColor(nlines)
            LineColor(nlines) = PenColor
            ReDim Preserve AutoSharp(nlines)
            AutoSharp(nlines) = If(PenSize = 0, False, True)
            ReDim Preserve PenStylearray(nlines)
            PenStylearray(nlines) = PenStyle
            ReDim Preserve Left1(nlines)
            ReDim Preserve Top1(nlines)
            ReDim Preserve xValue(nlines)
            ReDim Preserve yValue(nlines)
            Left1(nlines) = e.X  'mouse location
            Top1(nlines) = e.Y
            xValue(nlines) = Pie1.XScreenToValue(e.X)
            yValue(nlines) = Pie1.YScreenToValue(e.Y)
        End If
        ' Outline box mode records its first corner the same way, tagged "Box".
        If DrawBoxClick2 = True Then
            DrawLine1.Pen.Width = PenSize
            DrawLine1.Pen.Style = PenStyle
            DrawLine1.Pen.Color = PenColor
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            ' Here nlines is raised before UndoList grows, unlike the other blocks. Both counters
            ' are still advanced before any of their arrays are written.
            nlines += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoLine"
            ReDim Preserve LineName(nlines)
            LineName(nlines) = "Box"
            ReDim Preserve LineHatchStyle(nlines)
            LineHatchStyle(nlines) = FillHatchStyle
            ReDim Preserve LineColor(nlines)
            LineColor(nlines) = PenColor
            ReDim Preserve AutoSharp(nlines)
            AutoSharp(nlines) = If(PenSize = 0, False, True)
            ReDim Preserve PenStylearray(nlines)
            PenStylearray(nlines) = PenStyle
            ReDim Preserve Left1(nlines)
            ReDim Preserve Top1(nlines)
            ReDim Preserve xValue(nlines)
            ReDim Preserve yValue(nlines)
            Left1(nlines) = e.X  'mouse location
            Top1(nlines) = e.Y
            xValue(nlines) = Pie1.XScreenToValue(e.X)
            yValue(nlines) = Pie1.YScreenToValue(e.Y)
        End If
        ' Ellipse mode records the first corner of the ellipse's bounding area, tagged "Ellipse".
        If EllipseDraw = True Then
            DrawLine1.Pen.Width = PenSize
            DrawLine1.Pen.Style = PenStyle
            DrawLine1.Pen.Color = PenColor
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoLine"
            nlines += 1
            ReDim Preserve LineName(nlines)
            LineName(nlines) = "Ellipse"
            ReDim Preserve LineHatchStyle(nlines)
            LineHatchStyle(nlines) = FillHatchStyle
            ReDim Preserve LineColor(nlines)
            LineColor(nlines) = PenColor
            ReDim Preserve AutoSharp(nlines)
            AutoSharp(nlines) = If(PenSize = 0, False, True)
            ReDim Preserve PenStylearray(nlines)
            PenStylearray(nlines) = PenStyle
            ReDim Preserve Left1(nlines)
            ReDim Preserve Top1(nlines)
            ReDim Preserve xValue(nlines)
            ReDim Preserve yValue(nlines)
            Left1(nlines) = e.X  'mouse location
            Top1(nlines) = e.Y
            xValue(nlines) = Pie1.XScreenToValue(e.X)
            yValue(nlines) = Pie1.YScreenToValue(e.Y)
        End If
        ' Filled ellipse mode does the same, tagged "FilledEllipse".
        If EllipseDraw2 = True Then
            DrawLine1.Pen.Width = PenSize
            DrawLine1.Pen.Style = PenStyle
            DrawLine1.Pen.Color = PenColor
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoLine"
            nlines += 1
            ReDim Preserve LineName(nlines)
            LineName(nlines) = "FilledEllipse"
            ReDim Preserve LineHatchStyle(nlines)
            LineHatchStyle(nlines) = FillHatchStyle
            ReDim Preserve LineColor(nlines)
            LineColor(nlines) = PenColor
            ReDim Preserve AutoSharp(nlines)
            AutoSharp(nlines) = If(PenSize = 0, False, True)
            ReDim Preserve PenStylearray(nlines)
            PenStylearray(nlines) = PenStyle
            ReDim Preserve Left1(nlines)
            ReDim Preserve Top1(nlines)
            ReDim Preserve xValue(nlines)
            ReDim Preserve yValue(nlines)
            Left1(nlines) = e.X  'mouse location
            Top1(nlines) = e.Y
            xValue(nlines) = Pie1.XScreenToValue(e.X)
            yValue(nlines) = Pie1.YScreenToValue(e.Y)
        End If
' This is the error target for the whole handler and also where the normal path ends.
L0:
    End Sub
End Class
