Partial Class Compraspro
    Inherits System.Windows.Forms.Form

    Friend WithEvents LinkLabel9 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel10 As System.Windows.Forms.LinkLabel
End Class
