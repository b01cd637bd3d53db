''' <summary>
''' Shows why the evaluation has ended. GetLIcenseInfo puts the message, with the machine code, in
''' TextBox1 before showing this dialog, and ends the program after it closes.
''' </summary>
Public Class Expired1

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
