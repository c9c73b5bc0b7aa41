<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Pedidos
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblbuscar As System.Windows.Forms.Label
    Friend WithEvents txtbuscar As System.Windows.Forms.TextBox
    Friend WithEvents db1 As System.Windows.Forms.DataGridView
    Friend WithEvents db2 As System.Windows.Forms.DataGridView
    Friend WithEvents btnimprimir As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblbuscar = New System.Windows.Forms.Label()
        Me.txtbuscar = New System.Windows.Forms.TextBox()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.db2 = New System.Windows.Forms.DataGridView()
        Me.btnimprimir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblbuscar.Name = "lblbuscar"
        Me.lblbuscar.Location = New System.Drawing.Point(10, 8)
        Me.lblbuscar.Size = New System.Drawing.Size(100, 23)
        Me.lblbuscar.Text = "Buscar"
        Me.txtbuscar.Name = "txtbuscar"
        Me.txtbuscar.Location = New System.Drawing.Point(110, 8)
        Me.txtbuscar.Size = New System.Drawing.Size(380, 23)
        Me.btnimprimir.Name = "btnimprimir"
        Me.btnimprimir.Location = New System.Drawing.Point(500, 7)
        Me.btnimprimir.Size = New System.Drawing.Size(120, 25)
        Me.btnimprimir.Text = "Imprimir"
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 43)
        Me.db1.Size = New System.Drawing.Size(770, 250)
        Me.db2.Name = "db2"
        Me.db2.AllowUserToAddRows = False
        Me.db2.ReadOnly = True
        Me.db2.Location = New System.Drawing.Point(10, 303)
        Me.db2.Size = New System.Drawing.Size(770, 200)
        Me.Controls.Add(Me.lblbuscar)
        Me.Controls.Add(Me.txtbuscar)
        Me.Controls.Add(Me.db1)
        Me.Controls.Add(Me.db2)
        Me.Controls.Add(Me.btnimprimir)
        Me.ClientSize = New System.Drawing.Size(790, 513)
        Me.Name = "Pedidos"
        Me.Text = "Pedidos"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
