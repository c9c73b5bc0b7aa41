Partial Class Main
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuprovee As ToolStripMenuItem
End Class
