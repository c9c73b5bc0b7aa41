<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileCompras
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
        Me.txtarchivo = New System.Windows.Forms.TextBox()
        Me.btnbuscar = New System.Windows.Forms.Button()
        Me.btnincluir = New System.Windows.Forms.Button()
        Me.lblresultado = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtarchivo
        '
        Me.txtarchivo.Location = New System.Drawing.Point(12, 12)
        Me.txtarchivo.Name = "txtarchivo"
        Me.txtarchivo.Size = New System.Drawing.Size(330, 20)
        Me.txtarchivo.TabIndex = 0
        '
        'btnbuscar
        '
        Me.btnbuscar.Location = New System.Drawing.Point(348, 10)
        Me.btnbuscar.Name = "btnbuscar"
        Me.btnbuscar.Size = New System.Drawing.Size(90, 24)
        Me.btnbuscar.TabIndex = 1
        Me.btnbuscar.Text = "Examinar..."
        '
        'btnincluir
        '
        Me.btnincluir.Location = New System.Drawing.Point(348, 40)
        Me.btnincluir.Name = "btnincluir"
        Me.btnincluir.Size = New System.Drawing.Size(90, 26)
        Me.btnincluir.TabIndex = 2
        Me.btnincluir.Text = "Incluir"
        '
        'lblresultado
        '
        Me.lblresultado.Location = New System.Drawing.Point(12, 45)
        Me.lblresultado.Name = "lblresultado"
        Me.lblresultado.Size = New System.Drawing.Size(330, 20)
        '
        'FileCompras
        '
        Me.ClientSize = New System.Drawing.Size(450, 76)
        Me.Controls.Add(Me.txtarchivo)
        Me.Controls.Add(Me.btnbuscar)
        Me.Controls.Add(Me.btnincluir)
        Me.Controls.Add(Me.lblresultado)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FileCompras"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Incluir productos mediante archivo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtarchivo As System.Windows.Forms.TextBox
    Friend WithEvents btnbuscar As System.Windows.Forms.Button
    Friend WithEvents btnincluir As System.Windows.Forms.Button
    Friend WithEvents lblresultado As System.Windows.Forms.Label
End Class
