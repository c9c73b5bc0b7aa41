<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class proveedor
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblIdProveedor As System.Windows.Forms.Label
    Friend WithEvents lblaccion As System.Windows.Forms.Label
    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtrif As System.Windows.Forms.TextBox
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents txtproveedor As System.Windows.Forms.TextBox
    Friend WithEvents l3 As System.Windows.Forms.Label
    Friend WithEvents txtdir As System.Windows.Forms.TextBox
    Friend WithEvents l4 As System.Windows.Forms.Label
    Friend WithEvents txttel As System.Windows.Forms.TextBox
    Friend WithEvents btnbuscar As System.Windows.Forms.Button
    Friend WithEvents btnguardar As System.Windows.Forms.Button
    Friend WithEvents btnelegir As System.Windows.Forms.Button
    Friend WithEvents lblbuscar As System.Windows.Forms.Label
    Friend WithEvents txtbuscar As System.Windows.Forms.TextBox
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblIdProveedor = New System.Windows.Forms.Label()
        Me.lblaccion = New System.Windows.Forms.Label()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtrif = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.txtproveedor = New System.Windows.Forms.TextBox()
        Me.l3 = New System.Windows.Forms.Label()
        Me.txtdir = New System.Windows.Forms.TextBox()
        Me.l4 = New System.Windows.Forms.Label()
        Me.txttel = New System.Windows.Forms.TextBox()
        Me.btnbuscar = New System.Windows.Forms.Button()
        Me.btnguardar = New System.Windows.Forms.Button()
        Me.btnelegir = New System.Windows.Forms.Button()
        Me.lblbuscar = New System.Windows.Forms.Label()
        Me.txtbuscar = New System.Windows.Forms.TextBox()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.lblIdProveedor.Name = "lblIdProveedor"
        Me.lblIdProveedor.Location = New System.Drawing.Point(10, 8)
        Me.lblIdProveedor.Size = New System.Drawing.Size(380, 23)
        Me.lblIdProveedor.Text = ""
        Me.lblaccion.Name = "lblaccion"
        Me.lblaccion.Location = New System.Drawing.Point(400, 8)
        Me.lblaccion.Size = New System.Drawing.Size(380, 23)
        Me.lblaccion.Text = ""
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 38)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "RIF"
        Me.txtrif.Name = "txtrif"
        Me.txtrif.Location = New System.Drawing.Point(400, 38)
        Me.txtrif.Size = New System.Drawing.Size(380, 23)
        Me.l2.Name = "l2"
        Me.l2.Location = New System.Drawing.Point(10, 68)
        Me.l2.Size = New System.Drawing.Size(380, 23)
        Me.l2.Text = "Nombre"
        Me.txtproveedor.Name = "txtproveedor"
        Me.txtproveedor.Location = New System.Drawing.Point(400, 68)
        Me.txtproveedor.Size = New System.Drawing.Size(380, 23)
        Me.l3.Name = "l3"
        Me.l3.Location = New System.Drawing.Point(10, 98)
        Me.l3.Size = New System.Drawing.Size(380, 23)
        Me.l3.Text = "Dirección"
        Me.txtdir.Name = "txtdir"
        Me.txtdir.Location = New System.Drawing.Point(400, 98)
        Me.txtdir.Size = New System.Drawing.Size(380, 23)
        Me.l4.Name = "l4"
        Me.l4.Location = New System.Drawing.Point(10, 128)
        Me.l4.Size = New System.Drawing.Size(380, 23)
        Me.l4.Text = "Teléfono"
        Me.txttel.Name = "txttel"
        Me.txttel.Location = New System.Drawing.Point(400, 128)
        Me.txttel.Size = New System.Drawing.Size(380, 23)
        Me.btnbuscar.Name = "btnbuscar"
        Me.btnbuscar.Location = New System.Drawing.Point(10, 158)
        Me.btnbuscar.Size = New System.Drawing.Size(380, 23)
        Me.btnbuscar.Text = "Buscar por RIF"
        Me.btnguardar.Name = "btnguardar"
        Me.btnguardar.Location = New System.Drawing.Point(400, 158)
        Me.btnguardar.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Text = "Guardar"
        Me.btnelegir.Name = "btnelegir"
        Me.btnelegir.Location = New System.Drawing.Point(10, 188)
        Me.btnelegir.Size = New System.Drawing.Size(380, 23)
        Me.btnelegir.Text = "Elegir"
        Me.lblbuscar.Name = "lblbuscar"
        Me.lblbuscar.Location = New System.Drawing.Point(400, 188)
        Me.lblbuscar.Size = New System.Drawing.Size(380, 23)
        Me.lblbuscar.Text = "Buscar"
        Me.txtbuscar.Name = "txtbuscar"
        Me.txtbuscar.Location = New System.Drawing.Point(10, 218)
        Me.txtbuscar.Size = New System.Drawing.Size(380, 23)
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 253)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.lblIdProveedor)
        Me.Controls.Add(Me.lblaccion)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtrif)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.txtproveedor)
        Me.Controls.Add(Me.l3)
        Me.Controls.Add(Me.txtdir)
        Me.Controls.Add(Me.l4)
        Me.Controls.Add(Me.txttel)
        Me.Controls.Add(Me.btnbuscar)
        Me.Controls.Add(Me.btnguardar)
        Me.Controls.Add(Me.btnelegir)
        Me.Controls.Add(Me.lblbuscar)
        Me.Controls.Add(Me.txtbuscar)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 568)
        Me.Name = "proveedor"
        Me.Text = "Proveedores"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
