<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CheckListDF
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 13)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 328)
        Me.Name = "CheckListDF"
        Me.Text = "Check List de Deberes Formales"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
