' Draws the QAP plutonic classification overlay on a ternary chart and fills the matching legend
' table. QAPPlutonic does three things in order. When DisplayFieldLines is set, it adds horizontal
' and slanted field boundaries to the DrawLine2 tool. It always writes field letters and rock
' names into DataGridView2. When DisplayLabels is set, it places seventeen lettered labels,
' storing each label's pixel position and axis-value position in the shared XA, YA, XIA and YIA
' arrays. Charnockites runs QAPPlutonic and then overwrites rock names by row index, so it depends
' on QAPPlutonic's row order. Both methods jump to a shared exit step on any run-time error, which
' skips the remaining steps and restores the default cursor.
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Private GridLineColor As Color
    Private ClassLabels_Checked As Boolean
    Private GridLines_Checked As Boolean
    ''' <summary>
    ''' Pixel positions of each class label, indexed from 1 to NumClassLabels. Element 0 is not
    ''' written here, and 40 is the highest index the arrays allow.
    ''' </summary>
    Private XA(40) As Single
    Private YA(40) As Single
    ''' <summary>
    ''' Count of labels placed by the last label pass. QAPPlutonic sets it to 17 before filling
    ''' indices 1 to 17 of the position arrays.
    ''' </summary>
    Private NumClassLabels As Integer
    ''' <summary>
    ''' Axis-value positions of the same labels, obtained by converting the pixel positions in XA
    ''' and YA back through Points1.
    ''' </summary>
    Private XIA(40) As Single
    Private YIA(40) As Single
    ''' <summary>
    ''' Label tools addressed by index from 1 upward. QAPPlutonic reads TeeClassLabel(1).Bounds
    ''' before calling InitClassLabel, so that element must already exist or the error handler ends
    ''' the label pass.
    ''' </summary>
    Private TeeClassLabel() As Steema.TeeChart.Tools.RectangleTool

    ''' <summary>
    ''' Runs in three stages: optional field lines, the legend table (always filled), then optional
    ''' class labels. All chart positions are percentages on a 0 to 100 triangle in which the edges
    ''' at height y lie at x = y/2 and x = 100 - y/2.
    ''' </summary>
    Public Sub QAPPlutonic()
        ' Any run-time error, including a late-bound property failure on the Object-typed line
        ' items, jumps straight to exit_handler and silently skips every later step.
        On Error GoTo exit_handler
        Dim PlagPerc As Single

        '    If GridLines-Checked = True, GridLine PenColor:
        If DisplayFieldLines = True Then

            ' TernColour1 sets the colour of every field boundary added below, since they all
            ' belong to DrawLine2.
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1


            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Clearing first stops boundaries from piling up when the method runs again, for
            ' example when Charnockites calls it after an earlier QAPPlutonic call.
            DrawLine2.Lines.Clear()

            'GRIDLINES-FOR QAP-PLUTONIC

            'x=45%
            Dim StartX As Single = 45.0!
            ' At y=90 the triangle spans 45 to 55, so this segment runs edge to edge across the
            ' apex region.
            Dim StartY As Single = 90.0!
            Dim EndX As Single = 55.0!
            Dim EndY As Single = 90

            ' Each item is created against DrawLine2, whose Lines were just cleared. It is
            ' declared As Object, so StartPos and EndPos are set late-bound and any mismatch only
            ' shows up at run time.
            Dim Line1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line1.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
            Line1.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
            ' Keeps DrawLine2 from drawing new lines with the mouse, so the user cannot add lines
            ' to the field overlay.
            DrawLine2.EnableDraw = False

            'x=30%
            StartX = 30.0!
            ' At y=60 the span is 30 to 70, width 40. The slanted lines below end on this segment.
            StartY = 60.0!
            EndX = 70.0!
            EndY = 60.0!

            Dim Line2 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line2.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
            Line2.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
            DrawLine2.EnableDraw = False

            'x=10%
            StartX = 10.0!
            ' At y=20 the span is 10 to 90, and at y=5 below it is 2.5 to 97.5.
            StartY = 20.0!
            EndX = 90.0!
            EndY = 20.0!

            Dim Line3 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line3.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
            Line3.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
            DrawLine2.EnableDraw = False

            'x=2.5%
            StartX = 2.5!
            StartY = 5.0!
            EndX = 97.5!
            EndY = 5.0!

            Dim Line4 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line4.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
            Line4.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
            DrawLine2.EnableDraw = False

            '    X= 10%,35%,65%,90%  Y=0-60% plag lines from 0-60%

            PlagPerc = 40
            ' PlagPerc 40 is the width of the y=60 segment. EndX = 30 + 40 * f places the top end
            ' at the same fraction f along that segment as StartX is along the 0 to 100 base. For
            ' f=0.1 the line runs from (10,0) to (34,60); for f=0.9 it runs from (90,0) to
            ' (66,60).
            StartX = 10.0!
            StartY = 0
            EndX = CSng(PlagPerc * 0.1 + 30)
            EndY = 60.0!

            Dim Line5 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line5.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
            Line5.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
            DrawLine2.EnableDraw = False

            StartX = 35.0!
            StartY = 0
            EndX = CSng(PlagPerc * 0.35 + 30)
            EndY = 60.0!

            Dim Line6 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line6.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
            Line6.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
            DrawLine2.EnableDraw = False

            StartX = 65.0!
            StartY = 0
            EndX = CSng(PlagPerc * 0.65 + 30)
            EndY = 60.0!

            Dim Line7 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line7.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
            Line7.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
            DrawLine2.EnableDraw = False

            StartX = 90.0!
            StartY = 0
            EndX = CSng(PlagPerc * 0.9 + 30)
            EndY = 60.0!

            Dim Line8 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line8.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
            Line8.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
            DrawLine2.EnableDraw = False

        End If

        ' Only rows 0 to 22 and columns 0 and 1 are written. The remaining rows and the third
        ' column stay empty.
        DataGridView2.RowCount = 45
        DataGridView2.ColumnCount = 3

        ' Each cell is made current and then written through CurrentCell, so the selection moves
        ' with every write and ends on row 22, column 1.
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

        ' Letters repeat over consecutive rows: K on 10 and 11, L on 12 to 14, P on 18 and 19, Q
        ' on 20 to 22. One labelled field covers several names told apart by the bracketed
        ' condition. Charnockites rewrites names by these exact row indices, so inserting or
        ' reordering rows here shifts its replacements.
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

        'Class Labels are drawn here for the QAP-Plutonic Graph
        If DisplayLabels = True Then
            ' Labels 1 to 17 match the distinct letters A to Q in the table above, not its 23
            ' rows.
            NumClassLabels = 17

            'A.
            PlagPerc = 3
            ' A is placed at a fixed point (50, 97), on the centre line just below the apex. The
            ' other labels sit one unit below a horizontal boundary: at 89, 59, 19 and 4.
            Dim CLabX As Single = 50
            Dim CLabY As Single = 97
            Dim CLabel As String
            ' The chart-to-pixel conversion follows one pattern for every label. Pix is seeded
            ' with the value, the converter is called, and the pixel result is read back from Pix.
            ' X is converted before Y, so ConvYtoPix2 receives the already converted pixel X
            ' together with the chart Y.
            Dim Pix As Integer = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(1) = CLabX
            YA(1) = CLabY
            ' The pixel point is mapped back to axis values through Points1. CInt rounds halves to
            ' even before the conversion.
            XIA(1) = Points1.XScreenToValue(CInt(XA(1)))
            YIA(1) = Points1.YScreenToValue(CInt(YA(1)))

            ' XA(1) is moved left by a quarter of the label's width only after XIA(1) was taken,
            ' so XIA(1) keeps the unshifted point. InitClassLabel also still gets the unshifted
            ' CLabX.
            XA(1) = CLabX - TeeClassLabel(1).Bounds.Width / 4
            CLabel = "A."
            ' InitClassLabel receives the label index, the pixel position rounded by CInt, and the
            ' letter to show.
            InitClassLabel(1, CInt(CLabX), CInt(CLabY), CLabel)

            'B.
            PlagPerc = 11
            ' PlagPerc here is the triangle's width at the label height, and the offset is that
            ' height's left edge. At y=89 the span is 44.5 to 55.5, width 11, so CLabX = 44.5 + 11
            ' * 0.09 = 45.49.
            CLabX = PlagPerc * 0.09 + 44.5
            CLabY = 89.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(2) = CLabX
            YA(2) = CLabY
            XIA(2) = Points1.XScreenToValue(CInt(XA(2)))
            YIA(2) = Points1.YScreenToValue(CInt(YA(2)))

            CLabel = "B."
            InitClassLabel(2, CInt(CLabX), CInt(CLabY), CLabel)

            'C.
            PlagPerc = 41
            ' At y=59 the span starts at 29.5 and is 41 wide. C gets 29.5 + 41 * 0.03 = 30.73. D
            ' to G reuse PlagPerc 41 with fractions 0.12, 0.39, 0.7 and 0.96, so G lands at 29.5 +
            ' 39.36 = 68.86.
            CLabX = PlagPerc * 0.03 + 29.5
            CLabY = 59.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(3) = CLabX
            YA(3) = CLabY
            XIA(3) = Points1.XScreenToValue(CInt(XA(3)))
            YIA(3) = Points1.YScreenToValue(CInt(YA(3)))

            CLabel = "C."
            InitClassLabel(3, CInt(CLabX), CInt(CLabY), CLabel)

            'D.
            CLabX = PlagPerc * 0.12 + 29.5
            CLabY = 59.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(4) = CLabX
            YA(4) = CLabY
            XIA(4) = Points1.XScreenToValue(CInt(XA(4)))
            YIA(4) = Points1.YScreenToValue(CInt(YA(4)))
            CLabel = "D."
            InitClassLabel(4, CInt(CLabX), CInt(CLabY), CLabel)

            'E.
            CLabX = PlagPerc * 0.39 + 29.5
            CLabY = 59.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(5) = CLabX
            YA(5) = CLabY
            XIA(5) = Points1.XScreenToValue(CInt(XA(5)))
            YIA(5) = Points1.YScreenToValue(CInt(YA(5)))

            CLabel = "E."
            InitClassLabel(5, CInt(CLabX), CInt(CLabY), CLabel)

            'F.
            CLabX = PlagPerc * 0.7 + 29.5
            CLabY = 59.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(6) = CLabX
            YA(6) = CLabY
            XIA(6) = Points1.XScreenToValue(CInt(XA(6)))
            YIA(6) = Points1.YScreenToValue(CInt(YA(6)))

            CLabel = "F."
            InitClassLabel(6, CInt(CLabX), CInt(CLabY), CLabel)

            'G.
            CLabX = PlagPerc * 0.96 + 29.5
            CLabY = 59.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(7) = CLabX
            YA(7) = CLabY
            XIA(7) = Points1.XScreenToValue(CInt(XA(7)))
            YIA(7) = Points1.YScreenToValue(CInt(YA(7)))

            CLabel = "G."
            InitClassLabel(7, CInt(CLabX), CInt(CLabY), CLabel)

            'H.
            PlagPerc = 81
            CLabX = PlagPerc * 0.02 + 9.5
            CLabY = 19.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(8) = CLabX
            YA(8) = CLabY
            XIA(8) = Points1.XScreenToValue(CInt(XA(8)))
            YIA(8) = Points1.YScreenToValue(CInt(YA(8)))

            CLabel = "H."
            InitClassLabel(8, CInt(CLabX), CInt(CLabY), CLabel)

            'I.
            CLabX = PlagPerc * 0.12 + 9.5
            CLabY = 19.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(9) = CLabX
            YA(9) = CLabY
            XIA(9) = Points1.XScreenToValue(CInt(XA(9)))
            YIA(9) = Points1.YScreenToValue(CInt(YA(9)))

            CLabel = "I."
            InitClassLabel(9, CInt(CLabX), CInt(CLabY), CLabel)

            'J.
            CLabX = PlagPerc * 0.37 + 9.5
            CLabY = 19.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(10) = CLabX
            YA(10) = CLabY
            XIA(10) = Points1.XScreenToValue(CInt(XA(10)))
            YIA(10) = Points1.YScreenToValue(CInt(YA(10)))

            CLabel = "J."
            InitClassLabel(10, CInt(CLabX), CInt(CLabY), CLabel)

            'K.
            CLabX = PlagPerc * 0.67 + 9.5
            CLabY = 19.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(11) = CLabX
            YA(11) = CLabY
            XIA(11) = Points1.XScreenToValue(CInt(XA(11)))
            YIA(11) = Points1.YScreenToValue(CInt(YA(11)))

            CLabel = "K."
            InitClassLabel(11, CInt(CLabX), CInt(CLabY), CLabel)

            'L.
            CLabX = PlagPerc * 0.93 + 9.5
            CLabY = 19.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(12) = CLabX
            YA(12) = CLabY
            XIA(12) = Points1.XScreenToValue(CInt(XA(12)))
            YIA(12) = Points1.YScreenToValue(CInt(YA(12)))

            CLabel = "L."
            InitClassLabel(12, CInt(CLabX), CInt(CLabY), CLabel)

            'M.
            PlagPerc = 96
            ' At y=4 the span starts at 2 and is 96 wide, so M lands at 2 + 96 * 0.02 = 3.92. N to
            ' Q reuse PlagPerc 96.
            CLabX = PlagPerc * 0.02 + 2.0
            CLabY = 4.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(13) = CLabX
            YA(13) = CLabY
            XIA(13) = Points1.XScreenToValue(CInt(XA(13)))
            YIA(13) = Points1.YScreenToValue(CInt(YA(13)))

            CLabel = "M."
            InitClassLabel(13, CInt(CLabX), CInt(CLabY), CLabel)

            'N.
            CLabX = PlagPerc * 0.12 + 2.0
            CLabY = 4.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(14) = CLabX
            YA(14) = CLabY
            XIA(14) = Points1.XScreenToValue(CInt(XA(14)))
            YIA(14) = Points1.YScreenToValue(CInt(YA(14)))

            CLabel = "N."
            InitClassLabel(14, CInt(CLabX), CInt(CLabY), CLabel)

            'O.
            CLabX = PlagPerc * 0.37 + 2.0
            CLabY = 4.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(15) = CLabX
            YA(15) = CLabY
            XIA(15) = Points1.XScreenToValue(CInt(XA(15)))
            YIA(15) = Points1.YScreenToValue(CInt(YA(15)))

            CLabel = "O."
            InitClassLabel(15, CInt(CLabX), CInt(CLabY), CLabel)

            'P.
            CLabX = PlagPerc * 0.67 + 2.0
            CLabY = 4.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(16) = CLabX
            YA(16) = CLabY
            XIA(16) = Points1.XScreenToValue(CInt(XA(16)))
            YIA(16) = Points1.YScreenToValue(CInt(YA(16)))

            CLabel = "P."
            InitClassLabel(16, CInt(CLabX), CInt(CLabY), CLabel)

            'Q.
            CLabX = PlagPerc * 0.93 + 2.0
            CLabY = 4.0
            Pix = CLabX
            ConvXtoPix2(CLabX, CLabY, Pix)
            CLabX = Pix
            Pix = CLabY
            ConvYtoPix2(CLabX, CLabY, Pix)
            CLabY = Pix

            XA(17) = CLabX
            YA(17) = CLabY
            XIA(17) = Points1.XScreenToValue(CInt(XA(17)))
            YIA(17) = Points1.YScreenToValue(CInt(YA(17)))

            CLabel = "Q."
            InitClassLabel(17, CInt(CLabX), CInt(CLabY), CLabel)

        End If

' Reached both after normal completion and after any error, so the cursor is always reset to the
' default before the method returns.
exit_handler:
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Charnockitic (orthopyroxene-bearing) rocks use the QAP plutonic fields, so QAPPlutonic
    ''' draws the fields and labels and fills the table; only the rock names of fields C to Q are
    ''' then replaced. Rows 2 to 22 are the rows QAPPlutonic fills for those fields.
    ''' </summary>
    Public Sub Charnockites()
        On Error GoTo exit_handler

        ' QAPPlutonic must run first because it sizes the table and writes the letters and base
        ' names replaced below. It handles its own errors and returns normally, so the renaming
        ' runs even if its drawing or labelling stopped partway.
        QAPPlutonic()

        ' Item takes column then row. Only column 1 (names) changes, so the letters in column 0
        ' and the names of rows 0 and 1 (A and B) stay as QAPPlutonic wrote them.
        DataGridView2.Item(1, 2).Value = "Alkali Feldspar Charnockite"
        DataGridView2.Item(1, 3).Value = "Charnockite (Opx Syenogranite)"
        DataGridView2.Item(1, 4).Value = "Charnockite (Opx Monzogranite)"
        DataGridView2.Item(1, 5).Value = "Charnoenderbite (Opx Granodiorite)"
        DataGridView2.Item(1, 6).Value = "Enderbite (Opx Tonalite)"
        DataGridView2.Item(1, 7).Value = "Opx Quartz Alkali Feldspar Syenite"
        DataGridView2.Item(1, 8).Value = "Opx Quartz Syenite"
        DataGridView2.Item(1, 9).Value = "Quartz Mangerite (Opx Quartz Monzonite)"
        DataGridView2.Item(1, 10).Value = "Quartz Jotunite (Opx Quartz Monzodiorite, An < 50%)"
        DataGridView2.Item(1, 11).Value = "Quartz Monzonorite (An > 50%)"
        DataGridView2.Item(1, 12).Value = "Opx Quartz Diorite (An < 50%)"
        DataGridView2.Item(1, 13).Value = "Quartz Norite (An > 50%)"
        DataGridView2.Item(1, 14).Value = "Opx Quartz Anorthosite (M < 10%)"
        DataGridView2.Item(1, 15).Value = "Opx Alkali Feldspar Syenite"
        DataGridView2.Item(1, 16).Value = "Opx Syenite"
        DataGridView2.Item(1, 17).Value = "Mangerite (Opx Monzonite)"
        DataGridView2.Item(1, 18).Value = "Jotunite (Opx Monzodiorite, An < 50%)"
        DataGridView2.Item(1, 19).Value = "Monzonorite (An > 50%)"
        DataGridView2.Item(1, 20).Value = "Opx Diorite (An < 50%)"
        DataGridView2.Item(1, 21).Value = "Norite (An > 50%)"
        DataGridView2.Item(1, 22).Value = "Opx Anorthosite (M < 10%)"

' Shared exit for success and error. A failing Item call, such as a row index beyond the table's
' row count, lands here and leaves the remaining names unchanged.
exit_handler:
        Cursor.Current = Cursors.Default

    End Sub

End Class
