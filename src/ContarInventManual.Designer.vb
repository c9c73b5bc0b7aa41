<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ContarInventManual
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbltitulo As System.Windows.Forms.Label
    Friend WithEvents lblfechas As System.Windows.Forms.Label
    Friend WithEvents btncomparar As System.Windows.Forms.Button
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lbltitulo = New System.Windows.Forms.Label()
        Me.lblfechas = New System.Windows.Forms.Label()
        Me.btncomparar = New System.Windows.Forms.Button()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.lbltitulo.Name = "lbltitulo"
        Me.lbltitulo.Location = New System.Drawing.Point(10, 8)
        Me.lbltitulo.Size = New System.Drawing.Size(380, 23)
        Me.lbltitulo.Text = ""
        Me.lblfechas.Name = "lblfechas"
        Me.lblfechas.Location = New System.Drawing.Point(400, 8)
        Me.lblfechas.Size = New System.Drawing.Size(380, 23)
        Me.lblfechas.Text = ""
        Me.btncomparar.Name = "btncomparar"
        Me.btncomparar.Location = New System.Drawing.Point(10, 38)
        Me.btncomparar.Size = New System.Drawing.Size(380, 23)
        Me.btncomparar.Text = "Comparar"
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 73)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.lbltitulo)
        Me.Controls.Add(Me.lblfechas)
        Me.Controls.Add(Me.btncomparar)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 388)
        Me.Name = "ContarInventManual"
        Me.Text = "Conteo Manual"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
