Partial Class Compraspro
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label149 As System.Windows.Forms.Label
End Class
