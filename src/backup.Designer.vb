<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class backup
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rbrespaldo As System.Windows.Forms.RadioButton
    Friend WithEvents rbrestaura As System.Windows.Forms.RadioButton
    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents Tx2 As System.Windows.Forms.TextBox
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents Tx1 As System.Windows.Forms.TextBox
    Friend WithEvents BtnIniciar As System.Windows.Forms.Button
    Friend WithEvents lblresultado As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.rbrespaldo = New System.Windows.Forms.RadioButton()
        Me.rbrestaura = New System.Windows.Forms.RadioButton()
        Me.l1 = New System.Windows.Forms.Label()
        Me.Tx2 = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.Tx1 = New System.Windows.Forms.TextBox()
        Me.BtnIniciar = New System.Windows.Forms.Button()
        Me.lblresultado = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.rbrespaldo.Name = "rbrespaldo"
        Me.rbrespaldo.Location = New System.Drawing.Point(10, 8)
        Me.rbrespaldo.Size = New System.Drawing.Size(380, 23)
        Me.rbrespaldo.Text = "Copia de seguridad"
        Me.rbrestaura.Name = "rbrestaura"
        Me.rbrestaura.Location = New System.Drawing.Point(400, 8)
        Me.rbrestaura.Size = New System.Drawing.Size(380, 23)
        Me.rbrestaura.Text = "Restaurar copia"
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 38)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Carpeta"
        Me.Tx2.Name = "Tx2"
        Me.Tx2.Location = New System.Drawing.Point(400, 38)
        Me.Tx2.Size = New System.Drawing.Size(380, 23)
        Me.l2.Name = "l2"
        Me.l2.Location = New System.Drawing.Point(10, 68)
        Me.l2.Size = New System.Drawing.Size(380, 23)
        Me.l2.Text = "Archivo a restaurar"
        Me.Tx1.Name = "Tx1"
        Me.Tx1.Location = New System.Drawing.Point(400, 68)
        Me.Tx1.Size = New System.Drawing.Size(380, 23)
        Me.BtnIniciar.Name = "BtnIniciar"
        Me.BtnIniciar.Location = New System.Drawing.Point(10, 98)
        Me.BtnIniciar.Size = New System.Drawing.Size(380, 23)
        Me.BtnIniciar.Text = "Iniciar"
        Me.lblresultado.Name = "lblresultado"
        Me.lblresultado.Location = New System.Drawing.Point(400, 98)
        Me.lblresultado.Size = New System.Drawing.Size(380, 23)
        Me.lblresultado.Text = ""
        Me.Controls.Add(Me.rbrespaldo)
        Me.Controls.Add(Me.rbrestaura)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.Tx2)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.Tx1)
        Me.Controls.Add(Me.BtnIniciar)
        Me.Controls.Add(Me.lblresultado)
        Me.ClientSize = New System.Drawing.Size(790, 143)
        Me.Name = "backup"
        Me.Text = "Copia de seguridad"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
