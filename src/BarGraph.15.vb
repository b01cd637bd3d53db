' Menu handlers on the bar graph form that change how the charts look. They set the number of
' major ticks on the value axes, minor tick visibility, axis scrolling, the number format of axis
' labels and the 3D depth. The tick count is passed to and from the SetTicks1 dialog through the
' shared NumTicks1 and CancelSelect values.
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Last chosen number of tick intervals; it seeds the dialog and divides the left axis range
    ''' into the increment.
    ''' </summary>
    Private ᙪᙂ As Integer
    Private ᙫᙂ As Boolean

    Private Sub ToolStripMenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click
        Dim r As Single
        ' Hands the current count to the dialog through NumTicks1, then reads it back after the
        ' modal dialog closes.
        NumTicks1 = ᙪᙂ
        SetTicks1.ShowDialog()
        ' CancelSelect of -1 marks a cancelled dialog. It is reset to 0 so the next opening does
        ' not look cancelled, and the stored count is kept.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ᙪᙂ = NumTicks1
        r = Bar1.Chart.Axes.Left.Maximum - Bar1.Chart.Axes.Left.Minimum
        ' The increment is the range divided by the count: Maximum 100, Minimum 0 and 4 ticks give
        ' 25.
        Bar1.Chart.Axes.Left.Increment = (Bar1.Chart.Axes.Left.Maximum - Bar1.Chart.Axes.Left.Minimum) / ᙪᙂ

        ' The right axis also uses the left axis range, so its ticks line up with the left ones.
        Bar1.Chart.Axes.Right.Increment = (Bar1.Chart.Axes.Left.Maximum - Bar1.Chart.Axes.Left.Minimum) / ᙪᙂ

        TChart1.Refresh()
    End Sub

    Private Sub TrueToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem1.Click
        ' Turns the axis scrolling tool on; the False handler below turns it off.
        AxisScroll1.Active = True
    End Sub

    Private Sub FalseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem1.Click
        AxisScroll1.Active = False
    End Sub

    Private Sub TrueToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem2.Click
        ᙫᙂ = True
        ' Only the left and right axes are switched on here, while the False handler hides minor
        ' ticks on all four axes.
        Bar1.Chart.Axes.Left.MinorTicks.Visible = True

        Bar1.Chart.Axes.Right.MinorTicks.Visible = True

        TChart1.Refresh()
    End Sub

    Private Sub FalseToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem2.Click
        ᙫᙂ = False
        Bar1.Chart.Axes.Left.MinorTicks.Visible = False
        Bar1.Chart.Axes.Bottom.MinorTicks.Visible = False

        Bar1.Chart.Axes.Right.MinorTicks.Visible = False
        Bar1.Chart.Axes.Top.MinorTicks.Visible = False

        TChart1.Refresh()

    End Sub

    Private Sub ToolStripMenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem27.Click
        ' This format groups thousands and keeps three decimals, so 1234.5 shows as 1,234.500. The
        ' choice is stored in ValueFormat1 and applied to all four axes of each of the three
        ' series' charts, with no refresh here.
        ValueFormat1 = "#,##0.000"
        Bar1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Bar1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Bar1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"
        Bar2.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Bar2.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Bar2.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"
        Bar3.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Bar3.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Bar3.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"
    End Sub

    Private Sub ToolStripMenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem30.Click
        ' Sets the 3D depth percentage to the same value on all three series' charts; the sibling
        ' handlers use 25, 50, 75 and 0.
        Bar1.Chart.Aspect.Chart3DPercent = 10
        Bar2.Chart.Aspect.Chart3DPercent = 10
        Bar3.Chart.Aspect.Chart3DPercent = 10
    End Sub

    Private Sub ToolStripMenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem31.Click
        Bar1.Chart.Aspect.Chart3DPercent = 25
        Bar2.Chart.Aspect.Chart3DPercent = 25
        Bar3.Chart.Aspect.Chart3DPercent = 25
    End Sub

    Private Sub ToolStripMenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem32.Click
        Bar1.Chart.Aspect.Chart3DPercent = 50
        Bar2.Chart.Aspect.Chart3DPercent = 50
        Bar3.Chart.Aspect.Chart3DPercent = 50
    End Sub

    Private Sub ToolStripMenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem33.Click
        Bar1.Chart.Aspect.Chart3DPercent = 75
        Bar2.Chart.Aspect.Chart3DPercent = 75
        Bar3.Chart.Aspect.Chart3DPercent = 75
    End Sub

    Private Sub ToolStripMenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem28.Click
        Bar1.Chart.Aspect.Chart3DPercent = 0
        Bar2.Chart.Aspect.Chart3DPercent = 0
        Bar3.Chart.Aspect.Chart3DPercent = 0
    End Sub
End Class
