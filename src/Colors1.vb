''' <summary>
''' The 14 plot colours (colour numbers 1 to 14 of the Color column). OK sets ColSet1(1 to 14)
''' (OLE colours); the main window saves them under Colors when it closes.
''' </summary>
Public Class Colors1

    Private Function Swatch(ByVal Index As Integer) As Panel
        Return CType(Me.Controls("Panel" & Index), Panel)
    End Function

    Private Sub Colors1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        For i = 1 To 14
            Swatch(i).BackColor = ColorTranslator.FromOle(CInt(ColSet1(i)))
            AddHandler Swatch(i).Click, AddressOf Swatch_Click
        Next i
    End Sub

    Private Sub Swatch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Box As Panel = CType(sender, Panel)
        ColorDialog1.Color = Box.BackColor
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Box.BackColor = ColorDialog1.Color
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Integer
        For i = 1 To 14
            ColSet1(i) = ColorTranslator.ToOle(Swatch(i).BackColor)
        Next i
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
