Public Class Mafics

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The three percentages go to the sample being classified (Sample2); nothing here checks
        ' they are numbers or within 0–100.
        VolMafics(Sample2) = Val(TextBox1.Text) : VolAn(Sample2) = Val(TextBox2.Text) : VolOl(Sample2) = Val(TextBox3.Text)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Esc also comes here, because this button is the form's CancelButton.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Ignore All: no more questions for the other samples of this classification.
        IgnoreMafics = True
        Cancel_Button_Click(sender, e)
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub
End Class
