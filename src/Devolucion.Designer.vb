<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Devolucion
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtdocumento As System.Windows.Forms.TextBox
    Friend WithEvents btnbuscar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtdocumento = New System.Windows.Forms.TextBox()
        Me.btnbuscar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 13)
        Me.l1.Size = New System.Drawing.Size(120, 23)
        Me.l1.Text = "Factura N°"
        Me.txtdocumento.Name = "txtdocumento"
        Me.txtdocumento.Location = New System.Drawing.Point(130, 10)
        Me.txtdocumento.Size = New System.Drawing.Size(150, 23)
        Me.btnbuscar.Name = "btnbuscar"
        Me.btnbuscar.Location = New System.Drawing.Point(290, 9)
        Me.btnbuscar.Size = New System.Drawing.Size(100, 25)
        Me.btnbuscar.Text = "Buscar"
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtdocumento)
        Me.Controls.Add(Me.btnbuscar)
        Me.AcceptButton = Me.btnbuscar
        Me.ClientSize = New System.Drawing.Size(400, 45)
        Me.Name = "Devolucion"
        Me.Text = "Devoluciones - Notas de Crédito"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
