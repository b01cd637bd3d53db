''' <summary>
''' Column layout for pie charts (Options > Define Columns (Pie Chart)): OK sets SampleCol,
''' NameCol, ColorCol and the value column XCol, which ReadGridPie reads.
''' </summary>
Public Class DefColsPie

    Private Sub DefColsPie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DefCols.FillColumns(ComboBox1, SampleCol)
        DefCols.FillColumns(ComboBox2, NameCol)
        DefCols.FillColumns(ComboBox3, ColorCol)
        DefCols.FillColumns(ComboBox4, XCol)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SampleCol = ComboBox1.SelectedIndex
        NameCol = ComboBox2.SelectedIndex
        ColorCol = ComboBox3.SelectedIndex
        XCol = ComboBox4.SelectedIndex
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
