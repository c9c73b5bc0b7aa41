' EgresoGastoExt: the expense dialog (session, concept, amount, currency, accept and cancel).
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EgresoGastoExt
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblsesion As System.Windows.Forms.Label
    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtconcepto As System.Windows.Forms.TextBox
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents txtmonto As System.Windows.Forms.TextBox
    Friend WithEvents cmbmoneda As System.Windows.Forms.ComboBox
    Friend WithEvents btnaceptar As System.Windows.Forms.Button
    Friend WithEvents btncancelar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblsesion = New System.Windows.Forms.Label()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtconcepto = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.txtmonto = New System.Windows.Forms.TextBox()
        Me.cmbmoneda = New System.Windows.Forms.ComboBox()
        Me.btnaceptar = New System.Windows.Forms.Button()
        Me.btncancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblsesion.Location = New System.Drawing.Point(12, 12)
        Me.lblsesion.Name = "lblsesion"
        Me.lblsesion.Size = New System.Drawing.Size(360, 23)
        Me.l1.Location = New System.Drawing.Point(12, 42)
        Me.l1.Name = "l1"
        Me.l1.Size = New System.Drawing.Size(80, 23)
        Me.l1.Text = "Concepto"
        Me.txtconcepto.Location = New System.Drawing.Point(100, 42)
        Me.txtconcepto.MaxLength = 70
        Me.txtconcepto.Name = "txtconcepto"
        Me.txtconcepto.Size = New System.Drawing.Size(272, 20)
        Me.l2.Location = New System.Drawing.Point(12, 72)
        Me.l2.Name = "l2"
        Me.l2.Size = New System.Drawing.Size(80, 23)
        Me.l2.Text = "Monto"
        Me.txtmonto.Location = New System.Drawing.Point(100, 72)
        Me.txtmonto.Name = "txtmonto"
        Me.txtmonto.Size = New System.Drawing.Size(150, 20)
        Me.cmbmoneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbmoneda.Location = New System.Drawing.Point(260, 72)
        Me.cmbmoneda.Name = "cmbmoneda"
        Me.cmbmoneda.Size = New System.Drawing.Size(112, 21)
        Me.btnaceptar.Location = New System.Drawing.Point(202, 105)
        Me.btnaceptar.Name = "btnaceptar"
        Me.btnaceptar.Size = New System.Drawing.Size(80, 24)
        Me.btnaceptar.Text = "Aceptar"
        Me.btncancelar.Location = New System.Drawing.Point(292, 105)
        Me.btncancelar.Name = "btncancelar"
        Me.btncancelar.Size = New System.Drawing.Size(80, 24)
        Me.btncancelar.Text = "Cancelar"
        Me.ClientSize = New System.Drawing.Size(384, 140)
        Me.Controls.Add(Me.lblsesion)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtconcepto)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.txtmonto)
        Me.Controls.Add(Me.cmbmoneda)
        Me.Controls.Add(Me.btnaceptar)
        Me.Controls.Add(Me.btncancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EgresoGastoExt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Egreso por Gasto Extraordinario"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
