' Builds a rock-name classification overlay on a TeeChart chart in the form. WinFloyd2 draws fixed
' boundary segments with the DrawLine2 tool, fills DataGridView2 with letter codes and rock names,
' and places lettered labels at fixed chart positions. Two Boolean fields switch the drawing and
' labelling steps on separately. The grid step runs either way, unless an error has already ended
' the method. Label positions are converted from chart units to pixels, kept in xp and yp, then
' mapped back through Points1 into xx and yy, so the four arrays share the label number passed to
' InitClassLabel.
Imports System.Math
Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pen colour for every boundary segment WinFloyd2 adds; the method reads it but does not set
    ''' it.
    ''' </summary>
    Dim FormerColor As System.Drawing.Color

    ''' <summary>
    ''' When True, WinFloyd2 places the eleven lettered labels and rewrites indices 1 to 11 of xp,
    ''' yp, xx and yy; when False those arrays keep their earlier contents.
    ''' </summary>
    Dim RegionOn As Boolean
    ''' <summary>
    ''' When True, WinFloyd2 clears DrawLine2 and redraws the boundary segments; when False the
    ''' tool's existing lines are left untouched.
    ''' </summary>
    Dim WinFloydOn As Boolean
    ''' <summary>
    ''' WinFloyd2 sets this to 6 each time it places the labels.
    ''' </summary>
    Private tebo As Integer
    ''' <summary>
    ''' Arrays run from 0 to 20; WinFloyd2 writes indices 1 to 11, the same number it gives
    ''' InitClassLabel, and leaves index 0 and 12 to 20 alone. xp and yp hold pixel positions.
    ''' </summary>
    Dim xp(20) As Single         'Text vectors
    Dim yp(20) As Single
    ''' <summary>
    ''' xx and yy hold the axis values Points1 returns for the pixels in xp and yp.
    ''' </summary>
    Dim xx(20) As Single
    Dim yy(20) As Single

    ''' <summary>
    ''' Steps run in a fixed order: segments if WinFloydOn is set, then the legend grid, then labels
    ''' if RegionOn is set. A repeat call replaces the segments, because the tool's list is cleared
    ''' first, and overwrites the same array indices.
    ''' </summary>
    Public Sub WinFloyd2()
        ' Any runtime error from here jumps to ToHell and ends the Sub with no message, so a
        ' failure in the grid step leaves the segments already added and skips every label.
        On Error GoTo ToHell

        If WinFloydOn = True Then      'Conditional, Shape drawn if Win Floyd box checked

            With DrawLine2
                'OBJECT PROPERTIES ---------------------------------------------
                .Pen.Color = FormerColor
                ' Width 1 and EnableSelect False keep the segments thin and stop them being picked
                ' with the mouse; Active True makes the tool draw its Lines.
                .Pen.Width = 1
                .Active = True
                .EnableSelect = False

                ' Clearing first makes a repeat call replace the segments rather than drawing a
                ' second copy over them.
                .Lines.Clear()

                ' These hold chart axis units, not pixels: X values are mostly small fractions
                ' such as 0.022, and Y values lie between 45 and 79. The same four variables are
                ' reused for every segment.
                Dim StartX As Single
                Dim StartY As Single
                Dim EndX As Single
                Dim EndY As Single

                '#1) Subalkaline Basalt 
                StartX = 0.022
                StartY = 53
                EndX = 0.031
                EndY = 56
                ' The item is built against DrawLine2 and its variable is never read again, so the
                ' constructor's link to the tool is what keeps the segment. Declaring it As Object
                ' means StartPos and EndPos are resolved at run time, and a failure there goes to
                ' ToHell.
                Dim LineItem1 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem1.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem1.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                ' EnableDraw False stops the user from drawing new lines with this tool; it is set
                ' again after every segment, but only the final value matters.
                .EnableDraw = False

                '#2) 
                StartX = 0.031
                ' Segments #1, #2, #8, #3, #4 and the unnumbered one after #4 join into one closed
                ' outline: (0.022,53) to (0.031,56) to (0.1,60) to (0.06,61) to (0.04,62) to
                ' (0.0155,53) and back to (0.022,53).
                StartY = 56
                EndX = 0.1
                EndY = 60
                Dim LineItem2 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem2.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem2.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#3) 
                StartX = 0.06
                StartY = 61
                EndX = 0.04
                EndY = 62
                Dim LineItem3 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem3.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem3.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#4) SIO2 PERCENTAGE
                StartX = 0.04
                StartY = 62
                EndX = 0.0155
                EndY = 53
                Dim LineItem4 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem4.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem4.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                ' This segment has no number, so the comments #1 to #18 cover nineteen items; from
                ' here on, each LineItem number is one more than its comment number.
                StartX = 0.0155
                StartY = 53
                EndX = 0.022
                EndY = 53
                Dim LineItem5 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem5.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem5.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#5)
                StartX = 5
                ' Ends at (0.1,60), the vertex where #2 and #8 also end.
                StartY = 62
                EndX = 0.1
                EndY = 60
                Dim LineItem6 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem6.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem6.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#6)
                StartX = 0.031
                ' (0.031,53) is a junction: #6 and #17 start there and #16 ends there.
                StartY = 53
                EndX = 0.155
                EndY = 49
                Dim LineItem7 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem7.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem7.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#7)
                StartX = 0.08
                ' (0.08,66) is shared by #7, #9 and #12; #7 runs from it down to (0.04,62), which
                ' #3, #4 and #14 also touch.
                StartY = 66
                EndX = 0.04
                EndY = 62
                Dim LineItem8 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem8.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem8.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#8)
                StartX = 0.06
                StartY = 61
                EndX = 0.1
                EndY = 60
                Dim LineItem9 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem9.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem9.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#9)
                StartX = 0.08
                ' Horizontal at Y 66, from X 0.08 out to 1.3.
                StartY = 66
                EndX = 1.3
                EndY = 66
                Dim LineItem10 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem10.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem10.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#10)
                StartX = 0.25
                ' Starts at (0.25,73), the point where #11 and #12 both end.
                StartY = 73
                EndX = 0.7
                EndY = 79
                Dim LineItem11 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem11.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem11.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#11)
                StartX = 0.01
                StartY = 73
                EndX = 0.25
                EndY = 73
                Dim LineItem12 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem12.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem12.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#12)
                StartX = 0.08
                StartY = 66
                EndX = 0.25
                EndY = 73
                Dim LineItem13 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem13.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem13.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#13)
                StartX = 0.006
                ' #13 and #14 form a two-step path: horizontal at Y 63 from X 0.006 to 0.027, then
                ' down to (0.04,62).
                StartY = 63
                EndX = 0.027
                EndY = 63
                Dim LineItem14 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem14.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem14.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#14)
                StartX = 0.027
                StartY = 63
                EndX = 0.04
                EndY = 62
                Dim LineItem15 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem15.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem15.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#15)
                StartX = 0.017
                ' Horizontal at Y 53, with the start to the right of the end, as in #17; the
                ' direction does not change what is drawn.
                StartY = 53
                EndX = 0.002
                EndY = 53
                Dim LineItem16 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem16.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem16.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#16)
                StartX = 0.01
                StartY = 45
                EndX = 0.031
                EndY = 53
                Dim LineItem17 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem17.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem17.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#17)
                StartX = 0.031
                StartY = 53
                EndX = 0.0175
                EndY = 53
                Dim LineItem18 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem18.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem18.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

                '#18)
                StartX = 0.0175
                ' Continues from #17's end at (0.0175,53) down to (0.009,47.5), the only segment
                ' end with a half-unit Y value.
                StartY = 53
                EndX = 0.009
                EndY = 47.5
                Dim LineItem19 As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
                LineItem19.StartPos = New Steema.TeeChart.Drawing.PointDouble(StartX, StartY)
                LineItem19.EndPos = New Steema.TeeChart.Drawing.PointDouble(EndX, EndY)
                .EnableDraw = False

            End With

        End If

        ' This step ignores both flags. RowCount 27 and ColumnCount 3 give rows 0 to 26, but only
        ' rows 0 to 9 and columns 0 and 1 are written.
        With DataGridView2
            .RowCount = 27
            .ColumnCount = 3

            ' Each cell is made current and then given its value through CurrentCell. The
            ' DataGridView throws if the current cell cannot be changed, for example when it is
            ' not visible, and that error ends the method through ToHell.
            .CurrentCell = .Rows(0).Cells(0)
            ' Column 0 holds the letter key, matching the label text placed on the chart below;
            ' column 1 holds the name.
            .CurrentCell.Value = "A."
            .CurrentCell = .Rows(0).Cells(1)
            .CurrentCell.Value = "Rhyolite"

            .CurrentCell = .Rows(1).Cells(0)
            .CurrentCell.Value = "B."
            .CurrentCell = .Rows(1).Cells(1)
            .CurrentCell.Value = "Comendite/Pantellerite"

            .CurrentCell = .Rows(2).Cells(0)
            .CurrentCell.Value = "C."
            .CurrentCell = .Rows(2).Cells(1)
            .CurrentCell.Value = "Rhyodacite/Dacite"

            .CurrentCell = .Rows(3).Cells(0)
            .CurrentCell.Value = "D."
            .CurrentCell = .Rows(3).Cells(1)
            .CurrentCell.Value = "Trachyte"

            .CurrentCell = .Rows(4).Cells(0)
            .CurrentCell.Value = "E."
            .CurrentCell = .Rows(4).Cells(1)
            .CurrentCell.Value = "Andesite"

            .CurrentCell = .Rows(5).Cells(0)
            .CurrentCell.Value = "F."
            .CurrentCell = .Rows(5).Cells(1)
            .CurrentCell.Value = "Trachyandesite"

            .CurrentCell = .Rows(6).Cells(0)
            .CurrentCell.Value = "G."
            .CurrentCell = .Rows(6).Cells(1)
            .CurrentCell.Value = "Phonolite"

            .CurrentCell = .Rows(7).Cells(0)
            .CurrentCell.Value = "H."
            .CurrentCell = .Rows(7).Cells(1)
            .CurrentCell.Value = "Subalkaline Basalt"

            .CurrentCell = .Rows(8).Cells(0)
            .CurrentCell.Value = "I."
            .CurrentCell = .Rows(8).Cells(1)
            .CurrentCell.Value = "Alkali Basalt"

            .CurrentCell = .Rows(9).Cells(0)
            .CurrentCell.Value = "J."
            .CurrentCell = .Rows(9).Cells(1)
            .CurrentCell.Value = "Bas-Trach-Neph"

            ' Leaves the current cell on row 10, the first row with no entry written.
            .CurrentCell = .Rows(10).Cells(0)
        End With

        'Add in Text
        If RegionOn = True Then
            Dim yl As Single
            ' tebo is set before any label is placed.
            tebo = 6
            Dim xl As Single

            ' Every label takes the same five steps: give its position in chart units in xl and
            ' yl, convert both to pixels, store the pixels in xp and yp, map them back through
            ' Points1 into xx and yy, then pass the rounded pixels and a letter to InitClassLabel.
            ' Label 1 sits at X 0.008, Y 77.
            xl = 0.008
            yl = 77
            ' xl and yl are used as pixels after these calls, so the conversions leave their
            ' results there. ConvYtoPix2 is therefore given xl after ConvXtoPix2 has changed it,
            ' and swapping the two calls would change what it receives.
            ConvXtoPix2(xl, yl, xl)
            ConvYtoPix2(xl, yl, yl)
            xp(1) = xl
            yp(1) = yl
            ' Points1 maps the stored pixels back into its own axis values for xx and yy.
            xx(1) = Points1.XScreenToValue(xp(1))
            yy(1) = Points1.YScreenToValue(yp(1))

            Dim a1 As String
            a1 = "A."
            ' CInt rounds each pixel to the nearest integer and sends halves to the even number,
            ' so 120.5 becomes 120 and 121.5 becomes 122.
            Call InitClassLabel(1, CInt(xl), CInt(yl), a1)

            xl = 1
            yl = 73
            ConvXtoPix2(xl, yl, xl)
            ConvYtoPix2(xl, yl, yl)
            xp(2) = xl
            yp(2) = yl
            xx(2) = Points1.XScreenToValue(xp(2))
            yy(2) = Points1.YScreenToValue(yp(2))

            a1 = "B."
            Call InitClassLabel(2, CInt(xl), CInt(yl), a1)

            xl = 0.005
            yl = 69
            ConvXtoPix2(xl, yl, xl)
            ConvYtoPix2(xl, yl, yl)
            xp(3) = xl
            yp(3) = yl
            xx(3) = Points1.XScreenToValue(xp(3))
            yy(3) = Points1.YScreenToValue(yp(3))

            a1 = "C."
            Call InitClassLabel(3, CInt(xl), CInt(yl), a1)

            xl = 1
            yl = 64
            ConvXtoPix2(xl, yl, xl)
            ConvYtoPix2(xl, yl, yl)
            xp(4) = xl
            yp(4) = yl
            xx(4) = Points1.XScreenToValue(xp(4))
            yy(4) = Points1.YScreenToValue(yp(4))

            a1 = "D."
            Call InitClassLabel(4, CInt(xl), CInt(yl), a1)

            xl = 0.005
            yl = 60
            ConvXtoPix2(xl, yl, xl)
            ConvYtoPix2(xl, yl, yl)
            xp(5) = xl
            yp(5) = yl
            xx(5) = Points1.XScreenToValue(xp(5))
            yy(5) = Points1.YScreenToValue(yp(5))

            a1 = "E."
            Call InitClassLabel(5, CInt(xl), CInt(yl), a1)

            xl = 0.04
            yl = 60
            ConvXtoPix2(xl, yl, xl)
            ConvYtoPix2(xl, yl, yl)
            xp(6) = xl
            yp(6) = yl
            xx(6) = Points1.XScreenToValue(xp(6))
            yy(6) = Points1.YScreenToValue(yp(6))

            a1 = "F."
            Call InitClassLabel(6, CInt(xl), CInt(yl), a1)

            xl = 1
            ' Label 7 also carries "F.", so from label 8 on, the index is two more than the
            ' letter's grid row, not one: label 8 is "G.", which is grid row 6.
            yl = 0.06
            ConvXtoPix2(xl, yl, xl)
            ConvYtoPix2(xl, yl, yl)
            xp(7) = xl
            yp(7) = yl
            xx(7) = Points1.XScreenToValue(xp(7))
            yy(7) = Points1.YScreenToValue(yp(7))

            a1 = "F."
            Call InitClassLabel(7, CInt(xl), CInt(yl), a1)

            xl = 1
            yl = 55
            ConvXtoPix2(xl, yl, xl)
            ConvYtoPix2(xl, yl, yl)
            xp(8) = xl
            yp(8) = yl
            xx(8) = Points1.XScreenToValue(xp(8))
            yy(8) = Points1.YScreenToValue(yp(8))

            a1 = "G."
            Call InitClassLabel(8, CInt(xl), CInt(yl), a1)

            xl = 0.005
            yl = 51
            ConvXtoPix2(xl, yl, xl)
            ConvYtoPix2(xl, yl, yl)
            xp(9) = xl
            yp(9) = yl
            xx(9) = Points1.XScreenToValue(xp(9))
            yy(9) = Points1.YScreenToValue(yp(9))

            a1 = "H."
            Call InitClassLabel(9, CInt(xl), CInt(yl), a1)

            xl = 0.009
            yl = 47
            ConvXtoPix2(xl, yl, xl)
            ConvYtoPix2(xl, yl, yl)
            xp(10) = xl
            yp(10) = yl
            xx(10) = Points1.XScreenToValue(xp(10))
            yy(10) = Points1.YScreenToValue(yp(10))

            a1 = "I."
            Call InitClassLabel(10, CInt(xl), CInt(yl), a1)

            ' Label 11, "J.", at X 0.05, Y 44, is the last one, so the arrays are filled up to
            ' index 11.
            xl = 0.05
            yl = 44
            ConvXtoPix2(xl, yl, xl)
            ConvYtoPix2(xl, yl, yl)
            xp(11) = xl
            yp(11) = yl
            xx(11) = Points1.XScreenToValue(xp(11))
            yy(11) = Points1.YScreenToValue(yp(11))

            a1 = "J."
            Call InitClassLabel(11, CInt(xl), CInt(yl), a1)

        End If

' Both the error jump and a normal run end here. Nothing is undone, so a failure partway through
' leaves the segments, cells and labels written before it in place.
ToHell:
    End Sub
End Class
