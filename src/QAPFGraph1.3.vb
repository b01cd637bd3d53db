' Lays out the plutonic QAPF diagram in a fixed order: upper boundary segments, the first legend
' rows, the upper field labels, lower segments, the remaining legend rows, then the lower labels.
' Every boundary end and label anchor is a fraction f of the triangle width at its height, x =
' |y|/2 + f·(100 − |y|). A sloped boundary that joins fraction f at two heights therefore keeps f
' at every height between them, and a label whose fraction lies between two boundary fractions
' lands inside that field. Label anchors are turned into pixels by ConvXtoPix2 and ConvYtoPix2,
' kept in the shared arrays fx2/fy2, and mapped back through Points1 into xg2/yg2. All four arrays
' use the same index as InitClassLabel, and the last label reads label 1's bounds, so label 1 must
' be created earlier in the same call.
Partial Public Class QAPFGraph1
    Inherits Form

    ''' <summary>
    ''' Builds the plutonic QAPF chart. When MHD is set it draws the field lines, and when
    ''' DisplayFields1 is set it places the field letters. The legend grid is always filled. Diagram x runs
    ''' 0–100 across the shared base. y rises to the Q apex at 100 and falls to the F apex at -100,
    ''' so the triangle width at height y is 100 - |y| and its left edge is |y| / 2.
    ''' </summary>
    Public Sub QAPFPlutonic()

        ' Any run-time error, such as an index outside the label arrays or a failed cell
        ' assignment, jumps to ErrHandler, which leaves whatever was drawn or filled up to that
        ' point in place.
        On Error GoTo ErrHandler

        ' a holds the triangle width at the height being worked on (100 − |y|) and is reassigned
        ' before each group that needs it; x1, y1, x2 and y2 are the current segment's endpoints
        ' in diagram units.
        Dim a As Single
        Dim x1, x2 As Single
        Dim y1, y2 As Single

        If MHD Then

            DrawLine2.Pen.Color = ftheme
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' The list is emptied only here, so repeated calls do not stack copies of the upper
            ' segments, and the lower block further down appends to this same list without
            ' clearing it.
            DrawLine2.Lines.Clear()

            ' Horizontal at y = 90: the width there is 10 and the left edge is 45, so the segment
            ' runs 45 to 55 and touches both sides. The other three horizontals follow the same
            ' rule.
            x1 = 45
            y1 = 90
            x2 = 55
            y2 = 90

            ' Declared As Object, so StartPos and EndPos are resolved at run time. Each item is
            ' constructed against DrawLine2, which is the only link between the item and the tool,
            ' because nothing adds it to Lines explicitly.
            Dim l1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l1.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l1.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            ' This is set again after every item with the same value, so only the setting left
            ' after the last item matters.
            DrawLine2.EnableDraw = False

            ' At y = 60 the width is 40 and the left edge is 30, giving 30 to 70.
            x1 = 30
            y1 = 60
            x2 = 70
            y2 = 60

            Dim l2 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l2.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l2.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' At y = 20 the width is 80 and the left edge is 10, giving 10 to 90.
            x1 = 10
            y1 = 20
            x2 = 90
            y2 = 20

            Dim l3 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l3.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l3.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' At y = 5 the width is 95 and the left edge is 2.5, giving 2.5 to 97.5.
            x1 = 2.5
            y1 = 5
            x2 = 97.5
            y2 = 5

            Dim l4 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l4.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l4.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' a = 40 is the width at y = 60. Each sloped segment starts at fraction f of the base
            ' and ends at the same f of the y = 60 line, 30 + f·40. For f = 0.1 this is (10, 0) to
            ' (34, 60).
            a = 40
            x1 = 10
            y1 = 0
            x2 = 0.1 * a + 30
            y2 = 60

            Dim l5 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l5.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l5.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' For f = 0.35 the segment runs from 35 on the base to 30 + 0.35·40 = 44 at y = 60.
            x1 = 35
            y1 = 0
            x2 = 0.35 * a + 30
            y2 = 60

            Dim l6 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l6.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l6.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' For f = 0.65 the segment runs from 65 to 30 + 0.65·40 = 56. The sloped segments stop
            ' at y = 60, so the strip above has no vertical dividers.
            x1 = 65
            y1 = 0
            x2 = 0.65 * a + 30
            y2 = 60

            Dim l7 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l7.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l7.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' For f = 0.9 the segment runs from 90 to 30 + 0.9·40 = 66.
            x1 = 90
            y1 = 0
            x2 = 0.9 * a + 30
            y2 = 60

            Dim l8 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l8.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l8.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

        End If

        ' Only rows 0–39 and columns 0 and 1 are written in this method, so rows 40–44 and the
        ' third column stay as they are.
        DataGridView2.RowCount = 45
        DataGridView2.ColumnCount = 3

        ' Every write first moves CurrentCell and then sets its value. This moves the grid's
        ' selection and scroll position with each write, and if a target cell sits in a hidden row
        ' or column the assignment throws and control passes to ErrHandler.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartzolite"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Rich Granitoids"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Alkali Feldspar Granite"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Syenogranite (Granite)"
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Monzogranite (Granite)"
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Granodiorite (Granite)"
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Tonalite"
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Alkali Feldspar Syenite"
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0)
        DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Syenite"
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(0)
        DataGridView2.CurrentCell.Value = "J."
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Monzonite"
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(0)
        DataGridView2.CurrentCell.Value = "K."
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Monzodiorite (An < 50%)"
        ' A key can cover more than one row. Here K is listed once for each name in its field,
        ' told apart by the An value in the name.
        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(0)
        DataGridView2.CurrentCell.Value = "K."
        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Monzogabbro (An > 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(0)
        DataGridView2.CurrentCell.Value = "L."
        DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Diorite (An < 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(0)
        DataGridView2.CurrentCell.Value = "L."
        DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Gabbro (An > 50%)"
        ' L takes a third row for the M < 10% name, and Q does the same at row 22.
        DataGridView2.CurrentCell = DataGridView2.Rows(14).Cells(0)
        DataGridView2.CurrentCell.Value = "L."
        DataGridView2.CurrentCell = DataGridView2.Rows(14).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Anorthosite (M < 10%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(15).Cells(0)
        DataGridView2.CurrentCell.Value = "M."
        DataGridView2.CurrentCell = DataGridView2.Rows(15).Cells(1)
        DataGridView2.CurrentCell.Value = "Alkali Feldspar Syenite"
        DataGridView2.CurrentCell = DataGridView2.Rows(16).Cells(0)
        DataGridView2.CurrentCell.Value = "N."
        DataGridView2.CurrentCell = DataGridView2.Rows(16).Cells(1)
        DataGridView2.CurrentCell.Value = "Syenite"
        DataGridView2.CurrentCell = DataGridView2.Rows(17).Cells(0)
        DataGridView2.CurrentCell.Value = "O."
        DataGridView2.CurrentCell = DataGridView2.Rows(17).Cells(1)
        DataGridView2.CurrentCell.Value = "Monzonite"
        DataGridView2.CurrentCell = DataGridView2.Rows(18).Cells(0)
        DataGridView2.CurrentCell.Value = "P."
        DataGridView2.CurrentCell = DataGridView2.Rows(18).Cells(1)
        DataGridView2.CurrentCell.Value = "Monzodiorite (An < 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(19).Cells(0)
        DataGridView2.CurrentCell.Value = "P."
        DataGridView2.CurrentCell = DataGridView2.Rows(19).Cells(1)
        DataGridView2.CurrentCell.Value = "Monzogabbro (An > 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(20).Cells(0)
        DataGridView2.CurrentCell.Value = "Q."
        DataGridView2.CurrentCell = DataGridView2.Rows(20).Cells(1)
        DataGridView2.CurrentCell.Value = "Diorite (An < 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(21).Cells(0)
        DataGridView2.CurrentCell.Value = "Q."
        DataGridView2.CurrentCell = DataGridView2.Rows(21).Cells(1)
        DataGridView2.CurrentCell.Value = "Gabbro (An > 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(22).Cells(0)
        DataGridView2.CurrentCell.Value = "Q."
        DataGridView2.CurrentCell = DataGridView2.Rows(22).Cells(1)
        DataGridView2.CurrentCell.Value = "Anorthosite (M < 10%)"

        Dim fx As Single
        Dim fy As Single

        ' Labels 1–17 are anchored just below the horizontal lines at y = 97, 89, 59, 19 and 4.
        ' Their fractions fall between the sloped-line fractions 0.10, 0.35, 0.65 and 0.90, so
        ' each label sits inside one field.
        If DisplayFields1 Then

            ' This matches label indices 1–27 created in this call. Labels 18–27 are added only
            ' after the legend is filled, and still only when DisplayFields1 is set.
            nLabelCounter = 27

            'A.
            a = 3
            ' A sits at the centre line x = 50, three units below the Q apex.
            fx = 50
            fy = 97
            ' fx is the output of the X conversion, so ConvYtoPix2 receives the already-converted
            ' fx, not the diagram x. Swapping these two calls would change what ConvYtoPix2 sees.
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            ' Slot 1 of each array belongs to label 1: fx2/fy2 keep the pixel position, and
            ' xg2/yg2 turn it back into axis values of the Points1 series.
            fx2(1) = fx
            fy2(1) = fy
            xg2(1) = Points1.XScreenToValue(fx2(1))
            yg2(1) = Points1.YScreenToValue(fy2(1))
            InitClassLabel(1, fx, fy, "A.")

            'B.
            a = 11
            ' The width at y = 89 is 11 and the left edge is 44.5, so B lands at 44.5 + 0.11·11 =
            ' 45.71.
            fx = 0.11 * a + 44.5
            fy = 89
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(2) = fx
            fy2(2) = fy
            xg2(2) = Points1.XScreenToValue(fx2(2))
            yg2(2) = Points1.YScreenToValue(fy2(2))
            InitClassLabel(2, fx, fy, "B.")

            'C.
            a = 41
            ' a = 41 is the width at y = 59, and the left edge is 29.5. C uses f = 0.04, left of
            ' the 0.10 line, so x = 29.5 + 1.64 = 31.14.
            fx = 0.04 * a + 29.5
            fy = 59
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(3) = fx
            fy2(3) = fy
            xg2(3) = Points1.XScreenToValue(fx2(3))
            yg2(3) = Points1.YScreenToValue(fy2(3))
            InitClassLabel(3, fx, fy, "C.")

            'D.
            fx = 0.14 * a + 29.5
            fy = 59
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(4) = fx
            fy2(4) = fy
            xg2(4) = Points1.XScreenToValue(fx2(4))
            yg2(4) = Points1.YScreenToValue(fy2(4))
            InitClassLabel(4, fx, fy, "D.")

            'E.
            fx = 0.39 * a + 29.5
            fy = 59
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(5) = fx
            fy2(5) = fy
            xg2(5) = Points1.XScreenToValue(fx2(5))
            yg2(5) = Points1.YScreenToValue(fy2(5))
            InitClassLabel(5, fx, fy, "E.")

            'F.
            fx = 0.73 * a + 29.5
            fy = 59
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(6) = fx
            fy2(6) = fy
            xg2(6) = Points1.XScreenToValue(fx2(6))
            yg2(6) = Points1.YScreenToValue(fy2(6))
            InitClassLabel(6, fx, fy, "F.")

            'G.
            fx = 0.97 * a + 29.5
            fy = 59
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(7) = fx
            fy2(7) = fy
            xg2(7) = Points1.XScreenToValue(fx2(7))
            yg2(7) = Points1.YScreenToValue(fy2(7))
            InitClassLabel(7, fx, fy, "G.")

            'H.
            a = 81
            fx = 0.01 * a + 9.5
            fy = 19
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(8) = fx
            fy2(8) = fy
            xg2(8) = Points1.XScreenToValue(fx2(8))
            yg2(8) = Points1.YScreenToValue(fy2(8))
            InitClassLabel(8, fx, fy, "H.")

            'I.
            fx = 0.12 * a + 9.5
            fy = 19
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(9) = fx
            fy2(9) = fy
            xg2(9) = Points1.XScreenToValue(fx2(9))
            yg2(9) = Points1.YScreenToValue(fy2(9))
            InitClassLabel(9, fx, fy, "I.")

            'J.
            fx = 0.37 * a + 9.5
            fy = 19
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(10) = fx
            fy2(10) = fy
            xg2(10) = Points1.XScreenToValue(fx2(10))
            yg2(10) = Points1.YScreenToValue(fy2(10))
            InitClassLabel(10, fx, fy, "J.")

            'K.
            fx = 0.69 * a + 9.5
            fy = 19
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(11) = fx
            fy2(11) = fy
            xg2(11) = Points1.XScreenToValue(fx2(11))
            yg2(11) = Points1.YScreenToValue(fy2(11))
            InitClassLabel(11, fx, fy, "K.")

            'L.
            fx = 0.95 * a + 9.5
            fy = 19
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(12) = fx
            fy2(12) = fy
            xg2(12) = Points1.XScreenToValue(fx2(12))
            yg2(12) = Points1.YScreenToValue(fy2(12))
            InitClassLabel(12, fx, fy, "L.")

            'M.
            a = 96
            ' a = 96 is the width at y = 4, whose left edge is 2, and it is reused by N through Q.
            ' For Q, x = 2 + 0.95 * 96 = 93.2.
            fx = 0.03 * a + 2
            ' M uses f = 0.03, so x = 2 + 2.88 = 4.88.
            fy = 4
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(13) = fx
            fy2(13) = fy
            xg2(13) = Points1.XScreenToValue(fx2(13))
            yg2(13) = Points1.YScreenToValue(fy2(13))
            InitClassLabel(13, fx, fy, "M.")

            'N.
            fx = 0.14 * a + 2
            fy = 4
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(14) = fx
            fy2(14) = fy
            xg2(14) = Points1.XScreenToValue(fx2(14))
            yg2(14) = Points1.YScreenToValue(fy2(14))
            InitClassLabel(14, fx, fy, "N.")

            'O.
            fx = 0.39 * a + 2
            fy = 4
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(15) = fx
            fy2(15) = fy
            xg2(15) = Points1.XScreenToValue(fx2(15))
            yg2(15) = Points1.YScreenToValue(fy2(15))
            InitClassLabel(15, fx, fy, "O.")

            'P.
            fx = 0.69 * a + 2
            fy = 4
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(16) = fx
            fy2(16) = fy
            xg2(16) = Points1.XScreenToValue(fx2(16))
            yg2(16) = Points1.YScreenToValue(fy2(16))
            InitClassLabel(16, fx, fy, "P.")

            'Q.
            fx = 0.95 * a + 2
            fy = 4
            ConvXtoPix2(fx, fy, fx)
            ConvYtoPix2(fx, fy, fy)
            fx2(17) = fx
            fy2(17) = fy
            xg2(17) = Points1.XScreenToValue(fx2(17))
            yg2(17) = Points1.YScreenToValue(fy2(17))
            InitClassLabel(17, fx, fy, "Q.")

        End If

        ' gru holds the width at y = −10 (90, left edge 5), and a is reset to the width at y = −60
        ' (40, left edge 30). Lower segment ends use the same fraction rule with these two widths.
        Dim gru As Single

        ' These items are appended to the list that still holds the upper segments, because
        ' Lines.Clear ran only in the first block.
        If MHD Then

            a = 40
            gru = 90
            ' Full-width horizontal at y = −10, from 5 to 90·1 + 5 = 95.
            x1 = 5
            y1 = -10
            x2 = gru * 1 + 5
            y2 = -10

            Dim l1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l1.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l1.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' Full-width horizontal at y = −60, from 30 to 40 + 30 = 70.
            x1 = 30
            y1 = -60
            x2 = 1 * a + 30
            y2 = -60

            Dim l2 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l2.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l2.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' The f = 0.1 boundary runs from the base straight to y = −60, ending at 30 + 0.1·40 =
            ' 34.
            x1 = 10
            y1 = 0
            x2 = 0.1 * a + 30
            y2 = -60

            Dim l3 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l3.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l3.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' The f = 0.35 boundary stops at y = −10, at 5 + 0.35·90 = 36.5.
            x1 = 35
            y1 = 0
            x2 = 0.35 * gru + 5
            y2 = -10

            Dim l4 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l4.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l4.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' The f = 0.65 boundary also stops at y = −10, at 5 + 0.65·90 = 63.5.
            x1 = 65
            y1 = 0
            x2 = 0.65 * gru + 5
            y2 = -10

            Dim l5 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l5.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l5.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' The f = 0.9 boundary to y = −10 ends at 86. l9 later continues the same fraction
            ' down to y = −60.
            x1 = 90
            y1 = 0
            x2 = 0.9 * gru + 5
            y2 = -10

            Dim l6 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l6.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l6.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' f = 0.5 gives x = 50 at both heights (0.5·90 + 5 and 0.5·40 + 30), so this is a
            ' vertical divider from −10 to −60 that splits the band between them.
            x1 = 0.5 * gru + 5
            y1 = -10
            x2 = 0.5 * a + 30
            y2 = -60

            Dim l7 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l7.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l7.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' The coordinates repeat l4 exactly, so this item is drawn on top of that segment.
            x1 = 35
            y1 = 0
            x2 = 0.35 * gru + 5
            y2 = -10

            Dim l8 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l8.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l8.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' The f = 0.9 boundary runs from the base to y = −60, ending at 0.9·40 + 30 = 66.
            x1 = 90
            y1 = 0
            x2 = 0.9 * a + 30
            y2 = -60

            Dim l9 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            l9.StartPos = New Steema.TeeChart.Drawing.PointDouble(x1, y1)
            l9.EndPos = New Steema.TeeChart.Drawing.PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

        End If

        ' The second half of the legend continues at row 23, right after the last row written
        ' before the labels. Rows 23 and 24 get the same key and name.
        DataGridView2.CurrentCell = DataGridView2.Rows(23).Cells(0)
        DataGridView2.CurrentCell.Value = "A2."
        DataGridView2.CurrentCell = DataGridView2.Rows(23).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Alkali Felds. Syenite"
        DataGridView2.CurrentCell = DataGridView2.Rows(24).Cells(0)
        DataGridView2.CurrentCell.Value = "A2."
        DataGridView2.CurrentCell = DataGridView2.Rows(24).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Alkali Felds. Syenite"
        DataGridView2.CurrentCell = DataGridView2.Rows(25).Cells(0)
        DataGridView2.CurrentCell.Value = "B2."
        DataGridView2.CurrentCell = DataGridView2.Rows(25).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Syenite"
        DataGridView2.CurrentCell = DataGridView2.Rows(26).Cells(0)
        DataGridView2.CurrentCell.Value = "C2."
        DataGridView2.CurrentCell = DataGridView2.Rows(26).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Monzonite"
        DataGridView2.CurrentCell = DataGridView2.Rows(27).Cells(0)
        DataGridView2.CurrentCell.Value = "D2."
        DataGridView2.CurrentCell = DataGridView2.Rows(27).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Monzodiorite (An < 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(28).Cells(0)
        DataGridView2.CurrentCell.Value = "D2."
        DataGridView2.CurrentCell = DataGridView2.Rows(28).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Monzogabbro (An > 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(29).Cells(0)
        DataGridView2.CurrentCell.Value = "E2."
        DataGridView2.CurrentCell = DataGridView2.Rows(29).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Diorite (An < 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(30).Cells(0)
        DataGridView2.CurrentCell.Value = "E2."
        DataGridView2.CurrentCell = DataGridView2.Rows(30).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Gabbro (An > 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(31).Cells(0)
        DataGridView2.CurrentCell.Value = "E2."
        DataGridView2.CurrentCell = DataGridView2.Rows(31).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Anorthosite (M < 10%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(32).Cells(0)
        DataGridView2.CurrentCell.Value = "F2."
        DataGridView2.CurrentCell = DataGridView2.Rows(32).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Syenite"
        DataGridView2.CurrentCell = DataGridView2.Rows(33).Cells(0)
        DataGridView2.CurrentCell.Value = "G2."
        DataGridView2.CurrentCell = DataGridView2.Rows(33).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Monzosyenite"
        DataGridView2.CurrentCell = DataGridView2.Rows(34).Cells(0)
        DataGridView2.CurrentCell.Value = "H2."
        DataGridView2.CurrentCell = DataGridView2.Rows(34).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Monzodiorite (An < 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(35).Cells(0)
        DataGridView2.CurrentCell.Value = "H2."
        DataGridView2.CurrentCell = DataGridView2.Rows(35).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Monzogabbro (An > 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(36).Cells(0)
        DataGridView2.CurrentCell.Value = "I2."
        DataGridView2.CurrentCell = DataGridView2.Rows(36).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Diorite (An < 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(37).Cells(0)
        DataGridView2.CurrentCell.Value = "I2."
        DataGridView2.CurrentCell = DataGridView2.Rows(37).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Gabbro (An > 50%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(38).Cells(0)
        DataGridView2.CurrentCell.Value = "I2."
        DataGridView2.CurrentCell = DataGridView2.Rows(38).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Anorthosite (M < 10%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(39).Cells(0)
        DataGridView2.CurrentCell.Value = "J2."
        DataGridView2.CurrentCell = DataGridView2.Rows(39).Cells(1)
        DataGridView2.CurrentCell.Value = "Foidolite"
        ' Moves the current cell back to the first cell so the grid ends selected and scrolled at
        ' the top, whatever the last write touched.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)

        ' The legend is complete at this point whatever the flags are. Labels 18–27 are built only
        ' under the same flag that set nLabelCounter to 27 earlier in the call.
        If Not DisplayFields1 Then Exit Sub

        ' a = 99 is the width at y = −1, and the left edge is 0.5. A2 uses f = 0.05, so lx = 0.5 +
        ' 4.95 = 5.45.
        a = 99
        Dim lx As Single = 0.05 * a + 0.5
        Dim ly As Single = -1
        ConvXtoPix2(lx, ly, lx)
        ConvYtoPix2(lx, ly, ly)
        ly = ly
        fx2(18) = lx
        fy2(18) = ly
        xg2(18) = Points1.XScreenToValue(fx2(18))
        yg2(18) = Points1.YScreenToValue(fy2(18))
        InitClassLabel(18, lx, ly, "A2.")

        a = 99
        ' B2 uses f = 0.14, between the 0.10 and 0.35 boundaries, so lx = 14.36.
        lx = 0.14 * a + 0.5
        ly = -1
        ConvXtoPix2(lx, ly, lx)
        ConvYtoPix2(lx, ly, ly)
        ly = ly
        fx2(19) = lx
        fy2(19) = ly
        xg2(19) = Points1.XScreenToValue(fx2(19))
        yg2(19) = Points1.YScreenToValue(fy2(19))
        InitClassLabel(19, lx, ly, "B2.")

        a = 99
        ' C2 uses f = 0.39, so lx = 0.5 + 38.61 = 39.11.
        lx = 0.39 * a + 0.5
        ly = -1
        ConvXtoPix2(lx, ly, lx)
        ConvYtoPix2(lx, ly, ly)
        ly = ly
        fx2(20) = lx
        fy2(20) = ly
        xg2(20) = Points1.XScreenToValue(fx2(20))
        yg2(20) = Points1.YScreenToValue(fy2(20))
        InitClassLabel(20, lx, ly, "C2.")

        ' D2 uses f = 0.67, between the 0.65 and 0.90 boundaries, so lx = 66.83.
        lx = 0.67 * a + 0.5
        ly = -1
        ConvXtoPix2(lx, ly, lx)
        ConvYtoPix2(lx, ly, ly)
        ly = ly
        fx2(21) = lx
        fy2(21) = ly
        xg2(21) = Points1.XScreenToValue(fx2(21))
        yg2(21) = Points1.YScreenToValue(fy2(21))
        InitClassLabel(21, lx, ly, "D2.")

        ' E2 uses f = 0.92, right of the 0.9 boundary, so lx = 91.58.
        lx = 0.92 * a + 0.5
        ly = -1
        ConvXtoPix2(lx, ly, lx)
        ConvYtoPix2(lx, ly, ly)
        ly = ly
        fx2(22) = lx
        fy2(22) = ly
        xg2(22) = Points1.XScreenToValue(fx2(22))
        yg2(22) = Points1.YScreenToValue(fy2(22))
        InitClassLabel(22, lx, ly, "E2.")

        ' a = 89 is the width at y = −11, just under the −10 line, and the left edge is 5.5. F2
        ' uses f = 0.05, so lx = 9.95.
        a = 89
        lx = 0.05 * a + 5.5
        ly = -11
        ConvXtoPix2(lx, ly, lx)
        ConvYtoPix2(lx, ly, ly)
        ly = ly
        fx2(23) = lx
        fy2(23) = ly
        xg2(23) = Points1.XScreenToValue(fx2(23))
        yg2(23) = Points1.YScreenToValue(fy2(23))
        InitClassLabel(23, lx, ly, "F2.")

        ' G2 uses f = 0.14, between the 0.1 boundary and the central x = 50 divider, so lx =
        ' 17.96.
        lx = 0.14 * a + 5.5
        ly = -11
        ConvXtoPix2(lx, ly, lx)
        ConvYtoPix2(lx, ly, ly)
        ly = ly
        fx2(24) = lx
        fy2(24) = ly
        xg2(24) = Points1.XScreenToValue(fx2(24))
        yg2(24) = Points1.YScreenToValue(fy2(24))
        InitClassLabel(24, lx, ly, "G2.")

        ' H2 uses f = 0.54, so lx = 53.56, just right of the central divider.
        lx = 0.54 * a + 5.5
        ly = -11
        ConvXtoPix2(lx, ly, lx)
        ConvYtoPix2(lx, ly, ly)
        ly = ly
        fx2(25) = lx
        fy2(25) = ly
        xg2(25) = Points1.XScreenToValue(fx2(25))
        yg2(25) = Points1.YScreenToValue(fy2(25))
        InitClassLabel(25, lx, ly, "H2.")

        ' I2 uses f = 0.92, so lx = 87.38. The 0.9 boundary is at 85.6 at this height, so the
        ' label falls to its right.
        lx = 0.92 * a + 5.5
        ly = -11
        ConvXtoPix2(lx, ly, lx)
        ConvYtoPix2(lx, ly, ly)
        ly = ly
        fx2(26) = lx
        fy2(26) = ly
        xg2(26) = Points1.XScreenToValue(fx2(26))
        yg2(26) = Points1.YScreenToValue(fy2(26))
        InitClassLabel(26, lx, ly, "I2.")

        a = 9
        ' J2 sits on the centre line near the F apex. Its shift below reads m_ClassLabel(1), which
        ' exists only because label 1 was created earlier in this same call under the same flag.
        lx = 50
        ly = -95
        ConvXtoPix2(lx, ly, lx)
        ConvYtoPix2(lx, ly, ly)
        ' This runs after the pixel conversion, so the height from m_ClassLabel(1).Bounds is subtracted in
        ' screen pixels, where a smaller y is higher. The stored axis value below includes this
        ' shift.
        ly = ly - m_ClassLabel(1).Bounds.Height
        ' Slot 27 therefore holds the shifted pixel position, the same point that InitClassLabel
        ' receives.
        fx2(27) = lx
        fy2(27) = ly
        xg2(27) = Points1.XScreenToValue(fx2(27))
        yg2(27) = Points1.YScreenToValue(fy2(27))
        fx2(27) = lx
        InitClassLabel(27, lx, ly, "J2.")

        Exit Sub
ErrHandler:
        ' Only the cursor is restored. Segments, grid rows and labels created before the error are
        ' kept, and the caller gets no sign that the routine stopped early.
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
End Class
