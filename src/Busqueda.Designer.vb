<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Busqueda
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TlAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblbuscar As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnadd As System.Windows.Forms.Button
    Friend WithEvents lblllamada As System.Windows.Forms.Label
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TlAdd = New System.Windows.Forms.ToolStripButton()
        Me.lblbuscar = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnadd = New System.Windows.Forms.Button()
        Me.lblllamada = New System.Windows.Forms.Label()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.TlAdd.Name = "TlAdd"
        Me.TlAdd.Text = "Agregar"
        Me.TlAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblbuscar.Name = "lblbuscar"
        Me.lblbuscar.Location = New System.Drawing.Point(10, 30)
        Me.lblbuscar.Size = New System.Drawing.Size(380, 23)
        Me.lblbuscar.Text = "Buscar"
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Location = New System.Drawing.Point(400, 30)
        Me.TextBox1.Size = New System.Drawing.Size(380, 23)
        Me.btnadd.Name = "btnadd"
        Me.btnadd.Location = New System.Drawing.Point(10, 60)
        Me.btnadd.Size = New System.Drawing.Size(380, 23)
        Me.btnadd.Text = "Agregar"
        Me.lblllamada.Name = "lblllamada"
        Me.lblllamada.Location = New System.Drawing.Point(400, 60)
        Me.lblllamada.Size = New System.Drawing.Size(380, 23)
        Me.lblllamada.Text = ""
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 95)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.ToolStrip1.Items.Add(Me.TlAdd)
        Me.Controls.Add(Me.lblbuscar)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.btnadd)
        Me.Controls.Add(Me.lblllamada)
        Me.Controls.Add(Me.db1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.ClientSize = New System.Drawing.Size(790, 410)
        Me.Name = "Busqueda"
        Me.Text = "Búsqueda de Productos"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
