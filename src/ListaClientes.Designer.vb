<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ListaClientes
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblbuscar As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents chkopcion As System.Windows.Forms.CheckBox
    Friend WithEvents btnadd As System.Windows.Forms.Button
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblbuscar = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.chkopcion = New System.Windows.Forms.CheckBox()
        Me.btnadd = New System.Windows.Forms.Button()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.lblbuscar.Name = "lblbuscar"
        Me.lblbuscar.Location = New System.Drawing.Point(10, 8)
        Me.lblbuscar.Size = New System.Drawing.Size(380, 23)
        Me.lblbuscar.Text = "Buscar"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Location = New System.Drawing.Point(400, 8)
        Me.TextBox1.Size = New System.Drawing.Size(380, 23)
        Me.chkopcion.Name = "chkopcion"
        Me.chkopcion.Location = New System.Drawing.Point(10, 38)
        Me.chkopcion.Size = New System.Drawing.Size(380, 23)
        Me.chkopcion.Text = ""
        Me.btnadd.Name = "btnadd"
        Me.btnadd.Location = New System.Drawing.Point(400, 38)
        Me.btnadd.Size = New System.Drawing.Size(380, 23)
        Me.btnadd.Text = "Elegir"
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 73)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.lblbuscar)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.chkopcion)
        Me.Controls.Add(Me.btnadd)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 388)
        Me.Name = "ListaClientes"
        Me.Text = "Listado de Clientes"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
