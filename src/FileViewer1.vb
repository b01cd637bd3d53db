''' <summary>
''' Read-only viewer for a text file (Edit > View Text File...): Browse... picks the file, View
''' shows the file named in the box.
''' </summary>
Public Class FileViewer1

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.FileName = TextBox2.Text
        If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        TextBox2.Text = OpenFileDialog1.FileName
        OpenText()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        OpenText()
    End Sub

    Private Sub OpenText()
        On Error GoTo err_
        Cursor.Current = Cursors.WaitCursor
        TextBox1.Text = System.IO.File.ReadAllText(Trim(TextBox2.Text))
        TextBox1.SelectionStart = 0
        Me.Text = "View Text File - " & Trim(TextBox2.Text)
        Cursor.Current = Cursors.Default
        Exit Sub
err_:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Open Error")
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
