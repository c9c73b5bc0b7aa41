Partial Class Compraspro
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents btnpagos As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblpgonc As System.Windows.Forms.ToolStripLabel
End Class
