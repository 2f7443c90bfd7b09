Partial Class Tools_Edit
    Inherits System.Windows.Forms.Form

End Class
