<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class about
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblproducto As System.Windows.Forms.Label
    Friend WithEvents lblversion As System.Windows.Forms.Label
    Friend WithEvents lblempresa As System.Windows.Forms.Label
    Friend WithEvents lblrif As System.Windows.Forms.Label
    Friend WithEvents lbllicencia As System.Windows.Forms.Label
    Friend WithEvents btncerrar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblproducto = New System.Windows.Forms.Label()
        Me.lblversion = New System.Windows.Forms.Label()
        Me.lblempresa = New System.Windows.Forms.Label()
        Me.lblrif = New System.Windows.Forms.Label()
        Me.lbllicencia = New System.Windows.Forms.Label()
        Me.btncerrar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblproducto.Name = "lblproducto"
        Me.lblproducto.Location = New System.Drawing.Point(10, 8)
        Me.lblproducto.Size = New System.Drawing.Size(380, 23)
        Me.lblproducto.Text = ""
        Me.lblversion.Name = "lblversion"
        Me.lblversion.Location = New System.Drawing.Point(400, 8)
        Me.lblversion.Size = New System.Drawing.Size(380, 23)
        Me.lblversion.Text = ""
        Me.lblempresa.Name = "lblempresa"
        Me.lblempresa.Location = New System.Drawing.Point(10, 38)
        Me.lblempresa.Size = New System.Drawing.Size(380, 23)
        Me.lblempresa.Text = ""
        Me.lblrif.Name = "lblrif"
        Me.lblrif.Location = New System.Drawing.Point(400, 38)
        Me.lblrif.Size = New System.Drawing.Size(380, 23)
        Me.lblrif.Text = ""
        Me.lbllicencia.Name = "lbllicencia"
        Me.lbllicencia.Location = New System.Drawing.Point(10, 68)
        Me.lbllicencia.Size = New System.Drawing.Size(380, 23)
        Me.lbllicencia.Text = ""
        Me.btncerrar.Name = "btncerrar"
        Me.btncerrar.Location = New System.Drawing.Point(400, 68)
        Me.btncerrar.Size = New System.Drawing.Size(380, 23)
        Me.btncerrar.Text = "Cerrar"
        Me.Controls.Add(Me.lblproducto)
        Me.Controls.Add(Me.lblversion)
        Me.Controls.Add(Me.lblempresa)
        Me.Controls.Add(Me.lblrif)
        Me.Controls.Add(Me.lbllicencia)
        Me.Controls.Add(Me.btncerrar)
        Me.ClientSize = New System.Drawing.Size(790, 120)
        Me.Name = "about"
        Me.Text = "Acerca de"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
