Partial Class gastos
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbli4 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents txtbase4 As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents lblpcosto4 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents btnpagos As ToolStripButton
    Friend WithEvents lblpgonc As ToolStripLabel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label70 As Label
    Friend WithEvents PanelX As Panel
End Class
