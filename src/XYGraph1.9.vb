' Draws four granite discrimination field boundaries as line segments on the DrawLine2 chart tool,
' writes the four class names into a legend grid and optionally places numbered class labels on
' the chart. Boundaries are drawn only when FileOpen is True, the legend is always written, and
' labels are placed only when myClassLabel is True. Each label position starts as a data-space
' point, is converted to pixels, and is then converted back through Points1, so both pixel and
' data coordinates are kept per class. Any runtime error jumps to Fin and silently skips whatever
' steps remain.
Imports FlexCell
Imports Steema.TeeChart.Themes
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Functions
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing


Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pen colour applied to every boundary line in DrawLine2.
    ''' </summary>
    Private prColor3 As Color

    ''' <summary>
    ''' When True, the numbered class labels are placed after the legend is filled.
    ''' </summary>
    Private myClassLabel As Boolean

    ''' <summary>
    ''' Gates boundary drawing; when False, only the legend rows are written.
    ''' </summary>
    Private FileOpen As Boolean

    ''' <summary>
    ''' Set to 4 here, matching the four class labels placed.
    ''' </summary>
    Private CtlNumbers As Integer

    ''' <summary>
    ''' Arrays hold 21 slots (0 to 20); this method fills only indices 1 to 4 and leaves index 0
    ''' untouched.
    ''' </summary>
    Private myClassX(20) As Single

    Private myClassY(20) As Single

    ''' <summary>
    ''' Data-space values recovered from the stored pixel positions, one per class index.
    ''' </summary>
    Private myX(20) As Single

    Private myY(20) As Single
    Public Sub Pearce1984Y()
        'Tectonic Discrimination of Granites (Pearce et al. 1984)
        On Error GoTo Fin
        If FileOpen = True Then
            DrawLine2.Pen.Color = prColor3
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Clearing first stops repeated calls from stacking duplicate boundaries.
            DrawLine2.Lines.Clear()

            'Start in the order of syncollision, volcanic arc, and within plate boundaries
            'syncollision--orogenic granite boundary
            '1
            Dim mySng1, mySng2, mySng3, mySng4 As Single
            ' PointDouble takes (x, y), so the start point is (mySng1, mySng3) and the end point
            ' is (mySng2, mySng4); this segment runs from (1, 200) to (50, 10).
            mySng1 = 1
            mySng2 = 50
            mySng3 = 200
            mySng4 = 10
            ' The item is built with DrawLine2 as its owner and is never added to Lines
            ' separately.
            Dim dL As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            dL.StartPos = New PointDouble(mySng1, mySng3)
            dL.EndPos = New PointDouble(mySng2, mySng4)
            ' Turns off interactive drawing so the user cannot add lines with the mouse.
            DrawLine2.EnableDraw = False

            '2
            mySng1 = 40
            ' This segment runs from (40, 1) to (50, 10), so segments 1 to 3 all meet at (50, 10).
            mySng2 = 50
            mySng3 = 1
            mySng4 = 10
            Dim dL1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            dL1.StartPos = New Steema.TeeChart.Drawing.PointDouble(mySng1, mySng3)
            dL1.EndPos = New Steema.TeeChart.Drawing.PointDouble(mySng2, mySng4)
            DrawLine2.EnableDraw = False

            '3
            mySng1 = 50
            ' This segment runs from (50, 10) to (1000, 100).
            mySng2 = 1000
            mySng3 = 10
            mySng4 = 100
            Dim dL2 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            dL2.StartPos = New Steema.TeeChart.Drawing.PointDouble(mySng1, mySng3)
            dL2.EndPos = New Steema.TeeChart.Drawing.PointDouble(mySng2, mySng4)
            DrawLine2.EnableDraw = False

            'within plate rift--continental flood boundary
            '4
            mySng1 = 19.4
            ' This segment runs from (19.4, 20.95) to (1000, 400).
            mySng2 = 1000
            mySng3 = 20.95
            mySng4 = 400
            Dim dL4 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            dL4.StartPos = New Steema.TeeChart.Drawing.PointDouble(mySng1, mySng3)
            dL4.EndPos = New Steema.TeeChart.Drawing.PointDouble(mySng2, mySng4)
            DrawLine2.EnableDraw = False
        End If
        'label:
        DataGridView2.RowCount = 27
        ' The grid is sized to 27 rows, but only rows 0 to 3 receive text; each value is written
        ' by first moving CurrentCell.
        DataGridView2.ColumnCount = 3
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "1."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Within Plate Granites"

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "2."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Volcanic Arc Granites"

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "3."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Syn-Collision Granites"

        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "4."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Orogenic Granites"
        If myClassLabel = True Then
            CtlNumbers = 4
            Dim myClassLabelX, myClassLabelY As Single
            Dim myString1 As String
            'Within Plate Granites
            myClassLabelX = 5
            ' Label 1 is anchored at data point (5, 800).
            myClassLabelY = 800
            Call ConvXtoPix2(myClassLabelX, myClassLabelY, myClassLabelX)
            Call ConvYtoPix2(myClassLabelX, myClassLabelY, myClassLabelY)
            myClassX(1) = myClassLabelX
            myClassY(1) = myClassLabelY
            ' The pixel position is truncated by CInt before it is converted back, so myX and myY
            ' can differ slightly from the anchor.
            myX(1) = Points1.XScreenToValue(CInt(myClassX(1)))
            myY(1) = Points1.YScreenToValue(CInt(myClassY(1)))
            myString1 = "1."
            ' The label index passed here matches the legend row numbering "1." to "4.".
            Call InitClassLabel(1, CInt(myClassLabelX), CInt(myClassLabelY), myString1)
            'Volcanic Arc Granites
            myClassLabelX = 5
            myClassLabelY = 10
            Call ConvXtoPix2(myClassLabelX, myClassLabelY, myClassLabelX)
            Call ConvYtoPix2(myClassLabelX, myClassLabelY, myClassLabelY)
            myClassX(2) = myClassLabelX
            myClassY(2) = myClassLabelY
            myX(2) = Points1.XScreenToValue(CInt(myClassX(2)))
            myY(2) = Points1.YScreenToValue(CInt(myClassY(2)))
            myString1 = "2."
            Call InitClassLabel(2, CInt(myClassLabelX), CInt(myClassLabelY), myString1)
            'Syn-Collision Granites
            myClassLabelX = 200
            myClassLabelY = 80
            Call ConvXtoPix2(myClassLabelX, myClassLabelY, myClassLabelX)
            Call ConvYtoPix2(myClassLabelX, myClassLabelY, myClassLabelY)
            myClassX(3) = myClassLabelX
            myClassY(3) = myClassLabelY
            myX(3) = Points1.XScreenToValue(CInt(myClassX(3)))
            myY(3) = Points1.YScreenToValue(CInt(myClassY(3)))
            myString1 = "3."
            Call InitClassLabel(3, CInt(myClassLabelX), CInt(myClassLabelY), myString1)
            'Orogenic Granites
            myClassLabelX = 200
            myClassLabelY = 5
            Call ConvXtoPix2(myClassLabelX, myClassLabelY, myClassLabelX)
            Call ConvYtoPix2(myClassLabelX, myClassLabelY, myClassLabelY)
            myClassX(4) = myClassLabelX
            myClassY(4) = myClassLabelY
            myX(4) = Points1.XScreenToValue(CInt(myClassX(4)))
            myY(4) = Points1.YScreenToValue(CInt(myClassY(4)))
            myString1 = "4."
            Call InitClassLabel(4, CInt(myClassLabelX), CInt(myClassLabelY), myString1)
        End If
' Error exit shared with the normal end of the method.
Fin:


    End Sub


End Class
