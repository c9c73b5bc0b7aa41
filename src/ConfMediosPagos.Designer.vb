' ConfMediosPagos: the list of payment means and the fields of the one being edited.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfMediosPagos
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents db1 As System.Windows.Forms.DataGridView
    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents nucodigo As System.Windows.Forms.NumericUpDown
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents txtnombre As System.Windows.Forms.TextBox
    Friend WithEvents l3 As System.Windows.Forms.Label
    Friend WithEvents cmbmoneda As System.Windows.Forms.ComboBox
    Friend WithEvents l4 As System.Windows.Forms.Label
    Friend WithEvents cmbcategoria As System.Windows.Forms.ComboBox
    Friend WithEvents l5 As System.Windows.Forms.Label
    Friend WithEvents cmbuso As System.Windows.Forms.ComboBox
    Friend WithEvents chkauto As System.Windows.Forms.CheckBox
    Friend WithEvents l6 As System.Windows.Forms.Label
    Friend WithEvents lblidbanco As System.Windows.Forms.Label
    Friend WithEvents btnbanco As System.Windows.Forms.Button
    Friend WithEvents btnguardar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.l1 = New System.Windows.Forms.Label()
        Me.nucodigo = New System.Windows.Forms.NumericUpDown()
        Me.l2 = New System.Windows.Forms.Label()
        Me.txtnombre = New System.Windows.Forms.TextBox()
        Me.l3 = New System.Windows.Forms.Label()
        Me.cmbmoneda = New System.Windows.Forms.ComboBox()
        Me.l4 = New System.Windows.Forms.Label()
        Me.cmbcategoria = New System.Windows.Forms.ComboBox()
        Me.l5 = New System.Windows.Forms.Label()
        Me.cmbuso = New System.Windows.Forms.ComboBox()
        Me.chkauto = New System.Windows.Forms.CheckBox()
        Me.l6 = New System.Windows.Forms.Label()
        Me.lblidbanco = New System.Windows.Forms.Label()
        Me.btnbanco = New System.Windows.Forms.Button()
        Me.btnguardar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.db1.Name = "db1"
        Me.db1.Location = New System.Drawing.Point(10, 10)
        Me.db1.Size = New System.Drawing.Size(620, 200)
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Columns.Add("codigo", "Código")
        Me.db1.Columns.Add("nombre", "Nombre")
        Me.db1.Columns.Add("moneda", "Moneda")
        Me.db1.Columns.Add("categoria", "Categoría")
        Me.db1.Columns.Add("uso", "Uso")
        Me.db1.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn() With {.Name = "auto", .HeaderText = "Automático"})
        Me.db1.Columns.Add("banco", "Cuenta")
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 220)
        Me.l1.Size = New System.Drawing.Size(150, 23)
        Me.l1.Text = "Código"
        Me.nucodigo.Name = "nucodigo"
        Me.nucodigo.Location = New System.Drawing.Point(170, 220)
        Me.nucodigo.Size = New System.Drawing.Size(80, 23)
        Me.nucodigo.Minimum = 1
        Me.nucodigo.Maximum = 127
        Me.l2.Name = "l2"
        Me.l2.Location = New System.Drawing.Point(10, 250)
        Me.l2.Size = New System.Drawing.Size(150, 23)
        Me.l2.Text = "Nombre"
        Me.txtnombre.Name = "txtnombre"
        Me.txtnombre.Location = New System.Drawing.Point(170, 250)
        Me.txtnombre.Size = New System.Drawing.Size(250, 23)
        Me.txtnombre.MaxLength = 20
        Me.l3.Name = "l3"
        Me.l3.Location = New System.Drawing.Point(10, 280)
        Me.l3.Size = New System.Drawing.Size(150, 23)
        Me.l3.Text = "Moneda"
        Me.cmbmoneda.Name = "cmbmoneda"
        Me.cmbmoneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbmoneda.Location = New System.Drawing.Point(170, 280)
        Me.cmbmoneda.Size = New System.Drawing.Size(250, 23)
        Me.l4.Name = "l4"
        Me.l4.Location = New System.Drawing.Point(10, 310)
        Me.l4.Size = New System.Drawing.Size(150, 23)
        Me.l4.Text = "Categoría"
        Me.cmbcategoria.Name = "cmbcategoria"
        Me.cmbcategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbcategoria.Location = New System.Drawing.Point(170, 310)
        Me.cmbcategoria.Size = New System.Drawing.Size(250, 23)
        Me.l5.Name = "l5"
        Me.l5.Location = New System.Drawing.Point(10, 340)
        Me.l5.Size = New System.Drawing.Size(150, 23)
        Me.l5.Text = "Uso"
        Me.cmbuso.Name = "cmbuso"
        Me.cmbuso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbuso.Location = New System.Drawing.Point(170, 340)
        Me.cmbuso.Size = New System.Drawing.Size(250, 23)
        Me.chkauto.Name = "chkauto"
        Me.chkauto.Location = New System.Drawing.Point(170, 370)
        Me.chkauto.Size = New System.Drawing.Size(250, 23)
        Me.chkauto.Text = "Pago automático"
        Me.l6.Name = "l6"
        Me.l6.Location = New System.Drawing.Point(10, 400)
        Me.l6.Size = New System.Drawing.Size(150, 23)
        Me.l6.Text = "Cuenta bancaria (ID)"
        Me.lblidbanco.Name = "lblidbanco"
        Me.lblidbanco.Location = New System.Drawing.Point(170, 400)
        Me.lblidbanco.Size = New System.Drawing.Size(80, 23)
        Me.lblidbanco.Text = "0"
        Me.btnbanco.Name = "btnbanco"
        Me.btnbanco.Location = New System.Drawing.Point(260, 400)
        Me.btnbanco.Size = New System.Drawing.Size(160, 23)
        Me.btnbanco.Text = "Elegir cuenta..."
        Me.btnguardar.Name = "btnguardar"
        Me.btnguardar.Location = New System.Drawing.Point(170, 440)
        Me.btnguardar.Size = New System.Drawing.Size(250, 30)
        Me.btnguardar.Text = "Guardar"
        Me.ClientSize = New System.Drawing.Size(640, 485)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.db1, Me.l1, Me.nucodigo, Me.l2, Me.txtnombre, Me.l3, Me.cmbmoneda, Me.l4,
                             Me.cmbcategoria, Me.l5, Me.cmbuso, Me.chkauto, Me.l6, Me.lblidbanco, Me.btnbanco, Me.btnguardar})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "ConfMediosPagos"
        Me.Text = "Medios de Pago"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
