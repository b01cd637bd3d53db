' Draws a fixed set of dashed line segments on a TeeChart plot, fills a legend grid with five
' numbered class names, places matching numbered labels on the chart, and turns per-sample symbol
' and colour codes into marker codes and fill colours. The label routine records each label's
' position twice: in pixels in XorigPos/YorigPos and in axis units in SetMinX/SetMinY. Both use
' slots 1 to TotalNumSets. ConvertSymbol and ConvertColors work on one sample index per call. They
' clamp the shared code arrays in place, so a caller reading SymbolD or Module1.Color afterwards
' sees the corrected code.
Imports FlexCell
Imports System.Drawing.Drawing2D
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Axis
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-sample arrays indexed by sample number: ShapeArray and Fill receive the results of
    ''' ConvertSymbol and ConvertColors, and SymbolD holds the incoming symbol codes.
    ''' </summary>
    Private ShapeArray() As Single
    Private Fill() As Long
    Private SymbolD() As Single

    Private TrendCol As Color
    Private UseLabels As Boolean
    Private Use2ndTrendLine As Boolean

    ''' <summary>
    ''' Sized 41 (indices 0 to 40); the label code fills slots from 1 upward, so slot 0 is left
    ''' untouched.
    ''' </summary>
    Private SetMinX(40) As Single
    Private SetMinY(40) As Single
    Private TotalNumSets As Integer
    Private XorigPos(40) As Single
    Private YorigPos(40) As Single

    ''' <summary>
    ''' Rebuilds the DrawLine2 segments only when DisplayFieldLines is set, then always rewrites the
    ''' first five legend rows, and adds chart labels only when DisplayLabels is set.
    ''' </summary>
    Public Sub Pearce1977()
        Dim X1, X2, Y1, Y2 As Single
        If DisplayFieldLines = True Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Clearing first means repeated calls replace the segments instead of stacking copies
            ' of them.
            DrawLine2.Lines.Clear()
            DrawLine2.Pen.Width = 1
            DrawLine2.Pen.Style = DashStyle.Dash
            ' The names do not match the axes: X2 and X1 are the start's x and y, Y2 and Y1 the
            ' end's x and y, so this segment runs from (46, 32.001156) to (62.5, 32.001156).
            X1 = 32.001156 : Y1 = 32.001156 : X2 = 46 : Y2 = 62.5
            ' The item is never stored in a variable; it is kept through the DrawLine2 tool passed
            ' to its constructor, and CObj makes the StartPos and EndPos assignments late-bound.
            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            ' With EnableSelect and EnableDraw off, the user can neither select these segments nor
            ' drag out new ones with the mouse.
            DrawLine2.EnableDraw = False

            ' This segment and the next both start at (62.5, 32.001156), where the first segment
            ' ends, so the outline branches at that point.
            X1 = 32.001156 : Y1 = 51.001156 : X2 = 62.5 : Y2 = 60.5
            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            DrawLine2.EnableDraw = False

            X1 = 32.001156 : Y1 = 27.501154 : X2 = 62.5 : Y2 = 65.25
            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            DrawLine2.EnableDraw = False

            ' Starts at the previous segment's end (65.25, 27.501154); each segment from here to
            ' the eleventh begins where an earlier one finishes, so they draw as connected chains.
            X1 = 27.501154 : Y1 = 24.001154 : X2 = 65.25 : Y2 = 65.0
            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            DrawLine2.EnableDraw = False

            X1 = 24.001154 : Y1 = 15.0 : X2 = 65.0 : Y2 = 64.5
            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            DrawLine2.EnableDraw = False

            X1 = 27.496536 : Y1 = 31.001154 : X2 = 65.25 : Y2 = 65.5
            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            DrawLine2.EnableDraw = False

            X1 = 31.001154 : Y1 = 34.001156 : X2 = 65.5 : Y2 = 67.0
            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            DrawLine2.EnableDraw = False

            X1 = 34.001156 : Y1 = 34.501156 : X2 = 67 : Y2 = 68.75

            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            DrawLine2.EnableDraw = False

            X1 = 34.501156 : Y1 = 33.001156 : X2 = 68.75 : Y2 = 71.5
            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            DrawLine2.EnableDraw = False

            X1 = 33.001156 : Y1 = 28.501154 : X2 = 71.5 : Y2 = 74.25
            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            DrawLine2.EnableDraw = False

            X1 = 28.501154 : Y1 = 21.001154 : X2 = 74.25 : Y2 = 79.5
            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            DrawLine2.EnableDraw = False

            ' Starts at (68.75, 34.501156), the end of the eighth segment and the start of the
            ' ninth, opening a second branch that runs upward in y.
            X1 = 34.501156 : Y1 = 38.001156 : X2 = 68.75 : Y2 = 68.6
            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            DrawLine2.EnableDraw = False

            X1 = 38.001156 : Y1 = 43.001156 : X2 = 68.6 : Y2 = 68.5
            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            DrawLine2.EnableDraw = False

            X1 = 43.176674 : Y1 = 48.997692 : X2 = 68.5 : Y2 = 67.5
            With CObj(New DrawLineItem(DrawLine2))
                .StartPos = New PointDouble(X2, X1)
                .EndPos = New PointDouble(Y2, Y1)
            End With
            DrawLine2.EnableDraw = False


        End If
        ' Only five of the 27 rows are filled; the others stay empty. Column 0 holds the number
        ' that is also drawn as the chart label, which ties each row to its label.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3
        ' Every value is written through CurrentCell, so the selection moves on each step and ends
        ' on row 4, column 1.
        DataGridView2.CurrentCell = DataGridView2.Rows.Item(0).Cells(0)
        DataGridView2.CurrentCell.Value = "1."
        DataGridView2.CurrentCell = DataGridView2.Rows.Item(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Spreading Center Island"
        DataGridView2.CurrentCell = DataGridView2.Rows.Item(1).Cells(0)
        DataGridView2.CurrentCell.Value = "2."
        DataGridView2.CurrentCell = DataGridView2.Rows.Item(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Orogenic"
        DataGridView2.CurrentCell = DataGridView2.Rows.Item(2).Cells(0)
        DataGridView2.CurrentCell.Value = "3."
        DataGridView2.CurrentCell = DataGridView2.Rows.Item(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Ocean Ridge and Floor"
        DataGridView2.CurrentCell = DataGridView2.Rows.Item(3).Cells(0)
        DataGridView2.CurrentCell.Value = "4."
        DataGridView2.CurrentCell = DataGridView2.Rows.Item(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Ocean Island"
        DataGridView2.CurrentCell = DataGridView2.Rows.Item(4).Cells(0)
        DataGridView2.CurrentCell.Value = "5."
        DataGridView2.CurrentCell = DataGridView2.Rows.Item(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Continental"
        If DisplayLabels = True Then
            ' Marks five label slots as in use; each slot index matches the legend number passed
            ' to InitClassLabel.
            TotalNumSets = 5
            Dim X, Y As Single
            ' Label anchors are given in the plot's own units, for example (75, 38) for label 1,
            ' and are then converted before they are stored.
            X = 75 : Y = 38
            Dim Temp1 As String
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)
            XorigPos(1) = X : YorigPos(1) = Y
            ' The stored pixel position is mapped back through Points1's current axes, so SetMinX
            ' and SetMinY reflect the scale in force when this runs.
            SetMinX(1) = Points1.XScreenToValue(XorigPos(1))
            SetMinY(1) = Points1.YScreenToValue(YorigPos(1))
            Temp1 = "1."
            ' The slot number, position and text "1." are passed on together, so label n matches
            ' legend row n.
            InitClassLabel(1, X, Y, Temp1)
            X = 70 : Y = 25
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)
            XorigPos(2) = X : YorigPos(2) = Y
            SetMinX(2) = Points1.XScreenToValue(XorigPos(2))
            SetMinY(2) = Points1.YScreenToValue(YorigPos(2))
            Temp1 = "2."
            InitClassLabel(2, X, Y, Temp1)
            X = 55 : Y = 28
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)
            XorigPos(3) = X : YorigPos(3) = Y
            SetMinX(3) = Points1.XScreenToValue(XorigPos(3))
            SetMinY(3) = Points1.YScreenToValue(YorigPos(3))
            Temp1 = "3."
            InitClassLabel(3, X, Y, Temp1)
            X = 53 : Y = 45
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)
            XorigPos(4) = X : YorigPos(4) = Y
            SetMinX(4) = Points1.XScreenToValue(XorigPos(4))
            SetMinY(4) = Points1.YScreenToValue(YorigPos(4))
            Temp1 = "4."
            InitClassLabel(4, X, Y, Temp1)
            X = 65 : Y = 42
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)
            XorigPos(5) = X : YorigPos(5) = Y
            SetMinX(5) = Points1.XScreenToValue(XorigPos(5))
            SetMinY(5) = Points1.YScreenToValue(YorigPos(5))
            Temp1 = "5."
            InitClassLabel(5, X, Y, Temp1)
        End If
    End Sub

    ''' <summary>
    ''' Maps the sample code in SymbolD(i) to a marker code in ShapeArray(i). Code n becomes 32 + n;
    ''' for example, 3 gives 35.
    ''' </summary>
    Public Sub ConvertSymbol(ByRef i As Integer)
        ' Codes outside 1 to 12 are written back as 5 in SymbolD itself, so the sample ends up with
        ' marker 37.
        If SymbolD(i) < 1 Or SymbolD(i) > 12 Then
            SymbolD(i) = 5
        End If
        ' ShapeArray is not resized here, so it must already reach index i. SymbolD is Single, so
        ' a fractional code such as 2.5 passes the range check but matches no branch, and
        ' ShapeArray(i) keeps its earlier value.
        If SymbolD(i) = 1 Then
            ShapeArray(i) = 33
        End If
        If SymbolD(i) = 2 Then
            ShapeArray(i) = 34
        End If
        If SymbolD(i) = 3 Then
            ShapeArray(i) = 35
        End If
        If SymbolD(i) = 4 Then
            ShapeArray(i) = 36
        End If
        If SymbolD(i) = 5 Then
            ShapeArray(i) = 37
        End If
        If SymbolD(i) = 6 Then
            ShapeArray(i) = 38
        End If
        If SymbolD(i) = 7 Then
            ShapeArray(i) = 39
        End If
        If SymbolD(i) = 8 Then
            ShapeArray(i) = 40
        End If
        If SymbolD(i) = 9 Then
            ShapeArray(i) = 41
        End If
        If SymbolD(i) = 10 Then
            ShapeArray(i) = 42
        End If
        If SymbolD(i) = 11 Then
            ShapeArray(i) = 43
        End If
        If SymbolD(i) = 12 Then
            ShapeArray(i) = 44
        End If
        If SymbolD(i) = 13 Then
            ShapeArray(i) = 45
        End If
        If SymbolD(i) = 14 Then
            ShapeArray(i) = 46
        End If
    End Sub

    Public Sub ConvertColors(ByRef I As Integer)
        ' Any run-time error, such as an index outside Module1.Color or ColSet1, jumps to L0.
        ' Fill(I) then keeps whatever it held, and no error reaches the caller.
        On Error GoTo L0
        ReDim Preserve Fill(I)

        ' Codes outside 1 to 14 are written back as 5, so such a sample takes ColSet1(5).
        If Module1.Color(I) < 1 Or Module1.Color(I) > 14 Then
            Module1.Color(I) = 5
        End If
        ' Each code n selects ColSet1(n) directly; for example, code 9 gives Fill(I) = ColSet1(9).
        If Module1.Color(I) = 1 Then
            Fill(I) = ColSet1(1)
        End If
        If Module1.Color(I) = 2 Then
            Fill(I) = ColSet1(2)
        End If
        If Module1.Color(I) = 3 Then
            Fill(I) = ColSet1(3)
        End If
        If Module1.Color(I) = 4 Then
            Fill(I) = ColSet1(4)
        End If
        If Module1.Color(I) = 5 Then
            Fill(I) = ColSet1(5)
        End If
        If Module1.Color(I) = 6 Then
            Fill(I) = ColSet1(6)
        End If
        If Module1.Color(I) = 7 Then
            Fill(I) = ColSet1(7)
        End If
        If Module1.Color(I) = 8 Then
            Fill(I) = ColSet1(8)
        End If
        If Module1.Color(I) = 9 Then
            Fill(I) = ColSet1(9)
        End If
        If Module1.Color(I) = 10 Then
            Fill(I) = ColSet1(10)
        End If
        If Module1.Color(I) = 11 Then
            Fill(I) = ColSet1(11)
        End If
        If Module1.Color(I) = 12 Then
            Fill(I) = ColSet1(12)
        End If
        If Module1.Color(I) = 13 Then
            Fill(I) = ColSet1(13)
        End If
        If Module1.Color(I) = 14 Then
            Fill(I) = ColSet1(14)
        End If
        If Module1.Color(I) = 15 Then
            Fill(I) = ColSet1(15)
        End If
        ' Leaving here keeps the normal path from falling into the error handler below.
        Exit Sub
L0:
        ' The error path only resets the mouse cursor to the default; the error itself is not
        ' shown or passed on.
        Cursor.Current = Cursors.Default
    End Sub
End Class
