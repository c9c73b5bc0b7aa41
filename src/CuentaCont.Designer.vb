' CuentaCont: the expense accounts dialog (list, new account name, add and close buttons).
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CuentaCont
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
        Me.lstcuentas = New System.Windows.Forms.ListBox()
        Me.txtcuenta = New System.Windows.Forms.TextBox()
        Me.btnagregar = New System.Windows.Forms.Button()
        Me.btncerrar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstcuentas
        '
        Me.lstcuentas.Location = New System.Drawing.Point(12, 12)
        Me.lstcuentas.Name = "lstcuentas"
        Me.lstcuentas.Size = New System.Drawing.Size(360, 225)
        '
        'txtcuenta
        '
        Me.txtcuenta.Location = New System.Drawing.Point(12, 248)
        Me.txtcuenta.MaxLength = 70
        Me.txtcuenta.Name = "txtcuenta"
        Me.txtcuenta.Size = New System.Drawing.Size(270, 20)
        '
        'btnagregar
        '
        Me.btnagregar.Location = New System.Drawing.Point(292, 246)
        Me.btnagregar.Name = "btnagregar"
        Me.btnagregar.Size = New System.Drawing.Size(80, 24)
        Me.btnagregar.Text = "Agregar"
        '
        'btncerrar
        '
        Me.btncerrar.Location = New System.Drawing.Point(292, 280)
        Me.btncerrar.Name = "btncerrar"
        Me.btncerrar.Size = New System.Drawing.Size(80, 24)
        Me.btncerrar.Text = "Cerrar"
        '
        'CuentaCont
        '
        Me.ClientSize = New System.Drawing.Size(384, 316)
        Me.Controls.Add(Me.lstcuentas)
        Me.Controls.Add(Me.txtcuenta)
        Me.Controls.Add(Me.btnagregar)
        Me.Controls.Add(Me.btncerrar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CuentaCont"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cuentas de Gastos"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lstcuentas As System.Windows.Forms.ListBox
    Friend WithEvents txtcuenta As System.Windows.Forms.TextBox
    Friend WithEvents btnagregar As System.Windows.Forms.Button
    Friend WithEvents btncerrar As System.Windows.Forms.Button
End Class
