<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Rfinanciero
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbltitulo As System.Windows.Forms.Label
    Friend WithEvents lblfechas As System.Windows.Forms.Label
    Friend WithEvents Dbcaja As System.Windows.Forms.DataGridView
    Friend WithEvents DbTotalMedios As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lbltitulo = New System.Windows.Forms.Label()
        Me.lblfechas = New System.Windows.Forms.Label()
        Me.Dbcaja = New System.Windows.Forms.DataGridView()
        Me.DbTotalMedios = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.lbltitulo.Name = "lbltitulo"
        Me.lbltitulo.Location = New System.Drawing.Point(10, 8)
        Me.lbltitulo.Size = New System.Drawing.Size(380, 23)
        Me.lbltitulo.Text = ""
        Me.lblfechas.Name = "lblfechas"
        Me.lblfechas.Location = New System.Drawing.Point(400, 8)
        Me.lblfechas.Size = New System.Drawing.Size(380, 23)
        Me.lblfechas.Text = ""
        Me.Dbcaja.Name = "Dbcaja"
        Me.Dbcaja.AllowUserToAddRows = False
        Me.Dbcaja.ReadOnly = True
        Me.Dbcaja.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dbcaja.Location = New System.Drawing.Point(10, 43)
        Me.Dbcaja.Size = New System.Drawing.Size(770, 300)
        Me.DbTotalMedios.Name = "DbTotalMedios"
        Me.DbTotalMedios.AllowUserToAddRows = False
        Me.DbTotalMedios.ReadOnly = True
        Me.DbTotalMedios.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DbTotalMedios.Location = New System.Drawing.Point(10, 348)
        Me.DbTotalMedios.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.lbltitulo)
        Me.Controls.Add(Me.lblfechas)
        Me.Controls.Add(Me.Dbcaja)
        Me.Controls.Add(Me.DbTotalMedios)
        Me.ClientSize = New System.Drawing.Size(790, 663)
        Me.Name = "Rfinanciero"
        Me.Text = "Reporte Financiero"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
