''' <summary>
''' Licence deactivation (Help > Deactivate...): shows the machine code and the licence code and,
''' on Deactivate, removes the licence code from this copy of the program.
''' </summary>
Public Class Deactivate1

    Private Sub Deactivate1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = MachCode
        TextBox2.Text = LicenseCode1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If MessageBox.Show("Deactivate the licence on this computer?", "Deactivate", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then Exit Sub
        LicenseCode1 = ""
        Registered1 = False
        TextBox2.Text = ""
        MsgBox("The licence has been deactivated on this computer.", MsgBoxStyle.Information, "Deactivate")
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
