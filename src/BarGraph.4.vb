' Runs the drawing toolbar and menus of a chart form and prepares per-point arrays for plotting.
' Toolbar buttons and menu items forward to routines that arm the DrawLine1 tool as a line,
' rectangle or ellipse, pick fonts and colors for text and symbols, undo the last drawing, or
' clear every drawing. These routines share Boolean mode flags, which arming routines set and
' UnDoAll and ToolStripBtn1_Click1 clear, and counts copied from the shared undo records. Font and
' color menu items store their choice in shared variables, then call InitBar1 and GetGraphType.
' Most routines use On Error GoTo, which resets the cursor and returns on any error.
Imports Steema.TeeChart.Tools

Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-point arrays that GetGraphCoords resizes to index l on each pass and fills; after it
    ''' runs, kept points sit from index 0 upward and PointCount holds how many there are.
    ''' </summary>
    Dim SymbChar() As Single, Symb() As Long, SymbolColor() As System.Drawing.Color, PointCount As Long
    Dim SymbInt() As Single, SampleNames() As String, DrawCount As Integer, PointNames() As String
    ''' <summary>
    ''' Mode flags: arming routines set them and UnDoAll clears them; the flags that
    ''' ToolStripBtn1_Click1 resets leave no placement mode armed.
    ''' </summary>
    Dim DrawBox, LinePtr, TextPtr As Boolean
    Dim LegendNum As Integer, TextCount As Integer, LineCount As Integer
    Dim MouseMoved, PointSet, OpenArrayMenu As Boolean
    Dim PenDraw, BoxPtr, DrawLines, DrawText As Boolean
    Dim SymbSizes() As Double, XCoord() As Double, YCoord() As Double, Coord3() As Double
    Dim Coord4() As Double
    Dim TextFontName As String, TextFontSize As Single
    Dim TextFontBold, TextFontItalic, TextFontUnderline As Boolean
    Dim AxesLabelColor, AxesTitleColor, DiagramColor, TextColor As System.Drawing.Color
    Dim XValues() As Single
    Dim LineNum1 As Integer, SelectedColor As System.Drawing.Color, IACount As Integer
    Dim ArrowCount As Integer
    Dim TextMove, LegendMove As Boolean
    ''' <summary>
    ''' Automatic axis limits; with ManualScale False, GetGraphCoords copies them into the Chart
    ''' limits and keeps only points inside them.
    ''' </summary>
    Dim ScaleXMin, ScaleXMax, ScaleYMin, ScaleYMax As Single
    Dim AxisSet, ManualScale As Boolean
    Dim NumAH As Integer
    Dim DrawSymbol, EndDraw As Boolean
    Dim ChartXMin, ChartXMax, ChartYMin, ChartYMax As Single
    Dim ZoomCount As Single
    Dim DrawEllipse, EllipsePtr As Boolean
    Dim LineNum As Integer, TextNum As Integer
    ''' <summary>
    ''' Undo record copied from the shared UndoXX and UndoCount1 each time UndoDraw runs; LastUndo
    ''' names the kind removed last.
    ''' </summary>
    Dim DrawingStatus() As String, StatusIndex As Integer, LastUndo As String
    ''' <summary>
    ''' Text rectangles indexed from 1 up to TextCount, taken from the shared CAnnotation list.
    ''' </summary>
    Dim TextShapes() As Steema.TeeChart.Tools.RectangleTool
    Dim InfoAnnotation As Steema.TeeChart.Tools.Annotation

    Sub GetGraphType()
    End Sub
    Sub ConvertSymbol(ByRef i As Integer)
        ' Any value outside 1..12 first becomes 5, so it ends as 37; each value in range maps to
        ' itself plus 32, e.g. 3 gives 35.
        If SymbInt(i) < 1 Or SymbInt(i) > 12 Then
            SymbInt(i) = 5
        End If
        If SymbInt(i) = 1 Then
            SymbChar(i) = 33
        End If
        If SymbInt(i) = 2 Then
            SymbChar(i) = 34
        End If
        If SymbInt(i) = 3 Then
            SymbChar(i) = 35
        End If
        If SymbInt(i) = 4 Then
            SymbChar(i) = 36
        End If
        If SymbInt(i) = 5 Then
            SymbChar(i) = 37
        End If
        If SymbInt(i) = 6 Then
            SymbChar(i) = 38
        End If
        If SymbInt(i) = 7 Then
            SymbChar(i) = 39
        End If
        If SymbInt(i) = 8 Then
            SymbChar(i) = 40
        End If
        If SymbInt(i) = 9 Then
            SymbChar(i) = 41
        End If
        If SymbInt(i) = 10 Then
            SymbChar(i) = 42
        End If
        If SymbInt(i) = 11 Then
            SymbChar(i) = 43
        End If
        If SymbInt(i) = 12 Then
            SymbChar(i) = 44
        End If
        If SymbInt(i) = 13 Then
            SymbChar(i) = 45
        End If
        If SymbInt(i) = 14 Then
            SymbChar(i) = 46
        End If
    End Sub

    Sub ConvertColors(ByRef I As Integer)
        ' On an error the cursor is reset and Symb(I) keeps its earlier value, which is 0 for a
        ' slot just added by the ReDim.
        On Error GoTo a
        ' Preserve keeps earlier entries while growing Symb to index I; GetGraphCoords calls this
        ' with rising indices, so the array only grows.
        ReDim Preserve Symb(I)
        ' A color number outside 1..14 is replaced by 5, so Symb(I) gets the fifth entry of
        ' ColSet1; an in-range number picks the ColSet1 entry with that index, as an OLE color
        ' that SymbolColor later converts.
        If Color(I) < 1 Or Color(I) > 14 Then
            Color(I) = 5
        End If
        If Color(I) = 1 Then
            Symb(I) = ColSet1(1)
        End If
        If Color(I) = 2 Then
            Symb(I) = ColSet1(2)
        End If
        If Color(I) = 3 Then
            Symb(I) = ColSet1(3)
        End If
        If Color(I) = 4 Then
            Symb(I) = ColSet1(4)
        End If
        If Color(I) = 5 Then
            Symb(I) = ColSet1(5)
        End If
        If Color(I) = 6 Then
            Symb(I) = ColSet1(6)
        End If
        If Color(I) = 7 Then
            Symb(I) = ColSet1(7)
        End If
        If Color(I) = 8 Then
            Symb(I) = ColSet1(8)
        End If
        If Color(I) = 9 Then
            Symb(I) = ColSet1(9)
        End If
        If Color(I) = 10 Then
            Symb(I) = ColSet1(10)
        End If
        If Color(I) = 11 Then
            Symb(I) = ColSet1(11)
        End If
        If Color(I) = 12 Then
            Symb(I) = ColSet1(12)
        End If
        If Color(I) = 13 Then
            Symb(I) = ColSet1(13)
        End If
        If Color(I) = 14 Then
            Symb(I) = ColSet1(14)
        End If
        If Color(I) = 15 Then
            Symb(I) = ColSet1(15)
        End If
        Exit Sub
a:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub XToolStripTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XToolStripTextBox1.Click
    End Sub

    Private Sub ToolStripButton1_Click2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        UnDoAll()
    End Sub

    ''' <summary>
    ''' Button 2 and the Undo Draw menu item both run UndoDraw, so both undo paths behave alike.
    ''' </summary>
    Private Sub ToolStripButton2_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        UndoDraw()
    End Sub
    Private Sub ToolStripButton3_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        PenDraw1()
    End Sub

    Private Sub ToolStripButton4_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        BoxDraw1()
    End Sub
    Private Sub ToolStripButton5_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        LineDraw1()
    End Sub

    Private Sub ToolStripButton7_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        InsertText1()
    End Sub

    Private Sub ToolStripButton8_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ChangeFonts()
    End Sub
    Private Sub ToolStripButton6_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        SymbolText()
    End Sub


    Sub LineDraw1()
        ' UnDoStatus runs before the tool is armed, matching BoxDraw1, Ellipse1, InsertText1 and
        ' SymbolText.
        UnDoStatus()
        DrawLines = True ' this flag will allow the user to see current instructions
        LinePtr = True
        DrawingObjects = True
        ' Arms DrawLine1 in line style with the current diagram color at width 1; BoxDraw1 and
        ' Ellipse1 differ only in the style and flags they set.
        DrawLine1.Active = True
        DrawLine1.Pen.Color = DiagramColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = DrawLineStyle.Line
        DrawLine1.EnableDraw = True
    End Sub
    Private Sub UndoDraw()
        On Error GoTo a
        ' The drawings TChart1_MouseDownHandler recorded: the list of kinds, the lines and the
        ' texts.
        DrawingStatus = UndoXX : StatusIndex = UndoCount1 : LineCount = NumberOfLines
        TextCount = NumberOfAnnotations : TextShapes = CAnnotation
        ' Only one step can be undone: each successful branch disables the undo button and menu
        ' item and resets StatusIndex to 0, so a second undo needs the controls enabled again
        ' first.
        If DrawingStatus(StatusIndex) = "UndoLine" And DrawLine1.Lines.Count > 0 Then
            ' Clamps the recorded count to the lines that exist; e.g. a record of 3 with 2 lines
            ' present deletes Lines(1), the last one.
            If LineCount > DrawLine1.Lines.Count Then
                LineCount = DrawLine1.Lines.Count
            End If
            DrawLine1.Selected = DrawLine1.Lines(LineCount - 1)
            DrawLine1.DeleteSelected()
            ' Only the form's LineCount drops; the shared NumberOfLines is not changed here.
            LineCount = LineCount - 1
            LastUndo = "UndoLine"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            StatusIndex = 0
            TChart1.Refresh()
            Exit Sub
        End If
        ' TextShapes is indexed from 1, so TextShapes(TextCount) is the most recently placed text.
        If DrawingStatus(StatusIndex) = "UndoText" And TextCount > 0 Then
            TextShapes(TextCount).EndEdit()
            TextShapes(TextCount).Active = False
            TextShapes(TextCount).Dispose()
            TextCount = TextCount - 1
            LastUndo = "UndoText"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            StatusIndex = 0
            TChart1.Refresh()
            Exit Sub
        End If
        ' Reached when the current record matched neither kind; with no lines or texts left, the
        ' undo controls are turned off.
        If TextCount = 0 And LineCount = 0 Then
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
        End If
        Exit Sub
a:
        Cursor.Current = Cursors.Default

    End Sub
    Private Sub UnDoAll()
        Dim Ans As DialogResult
        ' The undo button is disabled before the question, so it stays off even when the user
        ' answers No.
        ToolStripButton2.Enabled = False
        Ans = MessageBox.Show("This will delete all. Do you want to delete all drawings and text?", "Delete All?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Ans = System.Windows.Forms.DialogResult.Yes Then
        End If
        ' The empty Yes branch means only No returns early; a Yes answer goes on to delete
        ' everything.
        If Ans = System.Windows.Forms.DialogResult.No Then Exit Sub
        ' The texts TChart1_MouseDownHandler placed; its counts restart with the ones below.
        TextCount = NumberOfAnnotations : TextShapes = CAnnotation
        ' The shared counts are zeroed after TextShapes has taken the list, so the loop below can
        ' still reach every text.
        NumberOfAnnotations = 0 : NumberOfLines = 0 : UndoCount1 = 0
        'Delete All
        Dim l As Integer
        For l = 1 To TextCount
            TextShapes(l).EndEdit()
            TextShapes(l).Active = False
            TextShapes(l).Dispose()
            TextShapes(l).Invalidate()
        Next l
        ' Deletes from the end backward so each removal leaves the indices still to be visited
        ' valid; Clear then empties the list.
        For l = DrawLine1.Lines.Count - 1 To 0 Step -1
            DrawLine1.Selected = DrawLine1.Lines(l)
            DrawLine1.DeleteSelected()
        Next l
        DrawLine1.Lines.Clear()
        ' These loops stop at index 1, and the Clear that follows each one removes the entry at
        ' index 0.
        For l = DrawLine5.Lines.Count - 1 To 1 Step -1
            DrawLine5.Lines.RemoveAt(l)
        Next l
        DrawLine5.Lines.Clear()
        For l = DrawLine6.Lines.Count - 1 To 1 Step -1
            DrawLine6.Lines.RemoveAt(l)
        Next l
        DrawLine6.Lines.Clear()
        DrawBox = False
        BoxPtr = False
        PenDraw = False
        DrawLines = False
        DrawText = False
        LegendMove = False
        LinePtr = False
        TextPtr = False
        TextMove = False
        EndDraw = False
        DrawSymbol = False
        LineNum = 0
        TextNum = 0
        NumAH = 0
        LegendNum = 0
        TextCount = 0
        ZoomCount = 0
        LineCount = 0
        ArrowCount = 0
        LineNum1 = 0
        IACount = 0
        MouseMoved = False
        PointSet = False
        OpenArrayMenu = False
        ' Drawing is switched off and every counter is back at zero, so the next drawing starts
        ' from a blank state.
        DrawLine1.EnableDraw = False
        DrawCount = 0
    End Sub
    Sub Ellipse1()
        UnDoStatus()
        DrawEllipse = True ' this flag will allow the user to see current instructions
        EllipsePtr = True
        DrawingObjects = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = DiagramColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = DrawLineStyle.Ellipse
        DrawLine1.EnableDraw = True
    End Sub

    Sub ChangeFonts()
        On Error GoTo a
        FontDialog1.ShowColor = True
        ' A Cancel sets CancelSelect to -1, and the next check resets it to 0 and leaves, so the
        ' flag never stays -1 after this routine.
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ' Stores the chosen font and color for later text placement without arming any drawing
        ' mode.
        TextFontName = FontDialog1.Font.Name
        TextFontSize = FontDialog1.Font.Size
        TextFontBold = FontDialog1.Font.Bold
        TextFontItalic = FontDialog1.Font.Italic
        TextFontUnderline = FontDialog1.Font.Underline
        TextColor = FontDialog1.Color
        Exit Sub
a:
        Cursor.Current = Cursors.Default
    End Sub

    Sub SymbolText()
        On Error GoTo a
        Font2.ShowDialog()
        ' When Cancel1 is -1 after the dialog closes, the routine clears it and stops before any
        ' state changes.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        UnDoStatus()
        DrawSymbol = True ' this flag will allow the user to see current instructions
        EndDraw = True
        AddNewSymbol = True
        TextFontName = NewSymbolFont.Name
        TextFontSize = NewSymbolFont.Size
        TextFontBold = NewSymbolFont.Bold
        TextFontItalic = NewSymbolFont.Italic
        TextFontUnderline = NewSymbolFont.Underline
        TextColor = NewSymbolColor
        ' With no symbol selected, the routine returns with the symbol mode already armed and
        ' SymbolType unchanged.
        If SelSymbol = "" Then
            Exit Sub
        End If
        SymbolType = SelSymbol

        Exit Sub
a:
        Cursor.Current = Cursors.Default
    End Sub
    Sub PenDraw1()
        UnDoStatus()

    End Sub


    Sub GetGraphCoords()
        On Error GoTo L1
        ' Grows XVal to PointCount with Preserve so that XVal(l) exists for every point read
        ' below; new entries are zero.
        ReDim Preserve XVal(PointCount)
        Dim I As Short
        Dim l As Long
        I = 0
        For l = 1 To PointCount
            ReDim Preserve XValues(l)
            ReDim Preserve XCoord(l)
            ReDim Preserve YCoord(l)
            ReDim Preserve Coord3(l)
            ReDim Preserve Coord4(l)
            ReDim Preserve SymbolColor(l)
            ReDim Preserve SymbChar(l)
            ReDim Preserve SampleNames(l)
            ReDim Preserve PointNames(l)
            ReDim Preserve SymbInt(l)
            ReDim Preserve SymbSizes(l)
            ' Coord4, SymbSizes and SymbChar are filled here but not moved in the shift and
            ' compaction steps below.
            XCoord(l) = Min1(l)
            YCoord(l) = Min2(l)
            Coord3(l) = Min3(l)
            Coord4(l) = Min4(l)
            SymbSizes(l) = SymbSize1
            XValues(l) = XVal(l)
            ConvertColors(l)
            ' With SampleCol at 0, column 0 of DataB is blanked, so every sample name becomes
            ' empty.
            If SampleCol = 0 Then DataB(0, l) = ""
            SampleNames(l) = DataB(SampleCol, l)
            ' Symbol numbers outside 1..14 become 5 before they are copied into SymbInt and
            ' SymbChar.
            If Symbol(l) < 1 Or Symbol(l) > 14 Then
                Symbol(l) = 5
            End If
            SymbInt(l) = Symbol(l)
            PointNames(l) = DataB(NameCol, l)
            SymbChar(l) = Symbol(l)
            SymbolColor(l) = ColorTranslator.FromOle(Symb(l))
            ' Copies point l down to index l-1, so after the loop index k holds point k+1 and the
            ' last index holds the last point twice; e.g. with 3 points, indices 0,1,2,3 hold
            ' points 1,2,3,3.
            SymbInt(l - 1) = SymbInt(l)
            XCoord(l - 1) = XCoord(l)
            YCoord(l - 1) = YCoord(l)
            Coord3(l - 1) = Coord3(l)
            SymbolColor(l - 1) = SymbolColor(l)
            SampleNames(l - 1) = SampleNames(l)
            XValues(l - 1) = XValues(l)
            PointNames(l - 1) = PointNames(l)
            ' With automatic scaling, in-range points are packed from index 0 upward. E.g. with 3
            ' points where point 2 is out of range: point 1 goes to index 0, point 3 goes to index
            ' 1, and PointCount becomes 2. With ManualScale True or any other GraphType,
            ' PointCount and the shifted arrays are left as they are.
            Select Case GraphType
                Case "LogLinear"
                    If ManualScale = False Then
                        ChartXMax = ScaleXMax
                        ChartXMin = ScaleXMin
                        ' LogLinear checks X against the Chart limits it has just set, and Y
                        ' against the Scale limits directly.
                        If XCoord(l) >= ChartXMin And XCoord(l) <= ChartXMax And YCoord(l) >= ScaleYMin And YCoord(l) <= ScaleYMax Then
                            XCoord(I) = XCoord(l)
                            YCoord(I) = YCoord(l)
                            Coord3(I) = Coord3(l)
                            XValues(I) = XValues(l)
                            SampleNames(I) = SampleNames(l)
                            SymbInt(I) = SymbInt(l)
                            SymbolColor(I) = ColorTranslator.FromOle(Symb(l))
                            PointNames(I) = PointNames(l)
                            I = I + 1
                        End If
                        ' PointCount is reassigned on every pass, but the For bound was read once
                        ' at the start, so the loop still visits every original point.
                        PointCount = I
                    End If
                Case "LogLog"
                    If ManualScale = False Then
                        ChartYMax = ScaleYMax
                        ChartYMin = ScaleYMin
                        ' LogLog sets only the Chart Y limits, but tests both axes against the
                        ' Scale limits.
                        If XCoord(l) >= ScaleXMin And XCoord(l) <= ScaleXMax And YCoord(l) >= ScaleYMin And YCoord(l) <= ScaleYMax Then
                            XCoord(I) = XCoord(l)
                            YCoord(I) = YCoord(l)
                            Coord3(I) = Coord3(l)
                            XValues(I) = XValues(l)
                            SampleNames(I) = SampleNames(l)
                            SymbInt(I) = SymbInt(l)
                            SymbolColor(I) = ColorTranslator.FromOle(Symb(l))
                            PointNames(I) = PointNames(l)
                            I = I + 1
                        End If
                        PointCount = I
                    End If
                Case "XY Plot"
                    If ManualScale = False Then
                        ChartYMax = ScaleYMax
                        ChartYMin = ScaleYMin
                        ChartXMax = ScaleXMax
                        ChartXMin = ScaleXMin
                        ' XY Plot copies all four Scale limits into the Chart limits and tests
                        ' both axes against them.
                        If XCoord(l) >= ChartXMin And XCoord(l) <= ChartXMax And YCoord(l) >= ChartYMin And YCoord(l) <= ChartYMax Then
                            XCoord(I) = XCoord(l)
                            YCoord(I) = YCoord(l)
                            Coord3(I) = Coord3(l)
                            XValues(I) = XValues(l)
                            SampleNames(I) = SampleNames(l)
                            SymbInt(I) = SymbInt(l)
                            SymbolColor(I) = ColorTranslator.FromOle(Symb(l))
                            PointNames(I) = PointNames(l)
                            I = I + 1
                        End If
                        PointCount = I
                    End If
                Case Else
            End Select
        Next l
        Exit Sub
' An error ends the loop early, leaving the arrays filled only up to the failing point.
L1:
        Cursor.Current = Cursors.Default
    End Sub
    'set colors
    Sub Color1()
        On Error GoTo a
        ' A Cancel leaves SelectedColor unchanged and resets CancelSelect to 0.
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        SelectedColor = ColorDialog1.Color
        Exit Sub
a:
        Cursor.Current = Cursors.Default
    End Sub
    Sub BoxDraw1()
        UnDoStatus()
        DrawBox = True
        BoxPtr = True
        DrawingObjects = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = DiagramColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = DrawLineStyle.Rectangle
        DrawLine1.EnableDraw = True
    End Sub

    Sub InsertText1()
        On Error GoTo a
        FontDialog1.ShowColor = True
        ' Any result other than OK ends the routine here, so the CancelSelect check below only
        ' reacts to a value left there by other code.
        If FontDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        UnDoStatus()
        DrawText = True
        TextPtr = True
        ' Arms text placement with the font and color chosen in the dialog, which are stored in
        ' the Text fields.
        DrawingAnnotations = True
        TextFontName = FontDialog1.Font.Name
        TextFontSize = FontDialog1.Font.Size
        TextFontBold = FontDialog1.Font.Bold
        TextFontItalic = FontDialog1.Font.Italic
        TextFontUnderline = FontDialog1.Font.Underline
        TextColor = FontDialog1.Color
        Exit Sub
a:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ToolStripBtn1_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Sets AxisSet and clears the mode flags; counts, drawings and the DrawLine1 state stay as
        ' they are.
        If AxisSet = False Then

            AxisSet = True
        End If
        Cursor.Current = Cursors.Default
        EndDraw = False
        DrawSymbol = False
        BoxPtr = False
        PenDraw = False
        DrawLines = False
        DrawText = False
        LegendMove = False
        LinePtr = False
        TextPtr = False
        TextMove = False
    End Sub

    Private Sub UndoDrawToolStripMenuItem_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoDrawToolStripMenuItem.Click
        UndoDraw()
    End Sub

    Private Sub AxesFontToolStripMenuItem_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesFontToolStripMenuItem.Click
        On Error GoTo a
        ' The dialog shows no color choice here; the title color comes from DiagramColor and is
        ' stored as an OLE integer.
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ' Hides the info annotation before the chart is set up again through InitBar1.
        Me.InfoAnnotation.Active = False
        AxesTitleColor = DiagramColor

        AxesTFont1 = FontDialog1.Font.Name
        AxesTFontSize1 = FontDialog1.Font.Size
        AxesTFontItalic1 = FontDialog1.Font.Italic
        AxesTFontBold1 = FontDialog1.Font.Bold
        AxesTFontUnderline1 = FontDialog1.Font.Underline
        AxesTFontStrikeOut1 = FontDialog1.Font.Strikeout
        AxesTFontColor1 = ColorTranslator.ToOle(AxesTitleColor)

        InitBar1()
        GetGraphType()
        Exit Sub
a:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AxesLabelFontToolStripMenuItem_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesLabelFontToolStripMenuItem.Click
        On Error GoTo a
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        Me.InfoAnnotation.Active = False
        ' With ShowColor False, FontDialog1.Color holds whatever color the dialog had from an
        ' earlier use, while the labels themselves get DiagramColor below.
        AxesLabelColor = FontDialog1.Color
        AxesFont1 = FontDialog1.Font.Name
        AxesFontSize1 = FontDialog1.Font.Size
        AxesFontBold1 = FontDialog1.Font.Bold
        AxesFontItalic1 = FontDialog1.Font.Italic
        AxesFontUnderline1 = FontDialog1.Font.Underline
        AxesFontStrikeOut1 = FontDialog1.Font.Strikeout
        AxesFontColor1 = ColorTranslator.ToOle(DiagramColor)
        ' Applies the label font to the bottom, right and left axes of Bar1 right away, in
        ' addition to storing it in the shared variables.
        Bar1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Bar1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Bar1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Bar1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Bar1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Bar1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1

        Bar1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Bar1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Bar1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1

        Bar1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Bar1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Bar1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Bar1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Bar1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Bar1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Bar1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar1.Chart.Axes.Bottom.Labels.Font.Color = DiagramColor
        Bar1.Chart.Axes.Right.Labels.Font.Color = DiagramColor
        Bar1.Chart.Axes.Left.Labels.Font.Color = DiagramColor
        InitBar1()
        GetGraphType()
        Exit Sub
a:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DiagramColorToolStripMenuItem_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiagramColorToolStripMenuItem.Click
        On Error GoTo a
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ' The color is stored twice: as an OLE integer in DefaultColor, and as DiagramColor, which
        ' the arming routines later use as the pen color and the axis-font menu items use for
        ' titles and labels.
        DefaultColor = ColorTranslator.ToOle(ColorDialog1.Color)

        DiagramColor = ColorDialog1.Color

        InitBar1()
        GetGraphType()
        Exit Sub
a:
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub DrawColorToolStripMenuItem_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawColorToolStripMenuItem.Click
        ' Only records the chosen color in SelectedColor.
        Color1()
    End Sub


End Class
