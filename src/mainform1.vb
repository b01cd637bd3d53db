''' <summary>
''' Holds the View > Fit to Window option. Only QAPFVolcanicCModal (MDIForm1) refers to it: it
''' clears the option before it places a new sheet. Nothing reads it.
''' </summary>
Public Class mainform1

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
