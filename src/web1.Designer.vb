<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class web1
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TlImprimir = New System.Windows.Forms.ToolStripButton()
        Me.wbro1 = New System.Windows.Forms.WebBrowser()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlImprimir})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'TlImprimir
        '
        Me.TlImprimir.Name = "TlImprimir"
        Me.TlImprimir.Text = "Imprimir"
        '
        'wbro1
        '
        Me.wbro1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbro1.Name = "wbro1"
        '
        'web1
        '
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.wbro1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "web1"
        Me.Text = "web1"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TlImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents wbro1 As System.Windows.Forms.WebBrowser
End Class
