#Region " Imports "
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools
#End Region

Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the boundary lines of a ternary classification diagram onto a TeeChart chart, fills a
    ''' legend grid with twelve lettered rock names and, when labels are switched on, places the
    ''' matching letters inside the fields. OlPxHblUMafic does all three in turn. The field lines go
    ''' into the DrawLine2 tool as DrawLineItem objects given in chart value coordinates. The legend
    ''' is written cell by cell into DataGridView2 on every call. Each label position is given in
    ''' value coordinates, turned into pixels by ConvXtoPix2 and ConvYtoPix2, kept in XScreen and
    ''' YScreen, mapped back through Points1 into LabelX and LabelY, and then handed to
    ''' InitClassLabel.
    ''' </summary>
    Dim ClassColor As System.Drawing.Color
    Dim ShowLabel As Boolean

    ''' <summary>
    ''' Pixel positions of the class labels, indexed from 1. The upper bound of 40 gives 41
    ''' elements, and this diagram fills only 1 to 12.
    ''' </summary>
    Dim XScreen(40) As Single
    Dim YScreen(40) As Single
    ''' <summary>
    ''' Holds 12 after a call with DisplayLabels set. A call without it leaves the previous value in
    ''' place, which is 0 for a fresh form.
    ''' </summary>
    Dim nLabel As Integer

    ''' <summary>
    ''' Every coordinate below is in chart value units. The triangle has its base at Y = 5 between X
    ''' = 7.25 and X = 92.75, and its apex at (50, 90).
    ''' </summary>
    Public Sub OlPxHblUMafic()
        'This subroutine draw ternary diagram
        Dim X, Y, Ang1, Ang2 As Single
        Dim LineLengthC As Single

        ' When DisplayFieldLines is False, the whole block is skipped. DrawLine2 then keeps
        ' whatever lines, pen and flags it already had, because the Clear below never runs.
        If DisplayFieldLines = True Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            ' Lines added here cannot be picked with the mouse, so they stay where the code puts
            ' them.
            DrawLine2.EnableSelect = False
            ' Clearing first stops repeated calls from piling up copies of the same boundary
            ' lines.
            DrawLine2.Lines.Clear()

            Dim LineLengthB As Single
            Dim X1, Y1, X2, Y2 As Single

            ' 95 is the width of the base. Its 5% and 95% points, each shifted by 2.5, give the
            ' two lower corners.
            LineLengthC = 95.0

            ' This short segment from X 45 to 55 at Y = 90 bounds the small field just under the
            ' apex.
            X1 = 45
            X2 = 55
            Y1 = 90
            Y2 = 90
            ' Each item is declared As Object, so StartPos and EndPos are bound at run time. The
            ' item is given DrawLine2 when it is built and is not added anywhere else, so the
            ' constructor is what places it on the tool.
            Dim Item1 As Object = New DrawLineItem(DrawLine2)
            Item1.StartPos = New PointDouble(X1, Y1)
            Item1.EndPos = New PointDouble(X2, Y2)
            ' Turning off EnableDraw keeps mouse clicks on the chart from adding lines to
            ' DrawLine2.
            DrawLine2.EnableDraw = False
            '//////////////////////////////////////Garis tengah///////////////////////////////////////////////////////////////////////////

            X1 = 20
            X2 = 80
            Y1 = 40
            Y2 = 40
            Dim Item2 As Object = New DrawLineItem(DrawLine2)
            Item2.StartPos = New PointDouble(X1, Y1)
            Item2.EndPos = New PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            'Line 1
            X1 = (LineLengthC * 0.05) + 2.5
            X2 = (LineLengthC * 0.95) + 2.5
            Y1 = 5.0
            Y2 = 5.0
            Dim Item3 As Object = New DrawLineItem(DrawLine2)
            Item3.StartPos = New PointDouble(X1, Y1)
            Item3.EndPos = New PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            'Line 2
            LineLengthC = 95.0
            ' LineLengthC is set again to the same 95. LineLengthB only supplies the apex X
            ' through 10 * 0.5 + 45.
            LineLengthB = 10.0
            ' Ang1 and Ang2 serve only as multipliers in the X values below. Ang1 gives 5 and 95,
            ' and Ang2 gives 50.
            Ang1 = 90.0
            Ang2 = 60.0
            X1 = (LineLengthC * 0.05) + 2.5
            ' 10 * 0.5 + 45 = 50, so the side runs from (7.25, 5) to the apex at (50, 90).
            X2 = (LineLengthB * 0.5) + 45
            Y1 = 5.0
            Y2 = 90.0
            Dim Item4 As Object = New DrawLineItem(DrawLine2)
            Item4.StartPos = New PointDouble(X1, Y1)
            Item4.EndPos = New PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            'Line 3
            X1 = (LineLengthC * 0.95) + 2.5
            X2 = (LineLengthB * 0.5) + 45
            Y1 = 5.0
            Y2 = 90.0
            Dim Item5 As Object = New DrawLineItem(DrawLine2)
            Item5.StartPos = New PointDouble(X1, Y1)
            Item5.EndPos = New PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            'Line 4
            X1 = Ang1 * 0.0 + 5
            X2 = 10
            Y1 = 10
            Y2 = 0.01
            Dim Item6 As Object = New DrawLineItem(DrawLine2)
            Item6.StartPos = New PointDouble(X1, Y1)
            Item6.EndPos = New PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' Ang1 * 1 + 5 = 95, so this segment runs from (95, 10) to (90, 0.01). It mirrors the
            ' previous one about X = 50.
            X1 = Ang1 * 1 + 5.0
            X2 = 90
            Y1 = 10
            Y2 = 0.01
            Dim Item7 As Object = New DrawLineItem(DrawLine2)
            Item7.StartPos = New PointDouble(X1, Y1)
            Item7.EndPos = New PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 50
            ' Ang2 * 0.5 + 20 = 50, giving a vertical line from (50, 0) up to the field line at Y
            ' = 40.
            X2 = (Ang2 * 0.5) + 20
            Y1 = 0
            Y2 = 40
            Dim Item8 As Object = New DrawLineItem(DrawLine2)
            Item8.StartPos = New PointDouble(X1, Y1)
            Item8.EndPos = New PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

        End If

        ' The legend is filled whether or not ShowGrid or ShowLabel is set. It has 27 rows and 3
        ' columns, but only rows 0 to 11 and columns 0 and 1 are written. The counts must be set
        ' before any cell is addressed.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3

        ' Each value is written by first making the target cell current. After the block, the
        ' current cell is row 11, column 1.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        ' Column 0 holds the letter that InitClassLabel draws on the chart, and column 1 holds the
        ' name. Row n pairs with label index n + 1.
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Dunite"

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Pyroxene Peridotite"

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Pyroxene Hornblende Peridotite"

        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Hornblende Peridotite"

        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Olivine Pyroxenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Olivine Hornblende Pyroxenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Olivine Pyroxene Hornblendite"

        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Olivine Hornblendite"

        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0)
        DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1)
        DataGridView2.CurrentCell.Value = "Pyroxenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(0)
        DataGridView2.CurrentCell.Value = "J."
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(1)
        DataGridView2.CurrentCell.Value = "Pyroxene Hornblendite"

        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(0)
        DataGridView2.CurrentCell.Value = "K."
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(1)
        DataGridView2.CurrentCell.Value = "Hornblende Pyroxenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(0)
        DataGridView2.CurrentCell.Value = "L."
        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(1)
        DataGridView2.CurrentCell.Value = "Hornblendite"

        ' When DisplayLabels is False, no label is placed and XScreen, YScreen, LabelX, LabelY and
        ' nLabel keep their earlier values.
        If DisplayLabels = True Then
            ' The label arrays are indexed 1 to 12 and element 0 is not used. XScreen, YScreen,
            ' LabelX and LabelY must hold at least 13 elements before this runs. nLabel matches
            ' the highest index.
            nLabel = 12

            ' Each label row sits just under a boundary line. Here 3 * 0.5 + 48.5 = 50 centres A
            ' at Y = 97.
            LineLengthC = 3
            X = (LineLengthC * 0.5) + 48.5
            Y = 97
            ' X and Y go in as chart values. Going by how XScreen and YScreen are used below, they
            ' come back as pixel positions, written into the third argument.
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            XScreen(1) = X
            YScreen(1) = Y
            ' The screen position is mapped back to Points1's axis values and kept in LabelX and
            ' LabelY alongside the pixel position.
            LabelX(1) = Points1.XScreenToValue(XScreen(1))
            LabelY(1) = Points1.YScreenToValue(YScreen(1))

            ' The label gets the pixel position just computed, and its index matches the XScreen,
            ' YScreen, LabelX and LabelY slot filled above.
            InitClassLabel(1, X, Y, "A.")

            ' B, C and D sit at Y = 87: 13 * 0.05 + 43.5 = 44.15, 13 * 0.5 + 43.5 = 50 and 13 *
            ' 0.84 + 43.5 = 54.42.
            LineLengthC = 13
            X = (LineLengthC * 0.05) + 43.5
            Y = 87
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            XScreen(2) = X
            YScreen(2) = Y

            LabelX(2) = Points1.XScreenToValue(XScreen(2))
            LabelY(2) = Points1.YScreenToValue(YScreen(2))
            InitClassLabel(2, X, Y, "B.")

            ' Same row and width as B, at the centre: 13 * 0.5 + 43.5 = 50.
            X = (LineLengthC * 0.5) + 43.5
            Y = 87
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            XScreen(3) = X
            YScreen(3) = Y
            LabelX(3) = Points1.XScreenToValue(XScreen(3))
            LabelY(3) = Points1.YScreenToValue(YScreen(3))
            InitClassLabel(3, X, Y, "C.")

            ' 13 * 0.84 + 43.5 = 54.42 places D to the right of C at Y = 87.
            X = (LineLengthC * 0.84) + 43.5
            Y = 87
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            XScreen(4) = X
            YScreen(4) = Y
            LabelX(4) = Points1.XScreenToValue(XScreen(4))
            LabelY(4) = Points1.YScreenToValue(YScreen(4))
            InitClassLabel(4, X, Y, "D.")

            ' E to H sit at Y = 39: 61 times 0.02, 0.1, 0.53 and 0.96, plus 19.5, gives about
            ' 20.7, 25.6, 51.8 and 78.1.
            LineLengthC = 61
            X = (LineLengthC * 0.02) + 19.5
            Y = 39
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            XScreen(5) = X
            YScreen(5) = Y
            LabelX(5) = Points1.XScreenToValue(XScreen(5))
            LabelY(5) = Points1.YScreenToValue(YScreen(5))
            InitClassLabel(5, X, Y, "E.")

            ' This X depends on LineLengthC still being 61 from the E row. Reordering these blocks
            ' would shift the label.
            X = (LineLengthC * 0.1) + 19.5
            Y = 39
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            XScreen(6) = X
            YScreen(6) = Y
            LabelX(6) = Points1.XScreenToValue(XScreen(6))
            LabelY(6) = Points1.YScreenToValue(YScreen(6))
            InitClassLabel(6, X, Y, "F.")

            X = (LineLengthC * 0.53) + 19.5
            Y = 39
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            XScreen(7) = X
            YScreen(7) = Y
            LabelX(7) = Points1.XScreenToValue(XScreen(7))
            LabelY(7) = Points1.YScreenToValue(YScreen(7))
            InitClassLabel(7, X, Y, "G.")

            X = (LineLengthC * 0.96) + 19.5
            Y = 39
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            XScreen(8) = X
            YScreen(8) = Y
            LabelX(8) = Points1.XScreenToValue(XScreen(8))
            LabelY(8) = Points1.YScreenToValue(YScreen(8))
            InitClassLabel(8, X, Y, "H.")

            'Mafic
            LineLengthC = 96
            X = (LineLengthC * 0.02) + 2
            Y = 4
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            XScreen(9) = X
            YScreen(9) = Y
            LabelX(9) = Points1.XScreenToValue(XScreen(9))
            LabelY(9) = Points1.YScreenToValue(YScreen(9))
            InitClassLabel(9, X, Y, "I.")

            X = (LineLengthC * 0.1) + 2
            Y = 4
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            XScreen(10) = X
            YScreen(10) = Y
            LabelX(10) = Points1.XScreenToValue(XScreen(10))
            LabelY(10) = Points1.YScreenToValue(YScreen(10))
            InitClassLabel(10, X, Y, "J.")

            ' 96 * 0.52 + 2 = 51.92 puts K just right of the vertical line at X = 50.
            X = (LineLengthC * 0.52) + 2
            Y = 4
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            XScreen(11) = X
            YScreen(11) = Y
            LabelX(11) = Points1.XScreenToValue(XScreen(11))
            LabelY(11) = Points1.YScreenToValue(YScreen(11))
            InitClassLabel(11, X, Y, "K.")

            ' 96 * 0.96 + 2 = 94.16 puts L near the lower right corner, the last of the 12 slots
            ' that nLabel counts.
            X = (LineLengthC * 0.96) + 2
            Y = 4
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            XScreen(12) = X
            YScreen(12) = Y
            LabelX(12) = Points1.XScreenToValue(XScreen(12))
            LabelY(12) = Points1.YScreenToValue(YScreen(12))
            InitClassLabel(12, X, Y, "L.")

        End If

    End Sub

End Class
