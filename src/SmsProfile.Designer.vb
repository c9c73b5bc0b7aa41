<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SmsProfile
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtmensaje As System.Windows.Forms.TextBox
    Friend WithEvents btnenviar As System.Windows.Forms.Button
    Friend WithEvents lblresultado As System.Windows.Forms.Label
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtmensaje = New System.Windows.Forms.TextBox()
        Me.btnenviar = New System.Windows.Forms.Button()
        Me.lblresultado = New System.Windows.Forms.Label()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Mensaje"
        Me.txtmensaje.Name = "txtmensaje"
        Me.txtmensaje.Location = New System.Drawing.Point(400, 8)
        Me.txtmensaje.Size = New System.Drawing.Size(380, 23)
        Me.btnenviar.Name = "btnenviar"
        Me.btnenviar.Location = New System.Drawing.Point(10, 38)
        Me.btnenviar.Size = New System.Drawing.Size(380, 23)
        Me.btnenviar.Text = "Enviar"
        Me.lblresultado.Name = "lblresultado"
        Me.lblresultado.Location = New System.Drawing.Point(400, 38)
        Me.lblresultado.Size = New System.Drawing.Size(380, 23)
        Me.lblresultado.Text = ""
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 73)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtmensaje)
        Me.Controls.Add(Me.btnenviar)
        Me.Controls.Add(Me.lblresultado)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 388)
        Me.Name = "SmsProfile"
        Me.Text = "Enviar SMS Masivo"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
