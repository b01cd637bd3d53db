''' <summary>
''' Read-only viewer for a text file (Edit > View Text File...).
''' </summary>
Public Class FileViewer1

    Private Sub FileViewer1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' A file is asked for as soon as the window opens.
        If TextBox1.Text = "" Then OpenText()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenText()
    End Sub

    Private Sub OpenText()
        On Error GoTo err_
        If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        TextBox1.Text = System.IO.File.ReadAllText(OpenFileDialog1.FileName)
        TextBox1.SelectionStart = 0
        Me.Text = "View Text File - " & OpenFileDialog1.FileName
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
