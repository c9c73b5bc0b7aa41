<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FiscalInf
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblimpresora As System.Windows.Forms.Label
    Friend WithEvents btnx As System.Windows.Forms.Button
    Friend WithEvents btnz As System.Windows.Forms.Button
    Friend WithEvents lblresultado As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblimpresora = New System.Windows.Forms.Label()
        Me.btnx = New System.Windows.Forms.Button()
        Me.btnz = New System.Windows.Forms.Button()
        Me.lblresultado = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.lblimpresora.Name = "lblimpresora"
        Me.lblimpresora.Location = New System.Drawing.Point(10, 8)
        Me.lblimpresora.Size = New System.Drawing.Size(380, 23)
        Me.lblimpresora.Text = ""
        Me.btnx.Name = "btnx"
        Me.btnx.Location = New System.Drawing.Point(400, 8)
        Me.btnx.Size = New System.Drawing.Size(380, 23)
        Me.btnx.Text = "Reporte X"
        Me.btnz.Name = "btnz"
        Me.btnz.Location = New System.Drawing.Point(10, 38)
        Me.btnz.Size = New System.Drawing.Size(380, 23)
        Me.btnz.Text = "Reporte Z"
        Me.lblresultado.Name = "lblresultado"
        Me.lblresultado.Location = New System.Drawing.Point(400, 38)
        Me.lblresultado.Size = New System.Drawing.Size(380, 23)
        Me.lblresultado.Text = ""
        Me.Controls.Add(Me.lblimpresora)
        Me.Controls.Add(Me.btnx)
        Me.Controls.Add(Me.btnz)
        Me.Controls.Add(Me.lblresultado)
        Me.ClientSize = New System.Drawing.Size(790, 120)
        Me.Name = "FiscalInf"
        Me.Text = "Consola de Impresoras Fiscales"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
