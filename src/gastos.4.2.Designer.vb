Partial Class gastos
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbdeudadefine As System.Windows.Forms.ComboBox
    Friend WithEvents Label171 As System.Windows.Forms.Label
    Friend WithEvents Label170 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
End Class
