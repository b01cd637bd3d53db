' Draws fixed classification diagrams on a ternary chart form. Each routine clears the DrawLine2
' tool and adds hard-coded boundary segments in chart axis units. It then fills DataGridView2 with
' class codes and names, and can also place one label per class. Mullen covers five basalt fields
' and OlOpxCpxUMafic covers ten ultramafic rock fields. Field lines are drawn only when
' DisplayFieldLines is set and labels only when DisplayLabels is set, but the grid is filled
' either way. Each label anchor is passed through ConvXtoPix2 and ConvYtoPix2, read back to axis
' values through Points1, and stored in the shared ClassPos arrays under the same index that goes
' to InitClassLabel.
Imports System.Windows.Forms

Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Dim bsClassLine As Color
    Dim DrawClassFieldLine As Boolean
    Dim showClassLine As Boolean

    ''' <summary>
    ''' Screen-pixel anchor of each class label, indexed by class number from 1. A bound of 40 gives
    ''' slots 0 to 40, so a diagram can hold at most 40 labels here, and slot 0 is never written by
    ''' these routines.
    ''' </summary>
    Dim ClassPosXscr(40) As Single
    Dim ClassPosYscr(40) As Single
    Dim numPoints1 As Integer
    ''' <summary>
    ''' Same anchors as ClassPosXscr and ClassPosYscr, converted back to axis values through Points1
    ''' and kept at the same index as the screen copy.
    ''' </summary>
    Dim ClassPosXdata(40) As Single
    Dim ClassPosYdata(40) As Single

    ''' <summary>
    ''' Sets up the basalt diagram: eight boundary segments, five class rows in the grid, and labels
    ''' IAT, MORB, OIT, CAB and OIA in slots 1 to 5. Segments meet at shared endpoints, for example
    ''' (45.5, 26.99769) ends the first and starts the second, and (70, 18.00231) starts both the
    ''' third and fourth. Moving a junction therefore means editing every segment that uses it.
    ''' </summary>
    Sub Mullen()

        Dim PX, PY As Single
        Dim StringLabel As String

        Dim PX1, PY1, PX2, PY2 As Single

        ' The coordinates below are chart axis values given as PointDouble, not pixels, so they
        ' follow the axes if the chart is resized.
        If DisplayFieldLines Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True  'visibility of this tool activated 
            ' Selection is turned off so the user cannot pick and drag the fixed boundary
            ' segments.
            DrawLine2.EnableSelect = False
            ' Clearing first removes segments left by the diagram drawn before, so switching
            ' diagrams does not stack boundaries from both.
            DrawLine2.Lines.Clear()
            ' The first seven segments are added while the pen is dashed; the style is switched to
            ' Solid only before the eighth.
            DrawLine2.Pen.Style = Drawing2D.DashStyle.Dash
            PX1 = 29.5
            PY1 = 58.99538
            PX2 = 45.5
            PY2 = 26.99769

            ' Creating a DrawLineItem with DrawLine2 as owner adds it to that tool's Lines
            ' collection. Declaring it As Object makes the StartPos and EndPos assignments
            ' late-bound.
            Dim DrawLine0 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine0.StartPos = New Steema.TeeChart.Drawing.PointDouble(PX1, PY1)
            DrawLine0.EndPos = New Steema.TeeChart.Drawing.PointDouble(PX2, PY2)
            ' EnableDraw is set to False after every item so that mouse clicks on the chart cannot
            ' add new lines to the tool; each later block repeats this.
            DrawLine2.EnableDraw = False

            PX1 = 45.5
            PY1 = 26.99769
            PX2 = 58.5
            PY2 = 26.99769

            Dim DrawLine11 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine11.StartPos = New Steema.TeeChart.Drawing.PointDouble(PX1, PY1)
            DrawLine11.EndPos = New Steema.TeeChart.Drawing.PointDouble(PX2, PY2)
            DrawLine2.EnableDraw = False

            ' Runs from the junction (70, 18.00231) to (55.5, 28.99538), the same point where the
            ' final solid segment ends.
            PX1 = 70
            PY1 = 18.00231
            PX2 = 55.5
            PY2 = 28.99538

            Dim DrawLine1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine1.StartPos = New Steema.TeeChart.Drawing.PointDouble(PX1, PY1)
            DrawLine1.EndPos = New Steema.TeeChart.Drawing.PointDouble(PX2, PY2)
            DrawLine2.EnableDraw = False

            PX1 = 70
            PY1 = 18.00231
            PX2 = 92
            PY2 = 0

            Dim DrawLine22 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine22.StartPos = New Steema.TeeChart.Drawing.PointDouble(PX1, PY1)
            DrawLine22.EndPos = New Steema.TeeChart.Drawing.PointDouble(PX2, PY2)
            DrawLine2.EnableDraw = False

            PX1 = 19.5
            PY1 = 38.99538
            PX2 = 30
            PY2 = 18.00231

            Dim DrawLine2r As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine2r.StartPos = New Steema.TeeChart.Drawing.PointDouble(PX1, PY1)
            DrawLine2r.EndPos = New Steema.TeeChart.Drawing.PointDouble(PX2, PY2)
            DrawLine2.EnableDraw = False

            ' Horizontal segment at y = 18.00231 joining the end of the previous segment at x = 30
            ' to the junction at x = 70 shared by the third and fourth segments.
            PX1 = 30
            PY1 = 18.00231
            PX2 = 70
            PY2 = 18.00231

            Dim DrawLine22r As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine22r.StartPos = New Steema.TeeChart.Drawing.PointDouble(PX1, PY1)
            DrawLine22r.EndPos = New Steema.TeeChart.Drawing.PointDouble(PX2, PY2)
            DrawLine2.EnableDraw = False

            ' Starts at (58.5, 26.99769), where the second segment ends, and runs out to (77.5,
            ' 45).
            PX1 = 58.5
            PY1 = 26.99769
            PX2 = 77.5
            PY2 = 45

            Dim DrawLine33 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine33.StartPos = New Steema.TeeChart.Drawing.PointDouble(PX1, PY1)
            DrawLine33.EndPos = New Steema.TeeChart.Drawing.PointDouble(PX2, PY2)
            DrawLine2.EnableDraw = False
            DrawLine2.Pen.Style = Drawing2D.DashStyle.Solid
            PX1 = 38.5
            PY1 = 76.99769
            PX2 = 55.5
            PY2 = 28.99538

            Dim DrawLinea2 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLinea2.StartPos = New Steema.TeeChart.Drawing.PointDouble(PX1, PY1)
            DrawLinea2.EndPos = New Steema.TeeChart.Drawing.PointDouble(PX2, PY2)
            DrawLine2.EnableDraw = False

        End If

        'JUST AS A REMINDER - USE DESCRIPTIVE NAMES FOR ARRAYS
        'CBx1, CBx2, etc. DON'T MATTER IF THEY ARE IN SEQUENTIAL 
        'ORDER - NO REAL REASON TO CHANGE THEM NOW

        DataGridView2.RowCount = 27
        ' Column 0 holds the short class code and column 1 the full name. Only the first rows are
        ' written by this routine.
        DataGridView2.ColumnCount = 3

        ' NOTES. THESE STRING NAMES MUST BE ENTERED IN FOR ALL 
        ' FRAMES 1 2 3 OR THEY WON'T APPEAR UNLESS THEY COME UP 
        ' IN THE CLASSIFICATION ALGORTIHMS OF GRAPHFORM

        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        ' Each value is written by first making the target cell current and then setting
        ' CurrentCell.Value. The grid's selection therefore moves with every write and ends on the
        ' last cell set.
        DataGridView2.CurrentCell.Value = "IAT"
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "IAT-Island Arc Tholeiite"

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "MORB"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "MORB-Mid Ocean Ridge Basalt"

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "OIT"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "OIT-Ocean Island Tholeiite"

        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "CAB"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "CAB-Calc Alkaline Basalt"

        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "OIA"
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "OIA-Ocean Island Alkali Basalt"

        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)

        'Class Specifier Labels

        If DisplayLabels Then
            numPoints1 = 6
            PX = 28
            PY = 40

            ' After these two calls PX and PY are treated as screen positions: they are stored in
            ' the Xscr and Yscr arrays and passed to XScreenToValue and YScreenToValue.
            ConvXtoPix2(PX, PY, PX)
            ConvYtoPix2(PX, PY, PY)

            ClassPosXscr(1) = PX
            ClassPosYscr(1) = PY

            ' XScreenToValue and YScreenToValue are TeeChart series methods that map a pixel back
            ' to an axis value, so the data arrays hold the anchor as the chart currently places
            ' it.
            ClassPosXdata(1) = Points1.XScreenToValue(ClassPosXscr(1))
            ClassPosYdata(1) = Points1.YScreenToValue(ClassPosYscr(1))

            StringLabel = "IAT"
            ' The slot number passed here matches the array index just written, keeping the label
            ' and its stored positions in step.
            InitClassLabel(1, PX, PY, StringLabel)

            ' PX and PY now hold pixels from the previous label, so they must be reset to axis
            ' values before converting again, as each block does.
            PX = 40
            PY = 50

            ConvXtoPix2(PX, PY, PX)
            ConvYtoPix2(PX, PY, PY)

            ClassPosXscr(2) = PX
            ClassPosYscr(2) = PY

            ClassPosXdata(2) = Points1.XScreenToValue(ClassPosXscr(2))
            ClassPosYdata(2) = Points1.YScreenToValue(ClassPosYscr(2))

            StringLabel = "MORB"
            InitClassLabel(2, PX, PY, StringLabel)

            PX = 55
            PY = 59

            ConvXtoPix2(PX, PY, PX)
            ConvYtoPix2(PX, PY, PY)

            ClassPosXscr(3) = PX
            ClassPosYscr(3) = PY

            ClassPosXdata(3) = Points1.XScreenToValue(ClassPosXscr(3))
            ClassPosYdata(3) = Points1.YScreenToValue(ClassPosYscr(3))

            StringLabel = "OIT"
            InitClassLabel(3, PX, PY, StringLabel)

            PX = 40
            PY = 12

            ConvXtoPix2(PX, PY, PX)
            ConvYtoPix2(PX, PY, PY)

            ClassPosXscr(4) = PX
            ClassPosYscr(4) = PY

            ClassPosXdata(4) = Points1.XScreenToValue(ClassPosXscr(4))
            ClassPosYdata(4) = Points1.YScreenToValue(ClassPosYscr(4))

            StringLabel = "CAB"
            InitClassLabel(4, PX, PY, StringLabel)

            PX = 72
            PY = 30

            ConvXtoPix2(PX, PY, PX)
            ConvYtoPix2(PX, PY, PY)

            ClassPosXscr(5) = PX
            ClassPosYscr(5) = PY

            ClassPosXdata(5) = Points1.XScreenToValue(ClassPosXscr(5))
            ClassPosYdata(5) = Points1.YScreenToValue(ClassPosYscr(5))

            StringLabel = "OIA"
            InitClassLabel(5, PX, PY, StringLabel)

        End If

    End Sub

    ''' <summary>
    ''' Sets up the olivine, orthopyroxene and clinopyroxene diagram. It draws segments forming an
    ''' inner triangle, two horizontal boundaries and two short corner cuts, writes ten lettered
    ''' classes A to J to the grid, and places ten labels in slots 1 to 10. The pen style is not set
    ''' here, so segments use whatever style DrawLine2.Pen already has.
    ''' </summary>
    Sub OlOpxCpxUMafic()

        Dim Total As Single
        Dim X1, X2, Y1, Y2 As Single


        If DisplayFieldLines Then
            'ternary classification boundaries are hard-coded
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            DrawLine2.Lines.Clear()

            ' Total scales the base segment. With Total = 95 its ends fall at 95 * 0.05 + 2.5 =
            ' 7.25 and 95 * 0.95 + 2.5 = 92.75, both on y = 5.
            Total = 95

            ' Short horizontal cap from x = 45 to 55 at y = 90, centred on the apex point (50, 90)
            ' that the two slanted segments reach.
            X1 = 45
            Y1 = 90
            X2 = 55
            Y2 = 90

            Dim DrawLine0 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine0.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            DrawLine0.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' Horizontal boundary at y = 40 from x = 20 to 80.
            X1 = 20
            Y1 = 40
            X2 = 80
            Y2 = 40

            Dim DrawLine12 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine12.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            DrawLine12.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = Total * 0.05 + 2.5
            Y1 = 5
            X2 = Total * 0.95 + 2.5
            Y2 = 5

            Dim DrawLine11 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine11.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            DrawLine11.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' ctotal and Angle only fix the apex. ctotal * 0.5 + 45 = 10 * 0.5 + 45 = 50 and Angle
            ' = 90, so both slanted segments end at (50, 90).
            Dim ctotal As Single
            ctotal = 10
            Dim Angle As Single
            Angle = 90
            X1 = Total * 0.05 + 2.5
            Y1 = 5
            X2 = ctotal * 0.5 + 45
            Y2 = Angle

            Dim DrawLine0c As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine0c.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            DrawLine0c.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = Total * 0.95 + 2.5
            Y1 = 5
            X2 = ctotal * 0.5 + 45
            Y2 = Angle

            Dim DrawLine0d As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine0d.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            DrawLine0d.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' Angle * 0 + 5 gives x = 5, so this segment runs from (5, 10) to (10, 0). The next
            ' block uses Angle * 1 + 5 = 95 for its mirror image, from (95, 10) to (90, 0).
            X1 = Angle * 0 + 5
            Y1 = 10
            X2 = 10
            Y2 = 0

            Dim DrawLine30 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine30.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            DrawLine30.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = Angle * 1 + 5
            Y1 = 10
            X2 = 90
            Y2 = 0

            Dim DrawLine30a As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DrawLine30a.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            DrawLine30a.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

        End If

        'JUST AS A REMINDER - USE DESCRIPTIVE NAMES FOR ARRAYS
        'CBx1, CBx2, etc. DON'T MATTER IF THEY ARE IN SEQUENTIAL 
        'ORDER - NO REAL REASON TO CHANGE THEM NOW

        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3

        ' NOTES. THESE STRING NAMES MUST BE ENTERED IN FOR ALL 
        ' FRAMES 1 2 3 OR THEY WON'T APPEAR UNLESS THEY COME UP 
        ' IN THE CLASSIFICATION ALGORTIHMS OF GRAPHFORM

        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        ' Rows 0 to 9 hold the letters A. to J. in column 0 and rock names in column 1, in the
        ' same order as the label slots placed below.
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Dunite"

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Harzburgite"

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Lehrzolite"

        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Wehrlite"

        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Olivine Orthopyroxenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Olivine Websterite"

        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Olivine Clinopyroxenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Orthopyroxenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0)
        DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1)
        DataGridView2.CurrentCell.Value = "Websterite"

        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(0)
        DataGridView2.CurrentCell.Value = "J."
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(1)
        DataGridView2.CurrentCell.Value = "Clinopyroxenite"

        If DisplayLabels Then
            ' Ten labels follow, filling slots 1 to 10.
            numPoints1 = 10
            Dim cBxFem As Single

            ' Each label x is cBxFem times a fraction plus an offset. Here 3 * 0.5 + 48.5 = 50 at
            ' y = 97, which places A just above the apex at (50, 90).
            cBxFem = 3
            Dim cModChangeA As Single = (cBxFem * 0.5) + 48.5
            Dim Alk1 As Single
            Dim Alk0 As Single
            Dim ClassVariable As String

            Alk1 = 97

            ' cModChangeA and Alk1 are used both as input and as the variable that ends up holding
            ' the screen value. Each later label therefore reassigns them to axis values before
            ' converting.
            ConvXtoPix2(cModChangeA, Alk1, cModChangeA)
            ConvYtoPix2(cModChangeA, Alk1, Alk1)

            ClassPosXscr(1) = cModChangeA
            ClassPosYscr(1) = Alk1

            ClassPosXdata(1) = Points1.XScreenToValue(ClassPosXscr(1))
            ClassPosYdata(1) = Points1.YScreenToValue(ClassPosYscr(1))

            ClassVariable = "A."
            InitClassLabel(1, cModChangeA, Alk1, ClassVariable)

            ' The row at y = 87 for B, C and D uses cBxFem = 13 with offset 43.5. This gives x =
            ' 13 * 0.05 + 43.5 = 44.15, then 13 * 0.5 + 43.5 = 50, then 13 * 0.84 + 43.5 = 54.42.
            cBxFem = 13
            cModChangeA = (cBxFem * 0.05) + 43.5
            Alk1 = 87

            ConvXtoPix2(cModChangeA, Alk1, cModChangeA)
            ConvYtoPix2(cModChangeA, Alk1, Alk1)

            ClassPosXscr(2) = cModChangeA
            ClassPosYscr(2) = Alk1

            ClassPosXdata(2) = Points1.XScreenToValue(ClassPosXscr(2))
            ClassPosYdata(2) = Points1.YScreenToValue(ClassPosYscr(2))

            ClassVariable = "B."
            InitClassLabel(2, cModChangeA, Alk1, ClassVariable)

            cModChangeA = (cBxFem * 0.5) + 43.5
            Alk1 = 87

            ConvXtoPix2(cModChangeA, Alk1, cModChangeA)
            ConvYtoPix2(cModChangeA, Alk1, Alk1)

            ClassPosXscr(3) = cModChangeA
            ClassPosYscr(3) = Alk1

            ClassPosXdata(3) = Points1.XScreenToValue(ClassPosXscr(3))
            ClassPosYdata(3) = Points1.YScreenToValue(ClassPosYscr(3))

            ClassVariable = "C."
            InitClassLabel(3, cModChangeA, Alk1, ClassVariable)

            cModChangeA = (cBxFem * 0.84) + 43.5
            Alk1 = 87

            ConvXtoPix2(cModChangeA, Alk1, cModChangeA)
            ConvYtoPix2(cModChangeA, Alk1, Alk1)

            ClassPosXscr(4) = cModChangeA
            ClassPosYscr(4) = Alk1

            ClassPosXdata(4) = Points1.XScreenToValue(ClassPosXscr(4))
            ClassPosYdata(4) = Points1.YScreenToValue(ClassPosYscr(4))

            ClassVariable = "D."
            InitClassLabel(4, cModChangeA, Alk1, ClassVariable)

            ' The row at y = 39, just below the y = 40 boundary, covers E, F and G. It uses cBxFem
            ' = 61 with offset 19.5, giving x = 20.72, 26.82 and 78.06. This row and the next use
            ' Alk0 in place of Alk1 and convert it in the same way.
            cBxFem = 61
            cModChangeA = (cBxFem * 0.02) + 19.5
            Alk0 = 39

            ConvXtoPix2(cModChangeA, Alk0, cModChangeA)
            ConvYtoPix2(cModChangeA, Alk0, Alk0)

            ClassPosXscr(5) = cModChangeA
            ClassPosYscr(5) = Alk0

            ClassPosXdata(5) = Points1.XScreenToValue(ClassPosXscr(5))
            ClassPosYdata(5) = Points1.YScreenToValue(ClassPosYscr(5))

            ClassVariable = "E."
            InitClassLabel(5, cModChangeA, Alk0, ClassVariable)

            cModChangeA = (cBxFem * 0.12) + 19.5
            Alk0 = 39

            ConvXtoPix2(cModChangeA, Alk0, cModChangeA)
            ConvYtoPix2(cModChangeA, Alk0, Alk0)

            ClassPosXscr(6) = cModChangeA
            ClassPosYscr(6) = Alk0

            ClassPosXdata(6) = Points1.XScreenToValue(ClassPosXscr(6))
            ClassPosYdata(6) = Points1.YScreenToValue(ClassPosYscr(6))

            ClassVariable = "F"
            InitClassLabel(6, cModChangeA, Alk0, ClassVariable)

            cModChangeA = (cBxFem * 0.96) + 19.5
            Alk0 = 39

            ConvXtoPix2(cModChangeA, Alk0, cModChangeA)
            ConvYtoPix2(cModChangeA, Alk0, Alk0)

            ClassPosXscr(7) = cModChangeA
            ClassPosYscr(7) = Alk0

            ClassPosXdata(7) = Points1.XScreenToValue(ClassPosXscr(7))
            ClassPosYdata(7) = Points1.YScreenToValue(ClassPosYscr(7))

            ClassVariable = "G."
            InitClassLabel(7, cModChangeA, Alk0, ClassVariable)

            cBxFem = 96

            cModChangeA = (cBxFem * 0.02) + 2
            Alk0 = 4

            ConvXtoPix2(cModChangeA, Alk0, cModChangeA)
            ConvYtoPix2(cModChangeA, Alk0, Alk0)

            ClassPosXscr(8) = cModChangeA
            ClassPosYscr(8) = Alk0

            ClassPosXdata(8) = Points1.XScreenToValue(ClassPosXscr(8))
            ClassPosYdata(8) = Points1.YScreenToValue(ClassPosYscr(8))

            ClassVariable = "H."
            InitClassLabel(8, cModChangeA, Alk0, ClassVariable)

            cModChangeA = (cBxFem * 0.12) + 2
            Alk0 = 4

            ConvXtoPix2(cModChangeA, Alk0, cModChangeA)
            ConvYtoPix2(cModChangeA, Alk0, Alk0)

            ClassPosXscr(9) = cModChangeA
            ClassPosYscr(9) = Alk0

            ClassPosXdata(9) = Points1.XScreenToValue(ClassPosXscr(9))
            ClassPosYdata(9) = Points1.YScreenToValue(ClassPosYscr(9))

            ClassVariable = "I."
            InitClassLabel(9, cModChangeA, Alk0, ClassVariable)

            cModChangeA = (cBxFem * 0.96) + 2
            Alk0 = 4

            ConvXtoPix2(cModChangeA, Alk0, cModChangeA)
            ConvYtoPix2(cModChangeA, Alk0, Alk0)

            ClassPosXscr(10) = cModChangeA
            ClassPosYscr(10) = Alk0

            ClassPosXdata(10) = Points1.XScreenToValue(ClassPosXscr(10))
            ClassPosYdata(10) = Points1.YScreenToValue(ClassPosYscr(10))

            ClassVariable = "J."
            ' J takes slot 10, the last of the ten slots counted by numPoints1 above.
            InitClassLabel(10, cModChangeA, Alk0, ClassVariable)

        End If

    End Sub

End Class
