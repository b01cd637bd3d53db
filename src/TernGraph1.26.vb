' Runs a ternary-diagram window built on a TeeChart points series and works out which sample point
' is currently picked. The find box, a table row change and a click on a point each end up drawing
' that point in red through the shared lastpoint index, and a click can also show a callout with
' the point's values. PlagPxHblGabbroic draws a rock classification diagram, fills the rock-name
' table and places the field letters. The table it fills is what the classification legend reads
' back, so it has to run before that menu is used. The menu handlers switch legend, 3D, zoom,
' pointer and axis-label settings, load one template, and resize or scroll the chart.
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
    ''' lastpoint is the index of the point drawn in red, and StrColor keeps each point's own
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
    ''' Pixel and chart-value positions of the field letters. PlagPxHblGabbroic fills indices 1 to
    ''' 12 of each array.
    ''' </summary>
    Private x_pix(40), y_pix(40) As Single
    Private x_val(40), y_val(40) As Single
    Private countclass As Integer

    ''' <summary>
    ''' Set by TChart1_ClickSeries so that the next TChart1_Click leaves classnamelabel showing
    ''' once. TChart1_Click then clears it again.
    ''' </summary>
    Dim mouseclickflag As Boolean
    ''' <summary>
    ''' Becomes -1 once a template has been read successfully, and
    ''' OpenTemplateToolStripMenuItem_Click then refuses a second one.
    ''' </summary>
    Dim JunkB1 As Integer
    ''' <summary>
    ''' Indexed by selectarrownumber when the Delete key hides a selected rectangle.
    ''' </summary>
    Private RectangleTool0() As RectangleTool
    Private classnamelabel As Annotation
    Private point_label As Annotation

    Private Sub ToolStripTextBox2_Click(sender As Object, e As System.EventArgs) Handles ToolStripTextBox2.Click

    End Sub

    ''' <summary>
    ''' Enter in the find box takes a 1-based point number, converts it to a 0-based index,
    ''' highlights that point and shows its callout.
    ''' </summary>
    Private Sub ToolStripTextBox2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox2.KeyPress

        On Error GoTo handle

        Dim newpoint As Integer
        Dim pixelx, pixely As Integer

        Select Case e.KeyChar
            Case Chr(13)
                ' The old highlight is undone before the number is checked. After an out-of-range
                ' number no point is red, even though lastpoint still holds the old index.
                Points1(lastpoint).Color = StrColor(lastpoint)
                ' The text is converted to Integer implicitly. Text that is not a number raises an
                ' error here and ends in the handler, after the old colour has already been
                ' restored.
                newpoint = ToolStripTextBox2.Text
                ' Typing 5 selects index 4, because the series is 0-based.
                newpoint = newpoint - 1
                ' Numbers outside 1..VAM are ignored, which leaves lastpoint unchanged.
                If (newpoint >= 0 And newpoint <= VAM - 1) = True Then
                    Points1(newpoint).Color = System.Drawing.Color.Red
                    lastpoint = newpoint
                    ' The point's pixel position is worked out from the series, so the callout
                    ' lands on the point just as it would after a mouse click.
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

    ''' <summary>
    ''' Moving to a table row highlights the matching point. Grid row n maps to point n-1, so row 1
    ''' selects point 0. A row that gives a bad index raises an error, which the handler absorbs.
    ''' </summary>
    Private Sub Grid1_RowColChange(sender As System.Object, e As FlexCell.Grid.RowColChangeEventArgs) Handles Grid1.RowColChange

        On Error GoTo handle

        ' The previous point gets its stored colour back first. With that order, reselecting the
        ' same row still leaves that point red.
        Points1(lastpoint).Color = StrColor(lastpoint)
        Dim myrow As Long
        myrow = e.Row
        myrow = myrow - 1
        Points1(myrow).Color = System.Drawing.Color.Red
        lastpoint = myrow

' There is no Exit Sub above this label, so the cursor reset runs after every row change, not only
' after an error.
handle:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    ''' <summary>
    ''' Toggles the 3D chart menu check and then rebuilds the plot. The class-name label is hidden
    ''' first because the rebuild moves things under it.
    ''' </summary>
    Private Sub DChartToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DChartToolStripMenuItem.Click

        classnamelabel.Active = False
        If DChartToolStripMenuItem.Checked = True Then
            DChartToolStripMenuItem.Checked = False
            ' Only unchecking touches Draw3D. Checking leaves the pointer setting to InitXY and
            ' GetGraphType.
            Points1.Pointer.Draw3D = False
        Else
            DChartToolStripMenuItem.Checked = True
        End If
        InitXY()
        GetGraphType()
    End Sub

    Private Sub DrawLine2_Select(ByVal sender As Steema.TeeChart.Tools.DrawLine) Handles DrawLine2.Select

    End Sub

    ''' <summary>
    ''' Builds the diagram in chart value coordinates, where StartPos and EndPos are (x, y) pairs on
    ''' a 0-100 scale. Divider lines are drawn only when DisplayFieldLines is set, and field letters
    ''' only when DisplayLabels is set. The rock-name table is filled every time.
    ''' </summary>
    Public Sub PlagPxHblGabbroic()
        Dim i As Single
        Dim x1, y1, x2, y2 As Single

        '*****  draws divider lines between the sample classes *********************
        If DisplayFieldLines = True Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            ' The fixed diagram lines cannot be selected, so the Delete key in TChart1_KeyDown,
            ' which acts on DrawLine1, never removes them. Lines.Clear keeps repeated calls from
            ' stacking copies.
            DrawLine2.EnableSelect = False
            DrawLine2.Lines.Clear()

            Dim totolscore As Single = 95
            Dim basescore As Single
            Dim distance As Single = 45
            Dim highscore As Single = 55

            ' The horizontal lines get wider lower down, following the triangle. At y=90 the line
            ' runs from x=45 to 55, at y=65 from 32.5 to 67.5, at y=35 from 17.5 to 82.5, and at
            ' y=10 from 5 to 95.
            x1 = 90
            x2 = 90
            With New DrawLineItem(DrawLine2)
                .StartPos = New PointDouble(distance, x1)
                .EndPos = New PointDouble(highscore, x2)
            End With
            ' EnableDraw False after each item keeps the mouse from adding new lines to DrawLine2.
            DrawLine2.EnableDraw = False
            '***** Draw dashed Dividing Line EBCH ******
            DrawLine2.Pen.Style = System.Drawing.Drawing2D.DashStyle.Dash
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

            ' The two sides of the triangle rise from the base at y=10 to the apex at (50, 90).
            ' The left start is 90*0.065+5 = 10.85 and the apex x is 10*0.5+45 = 50.
            totolscore = 90
            basescore = 10
            distance = totolscore * 0.065 + 5
            highscore = basescore * 0.5 + 45
            x1 = 10
            x2 = 90
            With New DrawLineItem(DrawLine2)
                .StartPos = New PointDouble(distance, x1)
                .EndPos = New PointDouble(highscore, x2)
            End With
            DrawLine2.EnableDraw = False

            ' The right side starts at 90*0.935+5 = 89.15, mirroring 10.85 about x=50.
            distance = totolscore * 0.935 + 5
            highscore = basescore * 0.5 + 45
            x1 = 10
            x2 = 90
            With New DrawLineItem(DrawLine2)
                .StartPos = New PointDouble(distance, x1)
                .EndPos = New PointDouble(highscore, x2)
            End With
            DrawLine2.EnableDraw = False

            ' Three short ticks run from the base at y=10 down to y=0. This one goes from (5,10)
            ' to (10,0), the next from (50,10) to (50,0), and the last from (95,10) to (90,0).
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

        ' Each value is written through CurrentCell, so the table's current cell ends on row 11,
        ' column 1.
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
        If DisplayLabels = True Then
            ' Each label position is first worked out in chart values on the 0-100 scale. For A, x
            ' = 3*0.5+48.5 = 50 and y = 97, just above the apex.
            countclass = 9

            i = 3
            x1 = i * 0.5 + 48.5
            y1 = 97
            ' After these two calls x1 and y1 hold pixel positions, which is what is stored in
            ' x_pix and y_pix. The value arrays are then read back from those pixels through the
            ' series axes.
            ConvXtoPix2(x1, y1, x1)
            ConvYtoPix2(x1, y1, y1)
            x_pix(1) = x1
            y_pix(1) = y1
            x_val(1) = Points1.XScreenToValue(x_pix(1))
            y_val(1) = Points1.YScreenToValue(y_pix(1))
            InitClassLabel(1, x1, y1, "A.")

            ' Labels B to D sit in the band at y=87. Their x values come from the same i:
            ' 13*0.04+43.5 = 44.02, 13*0.5+43.5 = 50 and 13*0.84+43.5 = 54.42.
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

            ' E and F sit at y=64, with x = 36*0.03+32 = 33.08 and 36*0.2+32 = 39.2.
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

            ' G and H sit at y=34, with x = 66*0.02+17 = 18.32 and 66*0.12+17 = 24.92.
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

    ''' <summary>
    ''' A plain chart click always hides point_label. It hides classnamelabel only when the click
    ''' did not land on a point.
    ''' </summary>
    Private Sub TChart1_Click(sender As System.Object, e As System.EventArgs) Handles TChart1.Click

        On Error GoTo handle

        If mouseclickflag = False Then
            classnamelabel.Active = False
        End If
        mouseclickflag = False
        point_label.Active = False

        Exit Sub
handle:
    End Sub

    ''' <summary>
    ''' A click on a point sets mouseclickflag and shows the callout at the mouse position. Errors
    ''' are absorbed so a stray click has no effect.
    ''' </summary>
    Private Sub TChart1_ClickSeries(sender As System.Object, s As Steema.TeeChart.Styles.Series, itemindex As Integer, e As System.Windows.Forms.MouseEventArgs) Handles TChart1.ClickSeries

        On Error GoTo handle

        mouseclickflag = True
        arrowmouse(itemindex, e.X, e.Y)

        Exit Sub
handle:
    End Sub

    Private Sub TChart1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles TChart1.DoubleClick

    End Sub

    ''' <summary>
    ''' The legend text for each entry comes from pointlabel. An index outside that array raises an
    ''' error that is absorbed, so the entry keeps its default text.
    ''' </summary>
    Private Sub TChart1_GetLegendText(ByVal sender As Object, ByVal e As GetLegendTextEventArgs) Handles TChart1.GetLegendText

        On Error GoTo handle

        e.Text = pointlabel(e.Index)

        Exit Sub

handle:

    End Sub

    ''' <summary>
    ''' Delete acts on whatever is selected. A selected drawn line is removed from DrawLine1, and a
    ''' selected rectangle gets a hidden border and a transparent fill. Both can happen in one key
    ''' press. Undo is disabled afterwards, and CompactObjects runs after each removal.
    ''' </summary>
    Private Sub TChart1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TChart1.KeyDown, RectangleTool1.KeyDown

        On Error GoTo handle

        Select Case e.KeyCode

            Case Keys.Delete
                If DrawCFlag = True Then
                    DrawLine1.DeleteSelected()
                    UndoDrawToolStripMenuItem.Enabled = False
                    CompactObjects()
                    DrawCFlag = False
                End If
                If drawarrowflag = True Then
                    UndoDrawToolStripMenuItem.Enabled = False
                    RectangleTool0(selectarrownumber).Shape.Pen.Visible = True
                    RectangleTool0(selectarrownumber).Shape.Pen.Color = System.Drawing.Color.Black
                    RectangleTool0(selectarrownumber).Shape.Pen.Visible = False
                    RectangleTool0(selectarrownumber).Shape.Transparent = True
                    drawarrowflag = False
                    ' The rectangle is not removed from RectangleTool0. It is only marked not
                    ' visible in pointvisible, so later code can skip it by that flag.
                    pointvisible(selectarrownumber) = False
                    CompactObjects()
                    drawarrowflag = False
                End If
        End Select

        Exit Sub
handle:

    End Sub

    ''' <summary>
    ''' Shows the callout at point PointIndex, drawn at pixel (XPix, YPix), with the sample label,
    ''' the rock name and the point's Top, Left and Right values. It shows nothing while Options >
    ''' Data Information Display is off.
    ''' </summary>
    Private Sub arrowmouse(ByVal PointIndex As Integer, ByVal XPix As Integer, ByVal YPix As Integer)

        On Error GoTo handle

        If CallingOutPar = False Then Exit Sub

        ' Format "##0" rounds each value to a whole number, so 33.6 shows as 34.
        mAnnCall.Text = NaOK(PointIndex) & vbCrLf & Labels(PointIndex) & vbCrLf & _
            "Top: " & Format(YCor(PointIndex), "##0") & "  Left: " & Format(YCor2(PointIndex), "##0") & _
            "  Right: " & Format(Min3D(PointIndex), "##0")
        ' The text box sits 10 pixels right of and 10 pixels above the point, while the callout
        ' tip stays on the point itself.
        mAnnCall.Left = XPix + 10
        mAnnCall.Top = YPix - 10
        mAnnCall.Callout.XPosition = XPix
        mAnnCall.Callout.YPosition = YPix
        mAnnCall.Callout.Visible = True
        mAnnCall.Active = True

        Exit Sub
handle:
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Draws the clicked point in red and gives the point highlighted before its own colour back,
    ''' as the find box and the table do.
    ''' </summary>
    Private Sub Highlight(ByVal PointIndex As Integer, ByVal XPix As Integer, ByVal YPix As Integer)

        On Error GoTo handle

        ' The restore comes before the recolour, so a PointIndex equal to lastpoint still ends up
        ' red.
        Points1(lastpoint).Color = StrColor(lastpoint)
        Points1(PointIndex).Color = System.Drawing.Color.Red
        lastpoint = PointIndex

        Exit Sub
handle:
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads a comma-separated template, one line per template line with six numbers in the order
    ''' B, L, M, O, R, T, and draws it with PlotTemplate. Only one template is taken per window.
    ''' </summary>
    Private Sub OpenTemplateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenTemplateToolStripMenuItem.Click
        On Error GoTo Err_Handler

        ' Checked first, before any file dialog opens.
        If JunkB1 = -1 Then
            MsgBox("A template is already opened", MsgBoxStyle.Exclamation, "Cannot Load Template")
            Exit Sub
        End If

        Dim OpenFileDialog1 As New OpenFileDialog
        Dim FileName1 As String
        OpenFileDialog1.Filter = "Template Files (*.wrt)|*.wrt|All Files (*.*)|*.*"
        If (OpenFileDialog1.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK) Then
            Exit Sub
        End If
        FileName1 = OpenFileDialog1.FileName

        ' Template files are always read as comma-separated.
        Filter1 = 2
        Delimiter1 = ","
        Skip1 = 0

        Dim myfile As System.IO.FileStream = Nothing
        Dim myreader As System.IO.StreamReader = Nothing
        Dim thingArray As Object

        Dim i As Integer = 0
        myfile = New IO.FileStream(FileName1, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        myreader = New System.IO.StreamReader(myfile)

        ' The template arrays are read by PlotTemplate from index 1 to ArrayCount3.
        While (myreader.EndOfStream <> True)
            i = i + 1
            ReDim Preserve BVArray3(i), LVArray3(i), MVArray3(i), OVArray3(i), RVArray3(i), TVArray3(i)
            ' A line with fewer than six fields raises an error when a missing field is read. The
            ' handler closes both streams and shows the message, ArrayCount3 and JunkB1 are left
            ' as they were, and another template can then be tried.
            thingArray = Split(myreader.ReadLine(), Delimiter1)
            BVArray3(i) = thingArray(0)
            LVArray3(i) = thingArray(1)
            MVArray3(i) = thingArray(2)
            OVArray3(i) = thingArray(3)
            RVArray3(i) = thingArray(4)
            TVArray3(i) = thingArray(5)
        End While
        ArrayCount3 = i
        myreader.Close()
        myfile.Close()

        PlotTemplate()
        ' Set only after PlotTemplate has finished, so a failed read does not block a retry.
        JunkB1 = -1
        Exit Sub

Err_Handler:
        If Not myreader Is Nothing Then myreader.Close()
        If Not myfile Is Nothing Then myfile.Close()
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Open File Error")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ChartLegendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartLegendToolStripMenuItem.Click
        If ChartLegendToolStripMenuItem.Checked = False Then
            ChartLegendToolStripMenuItem.Checked = True

            ' Showing the legend fixes it at 130 by 200 on the right of the chart. Hiding it only
            ' clears Visible, so the layout settings stay in place for the next time it is shown.
            Points1.Chart.Legend.Transparency = 0
            Points1.Chart.Legend.Alignment = LegendAlignments.Right
            Points1.Chart.Legend.Height = 200
            Points1.Chart.Legend.Width = 130
            ' AutoSize off keeps the fixed size; ResizeChart off lays the legend over the plot.
            Points1.Chart.Legend.AutoSize = False
            Points1.Chart.Legend.ResizeChart = False
            Points1.Chart.Legend.Visible = True

            Points1.Chart.Legend.Title.Font.Name = "Arial"
            Points1.Chart.Legend.Title.Font.Size = 12
            Points1.Chart.Legend.Title.Text = "Legend"
            Points1.Chart.Legend.Title.Visible = True

            ' The legend scroll bar appears only when the entries do not fit in the fixed height.
            LegendScrollBar1.DrawStyle = ScrollBarDrawStyle.WhenNeeded
            Points1.Chart.Legend.CustomPosition = False
            Points1.Chart.Legend.TopLeftPos = 1
        Else
            Points1.Chart.Legend.Visible = False
            ChartLegendToolStripMenuItem.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Writes the field letters and rock names of the classification table, two values per line,
    ''' into the legend window.
    ''' </summary>
    Private Sub ClassificationToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassificationToolStripMenuItem1.Click
        ' Copies the classification table into the legend window as text, one row per line, and
        ' styles it as it goes.
        On Error GoTo Err_Handler

        SymbLeg1.Show()
        Dim thestring As String = ""

        Dim row As DataGridViewRow
        Dim cell As DataGridViewCell
        ' count starts at 1 and is raised before the check, so a line break goes before the 1st,
        ' 3rd, 5th and later non-empty cells. That gives "A.  Anorthosite  " on each line,
        ' provided every filled row has exactly two values.
        Dim count As Integer = 1
        For Each row In DataGridView2.Rows
            For Each cell In row.Cells
                If Not cell.Value Is Nothing Then
                    count = count + 1
                    If count Mod 2 = 0 Then
                        thestring = thestring + vbCrLf
                    End If

                    thestring = thestring + cell.Value.ToString + "  "
                End If
            Next
        Next

        SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
        ' The box is hidden while text is inserted and shown again at the end. Each SelectedText
        ' insert takes the font, colour and indent set just before it.
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = False
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12.0, FontStyle.Bold, GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Classification Legend"
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New System.Drawing.Font("Arial", 12.0, FontStyle.Regular, GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = System.Drawing.Color.Black

        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = thestring
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCrLf
        ' Puts the caret near the top of the box once the text is in.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True
        Exit Sub
Err_Handler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub TrueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem.Click
        ' Zoom in both directions. FullRepaint False lets the zoom rectangle be drawn without
        ' repainting the whole chart.
        TChart1.Zoom.Direction = ZoomDirections.Both
        TChart1.Zoom.FullRepaint = False
    End Sub

    Private Sub FalseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem.Click
        TChart1.Zoom.Direction = ZoomDirections.None
    End Sub

    ''' <summary>
    ''' PointerVis keeps the pointer choice apart from the series itself.
    ''' </summary>
    Private Sub TrueToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem1.Click
        PointerVis = True
        Points1.Pointer.Visible = True
    End Sub

    Private Sub FalseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem1.Click
        PointerVis = False
        ' The chart is redrawn explicitly after the pointers are hidden.
        Points1.Pointer.Visible = False
        TChart1.Draw()
    End Sub

    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        ' CallingOutPar lets a click on a point show the callout (arrowmouse).
        If ToolStripMenuItem10.Checked = True Then
            ToolStripMenuItem10.Checked = False
            CallingOutPar = False
            mAnnCall.Active = False
        Else
            ToolStripMenuItem10.Checked = True
            CallingOutPar = True
        End If
    End Sub

    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click
        ' Lays the chart out again, then shows the scroll bars when it is larger than the window.
        ResizePlots1()
        Form_SizeChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Opens the plot-size dialog in centimetres and converts the result back to pixels using this
    ''' screen's DPI. For example, 960 pixels at 96 DPI shows as 960/96*2.54 = 25.4 cm.
    ''' </summary>
    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        Dim grafx As System.Drawing.Graphics
        Dim DpiX As Single
        Dim DpiY As Single
        grafx = CreateGraphics()
        DpiX = grafx.DpiX
        DpiY = grafx.DpiY
        grafx.Dispose()

        ' The dialog works in centimetres; PictureWidth and PictureHeight are in pixels.
        Xplotsize = PictureWidth / DpiX * 2.54
        Yplotsize = PictureHeight / DpiY * 2.54
        ResizePlot1.ShowDialog()
        ' Cancel1 = -1 means the dialog was cancelled. It is reset to 0 here so the next opening
        ' starts clear, and the plot size is left unchanged.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        AutoScale = Autosizemap1
        PictureWidth = Xplotsize / 2.54 * DpiX
        PictureHeight = Yplotsize / 2.54 * DpiY

        ToolStripMenuItem14_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Toggles both axis-label flags together and then rebuilds the plot, so the change shows at
    ''' once.
    ''' </summary>
    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        If ToolStripMenuItem16.Checked = True Then
            ToolStripMenuItem16.Checked = False
            DisplayAxesLabels = False
            DisplayAxesLabels1 = False
        Else
            ToolStripMenuItem16.Checked = True
            DisplayAxesLabels = True
            DisplayAxesLabels1 = True
        End If

        InitXY()
        GetGraphType()
    End Sub

    ''' <summary>
    ''' Sets 50 percent depth but keeps flat pointers. The items after it use 3D pointers at 10, 25,
    ''' 50 and 75 percent.
    ''' </summary>
    Private Sub ToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click
        Points1.Chart.Aspect.Chart3DPercent = 50
        Points1.Pointer.Draw3D = False
    End Sub

    Private Sub ToolStripMenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click
        Points1.Chart.Aspect.Chart3DPercent = 10
        Points1.Pointer.Draw3D = True
    End Sub

    Private Sub ToolStripMenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click
        Points1.Chart.Aspect.Chart3DPercent = 25
        Points1.Pointer.Draw3D = True
    End Sub

    Private Sub ToolStripMenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem21.Click
        Points1.Chart.Aspect.Chart3DPercent = 50
        Points1.Pointer.Draw3D = True
    End Sub

    Private Sub ToolStripMenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem22.Click
        Points1.Chart.Aspect.Chart3DPercent = 75
        Points1.Pointer.Draw3D = True
    End Sub

    Private Sub DrawLine1_Select(ByVal sender As Steema.TeeChart.Tools.DrawLine) Handles DrawLine1.Select
        ' Marks a drawn line as selected, so the Delete key removes it (TChart1_KeyDown).
        DrawCFlag = True
    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        ' The scroll value, as a percent of the chart width, is lined up with the form's centre.
        TChart1.Left = (Me.Width / 2) - (TChart1.Width * (HScrollBar1.Value / 100))
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        ' The toolbar and menu heights plus 1 are added so the vertical centre sits below them.
        ' The menu and toolbar are then brought to the front because the chart can slide under
        ' them.
        TChart1.Top = (Me.Height / 2) + (1 + ToolStrip1.Height + MenuStrip1.Height) - (TChart1.Height * (VScrollBar1.Value / 100))

        MenuStrip1.BringToFront()
        ToolStrip1.BringToFront()
    End Sub

End Class
