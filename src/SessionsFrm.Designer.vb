<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SessionsFrm
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents cmboperador As System.Windows.Forms.ComboBox
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents cmbestacion As System.Windows.Forms.ComboBox
    Friend WithEvents l3 As System.Windows.Forms.Label
    Friend WithEvents txtclave As System.Windows.Forms.TextBox
    Friend WithEvents btnaplicar As System.Windows.Forms.Button
    Friend WithEvents lblmodo As System.Windows.Forms.Label
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.cmboperador = New System.Windows.Forms.ComboBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.cmbestacion = New System.Windows.Forms.ComboBox()
        Me.l3 = New System.Windows.Forms.Label()
        Me.txtclave = New System.Windows.Forms.TextBox()
        Me.btnaplicar = New System.Windows.Forms.Button()
        Me.lblmodo = New System.Windows.Forms.Label()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Operador"
        Me.cmboperador.Name = "cmboperador"
        Me.cmboperador.Location = New System.Drawing.Point(400, 8)
        Me.cmboperador.Size = New System.Drawing.Size(380, 23)
        Me.l2.Name = "l2"
        Me.l2.Location = New System.Drawing.Point(10, 38)
        Me.l2.Size = New System.Drawing.Size(380, 23)
        Me.l2.Text = "Estación"
        Me.cmbestacion.Name = "cmbestacion"
        Me.cmbestacion.Location = New System.Drawing.Point(400, 38)
        Me.cmbestacion.Size = New System.Drawing.Size(380, 23)
        Me.l3.Name = "l3"
        Me.l3.Location = New System.Drawing.Point(10, 68)
        Me.l3.Size = New System.Drawing.Size(380, 23)
        Me.l3.Text = "Clave"
        Me.txtclave.Name = "txtclave"
        Me.txtclave.Location = New System.Drawing.Point(400, 68)
        Me.txtclave.Size = New System.Drawing.Size(380, 23)
        Me.btnaplicar.Name = "btnaplicar"
        Me.btnaplicar.Location = New System.Drawing.Point(10, 98)
        Me.btnaplicar.Size = New System.Drawing.Size(380, 23)
        Me.btnaplicar.Text = "Aplicar"
        Me.lblmodo.Name = "lblmodo"
        Me.lblmodo.Location = New System.Drawing.Point(400, 98)
        Me.lblmodo.Size = New System.Drawing.Size(380, 23)
        Me.lblmodo.Text = ""
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 133)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.cmboperador)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.cmbestacion)
        Me.Controls.Add(Me.l3)
        Me.Controls.Add(Me.txtclave)
        Me.Controls.Add(Me.btnaplicar)
        Me.Controls.Add(Me.lblmodo)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 448)
        Me.Name = "SessionsFrm"
        Me.Text = "Sesiones de Operadores"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
