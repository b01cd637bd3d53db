''' <summary>
''' Sort of the active sheet: OK sets SortCol and sorts the rows on it (GenSort1, into a new
''' sheet).
''' </summary>
Public Class Sort1

    Private Sub Sort1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DefCols.FillColumns(ComboBox1, SortCol)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If ComboBox1.SelectedIndex < 1 Then
            MsgBox("Select a column", MsgBoxStyle.Exclamation, "Sort")
            Exit Sub
        End If
        SortCol = ComboBox1.SelectedIndex
        GenSort1()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
