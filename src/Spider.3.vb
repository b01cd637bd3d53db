' Sets up and redraws a chart window that shows data records on TeeChart's Points1 series and
' joins them with the DrawLine3 tool. On load the records are gathered and normalised, the chosen
' diagram name is reduced to the key stored in ThisGraphType, and the window title is built from
' the diagram name, the record count and Thisname. PlotXY copies the 1-based record arrays
' Xcoord2, Ycoord2, PointColor1 and PointStyle1 down to 0-based slots as it adds points, and
' PlotXYLine then joins those 0-based slots in order, so it depends on PlotXY having run first.
' Symbol and colour codes are clamped to 5 when out of range and mapped to marker codes or ColSet1
' colours. Menu and toolbar handlers set a border size and redraw, reset interaction modes, or
' pass on to drawing routines.
Imports System.Math
Imports System
Imports System.Convert
Imports FlexCell
Imports System.Drawing.Printing

Partial Public Class Spider
    Inherits System.Windows.Forms.Form

    Sub Spider_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any error ends the load at this point. The cursor is reset and the error is reported, and
        ' the title and point label may be left unset.
        On Error GoTo Show

        InitVariables()
        OpenFile = True

        ' The pointer-style and series-mark handlers are attached before any point is added, so
        ' every point drawn during this load already goes through them.
        AddHandler Points1.GetPointerStyle, AddressOf Points1_GetPointerStyle
        AddHandler Points1.GetSeriesMark, AddressOf Points1_GetSeriesMark
        RectangleTool1.Active = False
        TChart1.Cursor = Cursors.Arrow

        ' A file is read only when PlotFile1 is set. GetColumns, GetGraphCoords and NormSpider run
        ' in either case, on whatever the shared arrays hold at that point.
        If PlotFile1 = True Then
            Call OpenFile1()
        End If

        Call GetColumns()
        Call GetGraphCoords()
        ' Normalised once, as the data is read; the redraws (GetPlotType) replot these values.
        Call NormSpider()

        Title = Title11

        ' ThisGraphType starts as GraphType, so any name not matched below passes through
        ' unchanged. The tests are separate Ifs rather than ElseIf and compare against distinct
        ' names, so at most one applies. Most drop a trailing source, as "QAP-Plutonic, IUGS"
        ' becomes "QAP-Plutonic", and some map to themselves. "Ternary1", "ACF" and "AKF" all
        ' become "Ternary", and "Spider Plot" becomes "Spider".
        ThisGraphType = GraphType
        If GraphType = "Carbonatites, IUGS" Then ThisGraphType = "Carbonatites"
        If GraphType = "Charnockites, IUGS" Then ThisGraphType = "Charnockites"
        If GraphType = "Melilite-Plutonic, IUGS" Then ThisGraphType = "Melilite-Plutonic"
        If GraphType = "Melilite-Volcanic, IUGS" Then ThisGraphType = "Melilite-Volcanic"
        If GraphType = "QAP-Plutonic, IUGS" Then ThisGraphType = "QAP-Plutonic"
        If GraphType = "FAP-Plutonic, IUGS" Then ThisGraphType = "FAP-Plutonic"
        If GraphType = "PlagPxOl-Gabbroic, IUGS" Then ThisGraphType = "PlagPxOl-Gabbroic"
        If GraphType = "PlagPxHbl-Gabbroic, IUGS" Then ThisGraphType = "PlagPxHbl-Gabbroic"
        If GraphType = "OlOpxCpx-UMafic, IUGS" Then ThisGraphType = "OlOpxCpx-UMafic"
        If GraphType = "OlPxHbl-UMafic, IUGS" Then ThisGraphType = "OlPxHbl-UMafic"
        If GraphType = "PlagOPxCPx-Gabbroic, IUGS" Then ThisGraphType = "PlagOPxCPx-Gabbroic"
        If GraphType = "QAP-Volcanic, IUGS" Then ThisGraphType = "QAP-Volcanic"
        If GraphType = "FAP-Volcanic, IUGS" Then ThisGraphType = "FAP-Volcanic"
        If GraphType = "TAS-Le Bas, 1986" Then ThisGraphType = "TAS-Le Bas, 1986"
        If GraphType = "TAS-Middlemost, 1994" Then ThisGraphType = "TAS-Middlemost, 1994"
        If GraphType = "TAS-Plutonic, Middlemost, 1994" Then ThisGraphType = "TAS-Plutonic"
        If GraphType = "Sandstones, Selley, 1984" Then ThisGraphType = "Sandstones"
        If GraphType = "Sandstones, Pettijohn, 1975" Then ThisGraphType = "Sandstones2"
        If GraphType = "Arenites, Pettijohn, 1975" Then ThisGraphType = "Arenites"
        If GraphType = "Wackes, Pettijohn, 1975" Then ThisGraphType = "Wackes"
        If GraphType = "QAPF-Plutonic, IUGS" Then ThisGraphType = "QAPF-Plutonic"
        If GraphType = "QAPF-Volcanic, IUGS" Then ThisGraphType = "QAPF-Volcanic"
        If GraphType = "Ternary1" Then ThisGraphType = "Ternary"
        If GraphType = "XY Plot" Then ThisGraphType = "XY Plot"
        If GraphType = "LogLog" Then ThisGraphType = "LogLog"
        If GraphType = "LogLinear" Then ThisGraphType = "LogLinear"
        If GraphType = "Diamond" Then ThisGraphType = "Diamond"
        If GraphType = "Ti/Zr, PearceCann, 1973" Then ThisGraphType = "Ti/Zr, PearceCann, 1973"
        ' The stored key gains a comma that the incoming name lacks: "Ti/Zr/Y PearceCann, 1973"
        ' becomes "Ti/Zr/Y, PearceCann, 1973".
        If GraphType = "Ti/Zr/Y PearceCann, 1973" Then ThisGraphType = "Ti/Zr/Y, PearceCann, 1973"
        If GraphType = "MnO/TiO2/P2O5, Mullen, 1983" Then ThisGraphType = "MnO/TiO2/P2O5, Mullen, 1983"
        If GraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977" Then ThisGraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977"
        If GraphType = "Jensen Cation, 1976" Then ThisGraphType = "Jensen Cation, 1976"
        If GraphType = "AFM" Then ThisGraphType = "AFM"
        If GraphType = "ACF" Then ThisGraphType = "Ternary"
        If GraphType = "AKF" Then ThisGraphType = "Ternary"
        If GraphType = "Spider Plot" Then ThisGraphType = "Spider"
        If GraphType = "Batchelor and Bowden, 1985" Then ThisGraphType = "Batchelor and Bowden, 1985"
        If GraphType = "Y+Nb vs Rb, Pearce et al, 1984" Then ThisGraphType = "Y+Nb vs Rb, Pearce et al, 1984"
        If GraphType = "Y vs Nb, Pearce et al, 1984" Then ThisGraphType = "Y vs Nb, Pearce et al, 1984"
        If GraphType = "Ta+Yb vs Rb, Pearce et al, 1984" Then ThisGraphType = "Ta+Yb vs Rb, Pearce et al, 1984"
        If GraphType = "Yb vs Ta, Pearce et al, 1984" Then ThisGraphType = "Yb vs Ta, Pearce et al, 1984"
        If GraphType = "AnAbOr-Barker, 1979" Then ThisGraphType = "AnAbOr-Barker, 1979"
        ' Runs only once ThisGraphType is settled, and after the handlers and normalised
        ' coordinates above are in place.
        Call GetPlotType()
        TChart1.Dock = DockStyle.Fill

        PointsToolStripLabel3.Text = NumRecords

        ' Only the first 9 characters are searched, and only the first hyphen among them counts.
        ' For example "ab-rock-1" becomes "rock-1". A name with no hyphen in those positions is
        ' kept whole.
        For i As Long = 1 To 9
            If Mid(Thisname, i, 1) = "-" Then
                Thisname = Mid(Thisname, i + 1, 100)
                Exit For
            End If
        Next

        ' The title uses the unmapped GraphType, not ThisGraphType. For example GraphType "Spider
        ' Plot", 12 records and Thisname "sample" give "Spider Plot(12)-sample".
        Me.Text = GraphType & "(" & Module1.ArrayCount5 & ")" & "-" & Thisname
        Exit Sub
Show:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Items 5 to 9 behave as one choice: the clicked item is checked and the other four are
    ''' cleared.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = True
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False

        ' The border size is set before InitXY and the redraw, so both use the new value of 3.
        BordSize1 = 3
        Call InitXY()
        Call GetGraphType()

    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click

        ToolStripMenuItem5.Checked = True
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        ' Same sequence as the item 7 handler but with a border size of 1.
        BordSize1 = 1
        Call InitXY()
        Call GetGraphType()
    End Sub

    ''' <summary>
    ''' Turns off every drawing and editing mode flag and stops DrawLine1 from taking mouse drawing,
    ''' so no tool stays armed after a reset. Some flags are cleared twice; clearing one again has
    ''' no further effect.
    ''' </summary>
    Public Sub UnDoStatus()
        ColorSelect1 = False
        CreateLine1 = False
        GradientColor1 = False
        MilonitCat1 = False
        ShowMeanVal = False
        LineFit1 = False
        ShowStDev1 = False
        MeanVal1 = False
        LineFit1 = False
        PlaneEven1 = False
        MoveSymb1 = False
        IAct2 = False
        IAct1 = False
        MoveSymb1 = False
        CirSym1 = False
        SquareSym1 = False
        TriaSym1 = False
        CirSym1 = False
        StarSym1 = False
        CrossSym1 = False
        XSym1 = False
        DrawLine1.EnableDraw = False
        CreateLine1 = False
        LINEsDrawn = False : OBJECTsDrawn = False : DrawingSymbol = False : DrawingTextBox = False
    End Sub

    ''' <summary>
    ''' Builds Color8 from the colour codes for records 1 to ArrayCount5. ReDim Preserve grows
    ''' Color8 one slot per record and keeps earlier entries, so the upper bound ends at
    ''' ArrayCount5. With ArrayCount5 = 0 the loop does not run and Color8 is left as it was.
    ''' </summary>
    Public Sub GetColors()

        On Error GoTo Show
        For i As Long = 1 To ArrayCount5
            ReDim Preserve Color8(i)
            ' An out-of-range code is written back into Color as 5 before mapping. For example, a
            ' code of 20 becomes 5, so Color8 receives ColSet1(5).
            If Color(i) < 1 Or Color(i) > 14 Then Color(i) = 5
            If Color(i) = 1 Then Color8(i) = ColSet1(1)
            If Color(i) = 2 Then Color8(i) = ColSet1(2)
            If Color(i) = 3 Then Color8(i) = ColSet1(3)
            If Color(i) = 4 Then Color8(i) = ColSet1(4)
            If Color(i) = 5 Then Color8(i) = ColSet1(5)
            If Color(i) = 6 Then Color8(i) = ColSet1(6)
            If Color(i) = 7 Then Color8(i) = ColSet1(7)
            If Color(i) = 8 Then Color8(i) = ColSet1(8)
            If Color(i) = 9 Then Color8(i) = ColSet1(9)
            If Color(i) = 10 Then Color8(i) = ColSet1(10)
            If Color(i) = 11 Then Color8(i) = ColSet1(11)
            If Color(i) = 12 Then Color8(i) = ColSet1(12)
            If Color(i) = 13 Then Color8(i) = ColSet1(13)
            If Color(i) = 14 Then Color8(i) = ColSet1(14)
            If Color(i) = 15 Then Color8(i) = ColSet1(15)
        Next i
        Exit Sub
' Unlike the load handler, an error here only resets the cursor and shows no message, so Color8
' may be only partly filled.
Show:
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Form3_MaximumSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MaximumSizeChanged

    End Sub

    Private Sub Map1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub


    Public Sub PlotTemplate()

    End Sub

    ''' <summary>
    ''' Swaps a fresh bitmap the size of the PictureBox into it and returns a Graphics that draws on
    ''' that bitmap. The old image is disposed only after the new one is assigned, so the box never
    ''' points at a disposed image. The returned Graphics is not disposed here, so the caller owns
    ''' it. A zero width or height makes the Bitmap constructor throw.
    ''' </summary>
    Public Function GetGraphicsObject(ByVal PBox As PictureBox) As Graphics
        Dim Bmp As New Bitmap(PBox.Width, PBox.Height)
        Dim OldImage As Image = PBox.Image
        PBox.Image = Bmp
        If OldImage IsNot Nothing Then OldImage.Dispose()
        Dim g As Graphics = Graphics.FromImage(PBox.Image)

        Return g
    End Function

    Public Sub PlotXY()
        Dim i As Long
        Dim L As Integer
        Dim InitScale As Boolean = True

        On Error GoTo Show

        ' When hide100 is False the axis limits come from YMax1, YMin1, xmax and xmin. When it is
        ' True the limits are left alone here and are read back from the plotted data after the
        ' points are added.
        Select Case hide100
            Case False
                Lymax = YMax1
                Lymin = YMin1
                Lxmax = xmax
                Lxmin = xmin
            Case InitScale
        End Select

        Points1.Chart.Axes.Bottom.Logarithmic = False
        Points1.Chart.Axes.Right.Logarithmic = False
        Points1.Chart.Axes.Left.Logarithmic = False
        Points1.Chart.Axes.Top.Logarithmic = False
        Points1.Chart.Axes.Bottom.Labels.OnAxis = True
        Points1.Chart.Axes.Left.Labels.OnAxis = True
        Points1.Chart.Axes.Right.Labels.OnAxis = True
        Points1.Chart.Axes.Top.Labels.OnAxis = True
        Points1.Chart.Axes.Bottom.minorTickCount = 9
        Points1.Chart.Axes.Left.minorTickCount = 9
        Points1.Chart.Axes.Right.minorTickCount = 9
        Points1.Chart.Axes.Top.minorTickCount = 9

        Points1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        'Set Axis Min and Max values for the Graph 
        If hide100 = False Then
            Points1.Chart.Axes.Right.AutomaticMaximum = False
            Points1.Chart.Axes.Bottom.AutomaticMaximum = False
            Points1.Chart.Axes.Left.AutomaticMaximum = False
            Points1.Chart.Axes.Top.AutomaticMaximum = False
            Points1.Chart.Axes.Right.AutomaticMinimum = False
            Points1.Chart.Axes.Bottom.AutomaticMinimum = False
            Points1.Chart.Axes.Left.AutomaticMinimum = False
            Points1.Chart.Axes.Top.AutomaticMinimum = False
            Points1.Chart.Axes.Bottom.Maximum = Lxmax
            Points1.Chart.Axes.Bottom.Minimum = Lxmin
            Points1.Chart.Axes.Top.Maximum = Lxmax
            Points1.Chart.Axes.Top.Minimum = Lxmin
            Points1.Chart.Axes.Left.Maximum = Lymax
            Points1.Chart.Axes.Left.Minimum = Lymin
            Points1.Chart.Axes.Right.Maximum = Lymax
            Points1.Chart.Axes.Right.Minimum = Lymin
            ' Ten intervals per axis, for example xmin 0 and xmax 50 give an increment of 5. The
            ' top axis mirrors the bottom one and the right axis mirrors the left one.
            Points1.Chart.Axes.Bottom.Increment = (Lxmax - Lxmin) / 10
            Points1.Chart.Axes.Left.Increment = (Lymax - Lymin) / 10
            Points1.Chart.Axes.Right.Increment = (Lymax - Lymin) / 10
            Points1.Chart.Axes.Top.Increment = (Lxmax - Lxmin) / 10
        ElseIf hide100 = InitScale Then
            Points1.Chart.Axes.Bottom.AutomaticMaximum = True
            Points1.Chart.Axes.Right.AutomaticMaximum = True
            Points1.Chart.Axes.Left.AutomaticMaximum = True
            Points1.Chart.Axes.Top.AutomaticMaximum = True
            Points1.Chart.Axes.Right.AutomaticMinimum = True
            Points1.Chart.Axes.Bottom.AutomaticMinimum = True
            Points1.Chart.Axes.Left.AutomaticMinimum = True
            Points1.Chart.Axes.Top.AutomaticMinimum = True
        End If
        '############################
        'Set MaximumOffset values for the scales 
        Points1.Chart.Axes.Bottom.MaximumOffset = 0
        Points1.Chart.Axes.Bottom.MinimumOffset = 0

        Points1.Chart.Axes.Top.MaximumOffset = 0
        Points1.Chart.Axes.Top.MinimumOffset = 0

        Points1.Chart.Axes.Left.MaximumOffset = 0
        Points1.Chart.Axes.Left.MinimumOffset = 0

        Points1.Chart.Axes.Right.MaximumOffset = 0
        Points1.Chart.Axes.Right.MinimumOffset = 0


        '##################################
        Points1.Clear()
        ' With ordering set to None, TeeChart keeps points in the order they are added, so point j
        ' in the series stays record j+1.
        Points1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Points1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None

        For i = 1 To ArrayCount5
            ' ConvertSymbol takes an Integer ByRef, so the Long counter is passed through L and
            ' copied back. ConvertSymbol does not change the index, so the loop counter is
            ' unaffected.
            L = i
            ConvertSymbol(L)
            i = L
            ' Each record i is copied into slot i-1, so after the loop slots 0 to ArrayCount5-1
            ' hold records 1 to ArrayCount5. Slot ArrayCount5 still holds the last record as well.
            ' PlotXYLine reads these 0-based slots.
            Xcoord2(i - 1) = Xcoord2(i)
            Ycoord2(i - 1) = Ycoord2(i)
            PointColor1(i - 1) = PointColor1(i)
            PointStyle1(i - 1) = PointStyle1(i)
            Points1.Add(Xcoord2(i - 1), Ycoord2(i - 1), "", PointColor1(i - 1))
        Next i

        If ArrayCount5 = 0 Then
            ' With no records, one transparent point at (33, 33) keeps the series from being
            ' empty, so the automatic axes still have a value to scale on and nothing shows.
            Points1.Add(33, 33, "", System.Drawing.Color.Transparent)
        End If

        ' True only when hide100 is True. The limits are then taken from the extents of the values
        ' just added, and each increment is a tenth of the range, for example x spanning 2 to 12
        ' gives 1.
        If hide100 AndAlso hide100 = InitScale Then

            Lxmax = Points1.Chart.Axes.Bottom.MaxXValue
            Lxmin = Points1.Chart.Axes.Bottom.MinXValue
            Lymax = Points1.Chart.Axes.Left.MaxYValue
            Lymin = Points1.Chart.Axes.Left.MinYValue
            Points1.Chart.Axes.Bottom.Increment = (Points1.Chart.Axes.Bottom.MaxXValue - Points1.Chart.Axes.Bottom.MinXValue) / 10
            Points1.Chart.Axes.Left.Increment = (Points1.Chart.Axes.Left.MaxYValue - Points1.Chart.Axes.Left.MinYValue) / 10
            Points1.Chart.Axes.Right.Increment = (Points1.Chart.Axes.Left.MaxYValue - Points1.Chart.Axes.Left.MinYValue) / 10
            Points1.Chart.Axes.Top.Increment = (Points1.Chart.Axes.Bottom.MaxXValue - Points1.Chart.Axes.Bottom.MinXValue) / 10
        End If

        Exit Sub
Show:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Joins consecutive 0-based points with straight segments on DrawLine3, so N points give N-1
    ''' segments. For example, 4 points give segments 0-1, 1-2 and 2-3. With 0 or 1 point the loop
    ''' does not run and only the cleared line set remains.
    ''' </summary>
    Public Sub PlotXYLine()
        On Error GoTo Show
        Dim Xc1 As Single
        Dim Yc1 As Single
        Dim Xc2 As Single
        Dim Yc2 As Single
        Dim i As Integer
        Dim Ln() As Steema.TeeChart.Tools.DrawLineItem
        Dim LCount As Integer

        LCount = 0

        DrawLine3.Pen.Color = LineColor
        DrawLine3.Pen.Width = 1
        DrawLine3.Active = True
        DrawLine3.EnableSelect = False
        ' Earlier segments are removed first, so repeated calls replace the lines rather than
        ' stacking them.
        DrawLine3.Lines.Clear()
        For i = 0 To ArrayCount5 - 2 Step 1
            ' LCount is reset on every pass, so Ln only ever holds the most recent item. The
            ' segments themselves are built against DrawLine3.
            LCount = 0
            ReDim Preserve Ln(LCount)
            Xc1 = Xcoord2(i)
            Yc1 = Ycoord2(i)
            Xc2 = Xcoord2(i + 1)
            Yc2 = Ycoord2(i + 1)
            Ln(LCount) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine3)
            Ln(LCount).StartPos = New Steema.TeeChart.Drawing.PointDouble(Xc1, Yc1)
            Ln(LCount).EndPos = New Steema.TeeChart.Drawing.PointDouble(Xc2, Yc2)

            ' Mouse drawing on DrawLine3 stays off, so it shows only these generated segments, and
            ' selection was already disabled above.
            DrawLine3.EnableDraw = False
        Next i

        Exit Sub
Show:
        Cursor.Current = Cursors.Default
    End Sub


    Public Sub GetGraphType()
        ' The redraw after InitXY: InitXY clears the chart header, which holds this window's title.
        Call PlotTitle()
    End Sub

    ''' <summary>
    ''' The index is taken ByRef but never changed. Callers counting with a Long pass an Integer
    ''' copy, as PlotXY does.
    ''' </summary>
    Public Sub ConvertSymbol(ByRef i As Integer)
        ' Codes outside 1 to 12 become 5. tempArray is always the code plus 32, for example 1 gives
        ' 33 and 12 gives 44, so an out-of-range code ends up as 37.
        If Graphsymbol(i) < 1 Or Graphsymbol(i) > 12 Then Graphsymbol(i) = 5
        If Graphsymbol(i) = 1 Then tempArray(i) = 33
        If Graphsymbol(i) = 2 Then tempArray(i) = 34
        If Graphsymbol(i) = 3 Then tempArray(i) = 35
        If Graphsymbol(i) = 4 Then tempArray(i) = 36
        If Graphsymbol(i) = 5 Then tempArray(i) = 37
        If Graphsymbol(i) = 6 Then tempArray(i) = 38
        If Graphsymbol(i) = 7 Then tempArray(i) = 39
        If Graphsymbol(i) = 8 Then tempArray(i) = 40
        If Graphsymbol(i) = 9 Then tempArray(i) = 41
        If Graphsymbol(i) = 10 Then tempArray(i) = 42
        If Graphsymbol(i) = 11 Then tempArray(i) = 43
        If Graphsymbol(i) = 12 Then tempArray(i) = 44
        If Graphsymbol(i) = 13 Then tempArray(i) = 45
        If Graphsymbol(i) = 14 Then tempArray(i) = 46
    End Sub

    ''' <summary>
    ''' Single-record form of the GetColors mapping, with the same clamp of out-of-range codes to 5.
    ''' ReDim Preserve sets Color8's upper bound to exactly I, so calling it for index 3 after index
    ''' 10 leaves Color8 ending at 3.
    ''' </summary>
    Public Sub ConvertColors(ByRef I As Integer)
        On Error GoTo Show
        ReDim Preserve Color8(I)
        If Color(I) < 1 Or Color(I) > 14 Then Color(I) = 5
        If Color(I) = 1 Then Color8(I) = ColSet1(1)
        If Color(I) = 2 Then Color8(I) = ColSet1(2)
        If Color(I) = 3 Then Color8(I) = ColSet1(3)
        If Color(I) = 4 Then Color8(I) = ColSet1(4)
        If Color(I) = 5 Then Color8(I) = ColSet1(5)
        If Color(I) = 6 Then Color8(I) = ColSet1(6)
        If Color(I) = 7 Then Color8(I) = ColSet1(7)
        If Color(I) = 8 Then Color8(I) = ColSet1(8)
        If Color(I) = 9 Then Color8(I) = ColSet1(9)
        If Color(I) = 10 Then Color8(I) = ColSet1(10)
        If Color(I) = 11 Then Color8(I) = ColSet1(11)
        If Color(I) = 12 Then Color8(I) = ColSet1(12)
        If Color(I) = 13 Then Color8(I) = ColSet1(13)
        If Color(I) = 14 Then Color8(I) = ColSet1(14)
        If Color(I) = 15 Then Color8(I) = ColSet1(15)

        Exit Sub

Show:
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub XToolStripTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XToolStripTextBox1.Click

    End Sub

    ''' <summary>
    ''' The three toolbar buttons pass straight on to the form's drawing routines: delete all, undo,
    ''' and pen drawing.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        DeleteAllDrawing()

    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        UndoDraw1()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        PenDraw1()
    End Sub


End Class
