Partial Class Main
    Inherits System.Windows.Forms.Form

    Public WithEvents lblconfiguration As System.Windows.Forms.Label
    Public WithEvents LBLSUC As System.Windows.Forms.Label
    Public WithEvents lblhora As System.Windows.Forms.Label
    Public WithEvents Lblfecat As System.Windows.Forms.Label
    Public WithEvents _captions_2 As System.Windows.Forms.Label
    Public WithEvents LblFecaja As System.Windows.Forms.Label
    Public WithEvents Lblestado As System.Windows.Forms.Label
    Public WithEvents _captions_1 As System.Windows.Forms.Label
    Public WithEvents lblcaptions As System.Windows.Forms.Label
    Public WithEvents mnuinfo As System.Windows.Forms.ToolStripMenuItem
End Class
