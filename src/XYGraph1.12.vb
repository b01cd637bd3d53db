' Draws fixed classification diagrams on a TeeChart chart and handles the user's own drawing and
' undo on it. Two boundary routines do the same steps for different diagrams. When Brack2 is set,
' each rebuilds its boundary segments on DrawLine2. Each always fills DataGridView2 with a
' numbered class legend. When Labeling is set, each places numbered labels through pixel
' conversions and InitClassLabel. PlotBatchelor fixes the axis ranges and rebuilds Points1 from
' the shared BigX, BigY and MyColor arrays, normalising symbol codes through ConvertSymbol.
' Toolbar handlers forward to drawing, text, font and undo routines, and UndoDraw removes the
' newest line or text tool.
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Symbol codes set by ConvertSymbol: a whole value k from 1 to 12 in MySymbol becomes 32 + k,
    ''' so 3 becomes 35.
    ''' </summary>
    Dim Symbol() As Single
    Dim Col() As Long
    Dim MyColor() As System.Drawing.Color
    ''' <summary>
    ''' Number of points. PlotBatchelor reads indices 0 to MySeries - 1 from BigX, BigY, MyColor and
    ''' MySymbol, so each of those arrays must be at least that long.
    ''' </summary>
    Dim MySeries As Long
    Dim MySymbol() As Single
    Dim LineSelect As Boolean
    Dim TextCount As Integer
    Dim LineS As Boolean
    Dim BigX(), BigY() As Double
    Dim DColor As System.Drawing.Color
    Dim Labeling As Boolean
    ''' <summary>
    ''' When False, the boundary routines skip their segments and only fill the legend and, if
    ''' Labeling is set, the labels.
    ''' </summary>
    Dim Brack2 As Boolean
    Dim MinX As Single
    Dim MaxX As Single
    Dim MinY As Single
    Dim MaxY As Single
    ''' <summary>
    ''' Pixel positions of class labels, indexed from 1. Upper bound 20 gives 21 slots, and the
    ''' shown routines fill slots 1 to 4.
    ''' </summary>
    Dim XI(20) As Single
    Dim YI(20) As Single
    Dim ClassN As Integer
    ''' <summary>
    ''' Axis values at the same index as XI and YI, obtained by converting the pixels back through
    ''' Points1.
    ''' </summary>
    Dim LabTextX(20) As Single
    Dim LabTextY(20) As Single
    Dim UndoStep() As String
    Dim DrawCount As Integer
    Dim UndoS As String
    Dim TextTool() As RectangleTool

    Public Sub Pearce1984YNb()


        ' A run-time error jumps to the end label and keeps whatever segments and cells were
        ' already set. The other boundary routine has no handler, so its errors reach the caller.
        On Error GoTo Pearce1984YNbEndIf
        If Brack2 = True Then


            DrawLine2.Pen.Color = DColor
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Clearing first lets repeated calls redraw the boundary rather than add duplicate
            ' segments to DrawLine2.
            DrawLine2.Lines.Clear()

            Dim StartX As Single = 2
            Dim EndX As Single = 55
            Dim StartY As Single = 80
            Dim EndY As Single = 300
            ' No explicit add follows, so building the item against DrawLine2 is what attaches the
            ' segment. Coordinates are axis values. EnableDraw stays off so the mouse cannot add
            ' lines to this tool.
            With New DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                DrawLine2.EnableDraw = False
            End With

            StartX = 55
            EndX = 200
            StartY = 300
            EndY = 1000
            With New DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                DrawLine2.EnableDraw = False
            End With

            ' This segment starts at (55, 300), the vertex shared with the two previous segments,
            ' and the next two both start at (51.5, 8).
            StartX = 55
            EndX = 51.5
            StartY = 300
            EndY = 8
            With New DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                DrawLine2.EnableDraw = False
            End With

            StartX = 51.5
            EndX = 50
            StartY = 8
            EndY = 1
            With New DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                DrawLine2.EnableDraw = False
            End With

            StartX = 51.5
            EndX = 1000
            StartY = 8
            EndY = 196
            With New DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                DrawLine2.EnableDraw = False
            End With

        End If

        ' Class Labels
        DataGridView2.RowCount = 27
        ' Rows(3) can only be indexed once at least four rows exist. Each write goes through
        ' CurrentCell, which moves the grid's current cell, so it ends on row 3, column 1.
        DataGridView2.ColumnCount = 3
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "1."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Syn-Collision Granites"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "2."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Volcanic Arc Granites"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "3."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Within Plate Granites"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "4."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Orogenic Granites"

        If Labeling = True Then
            ClassN = 6
            ' 1-1.
            Dim ScreenXi As Single = 5
            ' Anchors are given in axis values. After the two conversion calls, ScreenXi and
            ' ScreenYi are treated as screen positions: XI and YI keep them, and LabTextX and
            ' LabTextY get them back as values before InitClassLabel places the text.
            Dim ScreenYi As Single = 800
            ConvXtoPix2(ScreenXi, ScreenYi, ScreenXi)
            ConvYtoPix2(ScreenXi, ScreenYi, ScreenYi)
            XI(1) = ScreenXi
            YI(1) = ScreenYi
            LabTextX(1) = Points1.XScreenToValue(XI(1))
            LabTextY(1) = Points1.YScreenToValue(YI(1))
            Dim ClassNo As String = "1."
            InitClassLabel(1, ScreenXi, ScreenYi, ClassNo)

            ' 2-2.
            ScreenXi = 5
            ScreenYi = 10
            ConvXtoPix2(ScreenXi, ScreenYi, ScreenXi)
            ConvYtoPix2(ScreenXi, ScreenYi, ScreenYi)
            XI(2) = ScreenXi
            YI(2) = ScreenYi
            LabTextX(2) = Points1.XScreenToValue(XI(2))
            LabTextY(2) = Points1.YScreenToValue(YI(2))
            ClassNo = "2."
            InitClassLabel(2, ScreenXi, ScreenYi, ClassNo)

            ' 3-3.
            ScreenXi = 200
            ScreenYi = 200
            ConvXtoPix2(ScreenXi, ScreenYi, ScreenXi)
            ConvYtoPix2(ScreenXi, ScreenYi, ScreenYi)
            XI(3) = ScreenXi
            YI(3) = ScreenYi
            LabTextX(3) = Points1.XScreenToValue(XI(3))
            LabTextY(3) = Points1.YScreenToValue(YI(3))
            ClassNo = "3."
            InitClassLabel(3, ScreenXi, ScreenYi, ClassNo)

            ' 4-4.
            ScreenXi = 200
            ScreenYi = 5
            ConvXtoPix2(ScreenXi, ScreenYi, ScreenXi)
            ConvYtoPix2(ScreenXi, ScreenYi, ScreenYi)
            XI(4) = ScreenXi
            YI(4) = ScreenYi
            LabTextX(4) = Points1.XScreenToValue(XI(4))
            LabTextY(4) = Points1.YScreenToValue(YI(4))
            ClassNo = "4."
            InitClassLabel(4, ScreenXi, ScreenYi, ClassNo)

        End If


Pearce1984YNbEndIf:

    End Sub

    Public Sub Pearce1984Yb()

        If Brack2 = True Then


            DrawLine2.Pen.Color = DColor
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            DrawLine2.Lines.Clear()


            ' Several segments share endpoints. (3, 2) ends the first two segments and starts the
            ' third and the dashed one, and (5, 1) ends the third and starts the next two.
            Dim StartX As Single = 0.55
            Dim EndX As Single = 3
            Dim StartY As Single = 20
            Dim EndY As Single = 2
            With New DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                DrawLine2.EnableDraw = False
            End With

            StartX = 0.1
            EndX = 3
            StartY = 0.35
            EndY = 2
            With New DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                DrawLine2.EnableDraw = False
            End With

            StartX = 3
            EndX = 5
            StartY = 2
            EndY = 1
            With New DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                DrawLine2.EnableDraw = False
            End With

            StartX = 5
            EndX = 100
            StartY = 1
            EndY = 7
            With New DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                DrawLine2.EnableDraw = False
            End With

            ' A vertical segment at x = 5, running from y = 1 down to 0.1.
            StartX = 5
            EndX = 5
            StartY = 1
            EndY = 0.1
            With New DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                DrawLine2.EnableDraw = False
            End With


            ' Dash is set only for the next segment; Solid is restored right after it.
            DrawLine2.Pen.Style = System.Drawing.Drawing2D.DashStyle.Dash
            StartX = 3
            EndX = 100
            StartY = 2
            EndY = 20
            With New DrawLineItem(DrawLine2)
                .StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                .EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                DrawLine2.EnableDraw = False
            End With
            DrawLine2.Pen.Style = System.Drawing.Drawing2D.DashStyle.Solid

        End If

        ' Class Labels
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "1."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Syn-Collision Granites"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "2."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        ' Rows 1 and 2 carry the same names as in the other boundary routine, but swapped, so the
        ' labels 2 and 3 refer to different classes here.
        DataGridView2.CurrentCell.Value = "Within Plate Granites"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "3."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Volcanic Arc Granites"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "4."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Orogenic Granites"

        If Labeling = True Then
            ClassN = 6
            ' 1-1.
            Dim ScreenXi As Single = 0.3
            Dim ScreenYi As Single = 3
            ConvXtoPix2(ScreenXi, ScreenYi, ScreenXi)
            ConvYtoPix2(ScreenXi, ScreenYi, ScreenYi)
            XI(1) = ScreenXi
            YI(1) = ScreenYi
            LabTextX(1) = Points1.XScreenToValue(XI(1))
            LabTextY(1) = Points1.YScreenToValue(YI(1))
            Dim ClassNo As String = "1."
            InitClassLabel(1, ScreenXi, ScreenYi, ClassNo)

            ' 2-2.
            ScreenXi = 5
            ScreenYi = 10
            ConvXtoPix2(ScreenXi, ScreenYi, ScreenXi)
            ConvYtoPix2(ScreenXi, ScreenYi, ScreenYi)
            XI(2) = ScreenXi
            YI(2) = ScreenYi
            LabTextX(2) = Points1.XScreenToValue(XI(2))
            LabTextY(2) = Points1.YScreenToValue(YI(2))
            ClassNo = "2."
            InitClassLabel(2, ScreenXi, ScreenYi, ClassNo)

            ' 3-3.
            ScreenXi = 0.6
            ScreenYi = 0.33
            ConvXtoPix2(ScreenXi, ScreenYi, ScreenXi)
            ConvYtoPix2(ScreenXi, ScreenYi, ScreenYi)
            XI(3) = ScreenXi
            YI(3) = ScreenYi
            LabTextX(3) = Points1.XScreenToValue(XI(3))
            LabTextY(3) = Points1.YScreenToValue(YI(3))
            ClassNo = "3."
            InitClassLabel(3, ScreenXi, ScreenYi, ClassNo)

            ' 4-4.
            ScreenXi = 19
            ScreenYi = 0.6
            ConvXtoPix2(ScreenXi, ScreenYi, ScreenXi)
            ConvYtoPix2(ScreenXi, ScreenYi, ScreenYi)
            XI(4) = ScreenXi
            YI(4) = ScreenYi
            LabTextX(4) = Points1.XScreenToValue(XI(4))
            LabTextY(4) = Points1.YScreenToValue(YI(4))
            ClassNo = "4."
            InitClassLabel(4, ScreenXi, ScreenYi, ClassNo)

        End If

    End Sub
    ''' <summary>
    ''' Fixes both axis pairs, then rebuilds Points1 from the shared arrays. An error jumps to the
    ''' end label and can leave the series partly filled.
    ''' </summary>
    Sub PlotBatchelor()

        Dim t As Long

        On Error GoTo PlotBatchelorendif

        MinX = -1000
        MinY = 0
        MaxX = 4000
        MaxY = 4000

        Points1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        ' Automatic scaling is turned off before the limits are written; otherwise the axes would
        ' rescale to the data. With increment 500, the horizontal axes tick 11 times from -1000 to
        ' 4000 and the vertical ones 9 times from 0 to 4000.
        Points1.Chart.Axes.Right.AutomaticMaximum = False
        Points1.Chart.Axes.Bottom.AutomaticMaximum = False
        Points1.Chart.Axes.Left.AutomaticMaximum = False
        Points1.Chart.Axes.Top.AutomaticMaximum = False
        Points1.Chart.Axes.Right.AutomaticMinimum = False
        Points1.Chart.Axes.Bottom.AutomaticMinimum = False
        Points1.Chart.Axes.Left.AutomaticMinimum = False
        Points1.Chart.Axes.Top.AutomaticMinimum = False
        Points1.Chart.Axes.Bottom.Increment = 500
        Points1.Chart.Axes.Left.Increment = 500
        Points1.Chart.Axes.Right.Increment = 500
        Points1.Chart.Axes.Top.Increment = 500

        Points1.Chart.Axes.Bottom.Maximum = 4000
        Points1.Chart.Axes.Bottom.Minimum = -1000
        ' Zero offsets put the plot edges exactly at the stated limits, with no padding.
        Points1.Chart.Axes.Bottom.MaximumOffset = 0
        Points1.Chart.Axes.Bottom.MinimumOffset = 0
        Points1.Chart.Axes.Top.Maximum = 4000
        Points1.Chart.Axes.Top.Minimum = -1000
        Points1.Chart.Axes.Top.MaximumOffset = 0
        Points1.Chart.Axes.Top.MinimumOffset = 0
        Points1.Chart.Axes.Left.Maximum = 4000
        Points1.Chart.Axes.Left.Minimum = 0
        Points1.Chart.Axes.Right.Maximum = 4000
        Points1.Chart.Axes.Right.Minimum = 0
        Points1.Chart.Axes.Left.MaximumOffset = 0
        Points1.Chart.Axes.Left.MinimumOffset = 0
        Points1.Chart.Axes.Right.MaximumOffset = 0
        Points1.Chart.Axes.Right.MinimumOffset = 0

        ' The format "0" shows ticks as whole numbers, such as -500 or 1500.
        Points1.Chart.Axes.Bottom.Labels.ValueFormat = ("0")
        Points1.Chart.Axes.Left.Labels.ValueFormat = ("0")
        Points1.Chart.Axes.Right.Labels.ValueFormat = ("0")
        Points1.Chart.Axes.Top.Labels.ValueFormat = ("0")


        ' Clearing makes each call replace the previous points instead of appending to them.
        Points1.Clear()

        ' Order None keeps points in insertion order, so point t stays aligned with index t of
        ' BigX, BigY and MyColor.
        Points1.XValues.Order = ValueListOrder.None
        Points1.YValues.Order = ValueListOrder.None


        For t = 0 To MySeries - 1

            ' ConvertSymbol takes an Integer ByRef, so the Long counter passes through a copy.
            ' ConvertSymbol never changes the index, so writing it back leaves t as it was.
            Dim IntT As Integer = t
            ConvertSymbol(IntT)
            t = IntT

            Points1.Add(BigX(t), BigY(t), "", MyColor(t))

        Next

        t = Points1.Count

        ' With no input, the series gets one transparent point at (33, 33), so it holds an
        ' invisible point rather than none.
        If MySeries = 0 Then
            Points1.Add(33, 33, "", System.Drawing.Color.Transparent)

        End If
PlotBatchelorendif:


    End Sub

    ''' <summary>
    ''' Normalises MySymbol(i) in place, so 0 or 20 becomes 5 and then gives 37. A fractional code
    ''' such as 2.5 passes the range check but matches no branch, so Symbol(i) keeps its old value.
    ''' Both arrays must already extend past i.
    ''' </summary>
    Public Sub ConvertSymbol(ByRef i As Integer)

        If MySymbol(i) < 1 Or MySymbol(i) > 12 Then
            MySymbol(i) = 5
        End If

        If MySymbol(i) = 1 Then Symbol(i) = 33
        If MySymbol(i) = 2 Then Symbol(i) = 34
        If MySymbol(i) = 3 Then Symbol(i) = 35
        If MySymbol(i) = 4 Then Symbol(i) = 36
        If MySymbol(i) = 5 Then Symbol(i) = 37
        If MySymbol(i) = 6 Then Symbol(i) = 38
        If MySymbol(i) = 7 Then Symbol(i) = 39
        If MySymbol(i) = 8 Then Symbol(i) = 40
        If MySymbol(i) = 9 Then Symbol(i) = 41
        If MySymbol(i) = 10 Then Symbol(i) = 42
        If MySymbol(i) = 11 Then Symbol(i) = 43
        If MySymbol(i) = 12 Then Symbol(i) = 44
        If MySymbol(i) = 13 Then Symbol(i) = 45
        If MySymbol(i) = 14 Then Symbol(i) = 46

    End Sub
    Public Sub ConvertColors(ByRef I As Integer)

        On Error GoTo ConvertColorsEnd

        ReDim Preserve Col(I)

        If Module1.Color(I) < 1 Or Module1.Color(I) > 14 Then Module1.Color(I) = 5

        If Module1.Color(I) = 1 Then Col(I) = ColSet1(1)
        If Module1.Color(I) = 2 Then Col(I) = ColSet1(2)
        If Module1.Color(I) = 3 Then Col(I) = ColSet1(3)
        If Module1.Color(I) = 4 Then Col(I) = ColSet1(4)
        If Module1.Color(I) = 5 Then Col(I) = ColSet1(5)
        If Module1.Color(I) = 6 Then Col(I) = ColSet1(6)
        If Module1.Color(I) = 7 Then Col(I) = ColSet1(7)
        If Module1.Color(I) = 8 Then Col(I) = ColSet1(8)
        If Module1.Color(I) = 9 Then Col(I) = ColSet1(9)
        If Module1.Color(I) = 10 Then Col(I) = ColSet1(10)
        If Module1.Color(I) = 11 Then Col(I) = ColSet1(11)
        If Module1.Color(I) = 12 Then Col(I) = ColSet1(12)
        If Module1.Color(I) = 13 Then Col(I) = ColSet1(13)
        If Module1.Color(I) = 14 Then Col(I) = ColSet1(14)
        If Module1.Color(I) = 15 Then Col(I) = ColSet1(15)

ConvertColorsEnd:

    End Sub

    ' ******************************Chart Tool Handlers*******************

    Private Sub XToolStripTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XToolStripTextBox1.Click

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        GetPlotType() ' plotting the diagram again undoes any zoom: it restores its own axis ranges

    End Sub

    ''' <summary>
    ''' Each remaining button forwards to one routine: undo, pen, box, line, text, fonts or symbol
    ''' text.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        UndoDraw()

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
    ''' <summary>
    ''' UnDoStatus runs before DrawLine1 is armed, so it runs before the new line exists.
    ''' </summary>
    Public Sub LineDraw1()

        UnDoStatus()

        ' TChart1_MouseDown records a line when Draw is set.
        Draw = True
        LineSelect = True

        ' Unlike DrawLine2, this tool has EnableDraw on, so the mouse can create straight segments
        ' in DColor on it.
        DrawLine1.Active = True
        DrawLine1.Pen.Color = DColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Tools.DrawLineStyle.Line
        DrawLine1.EnableDraw = True

    End Sub
    ''' <summary>
    ''' The kind of the newest step decides whether the last line or the last text tool is removed.
    ''' The undo button and menu item are then disabled, so only one step is undone per enabling.
    ''' </summary>
    Private Sub UndoDraw()
        On Error GoTo UndrawLine1EndIf
        ' TChart1_MouseDown keeps the steps in Mrc (last at pointer), the lines in NumLine and the
        ' texts and symbols in Ilg (last at nSV).
        UndoStep = Mrc : DrawCount = pointer : LineCount = NumLine : TextCount = nSV : TextTool = Ilg
        ' LineCount is capped at the number of lines present, and the line at LineCount - 1 is
        ' deleted. A count of 5 with 3 lines deletes Lines(2). The Count > 0 test keeps the index
        ' from reaching -1.
        If UndoStep(DrawCount) = "UndoLine" And DrawLine1.Lines.Count > 0 Then
            If LineCount > DrawLine1.Lines.Count Then LineCount = DrawLine1.Lines.Count
            DrawLine1.Selected = DrawLine1.Lines(LineCount - 1)
            DrawLine1.DeleteSelected()
            LineCount = LineCount - 1
            UndoS = "UndoLine"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            DrawCount = 0
            TChart1.Refresh()
        ElseIf UndoStep(DrawCount) = "UndoText" And TextCount > 0 Then
            ' The tool at TextCount is ended, hidden and disposed, and TextCount drops by one. The
            ' TextCount > 0 test means slot 0 is never used on this path.
            TextTool(TextCount).EndEdit()
            TextTool(TextCount).Active = False
            TextTool(TextCount).Dispose()
            TextCount = TextCount - 1
            UndoS = "UndoText"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            DrawCount = 0
            TChart1.Refresh()
        ElseIf TextCount = 0 And LineCount = 0 Then
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False

        End If

' An error above, such as an empty step list, lands here and ends the undo with no message.
UndrawLine1EndIf:

    End Sub

End Class
