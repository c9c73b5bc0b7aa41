' ConfMediosPagos: the picked bank account's id.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfMediosPagos
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblidbanco As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblidbanco = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.lblidbanco.Location = New System.Drawing.Point(12, 12)
        Me.lblidbanco.Name = "lblidbanco"
        Me.lblidbanco.Size = New System.Drawing.Size(100, 23)
        Me.lblidbanco.Text = "0"
        Me.ClientSize = New System.Drawing.Size(300, 60)
        Me.Controls.Add(Me.lblidbanco)
        Me.Name = "ConfMediosPagos"
        Me.Text = "Medios de Pago"
        Me.ResumeLayout(False)
    End Sub
End Class
