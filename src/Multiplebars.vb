''' <summary>
''' Column layout for bar charts (Options > Define Columns (Bar Chart)): OK sets the bar columns
''' XColBar, YColBar and ZColBar, which ReadGridbar reads, and MultiBar1 (three bars per sample).
''' </summary>
Public Class Multiplebars

    Private Sub Multiplebars_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DefCols.FillColumns(ComboBox1, XColBar)
        DefCols.FillColumns(ComboBox2, YColBar)
        DefCols.FillColumns(ComboBox3, ZColBar)
        CheckBox1.Checked = MultiBar1
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        XColBar = ComboBox1.SelectedIndex
        YColBar = ComboBox2.SelectedIndex
        ZColBar = ComboBox3.SelectedIndex
        MultiBar1 = CheckBox1.Checked
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
