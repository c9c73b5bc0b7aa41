<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Departamentos
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblllamada As System.Windows.Forms.Label
    Friend WithEvents cmbtipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblbuscar As System.Windows.Forms.Label
    Friend WithEvents txtbuscar As System.Windows.Forms.TextBox
    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtnombre As System.Windows.Forms.TextBox
    Friend WithEvents btnguardar As System.Windows.Forms.Button
    Friend WithEvents btnelegir As System.Windows.Forms.Button
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblllamada = New System.Windows.Forms.Label()
        Me.cmbtipo = New System.Windows.Forms.ComboBox()
        Me.lblbuscar = New System.Windows.Forms.Label()
        Me.txtbuscar = New System.Windows.Forms.TextBox()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtnombre = New System.Windows.Forms.TextBox()
        Me.btnguardar = New System.Windows.Forms.Button()
        Me.btnelegir = New System.Windows.Forms.Button()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.lblllamada.Name = "lblllamada"
        Me.lblllamada.Location = New System.Drawing.Point(10, 8)
        Me.lblllamada.Size = New System.Drawing.Size(380, 23)
        Me.lblllamada.Text = ""
        Me.cmbtipo.Name = "cmbtipo"
        Me.cmbtipo.Location = New System.Drawing.Point(400, 8)
        Me.cmbtipo.Size = New System.Drawing.Size(380, 23)
        Me.lblbuscar.Name = "lblbuscar"
        Me.lblbuscar.Location = New System.Drawing.Point(10, 38)
        Me.lblbuscar.Size = New System.Drawing.Size(380, 23)
        Me.lblbuscar.Text = "Buscar"
        Me.txtbuscar.Name = "txtbuscar"
        Me.txtbuscar.Location = New System.Drawing.Point(400, 38)
        Me.txtbuscar.Size = New System.Drawing.Size(380, 23)
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 68)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Nuevo nombre"
        Me.txtnombre.Name = "txtnombre"
        Me.txtnombre.Location = New System.Drawing.Point(400, 68)
        Me.txtnombre.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Name = "btnguardar"
        Me.btnguardar.Location = New System.Drawing.Point(10, 98)
        Me.btnguardar.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Text = "Agregar"
        Me.btnelegir.Name = "btnelegir"
        Me.btnelegir.Location = New System.Drawing.Point(400, 98)
        Me.btnelegir.Size = New System.Drawing.Size(380, 23)
        Me.btnelegir.Text = "Elegir"
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 133)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.lblllamada)
        Me.Controls.Add(Me.cmbtipo)
        Me.Controls.Add(Me.lblbuscar)
        Me.Controls.Add(Me.txtbuscar)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtnombre)
        Me.Controls.Add(Me.btnguardar)
        Me.Controls.Add(Me.btnelegir)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 448)
        Me.Name = "Departamentos"
        Me.Text = "Departamentos y Marcas"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
