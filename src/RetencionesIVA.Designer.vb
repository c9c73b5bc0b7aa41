<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RetencionesIVA
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblbuscar As System.Windows.Forms.Label
    Friend WithEvents txtbuscar As System.Windows.Forms.TextBox
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblbuscar = New System.Windows.Forms.Label()
        Me.txtbuscar = New System.Windows.Forms.TextBox()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.lblbuscar.Name = "lblbuscar"
        Me.lblbuscar.Location = New System.Drawing.Point(10, 8)
        Me.lblbuscar.Size = New System.Drawing.Size(380, 23)
        Me.lblbuscar.Text = "Buscar"
        Me.txtbuscar.Name = "txtbuscar"
        Me.txtbuscar.Location = New System.Drawing.Point(400, 8)
        Me.txtbuscar.Size = New System.Drawing.Size(380, 23)
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 43)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.lblbuscar)
        Me.Controls.Add(Me.txtbuscar)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 358)
        Me.Name = "RetencionesIVA"
        Me.Text = "Retenciones de IVA emitidas"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
