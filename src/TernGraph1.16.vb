' Builds the overlay for one ternary classification chart. When DisplayFieldLines is set it fills
' the TeeChart DrawLine tool DrawLine2 with fixed boundary segments given in chart units. It then
' always writes a sixteen-row key of letters and rock names into DataGridView2. When DisplayLabels
' is set it places ten letter labels: each position is set in chart units, converted to pixels by
' ConvXtoPix2 and ConvYtoPix2 into LabelXValue and LabelYValue, converted back to axis values
' through Points1 into LabelX and LabelY, and passed to InitClassLabel. The label arrays are form
' fields, so the values written here outlive the call.
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Dim CheckColor1 As Color
    Dim cbShowCheckedChanged As Boolean
    Dim Panel2Visible As Boolean
    ''' <summary>
    ''' Pixel positions of the class labels, written at indices 1 to 10 by ReadTernFoidGraphClass1;
    ''' index 0 is not written there.
    ''' </summary>
    Dim LabelXValue As Single()
    Dim LabelYValue As Single()
    ''' <summary>
    ''' Set to 10 when labels are displayed, matching the highest index written to the label arrays.
    ''' </summary>
    Dim OnOffLabel As Integer
    ''' <summary>
    ''' Axis-value counterparts of LabelXValue and LabelYValue, obtained from the pixel positions
    ''' through Points1.XScreenToValue and YScreenToValue.
    ''' </summary>
    Dim LabelX As Single()
    Dim LabelY As Single()

    ''' <summary>
    ''' Draws the field boundaries, fills the class key and places the class letters, in that order.
    ''' The line and label parts are each gated by their own display flag, but the grid key is
    ''' written on every call.
    ''' </summary>
    Private Sub ReadTernFoidGraphClass1()
        Dim xdl As Single
        Dim ValueScale As Single
        Dim xt As Single
        Dim CurrentX As Single
        Dim CurrentY As Single
        Dim I As Single
        Dim LabelPosX As Single
        Dim LabelPosY As Single

        If DisplayFieldLines = True Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Clearing first means each call starts from an empty set of lines instead of piling
            ' copies of every segment onto the earlier ones.
            DrawLine2.Lines.Clear()

            'X = LowerValue to UpperValue
            xdl = 40

            'Y = LowerValue to UpperValue
            ValueScale = 90


            '******************************************************************** A
            CurrentX = 5
            ' Segment A is horizontal: xt = 90 * 1 + 5 = 95, so it runs from (5,10) to (95,10).
            xt = ValueScale * 1 + 5
            CurrentY = 10
            I = 10
            ' Declared As Object, so StartPos and EndPos are resolved by late binding at run time,
            ' which needs Option Strict Off in this file or project.
            Dim LineA As Object = New DrawLineItem(DrawLine2)
            LineA.StartPos = New PointDouble(CurrentX, CurrentY)
            LineA.EndPos = New PointDouble(xt, I)
            ' This stops the tool from letting the mouse draw new lines. Repeating it after every
            ' segment has the same effect as setting it once.
            DrawLine2.EnableDraw = False
            '********************************************************************

            '************************************************************************B
            CurrentX = 30
            ' Segment B is horizontal: xt = 40 * 1 + 30 = 70, so it runs from (30,60) to (70,60).
            xt = xdl * 1 + 30
            CurrentY = 60
            I = 60
            Dim LineB As Object = New DrawLineItem(DrawLine2)
            LineB.StartPos = New PointDouble(CurrentX, CurrentY)
            LineB.EndPos = New PointDouble(xt, I)
            DrawLine2.EnableDraw = False
            '********************************************************************

            '****************************************************************** C
            CurrentX = 10
            ' Segment C slopes from (10,0) to (34,60), since xt = 40 * 0.1 + 30 = 34.
            xt = xdl * 0.1 + 30
            CurrentY = 0
            I = 60
            Dim LineC As Object = New DrawLineItem(DrawLine2)
            LineC.StartPos = New PointDouble(CurrentX, CurrentY)
            LineC.EndPos = New PointDouble(xt, I)
            DrawLine2.EnableDraw = False
            '********************************************************************

            '************************************************************************************************ D
            CurrentX = 35
            ' Segment D runs from (35,0) to (36.5,10), since xt = 90 * 0.35 + 5 = 36.5.
            xt = ValueScale * 0.35 + 5
            CurrentY = 0
            I = 10
            Dim LineD As Object = New DrawLineItem(DrawLine2)
            LineD.StartPos = New PointDouble(CurrentX, CurrentY)
            LineD.EndPos = New PointDouble(xt, I)
            DrawLine2.EnableDraw = False
            '*******************************************************************************************

            '****************************************************************************************** E
            CurrentX = 65
            ' Segment E runs from (65,0) to (63.5,10), since xt = 90 * 0.65 + 5 = 63.5.
            xt = ValueScale * 0.65 + 5
            CurrentY = 0
            I = 10
            Dim LineE As Object = New DrawLineItem(DrawLine2)
            LineE.StartPos = New PointDouble(CurrentX, CurrentY)
            LineE.EndPos = New PointDouble(xt, I)
            DrawLine2.EnableDraw = False
            '******************************************************************************************

            '******************************************************************************************* F
            CurrentX = 90
            ' Segment F runs from (90,0) to (86,10), since xt = 90 * 0.9 + 5 = 86.
            xt = ValueScale * 0.9 + 5
            CurrentY = 0
            I = 10
            Dim LineF As Object = New DrawLineItem(DrawLine2)
            LineF.StartPos = New PointDouble(CurrentX, CurrentY)
            LineF.EndPos = New PointDouble(xt, I)
            DrawLine2.EnableDraw = False
            '*******************************************************************************************

            '********************************************************************** G
            CurrentX = 50
            ' Segment G is vertical at X 50, from Y 10 to Y 60.
            xt = 50
            CurrentY = 10
            I = 60
            Dim LineG As Object = New DrawLineItem(DrawLine2)
            LineG.StartPos = New PointDouble(CurrentX, CurrentY)
            LineG.EndPos = New PointDouble(xt, I)
            DrawLine2.EnableDraw = False
            '********************************************************************************

            '********************************************************************************* H
            CurrentX = 35
            ' Segment H gets the same endpoints as D, (35,0) to (36.5,10), so it draws over D.
            xt = ValueScale * 0.35 + 5
            CurrentY = 0
            I = 10
            Dim LineH As Object = New DrawLineItem(DrawLine2)
            LineH.StartPos = New PointDouble(CurrentX, CurrentY)
            LineH.EndPos = New PointDouble(xt, I)
            DrawLine2.EnableDraw = False
            '**********************************************************************************

            '********************************************************************************** I
            CurrentX = 90
            xt = xdl * 0.9 + 30
            CurrentY = 0
            I = 60
            Dim LineI As Object = New DrawLineItem(DrawLine2)
            LineI.StartPos = New PointDouble(CurrentX, CurrentY)
            LineI.EndPos = New PointDouble(xt, I)
            DrawLine2.EnableDraw = False
            '***********************************************************************************
        End If

        ' 27 rows are allocated, but only rows 0 to 15 and columns 0 and 1 are written below. The
        ' third column and rows 16 to 26 are not set here.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3


        ' Each value is written by first moving CurrentCell to the target cell and then setting
        ' its Value. The grid's current cell therefore moves with every write and ends on row 15,
        ' column 1.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0) : DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Bearing Alkali Feldspar Syenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0) : DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Bearing Syenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0) : DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Bearing Monzonite"

        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0) : DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Bearing Monzodiorite (An < 50%)"

        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0) : DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Bearing Monzogabbro (An > 50%)"

        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0) : DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Bearing Diorite (An < 50%)"

        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0) : DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Bearing Gabbro (An > 50%)"

        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0) : DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Bearing Anorthosite (M < 10%)"

        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0) : DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Syenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(0) : DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Monzosyenite"


        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(0) : DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Monzodiorite (An < 50%)"

        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(0) : DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Monzogabbro (An > 50%)"

        DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(0) : DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Diorite (An < 50%)"

        DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(0) : DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Gabbro (An > 50%)"

        DataGridView2.CurrentCell = DataGridView2.Rows(14).Cells(0) : DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(14).Cells(1) : DataGridView2.CurrentCell.Value = "Foid Anorthosite (M < 10%)"

        DataGridView2.CurrentCell = DataGridView2.Rows(15).Cells(0) : DataGridView2.CurrentCell.Value = "J."
        DataGridView2.CurrentCell = DataGridView2.Rows(15).Cells(1) : DataGridView2.CurrentCell.Value = "Foidolite"


        ' Labels are positioned in the same chart units as the segments. Row Y 3 sits between the
        ' Y 0 and Y 10 lines, row Y 13 sits between Y 10 and Y 60, and J sits above Y 60.
        If DisplayLabels = True Then
            ' This matches the ten labels placed below.
            OnOffLabel = 10

            'SUB Title label

            xdl = 96
            ' Label A: 96 * 0.05 + 0.15 = 4.95, at Y 3.
            LabelPosX = (xdl * 0.05) + 0.15000000000000002

            LabelPosY = 3

            ' X is converted first, so ConvYtoPix2 receives LabelPosX after it already holds the
            ' pixel X. The third argument of each call is used as the output.
            ConvXtoPix2(LabelPosX, LabelPosY, LabelPosX)
            ConvYtoPix2(LabelPosX, LabelPosY, LabelPosY)
            LabelPosY = LabelPosY
            ' The label arrays need at least 11 elements when this runs, because indices 1 to 10
            ' are written directly.
            LabelXValue(1) = LabelPosX
            LabelYValue(1) = LabelPosY
            ' Points1 turns the stored pixel position back into axis values, so LabelX and LabelY
            ' hold chart coordinates for the same spot.
            LabelX(1) = Points1.XScreenToValue(LabelXValue(1))
            LabelY(1) = Points1.YScreenToValue(LabelYValue(1))


            ' InitClassLabel gets the index, the pixel position and the letter, and the index
            ' matches the array slots just filled.
            Call InitClassLabel(1, LabelPosX, LabelPosY, "A.")

            '---------------------------------------------------------------------------

            LabelPosX = (xdl * 0.14) + 0.5

            ' Label B: 96 * 0.14 + 0.5 = 13.94, at Y 3.
            LabelPosY = 3

            ConvXtoPix2(LabelPosX, LabelPosY, LabelPosX)
            ConvYtoPix2(LabelPosX, LabelPosY, LabelPosY)
            LabelPosY = LabelPosY
            LabelXValue(2) = LabelPosX
            LabelYValue(2) = LabelPosY
            LabelX(2) = Points1.XScreenToValue(LabelXValue(2))
            LabelY(2) = Points1.YScreenToValue(LabelYValue(2))


            Call InitClassLabel(2, LabelPosX, LabelPosY, "B.")


            '---------------------------------------------------------------------------------
            LabelPosX = (xdl * 0.39) + 0.5

            ' Label C: 96 * 0.39 + 0.5 = 37.94, at Y 3.
            LabelPosY = 3

            ConvXtoPix2(LabelPosX, LabelPosY, LabelPosX)
            ConvYtoPix2(LabelPosX, LabelPosY, LabelPosY)
            LabelPosY = LabelPosY
            LabelXValue(3) = LabelPosX
            LabelYValue(3) = LabelPosY
            LabelX(3) = Points1.XScreenToValue(LabelXValue(3))
            LabelY(3) = Points1.YScreenToValue(LabelYValue(3))


            Call InitClassLabel(3, LabelPosX, LabelPosY, "C.")
            '---------------------------------------------------------------------------------
            LabelPosX = (xdl * 0.69) + 0.5

            ' Label D: 96 * 0.69 + 0.5 = 66.74, at Y 3.
            LabelPosY = 3

            ConvXtoPix2(LabelPosX, LabelPosY, LabelPosX)
            ConvYtoPix2(LabelPosX, LabelPosY, LabelPosY)
            LabelPosY = LabelPosY
            LabelXValue(4) = LabelPosX
            LabelYValue(4) = LabelPosY
            LabelX(4) = Points1.XScreenToValue(LabelXValue(4))
            LabelY(4) = Points1.YScreenToValue(LabelYValue(4))


            Call InitClassLabel(4, LabelPosX, LabelPosY, "D.")
            '-------------------------------------------------------------------------------
            LabelPosX = (xdl * 0.95) + 0.5

            ' Label E: 96 * 0.95 + 0.5 = 91.7, at Y 3.
            LabelPosY = 3

            ConvXtoPix2(LabelPosX, LabelPosY, LabelPosX)
            ConvYtoPix2(LabelPosX, LabelPosY, LabelPosY)
            LabelPosY = LabelPosY
            LabelXValue(5) = LabelPosX
            LabelYValue(5) = LabelPosY
            LabelX(5) = Points1.XScreenToValue(LabelXValue(5))
            LabelY(5) = Points1.YScreenToValue(LabelYValue(5))


            Call InitClassLabel(5, LabelPosX, LabelPosY, "E.")
            '----------------------------------------------------------------------------------

            xdl = 89
            ' Label F uses the new xdl of 89: 89 * 0.03 + 5.5 = 8.17, at Y 13.
            LabelPosX = (xdl * 0.03) + 5.5

            LabelPosY = 13

            ConvXtoPix2(LabelPosX, LabelPosY, LabelPosX)
            ConvYtoPix2(LabelPosX, LabelPosY, LabelPosY)
            LabelPosY = LabelPosY
            LabelXValue(6) = LabelPosX
            LabelYValue(6) = LabelPosY
            LabelX(6) = Points1.XScreenToValue(LabelXValue(6))
            LabelY(6) = Points1.YScreenToValue(LabelYValue(6))


            Call InitClassLabel(6, LabelPosX, LabelPosY, "F.")
            '----------------------------------------------------------------------------------
            LabelPosX = (xdl * 0.12) + 5.5

            ' Label G: 89 * 0.12 + 5.5 = 16.18, at Y 13.
            LabelPosY = 13

            ConvXtoPix2(LabelPosX, LabelPosY, LabelPosX)
            ConvYtoPix2(LabelPosX, LabelPosY, LabelPosY)
            LabelPosY = LabelPosY
            LabelXValue(7) = LabelPosX
            LabelYValue(7) = LabelPosY
            LabelX(7) = Points1.XScreenToValue(LabelXValue(7))
            LabelY(7) = Points1.YScreenToValue(LabelYValue(7))


            Call InitClassLabel(7, LabelPosX, LabelPosY, "G.")
            '-------------------------------------------------------------------------------------
            LabelPosX = (xdl * 0.52) + 5.5

            ' Label H: 89 * 0.52 + 5.5 = 51.78, at Y 13, just right of the vertical segment G at X
            ' 50.
            LabelPosY = 13

            ConvXtoPix2(LabelPosX, LabelPosY, LabelPosX)
            ConvYtoPix2(LabelPosX, LabelPosY, LabelPosY)
            LabelPosY = LabelPosY
            LabelXValue(8) = LabelPosX
            LabelYValue(8) = LabelPosY
            LabelX(8) = Points1.XScreenToValue(LabelXValue(8))
            LabelY(8) = Points1.YScreenToValue(LabelYValue(8))


            Call InitClassLabel(8, LabelPosX, LabelPosY, "H.")
            '--------------------------------------------------------------------------------------
            LabelPosX = (xdl * 0.94) + 5.5

            ' Label I: 89 * 0.94 + 5.5 = 89.16, at Y 13.
            LabelPosY = 13

            ConvXtoPix2(LabelPosX, LabelPosY, LabelPosX)
            ConvYtoPix2(LabelPosX, LabelPosY, LabelPosY)
            LabelPosY = LabelPosY
            LabelXValue(9) = LabelPosX
            LabelYValue(9) = LabelPosY
            LabelX(9) = Points1.XScreenToValue(LabelXValue(9))
            LabelY(9) = Points1.YScreenToValue(LabelYValue(9))


            Call InitClassLabel(9, LabelPosX, LabelPosY, "I.")

            '-------------------------------------------------------------------------------------

            xdl = 9

            ' Label J takes the fixed chart position (50,95) and does not use xdl.
            LabelPosX = 50

            LabelPosY = 95

            ConvXtoPix2(LabelPosX, LabelPosY, LabelPosX)
            ConvYtoPix2(LabelPosX, LabelPosY, LabelPosY)

            LabelPosY = LabelPosY

            LabelXValue(10) = LabelPosX
            LabelYValue(10) = LabelPosY
            LabelX(10) = Points1.XScreenToValue(LabelXValue(10))
            LabelY(10) = Points1.YScreenToValue(LabelYValue(10))


            LabelXValue(10) = LabelPosX


            ' This is the last label, so index 10 equals the OnOffLabel count set above.
            Call InitClassLabel(10, LabelPosX, LabelPosY, "J.")
            '-----------------------------------------------------------------------------------------------------
        End If

    End Sub
End Class
