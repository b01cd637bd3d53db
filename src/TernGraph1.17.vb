' Draws and labels a ternary classification diagram on a TeeChart form and handles per-point
' marker styles and a one-step redo of undone lines and text boxes. FAPVolcanic adds fixed
' boundary segments to DrawLine2, fills DataGridView2 with the class key, and records label
' anchors by converting axis values to pixels through ConvXtoPix2 and ConvYtoPix2 and back through
' Points1. The remaining conversion routines map between user units, pixels and a 535-unit
' reference size. Redo1 relies on ToolCommand, the counters nLine, nText and nClass, and the
' ClassLabel array staying in step with the drawn lines and RectT tools.
Imports Steema.TeeChart
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles

Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marker code for each point of Points1, indexed by ValueIndex; valid codes are 33 to 44 and
    ''' map to pointer styles in Points1_GetPointerStyle.
    ''' </summary>
    Private ppType() As Single
    ''' <summary>
    ''' Highest point index that Points1_GetPointerStyle accepts; indices above it keep the series'
    ''' default marker.
    ''' </summary>
    Private LPt As Long
    Private nText As Integer
    Private nLine As Integer
    Private EnRep2 As Boolean
    Private TotClsk2 As Boolean
    ''' <summary>
    ''' Pixel x of each class label anchor, filled from index 1; FAPVolcanic uses 1 to 11 of the 41
    ''' slots.
    ''' </summary>
    Private XPoint(40) As Single
    ''' <summary>
    ''' Pixel y paired with XPoint at the same index.
    ''' </summary>
    Private NPoint(40) As Single
    ''' <summary>
    ''' Count of label anchors last filled, set to 11 by FAPVolcanic to match indices 1 to 11.
    ''' </summary>
    Private StartIndex As Integer
    ''' <summary>
    ''' Axis-value x recovered from XPoint through Points1, so the anchor can be located again if
    ''' the chart is resized.
    ''' </summary>
    Private CoorX(40) As Single
    Private CoorY(40) As Single
    ''' <summary>
    ''' One entry per redone action ("UndoLine" or "UndoText"), grown with ReDim Preserve so earlier
    ''' entries survive; nClass is its last index.
    ''' </summary>
    Private ClassLabel() As String
    Private nClass As Integer
    Private ToolCommand As String
    ''' <summary>
    ''' Text rectangle tools indexed by nText, reactivated one at a time by Redo1.
    ''' </summary>
    Private RectT() As RectangleTool

    ''' <summary>
    ''' Builds the field diagram in two independent parts, boundary lines when DisplayFieldLines is
    ''' set and label anchors when DisplayLabels is set, while the key grid is always filled.
    ''' </summary>
    Public Sub FAPVolcanic()
        Dim MF As Single, TR As Single, TP As Single, TA As Single
        Dim BC As Single, Y0 As Single, Y1 As Single
        Dim PH As Single, PB As Single, B As Single
        Dim X0 As Single, X1 As Single

        If DisplayFieldLines Then
            ' Each segment below is placed in axis units, not pixels, so the lines follow the
            ' chart when it is zoomed or resized.
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            DrawLine2.Lines.Clear()
            ' BC and TP act as scale lengths along the two sloping sides; positions along a side
            ' are fractions of them plus an offset, e.g. X0 = 90 * 1.0 + 5 = 95 gives a base line
            ' from (5, 10) to (95, 10).
            BC = 40
            TP = 90.0 : PH = 10.0 : TA = 90.0 : PB = 5.0 : B = 2.5
            X0 = TP * 1.0 + 5.0 : Y0 = 10.0 : X1 = X0 : Y1 = 10.0
            Dim d1 As Object = New DrawLineItem(DrawLine2)
            d1.StartPos = New Steema.TeeChart.Drawing.PointDouble(PB, Y0)
            d1.EndPos = New Steema.TeeChart.Drawing.PointDouble(X0, Y1)
            ' Turns off interactive drawing on the tool after each item, so the user cannot add
            ' segments with the mouse to this fixed set.
            DrawLine2.EnableDraw = False
            PB = 30.0 : X0 = BC * 1.0 + 30.0 : Y0 = 60 : X1 = X0 : Y1 = 60.0
            Dim d2 As Object = New DrawLineItem(DrawLine2)
            d2.StartPos = New Steema.TeeChart.Drawing.PointDouble(PB, Y0)
            d2.EndPos = New Steema.TeeChart.Drawing.PointDouble(X0, Y1)
            DrawLine2.EnableDraw = False
            ' Sloping segment from (90 * 0.9 + 5, 10) = (86, 10) up to (40 * 0.9 + 30, 60) = (66,
            ' 60).
            PB = TA * 0.9 + 5.0 : X0 = BC * 0.9 + 30.0 : Y0 = 10 : X1 = X0 : Y1 = 60.0
            Dim d3 As Object = New DrawLineItem(DrawLine2)
            d3.StartPos = New Steema.TeeChart.Drawing.PointDouble(PB, Y0)
            d3.EndPos = New Steema.TeeChart.Drawing.PointDouble(X0, Y1)
            DrawLine2.EnableDraw = False
            ' Segment from (10, 0) to (40 * 0.1 + 30, 60) = (34, 60).
            PB = 10.0 : X0 = BC * 0.1 + 30.0 : Y0 = 0 : X1 = X0 : Y1 = 60.0
            Dim d4 As Object = New DrawLineItem(DrawLine2)
            d4.StartPos = New Steema.TeeChart.Drawing.PointDouble(PB, Y0)
            d4.EndPos = New Steema.TeeChart.Drawing.PointDouble(X0, Y1)
            DrawLine2.EnableDraw = False
            PB = 35.0 : X0 = TP * 0.35 + 5.0 : Y0 = 0 : X1 = X0 : Y1 = 10.0
            Dim d5 As Object = New DrawLineItem(DrawLine2)
            d5.StartPos = New Steema.TeeChart.Drawing.PointDouble(PB, Y0)
            d5.EndPos = New Steema.TeeChart.Drawing.PointDouble(X0, Y1)
            DrawLine2.EnableDraw = False
            PB = 65.0 : X0 = TP * 0.65 + 5.0 : Y0 = 0 : X1 = X0 : Y1 = 10.0
            Dim d6 As Object = New DrawLineItem(DrawLine2)
            d6.StartPos = New Steema.TeeChart.Drawing.PointDouble(PB, Y0)
            d6.EndPos = New Steema.TeeChart.Drawing.PointDouble(X0, Y1)
            DrawLine2.EnableDraw = False
            PB = 90.0 : X0 = TP * 0.9 + 5.0 : Y0 = 0 : X1 = X0 : Y1 = 10.0
            DrawLine2.EnableDraw = False
            ' Vertical segment from (50, 10) to (50, 90) down the middle of the diagram.
            PB = 50.0 : X0 = 50.0 : Y0 = 10.0 : X1 = 50.0 : Y1 = 90.0
            Dim d10 As Object = New DrawLineItem(DrawLine2)
            d10.StartPos = New Steema.TeeChart.Drawing.PointDouble(PB, Y0)
            d10.EndPos = New Steema.TeeChart.Drawing.PointDouble(X0, Y1)
            DrawLine2.EnableDraw = False
            PB = 35.0 : X0 = TP * 0.35 + 5.0 : Y0 = 0 : X1 = X0 : Y1 = 10.0
            Dim d11 As Object = New DrawLineItem(DrawLine2)
            d11.StartPos = New Steema.TeeChart.Drawing.PointDouble(PB, Y0)
            d11.EndPos = New Steema.TeeChart.Drawing.PointDouble(X0, Y1)
            DrawLine2.EnableDraw = False
            PB = 90.0 : X0 = BC * 0.9 + 30.0 : Y0 = 0 : X1 = X0 : Y1 = 60.0
            Dim d12 As Object = New DrawLineItem(DrawLine2)
            d12.StartPos = New Steema.TeeChart.Drawing.PointDouble(PB, Y0)
            d12.EndPos = New Steema.TeeChart.Drawing.PointDouble(X0, Y1)
            DrawLine2.EnableDraw = False
            ' Short horizontal segment at y = 90, from 45 + 0 to 45 + 10, i.e. (45, 90) to (55,
            ' 90).
            PB = PH * 0.0 + 45.0 : X0 = PH * 1.0 + 45.0 : Y0 = 90 : X1 = X0 : Y1 = 90.0
            Dim d25 As Object = New DrawLineItem(DrawLine2)
            d25.StartPos = New Steema.TeeChart.Drawing.PointDouble(PB, Y0)
            d25.EndPos = New Steema.TeeChart.Drawing.PointDouble(X0, Y1)
            DrawLine2.EnableDraw = False
        End If

        ' The grid has 27 rows and 3 columns, but only rows 0 to 13 and columns 0 and 1 are filled
        ' here, so the remaining cells stay empty. A letter may repeat when one field holds two
        ' rock names.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3
        ' Every value is written through CurrentCell, so the selection moves with each write and
        ' finishes on row 13, column 1.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Alkali Feldspar Trachyte"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Trachyte"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Foid Bearing Latite"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Basalt (M = 35-90% or SiO2 < 52%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Andesite (M = 0-35% or SiO2 > 52%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Phonolite"
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Tephritic Phonolite"
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Phonolitic Basanite (Olivine > 10%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1)
        DataGridView2.CurrentCell.Value = "Phonolitic Tephrite (Olivine < 10%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(0)
        DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(1)
        DataGridView2.CurrentCell.Value = "Basanite (Olivine > 10%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(0)
        DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(1)
        DataGridView2.CurrentCell.Value = "Tephrite (Olivine < 10%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(0)
        DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(1)
        DataGridView2.CurrentCell.Value = "Phonolitic Foidite"
        DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(0)
        DataGridView2.CurrentCell.Value = "J."
        DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(1)
        DataGridView2.CurrentCell.Value = "Tephritic Foidite"
        DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(0)
        DataGridView2.CurrentCell.Value = "K."
        DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(1)
        DataGridView2.CurrentCell.Value = "Foidite"

        If DisplayLabels = True Then

            ' Records how many anchors follow, 11, matching the labels "A." to "K.".
            StartIndex = 11

            ' Anchor positions are fractions of BC plus an offset in axis units, e.g. 97 * 0.03 +
            ' 1.5 = 4.41 at y = 3 for "A.".
            BC = 97.0 : MF = BC * 0.03 + 1.5 : TR = 3.0
            ' After this call MF holds the pixel x, because it is passed as the output. The next
            ' call still reads TR as an axis y and replaces it with the pixel y.
            ConvXtoPix2(MF, TR, MF)
            ConvYtoPix2(MF, TR, TR)
            TR = TR
            XPoint(1) = MF : NPoint(1) = TR
            ' Converts the pixel pair back to axis values, so CoorX and CoorY hold the anchor in
            ' chart units, rounded through the integer pixel.
            CoorX(1) = Points1.XScreenToValue(CInt(XPoint(1)))
            CoorY(1) = Points1.YScreenToValue(CInt(NPoint(1)))
            ' Passes the index, the integer pixel position and the key letter, which matches
            ' column 0 of the grid.
            InitClassLabel(1, CInt(MF), CInt(TR), "A.")
            MF = BC * 0.12 + 0.5 : TR = 3.0
            ConvXtoPix2(MF, TR, MF)
            ConvYtoPix2(MF, TR, TR)
            TR = TR
            XPoint(2) = MF : NPoint(2) = TR
            CoorX(2) = Points1.XScreenToValue(CInt(XPoint(2)))
            CoorY(2) = Points1.YScreenToValue(CInt(NPoint(2)))
            InitClassLabel(2, CInt(MF), CInt(TR), "B.")
            MF = BC * 0.37 + 1.5 : TR = 3.0
            ConvXtoPix2(MF, TR, MF)
            ConvYtoPix2(MF, TR, TR)
            TR = TR
            XPoint(3) = MF : NPoint(3) = TR
            CoorX(3) = Points1.XScreenToValue(CInt(XPoint(3)))
            CoorY(3) = Points1.YScreenToValue(CInt(NPoint(3)))
            InitClassLabel(3, CInt(MF), CInt(TR), "C.")
            MF = BC * 0.67 + 1.5 : TR = 3.0
            ConvXtoPix2(MF, TR, MF)
            ConvYtoPix2(MF, TR, TR)
            TR = TR
            XPoint(4) = MF : NPoint(4) = TR
            CoorX(4) = Points1.XScreenToValue(CInt(XPoint(4)))
            CoorY(4) = Points1.YScreenToValue(CInt(NPoint(4)))
            InitClassLabel(4, CInt(MF), CInt(TR), "D.")
            ' The second row of labels uses BC = 89 at y = 13, e.g. 89 * 0.12 + 5.5 = 16.18 for
            ' "F.".
            BC = 89.0 : MF = BC * 0.03 + 5.5 : TR = 13.0
            ConvXtoPix2(MF, TR, MF)
            ConvYtoPix2(MF, TR, TR)
            TR = TR
            XPoint(5) = MF : NPoint(5) = TR
            CoorX(5) = Points1.XScreenToValue(CInt(XPoint(5)))
            CoorY(5) = Points1.YScreenToValue(CInt(NPoint(5)))
            InitClassLabel(5, CInt(MF), CInt(TR), "E.")
            MF = BC * 0.12 + 5.5 : TR = 13.0
            ConvXtoPix2(MF, TR, MF)
            ConvYtoPix2(MF, TR, TR)
            TR = TR
            XPoint(6) = MF : NPoint(6) = TR
            CoorX(6) = Points1.XScreenToValue(CInt(XPoint(6)))
            CoorY(6) = Points1.YScreenToValue(CInt(NPoint(6)))
            InitClassLabel(6, CInt(MF), CInt(TR), "F.")
            MF = BC * 0.52 + 5.5 : TR = 13.0
            ConvXtoPix2(MF, TR, MF)
            ConvYtoPix2(MF, TR, TR)
            TR = TR
            XPoint(7) = MF : NPoint(7) = TR
            CoorX(7) = Points1.XScreenToValue(CInt(XPoint(7)))
            CoorY(7) = Points1.YScreenToValue(CInt(NPoint(7)))
            InitClassLabel(7, CInt(MF), CInt(TR), "G.")
            MF = BC * 0.94 + 5.5 : TR = 13.0
            ConvXtoPix2(MF, TR, MF)
            ConvYtoPix2(MF, TR, TR)
            TR = TR
            XPoint(8) = MF : NPoint(8) = TR
            CoorX(8) = Points1.XScreenToValue(CInt(XPoint(8)))
            CoorY(8) = Points1.YScreenToValue(CInt(NPoint(8)))
            InitClassLabel(8, CInt(MF), CInt(TR), "H.")

            ' Labels in the upper part sit at y = 63 with BC = 66.5, e.g. 66.5 * 0.04 + 31.5 =
            ' 34.16 for "I.".
            BC = 66.5 : MF = BC * 0.04 + 31.5 : TR = 63.0
            ConvXtoPix2(MF, TR, MF)
            ConvYtoPix2(MF, TR, TR)
            TR = TR
            XPoint(9) = MF : NPoint(9) = TR
            CoorX(9) = Points1.XScreenToValue(CInt(XPoint(9)))
            CoorY(9) = Points1.YScreenToValue(CInt(NPoint(9)))
            InitClassLabel(9, CInt(MF), CInt(TR), "I.")
            MF = BC * 0.54 + 30.5 : TR = 63.0
            ConvXtoPix2(MF, TR, MF)
            ConvYtoPix2(MF, TR, TR)
            TR = TR
            XPoint(10) = MF : NPoint(10) = TR
            CoorX(10) = Points1.XScreenToValue(CInt(XPoint(10)))
            CoorY(10) = Points1.YScreenToValue(CInt(NPoint(10)))
            InitClassLabel(10, CInt(MF), CInt(TR), "J.")
            ' "K." is placed directly at (50, 95) near the apex rather than as a fraction of BC.
            BC = 9.0 : MF = 50.0 : TR = 95.0
            ConvXtoPix2(MF, TR, MF)
            ConvYtoPix2(MF, TR, TR)
            TR = TR
            XPoint(11) = MF : NPoint(11) = TR
            CoorX(11) = Points1.XScreenToValue(CInt(XPoint(11)))
            CoorY(11) = Points1.YScreenToValue(CInt(NPoint(11)))
            XPoint(11) = MF
            InitClassLabel(11, CInt(MF), CInt(TR), "K.")

        End If
    End Sub

    Sub ConvPix(ByVal XCoord As Single, ByVal XPix As Single)


    End Sub

    ''' <summary>
    ''' Chooses the marker shape for each point as TeeChart draws it, based on its code in ppType.
    ''' </summary>
    Private Sub Points1_GetPointerStyle(series As Object, e As GetPointerStyleEventArgs) Handles Points1.GetPointerStyle
        ' Any runtime error, such as ppType not yet allocated or an index beyond its bounds, jumps
        ' to the end and leaves the default style.
        On Error GoTo LAbel1
        If e.ValueIndex < 0 Or e.ValueIndex > LPt Then
            Exit Sub
        End If
        ' Codes outside 33 to 44 are written back as 33 in the array, so such a point is drawn as
        ' a rectangle from then on.
        If ppType(e.ValueIndex) < 33 Or ppType(e.ValueIndex) > 44 Then
            ppType(e.ValueIndex) = 33
        End If
        If ppType(e.ValueIndex) = 33 Then e.Style = PointerStyles.Rectangle
        If ppType(e.ValueIndex) = 34 Then e.Style = PointerStyles.Circle
        If ppType(e.ValueIndex) = 35 Then e.Style = PointerStyles.Triangle
        If ppType(e.ValueIndex) = 36 Then e.Style = PointerStyles.DownTriangle
        If ppType(e.ValueIndex) = 37 Then e.Style = PointerStyles.Cross
        If ppType(e.ValueIndex) = 38 Then e.Style = PointerStyles.DiagCross
        If ppType(e.ValueIndex) = 39 Then e.Style = PointerStyles.Star
        If ppType(e.ValueIndex) = 40 Then e.Style = PointerStyles.Diamond
        If ppType(e.ValueIndex) = 41 Then e.Style = PointerStyles.LeftTriangle
        If ppType(e.ValueIndex) = 42 Then e.Style = PointerStyles.RightTriangle
        If ppType(e.ValueIndex) = 43 Then e.Style = PointerStyles.Hexagon
        ' Code 44 draws no marker, hiding the point while it stays in the series.
        If ppType(e.ValueIndex) = 44 Then e.Style = PointerStyles.Nothing
LAbel1:
    End Sub

    ''' <summary>
    ''' Linear map over a fixed x range starting at -10 and 120 units wide onto the full chart
    ''' width, e.g. x = 50 gives 60 * Width / 120, half the width.
    ''' </summary>
    Sub ConvXtoPix(ByRef XUser1 As Single, ByRef XPix1 As Single)
        Dim WidthW As Integer
        WidthW = TChart1.Width
        XPix1 = (XUser1 - -10) * (WidthW / 120)

    End Sub
    ''' <summary>
    ''' Uses the bottom axis's own scaling, so margins and zoom are included; YUser1 is not used.
    ''' </summary>
    Sub ConvXtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef XPix1 As Integer)
        XPix1 = Points1.Chart.Axes.Bottom.CalcXPosValue(XUser1)
        ' The absolute value keeps the result non-negative for positions left of the chart's
        ' origin.
        XPix1 = Math.Abs(XPix1)
    End Sub

    Sub ConvYtoPix(ByRef YUser1 As Single, ByRef YPix1 As Single)
        Dim HeightW As Integer
        HeightW = TChart1.Height
        ' Offsets by the left axis minimum but divides the height by the maximum alone, so the two
        ' give the same result only when the minimum is 0.
        YPix1 = (YUser1 - Points1.Chart.Axes.Left.Minimum) * (HeightW / Points1.Chart.Axes.Left.Maximum)
    End Sub
    ''' <summary>
    ''' Counterpart of ConvXtoPix2 using the left axis; XUser1 is not used.
    ''' </summary>
    Sub ConvYtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef YPix1 As Integer)

        YPix1 = Points1.Chart.Axes.Left.CalcYPosValue(YUser1)
        YPix1 = Math.Abs(YPix1)
    End Sub
    ''' <summary>
    ''' Rescales an x measured against a reference width of 535 to the current chart width and
    ''' rounds it, e.g. 535 becomes the full width.
    ''' </summary>
    Sub ConvertX(ByRef XCoord1 As Single)
        Dim XTString As Single, TXPix As Single, ForXUser As Single
        XTString = TChart1.Width
        TXPix = TChart1.Height
        ForXUser = (XCoord1 / 535) * XTString
        XCoord1 = CInt(ForXUser)
    End Sub
    ''' <summary>
    ''' Rescales y against the same 535 reference using the chart's bounds height, rounding the
    ''' result, e.g. 267.5 becomes half the height.
    ''' </summary>
    Sub ConvertY(ByRef YCoord1 As Single, ByVal THeight1 As Single)

        Dim YTString As Single, TYPix As Single, THeight As Single
        Dim ForYUser As Single
        YTString = TChart1.Width
        THeight = TChart1.Bounds.Height

        YTString = (YCoord1 / 96)
        TYPix = (THeight / 96)
        ForYUser = YCoord1
        ForYUser = ForYUser * (THeight / 535)
        YCoord1 = CInt(ForYUser)


    End Sub

    ''' <summary>
    ''' Menu handler that performs the redo.
    ''' </summary>
    Private Sub art(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        Redo1()
    End Sub

    ''' <summary>
    ''' Reverses the last undo named by ToolCommand. The counters are incremented first, because
    ''' they point at the last visible item.
    ''' </summary>
    Sub Redo1()

        If ToolCommand = "UndoLine" Then
            nClass += 1
            nLine += 1
            ' The line is only hidden on undo, not removed, so showing its pen again restores it
            ' at index nLine - 1.
            DrawLine1.Lines(nLine - 1).Pen.Visible = True
            ' Every redo adds a ClassLabel entry and moves nClass to it, keeping the array length
            ' tied to the counter.
            ReDim Preserve ClassLabel(nClass)
            ClassLabel(nClass) = "UndoLine"
        End If


        If ToolCommand = "UndoText" Then
            nText += 1
            nClass += 1
            ' Reactivating the tool at the new nText brings its text box back. RectT must already
            ' hold an entry at that index.
            RectT(nText).Active = True
            ReDim Preserve ClassLabel(nClass)
            ClassLabel(nClass) = "UndoText"
        End If

        ' Disables the menu item after one redo, so another redo needs the item enabled again.
        ToolStripMenuItem11.Enabled = False

    End Sub
    Sub ConvClassLabel(ByVal LabelXCoord As Single, ByVal LabelYCoord As Single, ByVal NumberLabel As Integer)

    End Sub
End Class
