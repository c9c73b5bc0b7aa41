<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ParkMdlFrm
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtplaca As System.Windows.Forms.TextBox
    Friend WithEvents btnentrada As System.Windows.Forms.Button
    Friend WithEvents btnsalida As System.Windows.Forms.Button
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtplaca = New System.Windows.Forms.TextBox()
        Me.btnentrada = New System.Windows.Forms.Button()
        Me.btnsalida = New System.Windows.Forms.Button()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Placa"
        Me.txtplaca.Name = "txtplaca"
        Me.txtplaca.Location = New System.Drawing.Point(400, 8)
        Me.txtplaca.Size = New System.Drawing.Size(380, 23)
        Me.btnentrada.Name = "btnentrada"
        Me.btnentrada.Location = New System.Drawing.Point(10, 38)
        Me.btnentrada.Size = New System.Drawing.Size(380, 23)
        Me.btnentrada.Text = "Entrada"
        Me.btnsalida.Name = "btnsalida"
        Me.btnsalida.Location = New System.Drawing.Point(400, 38)
        Me.btnsalida.Size = New System.Drawing.Size(380, 23)
        Me.btnsalida.Text = "Salida"
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 73)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtplaca)
        Me.Controls.Add(Me.btnentrada)
        Me.Controls.Add(Me.btnsalida)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 388)
        Me.Name = "ParkMdlFrm"
        Me.Text = "Parking Control"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
