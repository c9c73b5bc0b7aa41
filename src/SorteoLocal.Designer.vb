<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SorteoLocal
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbltotalfilas = New System.Windows.Forms.Label()
        Me.BtnSortear = New System.Windows.Forms.Button()
        Me.LblGanador = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.Text = "Registros:"
        '
        'lbltotalfilas
        '
        Me.lbltotalfilas.Location = New System.Drawing.Point(140, 12)
        Me.lbltotalfilas.Name = "lbltotalfilas"
        Me.lbltotalfilas.Size = New System.Drawing.Size(120, 20)
        '
        'BtnSortear
        '
        Me.BtnSortear.Location = New System.Drawing.Point(12, 44)
        Me.BtnSortear.Name = "BtnSortear"
        Me.BtnSortear.Size = New System.Drawing.Size(120, 28)
        Me.BtnSortear.Text = "Sortear"
        '
        'LblGanador
        '
        Me.LblGanador.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LblGanador.Location = New System.Drawing.Point(140, 40)
        Me.LblGanador.Name = "LblGanador"
        Me.LblGanador.Size = New System.Drawing.Size(140, 36)
        '
        'SorteoLocal
        '
        Me.ClientSize = New System.Drawing.Size(300, 90)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbltotalfilas)
        Me.Controls.Add(Me.BtnSortear)
        Me.Controls.Add(Me.LblGanador)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "SorteoLocal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbltotalfilas As System.Windows.Forms.Label
    Friend WithEvents BtnSortear As System.Windows.Forms.Button
    Friend WithEvents LblGanador As System.Windows.Forms.Label
End Class
