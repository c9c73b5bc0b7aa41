' Lreports: the shared report viewer that ReportsAll, Reportes, RventasNew and Espreports fill.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Lreports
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
        Me.lbltitulor = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dbh = New System.Windows.Forms.DataGridView()
        Me.dbhResult = New System.Windows.Forms.DataGridView()
        Me.FlowTotales = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblmor = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label() : Me.lblp1 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label() : Me.lblp2 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label() : Me.lblp3 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label() : Me.lblp4 = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label() : Me.lblp5 = New System.Windows.Forms.Label()
        Me.lbl6 = New System.Windows.Forms.Label() : Me.lblp6 = New System.Windows.Forms.Label()
        Me.lbl7 = New System.Windows.Forms.Label() : Me.lblp7 = New System.Windows.Forms.Label()
        Me.lbl8 = New System.Windows.Forms.Label() : Me.lblp8 = New System.Windows.Forms.Label()
        Me.lbl9 = New System.Windows.Forms.Label() : Me.lblp9 = New System.Windows.Forms.Label()
        Me.lbl10 = New System.Windows.Forms.Label() : Me.lblp10 = New System.Windows.Forms.Label()
        Me.lbl11 = New System.Windows.Forms.Label() : Me.lblp11 = New System.Windows.Forms.Label()
        Me.lbl12 = New System.Windows.Forms.Label() : Me.lblp12 = New System.Windows.Forms.Label()
        Me.lbl13 = New System.Windows.Forms.Label() : Me.lblp13 = New System.Windows.Forms.Label()
        Me.lbl14 = New System.Windows.Forms.Label() : Me.lblp14 = New System.Windows.Forms.Label()
        Me.lbl15 = New System.Windows.Forms.Label() : Me.lblp15 = New System.Windows.Forms.Label()
        Me.lbl16 = New System.Windows.Forms.Label() : Me.lblp16 = New System.Windows.Forms.Label()
        Me.lbl17 = New System.Windows.Forms.Label() : Me.lblp17 = New System.Windows.Forms.Label()
        Me.lbl18 = New System.Windows.Forms.Label() : Me.lblp18 = New System.Windows.Forms.Label()
        Me.lbl19 = New System.Windows.Forms.Label() : Me.lblp19 = New System.Windows.Forms.Label()
        Me.lbl20 = New System.Windows.Forms.Label() : Me.lblp20 = New System.Windows.Forms.Label()
        Me.lbl21 = New System.Windows.Forms.Label() : Me.lblp21 = New System.Windows.Forms.Label()
        Me.lbl22 = New System.Windows.Forms.Label() : Me.lblp22 = New System.Windows.Forms.Label()
        CType(Me.dbh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dbhResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbltitulor
        '
        Me.lbltitulor.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbltitulor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbltitulor.Name = "lbltitulor"
        Me.lbltitulor.Size = New System.Drawing.Size(900, 28)
        Me.lbltitulor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Visible = False
        '
        'dbh
        '
        Me.dbh.AllowUserToAddRows = False
        Me.dbh.AllowUserToDeleteRows = False
        Me.dbh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dbh.Name = "dbh"
        Me.dbh.ReadOnly = True
        Me.dbh.RowHeadersVisible = False
        '
        'dbhResult
        '
        Me.dbhResult.AllowUserToAddRows = False
        Me.dbhResult.Name = "dbhResult"
        Me.dbhResult.Visible = False
        '
        'FlowTotales
        '
        Me.FlowTotales.AutoSize = True
        Me.FlowTotales.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowTotales.Name = "FlowTotales"
        Me.FlowTotales.Controls.AddRange(New System.Windows.Forms.Control() {Me.lbl1, Me.lblp1, Me.lbl2, Me.lblp2, Me.lbl3, Me.lblp3, Me.lbl4, Me.lblp4, Me.lbl5, Me.lblp5, Me.lbl6, Me.lblp6, Me.lbl7, Me.lblp7, Me.lbl8, Me.lblp8, Me.lbl9, Me.lblp9, Me.lbl10, Me.lblp10, Me.lbl11, Me.lblp11, Me.lbl12, Me.lblp12, Me.lbl13, Me.lblp13, Me.lbl14, Me.lblp14, Me.lbl15, Me.lblp15, Me.lbl16, Me.lblp16, Me.lbl17, Me.lblp17, Me.lbl18, Me.lblp18, Me.lbl19, Me.lblp19, Me.lbl20, Me.lblp20, Me.lbl21, Me.lblp21, Me.lbl22, Me.lblp22})
        For Each lb As System.Windows.Forms.Label In Me.FlowTotales.Controls
            lb.AutoSize = True
        Next
        '
        'lblmor
        '
        Me.lblmor.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblmor.ForeColor = System.Drawing.Color.Blue
        Me.lblmor.Name = "lblmor"
        Me.lblmor.Size = New System.Drawing.Size(900, 20)
        '
        'Lreports
        '
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Controls.Add(Me.dbh)
        Me.Controls.Add(Me.dbhResult)
        Me.Controls.Add(Me.FlowTotales)
        Me.Controls.Add(Me.lblmor)
        Me.Controls.Add(Me.lbltitulor)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Lreports"
        Me.Text = "Reportes"
        CType(Me.dbh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dbhResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbltitulor As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dbh As System.Windows.Forms.DataGridView
    Friend WithEvents dbhResult As System.Windows.Forms.DataGridView
    Friend WithEvents FlowTotales As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblmor As System.Windows.Forms.Label
    Friend WithEvents lbl1, lblp1, lbl2, lblp2, lbl3, lblp3, lbl4, lblp4, lbl5, lblp5, lbl6, lblp6, lbl7, lblp7, lbl8, lblp8, lbl9, lblp9, lbl10, lblp10, lbl11, lblp11, lbl12, lblp12, lbl13, lblp13, lbl14, lblp14, lbl15, lblp15, lbl16, lblp16, lbl17, lblp17, lbl18, lblp18, lbl19, lblp19, lbl20, lblp20, lbl21, lblp21, lbl22, lblp22 As System.Windows.Forms.Label
End Class
