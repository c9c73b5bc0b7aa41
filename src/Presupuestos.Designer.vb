<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Presupuestos
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtcliente As System.Windows.Forms.TextBox
    Friend WithEvents lbltotal As System.Windows.Forms.Label
    Friend WithEvents btnquitar As System.Windows.Forms.Button
    Friend WithEvents btnguardar As System.Windows.Forms.Button
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtcliente = New System.Windows.Forms.TextBox()
        Me.lbltotal = New System.Windows.Forms.Label()
        Me.btnquitar = New System.Windows.Forms.Button()
        Me.btnguardar = New System.Windows.Forms.Button()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Cliente"
        Me.txtcliente.Name = "txtcliente"
        Me.txtcliente.Location = New System.Drawing.Point(400, 8)
        Me.txtcliente.Size = New System.Drawing.Size(380, 23)
        Me.lbltotal.Name = "lbltotal"
        Me.lbltotal.Location = New System.Drawing.Point(10, 38)
        Me.lbltotal.Size = New System.Drawing.Size(380, 23)
        Me.lbltotal.Text = ""
        Me.btnquitar.Name = "btnquitar"
        Me.btnquitar.Location = New System.Drawing.Point(400, 38)
        Me.btnquitar.Size = New System.Drawing.Size(380, 23)
        Me.btnquitar.Text = "Quitar línea"
        Me.btnguardar.Name = "btnguardar"
        Me.btnguardar.Location = New System.Drawing.Point(10, 68)
        Me.btnguardar.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Text = "Guardar"
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 103)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtcliente)
        Me.Controls.Add(Me.lbltotal)
        Me.Controls.Add(Me.btnquitar)
        Me.Controls.Add(Me.btnguardar)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 418)
        Me.Name = "Presupuestos"
        Me.Text = "Cotizaciones y Presupuestos"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
