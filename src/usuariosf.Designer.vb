<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class usuariosf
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
    Friend WithEvents l3 As System.Windows.Forms.Label
    Friend WithEvents cmbnivel As System.Windows.Forms.ComboBox
    Friend WithEvents l4 As System.Windows.Forms.Label
    Friend WithEvents txtpermisos As System.Windows.Forms.TextBox
    Friend WithEvents btnguardar As System.Windows.Forms.Button
    Friend WithEvents btneliminar As System.Windows.Forms.Button
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtusuario = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.txtclave = New System.Windows.Forms.TextBox()
        Me.l3 = New System.Windows.Forms.Label()
        Me.cmbnivel = New System.Windows.Forms.ComboBox()
        Me.l4 = New System.Windows.Forms.Label()
        Me.txtpermisos = New System.Windows.Forms.TextBox()
        Me.btnguardar = New System.Windows.Forms.Button()
        Me.btneliminar = New System.Windows.Forms.Button()
        Me.db1 = New System.Windows.Forms.DataGridView()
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
        Me.l3.Name = "l3"
        Me.l3.Location = New System.Drawing.Point(10, 68)
        Me.l3.Size = New System.Drawing.Size(380, 23)
        Me.l3.Text = "Nivel"
        Me.cmbnivel.Name = "cmbnivel"
        Me.cmbnivel.Location = New System.Drawing.Point(400, 68)
        Me.cmbnivel.Size = New System.Drawing.Size(380, 23)
        Me.l4.Name = "l4"
        Me.l4.Location = New System.Drawing.Point(10, 98)
        Me.l4.Size = New System.Drawing.Size(380, 23)
        Me.l4.Text = "Permisos"
        Me.txtpermisos.Name = "txtpermisos"
        Me.txtpermisos.Location = New System.Drawing.Point(400, 98)
        Me.txtpermisos.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Name = "btnguardar"
        Me.btnguardar.Location = New System.Drawing.Point(10, 128)
        Me.btnguardar.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Text = "Guardar"
        Me.btneliminar.Name = "btneliminar"
        Me.btneliminar.Location = New System.Drawing.Point(400, 128)
        Me.btneliminar.Size = New System.Drawing.Size(380, 23)
        Me.btneliminar.Text = "Eliminar"
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 163)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtusuario)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.txtclave)
        Me.Controls.Add(Me.l3)
        Me.Controls.Add(Me.cmbnivel)
        Me.Controls.Add(Me.l4)
        Me.Controls.Add(Me.txtpermisos)
        Me.Controls.Add(Me.btnguardar)
        Me.Controls.Add(Me.btneliminar)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 478)
        Me.Name = "usuariosf"
        Me.Text = "Usuarios"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
