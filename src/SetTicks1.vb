''' <summary>
''' Number of ticks on the axes of a graph window. The caller puts the current number in
''' NumTicks1; OK returns the new one in NumTicks1, Cancel sets CancelSelect = -1.
''' </summary>
Public Class SetTicks1

    Private Sub SetTicks1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' A modal dialog is only hidden when it closes, so the values are read again each time it
        ' is shown.
        If Not Visible Then Exit Sub
        If NumTicks1 >= NumericUpDown1.Minimum And NumTicks1 <= NumericUpDown1.Maximum Then NumericUpDown1.Value = NumTicks1
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        NumTicks1 = CInt(NumericUpDown1.Value)
        CancelSelect = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        CancelSelect = -1
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
