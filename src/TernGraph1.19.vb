' Sets up the ternary field diagrams for the plutonic and volcanic melilite-bearing rock schemes
' on the form's chart. Each method first clears the DrawLine2 tool and adds its field boundary
' lines, if DisplayFieldLines is set. It then fills DataGridView2 with letter and rock-name pairs.
' If DisplayLabels is set, it places lettered labels at chart positions and records them in the
' shared X1, Y1, dblIxV1 and dblIyV1 arrays, with slots counted by intLabelCount1.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Drawing

Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Dim AnimateColor1 As System.Drawing.Color
    Dim FirstLine1 As Boolean
    Dim boolFlag8 As Boolean
    ''' <summary>
    ''' Pixel positions of the placed labels, filled from index 1 upward. Neither method here sizes
    ''' these arrays, and index 6 is written, so they need at least seven elements before either
    ''' method runs.
    ''' </summary>
    Dim X1() As Single
    Dim Y1() As Single
    ''' <summary>
    ''' Number of label slots, counted from 1, that the last scheme filled: 6 for plutonic and 3 for
    ''' volcanic.
    ''' </summary>
    Dim intLabelCount1 As Integer
    ''' <summary>
    ''' Axis-value positions of the same labels, indices 0 to 40; slot 0 is not written here.
    ''' </summary>
    Dim dblIxV1(40) As Single
    Dim dblIyV1(40) As Single

    ''' <summary>
    ''' Draws four boundary lines and lists seven named fields under six plotted letters; label
    ''' slots 1 to 6 are overwritten.
    ''' </summary>
    Sub MelilitePlutonic()
        ' Menu Item: Classification Schemes: Ternary Plots: Melilite Bearing Rock Suite: Plutonic
        Dim L1 As Single
        Dim L2 As Single
        Dim X As Single
        Dim Y As Single

        If DisplayFieldLines = True Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Removes the previous scheme's lines so only this scheme's boundaries remain on the
            ' shared tool.
            DrawLine2.Lines.Clear()

            ' Draw the gradational zones
            Dim L5 As Single = 5
            Dim L6 As Single = 95
            Dim T3 As Single = 10
            Dim T4 As Single = 10
            Dim M17 As Single
            'Draw Horizontal
            Dim Line1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            ' Line items are typed As Object, so StartPos and EndPos are set by late binding; this
            ' base line runs from (5,10) to (95,10) in chart units.
            Line1.StartPos = New Steema.TeeChart.Drawing.PointDouble(L5, T3)
            Line1.EndPos = New Steema.TeeChart.Drawing.PointDouble(L6, T4)
            ' Turning off EnableDraw after each item keeps mouse drags from adding lines to the
            ' diagram.
            DrawLine2.EnableDraw = False

            L1 = 10
            L2 = 20
            M17 = 90
            ' With M17 = 90 and L1 = 10 this line runs from (14.9, 10) to (55, 90).
            L5 = M17 * 0.11 + 5
            L6 = L1 * 1 + 45

            T3 = 10
            T4 = 90
            Dim Line2 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line2.StartPos = New Steema.TeeChart.Drawing.PointDouble(L5, T3)
            Line2.EndPos = New Steema.TeeChart.Drawing.PointDouble(L6, T4)
            DrawLine2.EnableDraw = False

            ' L1 * 0 leaves L6 at 45, so this line runs from (85.1, 10) to (45, 90).
            L5 = M17 * 0.89 + 5
            L6 = L1 * 0 + 45
            T3 = 10
            T4 = 90
            Dim Line3 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line3.StartPos = New Steema.TeeChart.Drawing.PointDouble(L5, T3)
            Line3.EndPos = New Steema.TeeChart.Drawing.PointDouble(L6, T4)
            DrawLine2.EnableDraw = False

            ' Both ends get x = 50 (90 * 0.5 + 5 and 20 * 0.5 + 40), giving a vertical line from y
            ' = 10 up to 80.
            L5 = M17 * 0.5 + 5
            L6 = L2 * 0.5 + 40
            T3 = 10
            T4 = 80
            Dim Line4 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line4.StartPos = New Steema.TeeChart.Drawing.PointDouble(L5, T3)
            Line4.EndPos = New Steema.TeeChart.Drawing.PointDouble(L6, T4)
            DrawLine2.EnableDraw = False
        End If

        ' The Data Grid Point labels
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3

        ' Each value is written by moving CurrentCell first, so the selection ends on row 6,
        ' column 1.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Melilitolite"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Olivine Melilitolite (Kugdite)"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Pyroxene Olivine Melilitolite"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Olivine Pyroxene Melilitolite (Olivine Uncompahgrite)"
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Pyroxene Melilitolite (Uncompahgrite)"
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Melilite bearing Peridotite (Olivine > 40%)"
        ' Rows 5 and 6 share the letter F, so the one plotted F label stands for both names.
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Melilite bearing Pyroxenite (Olivine < 40%)"


        If DisplayLabels = True Then
            intLabelCount1 = 6
            Dim L5 As Single

            X = 3
            Y = 50
            L5 = 97
            ' ConvYtoPix2 receives Y as ConvXtoPix2 left it, so swapping the two calls changes the
            ' second call's input.
            ConvXtoPix2(Y, L5, Y)
            ConvYtoPix2(Y, L5, L5)
            X1(1) = Y
            Y1(1) = L5
            ' Converting the stored pixels back through Points1 keeps an axis-value copy of each
            ' label position beside the pixel one.
            dblIxV1(1) = Me.Points1.XScreenToValue(X1(1))
            dblIyV1(1) = Me.Points1.YScreenToValue(Y1(1))
            Dim Filler1 As String = "A." 'use alphabet for numbers A, B, C, D etc
            InitClassLabel(1, X1(1), Y1(1), Filler1)

            X = 13
            ' X is only a helper value; for B, 13 * 0.04 + 43.5 gives 44.02, with height 87.
            Y = X * 0.04 + 43.5
            L5 = 87
            ConvXtoPix2(Y, L5, Y)
            ConvYtoPix2(Y, L5, L5)
            X1(2) = Y
            Y1(2) = L5
            dblIxV1(2) = Me.Points1.XScreenToValue(X1(2))
            dblIyV1(2) = Me.Points1.YScreenToValue(Y1(2))
            Filler1 = "B."
            InitClassLabel(2, X1(2), Y1(2), Filler1)

            X = 25
            Y = X * 0.42 + 37.5
            L5 = 75
            ConvXtoPix2(Y, L5, Y)
            ConvYtoPix2(Y, L5, L5)
            X1(3) = Y
            Y1(3) = L5
            dblIxV1(3) = Me.Points1.XScreenToValue(X1(3))
            dblIyV1(3) = Me.Points1.YScreenToValue(Y1(3))
            Filler1 = "C."
            InitClassLabel(3, X1(3), Y1(3), Filler1)

            ' D reuses X = 25 from the C step: 25 * 0.55 + 37.5 gives 51.25, beside C at 48, both
            ' at height 75.
            Y = X * 0.55 + 37.5
            L5 = 75
            ConvXtoPix2(Y, L5, Y)
            ConvYtoPix2(Y, L5, L5)
            X1(4) = Y
            Y1(4) = L5
            dblIxV1(4) = Me.Points1.XScreenToValue(X1(4))
            dblIyV1(4) = Me.Points1.YScreenToValue(Y1(4))
            Filler1 = "D."
            InitClassLabel(4, X1(4), Y1(4), Filler1)

            X = 13
            ' 13 * 0.87 + 43.5 gives 54.81 at height 87.
            Y = X * 0.87 + 43.5
            L5 = 87
            ConvXtoPix2(Y, L5, Y)
            ConvYtoPix2(Y, L5, L5)
            X1(5) = Y
            Y1(5) = L5
            dblIxV1(5) = Me.Points1.XScreenToValue(X1(5))
            dblIyV1(5) = Me.Points1.YScreenToValue(Y1(5))
            Filler1 = "E."
            InitClassLabel(5, X1(5), Y1(5), Filler1)

            X = 91
            ' 91 * 0.02 + 4.5 puts F at 6.32, height 9, near the left end of the base line.
            Y = X * 0.02 + 4.5
            L5 = 9
            ConvXtoPix2(Y, L5, Y)
            ConvYtoPix2(Y, L5, L5)
            X1(6) = Y
            Y1(6) = L5
            dblIxV1(6) = Me.Points1.XScreenToValue(X1(6))
            dblIyV1(6) = Me.Points1.YScreenToValue(Y1(6))
            Filler1 = "F."
            InitClassLabel(6, X1(6), Y1(6), Filler1)

        End If
    End Sub

    ''' <summary>
    ''' Draws the base line and one sloping boundary, and lists four named fields under three
    ''' plotted letters; label slots 1 to 3 are overwritten.
    ''' </summary>
    Sub MeliliteVolcanic()
        ' Menu Item: Classification Schemes: Ternary Plots: Melilite Bearing Rock Suite: Volcanic
        Dim L1 As Single
        Dim X As Single
        Dim Y As Single

        If DisplayFieldLines = True Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            DrawLine2.Lines.Clear()

            ' Draw the gradational zones
            Dim L5 As Single = 5
            Dim L6 As Single = 95
            Dim T3 As Single = 10
            Dim T4 As Single = 10
            'Draw horizontal
            Dim Line1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line1.StartPos = New Steema.TeeChart.Drawing.PointDouble(L5, T3)
            Line1.EndPos = New Steema.TeeChart.Drawing.PointDouble(L6, T4)
            DrawLine2.EnableDraw = False

            Dim M17 As Single = 90
            L1 = 10
            ' With M17 = 90 this line runs from (85.1, 10) to (45, 90).
            L5 = M17 * 0.89 + 5
            L6 = L1 * 0 + 45
            T3 = 10
            T4 = 90

            Dim Line2 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            Line2.StartPos = New Steema.TeeChart.Drawing.PointDouble(L5, T3)
            Line2.EndPos = New Steema.TeeChart.Drawing.PointDouble(L6, T4)
            DrawLine2.EnableDraw = False
        End If

        ' The Data Grid Point labels
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3

        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Melilite"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Olivine Melilite"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Melilite Bearing Pyroxenite (Olivine < 40%)"
        ' Rows 2 and 3 share the letter C, so one plotted C label stands for both names.
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Melilite Bearing Peridotite (Olivine > 40%)"


        If DisplayLabels = True Then
            intLabelCount1 = 3
            Dim L5 As Single

            X = 3
            Y = 50
            L5 = 97
            ConvXtoPix2(Y, L5, Y)
            ConvYtoPix2(Y, L5, L5)
            X1(1) = Y
            Y1(1) = L5
            dblIxV1(1) = Me.Points1.XScreenToValue(X1(1))
            dblIyV1(1) = Me.Points1.YScreenToValue(Y1(1))
            Dim Filler1 As String = "A." 'use alphabet for numbers A, B, C, D etc
            InitClassLabel(1, X1(1), Y1(1), Filler1)

            X = 13
            ' 13 * 0.03 + 43.5 gives 43.89 at height 87.
            Y = X * 0.03 + 43.5
            L5 = 87
            ConvXtoPix2(Y, L5, Y)
            ConvYtoPix2(Y, L5, L5)
            X1(2) = Y
            Y1(2) = L5
            dblIxV1(2) = Me.Points1.XScreenToValue(X1(2))
            dblIyV1(2) = Me.Points1.YScreenToValue(Y1(2))
            Filler1 = "B."
            InitClassLabel(2, X1(2), Y1(2), Filler1)

            ' C takes slot 3 at (6.32, 9), the same spot the plutonic scheme uses for F.
            X = 91
            Y = X * 0.02 + 4.5
            L5 = 9
            ConvXtoPix2(Y, L5, Y)
            ConvYtoPix2(Y, L5, L5)
            X1(3) = Y
            Y1(3) = L5
            dblIxV1(3) = Me.Points1.XScreenToValue(X1(3))
            dblIyV1(3) = Me.Points1.YScreenToValue(Y1(3))
            Filler1 = "C."
            InitClassLabel(3, X1(3), Y1(3), Filler1)


        End If
    End Sub

End Class
