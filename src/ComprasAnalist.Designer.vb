<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ComprasAnalist
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblbuscar As System.Windows.Forms.Label
    Friend WithEvents txtbuscar As System.Windows.Forms.TextBox
    Friend WithEvents LblAccion As System.Windows.Forms.Label
    Friend WithEvents Lblnameprovee As System.Windows.Forms.Label
    Friend WithEvents LblIdProveedor As System.Windows.Forms.Label
    Friend WithEvents LblFrecVisit As System.Windows.Forms.Label
    Friend WithEvents Lblfrecdesp As System.Windows.Forms.Label
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblbuscar = New System.Windows.Forms.Label()
        Me.txtbuscar = New System.Windows.Forms.TextBox()
        Me.LblAccion = New System.Windows.Forms.Label()
        Me.Lblnameprovee = New System.Windows.Forms.Label()
        Me.LblIdProveedor = New System.Windows.Forms.Label()
        Me.LblFrecVisit = New System.Windows.Forms.Label()
        Me.Lblfrecdesp = New System.Windows.Forms.Label()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.lblbuscar.Name = "lblbuscar"
        Me.lblbuscar.Location = New System.Drawing.Point(10, 8)
        Me.lblbuscar.Size = New System.Drawing.Size(380, 23)
        Me.lblbuscar.Text = "Buscar"
        Me.txtbuscar.Name = "txtbuscar"
        Me.txtbuscar.Location = New System.Drawing.Point(400, 8)
        Me.txtbuscar.Size = New System.Drawing.Size(380, 23)
        Me.LblAccion.Name = "LblAccion"
        Me.LblAccion.Location = New System.Drawing.Point(10, 38)
        Me.LblAccion.Size = New System.Drawing.Size(380, 23)
        Me.LblAccion.Text = ""
        Me.Lblnameprovee.Name = "Lblnameprovee"
        Me.Lblnameprovee.Location = New System.Drawing.Point(400, 38)
        Me.Lblnameprovee.Size = New System.Drawing.Size(380, 23)
        Me.Lblnameprovee.Text = ""
        Me.LblIdProveedor.Name = "LblIdProveedor"
        Me.LblIdProveedor.Location = New System.Drawing.Point(10, 68)
        Me.LblIdProveedor.Size = New System.Drawing.Size(380, 23)
        Me.LblIdProveedor.Text = ""
        Me.LblFrecVisit.Name = "LblFrecVisit"
        Me.LblFrecVisit.Location = New System.Drawing.Point(400, 68)
        Me.LblFrecVisit.Size = New System.Drawing.Size(380, 23)
        Me.LblFrecVisit.Text = ""
        Me.Lblfrecdesp.Name = "Lblfrecdesp"
        Me.Lblfrecdesp.Location = New System.Drawing.Point(10, 98)
        Me.Lblfrecdesp.Size = New System.Drawing.Size(380, 23)
        Me.Lblfrecdesp.Text = ""
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 133)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.lblbuscar)
        Me.Controls.Add(Me.txtbuscar)
        Me.Controls.Add(Me.LblAccion)
        Me.Controls.Add(Me.Lblnameprovee)
        Me.Controls.Add(Me.LblIdProveedor)
        Me.Controls.Add(Me.LblFrecVisit)
        Me.Controls.Add(Me.Lblfrecdesp)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 448)
        Me.Name = "ComprasAnalist"
        Me.Text = "Recomendaciones en compras"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
