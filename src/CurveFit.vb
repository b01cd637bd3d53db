''' <summary>
''' Least-squares curve fit: OK sets the polynomial degree MDEG (1 to 4), Cancel sets
''' Cancel1 = -1.
''' </summary>
Public Class CurveFit

    Private Sub CurveFit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' A modal dialog is only hidden when it closes, so the values are read again each time it
        ' is shown.
        If Not Visible Then Exit Sub
        If MDEG >= NumericUpDown1.Minimum And MDEG <= NumericUpDown1.Maximum Then NumericUpDown1.Value = MDEG
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        MDEG = CInt(NumericUpDown1.Value)
        Cancel1 = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Cancel1 = -1
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
