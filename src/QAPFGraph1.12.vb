' Handles mouse work on a TeeChart plot form. In text or symbol mode, a click places a new
' draggable, editable RectangleTool at the cursor. In a line mode, a click records an undo entry.
' Each placed box is kept in GSel and in parallel arrays of text, font, colour, visibility and
' position, indexed 1 to NumObjects, which must all grow together. Positions are stored in pixels
' and in Points1 axis units, so CompactObjects can rebuild pixel positions after dropping hidden
' boxes. Mouse movement turns the cursor into three percentages summing to 100, shown in the
' toolbar.
Imports Steema.TeeChart
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Drawing

Partial Public Class QAPFGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Line-drawing modes; while any of them is set, each mouse down records an UndoLine entry and
    ''' counts one more line.
    ''' </summary>
    Dim ShadowLine As Boolean
    Dim Drawline As Boolean
    ''' <summary>
    ''' NumObjects is the highest used slot in GSel and in the parallel per-object arrays; NumLines
    ''' counts lines from every line mode.
    ''' </summary>
    Dim NumObjects, NumLines As Integer
    ''' <summary>
    ''' Per-object arrays share GSel's indexing: text, pixel corner, visibility and font style of
    ''' each placed box.
    ''' </summary>
    Dim Annotation() As String
    Dim xpos, ypos As Integer
    Dim AnnLeft() As Single
    Dim AnnTop() As Single
    Dim AnnVisible() As Boolean
    Dim AnnDeselected As Boolean
    Dim AFont() As String
    Dim AFontSize() As Single
    Dim ABold() As Boolean
    Dim AItalic() As Boolean
    Dim AUnderline() As Boolean
    Dim AColor() As Color
    ''' <summary>
    ''' Current style, copied into every new text or symbol box; AFontRo is applied as italic.
    ''' </summary>
    Dim CurFont As String
    Dim CurFontSize As Single
    Dim AFontBo As Boolean
    Dim AFontRo As Boolean
    Dim AFontUn As Boolean
    Dim AFontCo As Color
    Dim ALineColor As Color
    Dim CurrentSeries As Integer
    Dim DrawDelete As Boolean
    Dim Nsense As Boolean
    ''' <summary>
    ''' Undo list: MoveText(k) holds "UndoText" or "UndoLine" for action k, with UndoCount as the
    ''' newest index, so entry 0 is never written.
    ''' </summary>
    Dim MoveText() As String
    Dim UndoCount As Integer
    ''' <summary>
    ''' Top-left corner of each box in Points1 axis units, used by CompactObjects to work out pixel
    ''' positions again.
    ''' </summary>
    Dim MoveLeftX() As Single
    Dim MoveTopY() As Single
    Dim DragText As Boolean
    ''' <summary>
    ''' One rectangle tool on TChart1 per placed text or symbol; because NumObjects is raised before
    ''' use, slot 0 is never filled.
    ''' </summary>
    Dim GSel() As RectangleTool

    Private Sub TChart1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseDown
        ' Any runtime error skips the remaining steps and jumps to L0, whose only action is
        ' restoring the default cursor.
        On Error GoTo L0
        ' Start of mouse down
        xpos = e.X
        ypos = e.Y
        ' When an annotation was deselected, the click pixel position goes to CheckObject1 before
        ' any new box is placed.
        If AnnDeselected Then
            CheckObject1(e.X, e.Y)
        End If
        If DrawingText Then
            UndoCount = UndoCount + 1
            ReDim Preserve MoveText(UndoCount)
            MoveText(UndoCount) = "UndoText"
            NumObjects = NumObjects + 1
            ReDim Preserve GSel(0 To NumObjects)
            GSel(NumObjects) = New RectangleTool(TChart1.Chart)
            GSel(NumObjects).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            GSel(NumObjects).AllowResize = True
            GSel(NumObjects).AllowEdit = True
            GSel(NumObjects).AllowDrag = True
            GSel(NumObjects).AutoSize = True
            GSel(NumObjects).Shape.Transparent = True
            GSel(NumObjects).Shape.Font.Color = AFontCo
            GSel(NumObjects).Shape.Font.Name = CurFont
            GSel(NumObjects).Shape.Font.Size = CInt(CurFontSize)
            GSel(NumObjects).Shape.Font.Bold = AFontBo
            GSel(NumObjects).Shape.Font.Italic = AFontRo
            GSel(NumObjects).Shape.Font.Underline = AFontUn
            GSel(NumObjects).Shape.CustomPosition = True
            GSel(NumObjects).Text = "Enter Text"
            GSel(NumObjects).EndEdit()
            ' Left starts at the click and Top subtracts half the box height, centring the text
            ' vertically; a click at y=200 with a 20-pixel box gives Top 190.
            GSel(NumObjects).Left = e.X
            GSel(NumObjects).Top = e.Y - (GSel(NumObjects).Bounds.Height / 2)
            GSel(NumObjects).Shape.Visible = True
            ' Every parallel array is grown to the new count here, so index NumObjects exists in
            ' all of them when CompactObjects later walks 1 to NumObjects.
            ReDim Preserve AColor(NumObjects)
            ReDim Preserve AFont(NumObjects)
            ReDim Preserve AFontSize(NumObjects)
            ReDim Preserve ABold(NumObjects)
            ReDim Preserve AItalic(NumObjects)
            ReDim Preserve AUnderline(NumObjects)
            ReDim Preserve Annotation(NumObjects)
            ReDim Preserve AnnLeft(NumObjects)
            ReDim Preserve AnnTop(NumObjects)
            ReDim Preserve MoveLeftX(NumObjects)
            ReDim Preserve MoveTopY(NumObjects)
            ReDim Preserve AnnVisible(NumObjects)
            AnnVisible(NumObjects) = True
            Annotation(NumObjects) = "Enter Text"
            AColor(NumObjects) = AFontCo
            AFont(NumObjects) = CurFont
            AFontSize(NumObjects) = CurFontSize
            ABold(NumObjects) = AFontBo
            AItalic(NumObjects) = AFontRo
            AUnderline(NumObjects) = AFontUn
            AnnLeft(NumObjects) = GSel(NumObjects).Left
            AnnTop(NumObjects) = GSel(NumObjects).Top
            ' The corner is also saved in axis units, so CompactObjects can turn it back into
            ' pixels with CalcXPosValue and CalcYPosValue.
            MoveLeftX(NumObjects) = Points1.XScreenToValue(AnnLeft(NumObjects))
            MoveTopY(NumObjects) = Points1.YScreenToValue(AnnTop(NumObjects))

            GSel(NumObjects).Active = True
            GSel(NumObjects).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            UndoDrawToolStripMenuItem.Enabled = True

        End If

        ' Symbol mode places the text in SymbolType as a fixed-size box rather than an auto-sized
        ' one, and it also advances CurrentSeries.
        If DrawDelete Then
            UndoCount = UndoCount + 1
            ReDim Preserve MoveText(UndoCount)
            MoveText(UndoCount) = "UndoText"
            NumObjects = NumObjects + 1
            CurrentSeries = CurrentSeries + 1
            ReDim Preserve GSel(0 To NumObjects)
            GSel(NumObjects) = New RectangleTool(TChart1.Chart)
            GSel(NumObjects).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            GSel(NumObjects).AllowResize = True
            GSel(NumObjects).AllowEdit = True
            GSel(NumObjects).AllowDrag = True
            GSel(NumObjects).AutoSize = False
            GSel(NumObjects).Shape.TextAlign = StringAlignment.Far
            GSel(NumObjects).Shape.Transparent = True
            GSel(NumObjects).Shape.Font.Color = AFontCo
            GSel(NumObjects).Shape.Font.Name = CurFont
            GSel(NumObjects).Shape.Font.Size = CInt(CurFontSize)
            GSel(NumObjects).Shape.Font.Bold = AFontBo
            GSel(NumObjects).Shape.Font.Italic = AFontRo
            GSel(NumObjects).Shape.Font.Underline = AFontUn
            GSel(NumObjects).Shape.CustomPosition = True
            GSel(NumObjects).Shape.TextFormat = Steema.TeeChart.Drawing.TextFormat.Normal
            GSel(NumObjects).Text = SymbolType
            GSel(NumObjects).EndEdit()
            ' The chart drawing font is set to the current style so TextWidth measures SymbolType
            ' in pixels with the font the box will use.
            Points1.Chart.Graphics3D.Font.Name = CurFont
            Points1.Chart.Graphics3D.Font.Size = CInt(CurFontSize)
            Points1.Chart.Graphics3D.Font.Italic = AFontRo
            Points1.Chart.Graphics3D.Font.Bold = AFontBo
            Points1.Chart.Graphics3D.Font.Underline = AFontUn
            Points1.Chart.Graphics3D.Font.Color = AFontCo
            Points1.Chart.Graphics3D.Font.Unit = GraphicsUnit.Pixel
            GSel(NumObjects).Height = GSel(NumObjects).Shape.Font.DrawingFont.Height
            GSel(NumObjects).Width = Points1.Chart.Graphics3D.TextWidth(SymbolType)
            ' The symbol box is centred on the click in both directions; a 30-pixel-wide symbol
            ' clicked at x=100 gets Left 85.
            GSel(NumObjects).Left = e.X - (GSel(NumObjects).Width / 2)
            GSel(NumObjects).Top = e.Y - (GSel(NumObjects).Bounds.Height / 2)
            GSel(NumObjects).Shape.Visible = True
            GSel(NumObjects).Shape.TextAlign = StringAlignment.Center
            ReDim Preserve GSel(0 To NumObjects)
            ReDim Preserve AColor(NumObjects)
            ReDim Preserve AFont(NumObjects)
            ReDim Preserve AFontSize(NumObjects)
            ReDim Preserve ABold(NumObjects)
            ReDim Preserve AItalic(NumObjects)
            ReDim Preserve AUnderline(NumObjects)
            ReDim Preserve Annotation(NumObjects)
            ReDim Preserve AnnLeft(NumObjects)
            ReDim Preserve AnnTop(NumObjects)
            ReDim Preserve MoveLeftX(NumObjects)
            ReDim Preserve MoveTopY(NumObjects)
            ReDim Preserve AnnVisible(NumObjects)
            AnnVisible(NumObjects) = True
            AColor(NumObjects) = AFontCo
            AFont(NumObjects) = CurFont
            AFontSize(NumObjects) = CurFontSize
            ABold(NumObjects) = AFontBo
            AItalic(NumObjects) = AFontRo
            AUnderline(NumObjects) = AFontUn
            AnnLeft(NumObjects) = GSel(NumObjects).Left
            AnnTop(NumObjects) = GSel(NumObjects).Top
            MoveLeftX(NumObjects) = Points1.XScreenToValue(AnnLeft(NumObjects))
            MoveTopY(NumObjects) = Points1.YScreenToValue(AnnTop(NumObjects))
            GSel(NumObjects).Active = True
            GSel(NumObjects).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True

        End If
        ' Text and symbol modes are one-shot: both flags are cleared after every click, so one
        ' activation places at most one box, while the line flags below stay set.
        DrawDelete = False
        DrawingText = False

        ' Line modes create no object here; they only log an UndoLine entry, count the line and
        ' set the DrawLine1 pen colour.
        If Drawline Then
            UndoCount = UndoCount + 1
            ReDim Preserve MoveText(UndoCount)
            MoveText(UndoCount) = "UndoLine"
            NumLines = NumLines + 1
            UndoDrawToolStripMenuItem.Enabled = True
            DrawLine1.Pen.Color = ALineColor
            ' Only the plain line mode turns off selection of existing DrawLine1 lines; shadow and
            ' Nsense modes leave it unchanged.
            DrawLine1.EnableSelect = False
        End If
        If ShadowLine Then
            DrawLine1.Pen.Color = ALineColor
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount = UndoCount + 1
            NumLines = NumLines + 1
            ReDim Preserve MoveText(UndoCount)
            MoveText(UndoCount) = "UndoLine"
        End If
        If Nsense Then
            DrawLine1.Pen.Color = ALineColor
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount = UndoCount + 1
            NumLines = NumLines + 1
            ReDim Preserve MoveText(UndoCount)
            MoveText(UndoCount) = "UndoLine"
        End If
        ' End of mouse down

        Exit Sub
L0:
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Removes boxes whose AnnVisible flag is False by shifting later entries down, lowering
    ''' NumObjects and disposing the tools left past the new count.
    ''' </summary>
    Public Sub CompactObjects()
        On Error GoTo L0

        Dim i As Integer
        Dim j As Integer
        Dim TempNumObjects As Integer
        TempNumObjects = 0
        Dim SaveObjects As Integer
        SaveObjects = NumObjects
        ' Walking from the last box down means a shift never moves an unchecked entry into a
        ' checked slot; with three boxes and box 2 hidden, box 3 moves into slot 2, NumObjects
        ' becomes 2 and tool 3 is disposed.
        For i = NumObjects To 1 Step -1
            GSel(i).EndEdit()
            If AnnVisible(i) = False Then
                TempNumObjects = TempNumObjects + 1
                ' The bound uses the count before any removal; anything shifted past the new count
                ' is discarded afterwards anyway.
                For j = i To NumObjects - 1
                    AColor(j) = AColor(j + 1)
                    AFontSize(j) = AFontSize(j + 1)
                    AFont(j) = AFont(j + 1)
                    ABold(j) = ABold(j + 1)
                    AItalic(j) = AItalic(j + 1)
                    AUnderline(j) = AUnderline(j + 1)
                    ' Text is read from the tool, not the Annotation array, so whatever the box
                    ' shows at that moment is kept through the shift.
                    Annotation(j) = GSel(j + 1).Text.ToString
                    AnnVisible(j) = AnnVisible(j + 1)
                    AnnLeft(j) = AnnLeft(j + 1)
                    AnnTop(j) = AnnTop(j + 1)
                    MoveLeftX(j) = MoveLeftX(j + 1)
                    MoveTopY(j) = MoveTopY(j + 1)
                    GSel(j).Shape.Font.Color = AColor(j)
                    GSel(j).Shape.Font.Name = AFont(j)
                    GSel(j).Shape.Font.Size = CInt(AFontSize(j))
                    GSel(j).Shape.Font.Bold = ABold(j)
                    GSel(j).Shape.Font.Italic = AItalic(j)
                    GSel(j).Shape.Font.Underline = AUnderline(j)
                    GSel(j).Shape.CustomPosition = True
                    GSel(j).Text = Annotation(j)
                    GSel(j).EndEdit()
                    ' Pixel position comes from the stored axis values, not from the tool being
                    ' copied, so it follows the current axis scale.
                    GSel(j).Left = Points1.CalcXPosValue(MoveLeftX(j))
                    GSel(j).Top = Points1.CalcYPosValue(MoveTopY(j))
                Next
            End If
        Next
        NumObjects = NumObjects - TempNumObjects
        For i = 1 To NumObjects
            GSel(i).Active = True
        Next
        ' Tools past the new count are deactivated and disposed; the parallel arrays keep their
        ' length, with stale entries beyond NumObjects.
        If SaveObjects > NumObjects Then
            For i = NumObjects + 1 To SaveObjects
                GSel(i).EndEdit()
                GSel(i).Active = False
                GSel(i).Dispose()
            Next
        End If
        Exit Sub
L0:
    End Sub
    Private Sub TChart1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseMove
        ' Any error, such as a failed conversion, leaves the readouts unchanged.
        On Error GoTo L0

        Dim y1 As String
        Dim x1 As String
        y1 = Points1.YScreenToValue(e.Y)
        x1 = Points1.XScreenToValue(e.X)
        ' Both axis values are rounded to whole numbers through the format string before the
        ' arithmetic.
        y1 = Format(CSng(y1), "##0")
        x1 = Format(CSng(x1), "##0")
        Dim a As Single
        Dim b As Single
        Dim c As Single
        a = CSng(CSng(y1))
        b = CSng(x1)
        a = Math.Abs(a)
        ' c equals 100 - a, so b reduces to x - a/2. Example: x=50, y=40 gives a=40, c=60,
        ' b=((50-20)/60)*100=50, then 0.5*60=30, and d=100-40-30=30.
        c = (100 - (a * (0.5)) - (a * 0.5))
        b = ((b - (a * 0.5)) / c) * 100
        b = b / 100
        b = b * (100 - a)
        Dim d As Single
        d = 100 - a - b
        y1 = Format(CSng(a), "##0")
        x1 = Format(CSng(d), "##0")
        Dim z1 As String
        Dim z As Single
        z = CSng(b)
        z1 = Format(CSng(b), "##0")
        ' Readouts change only while all three parts lie in 0 to 100, which is a triangle on the
        ' plot; outside it the last values stay shown.
        If (a >= 0 And a <= 100 And d <= 100 And d >= 0 And b <= 100 And b >= 0) Then

            ' The boxes get unrounded values: X the height share a, Y the remainder d and Z the
            ' offset b.
            Me.XToolStripTextBox1.Text = a
            Me.YToolStripTextBox1.Text = d

            Me.ZToolStripTextBox1.Text = z
        End If
        ' End of mouse move
        Exit Sub
L0:
    End Sub
    ''' <summary>
    ''' Boxes and undo entries are all created on mouse down, so releasing the button does nothing.
    ''' </summary>
    Private Sub TChart1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseUp

    End Sub

    Private Sub Points1_Click(sender As Object, e As MouseEventArgs) Handles Points1.Click
        ' A click on the series clears DragText, while a click on one of its pointers sets it in
        ' PointsClickPointer.
        DragText = False
    End Sub
    Private Sub PointsClickPointer(sender As CustomPoint, x As Integer, y As Integer, valueIndex As Integer) Handles Points1.ClickPointer
        DragText = True
        ' The event passes the point index first, so x holds the index and y, valueIndex the pixel position.
        PointSel1(x, y, valueIndex)

    End Sub
    Private Sub DrawLine2_Select(sender As Steema.TeeChart.Tools.DrawLine) Handles DrawLine2.Select

    End Sub
    Private Sub QAPFGraph1_StyleChanged(sender As Object, e As EventArgs) Handles Me.StyleChanged

    End Sub
End Class
