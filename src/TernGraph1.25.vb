' Sandstones2 draws the sandstone classification field boundaries, fills a legend grid with the
' eight class letters and names, and places the letter labels on the chart. It runs three stages
' in order. The boundary lines are drawn only when DisplayFieldLines is True. The grid is always
' filled. The labels are placed only when DisplayLabels is True. Each label position is set in
' chart units, converted to pixels, and kept twice in class fields: as pixels in valueX/valueY and
' as axis values read back through Points1 in XFstandard/YFstandard. Pen colour and the two
' display flags come from state kept elsewhere in the form.
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles

Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Private Sandstones_SpecialColor As Color
    Private SandstonesLabels As Boolean
    Private SandstonesLines As Boolean
    ''' <summary>
    ''' Indexed by class number from 1 to 8; element 0 is never written here, and the bound of 40
    ''' leaves unused room past the eighth class.
    ''' </summary>
    Private valueX(40) As Single
    Private valueY(40) As Single
    ''' <summary>
    ''' Set to 8 only inside the label branch, so it keeps any earlier value when DisplayLabels is
    ''' False.
    ''' </summary>
    Private NumOfClasses As Integer
    ''' <summary>
    ''' Axis values recovered from the pixel positions in valueX and valueY through Points1, one
    ''' pair per class index.
    ''' </summary>
    Private XFstandard(40) As Single
    Private YFstandard(40) As Single

    Public Sub Sandstones2()

        If DisplayFieldLines = True Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False ' make this line not moovable by mouse
            ' Clearing first means a repeat call starts from an empty line list rather than adding
            ' to the set left by the previous call.
            DrawLine2.Lines.Clear()
            Dim numberX As Single = 25
            Dim numberY As Single = 10
            Dim mini_corr As Single = 5
            ' Coordinates are chart data units. The first two lines run from (10,0) and (90,0) up
            ' to (50,80), and the third is the vertical centre line from (50,0) to (50,50).
            Dim Value_X1, Value_X2, Value_Y1, Value_Y2 As Single
            Value_X1 = 10
            Value_X2 = 50
            Value_Y1 = 0
            Value_Y2 = 80
            ' Declared As Object, so StartPos and EndPos are resolved by late binding at run time
            ' rather than checked at compile time.
            Dim myLine As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            myLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Value_X1, Value_Y1)
            myLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(Value_X2, Value_Y2)
            ' Repeated after every item with the same False value, so only the final state
            ' matters.
            DrawLine2.EnableDraw = False
            Value_X1 = 90
            Value_X2 = 50
            Value_Y1 = 0
            Value_Y2 = 80
            Dim myLine1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            myLine1.StartPos = New Steema.TeeChart.Drawing.PointDouble(Value_X1, Value_Y1)
            myLine1.EndPos = New Steema.TeeChart.Drawing.PointDouble(Value_X2, Value_Y2)
            DrawLine2.EnableDraw = False
            Value_X1 = 50
            Value_X2 = 50
            Value_Y1 = 0
            Value_Y2 = 50
            Dim myLine1a As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            myLine1a.StartPos = New Steema.TeeChart.Drawing.PointDouble(Value_X1, Value_Y1)
            myLine1a.EndPos = New Steema.TeeChart.Drawing.PointDouble(Value_X2, Value_Y2)
            DrawLine2.EnableDraw = False

            ' Worked values: 10*0.5+45 gives 50 and 5*1+47.5 gives 52.5, so this segment runs from
            ' (50,90) to (52.5,95).
            Value_X1 = numberY * 0.5 + 45
            Value_X2 = mini_corr * 1 + 47.5
            Value_Y1 = 90
            Value_Y2 = 95
            Dim myLine1b1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            myLine1b1.StartPos = New Steema.TeeChart.Drawing.PointDouble(Value_X1, Value_Y1)
            myLine1b1.EndPos = New Steema.TeeChart.Drawing.PointDouble(Value_X2, Value_Y2)
            DrawLine2.EnableDraw = False
            Value_X1 = 50
            ' Multiplying numberX by 0 and then by 1 gives 37.5 and 62.5, two branches from
            ' (50,50) that mirror each other about x = 50.
            Value_X2 = numberX * 0 + 37.5
            Value_Y1 = 50
            Value_Y2 = 75
            Dim myLine1b As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            myLine1b.StartPos = New Steema.TeeChart.Drawing.PointDouble(Value_X1, Value_Y1)
            myLine1b.EndPos = New Steema.TeeChart.Drawing.PointDouble(Value_X2, Value_Y2)
            DrawLine2.EnableDraw = False
            Value_X1 = 50
            Value_X2 = numberX * 1 + 37.5
            Value_Y1 = 50
            Value_Y2 = 75
            Dim myLine1b2 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            myLine1b2.StartPos = New Steema.TeeChart.Drawing.PointDouble(Value_X1, Value_Y1)
            myLine1b2.EndPos = New Steema.TeeChart.Drawing.PointDouble(Value_X2, Value_Y2)
            DrawLine2.EnableDraw = False
            ' Joins the apex point (50,80) of the two outer lines to the fork at (50,90).
            Value_X1 = 50
            Value_X2 = 50
            Value_Y1 = 80
            Value_Y2 = 90
            Dim myLine1b3 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            myLine1b3.StartPos = New Steema.TeeChart.Drawing.PointDouble(Value_X1, Value_Y1)
            myLine1b3.EndPos = New Steema.TeeChart.Drawing.PointDouble(Value_X2, Value_Y2)
            DrawLine2.EnableDraw = False


            ' 25*0+47.5 gives 47.5, so this short branch runs from (50,90) to (47.5,95); the next
            ' item runs from the same start to 52.5.
            Value_X1 = 50
            Value_X2 = numberX * 0 + 47.5
            Value_Y1 = 90
            Value_Y2 = 95
            Dim myLine1b4 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            myLine1b4.StartPos = New Steema.TeeChart.Drawing.PointDouble(Value_X1, Value_Y1)
            myLine1b4.EndPos = New Steema.TeeChart.Drawing.PointDouble(Value_X2, Value_Y2)
            DrawLine2.EnableDraw = False

            Value_X1 = 50
            Value_X2 = mini_corr * 1 + 47.5
            Value_Y1 = 90
            Value_Y2 = 95
            Dim myLine1b5 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            myLine1b5.StartPos = New Steema.TeeChart.Drawing.PointDouble(Value_X1, Value_Y1)
            myLine1b5.EndPos = New Steema.TeeChart.Drawing.PointDouble(Value_X2, Value_Y2)
            DrawLine2.EnableDraw = False

        End If

        'DataGridView
        DataGridView2.RowCount = 27
        ' Only rows 0 to 7 and columns 0 and 1 are written below; the remaining rows and column 2
        ' keep whatever they already hold.
        DataGridView2.ColumnCount = 3
        ' Each assignment to CurrentCell moves the grid's selection before the value is written,
        ' so the selection ends on row 7, column 1.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."

        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Arenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Subarkose"

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Sublitharenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."

        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Arkose"

        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."

        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Lithic Subarkose"

        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."

        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Litharenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "G."

        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Lithic Arkose"

        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "H."

        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Feldspathic Litharenite"

        If DisplayLabels = True Then
            Dim Xvalue, Yvalue As Single
            Dim sTitle3 As String
            NumOfClasses = 8

            ' Class A sits at (50,97), since 3*0.5+48.5 is 50.
            Xvalue = 3 * 0.5 + 48.5
            Yvalue = 97
            ' X is converted first and overwritten, so the Y conversion receives the pixel X
            ' rather than the chart X; swapping these two calls changes what ConvYtoPix2 is given.
            ConvXtoPix2(Xvalue, Yvalue, Xvalue)
            ConvYtoPix2(Xvalue, Yvalue, Yvalue)


            valueX(1) = Xvalue '(a, p)'(a, p)
            valueY(1) = Yvalue '(a, p)'(a, p)
            ' Reads the pixel position back into axis values through the Points1 series, so
            ' XFstandard/YFstandard hold values on that series' axes.
            XFstandard(1) = Points1.XScreenToValue(valueX(1))
            YFstandard(1) = Points1.YScreenToValue(valueY(1))

            sTitle3 = "A."

            ' Receives the class index together with the pixel position and the letter text.
            InitClassLabel(1, Xvalue, Yvalue, sTitle3)

            Dim number As Single = 11
            ' Class B: 11*0.08+44.5 gives 45.38 at y = 89.
            Xvalue = (number * 0.08) + 44.5
            Yvalue = 89
            ConvXtoPix2(Xvalue, Yvalue, Xvalue)
            ConvYtoPix2(Xvalue, Yvalue, Yvalue)


            valueX(2) = Xvalue '(a, p)'(a, p)
            valueY(2) = Yvalue '(a, p)'(a, p)
            XFstandard(2) = Points1.XScreenToValue(valueX(2))
            YFstandard(2) = Points1.YScreenToValue(valueY(2))

            sTitle3 = "B."

            InitClassLabel(2, Xvalue, Yvalue, sTitle3)


            ' Class C: 11*0.64+44.5 gives 51.54 on the same row as B.
            Xvalue = (number * 0.64) + 44.5
            Yvalue = 89
            ConvXtoPix2(Xvalue, Yvalue, Xvalue)
            ConvYtoPix2(Xvalue, Yvalue, Yvalue)


            valueX(3) = Xvalue '(a, p)'(a, p)
            valueY(3) = Yvalue '(a, p)'(a, p)
            XFstandard(3) = Points1.XScreenToValue(valueX(3))
            YFstandard(3) = Points1.YScreenToValue(valueY(3))

            sTitle3 = "C."

            InitClassLabel(3, Xvalue, Yvalue, sTitle3)

            ' Classes D, E and F share y = 70. Their X values are 30*0.04+35 = 36.2, 30*0.52+35 =
            ' 50.6 and 30*0.9+35 = 62.
            number = 30
            Xvalue = (number * 0.04) + 35
            Yvalue = 70
            ConvXtoPix2(Xvalue, Yvalue, Xvalue)
            ConvYtoPix2(Xvalue, Yvalue, Yvalue)


            valueX(4) = Xvalue '(a, p)'(a, p)
            valueY(4) = Yvalue '(a, p)'(a, p)
            XFstandard(4) = Points1.XScreenToValue(valueX(4))
            YFstandard(4) = Points1.YScreenToValue(valueY(4))

            sTitle3 = "D."

            InitClassLabel(4, Xvalue, Yvalue, sTitle3)

            Xvalue = (number * 0.52) + 35
            Yvalue = 70
            ConvXtoPix2(Xvalue, Yvalue, Xvalue)
            ConvYtoPix2(Xvalue, Yvalue, Yvalue)


            valueX(5) = Xvalue '(a, p)'(a, p)
            valueY(5) = Yvalue '(a, p)'(a, p)
            XFstandard(5) = Points1.XScreenToValue(valueX(5))
            YFstandard(5) = Points1.YScreenToValue(valueY(5))

            sTitle3 = "E."

            InitClassLabel(5, Xvalue, Yvalue, sTitle3)

            Xvalue = (number * 0.9) + 35
            Yvalue = 70
            ConvXtoPix2(Xvalue, Yvalue, Xvalue)
            ConvYtoPix2(Xvalue, Yvalue, Yvalue)


            valueX(6) = Xvalue '(a, p)'(a, p)
            valueY(6) = Yvalue '(a, p)'(a, p)
            XFstandard(6) = Points1.XScreenToValue(valueX(6))
            YFstandard(6) = Points1.YScreenToValue(valueY(6))

            sTitle3 = "F."

            InitClassLabel(6, Xvalue, Yvalue, sTitle3)

            ' Classes G and H share y = 57. Their X values are 40*0.31+30 = 42.4 and 40*0.64+30 =
            ' 55.6.
            number = 40
            Xvalue = (number * 0.31) + 30
            Yvalue = 57
            ConvXtoPix2(Xvalue, Yvalue, Xvalue)
            ConvYtoPix2(Xvalue, Yvalue, Yvalue)


            valueX(7) = Xvalue '(a, p)'(a, p)
            valueY(7) = Yvalue '(a, p)'(a, p)
            XFstandard(7) = Points1.XScreenToValue(valueX(7))
            YFstandard(7) = Points1.YScreenToValue(valueY(7))

            sTitle3 = "G."

            InitClassLabel(7, Xvalue, Yvalue, sTitle3)

            Xvalue = (number * 0.64) + 30
            Yvalue = 57
            ConvXtoPix2(Xvalue, Yvalue, Xvalue)
            ConvYtoPix2(Xvalue, Yvalue, Yvalue)


            valueX(8) = Xvalue '(a, p)'(a, p)
            valueY(8) = Yvalue '(a, p)'(a, p)
            XFstandard(8) = Points1.XScreenToValue(valueX(8))
            YFstandard(8) = Points1.YScreenToValue(valueY(8))

            sTitle3 = "H."

            InitClassLabel(8, Xvalue, Yvalue, sTitle3)

        End If


    End Sub

End Class
