Imports Steema.TeeChart
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Utilities
Imports Steema.TeeChart.Drawing
Imports System.Drawing.Drawing2D
Imports System.Math
Imports FlexCell


Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' lastpoint is the index of the point drawn in red, and pointcolors keeps each point's own
    ''' colour so the highlight can be undone.
    ''' </summary>
    Dim lastpoint As Integer
    Dim pointcolors() As Color
    Dim pointcount As Long
    Dim pointlabel() As String
    Dim pointvisible() As Boolean
    Dim DrawCFlag As Boolean
    Dim drawCPIflag As Boolean
    Dim ClassFieldFlag As Boolean

    Dim A_B_linecolor As Color

    Dim drawarrowflag As Boolean
    Dim selectarrownumber As Integer

    ''' <summary>
    ''' These arrays are read at indices 1 to 12 by the class labels, so they must hold at least 13
    ''' elements.
    ''' </summary>
    Private x_pix(), y_pix() As Single
    Private x_val(), y_val() As Single
    Private countclass As Integer

    Dim mouseclickflag As Boolean
    Private RectangleTool0() As RectangleTool
    Private classnamelabel As Annotation
    Private point_label As Annotation

    Private Sub ToolStripTextBox2_Click(sender As Object, e As System.EventArgs) Handles ToolStripTextBox2.Click

    End Sub

    Private Sub ToolStripTextBox2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox2.KeyPress

        On Error GoTo handle

        Dim newpoint As Integer
        Dim pixelx, pixely As Integer

        Select Case e.KeyChar
            Case Chr(13)
                ' The old highlight is restored before the text is parsed, so a non-numeric entry
                ' jumps to the handler and leaves no point highlighted.
                Points1(lastpoint).Color = pointcolors(lastpoint)
                newpoint = ToolStripTextBox2.Text
                ' The box takes a 1-based point number; the series index is 0-based.
                newpoint = newpoint - 1
                ' Numbers outside 1..pointcount are ignored, which leaves lastpoint unchanged.
                If (newpoint >= 0 And newpoint <= pointcount - 1) = True Then
                    Points1(newpoint).Color = Color.Red
                    lastpoint = newpoint
                    pixelx = Points1.CalcXPos(newpoint)
                    pixely = Points1.CalcYPos(newpoint)
                    arrowmouse(newpoint, pixelx, pixely)
                End If
        End Select

        Exit Sub
handle:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub Grid1_Click(sender As System.Object, e As System.EventArgs) Handles Grid1.Click

    End Sub

    Private Sub Grid1_Enter(sender As System.Object, e As System.EventArgs) Handles Grid1.Enter

    End Sub

    Private Sub Grid1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown

        Dim key_code As Integer
        key_code = e.KeyValue

    End Sub

    Private Sub Grid1_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseClick

    End Sub

    Private Sub Grid1_RowColChange(sender As System.Object, e As FlexCell.Grid.RowColChangeEventArgs) Handles Grid1.RowColChange

        On Error GoTo handle

        Points1(lastpoint).Color = pointcolors(lastpoint)
        Dim myrow As Long
        myrow = e.Row
        ' Grid row N selects series point N-1. A row with no matching point raises an error that
        ' the handler absorbs, and then nothing stays highlighted.
        myrow = myrow - 1
        Points1(myrow).Color = Color.Red
        lastpoint = myrow

' There is no Exit Sub before this label, so the cursor reset runs on both the normal path and the
' error path.
handle:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub DChartToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DChartToolStripMenuItem.Click

        ' The class-name label is hidden before InitXY and GetGraphType rebuild the chart.
        classnamelabel.Active = False
        If DChartToolStripMenuItem.Checked = True Then
            DChartToolStripMenuItem.Checked = False
            ' Draw3D is cleared only when the item is unchecked. Checking it does not set Draw3D
            ' here.
            Points1.Pointer.Draw3D = False
        Else
            DChartToolStripMenuItem.Checked = True
        End If
        InitXY()
        GetGraphType()
    End Sub

    Private Sub DrawLine2_Select(ByVal sender As Steema.TeeChart.Tools.DrawLine) Handles DrawLine2.Select

    End Sub

    Public Sub PlagPxHblGabbroic()
        Dim i As Single
        Dim x1, y1, x2, y2 As Single

        '*****  draws divider lines between the sample classes *********************
        If drawCPIflag = True Then
            DrawLine2.Pen.Color = A_B_linecolor
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            DrawLine2.Lines.Clear()

            Dim totolscore As Single = 95
            Dim basescore As Single
            Dim distance As Single = 45
            Dim highscore As Single = 55

            ' In this block x1 and x2 carry the Y coordinate of each line, and distance and
            ' highscore carry its start and end X.
            x1 = 90
            x2 = 90
            With New DrawLineItem(DrawLine2)
                .StartPos = New PointDouble(distance, x1)
                .EndPos = New PointDouble(highscore, x2)
            End With
            DrawLine2.EnableDraw = False
            '***** Draw dashed Dividing Line EBCH ******
            DrawLine2.Pen.Style = System.Drawing.Drawing2D.DashStyle.Dash
            ' Each horizontal chord is centred on x = 50 (start + end = 100) and widens going
            ' down: 45-55 at Y 90, 32.5-67.5 at 65, 17.5-82.5 at 35, 5-95 at 10.
            distance = 32.5
            highscore = 67.5
            x1 = 65
            x2 = 65
            With New DrawLineItem(DrawLine2)
                .StartPos = New PointDouble(distance, x1)
                .EndPos = New PointDouble(highscore, x2)
            End With
            DrawLine2.EnableDraw = False
            '*****   Draw dashed Dividing Line EC I  *************
            distance = 17.5
            highscore = 82.5
            x1 = 35
            x2 = 35
            With New DrawLineItem(DrawLine2)
                .StartPos = New PointDouble(distance, x1)
                .EndPos = New PointDouble(highscore, x2)
            End With
            DrawLine2.EnableDraw = False
            DrawLine2.Pen.Style = System.Drawing.Drawing2D.DashStyle.Solid

            '*****   draw exterior triangle  ******************
            distance = 5
            highscore = 95
            x1 = 10
            x2 = 10
            With New DrawLineItem(DrawLine2)
                .StartPos = New PointDouble(distance, x1)
                .EndPos = New PointDouble(highscore, x2)
            End With
            DrawLine2.EnableDraw = False

            totolscore = 90
            basescore = 10
            ' The triangle sides run from (90*0.065+5, 10) = (10.85, 10) and (90*0.935+5, 10) =
            ' (89.15, 10) up to (10*0.5+45, 90) = (50, 90), so both meet at x = 50 where the top
            ' chord sits.
            distance = totolscore * 0.065 + 5
            highscore = basescore * 0.5 + 45
            x1 = 10
            x2 = 90
            With New DrawLineItem(DrawLine2)
                .StartPos = New PointDouble(distance, x1)
                .EndPos = New PointDouble(highscore, x2)
            End With
            DrawLine2.EnableDraw = False

            distance = totolscore * 0.935 + 5
            highscore = basescore * 0.5 + 45
            x1 = 10
            x2 = 90
            With New DrawLineItem(DrawLine2)
                .StartPos = New PointDouble(distance, x1)
                .EndPos = New PointDouble(highscore, x2)
            End With
            DrawLine2.EnableDraw = False

            ' These three short segments drop from Y 10 to Y 0, going from (5,10) to (10,0),
            ' (50,10) to (50,0) and (95,10) to (90,0).
            distance = totolscore * 0 + 5
            highscore = 10
            x1 = 10
            x2 = 0
            With New DrawLineItem(DrawLine2)
                .StartPos = New PointDouble(distance, x1)
                .EndPos = New PointDouble(highscore, x2)
            End With
            DrawLine2.EnableDraw = False

            distance = totolscore * 0.5 + 5
            highscore = 50
            x1 = 10
            x2 = 0
            With New DrawLineItem(DrawLine2)
                .StartPos = New PointDouble(distance, x1)
                .EndPos = New PointDouble(highscore, x2)
            End With
            DrawLine2.EnableDraw = False

            distance = totolscore * 1 + 5
            highscore = 90
            x1 = 10
            x2 = 0
            With New DrawLineItem(DrawLine2)
                .StartPos = New PointDouble(distance, x1)
                .EndPos = New PointDouble(highscore, x2)
            End With
            DrawLine2.EnableDraw = False

        End If

        '**************** Fill in information in the newtable 3 ***
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3

        ' Each value is written through CurrentCell, so the grid selection moves with every write
        ' and ends on row 11, column 1.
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
        DataGridView2.CurrentCell.Value = "Pyroxene Hornblende Gabbro"

        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Hornblende Gabbro"

        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Gabbronorite"

        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Hornblende Gabbronorite"

        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Norite"

        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Pyroxene Hornblende Norite"

        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0)
        DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1)
        DataGridView2.CurrentCell.Value = "Plagioclase Bearing Pyroxenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(0)
        DataGridView2.CurrentCell.Value = "J."
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(1)
        DataGridView2.CurrentCell.Value = "Plagioclase Bearing Hornblende Pyroxenite"

        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(0)
        DataGridView2.CurrentCell.Value = "K."
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(1)
        DataGridView2.CurrentCell.Value = "Plagioclase Bearing Pyroxene Hornblendite"

        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(0)
        DataGridView2.CurrentCell.Value = "L."
        DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(1)
        DataGridView2.CurrentCell.Value = "Plagioclase Bearing Hornblendite"

        '***************    draw labels on the diagram ***********
        If ClassFieldFlag = True Then
            ' Each label's X is i * factor + offset, and every letter in a row shares the same Y.
            ' B, C and D at Y 87 land at X 13*0.04+43.5 = 44.02, 13*0.5+43.5 = 50 and 13*0.84+43.5
            ' = 54.42, between the 90 and 65 chords.
            countclass = 9

            i = 3
            x1 = i * 0.5 + 48.5
            y1 = 97
            ConvXtoPix2(x1, y1, x1)
            ConvYtoPix2(x1, y1, y1)
            ' After the two conversion calls x1 and y1 are stored as pixel positions, and the axis
            ' values are taken back from those pixels.
            x_pix(1) = x1
            y_pix(1) = y1
            x_val(1) = Points1.XScreenToValue(x_pix(1))
            y_val(1) = Points1.YScreenToValue(y_pix(1))
            InitClassLabel(1, x1, y1, "A.")

            i = 13
            x1 = i * 0.04 + 43.5
            y1 = 87
            ConvXtoPix2(x1, y1, x1)
            ConvYtoPix2(x1, y1, y1)
            x_pix(2) = x1
            y_pix(2) = y1
            x_val(2) = Points1.XScreenToValue(x_pix(2))
            y_val(2) = Points1.YScreenToValue(y_pix(2))
            InitClassLabel(2, x1, y1, "B.")

            x1 = i * 0.5 + 43.5
            y1 = 87
            ConvXtoPix2(x1, y1, x1)
            ConvYtoPix2(x1, y1, y1)
            x_pix(3) = x1
            y_pix(3) = y1
            x_val(3) = Points1.XScreenToValue(x_pix(3))
            y_val(3) = Points1.YScreenToValue(y_pix(3))
            InitClassLabel(3, x1, y1, "C.")

            x1 = i * 0.84 + 43.5
            y1 = 87
            ConvXtoPix2(x1, y1, x1)
            ConvYtoPix2(x1, y1, y1)
            x_pix(4) = x1
            y_pix(4) = y1
            x_val(4) = Points1.XScreenToValue(x_pix(4))
            y_val(4) = Points1.YScreenToValue(y_pix(4))
            InitClassLabel(4, x1, y1, "D.")

            i = 36
            x1 = i * 0.03 + 32
            y1 = 64
            ConvXtoPix2(x1, y1, x1)
            ConvYtoPix2(x1, y1, y1)
            x_pix(5) = x1
            y_pix(5) = y1
            x_val(5) = Points1.XScreenToValue(x_pix(5))
            y_val(5) = Points1.YScreenToValue(y_pix(5))
            InitClassLabel(5, x1, y1, "E.")

            x1 = i * 0.2 + 32
            y1 = 64
            ConvXtoPix2(x1, y1, x1)
            ConvYtoPix2(x1, y1, y1)
            x_pix(6) = x1
            y_pix(6) = y1
            x_val(6) = Points1.XScreenToValue(x_pix(6))
            y_val(6) = Points1.YScreenToValue(y_pix(6))
            InitClassLabel(6, x1, y1, "F")

            i = 66
            x1 = i * 0.02 + 17
            y1 = 34
            ConvXtoPix2(x1, y1, x1)
            ConvYtoPix2(x1, y1, y1)
            x_pix(7) = x1
            y_pix(7) = y1
            x_val(7) = Points1.XScreenToValue(x_pix(7))
            y_val(7) = Points1.YScreenToValue(y_pix(7))
            InitClassLabel(7, x1, y1, "G.")

            x1 = i * 0.12 + 17
            y1 = 34
            ConvXtoPix2(x1, y1, x1)
            ConvYtoPix2(x1, y1, y1)
            x_pix(8) = x1
            y_pix(8) = y1
            x_val(8) = Points1.XScreenToValue(x_pix(8))
            y_val(8) = Points1.YScreenToValue(y_pix(8))
            InitClassLabel(8, x1, y1, "H.")

            ' The bottom row at Y 5 sits below the Y 10 base line, at X 4.4, 11.05, 51.9 and 93.7.
            i = 95
            x1 = i * 0.02 + 2.5
            y1 = 5
            ConvXtoPix2(x1, y1, x1)
            ConvYtoPix2(x1, y1, y1)
            x_pix(9) = x1
            y_pix(9) = y1
            x_val(9) = Points1.XScreenToValue(x_pix(9))
            y_val(9) = Points1.YScreenToValue(y_pix(9))
            InitClassLabel(9, x1, y1, "I.")

            x1 = i * 0.09 + 2.5
            y1 = 5
            ConvXtoPix2(x1, y1, x1)
            ConvYtoPix2(x1, y1, y1)
            x_pix(10) = x1
            y_pix(10) = y1
            x_val(10) = Points1.XScreenToValue(x_pix(10))
            y_val(10) = Points1.YScreenToValue(y_pix(10))
            InitClassLabel(10, x1, y1, "J.")

            x1 = i * 0.52 + 2.5
            y1 = 5
            ConvXtoPix2(x1, y1, x1)
            ConvYtoPix2(x1, y1, y1)
            x_pix(11) = x1
            y_pix(11) = y1
            x_val(11) = Points1.XScreenToValue(x_pix(11))
            y_val(11) = Points1.YScreenToValue(y_pix(11))
            InitClassLabel(11, x1, y1, "K.")

            x1 = i * 0.96 + 2.5
            y1 = 5
            ConvXtoPix2(x1, y1, x1)
            ConvYtoPix2(x1, y1, y1)
            x_pix(12) = x1
            y_pix(12) = y1
            x_val(12) = Points1.XScreenToValue(x_pix(12))
            y_val(12) = Points1.YScreenToValue(y_pix(12))
            InitClassLabel(12, x1, y1, "L.")

        End If

    End Sub

    Private Sub TChart1_AfterDraw(sender As Object, g3d As Steema.TeeChart.Drawing.Graphics3D) Handles TChart1.AfterDraw

    End Sub

    Private Sub TChart1_Click(sender As System.Object, e As System.EventArgs) Handles TChart1.Click

        On Error GoTo handle

        ' ClickSeries sets mouseclickflag, so the class-name label stays up only when the click
        ' hit a series point. The flag is cleared here so it applies to one click only.
        If mouseclickflag = False Then
            classnamelabel.Active = False
        End If
        mouseclickflag = False
        point_label.Active = False

        Exit Sub
handle:
    End Sub

    Private Sub TChart1_ClickSeries(sender As System.Object, s As Steema.TeeChart.Styles.Series, itemindex As Integer, e As System.Windows.Forms.MouseEventArgs) Handles TChart1.ClickSeries

        On Error GoTo handle

        ' This flag tells the Click handler that the click landed on a point.
        mouseclickflag = True
        arrowmouse(itemindex, e.X, e.Y)

        Exit Sub
handle:
    End Sub

    Private Sub TChart1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles TChart1.DoubleClick

    End Sub

    Private Sub TChart1_GetLegendText(ByVal sender As Object, ByVal e As GetLegendTextEventArgs) Handles TChart1.GetLegendText

        On Error GoTo handle

        ' pointlabel is indexed directly by legend position. An index outside the array raises an
        ' error, the handler swallows it, and that entry keeps its default text.
        e.Text = pointlabel(e.Index)

        Exit Sub

handle:

    End Sub

    Private Sub TChart1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TChart1.KeyDown

        On Error GoTo handle

        Select Case e.KeyCode

            Case Keys.Delete
                ' Both branches can run on the same Delete press when a line and an arrow are both
                ' flagged.
                If DrawCFlag = True Then
                    DrawLine1.DeleteSelected()
                    UndoDrawToolStripMenuItem.Enabled = False
                    CompactObjects()
                    DrawCFlag = False
                End If
                ' selectarrownumber indexes both RectangleTool0 and pointvisible, so the two
                ' arrays must stay aligned.
                If drawarrowflag = True Then
                    UndoDrawToolStripMenuItem.Enabled = False
                    RectangleTool0(selectarrownumber).Shape.Pen.Visible = True
                    RectangleTool0(selectarrownumber).Shape.Pen.Color = Color.Black
                    RectangleTool0(selectarrownumber).Shape.Pen.Visible = False
                    ' The arrow is hidden by making its outline invisible and its fill
                    ' transparent, and pointvisible records it as gone before CompactObjects runs.
                    RectangleTool0(selectarrownumber).Shape.Transparent = True
                    drawarrowflag = False
                    pointvisible(selectarrownumber) = False
                    CompactObjects()
                    drawarrowflag = False
                End If
        End Select

        ' An error in either branch skips the rest of the handler without any message.
        Exit Sub
handle:

    End Sub

End Class
