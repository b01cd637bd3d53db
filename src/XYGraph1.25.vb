' Handles mouse presses on a TeeChart chart and starts an annotation at the press point. A press
' can place an editable text box or a symbol glyph, each as a RectangleTool, or record the start
' of a line, box, ellipse or filled shape. Mode flags set outside this handler choose which
' branches run, and several can run for one press. Each annotation adds an entry to the undo
' journal Mrc, indexed by pointer. Text and symbol items go into arrays indexed by nSV, and shapes
' go into arrays indexed by NumLine. Positions are stored both in pixels and, through Points1, in
' axis values.
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Math
Imports System.Drawing.Text
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing


Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pixel position of the most recent press on the chart, set on every press before any mode is
    ''' checked.
    ''' </summary>
    Private mouseX, mouseY As Integer
    ''' <summary>
    ''' Mode flags, each tested by its own independent If in TChart1_MouseDown. AddDraw and
    ''' SetSymbol are cleared after every press, so text and symbol placement happen once per
    ''' selection. The shape flags are left as they are.
    ''' </summary>
    Private Test, AddDraw, SetSymbol, Draw, Dbox, DRect, DEllipse, Dcircle As Boolean
    ''' <summary>
    ''' Counters are incremented before each ReDim, so from their default of zero the first entry
    ''' lands at index 1 and element 0 of every array stays unused. nSV is the last index of the
    ''' text and symbol arrays, NumLine the last index of the shape arrays, and nSO counts symbols
    ''' only.
    ''' </summary>
    Private pointer, nSV, nSO, NumLine As Integer
    ''' <summary>
    ''' Undo journal in creation order: "UndoText" for a text or symbol item, "UndoLine" for any of
    ''' the five shape kinds.
    ''' </summary>
    Private Mrc() As String
    ''' <summary>
    ''' RectangleTool objects attached to TChart1, one per text or symbol item, at the same index as
    ''' the Line* and Item* arrays.
    ''' </summary>
    Private Ilg() As RectangleTool
    ''' <summary>
    ''' Current style settings. Each is copied into a new item or shape when it is created, so
    ''' changing them later does not alter earlier items.
    ''' </summary>
    Private TextColor, Pen_Color As Color
    Private LineFont As String
    Private LineSize, PenSize As Integer
    Private FontBold, FontItalic, FontUnderLine As Boolean
    Private PenStyle As DashStyle
    Private FillHatchStyle As HatchStyle
    ''' <summary>
    ''' Per-item copies of the text style at creation, parallel to Ilg.
    ''' </summary>
    Private LineCompCol() As Color
    Private LineTextName(), LineText() As String
    Private LineTextSize() As Integer
    Private LineTextBold(), LineTextItalic(), LineTextUnderLine(), IsText() As Boolean
    ''' <summary>
    ''' Pixel left and top of each item's box at creation.
    ''' </summary>
    Private ItemLeft(), ItemTop() As Integer
    ''' <summary>
    ''' Axis-value position of each item, converted through Points1's scales at the moment of the
    ''' press.
    ''' </summary>
    Private ItemPosX(), ItemPosY() As Double
    ''' <summary>
    ''' Per-shape style arrays, indexed by NumLine and filled by whichever shape branch runs.
    ''' </summary>
    Private LineStyle() As DashStyle
    ''' <summary>
    ''' Holds "Line", "FilledBox", "Box", "Ellipse" or "FilledEllipse". All shape kinds share
    ''' NumLine, so this value is what tells their entries apart.
    ''' </summary>
    Private ShapeType() As String
    Private FillBr() As HatchStyle
    Private FillBrCol() As Color
    Private lFIll() As Boolean
    ''' <summary>
    ''' Start point of each shape in pixels and in axis values. Only the start is recorded on
    ''' mouse-down.
    ''' </summary>
    Private StartX(), StartY() As Integer
    Private ValueStartX(), ValueStartY() As Double

    Private Sub TChart1_MouseDown(ByVal sender As System.Object,
 ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseDown

        ' Any runtime error jumps to caca and silently abandons the rest of the press. Arrays
        ' grown before the error keep their new size.
        On Error GoTo caca

        mouseX = e.X
        mouseY = e.Y

        ' Test mode passes the press to CheckObject1 first, and the other mode checks still run
        ' afterwards.
        If Test Then
            Call CheckObject1(e.X, e.Y)
        End If

        If AddDraw Then
            pointer = pointer + 1
            ' ReDim Preserve grows the array by one slot per press and keeps every earlier entry.
            ReDim Preserve Mrc(pointer)
            Mrc(pointer) = "UndoText"

            nSV = nSV + 1
            ReDim Preserve Ilg(nSV)
            Ilg(nSV) = New RectangleTool(TChart1.Chart)
            Ilg(nSV).PositionUnits = PositionUnits.Pixels
            Ilg(nSV).AllowResize = True
            Ilg(nSV).AllowEdit = True
            Ilg(nSV).AllowDrag = True
            Ilg(nSV).AutoSize = True
            Ilg(nSV).Shape.Transparent = True
            Ilg(nSV).Shape.Font.Color = TextColor
            Ilg(nSV).Shape.Font.Name = LineFont
            Ilg(nSV).Shape.Font.Size = LineSize
            Ilg(nSV).Shape.Font.Bold = FontBold
            Ilg(nSV).Shape.Font.Italic = FontItalic
            Ilg(nSV).Shape.Font.Underline = FontUnderLine
            Ilg(nSV).Shape.CustomPosition = True
            Ilg(nSV).Text = "Enter Text"
            Ilg(nSV).EndEdit()
            Ilg(nSV).Left = e.X
            ' Centres the box vertically on the press. For example, a press at y=200 with a
            ' 20-pixel-high box gives Top 190.
            Ilg(nSV).Top = e.Y - Ilg(nSV).Bounds.Height / 2
            Ilg(nSV).Shape.Visible = True
            ReDim Preserve LineCompCol(nSV)
            ReDim Preserve LineTextName(nSV)
            ReDim Preserve LineTextSize(nSV)
            ReDim Preserve LineTextBold(nSV)
            ReDim Preserve LineTextItalic(nSV)
            ReDim Preserve LineTextUnderLine(nSV)
            ReDim Preserve LineText(nSV)

            ReDim Preserve ItemLeft(nSV)
            ReDim Preserve ItemTop(nSV)

            ReDim Preserve ItemPosX(nSV)
            ReDim Preserve ItemPosY(nSV)

            ReDim Preserve IsText(nSV)

            IsText(nSV) = True
            LineText(nSV) = "Enter Text"
            LineCompCol(nSV) = TextColor
            LineTextName(nSV) = LineFont
            LineTextSize(nSV) = LineSize
            LineTextBold(nSV) = FontBold
            LineTextItalic(nSV) = FontItalic
            LineTextUnderLine(nSV) = FontUnderLine
            ItemLeft(nSV) = Ilg(nSV).Left
            ItemTop(nSV) = Ilg(nSV).Top
            ' X comes from the box's left edge but Y from the press point, so the stored Y is the
            ' box's vertical centre rather than its top.
            ItemPosX(nSV) = Points1.XScreenToValue(ItemLeft(nSV))
            ItemPosY(nSV) = Points1.YScreenToValue(e.Y)

            Ilg(nSV).Active = True
            Ilg(nSV).Shape.Visible = True

            ' Enables undo as soon as there is at least one journal entry to reverse.
            UndoDrawToolStripMenuItem.Enabled = True
            UndoDrawToolStripMenuItem.Enabled = True
        End If


        ' Symbol placement. The box is not autosized and clips its text, so its size has to be
        ' measured from the glyph in SymbolType.
        If SetSymbol Then
            pointer = pointer + 1
            ReDim Preserve Mrc(pointer)
            Mrc(pointer) = "UndoText"

            nSV = nSV + 1
            nSO = nSO + 1
            ReDim Preserve Ilg(nSV)
            Ilg(nSV) = New RectangleTool(TChart1.Chart)
            Ilg(nSV).PositionUnits = PositionUnits.Pixels
            Ilg(nSV).TextAlign = StringAlignment.Center


            Ilg(nSV).AllowResize = True
            Ilg(nSV).AllowEdit = True
            Ilg(nSV).AllowDrag = True
            Ilg(nSV).AutoSize = False
            Ilg(nSV).ClipText = True

            Ilg(nSV).Shape.Transparent = True
            Ilg(nSV).Shape.Font.Color = TextColor
            Ilg(nSV).Shape.Font.Name = LineFont
            Ilg(nSV).Shape.Font.Size = LineSize
            Ilg(nSV).Shape.Font.Bold = FontBold
            Ilg(nSV).Shape.Font.Italic = FontItalic
            Ilg(nSV).Shape.Font.Underline = FontUnderLine
            Ilg(nSV).Shape.CustomPosition = True
            Ilg(nSV).Shape.TextFormat = TextFormat.Normal
            Ilg(nSV).Text = SymbolType

            Ilg(nSV).EndEdit()
            ' The chart's drawing font is set to the symbol's font, in the box's own font unit, so
            ' TextWidth measures with the same font and units as the box's text.
            Points1.Chart.Graphics3D.Font.Name = LineFont
            Points1.Chart.Graphics3D.Font.Size = LineSize
            Points1.Chart.Graphics3D.Font.Italic = FontItalic
            Points1.Chart.Graphics3D.Font.Bold = FontBold
            Points1.Chart.Graphics3D.Font.Underline = FontUnderLine
            Points1.Chart.Graphics3D.Font.Color = TextColor
            Points1.Chart.Graphics3D.Font.Unit = Ilg(nSV).Shape.Font.Unit

            ' Height is the font's line height. Width is the rendered width of the glyph measured
            ' with the font set just above.
            Ilg(nSV).Height = Ilg(nSV).Shape.Font.DrawingFont.Height
            Ilg(nSV).Width = Points1.Chart.Graphics3D.TextWidth(SymbolType)




            ' Centres the box horizontally on the press. For example, a press at x=300 with a
            ' 16-pixel-wide glyph gives Left 292.
            Ilg(nSV).Left = e.X - Ilg(nSV).Width / 2
            Ilg(nSV).Top = e.Y - Ilg(nSV).Bounds.Height / 2
            Ilg(nSV).Shape.Visible = True
            Ilg(nSV).Shape.TextAlign = StringAlignment.Center
            ReDim Preserve Ilg(nSV)


            ReDim Preserve LineCompCol(nSV)
            ReDim Preserve LineTextName(nSV)
            ReDim Preserve LineTextSize(nSV)
            ReDim Preserve LineTextBold(nSV)
            ReDim Preserve LineTextItalic(nSV)
            ReDim Preserve LineTextUnderLine(nSV)
            ReDim Preserve LineText(nSV)
            ReDim Preserve ItemLeft(nSV)
            ReDim Preserve ItemTop(nSV)

            ReDim Preserve ItemPosX(nSV)
            ReDim Preserve ItemPosY(nSV)
            ReDim Preserve IsText(nSV)


            ' Symbols are flagged as text items, so they share nSV indexing with typed text. nSO
            ' is the only thing that counts them separately.
            IsText(nSV) = True
            LineCompCol(nSV) = TextColor
            LineTextName(nSV) = LineFont
            LineTextSize(nSV) = LineSize
            LineTextBold(nSV) = FontBold
            LineTextItalic(nSV) = FontItalic
            LineTextUnderLine(nSV) = FontUnderLine
            ItemLeft(nSV) = Ilg(nSV).Left
            ItemTop(nSV) = Ilg(nSV).Top
            ' Same mixed anchoring as text: X from the left edge, Y from the press point.
            ItemPosX(nSV) = Points1.XScreenToValue(ItemLeft(nSV))
            ItemPosY(nSV) = Points1.YScreenToValue(e.Y)

            Ilg(nSV).Active = True
            Ilg(nSV).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True

            ' Called after measuring, because the chart's drawing font was pointed at the symbol's
            ' font for TextWidth.
            SetChartFonts()

        End If

        ' Cleared here, after both placement branches, so the next press does not add another text
        ' or symbol.
        SetSymbol = False
        AddDraw = False

        ' Line mode records only the start point and style here. Draw is not cleared, so every
        ' press in this mode adds a new line entry.
        If Draw Then

            pointer = pointer + 1
            ReDim Preserve Mrc(pointer)
            Mrc(pointer) = "UndoLine"

            ' NumLine is shared by all shape kinds. Each branch increments it and then writes the
            ' same set of arrays at that index.
            NumLine = NumLine + 1
            UndoDrawToolStripMenuItem.Enabled = True
            ' DrawLine1's pen is set from the current style before the drag begins.
            DrawLine1.Pen.Color = Pen_Color
            DrawLine1.Pen.Width = PenSize
            DrawLine1.Pen.Style = PenStyle
            ReDim Preserve LineStyle(NumLine)
            ' Turns off selection of existing lines on DrawLine1, so a press in line mode starts a
            ' new line.
            DrawLine1.EnableSelect = False
            ReDim Preserve ShapeType(NumLine)
            ShapeType(NumLine) = "Line"

            ReDim Preserve FillBr(NumLine)
            FillBr(NumLine) = FillHatchStyle

            ReDim Preserve FillBrCol(NumLine)
            FillBrCol(NumLine) = Pen_Color

            ReDim Preserve lFIll(NumLine)
            ' Fill is on for any nonzero pen width. A PenSize of 0 stores False, and 3 stores
            ' True.
            lFIll(NumLine) = PenSize <> 0


            ReDim Preserve LineStyle(NumLine)
            LineStyle(NumLine) = PenStyle

            ReDim Preserve StartX(NumLine)
            StartX(NumLine) = e.X
            ReDim Preserve StartY(NumLine)
            StartY(NumLine) = e.Y
            ReDim Preserve ValueStartX(NumLine)
            ' Axis values are taken at the press using Points1's current scales.
            ValueStartX(NumLine) = Points1.XScreenToValue(e.X)
            ReDim Preserve ValueStartY(NumLine)
            ValueStartY(NumLine) = Points1.YScreenToValue(e.Y)
        End If

        ' Box mode stores the entry as "FilledBox". Apart from that, the steps mirror the line
        ' branch except that EnableSelect is left unchanged.
        If Dbox Then

            DrawLine1.Pen.Color = Pen_Color
            DrawLine1.Pen.Width = PenSize
            DrawLine1.Pen.Style = PenStyle
            UndoDrawToolStripMenuItem.Enabled = True
            pointer = pointer + 1
            NumLine = NumLine + 1
            ReDim Preserve Mrc(pointer)
            Mrc(pointer) = "UndoLine"
            ReDim Preserve ShapeType(NumLine)
            ShapeType(NumLine) = "FilledBox"

            ReDim Preserve FillBr(NumLine)
            FillBr(NumLine) = FillHatchStyle

            ReDim Preserve FillBrCol(NumLine)
            FillBrCol(NumLine) = Pen_Color

            ReDim Preserve lFIll(NumLine)
            lFIll(NumLine) = PenSize <> 0

            ReDim Preserve LineStyle(NumLine)
            LineStyle(NumLine) = PenStyle

            ReDim Preserve StartX(NumLine)
            StartX(NumLine) = e.X
            ReDim Preserve StartY(NumLine)
            StartY(NumLine) = e.Y
            ReDim Preserve ValueStartX(NumLine)
            ValueStartX(NumLine) = Points1.XScreenToValue(e.X)
            ReDim Preserve ValueStartY(NumLine)
            ValueStartY(NumLine) = Points1.YScreenToValue(e.Y)

        End If
        ' Rectangle mode stores "Box", with the same fill rule and start-point recording as the
        ' other shapes.
        If DRect Then

            DrawLine1.Pen.Width = PenSize
            DrawLine1.Pen.Style = PenStyle
            DrawLine1.Pen.Color = Pen_Color
            UndoDrawToolStripMenuItem.Enabled = True
            pointer = pointer + 1
            NumLine = NumLine + 1


            ReDim Preserve Mrc(pointer)

            Mrc(pointer) = "UndoLine"


            ReDim Preserve ShapeType(NumLine)

            ShapeType(NumLine) = "Box"

            ReDim Preserve FillBr(NumLine)
            FillBr(NumLine) = FillHatchStyle

            ReDim Preserve FillBrCol(NumLine)
            FillBrCol(NumLine) = Pen_Color

            ReDim Preserve lFIll(NumLine)
            lFIll(NumLine) = PenSize <> 0

            ReDim Preserve LineStyle(NumLine)
            LineStyle(NumLine) = PenStyle


            ReDim Preserve StartX(NumLine)
            StartX(NumLine) = e.X
            ReDim Preserve StartY(NumLine)
            StartY(NumLine) = e.Y
            ReDim Preserve ValueStartX(NumLine)
            ValueStartX(NumLine) = Points1.XScreenToValue(e.X)
            ReDim Preserve ValueStartY(NumLine)
            ValueStartY(NumLine) = Points1.YScreenToValue(e.Y)

        End If
        ' Ellipse mode stores "Ellipse".
        If DEllipse Then


            DrawLine1.Pen.Width = PenSize
            DrawLine1.Pen.Style = PenStyle
            DrawLine1.Pen.Color = Pen_Color
            UndoDrawToolStripMenuItem.Enabled = True
            pointer = pointer + 1
            NumLine = NumLine + 1
            ReDim Preserve Mrc(pointer)
            Mrc(pointer) = "UndoLine"
            ReDim Preserve ShapeType(NumLine)
            ShapeType(NumLine) = "Ellipse"
            ReDim Preserve FillBr(NumLine)
            FillBr(NumLine) = FillHatchStyle

            ReDim Preserve FillBrCol(NumLine)
            FillBrCol(NumLine) = Pen_Color

            ReDim Preserve lFIll(NumLine)
            lFIll(NumLine) = PenSize <> 0

            ReDim Preserve LineStyle(NumLine)
            LineStyle(NumLine) = PenStyle

            ReDim Preserve StartX(NumLine)
            StartX(NumLine) = e.X
            ReDim Preserve StartY(NumLine)
            StartY(NumLine) = e.Y
            ReDim Preserve ValueStartX(NumLine)
            ValueStartX(NumLine) = Points1.XScreenToValue(e.X)
            ReDim Preserve ValueStartY(NumLine)
            ValueStartY(NumLine) = Points1.YScreenToValue(e.Y)

        End If
        ' Dcircle mode stores "FilledEllipse".
        If Dcircle Then


            DrawLine1.Pen.Width = PenSize
            DrawLine1.Pen.Style = PenStyle
            DrawLine1.Pen.Color = Pen_Color


            UndoDrawToolStripMenuItem.Enabled = True
            pointer = pointer + 1
            NumLine = NumLine + 1
            ReDim Preserve Mrc(pointer)

            Mrc(pointer) = "UndoLine"

            ReDim Preserve ShapeType(NumLine)

            ShapeType(NumLine) = "FilledEllipse"

            ReDim Preserve FillBr(NumLine)
            FillBr(NumLine) = FillHatchStyle

            ReDim Preserve FillBrCol(NumLine)
            FillBrCol(NumLine) = Pen_Color

            ReDim Preserve lFIll(NumLine)
            lFIll(NumLine) = PenSize <> 0
            ReDim Preserve LineStyle(NumLine)
            LineStyle(NumLine) = PenStyle

            ReDim Preserve StartX(NumLine)
            StartX(NumLine) = e.X
            ReDim Preserve StartY(NumLine)
            StartY(NumLine) = e.Y
            ReDim Preserve ValueStartX(NumLine)
            ValueStartX(NumLine) = Points1.XScreenToValue(e.X)
            ReDim Preserve ValueStartY(NumLine)
            ValueStartY(NumLine) = Points1.YScreenToValue(e.Y)


        End If

' Shared exit point for both normal completion and the error jump.
caca:

    End Sub

End Class
