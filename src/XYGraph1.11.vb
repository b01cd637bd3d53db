' Draws the boundary segments of a volcanic-rock classification chart on the TeeChart DrawLine2
' tool, fills the DataGridView2 legend with field letters and rock names, and can place letter
' labels inside the fields. TASVolcanic runs three stages in order: segments when avx is True, the
' legend table with no condition, and labels when avu is True. All positions are written in chart
' value units, with x between 37 and 77 and y between 0 and 16. The label stage turns each
' position into pixels for InitClassLabel and keeps round-tripped value copies in the shared
' ppx/ppy arrays, with uk as their top index. One error handler ends the method quietly, so a
' failure in an earlier stage skips every later one.
Option Strict Off
Option Explicit On

Imports FlexCell
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.Drawing.Drawing2D
Imports System.Math
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Drawing
Partial Public Class XYGraph1
    Inherits Form

    ''' <summary>
    ''' Value-space copies of the label anchors, filled by TASVolcanic at slots 1, 2 and 4 to 16
    ''' after a pixel round trip through Points1. Slot 0 and slot 3 are never written there, so they
    ''' keep earlier contents, which is zero on a fresh form.
    ''' </summary>
    Private ppx(16), ppy(16) As Double
    ''' <summary>
    ''' Highest label slot in use. TASVolcanic sets it to 16 only on the label path; when avu is
    ''' False it keeps whatever value it had.
    ''' </summary>
    Private uk As Integer

    ''' <summary>
    ''' Rebuilds the classification overlay from constants. It reads avx, avs and avu from the form.
    ''' Label values stored in ppx/ppy depend on Points1's axis scaling at the moment of the call.
    ''' </summary>
    Public Sub TASVolcanic()
        ' Any runtime error jumps straight to Err_Handler, which just exits. Segments, rows or
        ' labels already added stay in place, the remaining steps are skipped, and no message is
        ' shown.
        On Error GoTo Err_Handler
        ' When avx is False, DrawLine2 is left as it was, including any segments from an earlier
        ' call, and only the table and labels are refreshed.
        If avx = True Then
            ' The pen is a property of the whole tool, so the avs colour and width 1 apply to
            ' every segment added below.
            DrawLine2.Pen.Color = avs
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            ' With selection off, the user cannot pick a boundary segment and drag it out of
            ' place.
            DrawLine2.EnableSelect = False
            ' Clearing first means a repeated call redraws the same 34 segments instead of
            ' stacking copies on top of the old ones.
            DrawLine2.Lines.Clear()

            ' The coordinates are chart values, not pixels. LineX1/LineY1 and LineX2/LineY2 are
            ' reused as scratch for every segment. Line1 to Line3 trace a box from (45,0) up to
            ' (45,3), left to (41,3) and down to (41,0), which encloses the B label placed later
            ' at (42, 2.7).
            Dim LineX1 As Single = 45.0, LineY1 As Single = 0.0
            Dim LineX2 As Single = 45.0, LineY2 As Single = 3.0
            ' The code never calls Lines.Add, so the segment reaches DrawLine2's Lines collection
            ' through this constructor; its end points are set afterwards.
            Dim Line1 = New DrawLineItem(DrawLine2)
            Line1.StartPos = New PointDouble(LineX1, LineY1)
            Line1.EndPos = New PointDouble(LineX2, LineY2)
            ' EnableDraw False stops the tool from letting the user draw new lines with the mouse.
            ' It stays False after this first assignment, so the later assignments repeat the same
            ' setting.
            DrawLine2.EnableDraw = False

            LineX1 = 45.0 : LineY1 = 3.0
            LineX2 = 41.0 : LineY2 = 3.0
            Dim Line2 = New DrawLineItem(DrawLine2)
            Line2.StartPos = New PointDouble(LineX1, LineY1)
            Line2.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 41.0 : LineY1 = 3.0
            LineX2 = 41.0 : LineY2 = 0.0
            Dim Line3 = New DrawLineItem(DrawLine2)
            Line3.StartPos = New PointDouble(LineX1, LineY1)
            Line3.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False
            ' The pen style is switched to Dash just before Line4, the vertical from (41,3) to
            ' (41,7), and back to Solid right after it is created.
            DrawLine2.Pen.Style = DashStyle.Dash

            LineX1 = 41.0 : LineY1 = 3.0
            LineX2 = 41.0 : LineY2 = 7.0
            Dim Line4 = New DrawLineItem(DrawLine2)
            Line4.StartPos = New PointDouble(LineX1, LineY1)
            Line4.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False
            DrawLine2.Pen.Style = DashStyle.Solid

            ' Line5 and Line6 run up x = 52 to y = 5 and back left to (45,5). Together with Line1
            ' and line26 they close the area where the G label sits at (46, 4.7).
            LineX1 = 52.0 : LineY1 = 0.0
            LineX2 = 52.0 : LineY2 = 5.0
            Dim Line5 = New DrawLineItem(DrawLine2)
            Line5.StartPos = New PointDouble(LineX1, LineY1)
            Line5.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 52.0 : LineY1 = 5.0
            LineX2 = 45.0 : LineY2 = 5.0
            Dim Line6 = New DrawLineItem(DrawLine2)
            Line6.StartPos = New PointDouble(LineX1, LineY1)
            Line6.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            ' Verticals from the base at x = 57 and x = 63 rise to y = 5.9 and y = 7. With line19
            ' and line10 they bound the areas that hold L at (53,5) and M at (58,5.8).
            LineX1 = 57.0 : LineY1 = 0.0
            LineX2 = 57.0 : LineY2 = 5.9
            Dim Line7 = New DrawLineItem(DrawLine2)
            Line7.StartPos = New PointDouble(LineX1, LineY1)
            Line7.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 63.0 : LineY1 = 0.0
            LineX2 = 63.0 : LineY2 = 7.0
            Dim line8 = New DrawLineItem(DrawLine2)
            line8.StartPos = New PointDouble(LineX1, LineY1)
            line8.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            ' line9 is the upper-right diagonal from (57.6,11.7) to (65,16). Worked check: at x =
            ' 59.5 its height is 11.7 + 4.3 × 1.9 / 7.4, about 12.8, so the K label at (59.5,
            ' 11.7) sits just under it.
            LineX1 = 57.6 : LineY1 = 11.7
            LineX2 = 65.0 : LineY2 = 16.0
            Dim line9 = New DrawLineItem(DrawLine2)
            line9.StartPos = New PointDouble(LineX1, LineY1)
            line9.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 63.0 : LineY1 = 7.0
            LineX2 = 57.0 : LineY2 = 5.9
            Dim line10 = New DrawLineItem(DrawLine2)
            line10.StartPos = New PointDouble(LineX1, LineY1)
            line10.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            ' line11 and line12 form the slanted edge from (77,0) up to (69,8) and on to (63,7).
            ' At x = 71, line11 is at y = 6, so the O label at (71,8) lies above it and to the
            ' right of the x = 69 vertical, line15.
            LineX1 = 77.0 : LineY1 = 0.0
            LineX2 = 69.0 : LineY2 = 8.0
            Dim line11 = New DrawLineItem(DrawLine2)
            line11.StartPos = New PointDouble(LineX1, LineY1)
            line11.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 69.0 : LineY1 = 8.0
            LineX2 = 63.0 : LineY2 = 7.0
            Dim line12 = New DrawLineItem(DrawLine2)
            line12.StartPos = New PointDouble(LineX1, LineY1)
            line12.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            ' line13 and line14 meet at (52.5,14) in a V pointing right. One arm goes down-left to
            ' (48.4,11.5) and the other up-left to (48,16).
            LineX1 = 52.5 : LineY1 = 14.0
            LineX2 = 48.4 : LineY2 = 11.5
            Dim line13 = New DrawLineItem(DrawLine2)
            line13.StartPos = New PointDouble(LineX1, LineY1)
            line13.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 52.5 : LineY1 = 14.0
            LineX2 = 48.0 : LineY2 = 16.0
            Dim line14 = New DrawLineItem(DrawLine2)
            line14.StartPos = New PointDouble(LineX1, LineY1)
            line14.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 69.0 : LineY1 = 16.0
            LineX2 = 69.0 : LineY2 = 8.0
            Dim line15 = New DrawLineItem(DrawLine2)
            line15.StartPos = New PointDouble(LineX1, LineY1)
            line15.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 57.0 : LineY1 = 5.9
            LineX2 = 63.0 : LineY2 = 7.0
            Dim line16 = New DrawLineItem(DrawLine2)
            line16.StartPos = New PointDouble(LineX1, LineY1)
            line16.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 45.0 : LineY1 = 5.0
            LineX2 = 52.0 : LineY2 = 5.0
            Dim line17 = New DrawLineItem(DrawLine2)
            line17.StartPos = New PointDouble(LineX1, LineY1)
            line17.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 52.0 : LineY1 = 5.0
            LineX2 = 49.4 : LineY2 = 7.3
            Dim line18 = New DrawLineItem(DrawLine2)
            line18.StartPos = New PointDouble(LineX1, LineY1)
            line18.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 52.0 : LineY1 = 5.0
            LineX2 = 57.0 : LineY2 = 5.9
            Dim line19 = New DrawLineItem(DrawLine2)
            line19.StartPos = New PointDouble(LineX1, LineY1)
            line19.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 57.0 : LineY1 = 5.9
            LineX2 = 53.0 : LineY2 = 9.3
            Dim line20 = New DrawLineItem(DrawLine2)
            line20.StartPos = New PointDouble(LineX1, LineY1)
            line20.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 53.0 : LineY1 = 9.3
            LineX2 = 49.4 : LineY2 = 7.3
            Dim line21 = New DrawLineItem(DrawLine2)
            line21.StartPos = New PointDouble(LineX1, LineY1)
            line21.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 57.0 : LineY1 = 5.9
            LineX2 = 63.0 : LineY2 = 7.0
            Dim line22 = New DrawLineItem(DrawLine2)
            line22.StartPos = New PointDouble(LineX1, LineY1)
            line22.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            ' line23 and line24, with line20 and line22, close the quadrilateral (57,5.9), (63,7),
            ' (57.6,11.7), (53,9.3), which holds J at (54.3, 9.6).
            LineX1 = 63.0 : LineY1 = 7.0
            LineX2 = 57.6 : LineY2 = 11.7
            Dim line23 = New DrawLineItem(DrawLine2)
            line23.StartPos = New PointDouble(LineX1, LineY1)
            line23.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 57.6 : LineY1 = 11.7
            LineX2 = 53.0 : LineY2 = 9.3
            Dim line24 = New DrawLineItem(DrawLine2)
            line24.StartPos = New PointDouble(LineX1, LineY1)
            line24.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            ' line25 to line28 run from (41,3) to (45,3), up to (45,5), out to (49.4,7.3) and back
            ' to (45,9.4). With the dashed-bracketed Line4 and line29 this closes the area of the
            ' C label at (42, 6.9).
            LineX1 = 41.0 : LineY1 = 3.0
            LineX2 = 45.0 : LineY2 = 3.0
            Dim line25 = New DrawLineItem(DrawLine2)
            line25.StartPos = New PointDouble(LineX1, LineY1)
            line25.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 45.0 : LineY1 = 3.0
            LineX2 = 45.0 : LineY2 = 5.0
            Dim line26 = New DrawLineItem(DrawLine2)
            line26.StartPos = New PointDouble(LineX1, LineY1)
            line26.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 45.0 : LineY1 = 5.0
            LineX2 = 49.4 : LineY2 = 7.3
            Dim line27 = New DrawLineItem(DrawLine2)
            line27.StartPos = New PointDouble(LineX1, LineY1)
            line27.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 49.4 : LineY1 = 7.3
            LineX2 = 45.0 : LineY2 = 9.4
            Dim line28 = New DrawLineItem(DrawLine2)
            line28.StartPos = New PointDouble(LineX1, LineY1)
            line28.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            ' As with Line4, Dash is set just before line29, which runs from (45,9.4) to (41,7),
            ' and Solid is restored right after it.
            DrawLine2.Pen.Style = DashStyle.Dash
            LineX1 = 45.0 : LineY1 = 9.4
            LineX2 = 41.0 : LineY2 = 7.0
            Dim line29 = New DrawLineItem(DrawLine2)
            line29.StartPos = New PointDouble(LineX1, LineY1)
            line29.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False
            DrawLine2.Pen.Style = DashStyle.Solid

            ' line30 to line32 close the quadrilateral (49.4,7.3), (53,9.3), (48.4,11.5), (45,9.4)
            ' together with line28. At y = 9.8 it spans x ≈ 45.6 to 52.0, which holds D at (46.2,
            ' 9.8).
            LineX1 = 49.4 : LineY1 = 7.3
            LineX2 = 53.0 : LineY2 = 9.3
            Dim line30 = New DrawLineItem(DrawLine2)
            line30.StartPos = New PointDouble(LineX1, LineY1)
            line30.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 53.0 : LineY1 = 9.3
            LineX2 = 48.4 : LineY2 = 11.5
            Dim line31 = New DrawLineItem(DrawLine2)
            line31.StartPos = New PointDouble(LineX1, LineY1)
            line31.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 48.4 : LineY1 = 11.5
            LineX2 = 45.0 : LineY2 = 9.4
            Dim line32 = New DrawLineItem(DrawLine2)
            line32.StartPos = New PointDouble(LineX1, LineY1)
            line32.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            ' line33 and line34 complete the quadrilateral (53,9.3), (57.6,11.7), (52.5,14),
            ' (48.4,11.5). Under E at x = 49.8, line31 lies at y ≈ 10.8, so E at y = 11.8 lies
            ' inside.
            LineX1 = 53.0 : LineY1 = 9.3
            LineX2 = 57.6 : LineY2 = 11.7
            Dim line33 = New DrawLineItem(DrawLine2)
            line33.StartPos = New PointDouble(LineX1, LineY1)
            line33.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

            LineX1 = 57.6 : LineY1 = 11.7
            LineX2 = 52.5 : LineY2 = 14.0
            Dim line34 = New DrawLineItem(DrawLine2)
            line34.StartPos = New PointDouble(LineX1, LineY1)
            line34.EndPos = New PointDouble(LineX2, LineY2)
            DrawLine2.EnableDraw = False

        End If

        ' The row count is set before any write so that Rows(16) exists. Only rows 0 to 16 and
        ' columns 0 and 1 are filled below; the third column and rows 17 to 44 keep whatever they
        ' already hold.
        DataGridView2.RowCount = 45
        DataGridView2.ColumnCount = 3

        ' Each cell is written by making it the current cell and then setting CurrentCell.Value.
        ' The selection therefore moves with every write and ends on row 16, column 1.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Foidite"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Picrobasalt"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Basanite (Olivine > 10%)"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        ' Letter C. appears on two rows because one field carries two names told apart by olivine
        ' content; K. does the same for quartz. That is why 15 letters fill 17 rows.
        DataGridView2.CurrentCell.Value = "C."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Tephrite (Olivine < 10%)"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Phonotephrite"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Tephriphonolite"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Phonolite"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Basalt"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0)
        DataGridView2.CurrentCell.Value = "H."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1)
        DataGridView2.CurrentCell.Value = "Trachybasalt"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(0)
        DataGridView2.CurrentCell.Value = "I."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(1)
        DataGridView2.CurrentCell.Value = "Basaltic Trachyandesite"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(0)
        DataGridView2.CurrentCell.Value = "J."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(1)
        DataGridView2.CurrentCell.Value = "Trachyandesite"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(0)
        DataGridView2.CurrentCell.Value = "K."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(1)
        DataGridView2.CurrentCell.Value = "Trachyte (Quartz < 20%)"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(0)
        DataGridView2.CurrentCell.Value = "K."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(1)
        DataGridView2.CurrentCell.Value = "Trachydacite (Quartz > 20%)"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(0)
        DataGridView2.CurrentCell.Value = "L."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(1)
        DataGridView2.CurrentCell.Value = "Basaltic Andesite"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(14).Cells(0)
        DataGridView2.CurrentCell.Value = "M."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(14).Cells(1)
        DataGridView2.CurrentCell.Value = "Andesite"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(15).Cells(0)
        DataGridView2.CurrentCell.Value = "N."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(15).Cells(1)
        DataGridView2.CurrentCell.Value = "Dacite"
        '* Next spreadsheet cell.

        DataGridView2.CurrentCell = DataGridView2.Rows(16).Cells(0)
        DataGridView2.CurrentCell.Value = "O."
        '* Next spreadsheet cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(16).Cells(1)
        DataGridView2.CurrentCell.Value = "Rhyolite"

        '''-----------Labels-----------------
        If avu = True Then

            ' uk is set before any label is placed, so it already reads 16 if an error stops the
            ' label stage partway.
            uk = 16
            ' X and Y are pixel buffers that live only for this call and are indexed the same way
            ' as ppx/ppy; element 0 and element 3 are never used.
            Dim X(16), Y(16) As Single
            ' A10 and B10 start as the label anchor in chart values, here (37, 11) for A. The
            ' conversion calls overwrite them in place with pixel results.
            Dim A10 As Single = 37 'Xpos
            Dim B10 As Single = 11 'Ypos
            ' The X call runs while B10 still holds its chart value; the Y call then receives A10
            ' already converted as its first argument. Swapping the two calls changes what each
            ' one receives.
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(1) = A10
            Y(1) = B10
            ' XScreenToValue maps the pixel back into Points1's axis units, so ppx(1)/ppy(1) hold
            ' the anchor as Points1 currently scales it rather than the literal 37 and 11.
            ppx(1) = Points1.XScreenToValue(X(1))
            ppy(1) = Points1.YScreenToValue(Y(1))
            Dim tmp1 As String = "A."
            ' InitClassLabel receives the slot number, the pixel position and the letter text. The
            ' slot passed here matches the index used for X, Y, ppx and ppy.
            InitClassLabel(1, A10, B10, tmp1)

            ' Slots do not follow letter order. A and B use 1 and 2, C uses 4, D 8, E 9, F 5, G 7,
            ' H 10, I 11 and J 6, then K to O use 12 to 16, so slot 3 is never written.
            A10 = 42 'Xpos
            B10 = 2.7 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(2) = A10
            Y(2) = B10
            ppx(2) = Points1.XScreenToValue(X(2))
            ppy(2) = Points1.YScreenToValue(Y(2))
            tmp1 = "B."
            InitClassLabel(2, A10, B10, tmp1)

            A10 = 42 'Xpos
            B10 = 6.9 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(4) = A10
            Y(4) = B10
            ppx(4) = Points1.XScreenToValue(X(4))
            ppy(4) = Points1.YScreenToValue(Y(4))
            tmp1 = "C."
            InitClassLabel(4, A10, B10, tmp1)

            A10 = 46.2 'Xpos
            B10 = 9.8 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(8) = A10
            Y(8) = B10
            ppx(8) = Points1.XScreenToValue(X(8))
            ppy(8) = Points1.YScreenToValue(Y(8))
            tmp1 = "D."
            InitClassLabel(8, A10, B10, tmp1)

            A10 = 49.8 'Xpos
            B10 = 11.8 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(9) = A10
            Y(9) = B10
            ppx(9) = Points1.XScreenToValue(X(9))
            ppy(9) = Points1.YScreenToValue(Y(9))
            tmp1 = "E."
            InitClassLabel(9, A10, B10, tmp1)

            ' F at (55,15) lies right of the V that ends at (52.5,14). At y = 15 line9 is at x ≈
            ' 63.3, so F also lies left of line9.
            A10 = 55 'Xpos
            B10 = 15 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(5) = A10
            Y(5) = B10
            ppx(5) = Points1.XScreenToValue(X(5))
            ppy(5) = Points1.YScreenToValue(Y(5))
            tmp1 = "F."
            InitClassLabel(5, A10, B10, tmp1)

            A10 = 46 'Xpos
            B10 = 4.7 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(7) = A10
            Y(7) = B10
            ppx(7) = Points1.XScreenToValue(X(7))
            ppy(7) = Points1.YScreenToValue(Y(7))
            tmp1 = "G."
            InitClassLabel(7, A10, B10, tmp1)

            ' H at (47,5.8) sits right of line27, which at y = 5.8 is at x ≈ 46.5, and left of
            ' line18.
            A10 = 47 'Xpos
            B10 = 5.8 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(10) = A10
            Y(10) = B10
            ppx(10) = Points1.XScreenToValue(X(10))
            ppy(10) = Points1.YScreenToValue(Y(10))
            tmp1 = "H."
            InitClassLabel(10, A10, B10, tmp1)

            A10 = 50.7 'Xpos
            B10 = 7.7 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(11) = A10
            Y(11) = B10
            ppx(11) = Points1.XScreenToValue(X(11))
            ppy(11) = Points1.YScreenToValue(Y(11))
            tmp1 = "I."
            InitClassLabel(11, A10, B10, tmp1)

            A10 = 54.3 'Xpos
            B10 = 9.6 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(6) = A10
            Y(6) = B10
            ppx(6) = Points1.XScreenToValue(X(6))
            ppy(6) = Points1.YScreenToValue(Y(6))
            tmp1 = "J."
            InitClassLabel(6, A10, B10, tmp1)

            A10 = 59.5 'Xpos
            B10 = 11.7 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(12) = A10
            Y(12) = B10
            ppx(12) = Points1.XScreenToValue(X(12))
            ppy(12) = Points1.YScreenToValue(Y(12))
            tmp1 = "K."
            InitClassLabel(12, A10, B10, tmp1)


            ' L at (53,5) sits just under line19, whose height at x = 53 is 5 + 0.9 × 1 / 5 =
            ' 5.18.
            A10 = 53 'Xpos
            B10 = 5 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(13) = A10
            Y(13) = B10
            ppx(13) = Points1.XScreenToValue(X(13))
            ppy(13) = Points1.YScreenToValue(Y(13))
            tmp1 = "L."
            InitClassLabel(13, A10, B10, tmp1)


            A10 = 58 'Xpos
            B10 = 5.8 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(14) = A10
            Y(14) = B10
            ppx(14) = Points1.XScreenToValue(X(14))
            ppy(14) = Points1.YScreenToValue(Y(14))
            tmp1 = "M."
            InitClassLabel(14, A10, B10, tmp1)

            ' N at (64,6.8) lies under line12, which at x = 64 is at about 7.17.
            A10 = 64 'Xpos
            B10 = 6.8 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(15) = A10
            Y(15) = B10
            ppx(15) = Points1.XScreenToValue(X(15))
            ppy(15) = Points1.YScreenToValue(Y(15))
            tmp1 = "N."
            InitClassLabel(15, A10, B10, tmp1)

            A10 = 71 'Xpos
            B10 = 8 'Ypos
            ConvXtoPix2(A10, B10, A10)
            ConvYtoPix2(A10, B10, B10)
            X(16) = A10
            Y(16) = B10
            ppx(16) = Points1.XScreenToValue(X(16))
            ppy(16) = Points1.YScreenToValue(Y(16))
            tmp1 = "O."
            InitClassLabel(16, A10, B10, tmp1)
        End If
' Both normal fall-through and any runtime error reach this label, and in either case the method
' simply returns.
Err_Handler:
        Exit Sub

    End Sub

End Class
