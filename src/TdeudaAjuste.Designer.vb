' TdeudaAjuste: the amount dialog (amount, limit and the accept and cancel buttons).
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TdeudaAjuste
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblmonto As System.Windows.Forms.Label
    Friend WithEvents txtmonto As System.Windows.Forms.TextBox
    Friend WithEvents lbllimite As System.Windows.Forms.Label
    Friend WithEvents btnaceptar As System.Windows.Forms.Button
    Friend WithEvents btncancelar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblmonto = New System.Windows.Forms.Label()
        Me.txtmonto = New System.Windows.Forms.TextBox()
        Me.lbllimite = New System.Windows.Forms.Label()
        Me.btnaceptar = New System.Windows.Forms.Button()
        Me.btncancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblmonto.Location = New System.Drawing.Point(12, 12)
        Me.lblmonto.Name = "lblmonto"
        Me.lblmonto.Size = New System.Drawing.Size(160, 23)
        Me.txtmonto.Location = New System.Drawing.Point(180, 12)
        Me.txtmonto.Name = "txtmonto"
        Me.txtmonto.Size = New System.Drawing.Size(150, 20)
        Me.lbllimite.Location = New System.Drawing.Point(12, 42)
        Me.lbllimite.Name = "lbllimite"
        Me.lbllimite.Size = New System.Drawing.Size(318, 23)
        Me.btnaceptar.Location = New System.Drawing.Point(160, 75)
        Me.btnaceptar.Name = "btnaceptar"
        Me.btnaceptar.Size = New System.Drawing.Size(80, 24)
        Me.btnaceptar.Text = "Aceptar"
        Me.btncancelar.Location = New System.Drawing.Point(250, 75)
        Me.btncancelar.Name = "btncancelar"
        Me.btncancelar.Size = New System.Drawing.Size(80, 24)
        Me.btncancelar.Text = "Cancelar"
        Me.AcceptButton = Me.btnaceptar
        Me.ClientSize = New System.Drawing.Size(344, 110)
        Me.Controls.Add(Me.lblmonto)
        Me.Controls.Add(Me.txtmonto)
        Me.Controls.Add(Me.lbllimite)
        Me.Controls.Add(Me.btnaceptar)
        Me.Controls.Add(Me.btncancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TdeudaAjuste"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
