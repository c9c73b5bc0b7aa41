' VueltoCambio: the change-refund window. The outflow screen (Egresosmultip) marks its Panel4 with
' "FallaSaldo" when the change could not be paid out of the mobile payment balance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VueltoCambio
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Name = "Panel4"
        '
        'VueltoCambio
        '
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Controls.Add(Me.Panel4)
        Me.Name = "VueltoCambio"
        Me.Text = "Vuelto"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel4 As System.Windows.Forms.Panel
End Class
