<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Historias
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents lblpaciente As System.Windows.Forms.Label
    Friend WithEvents txthistoria As System.Windows.Forms.TextBox
    Friend WithEvents btnguardar As System.Windows.Forms.Button
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.lblpaciente = New System.Windows.Forms.Label()
        Me.txthistoria = New System.Windows.Forms.TextBox()
        Me.btnguardar = New System.Windows.Forms.Button()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Paciente"
        Me.lblpaciente.Name = "lblpaciente"
        Me.lblpaciente.Location = New System.Drawing.Point(400, 8)
        Me.lblpaciente.Size = New System.Drawing.Size(380, 23)
        Me.lblpaciente.Text = ""
        Me.txthistoria.Name = "txthistoria"
        Me.txthistoria.Location = New System.Drawing.Point(10, 38)
        Me.txthistoria.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Name = "btnguardar"
        Me.btnguardar.Location = New System.Drawing.Point(400, 38)
        Me.btnguardar.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Text = "Guardar"
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 168)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.lblpaciente)
        Me.Controls.Add(Me.txthistoria)
        Me.Controls.Add(Me.btnguardar)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 483)
        Me.Name = "Historias"
        Me.Text = "Historias"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
