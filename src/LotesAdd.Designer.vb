<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LotesAdd
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblcode As System.Windows.Forms.Label
    Friend WithEvents lbldescribe As System.Windows.Forms.Label
    Friend WithEvents db1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnaceptar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblcode = New System.Windows.Forms.Label()
        Me.lbldescribe = New System.Windows.Forms.Label()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.btnaceptar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblcode.Name = "lblcode"
        Me.lblcode.Location = New System.Drawing.Point(10, 8)
        Me.lblcode.Size = New System.Drawing.Size(180, 23)
        Me.lbldescribe.Name = "lbldescribe"
        Me.lbldescribe.Location = New System.Drawing.Point(200, 8)
        Me.lbldescribe.Size = New System.Drawing.Size(380, 23)
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.Location = New System.Drawing.Point(10, 38)
        Me.db1.Size = New System.Drawing.Size(570, 250)
        Me.btnaceptar.Name = "btnaceptar"
        Me.btnaceptar.Location = New System.Drawing.Point(10, 298)
        Me.btnaceptar.Size = New System.Drawing.Size(570, 23)
        Me.btnaceptar.Text = "Aceptar"
        Me.Controls.Add(Me.lblcode)
        Me.Controls.Add(Me.lbldescribe)
        Me.Controls.Add(Me.db1)
        Me.Controls.Add(Me.btnaceptar)
        Me.ClientSize = New System.Drawing.Size(590, 331)
        Me.Name = "LotesAdd"
        Me.Text = "Lotes"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
