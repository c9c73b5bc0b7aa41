<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AjustesAll
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblbuscar As System.Windows.Forms.Label
    Friend WithEvents txtbuscar As System.Windows.Forms.TextBox
    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtcantidad As System.Windows.Forms.TextBox
    Friend WithEvents btnajustar As System.Windows.Forms.Button
    Friend WithEvents lblcodigo As System.Windows.Forms.Label
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblbuscar = New System.Windows.Forms.Label()
        Me.txtbuscar = New System.Windows.Forms.TextBox()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtcantidad = New System.Windows.Forms.TextBox()
        Me.btnajustar = New System.Windows.Forms.Button()
        Me.lblcodigo = New System.Windows.Forms.Label()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.lblbuscar.Name = "lblbuscar"
        Me.lblbuscar.Location = New System.Drawing.Point(10, 8)
        Me.lblbuscar.Size = New System.Drawing.Size(380, 23)
        Me.lblbuscar.Text = "Buscar"
        Me.txtbuscar.Name = "txtbuscar"
        Me.txtbuscar.Location = New System.Drawing.Point(400, 8)
        Me.txtbuscar.Size = New System.Drawing.Size(380, 23)
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 38)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Nueva existencia"
        Me.txtcantidad.Name = "txtcantidad"
        Me.txtcantidad.Location = New System.Drawing.Point(400, 38)
        Me.txtcantidad.Size = New System.Drawing.Size(380, 23)
        Me.btnajustar.Name = "btnajustar"
        Me.btnajustar.Location = New System.Drawing.Point(10, 68)
        Me.btnajustar.Size = New System.Drawing.Size(380, 23)
        Me.btnajustar.Text = "Ajustar"
        Me.lblcodigo.Name = "lblcodigo"
        Me.lblcodigo.Location = New System.Drawing.Point(400, 68)
        Me.lblcodigo.Size = New System.Drawing.Size(380, 23)
        Me.lblcodigo.Text = ""
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 103)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.lblbuscar)
        Me.Controls.Add(Me.txtbuscar)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtcantidad)
        Me.Controls.Add(Me.btnajustar)
        Me.Controls.Add(Me.lblcodigo)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 418)
        Me.Name = "AjustesAll"
        Me.Text = "Ajustar Productos"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
