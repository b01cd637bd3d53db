' Refreshes the form's z-order position each time the form is activated.
Partial Class QAPFGraph1
    Inherits System.Windows.Forms.Form

    Private Sub QAPFGraph1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.UpdateZOrder()
    End Sub
End Class
