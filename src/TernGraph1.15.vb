' Sets up two classification diagrams on a TeeChart form, one with five fields (A to E) and one
' with three (A to C). Each method first checks DisplayFieldLines and, if set, clears DrawLine2
' and adds fixed boundary segments in chart data coordinates. It then writes letter and name pairs
' into DataGridView2. If DisplayLabels is set, it also places one label per field. Each label
' position is converted to pixels with ConvXtoPix2/ConvYtoPix2, stored in Xptr2/Yptr2, converted
' back to axis values through Points1, and passed to InitClassLabel.
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Drawing

Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Dim DrawLineColor As Color
    Dim IsRectangular As Boolean
    Dim ShowDrawing2 As Boolean
    ''' <summary>
    ''' Holds label pixel positions. The shown methods fill only indices 1 to nPts1, so index 0
    ''' stays unset and at most 40 labels fit.
    ''' </summary>
    Private Xptr2(40) As Single
    Private Yptr2(40) As Single
    ''' <summary>
    ''' Count of labels placed by the last method that ran: 5 for the five-field layout and 3 for
    ''' the three-field one.
    ''' </summary>
    Private nPts1 As Integer
    ''' <summary>
    ''' Y axis value for each label, recovered from its pixel position at the same index as Yptr2.
    ''' </summary>
    Private YVal1(40) As Single

    ''' <summary>
    ''' Builds the five-field layout: nine boundary segments, five table rows and, optionally, five
    ''' labels at data positions A (18,13), B (27,36), C (39,26), D (41,8.5) and E (52,21).
    ''' </summary>
    Public Sub AnAbOr()
        If DisplayFieldLines Then ' triangulo

            ' The pen settings and the Clear call come first, so the layout starts from an empty
            ' line list drawn in TernColour1 at width 1.
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False

            DrawLine2.Lines.Clear()
            ' The constructor attaches the item to DrawLine2, so setting StartPos and EndPos is
            ' enough for the segment to be drawn.
            Dim il As Object = New DrawLineItem(DrawLine2)

            il.StartPos = New PointDouble(30, 0)
            il.EndPos = New PointDouble(33, 17)
            ' Turning off EnableDraw, with EnableSelect already off, keeps mouse clicks from
            ' adding or moving boundary lines.
            DrawLine2.EnableDraw = False

            Dim il2 As Object = New DrawLineItem(DrawLine2)
            il2.StartPos = New PointDouble(33, 17)
            il2.EndPos = New PointDouble(30, 20)
            DrawLine2.EnableDraw = False

            ' The segments meet at the junctions (33,17), (30,20), (42.5,14.7) and (55.7,11.5).
            ' Each junction is repeated exactly as the end of one segment and the start of the
            ' next, so a changed junction must be edited in every segment that uses it.
            Dim il3 As Object = New DrawLineItem(DrawLine2)
            il3.StartPos = New PointDouble(30, 20)
            il3.EndPos = New PointDouble(14.8, 30)
            DrawLine2.EnableDraw = False

            Dim il4 As Object = New DrawLineItem(DrawLine2)
            il4.StartPos = New PointDouble(30, 20)
            il4.EndPos = New PointDouble(45, 50)
            DrawLine2.EnableDraw = False

            Dim il5 As Object = New DrawLineItem(DrawLine2)
            il5.StartPos = New PointDouble(33, 17)
            il5.EndPos = New PointDouble(42.5, 14.7)
            DrawLine2.EnableDraw = False

            Dim il6 As Object = New DrawLineItem(DrawLine2)
            il6.StartPos = New PointDouble(42.5, 14.7)
            il6.EndPos = New PointDouble(55.11, 40.04)
            DrawLine2.EnableDraw = False

            Dim il7 As Object = New DrawLineItem(DrawLine2)
            il7.StartPos = New PointDouble(42.5, 14.7)
            il7.EndPos = New PointDouble(55.7, 11.5)
            DrawLine2.EnableDraw = False

            Dim il8 As Object = New DrawLineItem(DrawLine2)
            il8.StartPos = New PointDouble(55.7, 11.5)
            il8.EndPos = New PointDouble(67.5, 35)
            DrawLine2.EnableDraw = False

            Dim il9 As Object = New DrawLineItem(DrawLine2)
            il9.StartPos = New PointDouble(55.7, 11.5)
            il9.EndPos = New PointDouble(100, 0)
            DrawLine2.EnableDraw = False

        End If
        ' llenar la tabla dada la clasificacion
        DataGridView2.RowCount = 27
        ' Only rows 0 to 4 are filled: column 0 holds the letter and column 1 the name. The
        ' remaining rows and the third column stay empty.
        DataGridView2.ColumnCount = 3

        ' Each value is written by first moving CurrentCell to the target cell, so the grid's
        ' selection ends on the last cell written.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Trondhjemite"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Tonalite"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Granodiorite"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Granite"
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Monzonite"


        ' si la tabla es rectangular agregar los puntos
        If DisplayLabels Then

            ' Must match the number of InitClassLabel calls below, since it records how many
            ' Xptr2/Yptr2 entries are valid.
            nPts1 = 5

            Dim ir1, ir2, ir3, ir4, ir5 As Single
            Dim id1, id2, id3, id4, id5 As Integer

            ir1 = 18
            ir2 = 13
            ' The third argument is seeded with the rounded data value, and the converted pixel
            ' coordinate is read back from it. ir1 is overwritten with the pixel X before
            ' ConvYtoPix2 runs, so the Y conversion receives the pixel X together with the data Y.
            id1 = CInt(ir1)
            ConvXtoPix2(ir1, ir2, id1)
            ir1 = id1
            id2 = CInt(ir2)
            ConvYtoPix2(ir1, ir2, id2)
            ir2 = id2
            Xptr2(1) = ir1
            Yptr2(1) = ir2

            ' Converts the pixel position back into axis values, so a label can be matched to
            ' chart coordinates after the screen-to-value mapping.
            XVal1(1) = Points1.XScreenToValue(CInt(Xptr2(1)))
            YVal1(1) = Points1.YScreenToValue(CInt(Yptr2(1)))
            Dim sTmp1 As String
            sTmp1 = "A."
            InitClassLabel(1, CInt(ir1), CInt(ir2), sTmp1)

            ir3 = 27
            ir4 = 36
            id3 = CInt(ir3)
            ConvXtoPix2(ir3, ir4, id3)
            ir3 = id3
            id4 = CInt(ir4)
            ConvYtoPix2(ir3, ir4, id4)
            ir4 = id4
            Xptr2(2) = ir3
            Yptr2(2) = ir4

            XVal1(2) = Points1.XScreenToValue(CInt(Xptr2(2)))
            YVal1(2) = Points1.YScreenToValue(CInt(Yptr2(2)))
            sTmp1 = "B."
            InitClassLabel(2, CInt(ir3), CInt(ir4), sTmp1)

            ' The ir and id variables are reused across labels: here ir1 holds E's data Y, not A's
            ' X.
            ir5 = 39
            ir1 = 26
            id5 = CInt(ir5)
            ConvXtoPix2(ir5, ir1, id5)
            ir5 = id5
            id1 = CInt(ir1)
            ConvYtoPix2(ir5, ir1, id1)
            ir1 = id1
            Xptr2(3) = ir5
            Yptr2(3) = ir1

            XVal1(3) = Points1.XScreenToValue(CInt(Xptr2(3)))
            YVal1(3) = Points1.YScreenToValue(CInt(Yptr2(3)))
            sTmp1 = "C."
            InitClassLabel(3, CInt(ir5), CInt(ir1), sTmp1)

            ir4 = 41
            ' CInt uses banker's rounding, so the seed for 8.5 is 8 and not 9.
            ir3 = 8.5
            id4 = CInt(ir4)
            ConvXtoPix2(ir4, ir3, id4)
            ir4 = id4
            id3 = CInt(ir3)
            ConvYtoPix2(ir4, ir3, id3)
            ir3 = id3
            Xptr2(4) = ir4
            Yptr2(4) = ir3

            XVal1(4) = Points1.XScreenToValue(CInt(Xptr2(4)))
            YVal1(4) = Points1.YScreenToValue(CInt(Yptr2(4)))
            sTmp1 = "D."
            InitClassLabel(4, CInt(ir4), CInt(ir3), sTmp1)

            ir5 = 52
            ir1 = 21
            id5 = CInt(ir5)
            ConvXtoPix2(ir5, ir1, id5)
            ir5 = id5
            id1 = CInt(ir1)
            ConvYtoPix2(ir5, ir1, id1)
            ir1 = id1
            Xptr2(5) = ir5
            Yptr2(5) = ir1

            XVal1(5) = Points1.XScreenToValue(CInt(Xptr2(5)))
            YVal1(5) = Points1.YScreenToValue(CInt(Yptr2(5)))
            sTmp1 = "E."
            InitClassLabel(5, CInt(ir5), CInt(ir1), sTmp1)

        End If
    End Sub

    ''' <summary>
    ''' Builds the three-field layout: one horizontal and one vertical boundary, three table rows
    ''' and, optionally, three labels.
    ''' </summary>
    Private Sub arq()


        If DisplayFieldLines Then ' triangulo
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            DrawLine2.Lines.Clear()

            ' The first segment runs from (40,80) to (60,80), a horizontal line at Y = 80 from X =
            ' 40 to X = 60.
            Dim x1 As Single = 40
            Dim x2, y1 As Single
            Dim y2 As Single

            x2 = 60
            y1 = 80
            y2 = 80

            Dim il As Object = New DrawLineItem(DrawLine2)
            il.StartPos = New PointDouble(x1, y1)
            il.EndPos = New PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            Dim vert As Single = 20
            x1 = 50
            ' With vert = 20, x2 = 20 × 0.5 + 40 = 50, matching x1, so the second segment is
            ' vertical at X = 50 from Y = 0 up to the horizontal line.
            x2 = vert * 0.5 + 40
            y1 = 0
            y2 = 80
            Dim il2 As Object = New DrawLineItem(DrawLine2)
            il2.StartPos = New PointDouble(x1, y1)
            il2.EndPos = New PointDouble(x2, y2)

            DrawLine2.EnableDraw = False

        End If
        ' llenar la tabla dada la clasificacion
        DataGridView2.RowCount = 27
        ' Only rows 0 to 2 receive a letter and a name.
        DataGridView2.ColumnCount = 3

        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Calciocarbonatite"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Magnesiocarobonatite"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Ferrocarbonatite"


        ' si la tabla es rectangular agregar los puntos
        If DisplayLabels Then

            nPts1 = 3

            Dim ir1, ir2, ir3, ir4, ir5 As Single
            Dim id1, id3, id4, id5 As Integer
            Dim pir5 As Single
            ir2 = 97
            ir1 = 3
            pir5 = 21
            ' With ir1 = 3, X = 3 × 0.5 + 48.5 = 50, which places A on the vertical boundary at Y
            ' = 97, above the horizontal line at Y = 80.
            ir5 = ir1 * 0.5 + 48.5
            id5 = CInt(ir5)
            ConvXtoPix2(ir5, ir2, id5)
            ir5 = id5
            id1 = CInt(ir2)
            ConvYtoPix2(ir5, ir2, id1)
            ir2 = id1
            Xptr2(1) = ir5
            Yptr2(1) = ir2

            XVal1(1) = Points1.XScreenToValue(CInt(Xptr2(1)))
            YVal1(1) = Points1.YScreenToValue(CInt(Yptr2(1)))
            Dim sTmp1 As String
            sTmp1 = "A."
            InitClassLabel(1, CInt(ir5), CInt(ir2), sTmp1)


            ' With pir5 = 21, X = 21 × 0.04 + 39.5 = 40.34 (seed CInt = 40). This puts B just
            ' right of the left end of the horizontal line, at Y = 79, just below it.
            ir3 = pir5 * 0.04 + 39.5
            ir4 = 79
            id3 = CInt(ir3)
            ConvXtoPix2(ir3, ir4, id3)
            ir3 = id3
            id4 = CInt(ir4)
            ConvYtoPix2(ir3, ir4, id4)
            ir4 = id4
            Xptr2(2) = ir3
            Yptr2(2) = ir4

            XVal1(2) = Points1.XScreenToValue(CInt(Xptr2(2)))
            YVal1(2) = Points1.YScreenToValue(CInt(Yptr2(2)))
            sTmp1 = "B."
            InitClassLabel(2, CInt(ir3), CInt(ir4), sTmp1)

            ' X = 21 × 0.56 + 39.5 = 51.26 (seed 51), so C sits just right of the vertical
            ' boundary at X = 50, on the same row as B.
            ir3 = pir5 * 0.56 + 39.5
            ir4 = 79
            id3 = CInt(ir3)
            ConvXtoPix2(ir3, ir4, id3)
            ir3 = id3
            id4 = CInt(ir4)
            ConvYtoPix2(ir3, ir4, id4)
            ir4 = id4
            Xptr2(3) = ir3
            Yptr2(3) = ir4

            XVal1(3) = Points1.XScreenToValue(CInt(Xptr2(3)))
            YVal1(3) = Points1.YScreenToValue(CInt(Yptr2(3)))
            sTmp1 = "C."
            InitClassLabel(3, CInt(ir3), CInt(ir4), sTmp1)

        End If
    End Sub
End Class
