<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Publicidad
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtmensaje As System.Windows.Forms.TextBox
    Friend WithEvents btnmostrar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtmensaje = New System.Windows.Forms.TextBox()
        Me.btnmostrar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Mensaje"
        Me.txtmensaje.Name = "txtmensaje"
        Me.txtmensaje.Location = New System.Drawing.Point(400, 8)
        Me.txtmensaje.Size = New System.Drawing.Size(380, 23)
        Me.btnmostrar.Name = "btnmostrar"
        Me.btnmostrar.Location = New System.Drawing.Point(10, 38)
        Me.btnmostrar.Size = New System.Drawing.Size(380, 23)
        Me.btnmostrar.Text = "Mostrar en visor"
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtmensaje)
        Me.Controls.Add(Me.btnmostrar)
        Me.ClientSize = New System.Drawing.Size(790, 120)
        Me.Name = "Publicidad"
        Me.Text = "Publicidad por Pantalla"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
