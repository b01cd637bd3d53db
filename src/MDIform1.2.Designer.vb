Partial Class MDIForm1
    Inherits System.Windows.Forms.Form

End Class
