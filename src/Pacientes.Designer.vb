<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Pacientes
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtrif As System.Windows.Forms.TextBox
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents txtnombre As System.Windows.Forms.TextBox
    Friend WithEvents l3 As System.Windows.Forms.Label
    Friend WithEvents txthistoria As System.Windows.Forms.TextBox
    Friend WithEvents btnguardar As System.Windows.Forms.Button
    Friend WithEvents lblbuscar As System.Windows.Forms.Label
    Friend WithEvents txtbuscar As System.Windows.Forms.TextBox
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtrif = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.txtnombre = New System.Windows.Forms.TextBox()
        Me.l3 = New System.Windows.Forms.Label()
        Me.txthistoria = New System.Windows.Forms.TextBox()
        Me.btnguardar = New System.Windows.Forms.Button()
        Me.lblbuscar = New System.Windows.Forms.Label()
        Me.txtbuscar = New System.Windows.Forms.TextBox()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Cédula / RIF"
        Me.txtrif.Name = "txtrif"
        Me.txtrif.Location = New System.Drawing.Point(400, 8)
        Me.txtrif.Size = New System.Drawing.Size(380, 23)
        Me.l2.Name = "l2"
        Me.l2.Location = New System.Drawing.Point(10, 38)
        Me.l2.Size = New System.Drawing.Size(380, 23)
        Me.l2.Text = "Nombre"
        Me.txtnombre.Name = "txtnombre"
        Me.txtnombre.Location = New System.Drawing.Point(400, 38)
        Me.txtnombre.Size = New System.Drawing.Size(380, 23)
        Me.l3.Name = "l3"
        Me.l3.Location = New System.Drawing.Point(10, 68)
        Me.l3.Size = New System.Drawing.Size(380, 23)
        Me.l3.Text = "Historia Nro."
        Me.txthistoria.Name = "txthistoria"
        Me.txthistoria.Location = New System.Drawing.Point(400, 68)
        Me.txthistoria.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Name = "btnguardar"
        Me.btnguardar.Location = New System.Drawing.Point(400, 98)
        Me.btnguardar.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Text = "Guardar"
        Me.lblbuscar.Name = "lblbuscar"
        Me.lblbuscar.Location = New System.Drawing.Point(10, 128)
        Me.lblbuscar.Size = New System.Drawing.Size(380, 23)
        Me.lblbuscar.Text = "Buscar"
        Me.txtbuscar.Name = "txtbuscar"
        Me.txtbuscar.Location = New System.Drawing.Point(400, 128)
        Me.txtbuscar.Size = New System.Drawing.Size(380, 23)
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 163)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtrif)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.txtnombre)
        Me.Controls.Add(Me.l3)
        Me.Controls.Add(Me.txthistoria)
        Me.Controls.Add(Me.btnguardar)
        Me.Controls.Add(Me.lblbuscar)
        Me.Controls.Add(Me.txtbuscar)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 478)
        Me.Name = "Pacientes"
        Me.Text = "Datos de Pacientes"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
