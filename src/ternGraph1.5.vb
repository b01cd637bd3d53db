' Builds two fixed classification overlays on a chart plotted on 0 to 100 coordinates, one overlay
' per public sub. Each sub optionally draws field boundaries as straight segments through the
' DrawLine2 tool, writes letter codes and class names into the first rows of DataGridView2, and
' optionally places lettered labels. For each label, the code converts a plot position to pixels
' with ConvXtoPix2 and ConvYtoPix2, converts it back to an axis value with Points1, stores both
' results at the same index of the four coordinate arrays, and then passes the pixel position to
' InitClassLabel. The arrays and howmanyclasses are shared by both subs, so whichever sub ran last
' decides how many array slots count as current.
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Private NowColor As System.Drawing.Color
    Private red2 As Boolean
    Private enableans As Boolean
    ''' <summary>
    ''' Label pixel positions, one slot per class letter. Slots run from 1 to howmanyclasses and
    ''' slot 0 is never written here, so the 41-element bound allows up to 40 classes.
    ''' </summary>
    Private XCoord2(40) As Single
    Private YCoord2(40) As Single
    ''' <summary>
    ''' Number of label slots filled by the last sub that placed labels. Slots above it may still
    ''' hold positions from the other sub: PearceCann2 fills 4 slots and leaves slots 5 and 6 from
    ''' PlagOpxCpx in place.
    ''' </summary>
    Private howmanyclasses As Integer
    ''' <summary>
    ''' The same label positions as XCoord2 and YCoord2, converted from pixels back to chart axis
    ''' values through Points1, at matching indices.
    ''' </summary>
    Private XCoordVal(40) As Single
    Private YCoordVal(40) As Single

    ''' <summary>
    ''' Draws five boundary segments and fills six legend rows (A to F). When labels are shown, it
    ''' also places six labels and records their positions in slots 1 to 6.
    ''' </summary>
    Public Sub PlagOpxCpx()
        Dim Percent As Single
        If DisplayFieldLines Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Removes the previous overlay's segments, so this diagram's lines replace them rather
            ' than adding to them.
            DrawLine2.Lines.Clear()

            Percent = 95
            Dim StPx As Single = 45
            Dim EnPx As Single = 55
            Dim StPy As Single = 90
            Dim EnPy As Single = 90

            ' Declared as Object, so StartPos and EndPos are resolved at run time. Creating an
            ' item with DrawLine2 as its owner is the only step that attaches it to the tool;
            ' nothing else adds it to the Lines collection.
            Dim DrawLine As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(StPx, StPy)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EnPx, EnPy)
            ' Reset after every added segment so the tool keeps drawing switched off.
            DrawLine2.EnableDraw = False

            ' Second segment: a horizontal line across the base at y = 10, from x = 5 to x = 95.
            StPx = 5
            EnPx = 95
            StPy = 10
            EnPy = 10

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(StPx, StPy)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EnPx, EnPy)
            DrawLine2.EnableDraw = False

            ' The value 95 assigned earlier is never read before this overwrite. With Q = 90 and
            ' Percent = 10, this segment runs from (5 + 90 * 0.065, 10) = (10.85, 10) up to (45 +
            ' 10 * 0.5, 90) = (50, 90).
            Percent = 10
            Dim Q As Single = 90
            StPx = 5 + Q * 0.065
            EnPx = 45 + Percent * 0.5
            StPy = 10
            EnPy = 90

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(StPx, StPy)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EnPx, EnPy)
            DrawLine2.EnableDraw = False

            ' Same apex (50, 90), starting at x = 5 + 90 * 0.935 = 89.15 on the base. This mirrors
            ' the previous segment about x = 50.
            StPx = 5 + Q * 0.935
            EnPx = 45 + Percent * 0.5
            StPy = 10
            EnPy = 90

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(StPx, StPy)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EnPx, EnPy)
            DrawLine2.EnableDraw = False

            ' Centre divider from (5 + 90 * 0.5, 10) = (50, 10) to the shared apex (50, 90). The
            ' three sloping segments therefore fan out from one point.
            StPx = 5 + Q * 0.5
            EnPx = 45 + Percent * 0.5
            StPy = 10
            EnPy = 90

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(StPx, StPy)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EnPx, EnPy)
            DrawLine2.EnableDraw = False

        End If

        ' Sized on every call, even when no lines or labels are drawn. Column 2 exists but is
        ' never written by either sub.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3
        ' Each value is written through CurrentCell, so the grid's selection moves with every
        ' write and ends on row 5, column 1.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Anorthosite"

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Norite"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Clinopyroxene Norite (Gabbronorite)"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Orthopyroxene Gabbro (Gabbronorite)"
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Gabbro"
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Plagioclase Bearing Pyroxenite"

        If DisplayLabels = True Then
            ' Set only when labels are shown. With labels off, this keeps whatever count an
            ' earlier call left.
            howmanyclasses = 6
            Dim CaPx, CaPy As Single
            Percent = 3
            ' Label A sits at (48.5 + 3 * 0.5, 97) = (50, 97), just above the apex of the sloping
            ' lines.
            CaPx = 48.5 + Percent * 0.5
            CaPy = 97

            ' CaPx is passed as the output of the X conversion and is read back as a pixel value.
            ' The Y conversion runs after it and receives that updated CaPx, so this call order
            ' matters.
            ConvXtoPix2(CaPx, CaPy, CaPx)
            ConvYtoPix2(CaPx, CaPy, CaPy)
            XCoord2(1) = CaPx
            YCoord2(1) = CaPy
            ' Turns the pixel position back into an axis value on Points1, so both forms of each
            ' label position are kept side by side.
            XCoordVal(1) = Points1.XScreenToValue(XCoord2(1))
            YCoordVal(1) = Points1.YScreenToValue(YCoord2(1))
            ' InitClassLabel receives the pixel position, not the axis value, along with the slot
            ' index and the text.
            InitClassLabel(1, CaPx, CaPy, "A.")

            Percent = 18
            ' Percent = 18 is kept for labels B to E, which all share y = 82. Label B lands at x =
            ' 41 + 18 * 0.03 = 41.54.
            CaPx = 41 + Percent * 0.03
            CaPy = 82

            ConvXtoPix2(CaPx, CaPy, CaPx)
            ConvYtoPix2(CaPx, CaPy, CaPy)
            XCoord2(2) = CaPx
            YCoord2(2) = CaPy
            XCoordVal(2) = Points1.XScreenToValue(XCoord2(2))
            YCoordVal(2) = Points1.YScreenToValue(YCoord2(2))
            InitClassLabel(2, CaPx, CaPy, "B.")

            ' Only the multiplier changes for C, D and E. This gives x = 41 + 18 * 0.35 = 47.3, 41
            ' + 18 * 0.6 = 51.8 and 41 + 18 * 0.88 = 56.84, spreading the labels left to right
            ' across y = 82.
            CaPx = 41 + Percent * 0.35
            CaPy = 82

            ConvXtoPix2(CaPx, CaPy, CaPx)
            ConvYtoPix2(CaPx, CaPy, CaPy)
            XCoord2(3) = CaPx
            YCoord2(3) = CaPy
            XCoordVal(3) = Points1.XScreenToValue(XCoord2(3))
            YCoordVal(3) = Points1.YScreenToValue(YCoord2(3))
            InitClassLabel(3, CaPx, CaPy, "C.")

            CaPx = 41 + Percent * 0.6
            CaPy = 82

            ConvXtoPix2(CaPx, CaPy, CaPx)
            ConvYtoPix2(CaPx, CaPy, CaPy)
            XCoord2(4) = CaPx
            YCoord2(4) = CaPy
            XCoordVal(4) = Points1.XScreenToValue(XCoord2(4))
            YCoordVal(4) = Points1.YScreenToValue(YCoord2(4))
            InitClassLabel(4, CaPx, CaPy, "D.")

            CaPx = 41 + Percent * 0.88
            CaPy = 82

            ConvXtoPix2(CaPx, CaPy, CaPx)
            ConvYtoPix2(CaPx, CaPy, CaPy)
            XCoord2(5) = CaPx
            YCoord2(5) = CaPy
            XCoordVal(5) = Points1.XScreenToValue(XCoord2(5))
            YCoordVal(5) = Points1.YScreenToValue(YCoord2(5))
            InitClassLabel(5, CaPx, CaPy, "E.")

            Percent = 91
            ' Label F is placed at (4.5 + 91 * 0.02, 9) = (6.32, 9), just below the base line at y
            ' = 10. Its text has no trailing period, unlike A to E.
            CaPx = 4.5 + Percent * 0.02
            CaPy = 9
            ConvXtoPix2(CaPx, CaPy, CaPx)
            ConvYtoPix2(CaPx, CaPy, CaPy)
            XCoord2(6) = CaPx
            YCoord2(6) = CaPy
            XCoordVal(6) = Points1.XScreenToValue(XCoord2(6))
            YCoordVal(6) = Points1.YScreenToValue(YCoord2(6))
            InitClassLabel(6, CaPx, CaPy, "F")
        End If

    End Sub
    ''' <summary>
    ''' Draws a 19-segment boundary network, fills legend rows A to D, and places four labels. It
    ''' fully replaces the lines and the first six grid rows that PlagOpxCpx sets.
    ''' </summary>
    Public Sub PearceCann2()
        If DisplayFieldLines Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            DrawLine2.Lines.Clear()

            Dim Px, Py As Single

            ' Segments from here through the one ending at (49.11, 18.46) form one continuous
            ' path. Each segment starts exactly where the previous one ended, so editing a vertex
            ' means changing both the end of one block and the start of the next.
            Px = 27.09
            Py = 26.86
            Dim EndPx As Single = 36.02
            Dim EndPy As Single = 49.07

            Dim DrawLine As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 36.02
            Py = 49.07
            EndPx = 45.82
            EndPy = 47.99

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 45.82
            Py = 47.99
            EndPx = 49.75
            EndPy = 48.01

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 49.75
            Py = 48.01
            EndPx = 51.22
            EndPy = 48.02

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 51.22
            Py = 48.02
            EndPx = 59.5
            EndPy = 38.41

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 59.5
            Py = 38.41
            EndPx = 58.98
            EndPy = 32.15

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 58.98
            Py = 32.15
            EndPx = 58.48
            EndPy = 29.31

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 58.48
            Py = 29.31
            EndPx = 48.73
            EndPy = 41.75

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 48.73
            Py = 41.75
            EndPx = 42.32
            EndPy = 32.63

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 42.32
            Py = 32.63
            EndPx = 40.34
            EndPy = 29.21

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 40.34
            Py = 29.21
            EndPx = 31.98
            EndPy = 23.48

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 31.98
            Py = 23.48
            EndPx = 29
            EndPy = 16.07

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 29
            Py = 16.07
            EndPx = 33.38
            EndPy = 8.71

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 33.38
            Py = 8.71
            EndPx = 40.24
            EndPy = 8.75

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 40.24
            Py = 8.75
            EndPx = 49.11
            EndPy = 18.46

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            ' The remaining four segments reuse vertices from the path instead of extending it.
            ' This one joins (31.98, 23.48) back to the path's first point (27.09, 26.86), closing
            ' the outer loop.
            Px = 31.98
            Py = 23.48
            EndPx = 27.09
            EndPy = 26.86

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            ' These two segments split the path's interior at the vertex (49.11, 18.46): one runs
            ' up to (58.48, 29.31) and the other down to (40.34, 29.21).
            Px = 58.48
            Py = 29.31
            EndPx = 49.11
            EndPy = 18.46

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            Px = 49.11
            Py = 18.46
            EndPx = 40.34
            EndPy = 29.21

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False

            ' Last divider, linking path vertex (48.73, 41.75) to vertex (49.75, 48.01).
            Px = 48.73
            Py = 41.75
            EndPx = 49.75
            EndPy = 48.01

            DrawLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(Px, Py)
            DrawLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndPx, EndPy)
            DrawLine2.EnableDraw = False


        End If

        ' Rows 0 to 3 are written here. Rows 4 and 5 are emptied so that E and F entries left by
        ' PlagOpxCpx do not remain.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "WPB, Within Plate Basalt"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "CAB, Calc Alkaline Basalt"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "MORB, CAB, IAT"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "IAT, Island Arc Tholeiite"
        DataGridView2.Rows(4).Cells(0).Value = Nothing
        DataGridView2.Rows(4).Cells(1).Value = Nothing
        DataGridView2.Rows(5).Cells(0).Value = Nothing
        DataGridView2.Rows(5).Cells(1).Value = Nothing

        If DisplayLabels = True Then
            ' Only slots 1 to 4 are rewritten. Slots 5 and 6 keep any positions from an earlier
            ' PlagOpxCpx call, and only this count of 4 excludes them.
            howmanyclasses = 4
            Dim CaPx, CaPy As Single
            ' Label positions here are literal plot coordinates placed inside the regions bounded
            ' above. They go through the same pixel and axis-value conversion as in PlagOpxCpx.
            CaPx = 36.14
            CaPy = 39.12
            ConvXtoPix2(CaPx, CaPy, CaPx)
            ConvYtoPix2(CaPx, CaPy, CaPy)
            XCoord2(1) = CaPx
            YCoord2(1) = CaPy
            XCoordVal(1) = Points1.XScreenToValue(XCoord2(1))
            YCoordVal(1) = Points1.YScreenToValue(YCoord2(1))
            InitClassLabel(1, CaPx, CaPy, "A.")

            CaPx = 37.13
            CaPy = 20.02
            ConvXtoPix2(CaPx, CaPy, CaPx)
            ConvYtoPix2(CaPx, CaPy, CaPy)
            XCoord2(2) = CaPx
            YCoord2(2) = CaPy
            XCoordVal(2) = Points1.XScreenToValue(XCoord2(2))
            YCoordVal(2) = Points1.YScreenToValue(YCoord2(2))
            InitClassLabel(2, CaPx, CaPy, "B.")

            CaPx = 47.02
            CaPy = 31.69
            ConvXtoPix2(CaPx, CaPy, CaPx)
            ConvYtoPix2(CaPx, CaPy, CaPy)
            XCoord2(3) = CaPx
            YCoord2(3) = CaPy
            XCoordVal(3) = Points1.XScreenToValue(XCoord2(3))
            YCoordVal(3) = Points1.YScreenToValue(YCoord2(3))
            InitClassLabel(3, CaPx, CaPy, "C.")

            CaPx = 51.58
            CaPy = 43.4
            ConvXtoPix2(CaPx, CaPy, CaPx)
            ConvYtoPix2(CaPx, CaPy, CaPy)
            XCoord2(4) = CaPx
            YCoord2(4) = CaPy
            XCoordVal(4) = Points1.XScreenToValue(XCoord2(4))
            YCoordVal(4) = Points1.YScreenToValue(YCoord2(4))
            InitClassLabel(4, CaPx, CaPy, "D.")
        End If


    End Sub
End Class
