' Draws a fixed set of dashed and solid segments on the DrawLine2 tool, fills DataGridView2 with a
' lettered legend of rock names, and places matching letter labels on the plot. Jensen works in
' three stages: the segments only when DisplayFieldLines is set, the legend rows every time, and
' the labels only when DisplayLabels is set. Each label position is kept twice, as pixels in
' AvailPntXTri1/AvailPntYTri1 and as Points1 axis values in AvailPntXTri/AvailPntYTri. Both are
' stored under the same index that InitClassLabel receives, and RecNoTri1 holds how many were
' placed. The letter at label index i matches legend row i minus 1.
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Private JenseCol_C As Color
    Private Jensen_Check, Jensen_E As Boolean
    ''' <summary>
    ''' Points1 axis-value positions of the placed labels; Jensen fills slots 1 to 12 and leaves
    ''' slot 0 alone, and the declared bound 40 gives each array 41 entries.
    ''' </summary>
    Private AvailPntYTri(40), AvailPntXTri(40) As Single
    ''' <summary>
    ''' Count of labels Jensen places, set to 12 just before slots 1 through 12 are written.
    ''' </summary>
    Private RecNoTri1 As Integer
    ''' <summary>
    ''' Pixel positions of the same labels under the same indexes as AvailPntXTri and AvailPntYTri,
    ''' so each label can be read in either unit.
    ''' </summary>
    Private AvailPntXTri1(40), AvailPntYTri1(40) As Single
    ''' <summary>
    ''' Rebuilds the overlay on each call: DrawLine2.Lines is cleared before any segment is created
    ''' and legend rows 0 to 11 are overwritten, so a second call replaces those rather than
    ''' stacking them.
    ''' </summary>
    Public Sub Jensen()

        ' Segments are built only when DisplayFieldLines is set; the legend below is filled either
        ' way.
        If DisplayFieldLines Then
            'Draw Jensen grid
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Pen.Style = Drawing2D.DashStyle.Dash
            ' Active lets the tool paint its Lines; with it off none of the segments below would
            ' show.
            DrawLine2.Active = True 'This is very important
            ' Turning selection off stops the user from picking and dragging these fixed segments
            ' with the mouse.
            DrawLine2.EnableSelect = False
            ' Clearing first keeps repeated calls from piling up duplicate copies of the fifteen
            ' segments.
            DrawLine2.Lines.Clear()
            ' Coordinates are chart values, not pixels; where a trailing comment differs it holds
            ' a rounded figure, and the precise figure lets segment ends meet exactly.
            Dim X1 As Single = 5
            Dim X2 As Single = 19.93
            Dim Y1 As Single = 10  '10
            Dim Y2 As Single = 20.138569 '20
            ' Each item gets DrawLine2 in its constructor and is never added by other means, so
            ' that argument is what places it in DrawLine2.Lines. It is typed as Object, so
            ' StartPos and EndPos are bound late at run time; the same holds for d1 to d14.
            Dim d As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            ' EnableDraw off keeps the mouse from drawing new lines with the tool; it is repeated
            ' after every item with the same effect.
            DrawLine2.EnableDraw = False

            ' d1 starts at (12.47, 15.069284), next to where d9 ends at (12.5, 15.011547), and
            ' runs down to y = 0 at x = 20.
            X1 = 12.47 '12.5
            X2 = 20 '20
            Y1 = 15.069284 '15
            Y2 = 0


            Dim d1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d1.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d1.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' d2 ends at (37.5, 25), the same point where d4 ends, so those two segments meet.
            X1 = 50.05 '50
            X2 = 37.5 '37.5
            Y1 = 32.378754 '32.5
            Y2 = 25 '25


            Dim d2 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d2.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d2.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' d3 runs from (80, 40) down to (60, 0).
            X1 = 80 '80
            X2 = 60 '60
            Y1 = 40 '40
            Y2 = 0 '0


            Dim d3 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d3.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d3.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False


            ' d4 is a short piece from (37.26, 24.60739) up to (37.5, 25).
            X1 = 37.26 '37.5
            X2 = 37.5 '37.5
            Y1 = 24.60739 '25
            Y2 = 25 '25


            Dim d4 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d4.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d4.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' d5 starts at (32.2, 35.2194), exactly where d6 ends, so d6 then d5 form one joined
            ' path.
            X1 = 32.2 '32
            X2 = 34 '33
            Y1 = 35.2194 '35
            Y2 = 28.637413 '28.5


            Dim d5 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d5.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d5.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' d6 runs from (25, 50) to (32.2, 35.2194).
            X1 = 25 '25
            X2 = 32.2 '32
            Y1 = 50 '50
            Y2 = 35.2194 '35


            Dim d6 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d6.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d6.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False


            ' d7 runs from (20, 40) down to (35, 10).
            X1 = 20 '20
            X2 = 35 '35
            Y1 = 40 '40
            Y2 = 10 '10


            Dim d7 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d7.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d7.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False


            ' d8 starts at (15, 29.907621) and reaches y = 0 at x = 30; its trailing comments give
            ' 15.35 and 29.65 for x.
            X1 = 15 '15.35
            X2 = 30 '29.65
            Y1 = 29.907621 '30
            Y2 = 0 '0


            Dim d8 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d8.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d8.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False


            ' d9 runs from (10, 20) to (12.5, 15.011547); d itself starts at (5, 10) and ends at
            ' (19.93, 20.138569).
            X1 = 10 '10
            X2 = 12.5 '12.5
            Y1 = 20 '20
            Y2 = 15.011547 '15.0


            Dim d9 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d9.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d9.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' The style is switched only after d through d9 exist; d10 to d14 are created after
            ' this point.
            DrawLine2.Pen.Style = Drawing2D.DashStyle.Solid


            ' d10 is a vertical line at x = 50 from y = 0 to 55.
            X1 = 50.0 '50
            X2 = 50.0 '50
            Y1 = 0 '0
            Y2 = 55 '55


            Dim d10 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d10.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d10.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False


            ' d11 shares its start (5, 10) with d and ends at (32.25, 28.498846).
            X1 = 5 '5
            X2 = 32.25 '32.25
            Y1 = 10 '10
            Y2 = 28.498846 '28.5


            Dim d11 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d11.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d11.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False


            ' d12 runs from (35.75, 27.494226) to (33.75, 28.64896), where d13 begins, and d14
            ' also starts at (35.75, 27.494226), so the three connect at shared points.
            X1 = 35.75 '35
            X2 = 33.75 '33
            Y1 = 27.494226 '27.5
            Y2 = 28.64896 '28.5


            Dim d12 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d12.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d12.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False


            ' d13 continues from (33.75, 28.64896) to (32.3, 28.533487).
            X1 = 33.75 '33
            X2 = 32.3 '32
            Y1 = 28.64896 '28.5
            Y2 = 28.533487 '28.5


            Dim d13 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d13.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d13.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' d14 runs from (35.75, 27.494226) down to (42.25, 12.505774).
            X1 = 35.75 '35
            X2 = 42.25 '42.5
            Y1 = 27.494226 '27.5
            Y2 = 12.505774 '12.5

            Dim d14 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            d14.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            d14.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False
        End If


        'Draw Jensen label
        DataGridView2.RowCount = 27
        ' The grid is sized to 27 rows and 3 columns, but only rows 0 to 11 in columns 0 and 1 are
        ' written here; the rest keep what they held or start empty.
        DataGridView2.ColumnCount = 3
        ' Each value is written through CurrentCell, so the selection moves with every write and
        ' ends on row 11, column 1. Row r holds the letter for label index r + 1 below.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Rhyolite"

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
        DataGridView2.CurrentCell.Value = "Andesite"

        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "High Fe Tholeiite"

        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Rhyolite"

        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Dacite"

        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Andesite"

        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0)
        DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1)
        DataGridView2.CurrentCell.Value = "Basalt"

        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(0)
        DataGridView2.CurrentCell.Value = "J."
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(1)
        DataGridView2.CurrentCell.Value = "High Mg Basalt"

        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(0)
        DataGridView2.CurrentCell.Value = "K."
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(1)
        DataGridView2.CurrentCell.Value = "Komatiitic Basalt"

        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(0)
        DataGridView2.CurrentCell.Value = "L."
        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(1)
        DataGridView2.CurrentCell.Value = "Komatiite"


        ' Labels are placed only when DisplayLabels is set; RecNoTri1 is then set to 12 whatever
        ' it held before.
        If DisplayLabels Then
            RecNoTri1 = 12
            Dim xx, yy As Single
            Dim DBName As String
            ' xx and yy start in chart coordinates and are replaced by pixel positions; the code
            ' relies on the third argument of ConvXtoPix2 and ConvYtoPix2 receiving the result.
            xx = 9 '9
            yy = 17 '17
            ConvXtoPix2(xx, yy, xx)
            ConvYtoPix2(xx, yy, yy)

            ' The pixel position goes into the Tri1 arrays and is converted back through Points1
            ' into axis values for the Tri arrays. Both are stored under index 1, the same index
            ' passed to InitClassLabel.
            AvailPntXTri1(1) = xx
            AvailPntYTri1(1) = yy
            AvailPntXTri(1) = Points1.XScreenToValue(AvailPntXTri1(1))
            AvailPntYTri(1) = Points1.YScreenToValue(AvailPntYTri1(1))
            DBName = "A."
            ' InitClassLabel receives the pixel coordinates and the letter that matches legend row
            ' 0.
            InitClassLabel(1, xx, yy, DBName)

            xx = 13 '13
            yy = 23 '23
            ConvXtoPix2(xx, yy, xx)
            ConvYtoPix2(xx, yy, yy)

            AvailPntXTri1(2) = xx
            AvailPntYTri1(2) = yy
            AvailPntXTri(2) = Points1.XScreenToValue(AvailPntXTri1(2))
            AvailPntYTri(2) = Points1.YScreenToValue(AvailPntYTri1(2))
            DBName = "B."
            InitClassLabel(2, xx, yy, DBName)

            xx = 19 '19
            yy = 31 '31
            ConvXtoPix2(xx, yy, xx)
            ConvYtoPix2(xx, yy, yy)

            AvailPntXTri1(3) = xx
            AvailPntYTri1(3) = yy
            AvailPntXTri(3) = Points1.XScreenToValue(AvailPntXTri1(3))
            AvailPntYTri(3) = Points1.YScreenToValue(AvailPntYTri1(3))
            DBName = "C."
            InitClassLabel(3, xx, yy, DBName)

            xx = 25 '25
            yy = 38 '38
            ConvXtoPix2(xx, yy, xx)
            ConvYtoPix2(xx, yy, yy)

            AvailPntXTri1(4) = xx
            AvailPntYTri1(4) = yy
            AvailPntXTri(4) = Points1.XScreenToValue(AvailPntXTri1(4))
            AvailPntYTri(4) = Points1.YScreenToValue(AvailPntYTri1(4))
            DBName = "D."
            InitClassLabel(4, xx, yy, DBName)

            xx = 40 '40
            yy = 43 '43
            ConvXtoPix2(xx, yy, xx)
            ConvYtoPix2(xx, yy, yy)

            AvailPntXTri1(5) = xx
            AvailPntYTri1(5) = yy
            AvailPntXTri(5) = Points1.XScreenToValue(AvailPntXTri1(5))
            AvailPntYTri(5) = Points1.YScreenToValue(AvailPntYTri1(5))
            DBName = "E."
            InitClassLabel(5, xx, yy, DBName)

            ' Label F starts at (9, 7), the same x as label A at (9, 17), so the two sit one above
            ' the other once converted.
            xx = 9 '9
            yy = 7 '7
            ConvXtoPix2(xx, yy, xx)
            ConvYtoPix2(xx, yy, yy)

            AvailPntXTri1(6) = xx
            AvailPntYTri1(6) = yy
            AvailPntXTri(6) = Points1.XScreenToValue(AvailPntXTri1(6))
            AvailPntYTri(6) = Points1.YScreenToValue(AvailPntYTri1(6))
            DBName = "F."
            InitClassLabel(6, xx, yy, DBName)

            xx = 19 '19
            yy = 11 '11
            ConvXtoPix2(xx, yy, xx)
            ConvYtoPix2(xx, yy, yy)

            AvailPntXTri1(7) = xx
            AvailPntYTri1(7) = yy
            AvailPntXTri(7) = Points1.XScreenToValue(AvailPntXTri1(7))
            AvailPntYTri(7) = Points1.YScreenToValue(AvailPntYTri1(7))
            DBName = "G."
            InitClassLabel(7, xx, yy, DBName)

            xx = 27 '27
            yy = 15 '15
            ConvXtoPix2(xx, yy, xx)
            ConvYtoPix2(xx, yy, yy)

            AvailPntXTri1(8) = xx
            AvailPntYTri1(8) = yy
            AvailPntXTri(8) = Points1.XScreenToValue(AvailPntXTri1(8))
            AvailPntYTri(8) = Points1.YScreenToValue(AvailPntYTri1(8))
            DBName = "H."
            InitClassLabel(8, xx, yy, DBName)

            xx = 35 '35
            yy = 20 '20
            ConvXtoPix2(xx, yy, xx)
            ConvYtoPix2(xx, yy, yy)

            AvailPntXTri1(9) = xx
            AvailPntYTri1(9) = yy
            AvailPntXTri(9) = Points1.XScreenToValue(AvailPntXTri1(9))
            AvailPntYTri(9) = Points1.YScreenToValue(AvailPntYTri1(9))
            DBName = "I."
            InitClassLabel(9, xx, yy, DBName)

            xx = 43 '43
            yy = 25 '25
            ConvXtoPix2(xx, yy, xx)
            ConvYtoPix2(xx, yy, yy)

            AvailPntXTri1(10) = xx
            AvailPntYTri1(10) = yy
            AvailPntXTri(10) = Points1.XScreenToValue(AvailPntXTri1(10))
            AvailPntYTri(10) = Points1.YScreenToValue(AvailPntYTri1(10))
            DBName = "J."
            InitClassLabel(10, xx, yy, DBName)

            xx = 60 '60
            yy = 35 '35
            ConvXtoPix2(xx, yy, xx)
            ConvYtoPix2(xx, yy, yy)

            AvailPntXTri1(11) = xx
            AvailPntYTri1(11) = yy
            AvailPntXTri(11) = Points1.XScreenToValue(AvailPntXTri1(11))
            AvailPntYTri(11) = Points1.YScreenToValue(AvailPntYTri1(11))
            DBName = "K."
            InitClassLabel(11, xx, yy, DBName)

            ' Label L at (80, 18) is the last one and fills index 12, which equals RecNoTri1.
            xx = 80 '80
            yy = 18 '18
            ConvXtoPix2(xx, yy, xx)
            ConvYtoPix2(xx, yy, yy)

            AvailPntXTri1(12) = xx
            AvailPntYTri1(12) = yy
            AvailPntXTri(12) = Points1.XScreenToValue(AvailPntXTri1(12))
            AvailPntYTri(12) = Points1.YScreenToValue(AvailPntYTri1(12))
            DBName = "L."
            InitClassLabel(12, xx, yy, DBName)

        End If

    End Sub
End Class
