Partial Class Compraspro
    Inherits System.Windows.Forms.Form

    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
End Class
