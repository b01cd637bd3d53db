' Draws a fixed boundary diagram onto the chart's DrawLine2 tool, lists three field abbreviations
' with their names in DataGridView2, and can place three class labels at set data positions.
' Harris1986 runs in that order. Lines are drawn only when DisplayFieldLines is set, the grid
' table is always filled, and labels are placed only when DisplayLabels is True. Each label
' position is kept both as pixels (Xpix, Ypix) and as axis values read back from Points1 (Xp, Yp),
' in the slot matching the label's index. Separately, the series mark handler replaces point marks
' with NaOK text.
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Drawing
Imports FlexCell
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

#Region "Members and properties"

    Dim maxrows As Long

    ''' <summary>
    ''' Mark text for each point, indexed by series value index. The mark handler reads it for every
    ''' index below VAM, so it must have at least VAM entries whenever NoLabels is zero.
    ''' </summary>
    Dim NaOK() As String
    Dim ColorValue As Color
    Dim ColorFlag As Boolean
    Dim DInstrucFlag As Boolean

    ''' <summary>
    ''' Pixel positions of class labels, indexed by label number. Harris1986 fills slots 1 to 3 and
    ''' never touches slot 0; a bound of 40 gives 41 slots.
    ''' </summary>
    Dim Xpix(40) As Single
    Dim Ypix(40) As Single
    ''' <summary>
    ''' Set to 3 only when labels are placed; otherwise it keeps whatever value it had before.
    ''' </summary>
    Dim NoClassLabels As Integer
    ''' <summary>
    ''' Axis values for the same label slots, recovered from the rounded pixel positions through
    ''' Points1, so they may differ slightly from the literal coordinates used in Harris1986.
    ''' </summary>
    Dim Xp(40) As Single
    Dim Yp(40) As Single

#End Region

#Region "Methods"

    Public Sub Harris1986()

        ' The field lines depend on DisplayFieldLines, but the grid table further down is filled
        ' either way.
        If DisplayFieldLines Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Clearing first stops repeated calls from stacking a second copy of the boundary on
            ' the tool.
            DrawLine2.Lines.Clear()

            Dim StartVariable As Single
            Dim RSite As Single
            Dim FinishVariable As Single
            Dim FSite As Single
            ' Each segment starts where the previous one finishes, so the items from here to di19
            ' trace one connected path from (2,4) to (51,0) that rises to its highest point at
            ' (26.2,10.2).
            StartVariable = 2
            RSite = 4
            FinishVariable = 6
            FSite = 5.47

            ' Declared As Object, so StartPos and EndPos are set late-bound at run time. The item
            ' is built against DrawLine2 and is never passed to Lines explicitly.
            Dim di2 As Object = New DrawLineItem(DrawLine2)
            di2.StartPos = New PointDouble(StartVariable, RSite)
            di2.EndPos = New PointDouble(FinishVariable, FSite)
            ' EnableDraw is switched off after each item so the user cannot sketch new lines with
            ' the tool; repeating this for every segment has no further effect.
            DrawLine2.EnableDraw = False

            StartVariable = 6
            FinishVariable = 9

            RSite = 5.47
            FSite = 6.47
            Dim di3 As Object = New DrawLineItem(DrawLine2)
            di3.StartPos = New PointDouble(StartVariable, RSite)
            di3.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 9.0#
            FinishVariable = 12.5
            RSite = 6.47
            FSite = 7.6
            Dim di4B As Object = New DrawLineItem(DrawLine2)
            di4B.StartPos = New PointDouble(StartVariable, RSite)
            di4B.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 12.5
            FinishVariable = 15.5
            RSite = 7.6
            FSite = 8.5
            Dim di5 As Object = New DrawLineItem(DrawLine2)
            di5.StartPos = New PointDouble(StartVariable, RSite)
            di5.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 15.5
            FinishVariable = 19.4
            RSite = 8.5
            FSite = 9.3
            Dim di6 As Object = New DrawLineItem(DrawLine2)
            di6.StartPos = New PointDouble(StartVariable, RSite)
            di6.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 19.4
            FinishVariable = 21.0
            RSite = 9.3
            FSite = 9.6
            Dim di7 As Object = New DrawLineItem(DrawLine2)
            di7.StartPos = New PointDouble(StartVariable, RSite)
            di7.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 21.0
            FinishVariable = 24.0
            RSite = 9.6
            FSite = 10.0
            Dim di8 As Object = New DrawLineItem(DrawLine2)
            di8.StartPos = New PointDouble(StartVariable, RSite)
            di8.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 24.0
            FinishVariable = 26.2
            RSite = 10.0
            FSite = 10.2
            Dim di9 As Object = New DrawLineItem(DrawLine2)
            di9.StartPos = New PointDouble(StartVariable, RSite)
            di9.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 26.2
            FinishVariable = 28.7
            RSite = 10.2
            FSite = 10.15
            Dim di10 As Object = New DrawLineItem(DrawLine2)
            di10.StartPos = New PointDouble(StartVariable, RSite)
            di10.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 28.7
            FinishVariable = 29.7
            RSite = 10.15
            FSite = 10.1
            Dim di11 As Object = New DrawLineItem(DrawLine2)
            di11.StartPos = New PointDouble(StartVariable, RSite)
            di11.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 29.7
            FinishVariable = 32.3
            RSite = 10.1
            FSite = 9.8
            Dim di12 As Object = New DrawLineItem(DrawLine2)
            di12.StartPos = New PointDouble(StartVariable, RSite)
            di12.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 32.3
            FinishVariable = 36
            RSite = 9.8
            FSite = 8.9
            Dim di13 As Object = New DrawLineItem(DrawLine2)
            di13.StartPos = New PointDouble(StartVariable, RSite)
            di13.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 29.7
            FinishVariable = 32.3
            RSite = 10.1
            FSite = 9.8
            Dim di15 As Object = New DrawLineItem(DrawLine2)
            di15.StartPos = New PointDouble(StartVariable, RSite)
            di15.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 36
            FinishVariable = 39
            RSite = 8.9
            FSite = 7.9
            Dim di16 As Object = New DrawLineItem(DrawLine2)
            di16.StartPos = New PointDouble(StartVariable, RSite)
            di16.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 39
            FinishVariable = 43.0#
            RSite = 7.9
            FSite = 5.9
            Dim di17 As Object = New DrawLineItem(DrawLine2)
            di17.StartPos = New PointDouble(StartVariable, RSite)
            di17.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            StartVariable = 43.0#
            FinishVariable = 46.0#
            RSite = 5.9
            FSite = 3.95
            Dim di18 As Object = New DrawLineItem(DrawLine2)
            di18.StartPos = New PointDouble(StartVariable, RSite)
            di18.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False


            StartVariable = 46.0#
            FinishVariable = 51.0#
            RSite = 3.95
            FSite = 0
            Dim di19 As Object = New DrawLineItem(DrawLine2)
            di19.StartPos = New PointDouble(StartVariable, RSite)
            di19.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

            ' This segment leaves the path at its vertex (24,10) instead of continuing from the
            ' last point, and climbs steeply to (61.2,77.5).
            StartVariable = 24
            FinishVariable = 61.2
            RSite = 10
            FSite = 77.5
            Dim di20 As Object = New DrawLineItem(DrawLine2)
            di20.StartPos = New PointDouble(StartVariable, RSite)
            di20.EndPos = New PointDouble(FinishVariable, FSite)
            DrawLine2.EnableDraw = False

        End If

        ' The grid has 27 rows by 3 columns, but only rows 0 to 2 are filled, with the
        ' abbreviation in column 0 and the full name in column 1. Every other cell stays empty.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3

        'VA = Volcanic Arc or Continental WP = Within Plate
        'OF = OCean Floor

        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "VA"
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Volcanic Arc"

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "WP"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Within Plate"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "OF"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Ocean Floor"

        ' Leaves the current cell on the first empty row, just below the three entries.
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)

        ' Every label follows the same steps: round the data position, convert it to pixels, store
        ' pixel and axis-value copies under its index, then create the label at that pixel spot.
        If DisplayLabels = True Then
            NoClassLabels = 3
            Dim XPosition As Single
            Dim yposition As Single
            Dim Xs As Integer
            Dim Ys As Integer

            XPosition = 31.5
            yposition = 48
            ' Xs is seeded with the rounded data value before the conversion call and then
            ' supplies the new XPosition. CInt rounds halves to even, so 31.5 becomes 32 here and
            ' 22.5 for the third label becomes 22.
            Xs = CInt(XPosition)
            Call ConvXtoPix2(XPosition, yposition, Xs)
            XPosition = Xs
            Ys = CInt(yposition)
            ' XPosition already holds the converted X at this point, so the Y conversion receives
            ' that pixel X together with the data Y.
            Call ConvYtoPix2(XPosition, yposition, Ys)
            yposition = Ys

            Xpix(1) = XPosition
            Ypix(1) = yposition

            ' Reading back through Points1 gives the axis values at the rounded pixel spot, which
            ' need not equal 31.5 and 48 exactly.
            Xp(1) = Points1.XScreenToValue(CInt(Xpix(1)))
            Yp(1) = Points1.YScreenToValue(CInt(Ypix(1)))

            ' The index passed here matches the Xpix and Xp slot just filled, which ties the label
            ' to its stored position.
            Call InitClassLabel(1, CInt(XPosition), CInt(yposition), "VA")

            ' Same steps as the first label, stored in slot 2.
            XPosition = 55
            yposition = 32
            Xs = CInt(XPosition)
            Call ConvXtoPix2(XPosition, yposition, Xs)
            XPosition = Xs
            Ys = CInt(yposition)
            Call ConvYtoPix2(XPosition, yposition, Ys)
            yposition = Ys

            Xpix(2) = XPosition
            Ypix(2) = yposition

            Xp(2) = Points1.XScreenToValue(CInt(Xpix(2)))
            Yp(2) = Points1.YScreenToValue(CInt(Ypix(2)))

            Call InitClassLabel(2, CInt(XPosition), CInt(yposition), "WP")

            ' Same steps again for slot 3; here CInt(22.5) gives 22 because halves round to even.
            XPosition = 22.5
            yposition = 7
            Xs = CInt(XPosition)
            Call ConvXtoPix2(XPosition, yposition, Xs)
            XPosition = Xs
            Ys = CInt(yposition)
            Call ConvYtoPix2(XPosition, yposition, Ys)
            yposition = Ys

            Xpix(3) = XPosition
            Ypix(3) = yposition

            Xp(3) = Points1.XScreenToValue(CInt(Xpix(3)))
            Yp(3) = Points1.YScreenToValue(CInt(Ypix(3)))

            Call InitClassLabel(3, CInt(XPosition), CInt(yposition), "OF")

        End If
    End Sub

    ''' <summary>
    ''' Custom mark text is used only while NoLabels is zero and the index is below VAM, so each
    ''' sample point shows its NaOK label. Other points keep their default marks.
    ''' </summary>
    Public Sub Points1__GetSeriesMark(series As Series, e As GetSeriesMarkEventArgs)
        If NoLabels = 0 Then
            If e.ValueIndex < VAM Then
                ' The value index must lie within NaOK's bounds, so NaOK must be sized to at least
                ' VAM entries before marks are drawn.
                e.MarkText = NaOK(e.ValueIndex)
            End If
        End If
    End Sub

#End Region
End Class
