' Shows sample values as a TeeChart pie chart, with the values turned into percentages, on a form
' that also lets the user draw lines, boxes, ellipses, text and symbols over the chart. Load reads
' the shared data arrays through GetGraphCoords, which moves the rows to 0-based indexes, converts
' them to percentages and picks slice colors, and then calls GetPlotType. The drawing-mode methods
' first clear every mode through UnDoStatus, then set their own flags and the DrawLine1 style that
' TChart1_MouseDown reads. UnDoDraw and DeleteAll read back the shared lists that
' TChart1_MouseDown fills (UndoList, nlines, nobj, TextTools). Closing the form asks for
' confirmation and then disposes the chart.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports Steema.TeeChart.Styles

Partial Public Class PieGraph1
	Inherits System.Windows.Forms.Form


    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Drawing-mode flags. The tool methods set them, and UnDoStatus and DeleteAll clear them.
    ''' </summary>
    Dim Selectn1, Edit1n, BoxX1, Ellipse11, Ellipse12, Ellipse13, SymbolText11, SymbolText12, Graphic1 As Boolean
    Dim Draw1, Draw2, Draw3, Draw4, EditS1, InsertText, InsertText12, LineDraw, Arrow3, Arrow4, Popcheck As Boolean
    Dim ViewFT, LoadData, NewFontBold1, NewFontItalic1, NewFontUnderline1 As Boolean
    ''' <summary>
    ''' Counters for drawn lines, texts and points. DeleteAll sets them back to 0. LastLineDraw,
    ''' LastTextDraw and Draw100 are reloaded from the shared undo state at each UnDoDraw.
    ''' </summary>
    Dim PointCount, Draw100, LastLineDraw, LastTextDraw, TextNum, Bcount1, Bcount2, LastWrite, TextHeight1 As Integer
    ''' <summary>
    ''' NumPoints3 is the number of template rows PlotTemplate draws. After Load, XLoc holds
    ''' GraphType, which is the caption of a new chart. NewFont and the fields after it hold the
    ''' text font last chosen in ChangeFonts, InsertText1 or SymbolText.
    ''' </summary>
    Dim NumPoints1, NumPoints2, NumPoints3 As Integer, XLoc, NewFont As String, NewFontSize As Single
    ''' <summary>
    ''' TextColor1 is the font color and also the pen color of the line, box and ellipse tools and
    ''' of the template lines.
    ''' </summary>
    Dim TextColor1, Line2Color11, AxesTFontColor As Color
    ''' <summary>
    ''' Ccolor1 holds one slice color per 1-based point, taken from ColSet1. SampleID and SampName
    ''' end up 0-based after GetGraphCoords.
    ''' </summary>
    Dim Ccolor1() As Long, Symbols(), Symbol1() As Integer, RedoDraw(), SampleID(), SampName() As String
    ''' <summary>
    ''' AnnotationPoint is loaded from TextTools and is read 1-based. Line3 keeps the template lines
    ''' made by PlotTemplate.
    ''' </summary>
    Dim AnnotationPoint() As Steema.TeeChart.Tools.Annotation, Line3() As Steema.TeeChart.Tools.DrawLineItem
    ''' <summary>
    ''' Read from index 1 to NumPoints3, so each array needs at least NumPoints3 + 1 entries.
    ''' </summary>
    Dim HopSpeed(), ClimbSpeed(), HopFirst(), ClimbFirst(), Skip1(), Skip2() As Single   'template rows (PlotTemplate)

    Private Sub PieGraph1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        UpdateZOrder()

    End Sub

    Private Sub PieGraph1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub PieGraph1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim MyTitle As String
        Dim MyMessage As String
        Dim MyResponse As Object

        MyMessage = "Exiting will delete all. Do you want to close the chart and delete all?"
        MyTitle = "Close Chart?"

        MyResponse = MessageBox.Show(MyMessage, MyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Only No cancels the close. After Yes the chart and then the form are disposed once the
        ' close sequence has finished.
        If MyResponse = DialogResult.Yes Then
            e.Cancel = False
        End If
        If MyResponse = DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If
        Me.BeginInvoke(New MethodInvoker(AddressOf DisposeChart))
        Exit Sub

    End Sub

    Private Sub DisposeChart()
        TChart1.Dispose()
        Dispose()
    End Sub

    ''' <summary>
    ''' The order matters: GetGraphCoords prepares SampName, the Min1 percentages and Ccolor1 before
    ''' GetPlotType runs.
    ''' </summary>
    Private Sub PieGraph1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any error stops the rest of the setup, resets the cursor and reports the error.
        On Error GoTo ErrorHandler

        Dim Pos As Point
        Dim i As Long
        Dim z As Long
        Dim Xtemp As Long
        InitVariables()

        LoadData = True ' If on then load data

        AddHandler Pie1.GetSeriesMark, AddressOf Pie1__GetSeriesMark

        RectangleTool1.Active = False
        TChart1.Cursor = Cursors.Arrow
        If Num = 0 Then View = True ' chart from main spreadsheet

        XLoc = Title11  ' active sheet
        ' The Title11 value is overwritten at once, so XLoc ends as GraphType and is used as the
        ' caption of a new chart.
        XLoc = GraphType
        GetGraphCoords()
        If GraphType = "Pie Chart" Then ' pie
            XLoc = "Pie Chart"
        End If
        GetPlotType()
        DTables = 0

        xTemp = PointCount
        TChart1.Dock = DockStyle.None
        ' The chart is a square sized to the space below both strips and centred on the full form
        ' width. Example: client height 600 with strips of 25 and 24 gives a side of 551. A form
        ' width of 900 then gives X = CInt(450 - 275.5) = 174.
        TChart1.Height = CInt(Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height)
        TChart1.Width = TChart1.Height
        Pos.X = CInt(Me.Width / 2 - TChart1.Width / 2)
        Pos.Y = ToolStrip1.Height + MenuStrip1.Height
        TChart1.Location = Pos
        ' The label shows PointCount, except for a chart opened from the main spreadsheet, which
        ' shows 0.
        If View = False Then
            PointsToolStripLabel3.Text = XTemp
        Else
            PointsToolStripLabel3.Text = 0
        End If

        ' Drops everything up to the first dash found in the first nine characters. Example:
        ' "12-Sample" becomes "Sample". A name with no dash there is kept as is.
        For i = 1 To 9
            If Mid(Thisname, i, 1) = "-" Then
                Thisname = Mid(Thisname, i + 1, 100)
                GoTo 10
            End If
        Next i

10:     If ViewFT = False Then ' saved
            ' A saved chart gets a caption such as "Pie Chart(3)-Sample", built from GraphType,
            ' Arraycount6 and the trimmed name.
            Me.Text = GraphType & "(" & Arraycount6 & ")-" & Thisname
        Else ' new one
            Me.Text = XLoc
        End If
        Exit Sub
ErrorHandler:

        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Load Error")
        Exit Sub
    End Sub

    ''' <summary>
    ''' The five line-width items behave as one choice, so this handler and ThinLine tick their own
    ''' item and clear the other four. The new BordSize1 then takes effect through GetPlotType.
    ''' </summary>
    Private Sub ThickLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click

        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = True
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 3
        GetPlotType()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Same as ThickLine_Click, with a border size of 1.
    ''' </summary>
    Private Sub ThinLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click

        ToolStripMenuItem5.Checked = True
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 1
        GetPlotType()
        Exit Sub

    End Sub

    ''' <summary>
    ''' The drawing-mode methods call this before setting their own flags, so switching tools leaves
    ''' no earlier mode active. It also stops DrawLine1 from drawing.
    ''' </summary>
    Public Sub UnDoStatus()

        Selectn1 = False
        Edit1n = False
        BoxX1 = False
        Ellipse13 = False
        Ellipse11 = False
        Ellipse12 = False
        SymbolText12 = False
        SymbolText11 = False
        Ellipse12 = False
        Draw4 = False
        Graphic1 = False
        Draw1 = False
        Draw2 = False
        Graphic1 = False
        EditS1 = False
        InsertText = False
        LineDraw = False
        EditS1 = False
        InsertText12 = False
        Arrow4 = False
        Arrow3 = False
        ' The shapes TChart1_MouseDown records for a press.
        txtclick = False : WaterMark = False : DrawLineBollean = False : DrawBoxClick2 = False
        EllipseDraw = False : ToolMoveCheck = False

        DrawLine1.EnableDraw = False
    End Sub

    ''' <summary>
    ''' Scales the first PointCount values of Min1 so they add up to 100. Example: 2, 3 and 5 give a
    ''' sum of 10 and become 20, 30 and 50. With a PointCount of 0 or less, nothing changes.
    ''' </summary>
    Public Sub Convert1()

        ' convert %

        On Error GoTo ErrorHandler

        Dim i As Integer
        Dim s As Single

        Select Case GraphType
            Case Is = "Pie Chart"

                s = 0
                For i = 0 To PointCount - 1
                    s = s + Min1(i)
                Next i

                For i = 0 To PointCount - 1
                    Min1(i) = Min1(i) / s * 100
                Next i
            Case Else
        End Select
        Exit Sub

' An error part way through leaves the entries before it already converted and shows no message.
ErrorHandler:

        Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    ''' <summary>
    ''' Maps the palette index of each point, from 1 to PointCount, to a color from ColSet1. An
    ''' index outside 1 to 14 is first set to 5, so a Color(i) of 0 ends as ColSet1(5).
    ''' </summary>
    Public Sub GetColors()

        On Error GoTo ErrorHandler

        Dim i As Long

        ' Grows Ccolor1 one entry per point while keeping earlier colors. Index 0 is never filled
        ' here.
        For i = 1 To PointCount
            ReDim Preserve Ccolor1(i)
            If Color(i) < 1 Or Color(i) > 14 Then
                Color(i) = 5
            End If
            If Color(i) = 1 Then Ccolor1(i) = ColSet1(1)
            If Color(i) = 2 Then Ccolor1(i) = ColSet1(2)
            If Color(i) = 3 Then Ccolor1(i) = ColSet1(3)
            If Color(i) = 4 Then Ccolor1(i) = ColSet1(4)
            If Color(i) = 5 Then Ccolor1(i) = ColSet1(5)
            If Color(i) = 6 Then Ccolor1(i) = ColSet1(6)
            If Color(i) = 7 Then Ccolor1(i) = ColSet1(7)
            If Color(i) = 8 Then Ccolor1(i) = ColSet1(8)
            If Color(i) = 9 Then Ccolor1(i) = ColSet1(9)
            If Color(i) = 10 Then Ccolor1(i) = ColSet1(10)
            If Color(i) = 11 Then Ccolor1(i) = ColSet1(11)
            If Color(i) = 12 Then Ccolor1(i) = ColSet1(12)
            If Color(i) = 13 Then Ccolor1(i) = ColSet1(13)
            If Color(i) = 14 Then Ccolor1(i) = ColSet1(14)
            If Color(i) = 15 Then Ccolor1(i) = ColSet1(15)
        Next i

        Exit Sub

ErrorHandler:

        Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    ''' <summary>
    ''' Despite its name, this handles MaximumSizeChanged and does nothing.
    ''' </summary>
    Private Sub PieGraphCircles_PaintBackground(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MaximumSizeChanged

        Exit Sub

    End Sub

    Private Sub PieGraph1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub PieGraph1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    ''' <summary>
    ''' For a Ternary graph, draws one fixed line per template row on DrawLine6. The line runs from
    ''' the point given by HopSpeed, ClimbSpeed and Skip1 to the point given by HopFirst, ClimbFirst
    ''' and Skip2. Other graph types leave DrawLine6 empty.
    ''' </summary>
    Public Sub PlotTemplate()

        On Error GoTo ErrorHandler

        Dim i As Int32
        Dim X1, X2, Y1, Y2 As Single
        Dim TempY1, TempY2 As Single

        DrawLine6.Pen.Color = TextColor1
        DrawLine6.Pen.Width = 1

        DrawLine6.Active = True
        DrawLine6.EnableSelect = False
        ' Clearing first makes a repeated call replace the template lines instead of adding to
        ' them.
        DrawLine6.Lines.Clear()
        DrawLine6.Pen.Style = Drawing2D.DashStyle.Solid
        Select Case GraphType
            Case "Ternary"
                For i = 1 To NumPoints3

                    ReDim Preserve Line3(i)
                    ' The climb share of the total, as a percent. Example: Hop 1 and Climb 3 give
                    ' 75. When both values are 0, the point goes to the left edge.
                    If HopSpeed(i) > 0 Or ClimbSpeed(i) > 0 Then
                        TempY1 = 100 * (ClimbSpeed(i) / (HopSpeed(i) + ClimbSpeed(i)))
                    Else
                        TempY1 = 0
                    End If
                    ' Reduces to (100 - s) * t / 100 + s / 2, so at height s the point sits t
                    ' percent of the way across the span from s/2 to 100 - s/2. Example: s = 20
                    ' and t = 75 give X = 70, Y = 20.
                    X1 = ((100 - Skip1(i) * 0.5) - (Skip1(i) * 0.5)) * (TempY1 / 100) + (Skip1(i) * 0.5)
                    Y1 = Skip1(i)
                    If HopFirst(i) > 0 Or ClimbFirst(i) > 0 Then
                        TempY2 = 100 * (ClimbFirst(i) / (HopFirst(i) + ClimbFirst(i)))
                    Else
                        TempY2 = 0
                    End If
                    X2 = ((100 - Skip2(i) * 0.5) - (Skip2(i) * 0.5)) * (TempY2 / 100) + (Skip2(i) * 0.5)
                    Y2 = Skip2(i)
                    ' The item is created with DrawLine6 as its parent. EnableSelect = False keeps
                    ' the user from selecting these lines.
                    Line3(i) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine6)
                    Line3(i).StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
                    Line3(i).EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
                    DrawLine6.EnableDraw = False
                Next i
            Case Else
        End Select

        Exit Sub

' Any failure stops the loop and shows a message. Lines added before the failure stay.
ErrorHandler:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Template Error")
        Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    ''' <summary>
    ''' Turns symbol choice n (1 to 12) into code 32 + n. Example: 3 gives 35, and an out-of-range
    ''' 13 becomes 5 and gives 37. There is no error handler, so a bad index raises in the caller.
    ''' </summary>
    Public Sub ConvertSymbol(ByRef i As Integer)

        'convert symbol

        If Symbols(i) < 1 Or Symbols(i) > 12 Then
            Symbols(i) = 5
        End If
        If Symbols(i) = 1 Then Symbol1(i) = 33
        If Symbols(i) = 2 Then Symbol1(i) = 34
        If Symbols(i) = 3 Then Symbol1(i) = 35
        If Symbols(i) = 4 Then Symbol1(i) = 36
        If Symbols(i) = 5 Then Symbol1(i) = 37
        If Symbols(i) = 6 Then Symbol1(i) = 38
        If Symbols(i) = 7 Then Symbol1(i) = 39
        If Symbols(i) = 8 Then Symbol1(i) = 40
        If Symbols(i) = 9 Then Symbol1(i) = 41
        If Symbols(i) = 10 Then Symbol1(i) = 42
        If Symbols(i) = 11 Then Symbol1(i) = 43
        If Symbols(i) = 12 Then Symbol1(i) = 44
        If Symbols(i) = 13 Then Symbol1(i) = 45
        If Symbols(i) = 14 Then Symbol1(i) = 46

    End Sub

    Public Sub ConvertColors(ByRef I As Integer)

        On Error GoTo ErrorHandler


        ReDim Preserve Ccolor1(I)
        If Color(I) < 1 Or Color(I) > 14 Then
            Color(I) = 5
        End If
        If Color(I) = 1 Then Ccolor1(I) = ColSet1(1)
        If Color(I) = 2 Then Ccolor1(I) = ColSet1(2)
        If Color(I) = 3 Then Ccolor1(I) = ColSet1(3)
        If Color(I) = 4 Then Ccolor1(I) = ColSet1(4)
        If Color(I) = 5 Then Ccolor1(I) = ColSet1(5)
        If Color(I) = 6 Then Ccolor1(I) = ColSet1(6)
        If Color(I) = 7 Then Ccolor1(I) = ColSet1(7)
        If Color(I) = 8 Then Ccolor1(I) = ColSet1(8)
        If Color(I) = 9 Then Ccolor1(I) = ColSet1(9)
        If Color(I) = 10 Then Ccolor1(I) = ColSet1(10)
        If Color(I) = 11 Then Ccolor1(I) = ColSet1(11)
        If Color(I) = 12 Then Ccolor1(I) = ColSet1(12)
        If Color(I) = 13 Then Ccolor1(I) = ColSet1(13)
        If Color(I) = 14 Then Ccolor1(I) = ColSet1(14)
        If Color(I) = 15 Then Ccolor1(I) = ColSet1(15)

        Exit Sub

ErrorHandler:

        Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub PenDrawToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Exit Sub

    End Sub

    Private Sub DeleteAllToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        DeleteAll()

    End Sub

    Private Sub UndoDrawStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        UnDoDraw()

    End Sub

    Private Sub PenDrawToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        PenDraw1()

    End Sub

    Private Sub BoxDrawToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click

        BoxDraw1()
        Exit Sub

    End Sub

    Private Sub LineDrawStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click

        LineDraw1()
        Exit Sub

    End Sub

    Private Sub InsertTextToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click

        InsertText1()
        Exit Sub

    End Sub

    Private Sub ChangeFontsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click

        ChangeFonts()
        Exit Sub

    End Sub

    Private Sub SymbolTextToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click

        SymbolText()

    End Sub

    ''' <summary>
    ''' Sets up straight-line drawing: DrawLineBollean tells TChart1_MouseDown the shape. The pen
    ''' takes the current TextColor1 at width 1.
    ''' </summary>
    Public Sub LineDraw1()

        UnDoStatus()
        EditS1 = True
        LineDraw = True
        DrawLineBollean = True

        DrawLine1.Active = True
        DrawLine1.Pen.Color = TextColor1
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Line

        DrawLine1.EnableDraw = True
    End Sub

    ''' <summary>
    ''' Removes the most recent drawing, whose kind is read at UndoList(UndoCount): either a line
    ''' from DrawLine1 or a text annotation. One step is undone, and then both undo controls are
    ''' disabled. The counters changed here are this form's fields, not the shared ones.
    ''' </summary>
    Private Sub UnDoDraw()

        On Error GoTo ErrorHandler

        Dim i As Integer

        Dim EditPoint1 As Steema.TeeChart.Tools.Annotation
        ' The drawings TChart1_MouseDown recorded: the list of kinds, the lines and the texts.
        RedoDraw = UndoList : Draw100 = UndoCount : LastLineDraw = nlines
        LastTextDraw = nobj : AnnotationPoint = TextTools

        ' Example: nlines is 5 but only 3 lines remain, so LastLineDraw is cut to 3 and line index
        ' 2, the last one, is deleted. Lines are 0-based here, while texts are 1-based.
        If RedoDraw(Draw100) = "UndoLine" And DrawLine1.Lines.Count > 0 Then
            If LastLineDraw > DrawLine1.Lines.Count Then LastLineDraw = DrawLine1.Lines.Count
            DrawLine1.Selected = DrawLine1.Lines.Item(LastLineDraw - 1)
            DrawLine1.DeleteSelected()
            LastLineDraw = LastLineDraw - 1
            RedoDraw(Draw100) = "UndoLine"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            Draw100 = 0
            TChart1.Refresh()

        ElseIf RedoDraw(Draw100) = "UndoText" And LastTextDraw > 0 Then

            ' The annotation leaves edit mode and is deactivated before it is disposed.
            EditPoint1 = AnnotationPoint(LastTextDraw)
            EditPoint1.Invalidate()
            EditPoint1.EndEdit()
            EditPoint1.Active = False
            EditPoint1.Dispose()

            LastTextDraw = LastTextDraw - 1
            RedoDraw(Draw100) = "UndoText"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            Draw100 = 0
            TChart1.Refresh()

        ElseIf LastTextDraw = 0 And LastLineDraw = 0 Then
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
        End If
        Exit Sub

ErrorHandler:

        Cursor.Current = Cursors.Default

        Exit Sub

    End Sub

    ''' <summary>
    ''' After confirmation, removes every text annotation, every drawn line and the template lines,
    ''' then clears the mode flags and counters. The shared counters nobj, nlines and UndoCount
    ''' restart at 0.
    ''' </summary>
    Private Sub DeleteAll()

        Dim MyTitle As String
        Dim MyMessage As String
        Dim MyResponse As Object
        Dim i As Integer
        ' This Integer loop index hides the XLoc string field inside this method.
        Dim XLoc As Integer

        ' The undo button stays disabled even when the user answers No.
        ToolStripButton2.Enabled = False
        MyMessage = "This will delete all. Do you want to delete all drawings and text?"
        MyTitle = "Delete All?"

        MyResponse = MessageBox.Show(MyMessage, MyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If MyResponse = DialogResult.Yes Then
        End If
        If MyResponse = DialogResult.No Then
            Exit Sub
        End If
        ' The texts TChart1_MouseDown placed; its counts restart with the ones below.
        LastTextDraw = nobj : AnnotationPoint = TextTools : nobj = 0 : nlines = 0 : UndoCount = 0

        ' Texts are stored from index 1 to the count read from nobj.
        For i = 1 To LastTextDraw
            AnnotationPoint(i).EndEdit()
            AnnotationPoint(i).Active = False
            AnnotationPoint(i).Dispose()
            AnnotationPoint(i).Invalidate()
        Next i

        ' Going backward keeps the remaining indexes valid while lines are deleted.
        For XLoc = DrawLine1.Lines.Count - 1 To 0 Step -1

            DrawLine1.Selected = DrawLine1.Lines.Item(XLoc)
            DrawLine1.DeleteSelected()

        Next

        DrawLine1.Lines.Clear()

        ' The template lines from PlotTemplate are removed as well, so they show again only after
        ' PlotTemplate is called again.
        For XLoc = DrawLine6.Lines.Count - 1 To 1 Step -1
            DrawLine6.Lines.RemoveAt(XLoc)
        Next

        DrawLine6.Lines.Clear()

        Draw1 = False
        Draw2 = False
        Draw3 = False
        EditS1 = False
        InsertText = False
        Arrow4 = False
        LineDraw = False
        InsertText12 = False
        Arrow3 = False
        SymbolText12 = False
        SymbolText11 = False

        TextNum = 0
        Bcount2 = 0
        LastPoint = 0
        LastWrite = 0
        LastTextDraw = 0
        TextHeight1 = 0
        LastLineDraw = 0
        NumPoints1 = 0
        NumPoints3 = 0
        NumPoints2 = 0

        DrawLine1.EnableDraw = False

        Selectn1 = False
        Edit1n = False
        BoxX1 = False
        Bcount1 = 0

    End Sub

    ''' <summary>
    ''' Sets up ellipse drawing. The chart is switched to 2D before DrawLine1 is enabled, and the
    ''' pen takes TextColor1 at width 1.
    ''' </summary>
    Public Sub Ellipse1()

        UnDoStatus()

        Ellipse11 = True
        Ellipse13 = True
        EllipseDraw = True
        TChart1.Aspect.View3D = False
        DrawLine1.Active = True

        DrawLine1.Pen.Color = TextColor1
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Ellipse

        DrawLine1.EnableDraw = True
    End Sub

    ''' <summary>
    ''' Stores the chosen font and color for later text. Because TextColor1 is also the pen color,
    ''' the color chosen here affects the next line, box or ellipse tool set up.
    ''' </summary>
    Public Sub ChangeFonts()

        On Error GoTo ErrorHandler

        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() = DialogResult.Cancel Then CancelSelect = -1
        ' Cancel in the dialog sets CancelSelect to -1. It is reset to 0 so the next dialog does
        ' not see a stale cancel.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        NewFont = FontDialog1.Font.Name
        NewFontSize = FontDialog1.Font.Size
        NewFontBold1 = FontDialog1.Font.Bold
        NewFontItalic1 = FontDialog1.Font.Italic
        NewFontUnderline1 = FontDialog1.Font.Underline
        TextColor1 = FontDialog1.Color

        Exit Sub

ErrorHandler:

        Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    ''' <summary>
    ''' Font2 reports a cancel through Cancel1 = -1, which is reset here. Otherwise the symbol mode
    ''' starts and the symbol font and color become the current text settings.
    ''' </summary>
    Public Sub SymbolText()

        On Error GoTo ErrorHandler

        Font2.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        UnDoStatus()
        SymbolText11 = True
        EditS1 = True
        WaterMark = True

        NewFont = NewSymbolFont.Name
        NewFontSize = NewSymbolFont.Size
        NewFontBold1 = NewSymbolFont.Bold
        NewFontItalic1 = NewSymbolFont.Italic
        NewFontUnderline1 = NewSymbolFont.Underline
        TextColor1 = NewSymbolColor

        ' The mode flags are already set, so an empty selection keeps symbol mode with the
        ' previous SymbolType.
        If SelSymbol = "" Then Exit Sub
        SymbolType = SelSymbol

        Exit Sub

ErrorHandler:
        Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    ''' <summary>
    ''' Ends every drawing mode and starts none.
    ''' </summary>
    Public Sub PenDraw1()

        UnDoStatus()

    End Sub

    ''' <summary>
    ''' Moves the rows 1 to PointCount of the values, sample IDs and names down to indexes 0 to
    ''' PointCount - 1. It assigns slice colors along the way and then converts the values to
    ''' percentages.
    ''' </summary>
    Public Sub GetGraphCoords()

        On Error GoTo ErrorHandler
        ''         INC Points

        Dim i As Long

        ReDim Preserve XVal(PointCount)

        For i = 1 To PointCount
            ReDim Preserve Min1(PointCount)
            ReDim Preserve SampleID(i)
            ReDim Preserve SampName(i)
            ' The loop rises, so each value is read before it is overwritten. Example: with
            ' PointCount 3, [_, a, b, c] becomes [a, b, c, c]; the last entry stays as a copy.
            Min1(i - 1) = Min1(i)
            ConvertColors(CInt(i))

            ' When there is no sample column, column 0 of the row is blanked before it is read as
            ' the ID.
            If SampleCol = 0 Then
                DataB(0, i) = ""
            End If
            ' A numeric ID is written with three decimals. Example: 1.5 becomes "1.500".
            SampleID(i) = Format(DataB(SampleCol, i), "0.000")
            SampName(i) = DataB(NameCol, i)
            SampleID(i - 1) = Format(SampleID(i), "0.000")
            SampName(i - 1) = SampName(i)
        Next i
        ' The slice marks and the legend (Pie1__GetSeriesMark, TChart1_GetLegendText) show the
        ' names, from index 0 as the slices.
        PointLabels = SampName

        Convert1()
        Exit Sub

ErrorHandler:

        Cursor.Current = Cursors.Default

        Exit Sub

    End Sub

    ''' <summary>
    ''' Cancel in the dialog sets CancelSelect to -1, which is reset here. Otherwise the chosen
    ''' color is kept in Line2Color11 and PenColor.
    ''' </summary>
    Public Sub Color1()

        On Error GoTo ErrorHandler

        If ColorDialog1.ShowDialog() = DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        Line2Color11 = ColorDialog1.Color
        ' The pen TChart1_MouseDown gives the next line, box or ellipse.
        PenColor = Line2Color11
        Exit Sub
ErrorHandler:

        Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    ''' <summary>
    ''' Sets up rectangle drawing. The chart is switched to 2D, DrawBoxClick2 marks the shape for
    ''' TChart1_MouseDown, and the pen takes TextColor1.
    ''' </summary>
    Public Sub BoxDraw1()

        UnDoStatus()
        Draw1 = True
        Draw2 = True
        DrawBoxClick2 = True

        TChart1.Aspect.View3D = False
        DrawLine1.Active = True

        DrawLine1.Pen.Color = TextColor1
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Rectangle

        DrawLine1.EnableDraw = True
    End Sub

    ''' <summary>
    ''' Text mode starts only after OK. The chosen font and color then become the settings for the
    ''' text the next click places.
    ''' </summary>
    Public Sub InsertText1()

        On Error GoTo ErrorHandler

        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() = DialogResult.Cancel Then CancelSelect = -1
        ' On cancel, the mode that was active before stays active.
        If CancelSelect = -1 Then
            CancelSelect = 0
        Else
            UnDoStatus()
            InsertText = True
            InsertText12 = True
            txtclick = True

            NewFont = FontDialog1.Font.Name
            NewFontSize = FontDialog1.Font.Size
            NewFontBold1 = FontDialog1.Font.Bold
            NewFontItalic1 = FontDialog1.Font.Italic
            NewFontUnderline1 = FontDialog1.Font.Underline
            TextColor1 = FontDialog1.Color
        End If
        Exit Sub

ErrorHandler:

        Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub ToolStripButton10_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Popcheck = False Then
            Popcheck = True
        End If
        Cursor.Current = Cursors.Default
        SymbolText12 = False
        SymbolText11 = False
        Draw2 = False
        Draw3 = False
        EditS1 = False
        InsertText = False
        Arrow4 = False
        LineDraw = False
        InsertText12 = False
        Arrow3 = False

        Exit Sub

    End Sub

    Private Sub UNDOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoDrawToolStripMenuItem.Click

        UnDoDraw()

        Exit Sub

    End Sub

    ''' <summary>
    ''' Writes the chosen font to the shared axis-font settings, then calls InitXY and ResizePlots1,
    ''' which read them. The chart itself is not changed here.
    ''' </summary>
    Private Sub AxesFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesFontToolStripMenuItem.Click

        On Error GoTo ErrorHandler

        ' With the color picker hidden, FontDialog1.Color keeps its earlier value.
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() = DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        AxesTFontColor = FontDialog1.Color
        AxesTFont1 = FontDialog1.Font.Name
        AxesTFontSize1 = FontDialog1.Font.Size
        AxesTFontBold1 = FontDialog1.Font.Bold
        AxesTFontItalic1 = FontDialog1.Font.Italic
        AxesTFontUnderline1 = FontDialog1.Font.Underline
        AxesTFontStrikeOut1 = FontDialog1.Font.Strikeout
        ' ColorTranslator.ToOle turns TextColor1 into an OLE color number.
        AxesTFontColor1 = CInt(ColorTranslator.ToOle(TextColor1))

        InitXY()
        ResizePlots1()

        Exit Sub

ErrorHandler:

        Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

End Class
