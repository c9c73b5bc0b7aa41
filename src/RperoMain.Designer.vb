<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RperoMain
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblempresa As System.Windows.Forms.Label
    Friend WithEvents lblrif As System.Windows.Forms.Label
    Friend WithEvents lblestado As System.Windows.Forms.Label
    Friend WithEvents btnactivar As System.Windows.Forms.Button
    Friend WithEvents btncerrar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblempresa = New System.Windows.Forms.Label()
        Me.lblrif = New System.Windows.Forms.Label()
        Me.lblestado = New System.Windows.Forms.Label()
        Me.btnactivar = New System.Windows.Forms.Button()
        Me.btncerrar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblempresa.Name = "lblempresa"
        Me.lblempresa.Location = New System.Drawing.Point(10, 8)
        Me.lblempresa.Size = New System.Drawing.Size(380, 23)
        Me.lblempresa.Text = ""
        Me.lblrif.Name = "lblrif"
        Me.lblrif.Location = New System.Drawing.Point(400, 8)
        Me.lblrif.Size = New System.Drawing.Size(380, 23)
        Me.lblrif.Text = ""
        Me.lblestado.Name = "lblestado"
        Me.lblestado.Location = New System.Drawing.Point(10, 38)
        Me.lblestado.Size = New System.Drawing.Size(380, 23)
        Me.lblestado.Text = ""
        Me.btnactivar.Name = "btnactivar"
        Me.btnactivar.Location = New System.Drawing.Point(400, 38)
        Me.btnactivar.Size = New System.Drawing.Size(380, 23)
        Me.btnactivar.Text = "Activar"
        Me.btncerrar.Name = "btncerrar"
        Me.btncerrar.Location = New System.Drawing.Point(10, 68)
        Me.btncerrar.Size = New System.Drawing.Size(380, 23)
        Me.btncerrar.Text = "Cerrar"
        Me.Controls.Add(Me.lblempresa)
        Me.Controls.Add(Me.lblrif)
        Me.Controls.Add(Me.lblestado)
        Me.Controls.Add(Me.btnactivar)
        Me.Controls.Add(Me.btncerrar)
        Me.ClientSize = New System.Drawing.Size(790, 120)
        Me.Name = "RperoMain"
        Me.Text = "Activar Programa"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
