<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class HuellaReader
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LblAccion As System.Windows.Forms.Label
    Friend WithEvents lblmensaje As System.Windows.Forms.Label
    Friend WithEvents btnclave As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.LblAccion = New System.Windows.Forms.Label()
        Me.lblmensaje = New System.Windows.Forms.Label()
        Me.btnclave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.LblAccion.Name = "LblAccion"
        Me.LblAccion.Location = New System.Drawing.Point(10, 8)
        Me.LblAccion.Size = New System.Drawing.Size(380, 23)
        Me.LblAccion.Text = ""
        Me.lblmensaje.Name = "lblmensaje"
        Me.lblmensaje.Location = New System.Drawing.Point(400, 8)
        Me.lblmensaje.Size = New System.Drawing.Size(380, 23)
        Me.lblmensaje.Text = "Lector de huellas no disponible en este equipo"
        Me.btnclave.Name = "btnclave"
        Me.btnclave.Location = New System.Drawing.Point(10, 38)
        Me.btnclave.Size = New System.Drawing.Size(380, 23)
        Me.btnclave.Text = "Usar clave"
        Me.Controls.Add(Me.LblAccion)
        Me.Controls.Add(Me.lblmensaje)
        Me.Controls.Add(Me.btnclave)
        Me.ClientSize = New System.Drawing.Size(790, 120)
        Me.Name = "HuellaReader"
        Me.Text = "Lector de Huella"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
