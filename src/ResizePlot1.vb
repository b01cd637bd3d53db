''' <summary>
''' Chart size. The caller puts the present size (cm) in Xplotsize and Yplotsize; OK returns the
''' new size there and Autosizemap1 (size the chart to the window), Cancel sets Cancel1 = -1.
''' </summary>
Public Class ResizePlot1

    Private Sub ResizePlot1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' A modal dialog is only hidden when it closes, so the values are read again each time it
        ' is shown.
        If Not Visible Then Exit Sub
        TextBox1.Text = Format(Xplotsize, "0.0")
        TextBox2.Text = Format(Yplotsize, "0.0")
        CheckBox1.Checked = Autosizemap1
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Val(TextBox1.Text) <= 0 Or Val(TextBox2.Text) <= 0 Then
            MsgBox("Enter a width and a height above 0", MsgBoxStyle.Exclamation, "Chart Size")
            Exit Sub
        End If
        Xplotsize = Val(TextBox1.Text)
        Yplotsize = Val(TextBox2.Text)
        Autosizemap1 = CheckBox1.Checked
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
