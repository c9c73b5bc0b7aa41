<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ErrorProcesos
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblproceso As System.Windows.Forms.Label
    Friend WithEvents btncerrar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblproceso = New System.Windows.Forms.Label()
        Me.btncerrar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblproceso.Name = "lblproceso"
        Me.lblproceso.Location = New System.Drawing.Point(10, 8)
        Me.lblproceso.Size = New System.Drawing.Size(380, 23)
        Me.lblproceso.Text = ""
        Me.btncerrar.Name = "btncerrar"
        Me.btncerrar.Location = New System.Drawing.Point(400, 8)
        Me.btncerrar.Size = New System.Drawing.Size(380, 23)
        Me.btncerrar.Text = "Cerrar"
        Me.Controls.Add(Me.lblproceso)
        Me.Controls.Add(Me.btncerrar)
        Me.ClientSize = New System.Drawing.Size(790, 120)
        Me.Name = "ErrorProcesos"
        Me.Text = "Proceso"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
