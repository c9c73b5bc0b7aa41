<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BalanceEmpresa
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbla As System.Windows.Forms.Label
    Friend WithEvents lblb As System.Windows.Forms.Label
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lbla = New System.Windows.Forms.Label()
        Me.lblb = New System.Windows.Forms.Label()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.lbla.Name = "lbla"
        Me.lbla.Location = New System.Drawing.Point(10, 8)
        Me.lbla.Size = New System.Drawing.Size(380, 23)
        Me.lbla.Text = ""
        Me.lblb.Name = "lblb"
        Me.lblb.Location = New System.Drawing.Point(400, 8)
        Me.lblb.Size = New System.Drawing.Size(380, 23)
        Me.lblb.Text = ""
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 43)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.lbla)
        Me.Controls.Add(Me.lblb)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 358)
        Me.Name = "BalanceEmpresa"
        Me.Text = "Reporte Administrativo"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
