' Shows a rock-classification or generic chart for the graph type chosen in Module1, and lets the
' user draw lines, ellipses and text over it. The load handler sets up the sample grid, turns the
' long menu name in Module1.GraphType into the short GraphType key, calls GetPlotType, and sizes
' the chart as a square below the tool and menu strips. Each drawing mode is started by a method
' that first calls UnDoStatus to clear every mode flag, so only one mode is on at a time. Lines
' are held in DrawLine1 and text objects in GSel(1..NumObjects), which the undo methods remove one
' at a time or all at once. Colour and symbol codes are turned into DataColor and Symbol entries
' through shared arrays such as ColSet1.
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports VB = Microsoft.VisualBasic
Imports Steema.TeeChart

Partial Public Class QAPFGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for confirmation on close. No cancels the close and returns at once; any other answer
    ''' lets the close go on and disposes TChart1 and then the form itself.
    ''' </summary>
    Private Sub QAPFGraph1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim err
        Dim msg2, title2 As String 'Declare variables  
        msg2 = "Exiting will delete all. Do you want to close the chart and delete all?"   ' Define message.


        title2 = "Close chart?"   ' Define title. 

        ' err holds the DialogResult. With YesNo buttons the dialog returns Yes or No, so the Else
        ' branch below runs exactly when Yes was chosen.
        err = MessageBox.Show(msg2, title2, MessageBoxButtons.YesNo, MessageBoxIcon.Question)


        If err = System.Windows.Forms.DialogResult.Yes Then

            e.Cancel = False

        End If

        If err = System.Windows.Forms.DialogResult.No Then

            e.Cancel = True

            Exit Sub
        Else

            TChart1.Dispose()

            MyBase.Dispose()

        End If


    End Sub

    ''' <summary>
    ''' The order matters: InitVariables runs first, then the grid setup and GetGraphCoords, and
    ''' GraphType is settled from the menu name before GetPlotType is called.
    ''' </summary>
    Private Sub QAPFGraph1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any runtime error skips all remaining setup steps and only resets the cursor, so the
        ' form shows with whatever was set up before the error.
        On Error GoTo InError
        Dim i As Long
        Dim XCord As Double
        Dim YCord As Double
        Dim p As Point
        Call InitVariables()
        CloseProject1 = True
        ' Points1 events are wired here in code, so they only fire for charts opened through this
        ' load.
        AddHandler Points1.GetPointerStyle, AddressOf Points1_GetPointerStyle
        AddHandler Points1.GetSeriesMark, AddressOf Points1__GetSeriesMark
        RectangleTool1.Active = False
        TChart1.Cursor = Cursors.Arrow
        GraphTitle = Title11
        GraphType = Module1.GraphType
        ' When Num is 0, View is forced on. View mode skips the grid headers, shows a point count
        ' of 0 and uses the short GraphType as the caption.
        If Num = 0 Then
            View = True
        End If
        If View = False Then
            ' Grid1 gets 10 columns and a header row. The row count is raised to 50 only when
            ' NumSamples is below 50; otherwise it stays at 2 here.
            Grid1.Rows = 2
            Grid1.Cols = 10
            Grid1.Rows = 2
            Grid1.Column(0).AutoFit()   'Autosize the column.
            Grid1.Column(1).AutoFit()   'Autosize the column.
            Grid1.Column(2).Width = 70
            Grid1.Column(3).Width = 70
            Grid1.Column(4).Width = 70
            If NumSamples < 50 Then Grid1.Rows = 50


            ' Only the first five columns get header text here.
            Grid1.Cell(0, 0).Text = "Row #"
            Grid1.Cell(0, 1).Text = "Sample #"
            Grid1.Cell(0, 2).Text = "Top"
            Grid1.Cell(0, 3).Text = "Left"
            Grid1.Cell(0, 4).Text = "Right"
        End If

        DataGridView2.ColumnCount = 3
        DataGridView2.RowCount = 20

        Call GetGraphCoords()

        ' Each If is independent and tests a different string, so at most one matches. For
        ' example, "QAP-Plutonic, IUGS" becomes "QAP-Plutonic", and both "ACF" and "AKF" become
        ' "Ternary". A name not listed keeps the value copied from Module1.GraphType above.
        If Module1.GraphType = "Carbonatites, IUGS" Then
            GraphType = "Carbonatites"
        End If

        If Module1.GraphType = "Charnockites, IUGS" Then
            GraphType = "Charnockites"
        End If

        If Module1.GraphType = "Melilite-Plutonic, IUGS" Then
            GraphType = "Melilite-Plutonic"
        End If

        If Module1.GraphType = "Melilite-Volcanic, IUGS" Then
            GraphType = "Melilite-Volcanic"
        End If

        If Module1.GraphType = "QAP-Plutonic, IUGS" Then
            GraphType = "QAP-Plutonic"
        End If

        If Module1.GraphType = "FAP-Plutonic, IUGS" Then
            GraphType = "FAP-Plutonic"
        End If

        If Module1.GraphType = "PlagPxOl-Gabbroic, IUGS" Then
            GraphType = "PlagPxOl-Gabbroic"
        End If

        If Module1.GraphType = "PlagPxHbl-Gabbroic, IUGS" Then
            GraphType = "PlagPxHbl-Gabbroic"
        End If

        If Module1.GraphType = "OlOpxCpx-UMafic, IUGS" Then
            GraphType = "OlOpxCpx-UMafic"
        End If

        If Module1.GraphType = "OlPxHbl-UMafic, IUGS" Then
            GraphType = "OlPxHbl-UMafic"
        End If

        If Module1.GraphType = "PlagOPxCPx-Gabbroic, IUGS" Then
            GraphType = "PlagOPxCPx-Gabbroic"
        End If

        If Module1.GraphType = "QAP-Volcanic, IUGS" Then
            GraphType = "QAP-Volcanic"
        End If

        If Module1.GraphType = "FAP-Volcanic, IUGS" Then
            GraphType = "FAP-Volcanic"
        End If

        ' Several entries map a name to the same string, so GraphType is unchanged for them.
        If Module1.GraphType = "TAS-Le Bas, 1986" Then
            GraphType = "TAS-Le Bas, 1986"
        End If

        If Module1.GraphType = "TAS-Middlemost, 1994" Then
            GraphType = "TAS-Middlemost, 1994"
        End If

        If Module1.GraphType = "TAS-Plutonic, Middlemost, 1994" Then
            GraphType = "TAS-Plutonic"
        End If


        If Module1.GraphType = "Sandstones, Selley, 1984" Then GraphType = "Sandstones"
        If Module1.GraphType = "Sandstones, Pettijohn, 1975" Then GraphType = "Sandstones2"
        If Module1.GraphType = "Arenites, Pettijohn, 1975" Then GraphType = "Arenites"
        If Module1.GraphType = "Wackes, Pettijohn, 1975" Then GraphType = "Wackes"


        If Module1.GraphType = "QAPF-Plutonic, IUGS" Then
            GraphType = "QAPF-Plutonic"
        End If


        If Module1.GraphType = "QAPF-Volcanic, IUGS" Then
            GraphType = "QAPF-Volcanic"
        End If

        If Module1.GraphType = "XY Plot" Then
            GraphType = "XY Plot"
        End If

        If Module1.GraphType = "LogLog" Then
            GraphType = "LogLog"
        End If

        If Module1.GraphType = "LogLinear" Then
            GraphType = "LogLinear"
        End If

        If Module1.GraphType = "Diamond" Then
            GraphType = "Diamond"
        End If

        If Module1.GraphType = "Ti/Zr, PearceCann, 1973" Then
            GraphType = "Ti/Zr, PearceCann, 1973"
        End If

        ' The tested name has no comma after "Zr/Y", but the key it is mapped to does have one.
        If Module1.GraphType = "Ti/Zr/Y PearceCann, 1973" Then
            GraphType = "Ti/Zr/Y, PearceCann, 1973"
        End If


        If Module1.GraphType = "MnO/TiO2/P2O5, Mullen, 1983" Then
            GraphType = "MnO/TiO2/P2O5, Mullen, 1983"
        End If

        If Module1.GraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977" Then
            GraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977"
        End If

        If Module1.GraphType = "Jensen Cation, 1976" Then
            GraphType = "Jensen Cation, 1976"
        End If

        If Module1.GraphType = "AFM" Then
            GraphType = "AFM"
        End If

        If Module1.GraphType = "ACF" Then
            GraphType = "Ternary"
        End If

        If Module1.GraphType = "AKF" Then
            GraphType = "Ternary"
        End If

        If Module1.GraphType = "Batchelor and Bowden, 1985" Then
            GraphType = "Batchelor and Bowden, 1985"
        End If

        If Module1.GraphType = "Y+Nb vs Rb, Pearce et al, 1984" Then
            GraphType = "Y+Nb vs Rb, Pearce et al, 1984"
        End If

        If Module1.GraphType = "Y vs Nb, Pearce et al, 1984" Then
            GraphType = "Y vs Nb, Pearce et al, 1984"
        End If

        If Module1.GraphType = "Ta+Yb vs Rb, Pearce et al, 1984" Then
            GraphType = "Ta+Yb vs Rb, Pearce et al, 1984"
        End If

        If Module1.GraphType = "Yb vs Ta, Pearce et al, 1984" Then
            GraphType = "Yb vs Ta, Pearce et al, 1984"
        End If


        If Module1.GraphType = "AnAbOr-Barker, 1979" Then
            GraphType = "AnAbOr-Barker, 1979"
        End If


        Call GetPlotType() 'Call and Get Plot Type based on tool strip drop down selection

        DTables = 0
        ' Generic plots (ternary, XY, diamond and log types) get their classification, field and
        ' field-label menus disabled and hidden. Both "LogLinear" and "Log Linear" are tested.
        If GraphType = "Ternary" Or GraphType = "XY Plot" Or GraphType = "Diamond" Or GraphType = "LogLog" Or GraphType = "LogLinear" Or GraphType = "Log Linear" Then
            ClassificationToolStripMenuItem1.Enabled = False
            FieldsToolStripMenuItem.Enabled = False
            FieldLabelsToolStripMenuItem.Enabled = False
            ClassificationToolStripMenuItem1.Visible = False
            FieldsToolStripMenuItem.Visible = False
            FieldLabelsToolStripMenuItem.Visible = False

        End If

        ' With no samples, Panel1 and the sample-count box and label are hidden.
        If NumSamples = 0 Then
            Panel1.Visible = False
            ToolStripTextBox2.Visible = False
            ToolStripLabel3.Visible = False
        Else
            ToolStripTextBox2.Visible = True
            ToolStripLabel3.Visible = True
        End If

        ' The chart is undocked so its size can be set by hand. Its height fills the client area
        ' below both strips, and its width equals its height. For example, a client height of 700
        ' with strips of 25 and 24 gives a 651 by 651 chart.
        TChart1.Dock = DockStyle.None
        TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
        TChart1.Width = TChart1.Height

        ' Centring uses the outer Me.Width, not ClientSize. For example, a width of 1000 and a
        ' chart of 651 give X = 174.5, which the Integer Point.X rounds to 174 by VB's
        ' round-half-to-even rule.
        XCord = (Me.Width / 2) - (TChart1.Width / 2)
        YCord = ToolStrip1.Height + MenuStrip1.Height - 0
        p.X = XCord
        p.Y = YCord
        TChart1.Location = p
        ' Options > Chart Size..., Edit > Refresh and a change of the window's size keep this size.
        GetPapsize5()
        ' Both values are read after GetPapsize5 has run, so they reflect any size it sets.
        PointWidth = TChart1.Width : PointSize = TChart1.Height
        Grid1.Enabled = False
        DataGridView2.Enabled = False
        If View = False Then


            PointsToolStripLabel3.Text = NumSamples
        Else
            PointsToolStripLabel3.Text = 0
        End If
        ' Removes a prefix from Thisname: the first "-" within its first nine characters and
        ' everything before it. For example, "AB-Granite" becomes "Granite". A name with no dash
        ' in that range is left unchanged.
        For i = 1 To 9
            If Mid$(Thisname, i, 1) = "-" Then
                Thisname = Mid$(Thisname, i + 1, 100)

                Exit For
            End If
        Next


        ' For example, the menu name "QAP-Plutonic, IUGS", an ArrayCount4 of 12 and Thisname
        ' "Granite" give the caption "QAP-Plutonic, IUGS(12)-Granite".
        If View = False Then
            Text = Module1.GraphType + "(" + CStr(ArrayCount4) + ")" + "-" + Thisname
        Else
            Text = GraphType
        End If

        ' Row 0 exists because RowCount was set to 20 earlier in this method.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        Exit Sub
InError:
        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Menu items 5 to 9 act as one radio group for border size. This item selects 3, then
    ''' GetPlotType is called again after BordSize1 changes.
    ''' </summary>
    Private Sub ThinToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click

        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = True
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 3
        Call GetPlotType()

    End Sub

    ''' <summary>
    ''' The same radio group as above; this item selects a border size of 1.
    ''' </summary>
    Private Sub ThinToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click

        ToolStripMenuItem5.Checked = True
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 1

        Call GetPlotType()

    End Sub



    ''' <summary>
    ''' Clears every drawing and undo mode flag and turns off mouse drawing on DrawLine1.
    ''' DrawLine1.Active is left as it is. The mode starters below call this first so that modes
    ''' never combine.
    ''' </summary>
    Public Sub UnDoStatus()
        line1 = False
        UnDoLineArrow = False
        UndoText = False
        DrawEllipse = False


        DrawEllipse1 = False
        DrawingBox = False
        DrawDelete = False
        DrawPen = False

        DrawingBox = False

        DrawBox1 = False
        DrawBigText = False
        UndoDrawBox1 = False

        UndoDrawBox1 = False

        DrawBigText = False

        LineDraw = False

        ESpin = False

        DrawLine = False

        LineDraw = False

        EditText = False

        PolyDraw = False

        UnDoBox = False

        UnDoLineArrow = False

        DrawLine1.EnableDraw = False

    End Sub

    ''' <summary>
    ''' Builds DataColor from the colour codes for points 1 to NumSamples, growing DataColor one slot
    ''' per point. Index 0 is unused.
    ''' </summary>
    Public Sub GetColors()

        'creates color array's
        On Error GoTo ErrorHandler

        Dim NN As Long
        For NN = 1 To NumSamples

            ' ReDim Preserve keeps earlier entries as the array grows. If NumSamples is 0, the
            ' loop does not run and DataColor is left untouched.
            ReDim Preserve DataColor(NN)

            ' An out-of-range code is written back into Color itself as 5, so the source array
            ' changes too. For example, a Color of 0 or 20 becomes 5 and takes ColSet1(5).
            If Color(NN) < 1 Or Color(NN) > 14 Then Color(NN) = 5

            If Color(NN) = 1 Then DataColor(NN) = ColSet1(1)

            If Color(NN) = 2 Then DataColor(NN) = ColSet1(2)
            If Color(NN) = 3 Then DataColor(NN) = ColSet1(3)
            If Color(NN) = 4 Then DataColor(NN) = ColSet1(4)
            If Color(NN) = 5 Then DataColor(NN) = ColSet1(5)

            If Color(NN) = 6 Then DataColor(NN) = ColSet1(6)

            If Color(NN) = 7 Then DataColor(NN) = ColSet1(7)
            If Color(NN) = 8 Then DataColor(NN) = ColSet1(8)
            If Color(NN) = 9 Then DataColor(NN) = ColSet1(9)

            If Color(NN) = 10 Then DataColor(NN) = ColSet1(10)
            If Color(NN) = 11 Then DataColor(NN) = ColSet1(11)
            If Color(NN) = 12 Then DataColor(NN) = ColSet1(12)
            If Color(NN) = 13 Then DataColor(NN) = ColSet1(13)

            If Color(NN) = 14 Then DataColor(NN) = ColSet1(14)
            If Color(NN) = 15 Then DataColor(NN) = ColSet1(15)
        Next NN
' There is no Exit Sub before this label, so a normal finish also passes through the cursor reset.
ErrorHandler:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub QAPFGraph1_MaximumSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MaximumSizeChanged


    End Sub

    Private Sub QAPFGraph1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub

    ''' <summary>
    ''' Only the two QAPF keys trigger a drawing call here; every other GraphType does nothing.
    ''' </summary>
    Public Sub GetGraphType()
        If GraphType = "QAPF-Plutonic" Then

            QAPFPlutonic()
        End If
        If GraphType = "QAPF-Volcanic" Then


            QAPFVolcanic()

        End If
    End Sub
    ''' <summary>
    ''' Turns symbol code 1 to 12 into Symbol code + 32; for example, a Symbol1 of 3 gives 35. An
    ''' out-of-range code is first rewritten in Symbol1 to 5, giving 37. i itself is not changed.
    ''' </summary>
    Public Sub ConvertSymbol(ByRef i As Integer)

        If Symbol1(i) < 1 Or Symbol1(i) > 12 Then Symbol1(i) = 5


        If Symbol1(i) = 1 Then Symbol(i) = 33

        If Symbol1(i) = 2 Then Symbol(i) = 34

        If Symbol1(i) = 3 Then Symbol(i) = 35

        If Symbol1(i) = 4 Then Symbol(i) = 36

        If Symbol1(i) = 5 Then Symbol(i) = 37

        If Symbol1(i) = 6 Then Symbol(i) = 38

        If Symbol1(i) = 7 Then Symbol(i) = 39

        If Symbol1(i) = 8 Then Symbol(i) = 40

        If Symbol1(i) = 9 Then Symbol(i) = 41

        If Symbol1(i) = 10 Then Symbol(i) = 42

        If Symbol1(i) = 11 Then Symbol(i) = 43

        If Symbol1(i) = 12 Then Symbol(i) = 44

        If Symbol1(i) = 13 Then Symbol(i) = 45

        If Symbol1(i) = 14 Then Symbol(i) = 46

    End Sub
    Public Sub ConvertColors(ByRef I As Integer)
        On Error GoTo ErrorHandler

        ReDim Preserve DataColor(I)

        If Color(I) < 1 Or Color(I) > 14 Then Color(I) = 5
        If Color(I) = 1 Then DataColor(I) = ColSet1(1)

        If Color(I) = 2 Then DataColor(I) = ColSet1(2)
        If Color(I) = 3 Then DataColor(I) = ColSet1(3)
        If Color(I) = 4 Then DataColor(I) = ColSet1(4)
        If Color(I) = 5 Then DataColor(I) = ColSet1(5)

        If Color(I) = 6 Then DataColor(I) = ColSet1(6)

        If Color(I) = 7 Then DataColor(I) = ColSet1(7)
        If Color(I) = 8 Then DataColor(I) = ColSet1(8)
        If Color(I) = 9 Then DataColor(I) = ColSet1(9)

        If Color(I) = 10 Then DataColor(I) = ColSet1(10)
        If Color(I) = 11 Then DataColor(I) = ColSet1(11)
        If Color(I) = 12 Then DataColor(I) = ColSet1(12)
        If Color(I) = 13 Then DataColor(I) = ColSet1(13)

        If Color(I) = 14 Then DataColor(I) = ColSet1(14)
        If Color(I) = 15 Then DataColor(I) = ColSet1(15)
        Exit Sub
ErrorHandler:
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub XToolStripTextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles XToolStripTextBox1.Click

    End Sub

    ''' <summary>
    ''' The handler names do not match the buttons they handle; go by each Handles clause. For
    ''' example, this one serves ToolStripButton1.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        UndoDrawBox()
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        UndoDraw()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        PenDraw1()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click

        BoxDraw1()
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        LineDraw1()

    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        InsertText1()
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click

        ChangeFonts()
    End Sub

    Private Sub ToolStripButton7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click

        SymbolText()
    End Sub


    ''' <summary>
    ''' Clears other modes first, then sets up DrawLine1 to draw straight lines in DrawColor at
    ''' width 1.
    ''' </summary>
    Public Sub LineDraw1()

        UnDoStatus()

        LineDraw = True

        ' Both LineDraw and DrawLine are set; UnDoStatus clears both again.
        DrawLine = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = DrawColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Line

        ' Drawing is enabled last, after the pen colour, width and style are set.
        DrawLine1.EnableDraw = True

    End Sub

    ''' <summary>
    ''' MoveText(UndoCount) decides whether the last line or the last text object is removed. Each
    ''' branch also checks that such an item exists.
    ''' </summary>
    Private Sub UndoDraw()

        On Error GoTo ToolStripButton6_Click1Error

        ' Undo is single-step: after one line or text is removed, UndoCount is set to 0 and both
        ' undo controls are disabled.
        If MoveText(UndoCount) = "UndoLine" And DrawLine1.Lines.Count > 0 Then
            ' NumLines is clamped to the line count so that index NumLines - 1 stays inside the
            ' list.
            If NumLines > DrawLine1.Lines.Count Then NumLines = DrawLine1.Lines.Count

            DrawLine1.Selected = DrawLine1.Lines(NumLines - 1)
            DrawLine1.DeleteSelected()
            NumLines = NumLines - 1
            LastUndoDraw = "UndoLine"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False

            UndoCount = 0
            TChart1.Refresh()

        ElseIf MoveText(UndoCount) = "UndoText" And NumObjects > 0 Then

            ' Text objects live at GSel(1..NumObjects), so the newest one is GSel(NumObjects). It
            ' is ended, deactivated and disposed before the count drops.
            GSel(NumObjects).EndEdit()
            GSel(NumObjects).Active = False
            GSel(NumObjects).Dispose()
            NumObjects = NumObjects - 1
            LastUndoDraw = "UndoText"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False

            UndoCount = 0
            TChart1.Refresh()
        ElseIf NumObjects = 0 And NumLines = 0 Then

            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False

        End If

' Any error jumps here and ends the method without a message.
ToolStripButton6_Click1Error:
    End Sub

    ''' <summary>
    ''' Deletes every drawn line and text object after a Yes/No confirmation, then resets all
    ''' drawing counters and mode flags.
    ''' </summary>
    Private Sub UndoDrawBox()

        Dim msg1 As String 'Declare variables  
        Dim title1 As String 'Declare variables  
        Dim test
        ' The undo button is disabled before the question is asked, so it stays disabled even when
        ' the user answers No.
        ToolStripButton2.Enabled = False
        msg1 = "This will delete all. Do you want to delete all drawings and text?"
        title1 = "Delete All?"    ' Define title
        test = MessageBox.Show(msg1, title1, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If test = System.Windows.Forms.DialogResult.Yes Then
        End If

        ' No jumps to the end label and skips all deletion.
        If test = System.Windows.Forms.DialogResult.No Then 'user chose No
            GoTo ToolStripButton5_ClickError
        End If

        Dim i1 As Integer
        ' When NumObjects is 0, this loop is skipped.
        For i1 = 1 To NumObjects
            GSel(i1).EndEdit()
            GSel(i1).Active = False
            GSel(i1).Dispose()
            GSel(i1).Invalidate()

        Next

        ''search for drawline
        For i1 = DrawLine1.Lines.Count - 1 To 0 Step -1
            ' Lines are removed from the highest index down, so a removal never shifts an index
            ' still to be visited.
            DrawLine1.Selected = DrawLine1.Lines(i1)
            DrawLine1.DeleteSelected()
        Next

        DrawLine1.Lines.Clear()

        ' This loop stops at index 1; the Clear that follows removes whatever remains, index 0
        ' included.
        For i1 = DrawLine6.Lines.Count - 1 To 1 Step -1
            DrawLine6.Lines.RemoveAt(i1)
        Next

        DrawLine6.Lines.Clear()

        UndoDrawBox1 = False
        UndoDrawBox1 = False
        UndoDrawText1 = False
        LineDraw = False

        ESpin = False
        PolyDraw = False
        DrawLine = False
        EditText = False


        UnDoBox = False
        DrawDelete = False

        DrawPen = False
        ' All counters go back to 0, so new drawings are numbered again from the start.
        UndoCount = 0

        TextNum1 = 0

        BoxNum4 = 0

        LineNum3 = 0

        NumObjects = 0

        NumSymbols = 0

        NumLines = 0

        LineNum1 = 0

        BoxNum7 = 0

        BoxNum12 = 0


        DrawLine1.EnableDraw = False

        line1 = False

        UnDoLineArrow = False

        UndoText = False

        DrawArray = 0

ToolStripButton5_ClickError:
    End Sub

    ''' <summary>
    ''' Works like LineDraw1 but with the Ellipse style. It sets both DrawEllipse1 and DrawEllipse.
    ''' </summary>
    Public Sub Ellipse1()

        UnDoStatus()

        DrawEllipse1 = True

        DrawEllipse = True

        DrawLine1.Active = True
        DrawLine1.Pen.Color = DrawColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Ellipse

        DrawLine1.EnableDraw = True
    End Sub



    ''' <summary>
    ''' Cancel in the dialog sets CancelSelect to -1. Resetting it to 0 stops
    ''' the next call from being treated as cancelled.
    ''' </summary>
    Public Sub ChangeFonts()
        On Error GoTo ErrorHandler

        ' ShowColor lets the dialog return a colour, which is read into AFontCo below.
        FontDialog1.ShowColor = True

        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        ' The chosen name, size, bold, italic, underline and colour are only stored in shared
        ' variables. No drawn text is changed here.
        CurFont = FontDialog1.Font.Name
        CurFontSize = FontDialog1.Font.Size
        AFontBo = FontDialog1.Font.Bold

        AFontRo = FontDialog1.Font.Italic
        AFontUn = FontDialog1.Font.Underline


        AFontCo = FontDialog1.Color

        Exit Sub
ErrorHandler:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Font2 signals a cancel by setting Cancel1 to -1. It is reset to 0 here so the next call is
    ''' not treated as cancelled.
    ''' </summary>
    Public Sub SymbolText()
        On Error GoTo ErrorHandler

        Font2.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If

        ' Mode flags are cleared only after the dialog was not cancelled, so a cancel leaves the
        ' current mode as it was.
        UnDoStatus()

        DrawPen = True
        DrawDelete = True


        CurFont = NewSymbolFont.Name
        CurFontSize = NewSymbolFont.Size
        AFontBo = NewSymbolFont.Bold

        AFontRo = NewSymbolFont.Italic
        AFontUn = NewSymbolFont.Underline


        AFontCo = NewSymbolColor

        ' An empty SelSymbol leaves SymbolType unchanged, but the font values above have already
        ' been copied.
        If SelSymbol = "" Then Exit Sub
        SymbolType = SelSymbol
        Exit Sub
ErrorHandler:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only clears all modes; this method turns no drawing mode on.
    ''' </summary>
    Public Sub PenDraw1()
        UnDoStatus()
    End Sub

End Class
