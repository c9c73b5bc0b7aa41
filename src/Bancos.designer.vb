Partial Class Bancos
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Bancos))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprmirHistoricoDeCuentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarHistoricoDeCuentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblAction = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblb1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblb2 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblfulltotalall = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lbltotalcuentas = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lbltncuentas = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.tlpcuenta = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tlnuevo = New System.Windows.Forms.ToolStripButton()
        Me.tledit = New System.Windows.Forms.ToolStripButton()
        Me.TlUpdateCta = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tldelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdcancel = New System.Windows.Forms.ToolStripButton()
        Me.cmdsalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.lblidcuenta = New System.Windows.Forms.ToolStripLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkinst4 = New System.Windows.Forms.CheckBox()
        Me.chkins3 = New System.Windows.Forms.CheckBox()
        Me.chkins2 = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkins1 = New System.Windows.Forms.CheckBox()
        Me.cmbmoneda = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtdisponible = New System.Windows.Forms.TextBox()
        Me.txttipo = New System.Windows.Forms.ComboBox()
        Me.txtobserva = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txttitul = New System.Windows.Forms.TextBox()
        Me.txtbc = New System.Windows.Forms.TextBox()
        Me.txtnc = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.tbl1 = New System.Windows.Forms.TableLayoutPanel()
        Me.db2 = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.pnlfiltro = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.datefiltro = New System.Windows.Forms.DateTimePicker()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Paneladd = New System.Windows.Forms.Panel()
        Me.lblxy1 = New System.Windows.Forms.Label()
        Me.lblxy2 = New System.Windows.Forms.Label()
        Me.lblxy3 = New System.Windows.Forms.Label()
        Me.btnadd = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.date2 = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblmonecheck = New System.Windows.Forms.Label()
        Me.cmbfrom = New System.Windows.Forms.ComboBox()
        Me.lbltipoOpera = New System.Windows.Forms.Label()
        Me.lblfinal = New System.Windows.Forms.Label()
        Me.cmbopera = New System.Windows.Forms.ComboBox()
        Me.btncanceladd = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtref = New System.Windows.Forms.TextBox()
        Me.txtmontobs = New System.Windows.Forms.TextBox()
        Me.lblopcione = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.t1 = New System.Windows.Forms.ToolStripButton()
        Me.t2 = New System.Windows.Forms.ToolStripButton()
        Me.Lblmoving = New System.Windows.Forms.ToolStripLabel()
        Me.t3 = New System.Windows.Forms.ToolStripButton()
        Me.t4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlfitro = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlcedit = New System.Windows.Forms.ToolStripButton()
        Me.lblsaldoin = New System.Windows.Forms.ToolStripLabel()
        Me.txtsaldoinicia = New System.Windows.Forms.ToolStripTextBox()
        Me.tlccancel = New System.Windows.Forms.ToolStripButton()
        Me.tlcsave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tladd = New System.Windows.Forms.ToolStripButton()
        Me.tlegreso = New System.Windows.Forms.ToolStripButton()
        Me.tleditc = New System.Windows.Forms.ToolStripButton()
        Me.tlcremove = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbldatoscuenta = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblp1 = New System.Windows.Forms.Label()
        Me.lbla1 = New System.Windows.Forms.Label()
        Me.lbla2 = New System.Windows.Forms.Label()
        Me.lblp2 = New System.Windows.Forms.Label()
        Me.lbla3 = New System.Windows.Forms.Label()
        Me.lblp3 = New System.Windows.Forms.Label()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.tlexit = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.db1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.tlpcuenta.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.tbl1.SuspendLayout()
        CType(Me.db2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.pnlfiltro.SuspendLayout()
        Me.Paneladd.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(786, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImprmirHistoricoDeCuentasToolStripMenuItem, Me.ExportarHistoricoDeCuentasToolStripMenuItem, Me.ToolStripSeparator1, Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        '
        'ImprmirHistoricoDeCuentasToolStripMenuItem
        '
        Me.ImprmirHistoricoDeCuentasToolStripMenuItem.Name = "ImprmirHistoricoDeCuentasToolStripMenuItem"
        Me.ImprmirHistoricoDeCuentasToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ImprmirHistoricoDeCuentasToolStripMenuItem.Text = "&Imprmir Listado de cuentas"
        '
        'ExportarHistoricoDeCuentasToolStripMenuItem
        '
        Me.ExportarHistoricoDeCuentasToolStripMenuItem.Name = "ExportarHistoricoDeCuentasToolStripMenuItem"
        Me.ExportarHistoricoDeCuentasToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ExportarHistoricoDeCuentasToolStripMenuItem.Text = "Exportar Listado de Cuentas"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(218, 6)
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.SalirToolStripMenuItem.Text = "&Salir"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 63)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(786, 444)
        Me.TabControl1.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(778, 414)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Mis Cuentas Bancarias"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.db1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(772, 408)
        Me.TableLayoutPanel2.TabIndex = 9
        '
        'db1
        '
        Me.db1.AllowUserToAddRows = False
        Me.db1.AllowUserToDeleteRows = False
        Me.db1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.db1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        Me.db1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.db1.Location = New System.Drawing.Point(3, 3)
        Me.db1.MultiSelect = False
        Me.db1.Name = "db1"
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Size = New System.Drawing.Size(766, 297)
        Me.db1.TabIndex = 3
        '
        'Column1
        '
        Me.Column1.HeaderText = "ID"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 50
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblAction)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.lblb1)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.lblb2)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.lblfulltotalall)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.lbltotalcuentas)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.lbltncuentas)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 306)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(766, 99)
        Me.Panel1.TabIndex = 4
        '
        'lblAction
        '
        Me.lblAction.AutoSize = True
        Me.lblAction.Location = New System.Drawing.Point(471, 82)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(53, 17)
        Me.lblAction.TabIndex = 137
        Me.lblAction.Text = "Label19"
        Me.lblAction.Visible = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.25!)
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(574, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 20)
        Me.Label12.TabIndex = 135
        Me.Label12.Text = "bS."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblb1
        '
        Me.lblb1.BackColor = System.Drawing.Color.Transparent
        Me.lblb1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblb1.ForeColor = System.Drawing.Color.Blue
        Me.lblb1.Location = New System.Drawing.Point(619, 39)
        Me.lblb1.Name = "lblb1"
        Me.lblb1.Size = New System.Drawing.Size(130, 20)
        Me.lblb1.TabIndex = 134
        Me.lblb1.Text = "0"
        Me.lblb1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(574, 65)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 20)
        Me.Label10.TabIndex = 133
        Me.Label10.Text = "bS."
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblb2
        '
        Me.lblb2.BackColor = System.Drawing.Color.Transparent
        Me.lblb2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblb2.ForeColor = System.Drawing.Color.Blue
        Me.lblb2.Location = New System.Drawing.Point(619, 65)
        Me.lblb2.Name = "lblb2"
        Me.lblb2.Size = New System.Drawing.Size(130, 20)
        Me.lblb2.TabIndex = 132
        Me.lblb2.Text = "0"
        Me.lblb2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.Location = New System.Drawing.Point(283, 61)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 20)
        Me.Label16.TabIndex = 131
        Me.Label16.Text = "bS."
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblfulltotalall
        '
        Me.lblfulltotalall.BackColor = System.Drawing.Color.Transparent
        Me.lblfulltotalall.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblfulltotalall.ForeColor = System.Drawing.Color.Blue
        Me.lblfulltotalall.Location = New System.Drawing.Point(328, 61)
        Me.lblfulltotalall.Name = "lblfulltotalall"
        Me.lblfulltotalall.Size = New System.Drawing.Size(102, 20)
        Me.lblfulltotalall.TabIndex = 130
        Me.lblfulltotalall.Text = "0"
        Me.lblfulltotalall.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.25!)
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Location = New System.Drawing.Point(574, 39)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 20)
        Me.Label13.TabIndex = 126
        Me.Label13.Text = "bS."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbltotalcuentas
        '
        Me.lbltotalcuentas.BackColor = System.Drawing.Color.Transparent
        Me.lbltotalcuentas.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lbltotalcuentas.ForeColor = System.Drawing.Color.Blue
        Me.lbltotalcuentas.Location = New System.Drawing.Point(619, 12)
        Me.lbltotalcuentas.Name = "lbltotalcuentas"
        Me.lbltotalcuentas.Size = New System.Drawing.Size(130, 20)
        Me.lbltotalcuentas.TabIndex = 123
        Me.lbltotalcuentas.Text = "0"
        Me.lbltotalcuentas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label2.Location = New System.Drawing.Point(109, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(161, 20)
        Me.Label2.TabIndex = 122
        Me.Label2.Text = "Total Saldo en Cuentas"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Maroon
        Me.Label18.Location = New System.Drawing.Point(110, 3)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(438, 17)
        Me.Label18.TabIndex = 121
        Me.Label18.Text = "Para seleccionar una Cuenta pulse Doble Click o Enter sobre la misma"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label1.Location = New System.Drawing.Point(123, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 20)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Cuentas Registradas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(100, 90)
        Me.PictureBox2.TabIndex = 118
        Me.PictureBox2.TabStop = False
        '
        'lbltncuentas
        '
        Me.lbltncuentas.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltncuentas.ForeColor = System.Drawing.Color.Blue
        Me.lbltncuentas.Location = New System.Drawing.Point(283, 31)
        Me.lbltncuentas.Name = "lbltncuentas"
        Me.lbltncuentas.Size = New System.Drawing.Size(40, 20)
        Me.lbltncuentas.TabIndex = 119
        Me.lbltncuentas.Text = "100"
        Me.lbltncuentas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabControl2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(778, 414)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Detalles de Cuenta"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(3, 3)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(772, 408)
        Me.TabControl2.TabIndex = 9
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.tlpcuenta)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(764, 378)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Datos de Cuenta"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'tlpcuenta
        '
        Me.tlpcuenta.ColumnCount = 1
        Me.tlpcuenta.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpcuenta.Controls.Add(Me.ToolStrip2, 0, 0)
        Me.tlpcuenta.Controls.Add(Me.Panel2, 0, 1)
        Me.tlpcuenta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpcuenta.Location = New System.Drawing.Point(3, 3)
        Me.tlpcuenta.Name = "tlpcuenta"
        Me.tlpcuenta.RowCount = 3
        Me.tlpcuenta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.tlpcuenta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 314.0!))
        Me.tlpcuenta.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpcuenta.Size = New System.Drawing.Size(758, 372)
        Me.tlpcuenta.TabIndex = 8
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlnuevo, Me.tledit, Me.TlUpdateCta, Me.ToolStripSeparator7, Me.tldelete, Me.ToolStripSeparator5, Me.cmdcancel, Me.cmdsalvar, Me.ToolStripSeparator6, Me.ToolStripLabel1, Me.lblidcuenta})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(758, 41)
        Me.ToolStrip2.TabIndex = 10
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'tlnuevo
        '
        Me.tlnuevo.Image = CType(resources.GetObject("tlnuevo.Image"), System.Drawing.Image)
        Me.tlnuevo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlnuevo.Name = "tlnuevo"
        Me.tlnuevo.Size = New System.Drawing.Size(36, 38)
        Me.tlnuevo.ToolTipText = "Nueva Cuenta"
        '
        'tledit
        '
        Me.tledit.Enabled = False
        Me.tledit.Image = Global.Clinicas.My.Resources.Resources.style_edit
        Me.tledit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tledit.Name = "tledit"
        Me.tledit.Size = New System.Drawing.Size(36, 38)
        Me.tledit.ToolTipText = "Editar datos de Cuenta"
        '
        'TlUpdateCta
        '
        Me.TlUpdateCta.Image = Global.Clinicas.My.Resources.Resources.control_repeat
        Me.TlUpdateCta.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlUpdateCta.Name = "TlUpdateCta"
        Me.TlUpdateCta.Size = New System.Drawing.Size(36, 38)
        Me.TlUpdateCta.ToolTipText = "Actualizar"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 41)
        '
        'tldelete
        '
        Me.tldelete.Enabled = False
        Me.tldelete.Image = Global.Clinicas.My.Resources.Resources.cross
        Me.tldelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tldelete.Name = "tldelete"
        Me.tldelete.Size = New System.Drawing.Size(36, 38)
        Me.tldelete.ToolTipText = "Eliminar Cuenta"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 41)
        '
        'cmdcancel
        '
        Me.cmdcancel.Enabled = False
        Me.cmdcancel.Image = Global.Clinicas.My.Resources.Resources.diskcancel
        Me.cmdcancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(89, 38)
        Me.cmdcancel.Text = "Cancelar"
        Me.cmdcancel.ToolTipText = "Cancelar"
        '
        'cmdsalvar
        '
        Me.cmdsalvar.Enabled = False
        Me.cmdsalvar.Image = Global.Clinicas.My.Resources.Resources.disk
        Me.cmdsalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdsalvar.Name = "cmdsalvar"
        Me.cmdsalvar.Size = New System.Drawing.Size(100, 38)
        Me.cmdsalvar.Text = "Almacenar"
        Me.cmdsalvar.ToolTipText = "Guardar los cambios"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 41)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(64, 38)
        Me.ToolStripLabel1.Text = "ID Cuenta"
        '
        'lblidcuenta
        '
        Me.lblidcuenta.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblidcuenta.Name = "lblidcuenta"
        Me.lblidcuenta.Size = New System.Drawing.Size(15, 38)
        Me.lblidcuenta.Text = "0"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkinst4)
        Me.Panel2.Controls.Add(Me.chkins3)
        Me.Panel2.Controls.Add(Me.chkins2)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.chkins1)
        Me.Panel2.Controls.Add(Me.cmbmoneda)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtdisponible)
        Me.Panel2.Controls.Add(Me.txttipo)
        Me.Panel2.Controls.Add(Me.txtobserva)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.txttitul)
        Me.Panel2.Controls.Add(Me.txtbc)
        Me.Panel2.Controls.Add(Me.txtnc)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.Label27)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 44)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(752, 308)
        Me.Panel2.TabIndex = 8
        '
        'chkinst4
        '
        Me.chkinst4.AutoSize = True
        Me.chkinst4.Enabled = False
        Me.chkinst4.Location = New System.Drawing.Point(389, 231)
        Me.chkinst4.Name = "chkinst4"
        Me.chkinst4.Size = New System.Drawing.Size(113, 21)
        Me.chkinst4.TabIndex = 156
        Me.chkinst4.Text = "Huella Digital"
        Me.chkinst4.UseVisualStyleBackColor = True
        '
        'chkins3
        '
        Me.chkins3.AutoSize = True
        Me.chkins3.Enabled = False
        Me.chkins3.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkins3.ForeColor = System.Drawing.Color.Maroon
        Me.chkins3.Location = New System.Drawing.Point(354, 180)
        Me.chkins3.Name = "chkins3"
        Me.chkins3.Size = New System.Drawing.Size(152, 24)
        Me.chkins3.TabIndex = 155
        Me.chkins3.Text = "Cuenta Extranjera"
        Me.chkins3.UseVisualStyleBackColor = True
        '
        'chkins2
        '
        Me.chkins2.AutoSize = True
        Me.chkins2.Enabled = False
        Me.chkins2.Location = New System.Drawing.Point(286, 231)
        Me.chkins2.Name = "chkins2"
        Me.chkins2.Size = New System.Drawing.Size(97, 21)
        Me.chkins2.TabIndex = 154
        Me.chkins2.Text = "Pago Movil"
        Me.chkins2.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label14.ForeColor = System.Drawing.Color.DarkGray
        Me.Label14.Location = New System.Drawing.Point(155, 207)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(266, 24)
        Me.Label14.TabIndex = 153
        Me.Label14.Text = "Instrumentos de Transsacción"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkins1
        '
        Me.chkins1.AutoSize = True
        Me.chkins1.Enabled = False
        Me.chkins1.Location = New System.Drawing.Point(158, 231)
        Me.chkins1.Name = "chkins1"
        Me.chkins1.Size = New System.Drawing.Size(122, 21)
        Me.chkins1.TabIndex = 152
        Me.chkins1.Text = "Punto de Venta"
        Me.chkins1.UseVisualStyleBackColor = True
        '
        'cmbmoneda
        '
        Me.cmbmoneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbmoneda.Enabled = False
        Me.cmbmoneda.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbmoneda.FormattingEnabled = True
        Me.cmbmoneda.Location = New System.Drawing.Point(158, 66)
        Me.cmbmoneda.Name = "cmbmoneda"
        Me.cmbmoneda.Size = New System.Drawing.Size(148, 25)
        Me.cmbmoneda.TabIndex = 149
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(67, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 22)
        Me.Label4.TabIndex = 150
        Me.Label4.Text = "Moneda"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdisponible
        '
        Me.txtdisponible.Enabled = False
        Me.txtdisponible.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdisponible.Location = New System.Drawing.Point(158, 175)
        Me.txtdisponible.MaxLength = 20
        Me.txtdisponible.Name = "txtdisponible"
        Me.txtdisponible.Size = New System.Drawing.Size(175, 25)
        Me.txtdisponible.TabIndex = 7
        Me.txtdisponible.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txttipo
        '
        Me.txttipo.Enabled = False
        Me.txttipo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttipo.FormattingEnabled = True
        Me.txttipo.Location = New System.Drawing.Point(158, 40)
        Me.txttipo.Name = "txttipo"
        Me.txttipo.Size = New System.Drawing.Size(148, 25)
        Me.txttipo.TabIndex = 4
        '
        'txtobserva
        '
        Me.txtobserva.Enabled = False
        Me.txtobserva.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtobserva.Location = New System.Drawing.Point(158, 149)
        Me.txtobserva.MaxLength = 120
        Me.txtobserva.Name = "txtobserva"
        Me.txtobserva.Size = New System.Drawing.Size(332, 25)
        Me.txtobserva.TabIndex = 6
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label26.Location = New System.Drawing.Point(59, 149)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(97, 23)
        Me.Label26.TabIndex = 129
        Me.Label26.Text = "Observaciones"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txttitul
        '
        Me.txttitul.Enabled = False
        Me.txttitul.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttitul.Location = New System.Drawing.Point(158, 123)
        Me.txttitul.MaxLength = 120
        Me.txttitul.Name = "txttitul"
        Me.txttitul.Size = New System.Drawing.Size(332, 25)
        Me.txttitul.TabIndex = 5
        '
        'txtbc
        '
        Me.txtbc.Enabled = False
        Me.txtbc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbc.Location = New System.Drawing.Point(158, 97)
        Me.txtbc.MaxLength = 120
        Me.txtbc.Name = "txtbc"
        Me.txtbc.Size = New System.Drawing.Size(332, 25)
        Me.txtbc.TabIndex = 3
        '
        'txtnc
        '
        Me.txtnc.Enabled = False
        Me.txtnc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnc.Location = New System.Drawing.Point(158, 14)
        Me.txtnc.MaxLength = 20
        Me.txtnc.Name = "txtnc"
        Me.txtnc.Size = New System.Drawing.Size(148, 25)
        Me.txtnc.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label23.Location = New System.Drawing.Point(112, 123)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(44, 22)
        Me.Label23.TabIndex = 128
        Me.Label23.Text = "Titular"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(48, 175)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(108, 24)
        Me.Label25.TabIndex = 127
        Me.Label25.Text = "Saldo actual"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label27.Location = New System.Drawing.Point(67, 40)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(91, 22)
        Me.Label27.TabIndex = 126
        Me.Label27.Text = "Tipo"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label29.Location = New System.Drawing.Point(61, 98)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(97, 25)
        Me.Label29.TabIndex = 125
        Me.Label29.Text = "Nombre Banco"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(76, 15)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(82, 20)
        Me.Label31.TabIndex = 124
        Me.Label31.Text = "Número"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.tbl1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(764, 378)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "Movimientos"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'tbl1
        '
        Me.tbl1.ColumnCount = 1
        Me.tbl1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl1.Controls.Add(Me.db2, 0, 1)
        Me.tbl1.Controls.Add(Me.Panel3, 0, 0)
        Me.tbl1.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.tbl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbl1.Enabled = False
        Me.tbl1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tbl1.Location = New System.Drawing.Point(3, 3)
        Me.tbl1.Name = "tbl1"
        Me.tbl1.RowCount = 3
        Me.tbl1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 280.0!))
        Me.tbl1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.tbl1.Size = New System.Drawing.Size(758, 372)
        Me.tbl1.TabIndex = 9
        '
        'db2
        '
        Me.db2.AllowUserToAddRows = False
        Me.db2.AllowUserToDeleteRows = False
        Me.db2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.db2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.db2.Location = New System.Drawing.Point(3, 283)
        Me.db2.MultiSelect = False
        Me.db2.Name = "db2"
        Me.db2.ReadOnly = True
        Me.db2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db2.Size = New System.Drawing.Size(752, 59)
        Me.db2.TabIndex = 119
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.pnlfiltro)
        Me.Panel3.Controls.Add(Me.Paneladd)
        Me.Panel3.Controls.Add(Me.lblopcione)
        Me.Panel3.Controls.Add(Me.ToolStrip1)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.lbldatoscuenta)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(752, 274)
        Me.Panel3.TabIndex = 120
        '
        'pnlfiltro
        '
        Me.pnlfiltro.Controls.Add(Me.Label15)
        Me.pnlfiltro.Controls.Add(Me.Button1)
        Me.pnlfiltro.Controls.Add(Me.datefiltro)
        Me.pnlfiltro.Controls.Add(Me.Label28)
        Me.pnlfiltro.Controls.Add(Me.Button2)
        Me.pnlfiltro.Controls.Add(Me.Label34)
        Me.pnlfiltro.Location = New System.Drawing.Point(6, 206)
        Me.pnlfiltro.Name = "pnlfiltro"
        Me.pnlfiltro.Size = New System.Drawing.Size(736, 60)
        Me.pnlfiltro.TabIndex = 136
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Maroon
        Me.Label15.Location = New System.Drawing.Point(276, 26)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(263, 24)
        Me.Label15.TabIndex = 148
        Me.Label15.Text = "Preparando..."
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button1.Image = Global.Clinicas.My.Resources.Resources.add
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(545, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(86, 52)
        Me.Button1.TabIndex = 136
        Me.Button1.Text = "Buscar"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = True
        '
        'datefiltro
        '
        Me.datefiltro.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datefiltro.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.datefiltro.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.datefiltro.Location = New System.Drawing.Point(145, 25)
        Me.datefiltro.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.datefiltro.Name = "datefiltro"
        Me.datefiltro.Size = New System.Drawing.Size(103, 24)
        Me.datefiltro.TabIndex = 131
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Gray
        Me.Label28.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label28.ForeColor = System.Drawing.Color.White
        Me.Label28.Location = New System.Drawing.Point(3, 25)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(136, 25)
        Me.Label28.TabIndex = 147
        Me.Label28.Text = "Fecha de Consulta"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.DimGray
        Me.Button2.Image = Global.Clinicas.My.Resources.Resources.delete1
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(637, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 51)
        Me.Button2.TabIndex = 137
        Me.Button2.Text = "Cancelar"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.DimGray
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label34.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(0, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(736, 22)
        Me.Label34.TabIndex = 129
        Me.Label34.Text = "Filtrar movimientos del día"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Paneladd
        '
        Me.Paneladd.Controls.Add(Me.lblxy1)
        Me.Paneladd.Controls.Add(Me.lblxy2)
        Me.Paneladd.Controls.Add(Me.lblxy3)
        Me.Paneladd.Controls.Add(Me.btnadd)
        Me.Paneladd.Controls.Add(Me.Label11)
        Me.Paneladd.Controls.Add(Me.Label6)
        Me.Paneladd.Controls.Add(Me.Label9)
        Me.Paneladd.Controls.Add(Me.date2)
        Me.Paneladd.Controls.Add(Me.Label8)
        Me.Paneladd.Controls.Add(Me.lblmonecheck)
        Me.Paneladd.Controls.Add(Me.cmbfrom)
        Me.Paneladd.Controls.Add(Me.lbltipoOpera)
        Me.Paneladd.Controls.Add(Me.lblfinal)
        Me.Paneladd.Controls.Add(Me.cmbopera)
        Me.Paneladd.Controls.Add(Me.btncanceladd)
        Me.Paneladd.Controls.Add(Me.Label5)
        Me.Paneladd.Controls.Add(Me.txtref)
        Me.Paneladd.Controls.Add(Me.txtmontobs)
        Me.Paneladd.Location = New System.Drawing.Point(4, 85)
        Me.Paneladd.Name = "Paneladd"
        Me.Paneladd.Size = New System.Drawing.Size(738, 115)
        Me.Paneladd.TabIndex = 135
        '
        'lblxy1
        '
        Me.lblxy1.BackColor = System.Drawing.Color.Maroon
        Me.lblxy1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblxy1.Location = New System.Drawing.Point(246, 79)
        Me.lblxy1.Name = "lblxy1"
        Me.lblxy1.Size = New System.Drawing.Size(21, 23)
        Me.lblxy1.TabIndex = 441
        Me.lblxy1.Text = "0"
        Me.lblxy1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblxy1.Visible = False
        '
        'lblxy2
        '
        Me.lblxy2.BackColor = System.Drawing.Color.Maroon
        Me.lblxy2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblxy2.Location = New System.Drawing.Point(273, 79)
        Me.lblxy2.Name = "lblxy2"
        Me.lblxy2.Size = New System.Drawing.Size(21, 23)
        Me.lblxy2.TabIndex = 440
        Me.lblxy2.Text = "0"
        Me.lblxy2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblxy2.Visible = False
        '
        'lblxy3
        '
        Me.lblxy3.BackColor = System.Drawing.Color.Maroon
        Me.lblxy3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblxy3.Location = New System.Drawing.Point(300, 79)
        Me.lblxy3.Name = "lblxy3"
        Me.lblxy3.Size = New System.Drawing.Size(21, 23)
        Me.lblxy3.TabIndex = 439
        Me.lblxy3.Text = "0"
        Me.lblxy3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblxy3.Visible = False
        '
        'btnadd
        '
        Me.btnadd.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnadd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnadd.Image = Global.Clinicas.My.Resources.Resources.add
        Me.btnadd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnadd.Location = New System.Drawing.Point(531, 52)
        Me.btnadd.Name = "btnadd"
        Me.btnadd.Size = New System.Drawing.Size(101, 52)
        Me.btnadd.TabIndex = 136
        Me.btnadd.Text = "Incluir"
        Me.btnadd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnadd.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Gray
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(319, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 25)
        Me.Label11.TabIndex = 152
        Me.Label11.Text = "Origen"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Gray
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(3, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(99, 25)
        Me.Label6.TabIndex = 149
        Me.Label6.Text = "Nro. Referencia"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Gray
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(179, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 26)
        Me.Label9.TabIndex = 148
        Me.Label9.Text = "Operación"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'date2
        '
        Me.date2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.date2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.date2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.date2.Location = New System.Drawing.Point(70, 25)
        Me.date2.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.date2.Name = "date2"
        Me.date2.Size = New System.Drawing.Size(103, 24)
        Me.date2.TabIndex = 131
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Gray
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(3, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 25)
        Me.Label8.TabIndex = 147
        Me.Label8.Text = "Fecha"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblmonecheck
        '
        Me.lblmonecheck.BackColor = System.Drawing.Color.Gray
        Me.lblmonecheck.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonecheck.ForeColor = System.Drawing.Color.White
        Me.lblmonecheck.Location = New System.Drawing.Point(3, 79)
        Me.lblmonecheck.Name = "lblmonecheck"
        Me.lblmonecheck.Size = New System.Drawing.Size(99, 25)
        Me.lblmonecheck.TabIndex = 146
        Me.lblmonecheck.Text = "Bs."
        Me.lblmonecheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbfrom
        '
        Me.cmbfrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbfrom.Enabled = False
        Me.cmbfrom.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbfrom.FormattingEnabled = True
        Me.cmbfrom.Location = New System.Drawing.Point(386, 52)
        Me.cmbfrom.Name = "cmbfrom"
        Me.cmbfrom.Size = New System.Drawing.Size(139, 25)
        Me.cmbfrom.TabIndex = 145
        '
        'lbltipoOpera
        '
        Me.lbltipoOpera.BackColor = System.Drawing.Color.LightGray
        Me.lbltipoOpera.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltipoOpera.ForeColor = System.Drawing.Color.Maroon
        Me.lbltipoOpera.Location = New System.Drawing.Point(204, 52)
        Me.lbltipoOpera.Name = "lbltipoOpera"
        Me.lbltipoOpera.Size = New System.Drawing.Size(112, 25)
        Me.lbltipoOpera.TabIndex = 141
        Me.lbltipoOpera.Text = "No Definido"
        Me.lbltipoOpera.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblfinal
        '
        Me.lblfinal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfinal.ForeColor = System.Drawing.Color.Maroon
        Me.lblfinal.Location = New System.Drawing.Point(245, 79)
        Me.lblfinal.Name = "lblfinal"
        Me.lblfinal.Size = New System.Drawing.Size(263, 24)
        Me.lblfinal.TabIndex = 140
        Me.lblfinal.Text = "Preparando..."
        Me.lblfinal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbopera
        '
        Me.cmbopera.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbopera.FormattingEnabled = True
        Me.cmbopera.Location = New System.Drawing.Point(248, 23)
        Me.cmbopera.Name = "cmbopera"
        Me.cmbopera.Size = New System.Drawing.Size(487, 25)
        Me.cmbopera.TabIndex = 132
        '
        'btncanceladd
        '
        Me.btncanceladd.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btncanceladd.ForeColor = System.Drawing.Color.DimGray
        Me.btncanceladd.Image = Global.Clinicas.My.Resources.Resources.delete1
        Me.btncanceladd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btncanceladd.Location = New System.Drawing.Point(633, 52)
        Me.btncanceladd.Name = "btncanceladd"
        Me.btncanceladd.Size = New System.Drawing.Size(102, 51)
        Me.btncanceladd.TabIndex = 137
        Me.btncanceladd.Text = "Cancelar"
        Me.btncanceladd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btncanceladd.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.DimGray
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(738, 22)
        Me.Label5.TabIndex = 129
        Me.Label5.Text = "Operaciones Bancarias"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtref
        '
        Me.txtref.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtref.Location = New System.Drawing.Point(103, 52)
        Me.txtref.MaxLength = 15
        Me.txtref.Name = "txtref"
        Me.txtref.Size = New System.Drawing.Size(98, 25)
        Me.txtref.TabIndex = 133
        '
        'txtmontobs
        '
        Me.txtmontobs.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmontobs.Location = New System.Drawing.Point(103, 79)
        Me.txtmontobs.MaxLength = 20
        Me.txtmontobs.Name = "txtmontobs"
        Me.txtmontobs.Size = New System.Drawing.Size(136, 25)
        Me.txtmontobs.TabIndex = 135
        Me.txtmontobs.Text = "0"
        Me.txtmontobs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblopcione
        '
        Me.lblopcione.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblopcione.ForeColor = System.Drawing.Color.Maroon
        Me.lblopcione.Location = New System.Drawing.Point(344, 62)
        Me.lblopcione.Name = "lblopcione"
        Me.lblopcione.Size = New System.Drawing.Size(360, 20)
        Me.lblopcione.TabIndex = 130
        Me.lblopcione.Text = "Movimientos Actuales"
        Me.lblopcione.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.t1, Me.t2, Me.Lblmoving, Me.t3, Me.t4, Me.ToolStripSeparator3, Me.tlfitro, Me.ToolStripSeparator4, Me.tlcedit, Me.lblsaldoin, Me.txtsaldoinicia, Me.tlccancel, Me.tlcsave, Me.ToolStripSeparator2, Me.tladd, Me.tlegreso, Me.tleditc, Me.tlcremove, Me.ToolStripButton1, Me.ToolStripButton2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 23)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(752, 39)
        Me.ToolStrip1.TabIndex = 129
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        't1
        '
        Me.t1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.t1.Image = Global.Clinicas.My.Resources.Resources.ffirst
        Me.t1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.t1.Name = "t1"
        Me.t1.Size = New System.Drawing.Size(36, 36)
        Me.t1.Text = "ToolStripButton9"
        Me.t1.ToolTipText = "Ir al Inicio"
        '
        't2
        '
        Me.t2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.t2.Image = Global.Clinicas.My.Resources.Resources.fback
        Me.t2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.t2.Name = "t2"
        Me.t2.Size = New System.Drawing.Size(36, 36)
        Me.t2.Text = "ToolStripButton9"
        Me.t2.ToolTipText = "Retroceder"
        '
        'Lblmoving
        '
        Me.Lblmoving.BackColor = System.Drawing.Color.Gainsboro
        Me.Lblmoving.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Lblmoving.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lblmoving.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Lblmoving.Name = "Lblmoving"
        Me.Lblmoving.Size = New System.Drawing.Size(64, 36)
        Me.Lblmoving.Text = "nov-2015"
        '
        't3
        '
        Me.t3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.t3.Image = Global.Clinicas.My.Resources.Resources.fone
        Me.t3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.t3.Name = "t3"
        Me.t3.Size = New System.Drawing.Size(36, 36)
        Me.t3.Text = "ToolStripButton9"
        Me.t3.ToolTipText = "Avanzar"
        '
        't4
        '
        Me.t4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.t4.Image = Global.Clinicas.My.Resources.Resources.flast
        Me.t4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.t4.Name = "t4"
        Me.t4.Size = New System.Drawing.Size(36, 36)
        Me.t4.Text = "ToolStripButton9"
        Me.t4.ToolTipText = "Ir al Final"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'tlfitro
        '
        Me.tlfitro.Image = Global.Clinicas.My.Resources.Resources.application_form_magnify
        Me.tlfitro.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlfitro.Name = "tlfitro"
        Me.tlfitro.Size = New System.Drawing.Size(73, 36)
        Me.tlfitro.Text = "Filtrar"
        Me.tlfitro.ToolTipText = "Filtrar por fecha específica"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'tlcedit
        '
        Me.tlcedit.Image = Global.Clinicas.My.Resources.Resources.style_edit
        Me.tlcedit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlcedit.Name = "tlcedit"
        Me.tlcedit.Size = New System.Drawing.Size(36, 36)
        Me.tlcedit.ToolTipText = "Editar Saldo Inicial"
        '
        'lblsaldoin
        '
        Me.lblsaldoin.Name = "lblsaldoin"
        Me.lblsaldoin.Size = New System.Drawing.Size(70, 36)
        Me.lblsaldoin.Text = "Saldo Inicial"
        '
        'txtsaldoinicia
        '
        Me.txtsaldoinicia.Enabled = False
        Me.txtsaldoinicia.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtsaldoinicia.MaxLength = 20
        Me.txtsaldoinicia.Name = "txtsaldoinicia"
        Me.txtsaldoinicia.Size = New System.Drawing.Size(100, 39)
        '
        'tlccancel
        '
        Me.tlccancel.Enabled = False
        Me.tlccancel.Image = Global.Clinicas.My.Resources.Resources.diskcancel
        Me.tlccancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlccancel.Name = "tlccancel"
        Me.tlccancel.Size = New System.Drawing.Size(36, 36)
        Me.tlccancel.ToolTipText = "Cancelar los cambios"
        '
        'tlcsave
        '
        Me.tlcsave.Enabled = False
        Me.tlcsave.Image = Global.Clinicas.My.Resources.Resources.disk
        Me.tlcsave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlcsave.Name = "tlcsave"
        Me.tlcsave.Size = New System.Drawing.Size(36, 36)
        Me.tlcsave.ToolTipText = "Guardar los cambios"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'tladd
        '
        Me.tladd.Enabled = False
        Me.tladd.Image = Global.Clinicas.My.Resources.Resources.coins_add
        Me.tladd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tladd.Name = "tladd"
        Me.tladd.Size = New System.Drawing.Size(36, 36)
        Me.tladd.ToolTipText = "Registrar Ingreso"
        '
        'tlegreso
        '
        Me.tlegreso.Enabled = False
        Me.tlegreso.Image = Global.Clinicas.My.Resources.Resources.coins_delete
        Me.tlegreso.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlegreso.Name = "tlegreso"
        Me.tlegreso.Size = New System.Drawing.Size(36, 36)
        Me.tlegreso.ToolTipText = "Registrar Egreso"
        '
        'tleditc
        '
        Me.tleditc.Enabled = False
        Me.tleditc.Image = Global.Clinicas.My.Resources.Resources.editcomp
        Me.tleditc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tleditc.Name = "tleditc"
        Me.tleditc.Size = New System.Drawing.Size(36, 36)
        Me.tleditc.ToolTipText = "Modificar Campo Seleccionado"
        '
        'tlcremove
        '
        Me.tlcremove.Enabled = False
        Me.tlcremove.Image = Global.Clinicas.My.Resources.Resources.delete1
        Me.tlcremove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlcremove.Name = "tlcremove"
        Me.tlcremove.Size = New System.Drawing.Size(36, 36)
        Me.tlcremove.ToolTipText = "Eliminar Campo Seleccionado"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = Global.Clinicas.My.Resources.Resources.printer_empty
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton1.ToolTipText = "Imprimir Conciliación"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = Global.Clinicas.My.Resources.Resources.arrow_switch
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton2.ToolTipText = "Exportar"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(268, 20)
        Me.Label3.TabIndex = 128
        Me.Label3.Text = "Movimientos Actuales"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbldatoscuenta
        '
        Me.lbldatoscuenta.BackColor = System.Drawing.Color.Olive
        Me.lbldatoscuenta.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbldatoscuenta.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldatoscuenta.ForeColor = System.Drawing.Color.White
        Me.lbldatoscuenta.Location = New System.Drawing.Point(0, 0)
        Me.lbldatoscuenta.Name = "lbldatoscuenta"
        Me.lbldatoscuenta.Size = New System.Drawing.Size(752, 23)
        Me.lbldatoscuenta.TabIndex = 119
        Me.lbldatoscuenta.Text = "Mis Cuentas Bancarias"
        Me.lbldatoscuenta.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblp1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbla1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbla2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblp2, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbla3, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblp3, 7, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 348)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(752, 21)
        Me.TableLayoutPanel1.TabIndex = 121
        '
        'lblp1
        '
        Me.lblp1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblp1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblp1.Location = New System.Drawing.Point(121, 0)
        Me.lblp1.Name = "lblp1"
        Me.lblp1.Size = New System.Drawing.Size(112, 21)
        Me.lblp1.TabIndex = 102
        Me.lblp1.Text = "0"
        Me.lblp1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbla1
        '
        Me.lbla1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbla1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbla1.Location = New System.Drawing.Point(3, 0)
        Me.lbla1.Name = "lbla1"
        Me.lbla1.Size = New System.Drawing.Size(112, 21)
        Me.lbla1.TabIndex = 101
        Me.lbla1.Text = "T. Ingresos Bs. "
        Me.lbla1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbla2
        '
        Me.lbla2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbla2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbla2.Location = New System.Drawing.Point(259, 0)
        Me.lbla2.Name = "lbla2"
        Me.lbla2.Size = New System.Drawing.Size(112, 21)
        Me.lbla2.TabIndex = 103
        Me.lbla2.Text = "T. Ingresos Bs. "
        Me.lbla2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblp2
        '
        Me.lblp2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblp2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblp2.Location = New System.Drawing.Point(377, 0)
        Me.lblp2.Name = "lblp2"
        Me.lblp2.Size = New System.Drawing.Size(112, 21)
        Me.lblp2.TabIndex = 104
        Me.lblp2.Text = "0"
        Me.lblp2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbla3
        '
        Me.lbla3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbla3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbla3.Location = New System.Drawing.Point(515, 0)
        Me.lbla3.Name = "lbla3"
        Me.lbla3.Size = New System.Drawing.Size(112, 21)
        Me.lbla3.TabIndex = 105
        Me.lbla3.Text = "T. Ingresos Bs. "
        Me.lbla3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblp3
        '
        Me.lblp3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblp3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblp3.Location = New System.Drawing.Point(633, 0)
        Me.lblp3.Name = "lblp3"
        Me.lblp3.Size = New System.Drawing.Size(116, 21)
        Me.lblp3.TabIndex = 106
        Me.lblp3.Text = "0"
        Me.lblp3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.ToolStripSeparator8, Me.ToolStripButton4, Me.tlexit})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(786, 39)
        Me.ToolStrip3.Stretch = True
        Me.ToolStrip3.TabIndex = 216
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.AutoSize = False
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel2.ForeColor = System.Drawing.Color.Navy
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(500, 36)
        Me.ToolStripLabel2.Text = "Bancos y conciliaciones"
        Me.ToolStripLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Image = Global.Clinicas.My.Resources.Resources.control_repeat
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton4.ToolTipText = "Actualizar"
        '
        'tlexit
        '
        Me.tlexit.Image = Global.Clinicas.My.Resources.Resources.door_out
        Me.tlexit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlexit.Name = "tlexit"
        Me.tlexit.Size = New System.Drawing.Size(65, 36)
        Me.tlexit.Text = "Salir"
        Me.tlexit.ToolTipText = "Salir sin Guardar los cambios"
        '
        'Bancos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(786, 507)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip3)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Bancos"
        Me.Text = "Bancos, Cheques y Conciliaciones"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.db1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.tlpcuenta.ResumeLayout(False)
        Me.tlpcuenta.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.tbl1.ResumeLayout(False)
        CType(Me.db2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlfiltro.ResumeLayout(False)
        Me.Paneladd.ResumeLayout(False)
        Me.Paneladd.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
