<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Password
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtusuario As System.Windows.Forms.TextBox
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents txtclave As System.Windows.Forms.TextBox
    Friend WithEvents btnaceptar As System.Windows.Forms.Button
    Friend WithEvents btncancelar As System.Windows.Forms.Button
    Friend WithEvents lblpasw As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtusuario = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.txtclave = New System.Windows.Forms.TextBox()
        Me.btnaceptar = New System.Windows.Forms.Button()
        Me.btncancelar = New System.Windows.Forms.Button()
        Me.lblpasw = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Usuario"
        Me.txtusuario.Name = "txtusuario"
        Me.txtusuario.Location = New System.Drawing.Point(400, 8)
        Me.txtusuario.Size = New System.Drawing.Size(380, 23)
        Me.l2.Name = "l2"
        Me.l2.Location = New System.Drawing.Point(10, 38)
        Me.l2.Size = New System.Drawing.Size(380, 23)
        Me.l2.Text = "Clave"
        Me.txtclave.Name = "txtclave"
        Me.txtclave.Location = New System.Drawing.Point(400, 38)
        Me.txtclave.Size = New System.Drawing.Size(380, 23)
        Me.btnaceptar.Name = "btnaceptar"
        Me.btnaceptar.Location = New System.Drawing.Point(10, 68)
        Me.btnaceptar.Size = New System.Drawing.Size(380, 23)
        Me.btnaceptar.Text = "Aceptar"
        Me.btncancelar.Name = "btncancelar"
        Me.btncancelar.Location = New System.Drawing.Point(400, 68)
        Me.btncancelar.Size = New System.Drawing.Size(380, 23)
        Me.btncancelar.Text = "Cancelar"
        Me.lblpasw.Name = "lblpasw"
        Me.lblpasw.Location = New System.Drawing.Point(10, 98)
        Me.lblpasw.Size = New System.Drawing.Size(380, 23)
        Me.lblpasw.Text = "Ingrese usuario y clave"
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtusuario)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.txtclave)
        Me.Controls.Add(Me.btnaceptar)
        Me.Controls.Add(Me.btncancelar)
        Me.Controls.Add(Me.lblpasw)
        Me.ClientSize = New System.Drawing.Size(790, 143)
        Me.Name = "Password"
        Me.Text = "Clave de Usuario"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
