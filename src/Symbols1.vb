''' <summary>
''' The plot symbols (symbol numbers 1 to 14 of the Symbol column, drawn as characters 33 to 46 of
''' the Minsymbol font, in the colours 1 to 14). OK sets the symbol size SymbSize1 and SymbolSolid.
''' </summary>
Public Class Symbols1

    Private Sub Symbols1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim Glyph As Label
        For i = 1 To 14
            Glyph = CType(Me.Controls("Symbol" & i), Label)
            Glyph.Text = Chr(32 + i)
            Glyph.ForeColor = ColorTranslator.FromOle(CInt(ColSet1(i)))
        Next i
        If SymbSize1 >= NumericUpDown1.Minimum And SymbSize1 <= NumericUpDown1.Maximum Then NumericUpDown1.Value = CDec(SymbSize1)
        CheckBox1.Checked = SymbolSolid
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SymbSize1 = NumericUpDown1.Value
        SymbolSolid = CheckBox1.Checked
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
