<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ImportProdfromfiles
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtarchivo As System.Windows.Forms.TextBox
    Friend WithEvents btnimportar As System.Windows.Forms.Button
    Friend WithEvents lblresultado As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtarchivo = New System.Windows.Forms.TextBox()
        Me.btnimportar = New System.Windows.Forms.Button()
        Me.lblresultado = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Archivo CSV: codigo, descripcion, precio, existencia"
        Me.txtarchivo.Name = "txtarchivo"
        Me.txtarchivo.Location = New System.Drawing.Point(400, 8)
        Me.txtarchivo.Size = New System.Drawing.Size(380, 23)
        Me.btnimportar.Name = "btnimportar"
        Me.btnimportar.Location = New System.Drawing.Point(10, 38)
        Me.btnimportar.Size = New System.Drawing.Size(380, 23)
        Me.btnimportar.Text = "Importar"
        Me.lblresultado.Name = "lblresultado"
        Me.lblresultado.Location = New System.Drawing.Point(400, 38)
        Me.lblresultado.Size = New System.Drawing.Size(380, 23)
        Me.lblresultado.Text = ""
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtarchivo)
        Me.Controls.Add(Me.btnimportar)
        Me.Controls.Add(Me.lblresultado)
        Me.ClientSize = New System.Drawing.Size(790, 120)
        Me.Name = "ImportProdfromfiles"
        Me.Text = "Importar productos"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
