''' <summary>
''' Column layout for ternary and diamond plots (Options > Define Columns (Ternary or Diamond),
''' ClassOpt "Define Cols"): OK sets SampleCol, NameCol, SymbolCol, ColorCol and the apex columns
''' XCol (top), YCol (left), ZCol (right) and Z2Col (bottom of a diamond).
''' </summary>
Public Class DefColsTern

    Private Sub DefColsTern_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DefCols.FillColumns(ComboBox1, SampleCol)
        DefCols.FillColumns(ComboBox2, NameCol)
        DefCols.FillColumns(ComboBox3, SymbolCol)
        DefCols.FillColumns(ComboBox4, ColorCol)
        DefCols.FillColumns(ComboBox5, XCol)
        DefCols.FillColumns(ComboBox6, YCol)
        DefCols.FillColumns(ComboBox7, ZCol)
        DefCols.FillColumns(ComboBox8, Z2Col)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SampleCol = ComboBox1.SelectedIndex
        NameCol = ComboBox2.SelectedIndex
        SymbolCol = ComboBox3.SelectedIndex
        ColorCol = ComboBox4.SelectedIndex
        XCol = ComboBox5.SelectedIndex
        YCol = ComboBox6.SelectedIndex
        ZCol = ComboBox7.SelectedIndex
        Z2Col = ComboBox8.SelectedIndex
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
