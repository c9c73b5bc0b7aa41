<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AjustIva
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblmonth As System.Windows.Forms.Label
    Friend WithEvents txtvalor As System.Windows.Forms.TextBox
    Friend WithEvents btnguardar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblmonth = New System.Windows.Forms.Label()
        Me.txtvalor = New System.Windows.Forms.TextBox()
        Me.btnguardar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(10, 8)
        Me.Label1.Size = New System.Drawing.Size(380, 23)
        Me.Label1.Text = ""
        Me.lblmonth.Name = "lblmonth"
        Me.lblmonth.Location = New System.Drawing.Point(400, 8)
        Me.lblmonth.Size = New System.Drawing.Size(380, 23)
        Me.lblmonth.Text = ""
        Me.txtvalor.Name = "txtvalor"
        Me.txtvalor.Location = New System.Drawing.Point(10, 38)
        Me.txtvalor.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Name = "btnguardar"
        Me.btnguardar.Location = New System.Drawing.Point(400, 38)
        Me.btnguardar.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Text = "Guardar"
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblmonth)
        Me.Controls.Add(Me.txtvalor)
        Me.Controls.Add(Me.btnguardar)
        Me.ClientSize = New System.Drawing.Size(790, 120)
        Me.Name = "AjustIva"
        Me.Text = "Ajuste de impuesto"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
