<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportPreparing
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblFase = New System.Windows.Forms.Label()
        Me.PbProgreso = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'LblFase
        '
        Me.LblFase.Location = New System.Drawing.Point(12, 12)
        Me.LblFase.Name = "LblFase"
        Me.LblFase.Size = New System.Drawing.Size(400, 20)
        '
        'PbProgreso
        '
        Me.PbProgreso.Location = New System.Drawing.Point(12, 40)
        Me.PbProgreso.Name = "PbProgreso"
        Me.PbProgreso.Size = New System.Drawing.Size(400, 22)
        '
        'ReportPreparing
        '
        Me.ClientSize = New System.Drawing.Size(424, 76)
        Me.Controls.Add(Me.LblFase)
        Me.Controls.Add(Me.PbProgreso)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ReportPreparing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preparando el reporte"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LblFase As System.Windows.Forms.Label
    Friend WithEvents PbProgreso As System.Windows.Forms.ProgressBar
End Class
