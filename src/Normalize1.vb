''' <summary>
''' Column to normalize (Edit > Normalize): OK sets NormalizeCol, Cancel sets Cancel1 = -1. The
''' list shows the active sheet's headings.
''' </summary>
Public Class Normalize1

    Private Sub Normalize1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' A modal dialog is only hidden when it closes, so the headings are re-read each time it
        ' is shown.
        If Visible Then DefCols.FillColumns(ComboBox1, NormalizeCol)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If ComboBox1.SelectedIndex < 1 Then
            MsgBox("Select a column", MsgBoxStyle.Exclamation, "Normalize")
            Exit Sub
        End If
        NormalizeCol = ComboBox1.SelectedIndex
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
