<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Clientes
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
    Friend WithEvents txtdir As System.Windows.Forms.TextBox
    Friend WithEvents l4 As System.Windows.Forms.Label
    Friend WithEvents txttel As System.Windows.Forms.TextBox
    Friend WithEvents l5 As System.Windows.Forms.Label
    Friend WithEvents txtcorreo As System.Windows.Forms.TextBox
    Friend WithEvents btnbuscar As System.Windows.Forms.Button
    Friend WithEvents btnguardar As System.Windows.Forms.Button
    Friend WithEvents lblbuscar As System.Windows.Forms.Label
    Friend WithEvents txtbuscar As System.Windows.Forms.TextBox
    Friend WithEvents lblidcliente As System.Windows.Forms.Label
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtrif = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.txtnombre = New System.Windows.Forms.TextBox()
        Me.l3 = New System.Windows.Forms.Label()
        Me.txtdir = New System.Windows.Forms.TextBox()
        Me.l4 = New System.Windows.Forms.Label()
        Me.txttel = New System.Windows.Forms.TextBox()
        Me.l5 = New System.Windows.Forms.Label()
        Me.txtcorreo = New System.Windows.Forms.TextBox()
        Me.btnbuscar = New System.Windows.Forms.Button()
        Me.btnguardar = New System.Windows.Forms.Button()
        Me.lblbuscar = New System.Windows.Forms.Label()
        Me.txtbuscar = New System.Windows.Forms.TextBox()
        Me.lblidcliente = New System.Windows.Forms.Label()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "RIF"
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
        Me.l3.Text = "Dirección"
        Me.txtdir.Name = "txtdir"
        Me.txtdir.Location = New System.Drawing.Point(400, 68)
        Me.txtdir.Size = New System.Drawing.Size(380, 23)
        Me.l4.Name = "l4"
        Me.l4.Location = New System.Drawing.Point(10, 98)
        Me.l4.Size = New System.Drawing.Size(380, 23)
        Me.l4.Text = "Teléfono"
        Me.txttel.Name = "txttel"
        Me.txttel.Location = New System.Drawing.Point(400, 98)
        Me.txttel.Size = New System.Drawing.Size(380, 23)
        Me.l5.Name = "l5"
        Me.l5.Location = New System.Drawing.Point(10, 128)
        Me.l5.Size = New System.Drawing.Size(380, 23)
        Me.l5.Text = "Correo"
        Me.txtcorreo.Name = "txtcorreo"
        Me.txtcorreo.Location = New System.Drawing.Point(400, 128)
        Me.txtcorreo.Size = New System.Drawing.Size(380, 23)
        Me.btnbuscar.Name = "btnbuscar"
        Me.btnbuscar.Location = New System.Drawing.Point(10, 158)
        Me.btnbuscar.Size = New System.Drawing.Size(380, 23)
        Me.btnbuscar.Text = "Buscar por RIF"
        Me.btnguardar.Name = "btnguardar"
        Me.btnguardar.Location = New System.Drawing.Point(400, 158)
        Me.btnguardar.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Text = "Guardar"
        Me.lblbuscar.Name = "lblbuscar"
        Me.lblbuscar.Location = New System.Drawing.Point(10, 188)
        Me.lblbuscar.Size = New System.Drawing.Size(380, 23)
        Me.lblbuscar.Text = "Buscar"
        Me.txtbuscar.Name = "txtbuscar"
        Me.txtbuscar.Location = New System.Drawing.Point(400, 188)
        Me.txtbuscar.Size = New System.Drawing.Size(380, 23)
        Me.lblidcliente.Name = "lblidcliente"
        Me.lblidcliente.Location = New System.Drawing.Point(10, 218)
        Me.lblidcliente.Size = New System.Drawing.Size(380, 23)
        Me.lblidcliente.Text = ""
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 253)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtrif)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.txtnombre)
        Me.Controls.Add(Me.l3)
        Me.Controls.Add(Me.txtdir)
        Me.Controls.Add(Me.l4)
        Me.Controls.Add(Me.txttel)
        Me.Controls.Add(Me.l5)
        Me.Controls.Add(Me.txtcorreo)
        Me.Controls.Add(Me.btnbuscar)
        Me.Controls.Add(Me.btnguardar)
        Me.Controls.Add(Me.lblbuscar)
        Me.Controls.Add(Me.txtbuscar)
        Me.Controls.Add(Me.lblidcliente)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 568)
        Me.Name = "Clientes"
        Me.Text = "Ficha de Clientes"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
