' Draws a fixed set of five boundary segments for a trace-element granite discrimination diagram
' on the DrawLine2 tool, fills DataGridView2 with a numbered legend of four granite classes, and
' places matching class labels on the chart. Lines are drawn only when avx is set and labels only
' when avu is set, while the legend is always written. Each label's data position is turned into
' pixels, stored in axn and axo, and turned back into axis values through Points1.
Imports LogicNP.CryptoLicensing
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Drawing
Imports System.Math
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles

Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Tectonic Discrimination Diagram"
    Public Sub Pearce1984TaYb()
        ' Any runtime error jumps to the Pearce1984 label at the end, so the remaining lines,
        ' legend rows or labels are silently skipped.
        On Error GoTo Pearce1984
        Dim SngX1 As Single
        Dim SngX2 As Single
        Dim SngY1 As Single
        Dim SngY2 As Single

        If avx Then
            DrawLine2.Pen.Color = avs
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Old segments are cleared first, so calling this again replaces the boundaries rather
            ' than stacking duplicates.
            DrawLine2.Lines.Clear()

            ' The coordinates are given in axis units. Segments 1 to 3 meet at (6, 200), and
            ' segments 3 to 5 meet at (6, 8).
            SngX1 = 1 : SngY1 = 140 : SngX2 = 6 : SngY2 = 200
            Dim Item1 As Object = New DrawLineItem(DrawLine2)
            Item1.StartPos = New PointDouble(SngX1, SngY1)
            Item1.EndPos = New PointDouble(SngX2, SngY2)
            ' Setting EnableDraw to False after each item keeps the tool from letting the mouse
            ' add lines.
            DrawLine2.EnableDraw = False

            SngX1 = 6 : SngY1 = 200 : SngX2 = 28 : SngY2 = 1019
            Dim Item2 As Object = New DrawLineItem(DrawLine2)
            Item2.StartPos = New PointDouble(SngX1, SngY1)
            Item2.EndPos = New PointDouble(SngX2, SngY2)
            DrawLine2.EnableDraw = False

            SngX1 = 6 : SngY1 = 200 : SngX2 = 6 : SngY2 = 8
            Dim Item3 As Object = New DrawLineItem(DrawLine2)
            Item3.StartPos = New PointDouble(SngX1, SngY1)
            Item3.EndPos = New PointDouble(SngX2, SngY2)
            DrawLine2.EnableDraw = False

            ' Together with the previous segment, this forms the vertical line at x = 6 from 200
            ' down to 1, split at 8 so the last segment can branch from that point.
            SngX1 = 6 : SngY1 = 8 : SngX2 = 6 : SngY2 = 1
            Dim Item4 As Object = New DrawLineItem(DrawLine2)
            Item4.StartPos = New PointDouble(SngX1, SngY1)
            Item4.EndPos = New PointDouble(SngX2, SngY2)
            DrawLine2.EnableDraw = False

            SngX1 = 6 : SngY1 = 8 : SngX2 = 200 : SngY2 = 400
            Dim Item5 As Object = New DrawLineItem(DrawLine2)
            Item5.StartPos = New PointDouble(SngX1, SngY1)
            Item5.EndPos = New PointDouble(SngX2, SngY2)
            DrawLine2.EnableDraw = False

        End If

        ' The grid gets 27 rows, but only the first four are filled here.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3

        ' Each cell is reached by setting CurrentCell, so the selection ends on the last name
        ' written.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "1."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Syn-Collision Granites"

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "2."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Volcanic Arc Granites"

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "3."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Within Plate Granites"

        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "4."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Orogenic Granites"

        ' The label indices 1 to 4 and the texts "1." to "4." match the legend numbers in column
        ' 0.
        If avu Then
            ᝠᙂ = 6

            ' SngX1 and SngY2 are reused for both the data point and its pixel result. For
            ' example, (5, 800) becomes the pixel pair kept in axn(1) and axo(1).
            SngX1 = 5.0! : SngY2 = 800.0!
            ConvXtoPix2(SngX1, SngY2, SngX1)
            ConvYtoPix2(SngX1, SngY2, SngY2)
            axn(1) = SngX1
            axo(1) = SngY2
            ᝡᙂ(1) = CSng(Points1.XScreenToValue(CInt(axn(1))))
            ᝢᙂ(1) = CSng(Points1.YScreenToValue(CInt(axo(1))))
            ' CInt rounds the pixel position to the nearest whole pixel for the label.
            InitClassLabel(1, CInt(SngX1), CInt(SngY2), "1.")

            SngX1 = 2.0! : SngY2 = 50.0!
            ConvXtoPix2(SngX1, SngY2, SngX1)
            ConvYtoPix2(SngX1, SngY2, SngY2)
            axn(2) = SngX1
            axo(2) = SngY2
            ᝡᙂ(2) = CSng(Points1.XScreenToValue(CInt(axn(2))))
            ᝢᙂ(2) = CSng(Points1.YScreenToValue(CInt(axo(2))))
            InitClassLabel(2, CInt(SngX1), CInt(SngY2), "2.")

            SngX1 = 25.0! : SngY2 = 200.0!
            ConvXtoPix2(SngX1, SngY2, SngX1)
            ConvYtoPix2(SngX1, SngY2, SngY2)
            axn(3) = SngX1
            axo(3) = SngY2
            ᝡᙂ(3) = CSng(Points1.XScreenToValue(CInt(axn(3))))
            ᝢᙂ(3) = CSng(Points1.YScreenToValue(CInt(axo(3))))
            InitClassLabel(3, CInt(SngX1), CInt(SngY2), "3.")

            SngX1 = 150.0! : SngY2 = 30.0!
            ConvXtoPix2(SngX1, SngY2, SngX1)
            ConvYtoPix2(SngX1, SngY2, SngY2)
            axn(4) = SngX1
            axo(4) = SngY2
            ᝡᙂ(4) = CSng(Points1.XScreenToValue(CInt(axn(4))))
            ᝢᙂ(4) = CSng(Points1.YScreenToValue(CInt(axo(4))))
            ' Label 4 is placed at data point (150, 30) in the same way as the first three.
            InitClassLabel(4, CInt(SngX1), CInt(SngY2), "4.")

        End If
' The error handler and the normal path both end here, and nothing is undone.
Pearce1984:

    End Sub

#End Region

End Class
