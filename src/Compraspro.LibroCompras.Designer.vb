Partial Class Compraspro
    Inherits System.Windows.Forms.Form

    Friend WithEvents VerificarEstaCompraEnElLibroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
