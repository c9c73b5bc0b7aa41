<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CajaChica
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbmes As System.Windows.Forms.ComboBox
    Friend WithEvents lbltotal As System.Windows.Forms.Label
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.cmbmes = New System.Windows.Forms.ComboBox()
        Me.lbltotal = New System.Windows.Forms.Label()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.cmbmes.Name = "cmbmes"
        Me.cmbmes.Location = New System.Drawing.Point(10, 8)
        Me.cmbmes.Size = New System.Drawing.Size(380, 23)
        Me.lbltotal.Name = "lbltotal"
        Me.lbltotal.Location = New System.Drawing.Point(400, 8)
        Me.lbltotal.Size = New System.Drawing.Size(380, 23)
        Me.lbltotal.Text = ""
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 43)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.cmbmes)
        Me.Controls.Add(Me.lbltotal)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 358)
        Me.Name = "CajaChica"
        Me.Text = "Caja Chica"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
