''' <summary>
''' Import of a delimited text file (File > Import Text File...): OK sets Filename1, Delimiter1,
''' Skip1 and Filter1 and opens the file in a new sheet (OpenTextFile).
''' </summary>
Public Class Import1

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.FileName = TextBox1.Text
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then TextBox1.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Trim(TextBox1.Text) = "" Then
            MsgBox("Select a file", MsgBoxStyle.Exclamation, "Import")
            Exit Sub
        End If
        If RadioButton5.Checked And TextBox2.Text = "" Then
            MsgBox("Enter the delimiter", MsgBoxStyle.Exclamation, "Import")
            Exit Sub
        End If
        Filename1 = Trim(TextBox1.Text)
        If RadioButton1.Checked Then Delimiter1 = vbTab
        If RadioButton2.Checked Then Delimiter1 = ","
        If RadioButton3.Checked Then Delimiter1 = ";"
        If RadioButton4.Checked Then Delimiter1 = " "
        If RadioButton5.Checked Then Delimiter1 = TextBox2.Text
        Skip1 = CShort(NumericUpDown1.Value)
        Filter1 = 2
        OpenTextFile(Filename1, Delimiter1, Skip1, Filter1)
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
