<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PagoProveedores
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblproveedor As System.Windows.Forms.Label
    Friend WithEvents lbltotal As System.Windows.Forms.Label
    Friend WithEvents btnpagar As System.Windows.Forms.Button
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblproveedor = New System.Windows.Forms.Label()
        Me.lbltotal = New System.Windows.Forms.Label()
        Me.btnpagar = New System.Windows.Forms.Button()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.lblproveedor.Name = "lblproveedor"
        Me.lblproveedor.Location = New System.Drawing.Point(10, 8)
        Me.lblproveedor.Size = New System.Drawing.Size(380, 23)
        Me.lblproveedor.Text = ""
        Me.lbltotal.Name = "lbltotal"
        Me.lbltotal.Location = New System.Drawing.Point(400, 8)
        Me.lbltotal.Size = New System.Drawing.Size(380, 23)
        Me.lbltotal.Text = ""
        Me.btnpagar.Name = "btnpagar"
        Me.btnpagar.Location = New System.Drawing.Point(10, 38)
        Me.btnpagar.Size = New System.Drawing.Size(380, 23)
        Me.btnpagar.Text = "Pagar documento"
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 73)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.lblproveedor)
        Me.Controls.Add(Me.lbltotal)
        Me.Controls.Add(Me.btnpagar)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 388)
        Me.Name = "PagoProveedores"
        Me.Text = "Pago a Proveedores"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
