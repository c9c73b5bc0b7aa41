Partial Class Compraspro
    Inherits System.Windows.Forms.Form

    Friend WithEvents db3 As System.Windows.Forms.DataGridView
End Class
