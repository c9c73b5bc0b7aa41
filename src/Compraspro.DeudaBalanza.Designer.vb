Partial Class Compraspro
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label205 As System.Windows.Forms.Label
    Friend WithEvents cmbdeudadefine As System.Windows.Forms.ComboBox
    Friend WithEvents mnuincluirpeso As System.Windows.Forms.ToolStripMenuItem
End Class
