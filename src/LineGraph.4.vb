' Runs the chart form's drawing toolbar: its buttons start line, ellipse, text or symbol placement
' on TChart1 through the DrawLine1 tool, undo the latest line or text note, or clear every
' drawing. Each start method calls UnDoStatus and raises mode flags; SymbolText also passes the
' chosen font to the shared Obj* values that TChart1_MouseDown uses. Undo and delete work on the
' shared counters Line, Objects and UndoCount and on the RectSymbol array of rectangle tools,
' copying them into form fields first. ConvertColors separately maps colour codes to ColSet1
' entries.
Imports Steema.TeeChart.Tools

Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

    Private DrawCount As Integer
    Private Draw1 As Boolean
    Private blLine As Boolean
    Private blFibCalc As Boolean
    Private LineIndex As Integer
    Private UndoZaldeToText As Integer
    Private UndoD As Integer
    Private DrawFlag1 As Boolean
    Private DrawFlag2 As Boolean
    Private DrawFlag3 As Boolean
    Private blEnDraw As Boolean
    Private ScaleDraw1 As Boolean
    Private blLineSingle As Boolean
    Private blPen As Boolean
    ''' <summary>
    ''' Font settings filled by ChangeFonts from the font dialog or by SymbolText from
    ''' NewSymbolFont.
    ''' </summary>
    Private newsymbolName As String
    Private newsymbolSize As Single
    Private newsymbolBold As Boolean
    Private newsymbolItalic As Boolean
    Private newsymbolUnderline As Boolean
    ''' <summary>
    ''' Pen colour that LineDraw1 and Ellipse1 give DrawLine1.
    ''' </summary>
    Private bcolor As System.Drawing.Color
    Private symbolColor As System.Drawing.Color
    Private DrawValue2 As Integer
    Private DrawValue3 As Integer
    Private DrawValue1 As Integer
    Private blDraws As Boolean
    Private blText As Boolean
    Private ZaldeToLine As Integer
    Private BlSymbol As Boolean
    Private InsertSymbol As Boolean
    Private ScaleValue As Single
    Private blEllipseSingle As Boolean
    Private blEllipse As Boolean
    Private Sel As Integer
    Private SelDraw As Integer
    ''' <summary>
    ''' Working copies made in UnDoDraw: undo holds UndoList, undoi holds UndoCount and indexes
    ''' undo, undoL holds the kind last undone.
    ''' </summary>
    Private undo() As String
    Private undoi As Integer
    Private undoL As String
    ''' <summary>
    ''' Copy of RectSymbol; only indices 1 to the note count are used.
    ''' </summary>
    Private ZaldeToText() As Steema.TeeChart.Tools.RectangleTool

#Region "INI"

#Region "Color conversion"

    ''' <summary>
    ''' Fills NewValuegotten(I) from ColSet1 using the colour code in Color(I). Any error goes to Line1,
    ''' which resets the cursor and leaves NewValuegotten(I) as it was.
    ''' </summary>
    Public Sub ConvertColors(ByRef I As Integer)
        On Error GoTo Line1

        ReDim Preserve NewValuegotten(I)

        ' Codes below 1 or above 14 fall back to 5, so NewValuegotten(I) is always taken from ColSet1(1)
        ' to ColSet1(14).
        If (Color(I) < 1 Or Color(I) > 14) Then Color(I) = 5

        ' Exactly one branch matches after the clamp. For example, Color(I) = 0 becomes 5 and
        ' picks ColSet1(5).
        If Color(I) = 1 Then
            NewValuegotten(I) = ColSet1(1)
        End If
        If Color(I) = 2 Then
            NewValuegotten(I) = ColSet1(2)
        End If
        If Color(I) = 3 Then
            NewValuegotten(I) = ColSet1(3)
        End If
        If Color(I) = 4 Then
            NewValuegotten(I) = ColSet1(4)
        End If

        If Color(I) = 5 Then
            NewValuegotten(I) = ColSet1(5)
        End If
        If Color(I) = 6 Then
            NewValuegotten(I) = ColSet1(6)
        End If
        If Color(I) = 7 Then
            NewValuegotten(I) = ColSet1(7)
        End If
        If Color(I) = 8 Then
            NewValuegotten(I) = ColSet1(8)
        End If
        If Color(I) = 9 Then
            NewValuegotten(I) = ColSet1(9)
        End If
        If Color(I) = 10 Then
            NewValuegotten(I) = ColSet1(10)
        End If
        If Color(I) = 11 Then
            NewValuegotten(I) = ColSet1(11)
        End If
        If Color(I) = 12 Then
            NewValuegotten(I) = ColSet1(12)
        End If
        If Color(I) = 13 Then
            NewValuegotten(I) = ColSet1(13)
        End If
        If Color(I) = 14 Then
            NewValuegotten(I) = ColSet1(14)
        End If
        If Color(I) = 15 Then
            NewValuegotten(I) = ColSet1(15)
        End If

        Exit Sub
Line1:
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Drawing"


    Private Sub Bar1Main_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XToolStripTextBox1.Click

    End Sub
    ''' <summary>
    ''' Each toolbar button calls one drawing command below.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        DeleteAllDraws()
    End Sub
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        UnDoDraw()
    End Sub
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        PenDraw1()
    End Sub
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        BoxDraw1()
    End Sub
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        LineDraw1()
    End Sub
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        InsertText1()
    End Sub
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        ChangeFonts()
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        SymbolText()
    End Sub
    ''' <summary>
    ''' Puts DrawLine1 into plain-line mode with the current pen colour at width 1, and enables
    ''' drawing so the user can drag a line.
    ''' </summary>
    Public Sub LineDraw1()
        UnDoStatus()

        blLineSingle = True
        blLine = True
        DrawLine11 = True

        DrawLine1.Active = True
        DrawLine1.Pen.Color = bcolor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = DrawLineStyle.Line
        DrawLine1.EnableDraw = True

    End Sub

    Private Sub UnDoDraw()

        On Error GoTo line1
        ' The drawings TChart1_MouseDown recorded: the list of kinds, the lines and the texts.
        undo = UndoList : undoi = UndoCount : UndoD = Line
        UndoZaldeToText = Objects : ZaldeToText = RectSymbol
        ' The newest entry in undo decides the kind. For example, with Line = 5 and only 3 lines
        ' on the chart, UndoD is clamped to 3 and Lines(2), the last line, is deleted.
        If undo(undoi) = "UndoLine" And DrawLine1.Lines.Count > 0 Then
            If UndoD > DrawLine1.Lines.Count Then UndoD = DrawLine1.Lines.Count
            DrawLine1.Selected = DrawLine1.Lines(UndoD - 1)
            DrawLine1.DeleteSelected()
            UndoD = UndoD - 1
            undoL = "UndoLine"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            ' Both undo controls are disabled after one step, so each press removes at most one
            ' drawing.
            undoi = 0

            TChart1.Refresh()

        ElseIf undo(undoi) = "UndoText" And UndoZaldeToText > 0 Then
            ' Notes sit at indices 1 to UndoZaldeToText, so the counter is both the count and the
            ' index of the newest note. Editing is ended before the tool is disposed.
            ZaldeToText(UndoZaldeToText).EndEdit()

            ZaldeToText(UndoZaldeToText).Active = False
            ZaldeToText(UndoZaldeToText).Dispose()

            UndoZaldeToText = UndoZaldeToText - 1

            undoL = "UndoText"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            undoi = 0

            TChart1.Refresh()

        ElseIf UndoZaldeToText = 0 And UndoD = 0 Then
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
        End If
' Any runtime error, such as undoi lying outside undo, jumps here and leaves the chart unchanged.
line1:
    End Sub

    Private Sub DeleteAllDraws()

        ' Undo is disabled before the prompt, so it stays off even when the user answers No.
        ToolStripButton2.Enabled = False
        Dim dlgRes As System.Windows.Forms.DialogResult
        Dim i As Integer

        'get the answer from the user
        dlgRes = MessageBox.Show("This will delete all. Do you want to delete all drawings and text?", "Delete All?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If dlgRes = System.Windows.Forms.DialogResult.Yes Then

        ElseIf dlgRes = System.Windows.Forms.DialogResult.No Then

            Exit Sub
        End If
        ' The texts TChart1_MouseDown placed; its counts restart with the ones below.
        UndoZaldeToText = Objects : ZaldeToText = RectSymbol
        ' The shared counters are zeroed only after Objects has been copied, so the loop below
        ' still knows how many notes to dispose.
        Objects = 0 : Line = 0 : UndoCount = 0

        For i = 1 To UndoZaldeToText
            ZaldeToText(i).EndEdit()

            ZaldeToText(i).Active = False
            ZaldeToText(i).Dispose()
            ZaldeToText(i).Invalidate()
        Next i

        ' Deleting from the last index down keeps the remaining indices valid while lines are
        ' removed.
        For i = DrawLine1.Lines.Count - 1 To 0 Step -1
            DrawLine1.Selected = DrawLine1.Lines(i)
            DrawLine1.DeleteSelected()


        Next i

        DrawLine1.Lines.Clear()

        ' This loop stops at index 1, and the following Clear removes whatever is left, including
        ' index 0.
        For i = DrawLine5.Lines.Count - 1 To 1 Step -1

            DrawLine5.Lines.RemoveAt(i)
        Next

        DrawLine5.Lines.Clear()

        For i = DrawLine6.Lines.Count - 1 To 1 Step -1

            DrawLine6.Lines.RemoveAt(i)
        Next

        DrawLine6.Lines.Clear()

        ' Resets every drawing mode and counter, so the next tool command starts from a clean
        ' state.
        Draw1 = False
        ScaleDraw1 = False
        blEnDraw = False
        blLineSingle = False
        blPen = False
        blText = False
        blLine = False
        blFibCalc = False
        blDraws = False
        InsertSymbol = False
        BlSymbol = False
        Sel = 0
        SelDraw = 0
        ZaldeToLine = 0
        LineIndex = 0
        UndoZaldeToText = 0
        ScaleValue = 0
        UndoD = 0
        DrawValue1 = 0
        DrawValue2 = 0
        DrawValue3 = 0
        DrawFlag1 = False
        DrawFlag2 = False
        DrawFlag3 = False

        ' Turns off drag drawing, so mouse drags no longer add lines until a drawing command
        ' enables it again.
        DrawLine1.EnableDraw = False

        DrawCount = 0

    End Sub
#End Region

#Region "Insert Method"

    ''' <summary>
    ''' Works like LineDraw1 but sets the ellipse style and the ellipse flags.
    ''' </summary>
    Public Sub Ellipse1()
        UnDoStatus()

        blEllipseSingle = True
        blEllipse = True
        DrawLine11 = True

        DrawLine1.Active = True
        DrawLine1.Pen.Color = bcolor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = DrawLineStyle.Ellipse
        DrawLine1.EnableDraw = True

    End Sub

    Public Sub ChangeFonts()
        On Error GoTo line1

        FontDialog1.ShowColor = True
        ' Cancel goes through CancelSelect and leaves all stored font settings unchanged.
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        ' These values are kept only in form fields; unlike SymbolText, this does not update the
        ' shared Obj* values.
        newsymbolName = FontDialog1.Font.Name
        newsymbolSize = FontDialog1.Font.Size
        newsymbolBold = FontDialog1.Font.Bold
        newsymbolItalic = FontDialog1.Font.Italic
        newsymbolUnderline = FontDialog1.Font.Underline
        symbolColor = FontDialog1.Color

        Exit Sub
line1:
        Cursor.Current = Cursors.Default
    End Sub

    Public Sub SymbolText()
        On Error GoTo line1

        ' Font2 reports a cancel by setting Cancel1 to -1, which is reset here so the next call
        ' starts clear.
        Font2.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If

        UnDoStatus()

        BlSymbol = True

        InsertSymbol = True

        newsymbolName = NewSymbolFont.Name
        newsymbolSize = NewSymbolFont.Size
        newsymbolBold = NewSymbolFont.Bold
        newsymbolItalic = NewSymbolFont.Italic
        newsymbolUnderline = NewSymbolFont.Underline

        symbolColor = NewSymbolColor
        ' The font and colour TChart1_MouseDown gives the symbol it places.
        ObjFont1 = newsymbolName : ObjFontSize1 = newsymbolSize : ObjFontBold1 = newsymbolBold
        ObjFontItalic1 = newsymbolItalic : ObjFontUnderline1 = newsymbolUnderline : ObjFontColor = symbolColor
        DrawObj2 = True

        ' With no symbol chosen, the font values and DrawObj2 are already set, but SymbolType
        ' keeps its previous value.
        If SelSymbol = "" Then Exit Sub

        SymbolType = SelSymbol

        Exit Sub
line1:
        Cursor.Current = Cursors.Default
    End Sub

#End Region

    ''' <summary>
    ''' Only records the undo state; no drawing mode is set here.
    ''' </summary>
    Public Sub PenDraw1()
        UnDoStatus()
    End Sub
#End Region

End Class
