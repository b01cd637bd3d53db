' Spider-diagram form logic. Toolbar buttons switch the chart's DrawLine1 tool between rectangle,
' line and ellipse drawing, and font dialogs set the style used for text and symbol annotations.
' UndoDraw1 and DeleteAllDrawing remove those drawings through counters shared with the chart's
' mouse handling (UndoType, CountUndo, NLINE, UndoColors, SymX). They copy these counters into
' fields on entry and write NLINE and SymX back on exit. GetGraphCoords builds the per-record
' value table arSpider and per-record colour, symbol and name arrays from DataB. ConvertNorm2
' gathers raw DataB strings into tempstring by matching element labels in GraphX, so it needs
' GraphX filled first.
Option Strict Off
Option Explicit On
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools
Partial Public Class Spider
    Inherits System.Windows.Forms.Form

    Dim SymbolColor() As Single
    Dim drivecol() As Long
    ''' <summary>
    ''' Per-record point colours, indexed 1 to NumRecords; GetGraphCoords fills them by converting
    ''' Color8 from OLE colour values.
    ''' </summary>
    Dim SymbolColor1() As Color
    ''' <summary>
    ''' Upper bound of the record loop in ConvertNorm2; it is independent of NumRecords, which
    ''' GetGraphCoords uses.
    ''' </summary>
    Dim TotalSamples As Long
    Dim Graphsymbol() As Single
    Dim GraphSample() As String
    Dim ShowSamples As Integer
    Dim SampleName() As String
    ''' <summary>
    ''' The Boolean mode flags below are set by the drawing and text commands and cleared together
    ''' by DeleteAllDrawing; CancelDrawing clears most of them.
    ''' </summary>
    Dim NewDrawn As Boolean
    Dim LineDrawn As Boolean
    Dim TextSet As Boolean
    Dim UndoText As Integer
    Dim AnnoNum As Integer
    Dim Lnnum As Integer
    Dim RemoveLine As Boolean
    Dim RemovePoint As Boolean
    Dim Removing As Boolean
    Dim FillLine As Boolean
    Dim DrawingPattern As Boolean
    Dim AddLine As Boolean
    Dim RemoveText As Boolean
    ''' <summary>
    ''' Text style for the next annotation, overwritten by ChangeFonts, InsertText1 and SymbolText.
    ''' </summary>
    Dim FontName As String
    Dim FontSize As Single
    Dim FontBold As Boolean
    Dim FontItalic As Boolean
    Dim FontUndl As Boolean
    Dim BoxColor As Color
    Dim FontColor As Color
    Dim PointerSelected As Integer
    Dim PenColor As Color
    Dim Undo As Integer
    Dim SelectionNumber As Integer
    Dim IncRec As Boolean
    Dim PlotXYFlag As Boolean
    Dim PointerMode As Boolean
    Dim PointNumber As Integer
    Dim SymbolChange As Boolean
    Dim PatternAdd As Boolean
    Dim GraphXY As Single
    Dim AddEllipse As Boolean
    Dim EllipseSet As Boolean
    Dim EllipseNumber As Integer
    Dim SymbolNumber As Integer
    ''' <summary>
    ''' Working copies of UndoType and CountUndo; UndoDraw1 reads the entry at UndoIndex to decide
    ''' whether a line or a text is removed.
    ''' </summary>
    Dim UndoList() As String
    Dim UndoIndex As Integer
    ''' <summary>
    ''' Records which kind of item the last undo removed, "UndoLine" or "UndoText".
    ''' </summary>
    Dim SpiderChange As String
    ''' <summary>
    ''' Parallel arrays for diagram slots 1 to NumSymbols: GraphX1 holds the DataB column number for
    ''' a slot, and GraphX holds its element label.
    ''' </summary>
    Dim GraphX1() As Single
    Dim GraphX() As String
    Dim Dividend As Single
    ''' <summary>
    ''' Indexed (element slot, record); ConvertNorm2 writes slots 1 to 100 and records 1 to
    ''' TotalSamples, so its bounds must cover both before that call.
    ''' </summary>
    Dim tempstring(,) As Object
    ''' <summary>
    ''' Text annotation tools, used from index 1 up to AnnoNum; undo and delete-all never touch
    ''' index 0.
    ''' </summary>
    Dim Rectang() As RectangleTool
    Dim ThisGraphType As String
    Dim ColorSelect1, CreateLine1, GradientColor1, MilonitCat1, ShowMeanVal, LineFit1, ShowStDev1, MeanVal1, PlaneEven1, MoveSymb1, IAct1, IAct2, CirSym1, SquareSym1, TriaSym1, StarSym1, CrossSym1, XSym1 As Boolean
    ''' <summary>
    ''' OLE colour value per record, read just after ConvertColors(W1) in GetGraphCoords.
    ''' </summary>
    Dim Color8() As Long
    Dim hide100 As Boolean
    Dim Lxmax, Lxmin, Lymax, Lymin As Double
    Dim Xcoord2(), Ycoord2() As Single
    Dim PointColor1() As Color
    Dim PointStyle1() As Integer
    Dim TitleFontBold, TitleFontItalic, TitleFontUnderline, TitleFontStrikeOut As Boolean
    Dim NumSymb2 As Integer
    Dim SYMBORD(), SYMBORD2() As Integer
    Dim SymbDescTT2() As String
    Dim COLORREFB3() As Color
    Dim Ser() As Steema.TeeChart.Styles.Points
    Dim USE_MAXMIN999_ As Boolean
    Dim xminmaxN, xminN, xmaxN, yminN, ymaxN As Single

    ''' <summary>
    ''' Toolbar buttons 4, 5, 7, 8 and 6 start rectangle drawing, line drawing, text insertion, a
    ''' font change and symbol insertion.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Call BoxDraw1()
    End Sub
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Call LineDraw1()
    End Sub
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Call InsertText1()
    End Sub
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Call ChangeFonts()
    End Sub
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Call SymbolText()
    End Sub
    ''' <summary>
    ''' Calls UnDoStatus before entering the mode, then arms DrawLine1 to draw straight lines in
    ''' BoxColor at width 1. The lines themselves are drawn by the user's drag.
    ''' </summary>
    Sub LineDraw1()
        Call UnDoStatus()
        AddLine = True
        LineDrawn = True
        LINEsDrawn = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = BoxColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = DrawLineStyle.Line
        DrawLine1.EnableDraw = True
    End Sub
    Private Sub UndoDrawToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoDrawToolStripMenuItem.Click
        Call UndoDraw1()
    End Sub
    ''' <summary>
    ''' Undoes the single most recent line or text, chosen by UndoList(UndoIndex). It then disables
    ''' the undo button and menu item, so one undo is possible until they are enabled again.
    ''' </summary>
    Private Sub UndoDraw1()

        On Error GoTo cancelundo1
        ' TChart1_MouseDown records the drawings as UndoType/CountUndo, NLINE and UndoColors/SymX.
        UndoList = UndoType : UndoIndex = CountUndo : Lnnum = NLINE : Rectang = UndoColors : AnnoNum = SymX

        ' A line is removed only when the tool still holds lines, so an out-of-range Lines index
        ' is never requested here.
        If UndoList(UndoIndex) = "UndoLine" And DrawLine1.Lines.Count > 0 Then
            ' Clamps the recorded count to what the tool holds; for example NLINE 5 with 3 lines
            ' gives Lnnum 3 and deletes Lines(2), the newest.
            If Lnnum > DrawLine1.Lines.Count Then Lnnum = DrawLine1.Lines.Count
            DrawLine1.Selected = DrawLine1.Lines(Lnnum - 1)
            DrawLine1.DeleteSelected()
            Lnnum = Lnnum - 1
            SpiderChange = "UndoLine"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            UndoIndex = 0
            TChart1.Refresh()
        ElseIf UndoList(UndoIndex) = "UndoText" And AnnoNum > 0 Then

            ' Ends any in-place edit before deactivating and disposing the newest annotation, then
            ' shrinks the count so the next undo reaches the previous one.
            Rectang(AnnoNum).EndEdit()
            Rectang(AnnoNum).Active = False
            Rectang(AnnoNum).Dispose()
            AnnoNum = AnnoNum - 1
            SpiderChange = "UndoText"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            UndoIndex = 0
            TChart1.Refresh()
        ElseIf AnnoNum = 0 And Lnnum = 0 Then
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
        End If
' Reached both by normal fall-through and by any error above, so the shared counts always receive
' the updated values and later drawings number on from them.
cancelundo1:
        NLINE = Lnnum : SymX = AnnoNum
    End Sub
    ''' <summary>
    ''' Asks for confirmation, then disposes every text annotation and line and resets all drawing
    ''' modes and counters to their starting values.
    ''' </summary>
    Private Sub DeleteAllDrawing()
        Dim Answer1 As Object
        Dim y As Integer
        ToolStripButton2.Enabled = False
        Answer1 = MessageBox.Show("This will delete all. Do you want to delete all drawings and text?", "Delete All?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Yes falls through to the deletion below, and No leaves everything unchanged.
        If Answer1 = System.Windows.Forms.DialogResult.Yes Then

        ElseIf Answer1 = System.Windows.Forms.DialogResult.No Then

            Exit Sub
        End If
        ' The texts and symbols TChart1_MouseDown placed; its counts restart with the ones below.
        Rectang = UndoColors : AnnoNum = SymX : SymX = 0 : NLINE = 0 : CountUndo = 0
        ' AnnoNum holds the value read from SymX before SymX was zeroed, so this loop still covers
        ' each placed annotation.
        For y = 1 To AnnoNum
            Rectang(y).EndEdit()
            Rectang(y).Active = False
            Rectang(y).Dispose()
            Rectang(y).Invalidate()
        Next y
        ' Deletes from the last index downwards, so removing a line never shifts one that has
        ' still to be visited.
        For y = DrawLine1.Lines.Count - 1 To 0 Step -1
            DrawLine1.Selected = DrawLine1.Lines(y)
            DrawLine1.DeleteSelected()
        Next y
        DrawLine1.Lines.Clear()
        NewDrawn = False
        DrawingPattern = False
        FillLine = False
        AddLine = False
        RemoveText = False
        PlotXYFlag = False
        LineDrawn = False
        TextSet = False
        IncRec = False
        PatternAdd = False
        SymbolChange = False
        EllipseNumber = 0
        SymbolNumber = 0
        PointNumber = 0
        UndoText = 0
        AnnoNum = 0
        GraphXY = 0
        Lnnum = 0
        SelectionNumber = 0
        PointerSelected = 0
        Undo = 0
        ' Drawing stays off until a draw command arms DrawLine1 again.
        DrawLine1.EnableDraw = False
        RemoveLine = False
        RemovePoint = False
        Removing = False
        ShowSamples = 0
    End Sub
    ''' <summary>
    ''' Same set-up as LineDraw1, but with the ellipse style, and it flags OBJECTsDrawn instead of
    ''' LINEsDrawn.
    ''' </summary>
    Sub Ellipse1()
        Call UnDoStatus()
        AddEllipse = True
        EllipseSet = True
        OBJECTsDrawn = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = BoxColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = DrawLineStyle.Ellipse
        DrawLine1.EnableDraw = True
    End Sub
    ''' <summary>
    ''' Changes only the stored text style for later annotations. It does not call UnDoStatus or
    ''' enter a drawing mode, and on Cancel all fields keep their values.
    ''' </summary>
    Sub ChangeFonts()
        On Error GoTo cancelfont
        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        ' Cancel in the dialog sets CancelSelect to -1, and the flag is reset to 0 so the next
        ' dialog starts clear.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        FontName = FontDialog1.Font.Name
        FontSize = FontDialog1.Font.Size
        FontBold = FontDialog1.Font.Bold
        FontItalic = FontDialog1.Font.Italic
        FontUndl = FontDialog1.Font.Underline
        FontColor = FontDialog1.Color
        Exit Sub
cancelfont:
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Shows the Font2 symbol form modally; Cancel1 equal to -1 afterwards is treated as a cancel
    ''' and reset to 0 for the next use.
    ''' </summary>
    Sub SymbolText()
        On Error GoTo cancelfont
        Font2.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        ' The symbol font and colour are copied from NewSymbolFont and NewSymbolColor even when no
        ' symbol is chosen. In that case the method stops before SymbolType and DrawingTextBox are
        ' set.
        Call UnDoStatus()
        SymbolChange = True
        PatternAdd = True
        FontName = NewSymbolFont.Name
        FontSize = NewSymbolFont.Size
        FontBold = NewSymbolFont.Bold
        FontItalic = NewSymbolFont.Italic
        FontUndl = NewSymbolFont.Underline
        FontColor = NewSymbolColor
        If SelSymbol = "" Then Exit Sub
        SymbolType = SelSymbol
        DrawingTextBox = True
        Exit Sub
cancelfont:
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Only records undo status; it arms no drawing tool.
    ''' </summary>
    Sub PenDraw1()
        Call UnDoStatus()
    End Sub
    ''' <summary>
    ''' For each record W1 and each slot y, reads the slot's DataB column and stores its numeric
    ''' value in arSpider(y, W1). Example: SpiderCol(3) = 40 and SpiderX1(3) = "Sr" give arSpider(3,
    ''' W1) = Val(DataB(40, W1)). Slots without a label get 0. On any error the method stops, and
    ''' records already processed keep their values.
    ''' </summary>
    Sub GetGraphCoords()
        On Error GoTo cancelgraph
        Dim y As Integer
        Dim Y1 As Single, W1 As Integer
        ' GraphX, GraphX1 and arSpider hold elements 0 to 100, so NumSymbols must not exceed 100.
        ' arSpider and asSpider_Element are the table and element names that NormSpider and LogPlot read.
        ReDim Preserve GraphX(100)
        ReDim Preserve GraphX1(100)
        ' Without Preserve, this clears the whole table on each call before it is refilled.
        ReDim arSpider(100, NumRecords)
        ' Arrays are reference types, so after this assignment asSpider_Element and GraphX are the
        ' same array, and the labels written into GraphX in the loop are visible through it.
        asSpider_Element = GraphX
        For W1 = 1 To NumRecords
            For y = 1 To NumSymbols 'Horizontal RESET
                GraphX1(y) = SpiderCol(y)
                GraphX(y) = SpiderX1(y)
                Y1 = Val(GraphX1(y))
                If SpiderX1(y) <> "" Then
                    arSpider(y, W1) = Val(DataB(Y1, W1))
                Else
                    arSpider(y, W1) = 0
                End If
            Next y

            ' The per-record arrays grow by one element per record so that index W1 is valid, and
            ' earlier entries are kept.
            ReDim Preserve SymbolColor(W1)
            ReDim Preserve SymbolColor1(W1)
            ReDim Preserve Graphsymbol(W1), tempArray(W1)
            ReDim Preserve GraphSample(W1)
            ReDim Preserve SampleName(W1)
            ' ConvertColors must run first, because the next line reads Color8(W1), which it is
            ' expected to fill.
            ConvertColors(W1)
            SymbolColor1(W1) = ColorTranslator.FromOle(Color8(W1))
            SampleName(W1) = DataB(NameCol, W1)
            Graphsymbol(W1) = Symbol(W1)
            ' When SampleCol is 0, column 0 is blanked, so GraphSample(W1) gets an empty entry
            ' instead of whatever that column held.
            If SampleCol = 0 Then DataB(0, W1) = "" 'removes the sample coloum
            GraphSample(W1) = DataB(SampleCol, W1)
        Next W1
        Exit Sub
cancelgraph:
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' For every record, compares each of the 100 slot labels in GraphX with a fixed list of
    ''' element names and copies the matching DataB column as raw text into tempstring(P, W1).
    ''' Example: GraphX(2) = "Zr" gives tempstring(2, W1) = DataB(43, W1). A label that matches no
    ''' name leaves its slot untouched.
    ''' </summary>
    Sub ConvertNorm2()
        On Error GoTo cancelgraph
        Dim W1 As Integer
        Dim P As Integer

        For W1 = 1 To TotalSamples
        For P = 1 To 100
            If GraphX(P) = "Sample #" Then tempstring(P, W1) = DataB(SampleCol, W1)
            If GraphX(P) = "Rockname" Then tempstring(P, W1) = DataB(NameCol, W1)
            If GraphX(P) = "Symbol" Then tempstring(P, W1) = DataB(SymbolCol, W1)
            If GraphX(P) = "Color" Then tempstring(P, W1) = DataB(ColorCol, W1)
            ' The column mapping is explicit, not positional, and is not in label order: for
            ' instance F reads column 28, Cl 29 and S 30, while Cr2O3 reads 21 and ZrO2 20.
            If GraphX(P) = "SiO2" Then tempstring(P, W1) = DataB(5, W1)
            If GraphX(P) = "TiO2" Then tempstring(P, W1) = DataB(6, W1)
            If GraphX(P) = "Al2O3" Then tempstring(P, W1) = DataB(7, W1)
            If GraphX(P) = "Fe2O3" Then tempstring(P, W1) = DataB(8, W1)
            If GraphX(P) = "FeO" Then tempstring(P, W1) = DataB(9, W1)
            If GraphX(P) = "MnO" Then tempstring(P, W1) = DataB(10, W1)
            If GraphX(P) = "MgO" Then tempstring(P, W1) = DataB(11, W1)
            If GraphX(P) = "CaO" Then tempstring(P, W1) = DataB(12, W1)
            If GraphX(P) = "Na2O" Then tempstring(P, W1) = DataB(13, W1)
            If GraphX(P) = "K2O" Then tempstring(P, W1) = DataB(14, W1)
            If GraphX(P) = "P2O5" Then tempstring(P, W1) = DataB(15, W1)
            If GraphX(P) = "H2O+" Then tempstring(P, W1) = DataB(16, W1)
            If GraphX(P) = "H2O-" Then tempstring(P, W1) = DataB(17, W1)
            If GraphX(P) = "CO2" Then tempstring(P, W1) = DataB(18, W1)
            If GraphX(P) = "Cl" Then tempstring(P, W1) = DataB(29, W1)
            If GraphX(P) = "F" Then tempstring(P, W1) = DataB(28, W1)
            If GraphX(P) = "S" Then tempstring(P, W1) = DataB(30, W1)
            If GraphX(P) = "Cr2O3" Then tempstring(P, W1) = DataB(21, W1)
            If GraphX(P) = "ZrO2" Then tempstring(P, W1) = DataB(20, W1)
            If GraphX(P) = "V2O3" Then tempstring(P, W1) = DataB(22, W1)
            If GraphX(P) = "NiO" Then tempstring(P, W1) = DataB(23, W1)
            If GraphX(P) = "CoO" Then tempstring(P, W1) = DataB(24, W1)
            If GraphX(P) = "BaO" Then tempstring(P, W1) = DataB(25, W1)
            If GraphX(P) = "SrO" Then tempstring(P, W1) = DataB(26, W1)
            If GraphX(P) = "Rb2O" Then tempstring(P, W1) = DataB(27, W1)
            If GraphX(P) = "K2O+Na2O" Then tempstring(P, W1) = DataB(32, W1)
            If GraphX(P) = "FeOt" Then tempstring(P, W1) = DataB(33, W1)
            If GraphX(P) = "MgRatio" Then tempstring(P, W1) = DataB(34, W1)
            If GraphX(P) = "Felsic Index" Then tempstring(P, W1) = DataB(35, W1)
            If GraphX(P) = "Mafic Index" Then tempstring(P, W1) = DataB(36, W1)
            If GraphX(P) = "SIndex" Then tempstring(P, W1) = DataB(37, W1)
            If GraphX(P) = "Rb" Then tempstring(P, W1) = DataB(38, W1)
            If GraphX(P) = "Cs" Then tempstring(P, W1) = DataB(39, W1)
            If GraphX(P) = "Sr" Then tempstring(P, W1) = DataB(40, W1)
            If GraphX(P) = "Ba" Then tempstring(P, W1) = DataB(41, W1)
            If GraphX(P) = "Y" Then tempstring(P, W1) = DataB(42, W1)
            If GraphX(P) = "Zr" Then tempstring(P, W1) = DataB(43, W1)
            If GraphX(P) = "Hf" Then tempstring(P, W1) = DataB(44, W1)
            If GraphX(P) = "V" Then tempstring(P, W1) = DataB(45, W1)
            If GraphX(P) = "Nb" Then tempstring(P, W1) = DataB(46, W1)
            If GraphX(P) = "Ta" Then tempstring(P, W1) = DataB(47, W1)
            If GraphX(P) = "Cr" Then tempstring(P, W1) = DataB(48, W1)
            If GraphX(P) = "Co" Then tempstring(P, W1) = DataB(49, W1)
            If GraphX(P) = "Ni" Then tempstring(P, W1) = DataB(50, W1)
            If GraphX(P) = "Cu" Then tempstring(P, W1) = DataB(51, W1)
            If GraphX(P) = "Zn" Then tempstring(P, W1) = DataB(52, W1)
            If GraphX(P) = "Ga" Then tempstring(P, W1) = DataB(53, W1)
            If GraphX(P) = "As" Then tempstring(P, W1) = DataB(54, W1)
            If GraphX(P) = "Mo" Then tempstring(P, W1) = DataB(55, W1)
            If GraphX(P) = "W" Then tempstring(P, W1) = DataB(56, W1)
            If GraphX(P) = "Ru" Then tempstring(P, W1) = DataB(57, W1)
            If GraphX(P) = "Rh" Then tempstring(P, W1) = DataB(58, W1)
            If GraphX(P) = "Pd" Then tempstring(P, W1) = DataB(59, W1)
            If GraphX(P) = "Re" Then tempstring(P, W1) = DataB(60, W1)
            If GraphX(P) = "Os" Then tempstring(P, W1) = DataB(61, W1)
            If GraphX(P) = "Ir" Then tempstring(P, W1) = DataB(62, W1)
            If GraphX(P) = "Pt" Then tempstring(P, W1) = DataB(63, W1)
            If GraphX(P) = "Ag" Then tempstring(P, W1) = DataB(64, W1)
            If GraphX(P) = "Sn" Then tempstring(P, W1) = DataB(65, W1)
            If GraphX(P) = "Sb" Then tempstring(P, W1) = DataB(66, W1)
            If GraphX(P) = "Au" Then tempstring(P, W1) = DataB(67, W1)
            If GraphX(P) = "Hg" Then tempstring(P, W1) = DataB(68, W1)
            If GraphX(P) = "Pb" Then tempstring(P, W1) = DataB(69, W1)
            If GraphX(P) = "Bi" Then tempstring(P, W1) = DataB(70, W1)
            If GraphX(P) = "La" Then tempstring(P, W1) = DataB(71, W1)
            If GraphX(P) = "Ce" Then tempstring(P, W1) = DataB(72, W1)
            If GraphX(P) = "Pr" Then tempstring(P, W1) = DataB(73, W1)
            If GraphX(P) = "Th" Then tempstring(P, W1) = DataB(74, W1)
            If GraphX(P) = "Pa" Then tempstring(P, W1) = DataB(75, W1)
            If GraphX(P) = "U" Then tempstring(P, W1) = DataB(76, W1)
            If GraphX(P) = "Nd" Then tempstring(P, W1) = DataB(77, W1)
            If GraphX(P) = "Pm" Then tempstring(P, W1) = DataB(78, W1)
            If GraphX(P) = "Sm" Then tempstring(P, W1) = DataB(79, W1)
            If GraphX(P) = "Eu" Then tempstring(P, W1) = DataB(80, W1)
            If GraphX(P) = "Gd" Then tempstring(P, W1) = DataB(81, W1)
            If GraphX(P) = "Tb" Then tempstring(P, W1) = DataB(82, W1)
            If GraphX(P) = "Dy" Then tempstring(P, W1) = DataB(83, W1)
            If GraphX(P) = "Ho" Then tempstring(P, W1) = DataB(84, W1)
            If GraphX(P) = "Er" Then tempstring(P, W1) = DataB(85, W1)
            If GraphX(P) = "Tm" Then tempstring(P, W1) = DataB(86, W1)
            If GraphX(P) = "Yb" Then tempstring(P, W1) = DataB(87, W1)
            If GraphX(P) = "Lu" Then tempstring(P, W1) = DataB(88, W1)
        Next P
        Next W1
        Exit Sub
cancelgraph:
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Stores the chosen colour in PenColor only; the drawing methods here set DrawLine1's pen from
    ''' BoxColor, not from PenColor.
    ''' </summary>
    Sub Color1()
        On Error GoTo cancelcolor
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        PenColor = ColorDialog1.Color
        Exit Sub
cancelcolor:
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same set-up as LineDraw1, but with the rectangle style, and it flags NewDrawn,
    ''' DrawingPattern and OBJECTsDrawn.
    ''' </summary>
    Sub BoxDraw1()
        Call UnDoStatus()
        NewDrawn = True
        DrawingPattern = True
        OBJECTsDrawn = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = BoxColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = DrawLineStyle.Rectangle
        DrawLine1.EnableDraw = True
    End Sub
    ''' <summary>
    ''' Takes the text style from the font dialog, then enters text-placing mode. The text is placed
    ''' later on the chart, as the existing note in UndoDraw1 says for TChart1_MouseDown.
    ''' </summary>
    Sub InsertText1()
        On Error GoTo cancelfont
        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ' UnDoStatus runs only after the dialog is confirmed, so a cancelled insert leaves the
        ' undo state alone.
        Call UnDoStatus()
        RemoveText = True
        TextSet = True
        DrawingSymbol = True
        FontName = FontDialog1.Font.Name
        FontSize = FontDialog1.Font.Size
        FontBold = FontDialog1.Font.Bold
        FontItalic = FontDialog1.Font.Italic
        FontUndl = FontDialog1.Font.Underline
        FontColor = FontDialog1.Color
        Exit Sub
' Unlike ChangeFonts, an error here exits without resetting the cursor.
cancelfont:
    End Sub

    ''' <summary>
    ''' Has an event-handler signature but no Handles clause, so it runs only where it is attached
    ''' to an event. It returns to pointer mode and clears most drawing flags. It leaves
    ''' DrawLine1.EnableDraw, NewDrawn, AddEllipse and every existing drawing unchanged.
    ''' </summary>
    Private Sub CancelDrawing(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not PointerMode Then
            PointerMode = True
        End If
        Cursor.Current = Cursors.Default
        PatternAdd = False
        SymbolChange = False
        DrawingPattern = False
        FillLine = False
        AddLine = False
        RemoveText = False
        PlotXYFlag = False
        LineDrawn = False
        TextSet = False
        IncRec = False
    End Sub
End Class
