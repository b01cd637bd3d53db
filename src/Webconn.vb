''' <summary>
''' Help > Update...: shows the version in use and opens the home page, where new versions are
''' published.
''' </summary>
Public Class Webconn

    Private Sub Webconn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = My.Application.Info.ProductName & " version " & My.Application.Info.Version.ToString
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error GoTo err_
        Dim proc As New Process()
        ' The shell opens the address in the default browser.
        proc.StartInfo.UseShellExecute = True
        proc.StartInfo.FileName = LinkLabel1.Text
        proc.Start()
        Exit Sub
err_:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
