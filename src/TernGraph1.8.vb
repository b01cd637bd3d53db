' Builds a chart overlay with fixed classification boundary lines and letter labels, fills a grid
' with the matching class names, and lets the user add lines, ellipses, text boxes and symbols
' from toolbar buttons. Toolbar handlers call mode setters that raise shared flags and set up the
' DrawLine1 tool; each drawing mode calls UnDoStatus before changing any flags. UnDoDraw1 removes
' only the newest line or text box, picking it from UndoText(LastUndoText), LinesCount and
' ExtLines. DeleteADraw clears every drawing and resets all of these counters and flags together.
Imports Steema.TeeChart
Imports System.Drawing.Printing

Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Private SaveCnt As Integer
    Private DrawBox1 As Boolean
    Private Draw1 As Boolean
    Private JustLine As Boolean
    Private CurveNumber As Integer
    Private NumDraw2 As Integer
    Private NumDraw As Integer
    Private EraseDrawOn As Boolean
    Private ErasePtrOn As Boolean
    Private EraseDrawAllCritOn As Boolean
    Private PenDrawOn As Boolean
    Private TextDraw1 As Boolean
    Private LineDrawOn As Boolean
    Private SetTernNumber As Boolean
    Private TextFont() As String
    Private TextSize() As Single
    Private TextBold As Boolean
    Private TextItalic As Boolean
    Private TextUnderline As Boolean
    Private PaintColor As System.Drawing.Color
    Private TextColor As System.Drawing.Color
    Private PlotLabel As Boolean
    Private PlotGrid As Boolean
    Private XPointer As Integer
    Private YPointer As Integer
    Private NumDraw4 As Integer
    Private PointDrawOn As Boolean
    Private GetPtrOwnPlot1 As Boolean
    Private LineNumber As Integer
    Private SymbolFont As Boolean
    Private SelectSymbol As Boolean
    Private SymLineWidth As Single
    Private DrawCir1 As Boolean
    Private CircleOn As Boolean
    Private NumDrawLine As Integer
    Private NumToDraw As Integer
    ''' <summary>
    ''' Pixel positions of the class labels, filled only at indexes 1 to 5 by ClassGrid; index 0 and
    ''' 6 to 40 are not set here.
    ''' </summary>
    Private XLstRk(40) As Single
    Private YLstRk(40) As Single
    ''' <summary>
    ''' Set to 5 when the labels are placed, matching the five labels A. to E.
    ''' </summary>
    Private nSymDepth As Integer
    ''' <summary>
    ''' The same label positions converted back from pixels into chart values through Points1, so
    ''' they pass through one pixel rounding step.
    ''' </summary>
    Private XLstRkDec(40) As Single
    Private YLstRkDec(40) As Single
    Private UndoLevel() As String
    Private UndLv As Integer
    ''' <summary>
    ''' Records which kind of item the last successful undo removed, either "UndoLine" or
    ''' "UndoText".
    ''' </summary>
    Private UndoDone As String
    Private TextBox1() As Steema.TeeChart.Tools.RectangleTool

    'Draw Function ***********************************************************
    Private Sub ClassGrid()
        ' Boundary lines are given in chart value coordinates on DrawLine2. They are drawn only
        ' when DisplayFieldLines is on, but the grid below is filled either way.
        If DisplayFieldLines = True Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Clearing first keeps repeated calls from stacking copies of the same five lines.
            DrawLine2.Lines.Clear()
            Dim LBase As Single = 25
            Dim YBase As Single = 50
            Dim XBase As Single = 10
            Dim YDiv1 As Single = 5
            Dim XDec0 As Single = 50
            Dim YDec0 As Single
            Dim XDec2 As Single
            Dim YDec2 As Single

            ' XDec2 = 10 * 0.5 + 45 = 50, so the first line is vertical, from (50, 0) to (50, 90).
            XDec2 = XBase * 0.5 + 45
            YDec0 = 0
            YDec2 = 90
            Dim Line1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line1.StartPos = New Steema.TeeChart.Drawing.PointDouble(XDec0, YDec0)
            Line1.EndPos = New Steema.TeeChart.Drawing.PointDouble(XDec2, YDec2)
            ' Turning off EnableDraw after each item stops mouse drags from adding user lines to
            ' this boundary tool.
            DrawLine2.EnableDraw = False

            XDec0 = XBase * 0.5 + 45
            XDec2 = YDiv1 * 0 + 47.5
            YDec0 = 90
            YDec2 = 95
            Dim Line2 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line2.StartPos = New Steema.TeeChart.Drawing.PointDouble(XDec0, YDec0)
            Line2.EndPos = New Steema.TeeChart.Drawing.PointDouble(XDec2, YDec2)
            DrawLine2.EnableDraw = False

            XDec0 = XBase * 0.5 + 45
            XDec2 = YDiv1 * 1 + 47.5
            YDec0 = 90
            YDec2 = 95
            Dim Line3 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line3.StartPos = New Steema.TeeChart.Drawing.PointDouble(XDec0, YDec0)
            Line3.EndPos = New Steema.TeeChart.Drawing.PointDouble(XDec2, YDec2)
            DrawLine2.EnableDraw = False

            XDec0 = YBase * 0.5 + 25
            XDec2 = LBase * 0 + 37.5
            YDec0 = 50
            YDec2 = 75
            Dim Line4 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line4.StartPos = New Steema.TeeChart.Drawing.PointDouble(XDec0, YDec0)
            Line4.EndPos = New Steema.TeeChart.Drawing.PointDouble(XDec2, YDec2)
            DrawLine2.EnableDraw = False

            XDec0 = YBase * 0.5 + 25
            XDec2 = LBase * 1 + 37.5
            YDec0 = 50
            YDec2 = 75
            Dim Line5 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line5.StartPos = New Steema.TeeChart.Drawing.PointDouble(XDec0, YDec0)
            Line5.EndPos = New Steema.TeeChart.Drawing.PointDouble(XDec2, YDec2)
            DrawLine2.EnableDraw = False
        End If
        ' The grid is sized to 27 rows and 3 columns, but only columns 0 and 1 of rows 0 to 5 are
        ' written here. Rows 3 and 4 both carry "D.", split by the 75% feldspar limit.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3

        DataGridView2.Item(0, 0).Value = "A."
        DataGridView2.Item(1, 0).Value = "Quartz Arenite"
        DataGridView2.Item(0, 1).Value = "B."
        DataGridView2.Item(1, 1).Value = "Subarkose"
        DataGridView2.Item(0, 2).Value = "C."
        DataGridView2.Item(1, 2).Value = "Sublitharenite"
        DataGridView2.Item(0, 3).Value = "D."
        DataGridView2.Item(1, 3).Value = "Arkosic Arenite or Arkose (Felds > 75%)"
        DataGridView2.Item(0, 4).Value = "D."
        DataGridView2.Item(1, 4).Value = "Arkosic Arenite or Lithic Arkose (Felds <75%)"
        DataGridView2.Item(0, 5).Value = "E."
        DataGridView2.Item(1, 5).Value = "Litharenite "

        ' Each label is placed the same way: a chart value position goes through ConvXtoPix2 and
        ' ConvYtoPix2, the pixel is read back from XPix and YPix, and then it is stored and
        ' converted back to values through Points1.
        If DisplayLabels = True Then
            nSymDepth = 5
            Dim Xi, Yi As Single
            Dim TextX As String
            Xi = 50
            Yi = 97
            ' XPix is seeded with Xi and then replaced by the converter's result. Assigning a
            ' Single to an Integer rounds to the nearest whole number.
            Dim XPix As Integer = Xi
            ConvXtoPix2(Xi, Yi, XPix)
            Xi = XPix
            Dim YPix As Integer = Yi
            ConvYtoPix2(Xi, Yi, YPix)
            Yi = YPix
            XLstRk(1) = Xi
            YLstRk(1) = Yi
            XLstRkDec(1) = Points1.XScreenToValue(XLstRk(1))
            YLstRkDec(1) = Points1.YScreenToValue(YLstRk(1))
            TextX = "A."
            ' The first argument is the label index and matches the XLstRk slot used for that
            ' label.
            InitClassLabel(1, Xi, Yi, TextX)
            Dim Base As Single
            ' Label B sits at 11 * 0.04 + 44.5 = 44.94, y 89, and label C at 11 * 0.65 + 44.5 =
            ' 51.65, y 89, which puts them on either side of the fan lines.
            Base = 11
            Xi = (Base * 0.04) + (44.5)
            Yi = 89
            XPix = Xi
            ConvXtoPix2(Xi, Yi, XPix)
            Xi = XPix
            YPix = Yi
            ConvYtoPix2(Xi, Yi, YPix)
            Yi = YPix
            XLstRk(2) = Xi
            YLstRk(2) = Yi
            XLstRkDec(2) = Points1.XScreenToValue(XLstRk(2))
            YLstRkDec(2) = Points1.YScreenToValue(YLstRk(2))
            TextX = "B."
            InitClassLabel(2, Xi, Yi, TextX)

            Xi = (Base * 0.65) + (44.5)
            Yi = 89
            XPix = Xi
            ConvXtoPix2(Xi, Yi, XPix)
            Xi = XPix
            YPix = Yi
            ConvYtoPix2(Xi, Yi, YPix)
            Yi = YPix
            XLstRk(3) = Xi
            YLstRk(3) = Yi
            XLstRkDec(3) = Points1.XScreenToValue(XLstRk(3))
            YLstRkDec(3) = Points1.YScreenToValue(YLstRk(3))
            TextX = "C."
            InitClassLabel(3, Xi, Yi, TextX)

            ' With Base 45, label D lands at 45 * 0.04 + 27.5 = 29.3 and label E at 45 * 0.54 +
            ' 27.5 = 51.8, both at y 50.
            Base = 45
            Xi = (Base * 0.04) + (27.5)
            Yi = 50
            XPix = Xi
            ConvXtoPix2(Xi, Yi, XPix)
            Xi = XPix
            YPix = Yi
            ConvYtoPix2(Xi, Yi, YPix)
            Yi = YPix
            XLstRk(4) = Xi
            YLstRk(4) = Yi
            XLstRkDec(4) = Points1.XScreenToValue(XLstRk(4))
            YLstRkDec(4) = Points1.YScreenToValue(YLstRk(4))
            TextX = "D."
            InitClassLabel(4, Xi, Yi, TextX)

            Xi = (Base * 0.54) + (27.5)
            Yi = 50
            XPix = Xi
            ConvXtoPix2(Xi, Yi, XPix)
            Xi = XPix
            YPix = Yi
            ConvYtoPix2(Xi, Yi, YPix)
            Yi = YPix
            XLstRk(5) = Xi
            YLstRk(5) = Yi
            XLstRkDec(5) = Points1.XScreenToValue(XLstRk(5))
            YLstRkDec(5) = Points1.YScreenToValue(YLstRk(5))
            TextX = "E."
            InitClassLabel(5, Xi, Yi, TextX)
        End If
    End Sub

    'Rte Event Handlers *******************************************************

    Private Sub XToolStripTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XToolStripTextBox1.Click
    End Sub

    ''' <summary>
    ''' This button wipes every drawing and text box after a confirmation; it does not delete a
    ''' single item.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        DeleteADraw()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        UnDoDraw1()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        PenDraw1()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        BoxDraw1()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        LineDraw1()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        InsertText1()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ChangeFonts()
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        SymbolText()
    End Sub

    'Draw Event Handlers *****************************************************
    Sub LineDraw1()
        ' UnDoStatus runs before the mode flags change, in the same way as in Ellipse1, SymbolText
        ' and PenDraw1.
        UnDoStatus()
        LineDrawOn = True
        Draw1 = True
        DrawingObject = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = PaintColor
        DrawLine1.Pen.Width = 1
        ' DrawLine1 is shared with Ellipse1, and its Style decides whether the next mouse drag
        ' makes a line or an ellipse.
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Line
        DrawLine1.EnableDraw = True
    End Sub

    Private Sub UnDoDraw1()
        ' Any runtime error, such as an empty UndoText array, jumps to L0 and leaves without a
        ' message.
        On Error GoTo L0
        ' Only one undo step is kept. A successful undo resets LastUndoText to 0 and disables both
        ' undo controls, so a second press does nothing until UnDoStatus runs again.
        If UndoText(LastUndoText) = "UndoLine" And DrawLine1.Lines.Count > 0 Then
            If LinesCount > DrawLine1.Lines.Count Then LinesCount = DrawLine1.Lines.Count
            ' Lines are 0-based, so the newest is at LinesCount - 1. LinesCount is first clamped to
            ' Lines.Count because lines can leave the tool without this counter changing, and an
            ' index past the end would raise and end the undo silently.
            DrawLine1.Selected = DrawLine1.Lines(LinesCount - 1)
            ' DeleteSelected removes the item that was just selected, so the selection must point
            ' at the newest line first.
            DrawLine1.DeleteSelected()
            LinesCount = LinesCount - 1
            UndoDone = "UndoLine"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False

            LastUndoText = 0
            TChart1.Refresh()
            Exit Sub
        End If
        If UndoText(LastUndoText) = "UndoText" And ExtLines > 0 Then
            ' LinesID is 1-based: ExtLines is both the text count and the index of the newest
            ' box, and index 0 is never used.
            LinesID(ExtLines).EndEdit()
            LinesID(ExtLines).Active = False
            LinesID(ExtLines).Dispose()
            ExtLines = ExtLines - 1
            UndoDone = "UndoText"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False

            LastUndoText = 0
            TChart1.Refresh()
            Exit Sub
        End If
        ' Reached when neither undo branch matched. The undo controls are disabled only when
        ' nothing is drawn; otherwise control falls to L0 and leaves them as they were.
        If ExtLines = 0 And LinesCount = 0 Then
            'DO NOTHING (BLOCKED MODE
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            Exit Sub
        End If

L0:
        Exit Sub
    End Sub

    Private Sub DeleteADraw()
        ' The undo button is disabled before the question is asked, so it stays disabled even if
        ' the user answers No.
        ToolStripButton2.Enabled = False
        Dim Spacemssg As String = "This will delete all. Do you want to delete all drawings and text?"
        Dim SpaceTitle As String = "Delete All?"
        Dim Answer As Object = MessageBox.Show(Spacemssg, SpaceTitle, _
         MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Answer = DialogResult.No Then
            Exit Sub
        End If
        Dim j As Integer
        ' LinesID is used from index 1 to ExtLines; when ExtLines is 0 the loop body never runs.
        For j = 1 To ExtLines
            LinesID(j).EndEdit()
            LinesID(j).Active = False
            LinesID(j).Dispose()
            LinesID(j).Invalidate()
        Next
        ' Deleting from the last index down keeps each remaining index valid as items are removed.
        For j = DrawLine1.Lines.Count - 1 To 0 Step -1
            DrawLine1.Selected = DrawLine1.Lines(j)
            DrawLine1.DeleteSelected()
        Next
        DrawLine1.Lines.Clear()
        ' The loop stops at index 1, so index 0 is left for the Clear call that follows.
        For j = DrawLine6.Lines.Count - 1 To 1 Step -1
            DrawLine6.Lines.RemoveAt(j)
        Next
        DrawLine6.Lines.Clear()
        DrawBox1 = False
        TextDraw1 = False
        PenDrawOn = False
        LineDrawOn = False
        SetTernNumber = False
        GetPtrOwnPlot1 = False
        Draw1 = False
        DrawingObject = False
        JustLine = False
        PointDrawOn = False
        SelectSymbol = False
        SymbolFont = False

        ' Zeroing LinesCount and ExtLines puts UnDoDraw1 into its empty state, where it only
        ' disables the undo controls.
        NumDrawLine = 0
        NumToDraw = 0
        LineNumber = 0
        CurveNumber = 0
        ExtLines = 0
        SymLineWidth = 0
        LinesCount = 0
        NumDraw4 = 0
        XPointer = 0
        YPointer = 0
        DrawLine1.EnableDraw = False
        EraseDrawOn = False
        ErasePtrOn = False
        EraseDrawAllCritOn = False
        SaveCnt = 0
    End Sub


    ''' <summary>
    ''' Uses the same DrawLine1 tool as LineDraw1 with the Ellipse style, but raises DrawCir1 and
    ''' CircleOn instead of LineDrawOn.
    ''' </summary>
    Public Sub Ellipse1()
        UnDoStatus()
        DrawCir1 = True
        CircleOn = True
        DrawingObject = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = PaintColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Ellipse
        DrawLine1.EnableDraw = True
    End Sub

    Sub ChangeFonts()
        On Error GoTo L0

        FontDialog1.ShowColor = True
        ' CancelSelect is shared state, so a -1 that was already there also makes this call exit.
        ' It is reset to 0 so that the next call starts clean.
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        ' Cancel in the dialog sets CancelSelect to -1, which is reset to 0 so the next call is not
        ' taken as cancelled.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        Else
            ' The chosen font and colour go into shared fields instead of being applied here. This
            ' method does not call UnDoStatus.
            FontName = FontDialog1.Font.Name
            FontSiz = FontDialog1.Font.Size
            FontBold = FontDialog1.Font.Bold
            FontItlic = FontDialog1.Font.Italic
            FontUndrln = FontDialog1.Font.Underline
            FontColr = FontDialog1.Color

        End If
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub

    Sub SymbolText()
        On Error GoTo L0
        ' The result of ShowDialog is ignored; cancel is read from Cancel1 instead.
        Font2.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        Else
            ' UnDoStatus and the symbol flags run only on the accept path.
            UnDoStatus()
            SymbolFont = True
            SelectSymbol = True
            FontName = NewSymbolFont.Name
            FontSiz = NewSymbolFont.Size
            FontBold = NewSymbolFont.Bold
            FontItlic = NewSymbolFont.Italic
            FontUndrln = NewSymbolFont.Underline
            FontColr = NewSymbolColor
            ' An empty SelSymbol exits after the flags and font fields are already set, so
            ' SymbolType keeps its previous value.
            If SelSymbol = "" Then
                Exit Sub
            End If
            SymbolType = SelSymbol
        End If
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub

    Sub PenDraw1()
        ' No mode flag is set here; PenDrawOn is not changed.
        UnDoStatus()
    End Sub
End Class
