' Draws one of two triangular classification diagrams on the form's chart and fills the legend
' grid to match. Each procedure runs in three stages. If DisplayFieldLines is set, it clears the
' DrawLine2 tool and adds boundary segments in chart data units. It then writes letter and name
' pairs into DataGridView2. If DisplayLabels is set, it places lettered labels. The coordinates
' describe a triangle with its apex at (50, 100) and its base along y = 0 from x = 0 to 100, so at
' height y the left edge is at x = y/2 and the right edge at 100 − y/2.
Imports Steema.TeeChart.Drawing

Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Dim linecolor1 As Color
    Dim points, tern As Boolean
    ''' <summary>
    ''' Screen-pixel label positions, indexed from 1 up to num_data; slot 0 is never written here,
    ''' and with 41 entries (0 to 40) a diagram can place at most 40 labels.
    ''' </summary>
    Dim LblXPix1(40), LblYPix1(40) As Single
    ''' <summary>
    ''' Set to the number of labels placed by the latest diagram drawn with DisplayLabels on; left
    ''' unchanged when labels are off.
    ''' </summary>
    Dim num_data As Integer
    ''' <summary>
    ''' The same label positions mapped back from pixels to Points1 axis values, filled slot for
    ''' slot alongside LblXPix1 and LblYPix1.
    ''' </summary>
    Dim LblXBase1(40), LblYBase1(40) As Single

    ''' <summary>
    ''' Builds the diagram cut by four horizontal segments and two slanted lines meeting at the
    ''' middle of the top segment, then lists nine named fields, A to I.
    ''' </summary>
    Sub PlagPxOlGabbroic()
        Dim pwidth As Single
        Dim subwidth As Single
        Dim x1, y1, x2, y2 As Single
        Dim xenter As Single
        Dim yenter As Single
        ' Clear runs before any item is added, so calling this again, or after Sandstones,
        ' replaces the field lines rather than stacking them.
        If DisplayFieldLines = True Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            DrawLine2.Lines.Clear()
            ' Each horizontal segment spans the triangle edge to edge: at y = 90 the half-width is
            ' (100 − 90)/2 = 5, giving x from 45 to 55; the same rule gives 32.5–67.5 at y = 65,
            ' 17.5–82.5 at y = 35 and 5–95 at y = 10.
            x1 = 45
            x2 = 55
            y1 = 90
            y2 = 90
            ' The item is attached to DrawLine2 only through its constructor, and nothing else
            ' adds it to Lines; because it is declared As Object, StartPos and EndPos are set by
            ' late binding.
            Dim line1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            line1.StartPos = New PointDouble(x1, y1)
            line1.EndPos = New PointDouble(x2, y2)
            ' Turning EnableDraw off after each item stops mouse clicks on the chart from drawing
            ' extra lines with this tool.
            DrawLine2.EnableDraw = False
            DrawLine2.Pen.Style = System.Drawing.Drawing2D.DashStyle.Dash
            x1 = 32.5
            x2 = 67.5
            y1 = 65
            y2 = 65
            Dim line2 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            line2.StartPos = New PointDouble(x1, y1)
            line2.EndPos = New PointDouble(x2, y2)
            DrawLine2.EnableDraw = False
            x1 = 17.5
            x2 = 82.5
            y1 = 35
            y2 = 35
            Dim line3 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            line3.StartPos = New PointDouble(x1, y1)
            line3.EndPos = New PointDouble(x2, y2)
            DrawLine2.EnableDraw = False
            DrawLine2.Pen.Style = System.Drawing.Drawing2D.DashStyle.Solid
            x1 = 5
            x2 = 95
            y1 = 10
            y2 = 10
            Dim line4 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            line4.StartPos = New PointDouble(x1, y1)
            line4.EndPos = New PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' pwidth is the length of the y = 10 segment (95 − 5) and subwidth the length of the y
            ' = 90 segment (55 − 45); each slanted line starts at a fraction along the first and
            ' ends at the middle of the second.
            pwidth = 90
            subwidth = 10
            ' Worked: x1 = 90 × 0.065 + 5 = 10.85 and x2 = 10 × 0.5 + 45 = 50, so the segment
            ' climbs from (10.85, 10) to (50, 90).
            x1 = (pwidth * 0.065 + 5)
            x2 = (subwidth * 0.5 + 45)
            y1 = 10
            y2 = 90
            Dim line5 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            line5.StartPos = New PointDouble(x1, y1)
            line5.EndPos = New PointDouble(x2, y2)
            DrawLine2.EnableDraw = False
            ' This mirrors the previous line, since 0.935 = 1 − 0.065: 90 × 0.935 + 5 = 89.15, so
            ' both slanted lines meet at (50, 90).
            x1 = (pwidth * 0.935 + 5)
            x2 = (subwidth * 0.5 + 45)
            y1 = 10
            y2 = 90
            Dim line6 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            line6.StartPos = New PointDouble(x1, y1)
            line6.EndPos = New PointDouble(x2, y2)
            DrawLine2.EnableDraw = False
        End If
        ' The grid is sized to 27 rows by 3 columns whether or not field lines or labels are
        ' shown; only rows 0 to 8 receive text here.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3
        ' Each cell is made current before its Value is set, so the grid's current cell ends on
        ' the last one written.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Anorthosite"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Gabbro"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Olivine Gabbro"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Troctolite"
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Gabbronorite"
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Olivine Gabbronorite"
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Norite"
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Olivine Norite"
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0)
        DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1)
        DataGridView2.CurrentCell.Value = "Plagioclase Bearing UMafics"

        ' Label positions are worked out in chart data units, mostly one unit below a boundary
        ' segment, and then converted to pixels.
        If DisplayLabels = True Then

            ' Matches the nine labels written to slots 1 to 9 below.
            num_data = 9
            pwidth = 3
            ' Worked: 3 × 0.5 + 48.5 = 50, so label A sits on the triangle's axis at y = 97, above
            ' the top segment at y = 90.
            xenter = (pwidth * 0.5 + 48.5)
            yenter = 97
            Dim text1 As String
            ' xenter is both the value read and the variable passed to receive the result, so
            ' ConvYtoPix2 gets whatever xenter holds after ConvXtoPix2 returns; keep this call
            ' order if either line changes.
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(1) = xenter
            LblYPix1(1) = yenter
            ' The pixel position is mapped back through Points1's axes and stored separately, so
            ' each label keeps both its pixel and its axis-value position.
            LblXBase1(1) = Points1.XScreenToValue(LblXPix1(1))
            LblYBase1(1) = Points1.YScreenToValue(LblYPix1(1))
            text1 = "A."
            ' InitClassLabel receives the slot number, the pixel position and the letter text.
            InitClassLabel(1, xenter, yenter, text1)
            pwidth = 13
            ' B, C and D share y = 87 and pwidth = 13, with fractions 0.04, 0.5 and 0.84 plus
            ' 43.5, giving x = 44.02, 50 and 54.42.
            xenter = (pwidth * 0.04 + 43.5)
            yenter = 87
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(2) = xenter
            LblYPix1(2) = yenter
            LblXBase1(2) = Points1.XScreenToValue(LblXPix1(2))
            LblYBase1(2) = Points1.YScreenToValue(LblYPix1(2))
            text1 = "B."
            InitClassLabel(2, xenter, yenter, text1)
            xenter = (pwidth * 0.5 + 43.5)
            yenter = 87
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(3) = xenter
            LblYPix1(3) = yenter
            LblXBase1(3) = Points1.XScreenToValue(LblXPix1(3))
            LblYBase1(3) = Points1.YScreenToValue(LblYPix1(3))
            text1 = "C."
            InitClassLabel(3, xenter, yenter, text1)
            xenter = (pwidth * 0.84 + 43.5)
            yenter = 87
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(4) = xenter
            LblYPix1(4) = yenter
            LblXBase1(4) = Points1.XScreenToValue(LblXPix1(4))
            LblYBase1(4) = Points1.YScreenToValue(LblYPix1(4))
            text1 = "D."
            InitClassLabel(4, xenter, yenter, text1)

            ' E and F sit at y = 64: 36 × 0.03 + 32 = 33.08 and 36 × 0.2 + 32 = 39.2.
            pwidth = 36
            xenter = (pwidth * 0.03 + 32)
            yenter = 64
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(5) = xenter
            LblYPix1(5) = yenter
            LblXBase1(5) = Points1.XScreenToValue(LblXPix1(5))
            LblYBase1(5) = Points1.YScreenToValue(LblYPix1(5))
            text1 = "E."
            InitClassLabel(5, xenter, yenter, text1)
            xenter = (pwidth * 0.2 + 32)
            yenter = 64
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(6) = xenter
            LblYPix1(6) = yenter
            LblXBase1(6) = Points1.XScreenToValue(LblXPix1(6))
            LblYBase1(6) = Points1.YScreenToValue(LblYPix1(6))
            text1 = "F"
            InitClassLabel(6, xenter, yenter, text1)

            ' G and H sit at y = 34: 66 × 0.02 + 17 = 18.32 and 66 × 0.12 + 17 = 24.92.
            pwidth = 66
            xenter = (pwidth * 0.02 + 17)
            yenter = 34
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(7) = xenter
            LblYPix1(7) = yenter
            LblXBase1(7) = Points1.XScreenToValue(LblXPix1(7))
            LblYBase1(7) = Points1.YScreenToValue(LblYPix1(7))
            text1 = "G."
            InitClassLabel(7, xenter, yenter, text1)
            xenter = (pwidth * 0.12 + 17)
            yenter = 34
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(8) = xenter
            LblYPix1(8) = yenter
            LblXBase1(8) = Points1.XScreenToValue(LblXPix1(8))
            LblYBase1(8) = Points1.YScreenToValue(LblYPix1(8))
            text1 = "H."
            InitClassLabel(8, xenter, yenter, text1)

            pwidth = 95
            xenter = (pwidth * 0.02 + 2.5)
            yenter = 5
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(9) = xenter
            LblYPix1(9) = yenter
            LblXBase1(9) = Points1.XScreenToValue(LblXPix1(9))
            LblYBase1(9) = Points1.YScreenToValue(LblYPix1(9))
            text1 = "I."
            InitClassLabel(9, xenter, yenter, text1)

        End If
    End Sub

    ''' <summary>
    ''' Builds the diagram with seven boundary segments, eight legend rows (two of them naming
    ''' groups of fields) and six lettered labels.
    ''' </summary>
    Sub Sandstones()
        Dim pwidth As Single
        Dim midwidth As Single
        Dim subwidth As Single
        Dim subheight As Single
        Dim tipwidth As Single
        Dim tipheight As Single
        Dim x1, y1, x2, y2 As Single
        Dim xenter As Single
        Dim yenter As Single
        ' As in PlagPxOlGabbroic, existing field lines are cleared before the new ones are added.
        If DisplayFieldLines = True Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            DrawLine2.Lines.Clear()

            ' Several terms below multiply one of these widths by 0 or 1, so only the constant or
            ' the width itself counts; for example, pwidth × 0 + 25/2 is just 12.5.
            pwidth = 75
            midwidth = 60
            subwidth = 15
            subheight = 25
            tipwidth = 10
            tipheight = 5
            ' Runs from the base at x = 25 up to the left edge at y = 25, where that edge is at x
            ' = 25/2 = 12.5.
            x1 = 25
            x2 = (pwidth * 0 + 25 / 2)
            y1 = 0
            y2 = 25
            Dim line1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            line1.StartPos = New PointDouble(x1, y1)
            line1.EndPos = New PointDouble(x2, y2)
            DrawLine2.EnableDraw = False
            x1 = (pwidth * 0.8 + 25 / 2)
            x2 = (subwidth * 0 + 85 / 2)
            y1 = 25
            y2 = 85
            Dim line2 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            line2.StartPos = New PointDouble(x1, y1)
            line2.EndPos = New PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            x1 = (tipwidth * 0.5 + 45)
            x2 = (tipheight * 0 + 95 / 2)
            y1 = 90
            y2 = 95
            Dim line3 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            line3.StartPos = New PointDouble(x1, y1)
            line3.EndPos = New PointDouble(x2, y2)
            DrawLine2.EnableDraw = False
            x1 = (tipwidth * 0.5 + 45)
            x2 = (tipheight * 1 + 95 / 2)
            y1 = 90
            y2 = 95
            Dim line4 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            line4.StartPos = New PointDouble(x1, y1)
            line4.EndPos = New PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            x1 = (subheight * 1 + 37.5)
            x2 = 25
            y1 = 75
            y2 = 0
            Dim line5 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            line5.StartPos = New PointDouble(x1, y1)
            line5.EndPos = New PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' Runs from (72.5, 25) to x = 60 + 20 = 80 at y = 40, which lies on the right edge
            ' (100 − 40/2).
            x1 = (pwidth * 0.8 + 25 / 2)
            x2 = (midwidth * 1 + 20)
            y1 = 25
            y2 = 40
            Dim line6 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            line6.StartPos = New PointDouble(x1, y1)
            line6.EndPos = New PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

            ' Joins the base at x = 60 to the shared interior point (72.5, 25).
            x1 = 60
            x2 = (pwidth * 0.8 + 25 / 2)
            y1 = 0
            y2 = 25
            Dim line7 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            line7.StartPos = New PointDouble(x1, y1)
            line7.EndPos = New PointDouble(x2, y2)
            DrawLine2.EnableDraw = False

        End If
        ' The grid keeps the same 27 × 3 size; rows 0 to 7 are written here.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Arenite (Orthoquartzite)"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Subarkose (Protoquartzite)"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Wacke"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Greywacke"
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Arkose"
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Mudrocks (Clay > 75%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        ' Rows 6 and 7 name groups of fields rather than single fields, so their first cell lists
        ' several letters.
        DataGridView2.CurrentCell.Value = "C,D."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Wackes (Clay > 15% and < 75%)"
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "A,B,E."
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Arenites (Clay < 15%)"

        ' Six labels fill slots 1 to 6; A and B use the same positions as in PlagPxOlGabbroic.
        If DisplayLabels = True Then
            num_data = 6
            pwidth = 3
            xenter = (pwidth * 0.5 + 48.5)
            yenter = 97
            Dim text1 As String
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(1) = xenter
            LblYPix1(1) = yenter
            LblXBase1(1) = Points1.XScreenToValue(LblXPix1(1))
            LblYBase1(1) = Points1.YScreenToValue(LblYPix1(1))
            text1 = "A."
            InitClassLabel(1, xenter, yenter, text1)

            pwidth = 13
            xenter = (pwidth * 0.04 + 43.5)
            yenter = 87
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(2) = xenter
            LblYPix1(2) = yenter
            LblXBase1(2) = Points1.XScreenToValue(LblXPix1(2))
            LblYBase1(2) = Points1.YScreenToValue(LblYPix1(2))
            text1 = "B."
            InitClassLabel(2, xenter, yenter, text1)

            ' pwidth is 46 for C, D and E at y = 54: C at 46 × 0.02 + 27 = 27.92, D at 46 × 0.52 +
            ' 29 = 52.92, and E at 46 × 0.75 + 27 = 61.5.
            pwidth = 90 - 44
            xenter = (pwidth * 0.02 + 27)
            yenter = 54
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(3) = xenter
            LblYPix1(3) = yenter
            LblXBase1(3) = Points1.XScreenToValue(LblXPix1(3))
            LblYBase1(3) = Points1.YScreenToValue(LblYPix1(3))
            text1 = "C."
            InitClassLabel(3, xenter, yenter, text1)

            xenter = (pwidth * 0.52 + 27 + 2)
            yenter = 54
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(4) = xenter
            LblYPix1(4) = yenter
            LblXBase1(4) = Points1.XScreenToValue(LblXPix1(4))
            LblYBase1(4) = Points1.YScreenToValue(LblYPix1(4))
            text1 = "D."
            InitClassLabel(4, xenter, yenter, text1)

            xenter = (pwidth * 0.75 + 27)
            yenter = 54
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(5) = xenter
            LblYPix1(5) = yenter
            LblXBase1(5) = Points1.XScreenToValue(LblXPix1(5))
            LblYBase1(5) = Points1.YScreenToValue(LblYPix1(5))
            text1 = "E."
            InitClassLabel(5, xenter, yenter, text1)

            ' F uses fixed data coordinates (4, 5) near the lower-left corner instead of a
            ' width-based formula.
            xenter = 4
            yenter = 5
            ConvXtoPix2(xenter, yenter, xenter)
            ConvYtoPix2(xenter, yenter, yenter)
            LblXPix1(6) = xenter
            LblYPix1(6) = yenter
            LblXBase1(6) = Points1.XScreenToValue(LblXPix1(6))
            LblYBase1(6) = Points1.YScreenToValue(LblYPix1(6))
            text1 = "F"
            InitClassLabel(6, xenter, yenter, text1)

        End If
    End Sub

End Class
