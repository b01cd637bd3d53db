' Builds the volcanic classification display on the form: it draws the field boundary lines on
' TChart1, fills DataGridView2 with field letters and rock names, and can place letter labels
' inside each field. QAPFVolcanic works in a fixed order: upper boundaries, upper names in rows 0
' to 10, upper labels, lower boundaries, lower names in rows 11 to 24, then lower labels. The MHD
' flag controls line drawing and DisplayFields1 controls labels, while the table is filled
' whatever either flag holds. Boundary points are in chart data units, with the upper half at
' positive y and the lower half at negative y. Each label position is converted to pixels by
' ConvXtoPix2 and ConvYtoPix2, stored in fx2/fy2 and xg2/yg2 under the label's index, and then
' passed to InitClassLabel.
Option Strict Off
Option Explicit On
Imports Steema.TeeChart
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Drawing
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Partial Public Class QAPFGraph1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reads MHD, DisplayFields1 and ftheme; writes fx2, fy2, xg2 and yg2 entries 1 to 21; and
    ''' creates class labels 1 to 21 through InitClassLabel, using the same index for the label and
    ''' for its array slot.
    ''' </summary>
    Public Sub QAPFVolcanic()
        ' An error at any later step (a conversion, a grid write, or reading m_ClassLabel(1))
        ' jumps to ErrorCond, which only resets the cursor. Every step after the failing one is
        ' skipped, so the chart and the table can be left partly built.
        On Error GoTo ErrorCond

        ' CurX, CurY and CurZ are reused as the widths of horizontal boundary lines in data units.
        ' A point a fraction f of the way along such a line is found as left end + width * f.
        Dim CurX As Single
        Dim CurY As Single
        Dim CurZ As Single
        ' These are scratch coordinates, overwritten before each line or label. In the line blocks
        ' xRight is the start x and xLeft the end x. In the label blocks xLeft and yTop switch
        ' from data units to pixels partway through.
        Dim xLeft As Single
        Dim xRight As Single
        Dim yTop As Single
        Dim yBot As Single
        Dim Label2 As String

        ' Upper-half boundaries. The tool is activated, made non-selectable and emptied first, so
        ' a repeat call replaces all earlier lines (upper and lower) instead of stacking new ones
        ' on them.
        If MHD = True Then
            DrawLine2.Pen.Color = ftheme
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            DrawLine2.Lines.Clear()

            ' CurX = 40 and CurY = 80 are the widths of the y = 60 line (30 to 70) and the y = 20
            ' line (10 to 90) drawn below. CurZ is not read in this block.
            CurX = 40
            CurY = 80
            CurZ = 95
            ' There are four horizontal boundaries, each centred on x = 50: 45 to 55 at y = 90, 30
            ' to 70 at y = 60, 10 to 90 at y = 20, and 2.5 to 97.5 at y = 5.
            xRight = 45
            yTop = 90
            xLeft = 55
            yBot = 90
            Dim QAPFLine2 As Object
            ' Each line is a new DrawLineItem built on DrawLine2. Only its two ends are set here.
            QAPFLine2 = New DrawLineItem(DrawLine2)
            QAPFLine2.StartPos = New PointDouble(xRight, yTop)
            QAPFLine2.EndPos = New PointDouble(xLeft, yBot)
            ' With EnableDraw off, mouse drags on the chart do not add lines to this tool, so only
            ' the lines built in code appear.
            DrawLine2.EnableDraw = False

            xRight = 30
            yTop = 60
            xLeft = 70
            yBot = 60
            Dim QAPFLine3 As Object
            QAPFLine3 = New DrawLineItem(DrawLine2)
            QAPFLine3.StartPos = New PointDouble(xRight, yTop)
            QAPFLine3.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            xRight = 10
            yTop = 20
            xLeft = 90
            yBot = 20
            Dim QAPFLine4 As Object
            QAPFLine4 = New DrawLineItem(DrawLine2)
            QAPFLine4.StartPos = New PointDouble(xRight, yTop)
            QAPFLine4.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            xRight = 2.5
            yTop = 5
            xLeft = 97.5
            yBot = 5
            Dim QAPFLine5 As Object
            QAPFLine5 = New DrawLineItem(DrawLine2)
            QAPFLine5.StartPos = New PointDouble(xRight, yTop)
            QAPFLine5.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            ' Sloping boundaries run from the base y = 0 to a fraction of a horizontal line.
            ' Example: 40 * 0.1 + 30 = 34, which is 10% along the 30 to 70 line, so this line runs
            ' from (10, 0) to (34, 60).
            CurX = 40
            CurY = 80
            xRight = 10
            yTop = 0
            xLeft = CurX * 0.1 + 30
            yBot = 60
            Dim QAPFLine6 As Object
            QAPFLine6 = New DrawLineItem(DrawLine2)
            QAPFLine6.StartPos = New PointDouble(xRight, yTop)
            QAPFLine6.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            ' 80 * 0.35 + 10 = 38, which is 35% along the 10 to 90 line at y = 20, giving a line
            ' from (35, 0) to (38, 20).
            xRight = 35
            yTop = 0
            xLeft = CurY * 0.35 + 10
            yBot = 20
            Dim QAPFLine7 As Object
            QAPFLine7 = New DrawLineItem(DrawLine2)
            QAPFLine7.StartPos = New PointDouble(xRight, yTop)
            QAPFLine7.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            ' 40 * 0.65 + 30 = 56, so this line runs from (65, 0) to (56, 60).
            xRight = 65
            yTop = 0
            xLeft = CurX * 0.65 + 30
            yBot = 60
            Dim QAPFLine8 As Object
            QAPFLine8 = New DrawLineItem(DrawLine2)
            QAPFLine8.StartPos = New PointDouble(xRight, yTop)
            QAPFLine8.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False
            ' Dash is set on DrawLine2's own pen, not on a line item. The lower-half block later
            ' sets Solid on this same pen before adding its lines.
            DrawLine2.Pen.Style = System.Drawing.Drawing2D.DashStyle.Dash

            ' Both ends use the same 90% fraction on two different horizontal lines: (80 * 0.9 +
            ' 10, 20) = (82, 20) to (40 * 0.9 + 30, 60) = (66, 60).
            xRight = CurY * 0.9 + 10
            yTop = 20
            xLeft = CurX * 0.9 + 30
            yBot = 60
            Dim QAPFLine9 As Object
            QAPFLine9 = New DrawLineItem(DrawLine2)
            QAPFLine9.StartPos = New PointDouble(xRight, yTop)
            QAPFLine9.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            ' Both ends use 35%: (80 * 0.35 + 10, 20) = (38, 20) to (40 * 0.35 + 30, 60) = (44,
            ' 60).
            xRight = CurY * 0.35 + 10
            yTop = 20
            xLeft = CurX * 0.35 + 30
            yBot = 60
            Dim QAPFLine10 As Object
            QAPFLine10 = New DrawLineItem(DrawLine2)
            QAPFLine10.StartPos = New PointDouble(xRight, yTop)
            QAPFLine10.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

        End If

        '*** Initialize FoidTable
        DataGridView2.RowCount = 45
        ' The 45 rows leave room beyond the 25 rows filled in this method (0 to 24). Column 0 gets
        ' the field letter and column 1 the rock name; column 2 is not written here.
        DataGridView2.ColumnCount = 3
        ' Each cell is written by first making it CurrentCell and then setting CurrentCell.Value.
        ' The selection therefore steps through the grid and finishes on row 24, column 1. A cell
        ' that cannot become current raises an error and sends control to ErrorCond.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Alkali Feldspar Rhyolite"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Rhyolite"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Dacite"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Alkali Feldspar Trachyte"
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Trachyte"
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Latite"
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        ' One letter can fill two rows that name alternative rocks for the same field (G. here,
        ' and later D2., G2. and H2.). Column 0 is therefore not a unique key.
        DataGridView2.CurrentCell.Value = "Basalt (M = 35-90 or SiO2 < 52%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Andesite (M = 0-35% 0r SiO2 > 52%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0)
        DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1)
        DataGridView2.CurrentCell.Value = "Alkali Feldspar Trachyte"
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(0)
        DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(1)
        DataGridView2.CurrentCell.Value = "Trachyte"
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(0)
        DataGridView2.CurrentCell.Value = "J."
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(1)
        DataGridView2.CurrentCell.Value = "Latite"

        ' Upper labels, indexes 1 to 10. Each sits one unit from a horizontal boundary and
        ' slightly past that line's ends, so a fraction of the width lands inside the field.
        If DisplayFields1 = True Then

            NTicks = 21
            ' CurX = 41 with a left end of 29.5 spans 29.5 to 70.5 at y = 59, just below the 30 to
            ' 70 line. Label A is placed at 41 * 0.03 + 29.5 = 30.73.
            CurX = 41
            xLeft = CurX * 0.03 + 29.5
            yTop = 59
            ' xLeft is passed as both the x input and the output, so after this call it holds a
            ' pixel value. ConvYtoPix2 then receives that pixel x together with yTop, which is
            ' still in data units.
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            ' fx2 and fy2 keep the pixel position under the label's index, and InitClassLabel is
            ' then given the same index and position.
            fx2(1) = xLeft
            fy2(1) = yTop
            ' xg2 and yg2 keep the label position in axis units, next to its screen position in
            ' fx2 and fy2.
            xg2(1) = TChart1.Series(0).XScreenToValue(fx2(1))
            yg2(1) = TChart1.Series(0).YScreenToValue(fy2(1))
            Label2 = "A."
            ' InitClassLabel receives the index, the pixel position and the text. Index 1 must be
            ' created before the lower labels run, because they read m_ClassLabel(1).
            InitClassLabel(1, xLeft, yTop, Label2)

            xLeft = CurX * 0.14 + 29.5
            yTop = 59
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            fx2(2) = xLeft
            fy2(2) = yTop
            xg2(2) = TChart1.Series(0).XScreenToValue(fx2(2))
            yg2(2) = TChart1.Series(0).YScreenToValue(fy2(2))
            Label2 = "B."
            InitClassLabel(2, xLeft, yTop, Label2)

            xLeft = CurX * 0.72 + 29.5
            yTop = 59
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            fx2(3) = xLeft
            fy2(3) = yTop
            xg2(3) = TChart1.Series(0).XScreenToValue(fx2(3))
            yg2(3) = TChart1.Series(0).YScreenToValue(fy2(3))
            Label2 = "C."
            InitClassLabel(3, xLeft, yTop, Label2)

            ' Width 81 from 9.5 spans 9.5 to 90.5 at y = 19, one unit below the y = 20 line. Label
            ' D is placed at 81 * 0.04 + 9.5 = 12.74.
            CurX = 81
            xLeft = CurX * 0.04 + 9.5
            yTop = 19
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            fx2(4) = xLeft
            fy2(4) = yTop
            xg2(4) = TChart1.Series(0).XScreenToValue(fx2(4))
            yg2(4) = TChart1.Series(0).YScreenToValue(fy2(4))
            Label2 = "D."
            InitClassLabel(4, xLeft, yTop, Label2)

            xLeft = CurX * 0.14 + 9.5
            yTop = 19
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            fx2(5) = xLeft
            fy2(5) = yTop
            xg2(5) = TChart1.Series(0).XScreenToValue(fx2(5))
            yg2(5) = TChart1.Series(0).YScreenToValue(fy2(5))
            Label2 = "E."
            InitClassLabel(5, xLeft, yTop, Label2)

            xLeft = CurX * 0.39 + 9.5
            yTop = 19
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            fx2(6) = xLeft
            fy2(6) = yTop
            xg2(6) = TChart1.Series(0).XScreenToValue(fx2(6))
            yg2(6) = TChart1.Series(0).YScreenToValue(fy2(6))
            Label2 = "F"
            InitClassLabel(6, xLeft, yTop, Label2)

            xLeft = CurX * 0.69 + 9.5
            yTop = 19
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            fx2(7) = xLeft
            fy2(7) = yTop
            xg2(7) = TChart1.Series(0).XScreenToValue(fx2(7))
            yg2(7) = TChart1.Series(0).YScreenToValue(fy2(7))
            Label2 = "G."
            InitClassLabel(7, xLeft, yTop, Label2)

            ' Width 96 from 2 spans 2 to 98 at y = 6, one unit above the y = 5 line. Label H is
            ' placed at 96 * 0.04 + 2 = 5.84.
            CurX = 96
            xLeft = CurX * 0.04 + 2
            yTop = 6
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            fx2(8) = xLeft
            fy2(8) = yTop
            xg2(8) = TChart1.Series(0).XScreenToValue(fx2(8))
            yg2(8) = TChart1.Series(0).YScreenToValue(fy2(8))
            Label2 = "H."
            InitClassLabel(8, xLeft, yTop, Label2)

            xLeft = CurX * 0.14 + 2
            yTop = 6
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            fx2(9) = xLeft
            fy2(9) = yTop
            xg2(9) = TChart1.Series(0).XScreenToValue(fx2(9))
            yg2(9) = TChart1.Series(0).YScreenToValue(fy2(9))
            Label2 = "I."
            InitClassLabel(9, xLeft, yTop, Label2)

            xLeft = CurX * 0.39 + 2
            yTop = 6
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            fx2(10) = xLeft
            fy2(10) = yTop
            xg2(10) = TChart1.Series(0).XScreenToValue(fx2(10))
            yg2(10) = TChart1.Series(0).YScreenToValue(fy2(10))
            Label2 = "J."
            InitClassLabel(10, xLeft, yTop, Label2)

        End If

        '*** Draw Foid Lines if requested
        Dim DrawLine3 As Object
        ' Lower-half boundaries at negative y. No Clear is done here, so these lines join the
        ' upper lines in DrawLine2, and the pen colour and width are set again to the same values.
        If MHD = True Then
            DrawLine2.Pen.Color = ftheme
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            DrawLine2.Pen.Style = System.Drawing.Drawing2D.DashStyle.Solid

            ' CurY = 90 is the width of the y = -10 line (5 to 95), CurX = 40 the width of the y =
            ' -60 line (30 to 70), and CurZ = 10 the width of the y = -90 line (45 to 55).
            CurX = 40
            CurY = 90
            CurZ = 10
            yTop = 90
            xRight = 5
            xLeft = CurY * 1 + 5
            yTop = -10
            yBot = -10
            ' One variable, DrawLine3, is reused for every lower line. It only sets the new item's
            ' two ends before the next New.
            DrawLine3 = New DrawLineItem(DrawLine2)
            DrawLine3.StartPos = New PointDouble(xRight, yTop)
            DrawLine3.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            xRight = 30
            xLeft = CurX * 1 + 30
            yTop = -60
            yBot = -60
            DrawLine3 = New DrawLineItem(DrawLine2)
            DrawLine3.StartPos = New PointDouble(xRight, yTop)
            DrawLine3.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            ' A 90% fraction on both lines: (90 * 0.9 + 5, -10) = (86, -10) to (40 * 0.9 + 30,
            ' -60) = (66, -60).
            xRight = CurY * 0.9 + 5
            xLeft = CurX * 0.9 + 30
            yTop = -10
            yBot = -60
            DrawLine3 = New DrawLineItem(DrawLine2)
            DrawLine3.StartPos = New PointDouble(xRight, yTop)
            DrawLine3.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            xRight = 10
            ' The same fraction as the upper (10, 0) to (34, 60) line, reflected to the lower
            ' half: (10, 0) to (34, -60).
            xLeft = CurX * 0.1 + 30
            yTop = 0
            yBot = -60
            DrawLine3 = New DrawLineItem(DrawLine2)
            DrawLine3.StartPos = New PointDouble(xRight, yTop)
            DrawLine3.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            xRight = 35
            ' 90 * 0.35 + 5 = 36.5, giving a short segment from (35, 0) to (36.5, -10).
            xLeft = CurY * 0.35 + 5
            yTop = 0
            yBot = -10
            DrawLine3 = New DrawLineItem(DrawLine2)
            DrawLine3.StartPos = New PointDouble(xRight, yTop)
            DrawLine3.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            xRight = 65
            ' 90 * 0.65 + 5 = 63.5, giving a segment from (65, 0) to (63.5, -10).
            xLeft = CurY * 0.65 + 5
            yTop = 0
            yBot = -10
            DrawLine3 = New DrawLineItem(DrawLine2)
            DrawLine3.StartPos = New PointDouble(xRight, yTop)
            DrawLine3.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            xRight = 90
            xLeft = CurY * 0.9 + 5
            yTop = 0
            yBot = -10
            DrawLine2.EnableDraw = False

            ' A vertical line at x = 50 from the y = -10 line down to the y = -90 line.
            xRight = 50
            xLeft = 50
            yTop = -10
            yBot = -90
            DrawLine3 = New DrawLineItem(DrawLine2)
            DrawLine3.StartPos = New PointDouble(xRight, yTop)
            DrawLine3.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            xRight = 35
            xLeft = CurY * 0.35 + 5
            yTop = 0
            yBot = -10
            DrawLine3 = New DrawLineItem(DrawLine2)
            DrawLine3.StartPos = New PointDouble(xRight, yTop)
            DrawLine3.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            xRight = 90
            ' 40 * 0.9 + 30 = 66, so this line runs from (90, 0) to (66, -60).
            xLeft = CurX * 0.9 + 30
            yTop = 0
            yBot = -60
            DrawLine3 = New DrawLineItem(DrawLine2)
            DrawLine3.StartPos = New PointDouble(xRight, yTop)
            DrawLine3.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

            ' CurZ * 0.0 + 45 = 45 and CurZ * 1 + 45 = 55, giving a horizontal line from 45 to 55
            ' at y = -90.
            xRight = CurZ * 0.0 + 45
            xLeft = CurZ * 1 + 45
            yTop = -90
            yBot = -90
            DrawLine3 = New DrawLineItem(DrawLine2)
            DrawLine3.StartPos = New PointDouble(xRight, yTop)
            DrawLine3.EndPos = New PointDouble(xLeft, yBot)
            DrawLine2.EnableDraw = False

        End If

        '*** Initialize FoidTable
        DataGridView2.ColumnCount = 3
        ' Lower names continue in rows 11 to 24, directly after the upper rows 0 to 10. This
        ' depends on RowCount staying at least 25.
        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(0)
        DataGridView2.CurrentCell.Value = "A2."
        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Alkali Feldspar Trachyte"
        DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(0)
        DataGridView2.CurrentCell.Value = "B2."
        DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Trachyte"
        DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(0)
        DataGridView2.CurrentCell.Value = "C2."
        DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Latite"
        DataGridView2.CurrentCell = DataGridView2.Rows(14).Cells(0)
        DataGridView2.CurrentCell.Value = "D2."
        DataGridView2.CurrentCell = DataGridView2.Rows(14).Cells(1)
        DataGridView2.CurrentCell.Value = "Basalt (M = 35-90% or SiO2 < 52%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(15).Cells(0)
        DataGridView2.CurrentCell.Value = "D2."
        DataGridView2.CurrentCell = DataGridView2.Rows(15).Cells(1)
        DataGridView2.CurrentCell.Value = "Andesite (M = 0-35% or SiO2 > 52%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(16).Cells(0)
        DataGridView2.CurrentCell.Value = "E2."
        DataGridView2.CurrentCell = DataGridView2.Rows(16).Cells(1)
        DataGridView2.CurrentCell.Value = "Phonolite"
        DataGridView2.CurrentCell = DataGridView2.Rows(17).Cells(0)
        DataGridView2.CurrentCell.Value = "F2."
        DataGridView2.CurrentCell = DataGridView2.Rows(17).Cells(1)
        DataGridView2.CurrentCell.Value = "Tephritic Phonolite"
        DataGridView2.CurrentCell = DataGridView2.Rows(18).Cells(0)
        DataGridView2.CurrentCell.Value = "G2."
        DataGridView2.CurrentCell = DataGridView2.Rows(18).Cells(1)
        ' G2. and H2. each take two rows, split by olivine content above or below 10%.
        DataGridView2.CurrentCell.Value = "Phonolitic Basanite (Olivine > 10%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(19).Cells(0)
        DataGridView2.CurrentCell.Value = "G2."
        DataGridView2.CurrentCell = DataGridView2.Rows(19).Cells(1)
        DataGridView2.CurrentCell.Value = "Phonolitic Tephrite (Olivine < 10%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(20).Cells(0)
        DataGridView2.CurrentCell.Value = "H2."
        DataGridView2.CurrentCell = DataGridView2.Rows(20).Cells(1)
        DataGridView2.CurrentCell.Value = "Basanite (Olivine > 10%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(21).Cells(0)
        DataGridView2.CurrentCell.Value = "H2."
        DataGridView2.CurrentCell = DataGridView2.Rows(21).Cells(1)
        DataGridView2.CurrentCell.Value = "Tephrite (Olivine < 10%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(22).Cells(0)
        DataGridView2.CurrentCell.Value = "I2."
        DataGridView2.CurrentCell = DataGridView2.Rows(22).Cells(1)
        DataGridView2.CurrentCell.Value = "Phonolitic Foidite"
        DataGridView2.CurrentCell = DataGridView2.Rows(23).Cells(0)
        DataGridView2.CurrentCell.Value = "J2."
        DataGridView2.CurrentCell = DataGridView2.Rows(23).Cells(1)
        DataGridView2.CurrentCell.Value = "Tephritic Foidite"
        DataGridView2.CurrentCell = DataGridView2.Rows(24).Cells(0)
        DataGridView2.CurrentCell.Value = "K2."
        DataGridView2.CurrentCell = DataGridView2.Rows(24).Cells(1)
        DataGridView2.CurrentCell.Value = "Foidite"

        '*** Draw Foid Labels if requested
        If DisplayFields1 = True Then
            ' Width 97 from 1.5 spans 1.5 to 98.5 at y = -4, between the base and the y = -10
            ' line. Label A2 is placed at 97 * 0.04 + 1.5 = 5.38.
            CurX = 97
            xLeft = CurX * 0.04 + 1.5
            yTop = -4
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            ' Lower-triangle labels are raised by half the height of label 1. This needs
            ' m_ClassLabel(1) to exist, which the upper-label block creates under the same DisplayFields1
            ' condition.
            yTop = yTop - m_ClassLabel(1).Bounds.Height / 2
            fx2(11) = xLeft
            fy2(11) = yTop
            ' The lower labels take their axis-unit copies from Points1, not from
            ' TChart1.Series(0) as the upper labels do.
            xg2(11) = Points1.XScreenToValue(fx2(11))
            yg2(11) = Points1.YScreenToValue(fy2(11))
            Label2 = "A2."
            InitClassLabel(11, xLeft, yTop, Label2)

            CurX = 97
            xLeft = CurX * 0.14 + 1.5
            yTop = -4
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            yTop = yTop - m_ClassLabel(1).Bounds.Height / 2
            fx2(12) = xLeft
            fy2(12) = yTop
            xg2(12) = Points1.XScreenToValue(fx2(12))
            yg2(12) = Points1.YScreenToValue(fy2(12))
            Label2 = "B2."
            InitClassLabel(12, xLeft, yTop, Label2)

            CurX = 97
            xLeft = CurX * 0.39 + 1.5
            yTop = -4
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            yTop = yTop - m_ClassLabel(1).Bounds.Height / 2
            fx2(13) = xLeft
            fy2(13) = yTop
            xg2(13) = Points1.XScreenToValue(fx2(13))
            yg2(13) = Points1.YScreenToValue(fy2(13))
            Label2 = "C2."
            InitClassLabel(13, xLeft, yTop, Label2)

            xLeft = CurX * 0.69 + 1.5
            yTop = -4
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            yTop = yTop - m_ClassLabel(1).Bounds.Height / 2
            fx2(14) = xLeft
            fy2(14) = yTop
            xg2(14) = Points1.XScreenToValue(fx2(14))
            yg2(14) = Points1.YScreenToValue(fy2(14))
            Label2 = "D2."
            InitClassLabel(14, xLeft, yTop, Label2)

            ' Width 87 from 6.5 spans 6.5 to 93.5 at y = -14, four units below the 5 to 95 line at
            ' y = -10. Label E2 is placed at 87 * 0.05 + 6.5 = 10.85.
            CurX = 87
            xLeft = CurX * 0.05 + 6.5
            yTop = -14
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            yTop = yTop - m_ClassLabel(1).Bounds.Height / 2
            fx2(15) = xLeft
            fy2(15) = yTop
            xg2(15) = Points1.XScreenToValue(fx2(15))
            yg2(15) = Points1.YScreenToValue(fy2(15))
            Label2 = "E2."
            InitClassLabel(15, xLeft, yTop, Label2)

            xLeft = CurX * 0.14 + 6.5
            yTop = -14
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            yTop = yTop - m_ClassLabel(1).Bounds.Height / 2
            fx2(16) = xLeft
            fy2(16) = yTop
            xg2(16) = Points1.XScreenToValue(fx2(16))
            yg2(16) = Points1.YScreenToValue(fy2(16))
            Label2 = "F2."
            InitClassLabel(16, xLeft, yTop, Label2)

            xLeft = CurX * 0.54 + 6.5
            yTop = -14
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            yTop = yTop - m_ClassLabel(1).Bounds.Height / 2
            fx2(17) = xLeft
            fy2(17) = yTop
            xg2(17) = Points1.XScreenToValue(fx2(17))
            yg2(17) = Points1.YScreenToValue(fy2(17))
            Label2 = "G2."
            InitClassLabel(17, xLeft, yTop, Label2)

            ' Label H2 is placed at 87 * 0.96 + 6.5 = 90.02, near the right end of this row.
            xLeft = CurX * 0.96 + 6.5
            yTop = -14
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            yTop = yTop - m_ClassLabel(1).Bounds.Height / 2
            fx2(18) = xLeft
            fy2(18) = yTop
            xg2(18) = Points1.XScreenToValue(fx2(18))
            yg2(18) = Points1.YScreenToValue(fy2(18))
            Label2 = "H2."
            InitClassLabel(18, xLeft, yTop, Label2)


            CurX = 39
            CurX = 37
            ' At y = -64, just under the 30 to 70 line, CurX = 37 gives I2 at 37 * 0.08 + 30.5 =
            ' 33.46. J2 uses a left end of 31.5 instead, so it lands at 37 * 0.58 + 31.5 = 52.96.
            xLeft = CurX * 0.08 + 30.5
            yTop = -64
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            yTop = yTop - m_ClassLabel(1).Bounds.Height / 2
            fx2(19) = xLeft
            fy2(19) = yTop
            xg2(19) = Points1.XScreenToValue(fx2(19))
            yg2(19) = Points1.YScreenToValue(fy2(19))
            Label2 = "I2."
            InitClassLabel(19, xLeft, yTop, Label2)

            xLeft = CurX * 0.58 + 31.5
            yTop = -64
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            yTop = yTop - m_ClassLabel(1).Bounds.Height / 2
            fx2(20) = xLeft
            fy2(20) = yTop
            xg2(20) = Points1.XScreenToValue(fx2(20))
            yg2(20) = Points1.YScreenToValue(fy2(20))
            Label2 = "J2."
            InitClassLabel(20, xLeft, yTop, Label2)

            CurX = 9
            ' K2 uses a fixed point, (50, -95), centred just below the 45 to 55 line at y = -90.
            xLeft = 50
            yTop = -95
            ConvXtoPix2(xLeft, yTop, xLeft)
            ConvYtoPix2(xLeft, yTop, yTop)
            yTop = yTop - m_ClassLabel(1).Bounds.Height / 2
            fx2(21) = xLeft
            fy2(21) = yTop
            xg2(21) = Points1.XScreenToValue(fx2(21))
            yg2(21) = Points1.YScreenToValue(fy2(21))
            fx2(11) = xLeft
            Label2 = "K2."
            InitClassLabel(21, xLeft, yTop, Label2)

        End If

        ' Exit Sub stops the normal path from running into the handler below.
        Exit Sub
ErrorCond:
        ' The handler only restores the default cursor and has no Resume. The error is not shown
        ' or raised again, and the Sub ends here.
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


End Class
