Partial Class CompositesDialogBox
    Inherits System.Windows.Forms.Form

End Class
