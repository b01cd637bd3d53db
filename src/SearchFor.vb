''' <summary>
''' Search and replace in the active sheet, from the active cell on: Find Next (GenSearch1),
''' Replace (ReplaceT) and Replace All (ReplaceAllT) work with Search1 and Replace1. Close sets
''' CancelSearch.
''' </summary>
Public Class SearchFor

    Private Sub SearchFor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Search1
        TextBox2.Text = Replace1
        CancelSearch = False
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Search1 = TextBox1.Text
        GenSearch1(1)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Search1 = TextBox1.Text
        Replace1 = TextBox2.Text
        ReplaceT()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Search1 = TextBox1.Text
        Replace1 = TextBox2.Text
        ReplaceAllT()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        CancelSearch = True
        Me.Close()
    End Sub

End Class
