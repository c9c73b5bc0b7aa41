Partial Class gastos
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblformula As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblpagado As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
