' Draws a fixed QAP volcanic classification layout on a TeeChart form and handles the form's
' activation and closing. When DisplayFieldLines is set, QAPVolcanic rebuilds DrawLine2 from
' hard-coded segments in chart value coordinates. It then fills DataGridView2 with a
' letter-to-rock-name key. When DisplayLabels is set, it turns each label anchor into pixels,
' stores both pixel and value positions in the shared Xpos/Ypos and PstckXsng/PstckYsng arrays,
' and passes them to InitClassLabel. Closing asks for confirmation before disposing the chart and
' the form.
Option Explicit On
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Drawing

Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Dim CAL As System.Drawing.Color
    Dim CustomDrawn As Boolean
    Dim CustomShow As Boolean
    ''' <summary>
    ''' Pixel positions of class labels, filled from index 1 upward (QAPVolcanic uses slots 1 to
    ''' 10); the bound of 40 gives 41 slots, 0 to 40.
    ''' </summary>
    Dim Xpos(40) As Single
    Dim Ypos(40) As Single
    Dim RecordsNum As Integer
    ''' <summary>
    ''' The same label anchors as Xpos/Ypos, converted back into series value coordinates with
    ''' XScreenToValue.
    ''' </summary>
    Dim PstckXsng(40) As Single
    Dim PstckYsng(40) As Single

    Public Sub QAPVolcanic()
        'Qap diagram

        On Error GoTo Err_Handler

        ' Parameter shared by the line formulas and the label formulas; each block assigns its own
        ' value before use.
        Dim a As Single

        If DisplayFieldLines = True Then
            DrawLine2.Pen.Color = TernColour1
            DrawLine2.Pen.Width = 1
            DrawLine2.Active = True
            DrawLine2.EnableSelect = False
            ' Clearing first means that calling the method again rebuilds the segments instead of
            ' adding a second copy.
            DrawLine2.Lines.Clear()

            Dim C80 As Single
            Dim m As Single
            Dim n As Single
            Dim j As Single
            Dim k As Single

            m = 45 : n = 90 : j = 55 : k = 90

            ' The item is built against DrawLine2 and declared As Object, so StartPos and EndPos
            ' are set through late binding, which works because Option Strict is not on.
            Dim l As Object = New DrawLineItem(DrawLine2)
            l.StartPos() = New PointDouble(m, n)
            l.EndPos() = New PointDouble(j, k)
            ' Repeated after every segment; it keeps the tool from adding lines by mouse, so only
            ' these fixed segments are drawn.
            DrawLine2.EnableDraw = False

            m = 30 : n = 60 : j = 70 : k = 60

            Dim l1 As Object = New DrawLineItem(DrawLine2)
            l1.StartPos() = New PointDouble(m, n)
            l1.EndPos() = New PointDouble(j, k)
            DrawLine2.EnableDraw = False

            m = 10 : n = 20 : j = 90 : k = 20

            Dim l2 As Object = New DrawLineItem(DrawLine2)
            l2.StartPos() = New PointDouble(m, n)
            l2.EndPos() = New PointDouble(j, k)
            DrawLine2.EnableDraw = False

            a = 40
            ' With a = 40, j = 40 * 0.1 + 30 = 34, so this segment runs from (10, 0) up to (34,
            ' 60).
            m = 10 : n = 0 : j = a * 0.1 + 30 : k = 60

            Dim l3 As Object = New DrawLineItem(DrawLine2)
            l3.StartPos() = New PointDouble(m, n)
            l3.EndPos() = New PointDouble(j, k)
            DrawLine2.EnableDraw = False

            Dim C95 As Single = 95

            ' C95 * 0 + 2.5 = 2.5 and 95 * 0.65 + 2.5 = 64.25, giving a horizontal segment at y =
            ' 5 from x 2.5 to 64.25.
            m = C95 * 0 + 2.5 : n = 5 : j = C95 * 0.65 + 2.5 : k = 5
            Dim l4 As Object = New DrawLineItem(DrawLine2)
            l4.StartPos() = New PointDouble(m, n)
            l4.EndPos() = New PointDouble(j, k)
            DrawLine2.EnableDraw = False

            ' With a = 40, j = 40 * 0.65 + 30 = 56, so the segment runs from (65, 0) to (56, 60).
            m = 65 : n = 0 : j = a * 0.65 + 30 : k = 60

            Dim l5 As Object = New DrawLineItem(DrawLine2)
            l5.StartPos() = New PointDouble(m, n)
            l5.EndPos() = New PointDouble(j, k)
            DrawLine2.EnableDraw = False

            C80 = 80
            ' j = 80 * 0.35 + 10 = 38, so this segment ends at (38, 20) on the y = 20 line added
            ' above.
            m = 35 : n = 0 : j = C80 * 0.35 + 10 : k = 20

            Dim l9 As Object = New DrawLineItem(DrawLine2)
            l9.StartPos() = New PointDouble(m, n)
            l9.EndPos() = New PointDouble(j, k)
            DrawLine2.EnableDraw = False

            ' Pen style changes to dash before the last two segments are added.
            DrawLine2.Pen.Style = System.Drawing.Drawing2D.DashStyle.Dash

            ' Starts at (38, 20), where the segment above ends, and runs to (40 * 0.35 + 30, 60) =
            ' (44, 60).
            m = C80 * 0.35 + 10 : n = 20 : j = a * 0.35 + 30 : k = 60

            Dim l10 As Object = New DrawLineItem(DrawLine2)
            l10.StartPos() = New PointDouble(m, n)
            l10.EndPos() = New PointDouble(j, k)
            DrawLine2.EnableDraw = False

            C80 = 80
            ' Runs from (80 * 0.9 + 10, 20) = (82, 20) to (40 * 0.9 + 30, 60) = (66, 60).
            m = C80 * 0.9 + 10 : n = 20 : j = a * 0.9 + 30 : k = 60

            Dim l11 As Object = New DrawLineItem(DrawLine2)
            l11.StartPos() = New PointDouble(m, n)
            l11.EndPos() = New PointDouble(j, k)
            DrawLine2.EnableDraw = False

        End If

        'label the datagrid
        DataGridView2.RowCount = 45
        ' The grid gets 45 rows and 3 columns, but only rows 0 to 10 and columns 0 and 1 are
        ' filled below.
        DataGridView2.ColumnCount = 3

        ' Each value is written by moving CurrentCell first, so the selection moves with each
        ' assignment and ends on row 10, column 1.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        DataGridView2.CurrentCell.Value = "A."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Alkali Feldspar Rhyolite"

        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Rhyolite"

        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "Dacite"

        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Alkali Feldspar Trachyte"

        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "E."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Trachyte"

        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
        DataGridView2.CurrentCell.Value = "F."
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
        DataGridView2.CurrentCell.Value = "Quartz Latite"

        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
        DataGridView2.CurrentCell.Value = "Basalt (M = 35-90 or SiO2 < 52%)"

        ' Rows 6 and 7 both carry "G.", one key letter for two names that the text splits by M or
        ' SiO2.
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
        DataGridView2.CurrentCell.Value = "G."
        DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
        DataGridView2.CurrentCell.Value = "Andesite (M = 0-35% 0r SiO2 > 52%)"

        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0)
        DataGridView2.CurrentCell.Value = "H."
        DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1)
        DataGridView2.CurrentCell.Value = "Alkali Feldspar Trachyte"

        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(0)
        DataGridView2.CurrentCell.Value = "I."
        DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(1)
        DataGridView2.CurrentCell.Value = "Trachyte"

        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(0)
        DataGridView2.CurrentCell.Value = "J."
        DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(1)
        DataGridView2.CurrentCell.Value = "Latite"

        If DisplayLabels = True Then
            ' Matches the ten labels created below, stored in slots 1 to 10.
            RecordsNum = 10
            a = 41
            Dim k1 As Single
            Dim m2 As Integer
            Dim n2 As Single
            ' Label anchors are in value coordinates: with a = 41, n2 = 41 * 0.02 + 29.5 = 30.32
            ' at k1 = 59.
            n2 = a * 0.02 + 29.5
            k1 = 59
            ' m2 is an Integer, so this assignment rounds n2 (30.32 becomes 30) before the call;
            ' the X pixel is then read back from m2 into n2.
            m2 = n2
            ConvXtoPix2(n2, k1, m2)
            n2 = m2
            ' m2 is reused for the Y step: it receives k1, and the result read back from m2
            ' replaces k1, so n2 and k1 hold pixels from here on.
            m2 = k1
            ConvYtoPix2(n2, k1, m2)
            k1 = m2
            Xpos(1) = n2
            Ypos(1) = k1
            ' Pixels are converted back to series values; because the pixels are whole numbers,
            ' these values can differ slightly from the formula values.
            PstckXsng(1) = (TChart1.Series(0).XScreenToValue(Xpos(1)))
            PstckYsng(1) = (TChart1.Series(0).YScreenToValue(Ypos(1)))
            Dim LabelStr As String = "A."
            ' Receives the slot number, pixel position and text, with the same slot number used in
            ' Xpos and PstckXsng.
            InitClassLabel(1, n2, k1, LabelStr)

            ' With a = 41 the first row's labels sit at x = 30.32, 34.42 (B) and 58.2 (C), all at
            ' y = 59.
            n2 = a * 0.12 + 29.5
            k1 = 59
            m2 = n2
            ConvXtoPix2(n2, k1, m2)
            n2 = m2
            m2 = k1
            ConvYtoPix2(n2, k1, m2)
            k1 = m2
            Xpos(2) = n2
            Ypos(2) = k1
            PstckXsng(2) = (TChart1.Series(0).XScreenToValue(Xpos(2)))
            PstckYsng(2) = (TChart1.Series(0).YScreenToValue(Ypos(2)))
            LabelStr = "B."
            InitClassLabel(2, n2, k1, LabelStr)

            n2 = a * 0.7 + 29.5
            k1 = 59
            m2 = n2
            ConvXtoPix2(n2, k1, m2)
            n2 = m2
            m2 = k1
            ConvYtoPix2(n2, k1, m2)
            k1 = m2
            Xpos(3) = n2
            Ypos(3) = k1
            PstckXsng(3) = (TChart1.Series(0).XScreenToValue(Xpos(3)))
            PstckYsng(3) = (TChart1.Series(0).YScreenToValue(Ypos(3)))
            LabelStr = "C."
            InitClassLabel(3, n2, k1, LabelStr)

            ' Second label row at y = 19: with a = 81, D is at 81 * 0.02 + 9.5 = 11.12, then E, F
            ' and G follow at 19.22, 39.47 and 63.77.
            a = 81
            n2 = a * 0.02 + 9.5
            k1 = 19
            m2 = n2
            ConvXtoPix2(n2, k1, m2)
            n2 = m2
            m2 = k1
            ConvYtoPix2(n2, k1, m2)
            k1 = m2
            Xpos(4) = n2
            Ypos(4) = k1
            PstckXsng(4) = (TChart1.Series(0).XScreenToValue(Xpos(4)))
            PstckYsng(4) = (TChart1.Series(0).YScreenToValue(Ypos(4)))
            LabelStr = "D."
            InitClassLabel(4, n2, k1, LabelStr)

            n2 = a * 0.12 + 9.5
            k1 = 19
            m2 = n2
            ConvXtoPix2(n2, k1, m2)
            n2 = m2
            m2 = k1
            ConvYtoPix2(n2, k1, m2)
            k1 = m2
            Xpos(5) = n2
            Ypos(5) = k1
            PstckXsng(5) = (TChart1.Series(0).XScreenToValue(Xpos(5)))
            PstckYsng(5) = (TChart1.Series(0).YScreenToValue(Ypos(5)))
            LabelStr = "E."
            InitClassLabel(5, n2, k1, LabelStr)

            n2 = a * 0.37 + 9.5
            k1 = 19
            m2 = n2
            ConvXtoPix2(n2, k1, m2)
            n2 = m2
            m2 = k1
            ConvYtoPix2(n2, k1, m2)
            k1 = m2
            Xpos(6) = n2
            Ypos(6) = k1
            PstckXsng(6) = (TChart1.Series(0).XScreenToValue(Xpos(6)))
            PstckYsng(6) = (TChart1.Series(0).YScreenToValue(Ypos(6)))
            LabelStr = "F."
            InitClassLabel(6, n2, k1, LabelStr)

            n2 = a * 0.67 + 9.5
            k1 = 19
            m2 = n2
            ConvXtoPix2(n2, k1, m2)
            n2 = m2
            m2 = k1
            ConvYtoPix2(n2, k1, m2)
            k1 = m2
            Xpos(7) = n2
            Ypos(7) = k1
            PstckXsng(7) = (TChart1.Series(0).XScreenToValue(Xpos(7)))
            PstckYsng(7) = (TChart1.Series(0).YScreenToValue(Ypos(7)))
            LabelStr = "G."
            InitClassLabel(7, n2, k1, LabelStr)

            a = 96
            n2 = a * 0.02 + 2
            k1 = 4
            m2 = n2
            ConvXtoPix2(n2, k1, m2)
            n2 = m2
            m2 = k1
            ConvYtoPix2(n2, k1, m2)
            k1 = m2
            Xpos(8) = n2
            Ypos(8) = k1
            PstckXsng(8) = (TChart1.Series(0).XScreenToValue(Xpos(8)))
            PstckYsng(8) = (TChart1.Series(0).YScreenToValue(Ypos(8)))
            LabelStr = "H."
            InitClassLabel(8, n2, k1, LabelStr)

            n2 = a * 0.12 + 2
            k1 = 4
            m2 = n2
            ConvXtoPix2(n2, k1, m2)
            n2 = m2
            m2 = k1
            ConvYtoPix2(n2, k1, m2)
            k1 = m2
            Xpos(9) = n2
            Ypos(9) = k1
            PstckXsng(9) = (TChart1.Series(0).XScreenToValue(Xpos(9)))
            PstckYsng(9) = (TChart1.Series(0).YScreenToValue(Ypos(9)))
            LabelStr = "I."
            InitClassLabel(9, n2, k1, LabelStr)

            n2 = a * 0.37 + 2
            k1 = 4
            m2 = n2
            ConvXtoPix2(n2, k1, m2)
            n2 = m2
            m2 = k1
            ConvYtoPix2(n2, k1, m2)
            k1 = m2
            Xpos(10) = n2
            Ypos(10) = k1
            PstckXsng(10) = (TChart1.Series(0).XScreenToValue(Xpos(10)))
            PstckYsng(10) = (TChart1.Series(0).YScreenToValue(Ypos(10)))
            LabelStr = "J."
            InitClassLabel(10, n2, k1, LabelStr)
        End If

' Reached on normal completion and after any error alike; an error skips the remaining lines, rows
' and labels and goes straight to restoring the cursor.
Err_Handler:
        Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    Private Sub TernGraph1_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' Runs each time the form becomes active, not only on first display.
        UpdateZOrder()

    End Sub

    Private Sub TernGraph1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub TernGraph1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Dim Message As String
        Dim Title As String
        Message = "Exiting will delete all. Do you want to close the chart and delete all?"
        Title = "Close chart?"
        ' Reply is held as Object, so the DialogResult comparisons below are evaluated late-bound.
        Dim Reply As Object = MessageBox.Show(Message, Title, _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If Reply = Windows.Forms.DialogResult.Yes Then
            e.Cancel = False
        End If

        ' Answering No cancels the close and leaves the chart as it was; any other answer disposes
        ' TChart1 and then the form.
        If Reply = Windows.Forms.DialogResult.No Then
            e.Cancel = True
            Exit Sub
        Else : TChart1.Dispose()
            Me.Dispose()
        End If
    End Sub

End Class
