' Draws a fixed set of line segments on a chart, fills a table of letter codes and names, and
' places lettered labels at fixed positions, all from hard-coded coordinates in WinFloyd1. The
' form fields wff and cnn gate the two drawing stages: wff decides whether DrawLine2 is rebuilt
' with segments, and cnn decides whether the eleven labels are placed. The table in DataGridView2
' is filled either way. Label anchors start in axis units, pass through ConvXtoPix2 and
' ConvYtoPix2, and are then run back through Points1's screen-to-value mapping, so each label slot
' keeps both forms in the shared Class_x, Class_y, Class_label2 and circle_label2 arrays. An error
' at any step ends the method silently and keeps whatever was built before it.
Imports Steema.TeeChart.Tools
Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pen colour given to DrawLine2 when the segments are rebuilt; nothing in this method assigns
    ''' it.
    ''' </summary>
    Dim cnnpen As Color
    ''' <summary>
    ''' When True, WinFloyd1 places the lettered labels after it fills the table.
    ''' </summary>
    Dim cnn As Boolean
    ''' <summary>
    ''' When True, WinFloyd1 clears DrawLine2 and redraws every segment.
    ''' </summary>
    Dim wff As Boolean
    ''' <summary>
    ''' Per-slot X values recovered through Points1.XScreenToValue. With an upper bound of 20 there
    ''' are slots 0 to 20; WinFloyd1 fills 1 to 11 and leaves slot 0 untouched.
    ''' </summary>
    Dim Class_label2(20) As Single
    ''' <summary>
    ''' Y counterpart of Class_label2, filled from Points1.YScreenToValue for the same slot numbers.
    ''' </summary>
    Dim circle_label2(20) As Single
    ''' <summary>
    ''' Shared count field; WinFloyd1 sets it to 6 when it places labels.
    ''' </summary>
    Dim num_class As Integer
    ''' <summary>
    ''' Label anchor X values as left by the X conversion, indexed by the same slot numbers as the
    ''' label arrays.
    ''' </summary>
    Dim Class_x(20) As Single
    ''' <summary>
    ''' Label anchor Y values as left by the Y conversion, indexed like Class_x.
    ''' </summary>
    Dim Class_y(20) As Single

    ''' <summary>
    ''' Runs three stages that pass no data to one another: segments if wff is True, the code table
    ''' always, and labels if cnn is True. A second call does not stack segments, because
    ''' Lines.Clear runs first, and it writes the same values into the table cells again.
    ''' </summary>
    Public Sub WinFloyd1()


        ' Any runtime error jumps to erf at the end and the method returns normally. A failure
        ' partway through keeps the earlier segments, cells or label slots, leaves out the later
        ' ones, and reports nothing to the caller.
        On Error GoTo erf
        Dim X As Single
        Dim Y As Single


        If wff = True Then
            ' The pen is set on the tool before any item is created, so every segment below is
            ' drawn in cnnpen at width 1.
            DrawLine2.Pen.Color = cnnpen
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            ' With EnableSelect False the segments can't be picked with the mouse; together with
            ' EnableDraw False below, the user can neither move these lines nor add new ones.
            DrawLine2.EnableSelect = False
            ' Clearing first means a repeat call replaces the segments rather than piling a second
            ' copy onto the first.
            DrawLine2.Lines.Clear()

            ' Segment ends are given in axis units, not pixels. The Single values widen to Double
            ' inside PointDouble and keep Single rounding, so 0.04 arrives as about 0.039999999.
            Dim X1 As Single = 5.5
            Dim X2 As Single = 1.2
            Dim Y1 As Single = 0.04
            Dim Y2 As Single = 0.092
            ' Passing DrawLine2 to the constructor attaches the item to that tool; no separate add
            ' to Lines follows, so setting the two ends is all that places the segment.
            Dim Dr5 = New DrawLineItem(DrawLine2)
            Dr5.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr5.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            ' EnableDraw False stops mouse drags from creating new lines on this tool; the same
            ' assignment repeats after each segment.
            DrawLine2.EnableDraw = False

            ' Starts where Dr5 ended, (1.2, 0.092). With Dr6 and Dr7 after it, Dr5, Dr4, Dr6 and
            ' Dr7 trace one path from (5.5, 0.04) to (0.65, 0.019).
            X1 = 1.2
            X2 = 0.94
            Y1 = 0.092
            Y2 = 0.13
            Dim Dr4 = New DrawLineItem(DrawLine2)
            Dr4.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr4.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 0.94
            X2 = 0.65
            Y1 = 0.13
            Y2 = 0.085
            Dim Dr6 = New DrawLineItem(DrawLine2)
            Dr6.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr6.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' Vertical: X stays at 0.65 while Y drops from 0.085 to 0.019. The point (0.65, 0.019)
            ' is also the end of Dr10, Dr16 and Dr28.
            X1 = 0.65
            X2 = 0.65
            Y1 = 0.085
            Y2 = 0.019
            Dim Dr7 = New DrawLineItem(DrawLine2)
            Dr7.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr7.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' Dr8, Dr9 and Dr10 form a second path: from (2.9, 0.004) up to (2.9, 0.015), across
            ' to (1.4, 0.025), then to (0.65, 0.019).
            X1 = 2.9
            X2 = 2.9
            Y1 = 0.004
            Y2 = 0.015
            Dim Dr8 = New DrawLineItem(DrawLine2)
            Dr8.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr8.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 2.9
            X2 = 1.4
            Y1 = 0.015
            Y2 = 0.025
            Dim Dr9 = New DrawLineItem(DrawLine2)
            Dr9.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr9.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 1.4
            X2 = 0.65
            Y1 = 0.025
            Y2 = 0.019
            Dim Dr10 = New DrawLineItem(DrawLine2)
            Dr10.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr10.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' Runs from (10, 0.04) to (5.5, 0.04), where Dr5 starts. Dr31 below joins the same two
            ' points in the opposite direction, and Dr12 goes on from (5.5, 0.04) to Dr8's top at
            ' (2.9, 0.015).
            X1 = 10
            X2 = 5.5
            Y1 = 0.04
            Y2 = 0.04
            Dim Dr11 = New DrawLineItem(DrawLine2)
            Dr11.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr11.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 5.5
            X2 = 2.9
            Y1 = 0.04
            Y2 = 0.015
            Dim Dr12 = New DrawLineItem(DrawLine2)
            Dr12.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr12.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' Dr22 through Dr27 chain upward from (10, 0.14) through (6, 0.19), (4, 0.27), (2.8,
            ' 0.35) and (2.1, 0.58) to (1.9, 1.4), the point where Dr30 and Dr32 also start.
            X1 = 10.0
            X2 = 6.0
            Y1 = 0.14
            Y2 = 0.19
            Dim Dr22 = New DrawLineItem(DrawLine2)
            Dr22.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr22.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 6.0
            X2 = 4
            Y1 = 0.19
            Y2 = 0.27
            Dim Dr23 = New DrawLineItem(DrawLine2)
            Dr23.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr23.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False


            X1 = 4
            X2 = 2.8
            Y1 = 0.27
            Y2 = 0.35
            Dim Dr24 = New DrawLineItem(DrawLine2)
            Dr24.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr24.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False


            X1 = 2.8
            X2 = 2.1
            Y1 = 0.35
            Y2 = 0.58
            Dim Dr25 = New DrawLineItem(DrawLine2)
            Dr25.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr25.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 2.1
            X2 = 1.9
            Y1 = 0.58
            Y2 = 1.4
            Dim Dr27 = New DrawLineItem(DrawLine2)
            Dr27.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr27.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 1.9
            X2 = 1.2
            Y1 = 1.4
            Y2 = 0.094
            Dim Dr30 = New DrawLineItem(DrawLine2)
            Dr30.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr30.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 5.5
            X2 = 10
            Y1 = 0.04
            Y2 = 0.04
            Dim Dr31 = New DrawLineItem(DrawLine2)
            Dr31.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr31.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' Rises from the (1.9, 1.4) junction to Y = 5, the largest Y of any segment.
            X1 = 1.9
            X2 = 1.6
            Y1 = 1.4
            Y2 = 5
            Dim Dr32 = New DrawLineItem(DrawLine2)
            Dr32.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr32.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' Branches from (0.94, 0.13), the point shared by Dr4 and Dr6, toward (0.33, 0.72).
            X1 = 0.94
            X2 = 0.33
            Y1 = 0.13
            Y2 = 0.72
            Dim Dr33 = New DrawLineItem(DrawLine2)
            Dr33.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr33.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 0.19
            X2 = 0.65
            Y1 = 0.12
            Y2 = 0.085
            Dim Dr14 = New DrawLineItem(DrawLine2)
            Dr14.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr14.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' Spans only 0.02 in X at a fixed Y of 0.025. Dr35 below joins the same points in
            ' reverse, and Dr15 and Dr36 each start from one of its ends.
            X1 = 0.34
            X2 = 0.36
            Y1 = 0.025
            Y2 = 0.025
            Dim Dr34 = New DrawLineItem(DrawLine2)
            Dr34.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr34.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 0.36
            X2 = 0.65
            Y1 = 0.025
            Y2 = 0.027
            Dim Dr15 = New DrawLineItem(DrawLine2)
            Dr15.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr15.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' (0.48, 0.014) is a junction. Dr16 runs from it to (0.65, 0.019), Dr18 to (0.058,
            ' 0.012) and Dr17 to (0.21, 0.0055), where Dr19 carries on to (0.027, 0.0047).
            X1 = 0.48
            X2 = 0.65
            Y1 = 0.014
            Y2 = 0.019
            Dim Dr16 = New DrawLineItem(DrawLine2)
            Dr16.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr16.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 0.36
            X2 = 0.34
            Y1 = 0.025
            Y2 = 0.025
            Dim Dr35 = New DrawLineItem(DrawLine2)
            Dr35.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr35.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 0.34
            X2 = 0.022
            Y1 = 0.025
            Y2 = 0.06
            Dim Dr36 = New DrawLineItem(DrawLine2)
            Dr36.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr36.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 0.48
            X2 = 0.058
            Y1 = 0.014
            Y2 = 0.012
            Dim Dr18 = New DrawLineItem(DrawLine2)
            Dr18.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr18.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 0.48
            X2 = 0.21
            Y1 = 0.014
            Y2 = 0.0055
            Dim Dr17 = New DrawLineItem(DrawLine2)
            Dr17.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr17.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            X1 = 0.21
            X2 = 0.027
            Y1 = 0.0055
            Y2 = 0.0047
            Dim Dr19 = New DrawLineItem(DrawLine2)
            Dr19.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr19.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False

            ' Vertical, from Y = 0.0016 up to the (0.65, 0.019) junction; it is the last segment
            ' added.
            X1 = 0.65
            X2 = 0.65
            Y1 = 0.0016
            Y2 = 0.019
            Dim Dr28 = New DrawLineItem(DrawLine2)
            Dr28.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            Dr28.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine2.EnableDraw = False
        End If
        ' The table is filled whatever wff and cnn hold. With RowCount 27 and only rows 0 to 10
        ' written, rows 11 to 26 stay blank, and this method never writes the third column.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3
        ' Each cell is written by making it the current cell and then setting CurrentCell.Value.
        ' If making a cell current raises an error, the handler stops the fill at that cell.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        ' Column 0 holds the letter code that the labels reuse; for example row 8's "I." is the
        ' text of label slot 1.
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Comendite/Pantellerite"

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Phonolite"

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Rhyolite"

        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Trachyte"

        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Rhyodacite/Dacite"

        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Trachyandesite"

        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Andesite"

        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Andesite/Basalt"

        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0)
        DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1)
        DataGridView2.CurrentCell.Value = "Subalkaline Basalt"

        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(0)
        DataGridView2.CurrentCell.Value = "J."
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(1)
        DataGridView2.CurrentCell.Value = "Alkali Basalt"

        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(0)
        DataGridView2.CurrentCell.Value = "K."
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(1)
        DataGridView2.CurrentCell.Value = "Basanite/Nephelinite"

        ' Labels are placed only when cnn is True, and only after the table, so every letter they
        ' show is already in the grid.
        If cnn = True Then
            ' The field is set for other members of the form; the placements below do not read it.
            num_class = 6

            ' Anchor of slot 1 in axis units. Each slot repeats the same four steps: convert,
            ' store, convert back, place.
            X = 0.05
            Y = 0.0025

            ' Both calls pass the variable being converted as the third argument, so X and Y are
            ' reused as outputs. ConvYtoPix2 runs after ConvXtoPix2 and is handed X as that first
            ' call left it, so swapping the two lines can change the Y result.
            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            ' Class_x and Class_y keep the converted anchor for slot 1. The label arrays keep the
            ' same point run back through Points1's axis mapping, so each slot holds both forms.
            Class_x(1) = X
            Class_y(1) = Y
            Class_label2(1) = Points1.XScreenToValue(Class_x(1))
            circle_label2(1) = Points1.YScreenToValue(Class_y(1))

            Dim ss As String
            ss = "I."


            ' InitClassLabel gets the slot number, the converted X and Y, and the text; the slot
            ' number matches the array index just filled.
            InitClassLabel(1, X, Y, ss)

            ' Slots are not in letter order. Slot 2 is J, and H, K, G, E, F, C, D, A and B fill
            ' slots 3 to 11, so a slot number does not give the table row of its letter.
            X = 1.0
            Y = 0.004

            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            Class_x(2) = X
            Class_y(2) = Y
            Class_label2(2) = Points1.XScreenToValue(Class_x(2))
            circle_label2(2) = Points1.YScreenToValue(Class_y(2))

            Dim ss2 As String
            ss2 = "J."


            InitClassLabel(2, X, Y, ss2)

            X = 0.04
            Y = 0.009

            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            Class_x(3) = X
            Class_y(3) = Y
            Class_label2(3) = Points1.XScreenToValue(Class_x(3))
            circle_label2(3) = Points1.YScreenToValue(Class_y(3))

            Dim ss3 As String
            ss3 = "H."


            InitClassLabel(3, X, Y, ss3)

            X = 4.5
            Y = 0.015

            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            Class_x(4) = X
            Class_y(4) = Y
            Class_label2(4) = Points1.XScreenToValue(Class_x(4))
            circle_label2(4) = Points1.YScreenToValue(Class_y(4))

            Dim ss4 As String
            ss4 = "K."


            InitClassLabel(4, X, Y, ss4)


            X = 0.03
            Y = 0.03

            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            Class_x(5) = X
            Class_y(5) = Y
            Class_label2(5) = Points1.XScreenToValue(Class_x(5))
            circle_label2(5) = Points1.YScreenToValue(Class_y(5))

            Dim ss5 As String
            ss5 = "G."


            InitClassLabel(5, X, Y, ss5)

            X = 0.04
            Y = 0.1

            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            Class_x(6) = X
            Class_y(6) = Y
            Class_label2(6) = Points1.XScreenToValue(Class_x(6))
            circle_label2(6) = Points1.YScreenToValue(Class_y(6))

            Dim ss6 As String
            ss6 = "E."


            InitClassLabel(6, X, Y, ss6)

            X = 1.0
            Y = 0.06

            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            Class_x(7) = X
            Class_y(7) = Y
            Class_label2(7) = Points1.XScreenToValue(Class_x(7))
            circle_label2(7) = Points1.YScreenToValue(Class_y(7))

            Dim ss7 As String
            ss7 = "F."


            InitClassLabel(7, X, Y, ss7)

            X = 0.15
            Y = 0.4

            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            Class_x(8) = X
            Class_y(8) = Y
            Class_label2(8) = Points1.XScreenToValue(Class_x(8))
            circle_label2(8) = Points1.YScreenToValue(Class_y(8))

            Dim ss8 As String
            ss8 = "C."


            InitClassLabel(8, X, Y, ss8)

            X = 2.0
            Y = 0.18

            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            Class_x(9) = X
            Class_y(9) = Y
            Class_label2(9) = Points1.XScreenToValue(Class_x(9))
            circle_label2(9) = Points1.YScreenToValue(Class_y(9))

            Dim ss9 As String
            ss9 = "D."


            InitClassLabel(9, X, Y, ss9)

            ' Slots 10 and 11 share Y = 2.0, the highest label anchor: A sits at X = 0.65 and B at
            ' X = 3.0.
            X = 0.65
            Y = 2.0

            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            Class_x(10) = X
            Class_y(10) = Y
            Class_label2(10) = Points1.XScreenToValue(Class_x(10))
            circle_label2(10) = Points1.YScreenToValue(Class_y(10))

            Dim ss10 As String
            ss10 = "A."


            InitClassLabel(10, X, Y, ss10)

            X = 3.0
            Y = 2.0

            ConvXtoPix2(X, Y, X)
            ConvYtoPix2(X, Y, Y)

            Class_x(11) = X
            Class_y(11) = Y
            Class_label2(11) = Points1.XScreenToValue(Class_x(11))
            circle_label2(11) = Points1.YScreenToValue(Class_y(11))

            Dim ss11 As String
            ss11 = "B."


            InitClassLabel(11, X, Y, ss11)



        End If
' Reached on normal completion and on any error. No cleanup runs here, so either path leaves the
' form as the finished steps left it.
erf:


    End Sub

End Class
