''' <summary>
''' Number format: OK sets Prec1, the decimals of the computed sheets (FormatData), and
''' ValueFormat1, the format of the values read off a chart. The main window saves both when it
''' closes.
''' </summary>
Public Class Format1

    Private Sub Format1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Prec1 >= 0 And Prec1 <= 6 Then NumericUpDown1.Value = Prec1
        ComboBox1.Items.Clear()
        ComboBox1.Items.AddRange(New Object() {"0", "0.0", "#,##0.00", "#,##0.000", "#.0E+0"})
        ComboBox1.Text = ValueFormat1
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Prec1 = CInt(NumericUpDown1.Value)
        ValueFormat1 = ComboBox1.Text
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
