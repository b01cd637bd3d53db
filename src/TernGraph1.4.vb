' Shows a classification chart for the selected diagram. On load it sets the chart up, turns the
' chosen GraphType into a GraphName key and builds the sample grid, and GetGraphType later passes
' that key to the routine that draws the matching diagram. Sample values are held in shared arrays
' (YCor, YCor2, Min3D, Min4D, XValD, SymbolD) with VAM as their count. Convert1 rescales each
' sample to percentages in place, and GetColors turns each sample's color code into a ColorCount
' entry. PlotTemplate draws template lines on DrawLine6, and only for the Ternary key, while
' UnDoStatus clears every undo flag and stops line drawing.
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Dim ChartScript As Boolean
    Dim GraphTitle As String
    Dim GraphName As String
    Dim LNameArray() As String
    Dim MNameArray() As String
    Dim RNameArray() As String
    Dim OTextArray2() As String
    ''' <summary>
    ''' Filled by GetColors from index 1 up to VAM. Each entry holds the ColSet1 value for that
    ''' sample's color code, and index 0 is left unset.
    ''' </summary>
    Dim ColorCount() As Long
    ''' <summary>
    ''' Pen color that PlotTemplate gives to DrawLine6 before it adds the template lines.
    ''' </summary>
    Dim TemplateColor As Color
    ''' <summary>
    ''' These six template arrays are read by PlotTemplate from index 1 to ArrayCount3. B and O give
    ''' the heights of a line's start and end, L/M set where the start sits along its row, and R/T
    ''' set where the end sits.
    ''' </summary>
    Dim BVArray3() As Single
    Dim LVArray3() As Single
    Dim MVArray3() As Single
    Dim OVArray3() As Single
    Dim RVArray3() As Single
    Dim TVArray3() As Single
    ''' <summary>
    ''' Undo flags. UnDoStatus sets all of them back to False in a single call.
    ''' </summary>
    Dim UnDoZoom1 As Boolean
    Dim UnZoomViewed1 As Boolean
    Dim UndoDelSample As Boolean
    Dim UnEditSample As Boolean
    Dim UndoTKackground As Boolean
    Dim UnDelT As Boolean
    Dim UnEditT As Boolean
    Dim UnDelL As Boolean
    Dim UnMoveTex1 As Boolean
    Dim UnMoveTex2 As Boolean
    Dim UnDrawLine As Boolean
    Dim UnDrawArrow As Boolean
    Dim UndoPolyPoint1 As Boolean
    Dim UndoPolyPoint2 As Boolean
    Dim UndoStartPoint As Boolean
    Dim UndoHelpLine As Boolean
    Dim UndoTexArrow As Boolean
    Dim UndoFoldIt As Boolean

    Private Sub TernGraph1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim NewP As Point 'declare a new point in case graph needs repositioning
        ' Any failure in the rest of this routine jumps to the handler, which only resets the
        ' cursor and leaves the form set up only as far as it got.
        On Error GoTo Err_Handler
        InitVariables()
        ChartScript = True
        AddHandler Points1.GetPointerStyle, AddressOf Points1_GetPointerStyle
        AddHandler Points1.GetSeriesMark, AddressOf Points1__GetSeriesMark
        RectangleTool1.Active = False


        Me.TChart1.Cursor = System.Windows.Forms.Cursors.Arrow
        ' When Num is 0 the form opens in view mode, and both the sample grid setup and the sample
        ' count below are skipped.
        If Num = 0 Then
            View = True
        End If
        GraphTitle = Title11
        GraphName = GraphType
        If View = False Then
            Grid1.Rows = 2
            Grid1.Cols = 10
            Grid1.Rows = 2
            Grid1.Column(0).AutoFit()
            Grid1.Column(1).AutoFit()
            Grid1.Column(2).Width = 70
            Grid1.Column(3).Width = 70
            Grid1.Column(4).Width = 70
            ' The grid is given 50 rows only when there are fewer than 50 samples. Otherwise it
            ' keeps the 2 rows set just above.
            If VAM < 50 Then Grid1.Rows = 50
            Grid1.Cell(0, 0).Text = "Row #"
            Grid1.Cell(0, 1).Text = "Sample #"
            Grid1.Cell(0, 2).Text = "Top"
            Grid1.Cell(0, 3).Text = "Left"
            Grid1.Cell(0, 4).Text = "Right"
        End If
        DataGridView2.ColumnCount = 3
        DataGridView2.RowCount = 20
        ' GetGraphCoords runs before the GraphName mapping below, so it sees GraphType and not the
        ' shortened key.
        GetGraphCoords() 'to see what graph we want to plot
        ' GraphName starts out equal to GraphType, so any type not listed here keeps its full text
        ' as the key. ACF and AKF both become the plain Ternary key.
        If GraphType = "Carbonatites, IUGS" Then GraphName = "Carbonatites"
        If GraphType = "Charnockites, IUGS" Then GraphName = "Charnockites"
        If GraphType = "Melilite-Plutonic, IUGS" Then GraphName = "Melilite-Plutonic"
        If GraphType = "Melilite-Volcanic, IUGS" Then GraphName = "Melilite-Volcanic"
        If GraphType = "QAP-Plutonic, IUGS" Then GraphName = "QAP-Plutonic"
        If GraphType = "FAP-Plutonic, IUGS" Then GraphName = "FAP-Plutonic"
        If GraphType = "PlagPxOl-Gabbroic, IUGS" Then GraphName = "PlagPxOl-Gabbroic"
        If GraphType = "PlagPxHbl-Gabbroic, IUGS" Then GraphName = "PlagPxHbl-Gabbroic"
        If GraphType = "OlOpxCpx-UMafic, IUGS" Then GraphName = "OlOpxCpx-UMafic"
        If GraphType = "OlPxHbl-UMafic, IUGS" Then GraphName = "OlPxHbl-UMafic"
        If GraphType = "PlagOPxCPx-Gabbroic, IUGS" Then GraphName = "PlagOPxCPx-Gabbroic"
        If GraphType = "QAP-Volcanic, IUGS" Then GraphName = "QAP-Volcanic"
        If GraphType = "FAP-Volcanic, IUGS" Then GraphName = "FAP-Volcanic"
        If GraphType = "TAS-Le Bas, 1986" Then GraphName = "TAS-Le Bas, 1986"
        If GraphType = "TAS-Middlemost, 1994" Then GraphName = "TAS-Middlemost, 1994"
        If GraphType = "TAS-Plutonic, Middlemost, 1994" Then GraphName = "TAS-Plutonic"
        If GraphType = "Sandstones, Selley, 1984" Then GraphName = "Sandstones"
        If GraphType = "Sandstones, Pettijohn, 1975" Then GraphName = "Sandstones2"
        If GraphType = "Arenites, Pettijohn, 1975" Then GraphName = "Arenites"
        If GraphType = "Wackes, Pettijohn, 1975" Then GraphName = "Wackes"
        If GraphType = "QAPF-Plutonic, IUGS" Then GraphName = "QAPF-Plutonic"
        If GraphType = "QAPF-Volcanic, IUGS" Then GraphName = "QAPF-Volcanic"
        If GraphType = "Ternary1" Then GraphName = "Ternary"
        If GraphType = "XY Plot" Then GraphName = "XY Plot"
        If GraphType = "LogLog" Then GraphName = "LogLog"
        If GraphType = "LogLinear" Then GraphName = "LogLinear"
        If GraphType = "Diamond" Then GraphName = "Diamond"
        If GraphType = "Ti/Zr, PearceCann, 1973" Then GraphName = "Ti/Zr, PearceCann, 1973"
        If GraphType = "Ti/Zr/Y, PearceCann, 1973" Then GraphName = "Ti/Zr/Y, PearceCann, 1973"
        If GraphType = "MnO/TiO2/P2O5, Mullen, 1983" Then GraphName = "MnO/TiO2/P2O5, Mullen, 1983"
        If GraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977" Then GraphName = "MgO/FeOt/Al2O3, Pearce et al, 1977"
        If GraphType = "Jensen Cation, 1976" Then GraphName = "Jensen Cation, 1976"
        If GraphType = "AFM" Then GraphName = "AFM"
        If GraphType = "ACF" Then GraphName = "Ternary"
        If GraphType = "AKF" Then GraphName = "Ternary"
        If GraphType = "Batchelor and Bowden, 1985" Then GraphName = "Batchelor and Bowden, 1985"
        If GraphType = "Y+Nb vs Rb, Pearce et al, 1984" Then GraphName = "Y+Nb vs Rb, Pearce et al, 1984"
        If GraphType = "Y vs Nb, Pearce et al, 1984" Then GraphName = "Y vs Nb, Pearce et al, 1984"
        If GraphType = "Ta+Yb vs Rb, Pearce et al, 1984" Then GraphName = "Ta+Yb vs Rb, Pearce et al, 1984"
        If GraphType = "Yb vs Ta, Pearce et al, 1984" Then GraphName = "Yb vs Ta, Pearce et al, 1984"
        If GraphType = "AnAbOr-Barker, 1979" Then GraphName = "AnAbOr-Barker, 1979"
        ' GetPlotType is called only after GraphName has its final value.
        GetPlotType()
        DTables = 0
        ' The generic plot keys have no classification fields, so the classification, field and
        ' field-label menu items are both disabled and hidden for them.
        If GraphName = "Ternary" Or GraphName = "XY Plot" Or GraphName = "Diamond" Or
        GraphName = "LogLog" Or GraphName = "LogLinear" Or GraphName = "Log Linear" Then
            ClassificationToolStripMenuItem1.Enabled = False
            FieldsToolStripMenuItem.Enabled = False
            FieldLabelsToolStripMenuItem.Enabled = False
            ClassificationToolStripMenuItem1.Visible = False
            FieldsToolStripMenuItem.Visible = False
            FieldLabelsToolStripMenuItem.Visible = False
        End If
        ' With no samples the side panel, the point-count box and the legend item are hidden.
        If VAM = 0 Then
            Panel1.Visible = False
            ToolStripTextBox2.Visible = False
            ToolStripLabel3.Visible = False
            ChartLegendToolStripMenuItem.Visible = False

        Else
            ToolStripTextBox2.Visible = True
            ToolStripLabel3.Visible = True
        End If
        ' The chart is made square and centred horizontally. For example, a client height of 601
        ' with a 25-high tool strip and a 24-high menu strip gives a 552 by 552 chart, and a form
        ' width of 900 then places it at X = 450 - 276 = 174.
        Me.TChart1.Dock = System.Windows.Forms.DockStyle.None
        Me.TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
        Me.TChart1.Width = Me.TChart1.Height
        NewP.X = Me.Width / 2 - Me.TChart1.Width / 2
        NewP.Y = ToolStrip1.Height + MenuStrip1.Height
        Me.TChart1.Location = NewP
        Grid1.Enabled = False
        DataGridView2.Enabled = False
        If View = False Then
            PointsToolStripLabel3.Text = VAM
        Else : PointsToolStripLabel3.Text = 0
        End If

        ' Removes everything up to the first hyphen found in the first nine characters of
        ' Thisname, so "12-Granite" becomes "Granite". A name with no hyphen in that range stays
        ' as it is.
        For i As Long = 1 To 9

            If Mid(Thisname, i, 1) = "-" Then Thisname = Mid(Thisname, i + 1, 100) : Exit For
        Next i

        ' In edit mode the caption is built from the type, the count and the name, for example
        ' "AFM(12)-Granite". In view mode it is just GraphName.
        If View = False Then Me.Text = GraphType & "(" & ArrayCount2 & ")-" & Thisname Else Me.Text = GraphName

        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        PlotTitle()

        Exit Sub

Err_Handler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The border-size items act like a radio group. Only the clicked item stays checked, and
    ''' BordSize1 is set before GetPlotType is called, so the new size is in place when that call
    ''' runs.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = True
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 3
        GetPlotType()
    End Sub


    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        ToolStripMenuItem5.Checked = True
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 1
        GetPlotType()
    End Sub
    Public Sub UnDoStatus()
        UnDoZoom1 = False
        UnZoomViewed1 = False
        UndoDelSample = False
        UnEditSample = False
        UndoTKackground = False
        UnDelT = False
        UnEditT = False
        UnDelL = False
        UnDelT = False
        UnMoveTex1 = False
        UnDrawLine = False
        UndoPolyPoint1 = False
        UndoStartPoint = False
        UnDrawLine = False
        UndoPolyPoint2 = False
        UndoHelpLine = False
        UnMoveTex2 = False
        UndoPolyPoint2 = False
        UndoTexArrow = False
        UndoFoldIt = False
        UnDrawArrow = False
        ' Along with the undo flags, any drawing that is in progress is switched off, both the
        ' DrawingObject flag and DrawLine1 drawing.
        DrawingObject = False
        DrawLine1.EnableDraw = False
        UnZoomViewed1 = False
    End Sub

    Public Sub Convert1()

        Dim i As Long, x As Long, s As Single, y, z As Long

        ' Any error jumps to the handler, which only resets the cursor. The arrays can be left
        ' part scaled and VAM unchanged.
        On Error GoTo Err_Handler

        i = 0

        ' QAPF and Diamond samples with positive T, B and L (Min4D, YCor2, Min3D) are scaled over
        ' T+B+L and M (YCor) is set to 0. Every other sample is scaled over M+B+L. Each branch advances i once per sample, so i
        ' stays equal to y and VAM ends unchanged.
        If GraphType = "QAPF-Plutonic, IUGS" Or GraphType = "QAPF-Volcanic, IUGS" Or GraphType = "Diamond" Then
            For y = 0 To VAM - 1
                If Min4D(y) > 0 And YCor2(y) > 0 And Min3D(y) > 0 Then
                    ReDim Preserve XValD(i), LNameArray(i), MNameArray(i), RNameArray(i), OTextArray2(i)
                    s = Min4D(y) + YCor2(y) + Min3D(y)

                    If YCor2(y) > 0 Or Min3D(y) > 0 Then
                        ' Gives the share of Min3D in YCor2 + Min3D. For example, Min4D 10, YCor2
                        ' 30 and Min3D 10 give s = 50 and XValD = 100 * 10 / 40 = 25, and then
                        ' Min4D, YCor2 and Min3D become 20, 60 and 20.
                        XValD(i) = 100 * ((Min3D(y)) / ((YCor2(y)) + (Min3D(y))))

                    Else
                        XValD(y) = 0
                    End If
                    YCor(i) = 0
                    ' Since i equals y, each value is replaced in place by its percentage of s.
                    Min4D(i) = 100 * (Min4D(y) / s)
                    YCor2(i) = 100 * (YCor2(y) / s)
                    Min3D(i) = 100 * (Min3D(y) / s)
                    LNameArray(i) = LNameArray(y)
                    MNameArray(i) = MNameArray(y)
                    XValD(i) = XValD(y)
                    RNameArray(i) = RNameArray(y)
                    SymbolD(i) = SymbolD(y)
                    OTextArray2(i) = OTextArray2(y)
                    i = i + 1
                Else
                    ReDim Preserve XValD(i), LNameArray(i), MNameArray(i), RNameArray(i), OTextArray2(i)
                    ' For example, YCor 5, YCor2 15 and Min3D 0 give s = 20, XValD = 0, YCor 25,
                    ' YCor2 75 and Min3D 0.
                    s = YCor(y) + YCor2(y) + Min3D(y)
                    If YCor2(y) > 0 Or Min3D(y) > 0 Then
                        XValD(i) = 100 * ((Min3D(y)) / ((YCor2(y)) + (Min3D(y))))
                    Else
                        XValD(y) = 0
                    End If
                    YCor(i) = 100 * (YCor(y) / s)
                    YCor2(i) = 100 * (YCor2(y) / s)
                    Min3D(i) = 100 * (Min3D(y) / s)
                    LNameArray(i) = LNameArray(y)
                    MNameArray(i) = MNameArray(y)
                    XValD(i) = XValD(y)
                    RNameArray(i) = RNameArray(y)
                    SymbolD(i) = SymbolD(y)
                    OTextArray2(i) = OTextArray2(y)
                    i = i + 1
                End If
            Next y
            VAM = i
        Else

            i = 0

            For y = 0 To VAM - 1
                ReDim Preserve XValD(i), LNameArray(i), MNameArray(i), RNameArray(i), OTextArray2(i)
                s = YCor(y) + YCor2(y) + Min3D(y)
                ' When YCor2 and Min3D are both 0 the ratio is not worked out, and XValD is set to
                ' 0 instead of 0 / 0.
                If YCor2(y) > 0 Or Min3D(y) > 0 Then
                    XValD(i) = 100 * ((Min3D(y)) / ((YCor2(y)) + (Min3D(y))))
                Else
                    XValD(i) = 0
                End If
                YCor(i) = 100 * (YCor(y) / s)
                YCor2(i) = 100 * (YCor2(y) / s)
                Min3D(i) = 100 * (Min3D(y) / s)
                LNameArray(i) = LNameArray(y)
                MNameArray(i) = MNameArray(y)
                XValD(i) = XValD(y)
                RNameArray(i) = RNameArray(y)
                SymbolD(i) = SymbolD(y)
                OTextArray2(i) = OTextArray2(y)
                i = i + 1
            Next y
            VAM = i
        End If
        Exit Sub

Err_Handler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Public Sub GetColors()

        Dim intArray3 As Long
        On Error GoTo Err_Handler
        ' Indexing starts at 1, so ColorCount(0) is never filled. ColorCount is grown so that its
        ' last index is VAM.
        For intArray3 = 1 To VAM

            ReDim Preserve ColorCount(intArray3)
            ' An out-of-range code is written back into the shared Module1.Color array as 5, so
            ' for example a code of 0 for sample 3 gives ColorCount(3) = ColSet1(5). The code
            ' stays at 5 for later callers too.
            If Module1.Color(intArray3) < 1 Or (Module1.Color(intArray3) > 14) Then Module1.Color(intArray3) = 5

            If Module1.Color(intArray3) = 1 Then ColorCount(intArray3) = ColSet1(1)
            If Module1.Color(intArray3) = 2 Then ColorCount(intArray3) = ColSet1(2)
            If Module1.Color(intArray3) = 3 Then ColorCount(intArray3) = ColSet1(3)
            If Module1.Color(intArray3) = 4 Then ColorCount(intArray3) = ColSet1(4)
            If Module1.Color(intArray3) = 5 Then ColorCount(intArray3) = ColSet1(5)
            If Module1.Color(intArray3) = 6 Then ColorCount(intArray3) = ColSet1(6)
            If Module1.Color(intArray3) = 7 Then ColorCount(intArray3) = ColSet1(7)
            If Module1.Color(intArray3) = 8 Then ColorCount(intArray3) = ColSet1(8)
            If Module1.Color(intArray3) = 9 Then ColorCount(intArray3) = ColSet1(9)
            If Module1.Color(intArray3) = 10 Then ColorCount(intArray3) = ColSet1(10)
            If Module1.Color(intArray3) = 11 Then ColorCount(intArray3) = ColSet1(11)
            If Module1.Color(intArray3) = 12 Then ColorCount(intArray3) = ColSet1(12)
            If Module1.Color(intArray3) = 13 Then ColorCount(intArray3) = ColSet1(13)
            If Module1.Color(intArray3) = 14 Then ColorCount(intArray3) = ColSet1(14)
            If Module1.Color(intArray3) = 15 Then ColorCount(intArray3) = ColSet1(15)

        Next intArray3


' No Exit Sub comes before this label, so the cursor is reset after every run, not only after an
' error.
Err_Handler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    Private Sub fxLocationChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MaximumSizeChanged

    End Sub

    Private Sub TernGraph1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub TernGraph1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    Public Sub PlotTemplate()

        Dim intArray3 As Integer, A4 As Single, B4 As Single, C4 As Single, D4 As Single, s As Single
        Dim tmpSerie() As Steema.TeeChart.Tools.DrawLineItem

        On Error GoTo Err_Handler

        ' The pen is set and old lines are cleared before the Ternary check. For any other key the
        ' routine ends with DrawLine6 active but empty.
        Me.DrawLine6.Pen.Color = TemplateColor
        Me.DrawLine6.Pen.Width = 1
        Me.DrawLine6.Active = True
        Me.DrawLine6.EnableSelect = False
        Me.DrawLine6.Lines.Clear()
        Me.DrawLine6.Pen.Style = System.Drawing.Drawing2D.DashStyle.Solid
        If GraphName <> "Ternary" Then Exit Sub

        For intArray3 = 1 To ArrayCount3 Step 1
            ReDim Preserve tmpSerie(intArray3)
            ' A4 is the percentage share of M in L + M, and it is 0 when both are 0 so that 0 / 0
            ' is never worked out.
            If LVArray3(intArray3) > 0 Or MVArray3(intArray3) > 0 Then
                A4 = 100 * ((MVArray3(intArray3)) / ((LVArray3(intArray3)) + (MVArray3(intArray3))))
            Else
                A4 = 0
            End If
            ' This simplifies to (100 - B) * A4 / 100 + B / 2, which places the point along the
            ' horizontal row of the triangle at height B. That row runs from B/2 to 100 - B/2. For
            ' example, B 20, L 30 and M 10 give A4 = 25 and a start point of (30, 20).
            B4 = CSng((100 - BVArray3(intArray3) * 0.5) - BVArray3(intArray3) * 0.5) * (A4 / 100) + (BVArray3(intArray3) * 0.5)
            C4 = (BVArray3(intArray3))
            If RVArray3(intArray3) > 0 Or TVArray3(intArray3) > 0 Then
                A4 = 100 * ((TVArray3(intArray3)) / ((RVArray3(intArray3)) + (TVArray3(intArray3))))
            Else
                A4 = 0
            End If
            ' The end point is found the same way as the start, with O as the height and the share
            ' of T in R + T as the position along the row.
            s = (100 - OVArray3(intArray3) * 0.5) - OVArray3(intArray3) * 0.5
            D4 = s * (A4 / 100) + (OVArray3(intArray3) * 0.5)

            'TIME TO PLOT THE POINTS

            tmpSerie(intArray3) = New Steema.TeeChart.Tools.DrawLineItem(Me.DrawLine6)
            ' Each line is created against DrawLine6. It runs from the start point at height B to
            ' the end point at height O. The tmpSerie array grows one slot per line, and slot 0 is
            ' never used.
            tmpSerie(intArray3).StartPos = New Steema.TeeChart.Drawing.PointDouble(B4, C4)
            tmpSerie(intArray3).EndPos = New Steema.TeeChart.Drawing.PointDouble(D4, OVArray3(intArray3))
            ' Drawing stays off on the template tool, so the user cannot add lines to it.
            Me.DrawLine6.EnableDraw = False
        Next intArray3


        Exit Sub

Err_Handler:
        ' Unlike the other handlers in this class, a template failure is shown to the user in a
        ' message box.
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Template Error")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    Public Sub GetGraphType()

        'this routine will get the actual graph name and call the routine to plot it

        On Error GoTo Err_Handler
        ' Each test runs on its own and only one name can match. A key with no entry here, such as
        ' Ternary or XY Plot, calls nothing.
        If GraphName = "Charnockites" Then Charnockites()
        If GraphName = "Carbonatites" Then arq()
        If GraphName = "Melilite-Plutonic" Then MelilitePlutonic()
        If GraphName = "Melilite-Volcanic" Then MeliliteVolcanic()
        If GraphName = "QAP-Plutonic" Then QAPPlutonic()
        If GraphName = "FAP-Plutonic" Then ReadTernFoidGraphClass1()
        If GraphName = "PlagPxOl-Gabbroic" Then PlagPxOlGabbroic()
        If GraphName = "PlagPxHbl-Gabbroic" Then PlagPxHblGabbroic()
        If GraphName = "OlOpxCpx-UMafic" Then OlOpxCpxUMafic()
        If GraphName = "OlPxHbl-UMafic" Then OlPxHblUMafic()
        If GraphName = "PlagOPxCPx-Gabbroic" Then PlagOpxCpx()
        If GraphName = "QAP-Volcanic" Then QAPVolcanic()
        If GraphName = "FAP-Volcanic" Then FAPVolcanic()
        If GraphName = "AFM" Then AFM()
        If GraphName = "Sandstones" Then Sandstones()
        If GraphName = "Sandstones2" Then Sandstones2()
        If GraphName = "Arenites" Then ClassGrid()
        If GraphName = "Wackes" Then Wackes()
        If GraphName = "Ti/Zr/Y, PearceCann, 1973" Then PearceCann2()
        If GraphName = "MnO/TiO2/P2O5, Mullen, 1983" Then Mullen()
        If GraphName = "MgO/FeOt/Al2O3, Pearce et al, 1977" Then Pearce1977()
        If GraphName = "Jensen Cation, 1976" Then Jensen()
        If GraphName = "AnAbOr-Barker, 1979" Then AnAbOr()
        ' Keys such as these two are not produced by the mapping in Load. They are reached only
        ' when GraphType already holds exactly this text.
        If GraphName = "Nb/Zr/Y, Meschede, 1986" Then Meschede1()

        If GraphName = "Rb/Hf/Ta, Harris et al, 1986" Then Harris1986()

' The handler is empty, so an error inside a plotting routine ends this call without any message.
Err_Handler:
    End Sub

End Class
