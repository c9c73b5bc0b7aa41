<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class enviarcorreo
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtpara As System.Windows.Forms.TextBox
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents txtasunto As System.Windows.Forms.TextBox
    Friend WithEvents l3 As System.Windows.Forms.Label
    Friend WithEvents txtcuerpo As System.Windows.Forms.TextBox
    Friend WithEvents l4 As System.Windows.Forms.Label
    Friend WithEvents txtadjunto As System.Windows.Forms.TextBox
    Friend WithEvents btnenviar As System.Windows.Forms.Button
    Friend WithEvents lblresultado As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtpara = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.txtasunto = New System.Windows.Forms.TextBox()
        Me.l3 = New System.Windows.Forms.Label()
        Me.txtcuerpo = New System.Windows.Forms.TextBox()
        Me.l4 = New System.Windows.Forms.Label()
        Me.txtadjunto = New System.Windows.Forms.TextBox()
        Me.btnenviar = New System.Windows.Forms.Button()
        Me.lblresultado = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Para"
        Me.txtpara.Name = "txtpara"
        Me.txtpara.Location = New System.Drawing.Point(400, 8)
        Me.txtpara.Size = New System.Drawing.Size(380, 23)
        Me.l2.Name = "l2"
        Me.l2.Location = New System.Drawing.Point(10, 38)
        Me.l2.Size = New System.Drawing.Size(380, 23)
        Me.l2.Text = "Asunto"
        Me.txtasunto.Name = "txtasunto"
        Me.txtasunto.Location = New System.Drawing.Point(400, 38)
        Me.txtasunto.Size = New System.Drawing.Size(380, 23)
        Me.l3.Name = "l3"
        Me.l3.Location = New System.Drawing.Point(10, 68)
        Me.l3.Size = New System.Drawing.Size(380, 23)
        Me.l3.Text = "Mensaje"
        Me.txtcuerpo.Name = "txtcuerpo"
        Me.txtcuerpo.Location = New System.Drawing.Point(400, 68)
        Me.txtcuerpo.Size = New System.Drawing.Size(380, 23)
        Me.l4.Name = "l4"
        Me.l4.Location = New System.Drawing.Point(10, 98)
        Me.l4.Size = New System.Drawing.Size(380, 23)
        Me.l4.Text = "Adjunto"
        Me.txtadjunto.Name = "txtadjunto"
        Me.txtadjunto.Location = New System.Drawing.Point(400, 98)
        Me.txtadjunto.Size = New System.Drawing.Size(380, 23)
        Me.btnenviar.Name = "btnenviar"
        Me.btnenviar.Location = New System.Drawing.Point(10, 128)
        Me.btnenviar.Size = New System.Drawing.Size(380, 23)
        Me.btnenviar.Text = "Enviar"
        Me.lblresultado.Name = "lblresultado"
        Me.lblresultado.Location = New System.Drawing.Point(400, 128)
        Me.lblresultado.Size = New System.Drawing.Size(380, 23)
        Me.lblresultado.Text = ""
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtpara)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.txtasunto)
        Me.Controls.Add(Me.l3)
        Me.Controls.Add(Me.txtcuerpo)
        Me.Controls.Add(Me.l4)
        Me.Controls.Add(Me.txtadjunto)
        Me.Controls.Add(Me.btnenviar)
        Me.Controls.Add(Me.lblresultado)
        Me.ClientSize = New System.Drawing.Size(790, 173)
        Me.Name = "enviarcorreo"
        Me.Text = "Enviar Correo Electrónico"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
