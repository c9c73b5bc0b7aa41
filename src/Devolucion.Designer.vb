<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Devolucion
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtpedido As System.Windows.Forms.TextBox
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents cmbtipo As System.Windows.Forms.ComboBox
    Friend WithEvents btnbuscar As System.Windows.Forms.Button
    Friend WithEvents lbltotal As System.Windows.Forms.Label
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtpedido = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.cmbtipo = New System.Windows.Forms.ComboBox()
        Me.btnbuscar = New System.Windows.Forms.Button()
        Me.lbltotal = New System.Windows.Forms.Label()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Pedido"
        Me.txtpedido.Name = "txtpedido"
        Me.txtpedido.Location = New System.Drawing.Point(400, 8)
        Me.txtpedido.Size = New System.Drawing.Size(380, 23)
        Me.l2.Name = "l2"
        Me.l2.Location = New System.Drawing.Point(10, 38)
        Me.l2.Size = New System.Drawing.Size(380, 23)
        Me.l2.Text = "Tipo"
        Me.cmbtipo.Name = "cmbtipo"
        Me.cmbtipo.Location = New System.Drawing.Point(400, 38)
        Me.cmbtipo.Size = New System.Drawing.Size(380, 23)
        Me.btnbuscar.Name = "btnbuscar"
        Me.btnbuscar.Location = New System.Drawing.Point(10, 68)
        Me.btnbuscar.Size = New System.Drawing.Size(380, 23)
        Me.btnbuscar.Text = "Buscar"
        Me.lbltotal.Name = "lbltotal"
        Me.lbltotal.Location = New System.Drawing.Point(400, 68)
        Me.lbltotal.Size = New System.Drawing.Size(380, 23)
        Me.lbltotal.Text = ""
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 103)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtpedido)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.cmbtipo)
        Me.Controls.Add(Me.btnbuscar)
        Me.Controls.Add(Me.lbltotal)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 418)
        Me.Name = "Devolucion"
        Me.Text = "Devoluciones"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
