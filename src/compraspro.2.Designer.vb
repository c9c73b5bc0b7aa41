Partial Class compraspro
    Inherits System.Windows.Forms.Form

End Class
