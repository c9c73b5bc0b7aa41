Partial Class gastos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(gastos))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Dbcompra = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblopcione = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbtiposall = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TodasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblpordonde = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlbutton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ListadoGeneralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListadTotalizadoPorRubroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnrevisar = New System.Windows.Forms.ToolStripButton()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.date2 = New System.Windows.Forms.DateTimePicker()
        Me.cmbmoving = New System.Windows.Forms.ComboBox()
        Me.date1 = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblitemsall = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.LblTotalMoneda1 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.PanelX = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblpigtf = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtigtf = New System.Windows.Forms.TextBox()
        Me.lblpcostopercibido = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtpercibido = New System.Windows.Forms.TextBox()
        Me.chkentra = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.chknodeducible = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.txtdescribo = New System.Windows.Forms.TextBox()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.cmbgastos = New System.Windows.Forms.ComboBox()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txttasacambio = New System.Windows.Forms.TextBox()
        Me.cmbtipomenda = New System.Windows.Forms.ComboBox()
        Me.txtdateaplica = New System.Windows.Forms.DateTimePicker()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.txtdatevence = New System.Windows.Forms.DateTimePicker()
        Me.txtdateemite = New System.Windows.Forms.DateTimePicker()
        Me.Label207 = New System.Windows.Forms.Label()
        Me.txtnvinculotne = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtna = New System.Windows.Forms.TextBox()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.txtnumfac = New System.Windows.Forms.TextBox()
        Me.txtcontrol = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cmbcaracteristicas = New System.Windows.Forms.ComboBox()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.cmbdeudadefine = New System.Windows.Forms.ComboBox()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.cmbcondicion = New System.Windows.Forms.ComboBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.cmbtipodoc = New System.Windows.Forms.ComboBox()
        Me.txtprov = New System.Windows.Forms.TextBox()
        Me.txtrifprov = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtidprov = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblchequestyle = New System.Windows.Forms.Label()
        Me.lblfulprot = New System.Windows.Forms.Label()
        Me.lblmainubica = New System.Windows.Forms.Label()
        Me.lblpagadodeuda = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lbldoc1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lbltotalGasto = New System.Windows.Forms.Label()
        Me.lblcompran = New System.Windows.Forms.Label()
        Me.lblpcostoexento = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbli4 = New System.Windows.Forms.Label()
        Me.lblpcosto4 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblpcosto3 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.lblpcosto2 = New System.Windows.Forms.Label()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.lblpcosto1 = New System.Windows.Forms.Label()
        Me.lblformat = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lbli3 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbli2 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lbli1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtbase4 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtexento = New System.Windows.Forms.TextBox()
        Me.txtbase3 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.txtbase2 = New System.Windows.Forms.TextBox()
        Me.txtbase1 = New System.Windows.Forms.TextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlnew = New System.Windows.Forms.ToolStripButton()
        Me.tledit = New System.Windows.Forms.ToolStripButton()
        Me.tlkill = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnfin = New System.Windows.Forms.ToolStripButton()
        Me.btnaplica = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblformula = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.label48 = New System.Windows.Forms.ToolStripLabel()
        Me.lbltotal1clon = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnpagos = New System.Windows.Forms.ToolStripButton()
        Me.lblpgonc = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblpagado = New System.Windows.Forms.ToolStripLabel()
        Me.tl1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pb1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EjecutarUnaVerificaciónDeReferenciasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tpl1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DBPrepara = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.LblTotalMoneda2 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.Dbcompra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.PanelX.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DBPrepara, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 505)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(776, 475)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Historico de Gastos y Servicios"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Dbcompra, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 121.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(776, 475)
        Me.TableLayoutPanel3.TabIndex = 9
        '
        'Dbcompra
        '
        Me.Dbcompra.AllowUserToAddRows = False
        Me.Dbcompra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dbcompra.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn4, Me.Column25, Me.Column26, Me.Column27, Me.Column28, Me.Column29, Me.Column30, Me.Column31})
        Me.Dbcompra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dbcompra.Location = New System.Drawing.Point(3, 124)
        Me.Dbcompra.Name = "Dbcompra"
        Me.Dbcompra.ReadOnly = True
        Me.Dbcompra.Size = New System.Drawing.Size(770, 318)
        Me.Dbcompra.TabIndex = 7
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Referencia"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Fecha"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Factura"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Control"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "ID Prov"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Proveedor"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Rif"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Vencimiento"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Moneda"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "% Desc"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "% Desc"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "%Desc"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'Column25
        '
        Me.Column25.HeaderText = "Recargo"
        Me.Column25.Name = "Column25"
        Me.Column25.ReadOnly = True
        '
        'Column26
        '
        Me.Column26.HeaderText = "Estado"
        Me.Column26.Name = "Column26"
        Me.Column26.ReadOnly = True
        '
        'Column27
        '
        Me.Column27.HeaderText = "Aplicada"
        Me.Column27.Name = "Column27"
        Me.Column27.ReadOnly = True
        '
        'Column28
        '
        Me.Column28.HeaderText = "Calcular IVA"
        Me.Column28.Name = "Column28"
        Me.Column28.ReadOnly = True
        Me.Column28.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column28.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column29
        '
        Me.Column29.HeaderText = "Total Compra"
        Me.Column29.Name = "Column29"
        Me.Column29.ReadOnly = True
        '
        'Column30
        '
        Me.Column30.HeaderText = "Usuario"
        Me.Column30.Name = "Column30"
        Me.Column30.ReadOnly = True
        '
        'Column31
        '
        Me.Column31.HeaderText = "Equipo"
        Me.Column31.Name = "Column31"
        Me.Column31.ReadOnly = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(770, 115)
        Me.Panel3.TabIndex = 35
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblopcione)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.cmbtiposall)
        Me.Panel2.Controls.Add(Me.Label39)
        Me.Panel2.Controls.Add(Me.ToolStrip3)
        Me.Panel2.Controls.Add(Me.Label41)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label72)
        Me.Panel2.Controls.Add(Me.date2)
        Me.Panel2.Controls.Add(Me.cmbmoving)
        Me.Panel2.Controls.Add(Me.date1)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(770, 115)
        Me.Panel2.TabIndex = 211
        '
        'lblopcione
        '
        Me.lblopcione.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.lblopcione.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblopcione.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblopcione.ForeColor = System.Drawing.Color.White
        Me.lblopcione.Location = New System.Drawing.Point(0, 39)
        Me.lblopcione.Name = "lblopcione"
        Me.lblopcione.Size = New System.Drawing.Size(770, 20)
        Me.lblopcione.TabIndex = 314
        Me.lblopcione.Text = "Listado Histórico de Gastos"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label8.Location = New System.Drawing.Point(362, 67)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 15)
        Me.Label8.TabIndex = 225
        Me.Label8.Text = "Tipo de Gasto"
        '
        'cmbtiposall
        '
        Me.cmbtiposall.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtiposall.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbtiposall.FormattingEnabled = True
        Me.cmbtiposall.Location = New System.Drawing.Point(447, 62)
        Me.cmbtiposall.MaxLength = 70
        Me.cmbtiposall.Name = "cmbtiposall"
        Me.cmbtiposall.Size = New System.Drawing.Size(217, 25)
        Me.cmbtiposall.TabIndex = 224
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label39.Location = New System.Drawing.Point(6, 67)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(57, 15)
        Me.Label39.TabIndex = 49
        Me.Label39.Text = "Opciones"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripSeparator14, Me.ToolStripDropDownButton3, Me.lblpordonde, Me.ToolStripSeparator13, Me.ToolStripSeparator15, Me.tlbutton1, Me.ToolStripSeparator8, Me.ToolStripButton4, Me.btnrevisar})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(770, 39)
        Me.ToolStrip3.TabIndex = 48
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(111, 36)
        Me.ToolStripButton2.Text = "Nuevo Gasto"
        Me.ToolStripButton2.ToolTipText = "Nuevo Gasto"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripDropDownButton3
        '
        Me.ToolStripDropDownButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem1, Me.TodasToolStripMenuItem})
        Me.ToolStripDropDownButton3.Image = My.Resources.Resources.application_form_magnify
        Me.ToolStripDropDownButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        Me.ToolStripDropDownButton3.Size = New System.Drawing.Size(82, 36)
        Me.ToolStripDropDownButton3.Text = "Filtrar"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(133, 22)
        Me.ToolStripMenuItem4.Text = "Fiscales"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(133, 22)
        Me.ToolStripMenuItem1.Text = "No Fiscales"
        '
        'TodasToolStripMenuItem
        '
        Me.TodasToolStripMenuItem.Name = "TodasToolStripMenuItem"
        Me.TodasToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.TodasToolStripMenuItem.Text = "Todas"
        '
        'lblpordonde
        '
        Me.lblpordonde.ForeColor = System.Drawing.Color.Maroon
        Me.lblpordonde.Name = "lblpordonde"
        Me.lblpordonde.Size = New System.Drawing.Size(37, 36)
        Me.lblpordonde.Text = "Todas"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 39)
        '
        'tlbutton1
        '
        Me.tlbutton1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tlbutton1.Image = My.Resources.Resources.accept
        Me.tlbutton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbutton1.Name = "tlbutton1"
        Me.tlbutton1.Size = New System.Drawing.Size(95, 36)
        Me.tlbutton1.Text = "Consultar"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListadoGeneralToolStripMenuItem, Me.ListadTotalizadoPorRubroToolStripMenuItem})
        Me.ToolStripButton4.Image = My.Resources.Resources.printer_empty
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(45, 36)
        Me.ToolStripButton4.ToolTipText = "Imprimir listado"
        '
        'ListadoGeneralToolStripMenuItem
        '
        Me.ListadoGeneralToolStripMenuItem.Name = "ListadoGeneralToolStripMenuItem"
        Me.ListadoGeneralToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ListadoGeneralToolStripMenuItem.Text = "Listado general"
        '
        'ListadTotalizadoPorRubroToolStripMenuItem
        '
        Me.ListadTotalizadoPorRubroToolStripMenuItem.Name = "ListadTotalizadoPorRubroToolStripMenuItem"
        Me.ListadTotalizadoPorRubroToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ListadTotalizadoPorRubroToolStripMenuItem.Text = "Listado totalizado por tipo de gasto"
        '
        'btnrevisar
        '
        Me.btnrevisar.Image = My.Resources.Resources.arrow_switch
        Me.btnrevisar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnrevisar.Name = "btnrevisar"
        Me.btnrevisar.Size = New System.Drawing.Size(36, 36)
        Me.btnrevisar.ToolTipText = "Exportar listado"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label41.ForeColor = System.Drawing.Color.Maroon
        Me.Label41.Location = New System.Drawing.Point(366, 94)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(375, 17)
        Me.Label41.TabIndex = 47
        Me.Label41.Text = "Seleccione los filtros y fecha, luego Pulse en el Botón Consultar"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(48, 90)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(15, 17)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "0"
        Me.Label16.Visible = False
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.ForeColor = System.Drawing.Color.Gray
        Me.Label72.Location = New System.Drawing.Point(66, 94)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(45, 17)
        Me.Label72.TabIndex = 40
        Me.Label72.Text = "Desde"
        '
        'date2
        '
        Me.date2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.date2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.date2.Location = New System.Drawing.Point(262, 88)
        Me.date2.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.date2.Name = "date2"
        Me.date2.Size = New System.Drawing.Size(94, 25)
        Me.date2.TabIndex = 44
        '
        'cmbmoving
        '
        Me.cmbmoving.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbmoving.FormattingEnabled = True
        Me.cmbmoving.Location = New System.Drawing.Point(69, 62)
        Me.cmbmoving.Name = "cmbmoving"
        Me.cmbmoving.Size = New System.Drawing.Size(287, 25)
        Me.cmbmoving.TabIndex = 39
        '
        'date1
        '
        Me.date1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.date1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.date1.Location = New System.Drawing.Point(112, 88)
        Me.date1.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.date1.Name = "date1"
        Me.date1.Size = New System.Drawing.Size(94, 25)
        Me.date1.TabIndex = 13
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Gray
        Me.Label20.Location = New System.Drawing.Point(212, 94)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(41, 17)
        Me.Label20.TabIndex = 41
        Me.Label20.Text = "Hasta"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label32, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblitemsall, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblTotalMoneda2, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label22, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblTotalMoneda1, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label31, 4, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 448)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(770, 24)
        Me.TableLayoutPanel1.TabIndex = 36
        '
        'lblitemsall
        '
        Me.lblitemsall.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblitemsall.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblitemsall.ForeColor = System.Drawing.Color.DimGray
        Me.lblitemsall.Location = New System.Drawing.Point(92, 0)
        Me.lblitemsall.Name = "lblitemsall"
        Me.lblitemsall.Size = New System.Drawing.Size(32, 24)
        Me.lblitemsall.TabIndex = 45
        Me.lblitemsall.Text = "0"
        Me.lblitemsall.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Gray
        Me.Label22.Location = New System.Drawing.Point(3, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(83, 24)
        Me.Label22.TabIndex = 44
        Me.Label22.Text = "Documentos"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTotalMoneda1
        '
        Me.LblTotalMoneda1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalMoneda1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblTotalMoneda1.Location = New System.Drawing.Point(290, 0)
        Me.LblTotalMoneda1.Name = "LblTotalMoneda1"
        Me.LblTotalMoneda1.Size = New System.Drawing.Size(154, 24)
        Me.LblTotalMoneda1.TabIndex = 43
        Me.LblTotalMoneda1.Text = "0"
        Me.LblTotalMoneda1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.PanelX)
        Me.TabPage1.Controls.Add(Me.ToolStrip1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(776, 475)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Gastos / Servicios"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'PanelX
        '
        Me.PanelX.AutoScroll = True
        Me.PanelX.Controls.Add(Me.Panel1)
        Me.PanelX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelX.Location = New System.Drawing.Point(3, 42)
        Me.PanelX.Name = "PanelX"
        Me.PanelX.Size = New System.Drawing.Size(770, 430)
        Me.PanelX.TabIndex = 223
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.lblpigtf)
        Me.Panel1.Controls.Add(Me.Label44)
        Me.Panel1.Controls.Add(Me.txtigtf)
        Me.Panel1.Controls.Add(Me.lblpcostopercibido)
        Me.Panel1.Controls.Add(Me.Label42)
        Me.Panel1.Controls.Add(Me.txtpercibido)
        Me.Panel1.Controls.Add(Me.chkentra)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.chknodeducible)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label162)
        Me.Panel1.Controls.Add(Me.txtdescribo)
        Me.Panel1.Controls.Add(Me.Label173)
        Me.Panel1.Controls.Add(Me.cmbgastos)
        Me.Panel1.Controls.Add(Me.Label172)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txttasacambio)
        Me.Panel1.Controls.Add(Me.cmbtipomenda)
        Me.Panel1.Controls.Add(Me.txtdateaplica)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.Label95)
        Me.Panel1.Controls.Add(Me.Label170)
        Me.Panel1.Controls.Add(Me.txtdatevence)
        Me.Panel1.Controls.Add(Me.txtdateemite)
        Me.Panel1.Controls.Add(Me.Label207)
        Me.Panel1.Controls.Add(Me.txtnvinculotne)
        Me.Panel1.Controls.Add(Me.Label74)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.txtna)
        Me.Panel1.Controls.Add(Me.Label171)
        Me.Panel1.Controls.Add(Me.txtnumfac)
        Me.Panel1.Controls.Add(Me.txtcontrol)
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.cmbcaracteristicas)
        Me.Panel1.Controls.Add(Me.Label124)
        Me.Panel1.Controls.Add(Me.cmbdeudadefine)
        Me.Panel1.Controls.Add(Me.Label164)
        Me.Panel1.Controls.Add(Me.cmbcondicion)
        Me.Panel1.Controls.Add(Me.Label126)
        Me.Panel1.Controls.Add(Me.cmbtipodoc)
        Me.Panel1.Controls.Add(Me.txtprov)
        Me.Panel1.Controls.Add(Me.txtrifprov)
        Me.Panel1.Controls.Add(Me.Button10)
        Me.Panel1.Controls.Add(Me.Label33)
        Me.Panel1.Controls.Add(Me.txtidprov)
        Me.Panel1.Controls.Add(Me.Label34)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.lblpagadodeuda)
        Me.Panel1.Controls.Add(Me.Label70)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label36)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.lbldoc1)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.lbltotalGasto)
        Me.Panel1.Controls.Add(Me.lblcompran)
        Me.Panel1.Controls.Add(Me.lblpcostoexento)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lbli4)
        Me.Panel1.Controls.Add(Me.lblpcosto4)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.lblpcosto3)
        Me.Panel1.Controls.Add(Me.Label46)
        Me.Panel1.Controls.Add(Me.lblpcosto2)
        Me.Panel1.Controls.Add(Me.Label153)
        Me.Panel1.Controls.Add(Me.lblpcosto1)
        Me.Panel1.Controls.Add(Me.lblformat)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.lbli3)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.lbli2)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.lbli1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.txtbase4)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label37)
        Me.Panel1.Controls.Add(Me.txtexento)
        Me.Panel1.Controls.Add(Me.txtbase3)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.txtbase2)
        Me.Panel1.Controls.Add(Me.txtbase1)
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(747, 708)
        Me.Panel1.TabIndex = 222
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.DarkGray
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(489, 494)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 92)
        Me.Label11.TabIndex = 570
        Me.Label11.Text = "Bs.$$$"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpigtf
        '
        Me.lblpigtf.BackColor = System.Drawing.Color.DarkGray
        Me.lblpigtf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpigtf.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblpigtf.ForeColor = System.Drawing.Color.White
        Me.lblpigtf.Location = New System.Drawing.Point(570, 557)
        Me.lblpigtf.Name = "lblpigtf"
        Me.lblpigtf.Size = New System.Drawing.Size(156, 29)
        Me.lblpigtf.TabIndex = 569
        Me.lblpigtf.Text = "0"
        Me.lblpigtf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label44.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Location = New System.Drawing.Point(571, 493)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(155, 29)
        Me.Label44.TabIndex = 568
        Me.Label44.Text = "Otros Impuestos"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtigtf
        '
        Me.txtigtf.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtigtf.Location = New System.Drawing.Point(571, 525)
        Me.txtigtf.MaxLength = 14
        Me.txtigtf.Name = "txtigtf"
        Me.txtigtf.Size = New System.Drawing.Size(155, 29)
        Me.txtigtf.TabIndex = 567
        Me.txtigtf.Tag = "."
        Me.txtigtf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblpcostopercibido
        '
        Me.lblpcostopercibido.BackColor = System.Drawing.Color.DarkGray
        Me.lblpcostopercibido.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpcostopercibido.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblpcostopercibido.ForeColor = System.Drawing.Color.White
        Me.lblpcostopercibido.Location = New System.Drawing.Point(254, 557)
        Me.lblpcostopercibido.Name = "lblpcostopercibido"
        Me.lblpcostopercibido.Size = New System.Drawing.Size(156, 29)
        Me.lblpcostopercibido.TabIndex = 566
        Me.lblpcostopercibido.Text = "0"
        Me.lblpcostopercibido.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Gainsboro
        Me.Label42.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.Location = New System.Drawing.Point(255, 493)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(155, 29)
        Me.Label42.TabIndex = 565
        Me.Label42.Text = "Percibido"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtpercibido
        '
        Me.txtpercibido.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpercibido.Location = New System.Drawing.Point(255, 525)
        Me.txtpercibido.MaxLength = 14
        Me.txtpercibido.Name = "txtpercibido"
        Me.txtpercibido.Size = New System.Drawing.Size(155, 29)
        Me.txtpercibido.TabIndex = 564
        Me.txtpercibido.Tag = "."
        Me.txtpercibido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkentra
        '
        Me.chkentra.AutoSize = True
        Me.chkentra.Enabled = False
        Me.chkentra.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkentra.Location = New System.Drawing.Point(592, 329)
        Me.chkentra.Name = "chkentra"
        Me.chkentra.Size = New System.Drawing.Size(15, 14)
        Me.chkentra.TabIndex = 558
        Me.chkentra.UseVisualStyleBackColor = True
        Me.chkentra.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.Maroon
        Me.Label4.Location = New System.Drawing.Point(11, 592)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(715, 19)
        Me.Label4.TabIndex = 557
        Me.Label4.Text = "Resumen y Aplicación"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label30.ForeColor = System.Drawing.Color.Maroon
        Me.Label30.Location = New System.Drawing.Point(4, 341)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(734, 19)
        Me.Label30.TabIndex = 556
        Me.Label30.Text = "Costos, Valores y Totales"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label28.ForeColor = System.Drawing.Color.Maroon
        Me.Label28.Location = New System.Drawing.Point(8, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(482, 15)
        Me.Label28.TabIndex = 555
        Me.Label28.Text = "Proveedor"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label26.ForeColor = System.Drawing.Color.Maroon
        Me.Label26.Location = New System.Drawing.Point(7, 55)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(734, 19)
        Me.Label26.TabIndex = 554
        Me.Label26.Text = "Datos del Documento"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Gainsboro
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(212, 292)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(374, 20)
        Me.Label9.TabIndex = 553
        Me.Label9.Text = "Específico"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Gainsboro
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(8, 292)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(198, 20)
        Me.Label25.TabIndex = 552
        Me.Label25.Text = "Tipo de Gasto"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chknodeducible
        '
        Me.chknodeducible.AutoSize = True
        Me.chknodeducible.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.chknodeducible.Location = New System.Drawing.Point(592, 304)
        Me.chknodeducible.Name = "chknodeducible"
        Me.chknodeducible.Size = New System.Drawing.Size(134, 19)
        Me.chknodeducible.TabIndex = 230
        Me.chknodeducible.Text = "Gasto No deducible"
        Me.chknodeducible.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.Maroon
        Me.Label21.Location = New System.Drawing.Point(8, 270)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(303, 16)
        Me.Label21.TabIndex = 551
        Me.Label21.Text = "Descripción y concepto"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label162
        '
        Me.Label162.BackColor = System.Drawing.Color.DarkGray
        Me.Label162.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label162.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label162.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label162.Location = New System.Drawing.Point(688, 240)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(53, 25)
        Me.Label162.TabIndex = 547
        Me.Label162.Text = "Bs.$$$"
        Me.Label162.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdescribo
        '
        Me.txtdescribo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdescribo.Location = New System.Drawing.Point(212, 313)
        Me.txtdescribo.MaxLength = 70
        Me.txtdescribo.Name = "txtdescribo"
        Me.txtdescribo.Size = New System.Drawing.Size(374, 25)
        Me.txtdescribo.TabIndex = 226
        '
        'Label173
        '
        Me.Label173.BackColor = System.Drawing.Color.Gainsboro
        Me.Label173.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.Label173.ForeColor = System.Drawing.Color.Black
        Me.Label173.Location = New System.Drawing.Point(542, 219)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(199, 20)
        Me.Label173.TabIndex = 550
        Me.Label173.Text = "Tasa de Cambio"
        Me.Label173.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbgastos
        '
        Me.cmbgastos.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbgastos.FormattingEnabled = True
        Me.cmbgastos.Location = New System.Drawing.Point(9, 313)
        Me.cmbgastos.MaxLength = 70
        Me.cmbgastos.Name = "cmbgastos"
        Me.cmbgastos.Size = New System.Drawing.Size(197, 25)
        Me.cmbgastos.TabIndex = 223
        '
        'Label172
        '
        Me.Label172.BackColor = System.Drawing.Color.Gainsboro
        Me.Label172.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.Label172.ForeColor = System.Drawing.Color.Black
        Me.Label172.Location = New System.Drawing.Point(409, 219)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(132, 20)
        Me.Label172.TabIndex = 549
        Me.Label172.Text = "Moneda"
        Me.Label172.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label15.ForeColor = System.Drawing.Color.Maroon
        Me.Label15.Location = New System.Drawing.Point(409, 199)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(332, 16)
        Me.Label15.TabIndex = 548
        Me.Label15.Text = "Moneda de Documento"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txttasacambio
        '
        Me.txttasacambio.Location = New System.Drawing.Point(541, 240)
        Me.txttasacambio.MaxLength = 15
        Me.txttasacambio.Name = "txttasacambio"
        Me.txttasacambio.Size = New System.Drawing.Size(145, 25)
        Me.txttasacambio.TabIndex = 546
        Me.txttasacambio.Tag = "."
        Me.txttasacambio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbtipomenda
        '
        Me.cmbtipomenda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtipomenda.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbtipomenda.FormattingEnabled = True
        Me.cmbtipomenda.Location = New System.Drawing.Point(409, 240)
        Me.cmbtipomenda.MaxLength = 5
        Me.cmbtipomenda.Name = "cmbtipomenda"
        Me.cmbtipomenda.Size = New System.Drawing.Size(130, 25)
        Me.cmbtipomenda.TabIndex = 545
        '
        'txtdateaplica
        '
        Me.txtdateaplica.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtdateaplica.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtdateaplica.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtdateaplica.Location = New System.Drawing.Point(274, 241)
        Me.txtdateaplica.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.txtdateaplica.Name = "txtdateaplica"
        Me.txtdateaplica.Size = New System.Drawing.Size(129, 23)
        Me.txtdateaplica.TabIndex = 544
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.help_here
        Me.PictureBox2.Location = New System.Drawing.Point(274, 219)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 539
        Me.PictureBox2.TabStop = False
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Gainsboro
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(275, 219)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(128, 20)
        Me.Label17.TabIndex = 543
        Me.Label17.Text = "Registro"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Gainsboro
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(142, 219)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(129, 20)
        Me.Label19.TabIndex = 542
        Me.Label19.Text = "Vencimiento"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label95
        '
        Me.Label95.BackColor = System.Drawing.Color.Gainsboro
        Me.Label95.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.Label95.ForeColor = System.Drawing.Color.Black
        Me.Label95.Location = New System.Drawing.Point(8, 218)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(131, 20)
        Me.Label95.TabIndex = 541
        Me.Label95.Text = "Emisión"
        Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label170
        '
        Me.Label170.BackColor = System.Drawing.Color.Transparent
        Me.Label170.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label170.ForeColor = System.Drawing.Color.Maroon
        Me.Label170.Location = New System.Drawing.Point(8, 199)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(303, 16)
        Me.Label170.TabIndex = 540
        Me.Label170.Text = "Fechas de Documento"
        Me.Label170.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtdatevence
        '
        Me.txtdatevence.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtdatevence.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtdatevence.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtdatevence.Location = New System.Drawing.Point(142, 241)
        Me.txtdatevence.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.txtdatevence.Name = "txtdatevence"
        Me.txtdatevence.Size = New System.Drawing.Size(129, 23)
        Me.txtdatevence.TabIndex = 538
        '
        'txtdateemite
        '
        Me.txtdateemite.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtdateemite.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtdateemite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtdateemite.Location = New System.Drawing.Point(8, 240)
        Me.txtdateemite.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.txtdateemite.Name = "txtdateemite"
        Me.txtdateemite.Size = New System.Drawing.Size(131, 23)
        Me.txtdateemite.TabIndex = 537
        '
        'Label207
        '
        Me.Label207.BackColor = System.Drawing.Color.Gainsboro
        Me.Label207.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label207.ForeColor = System.Drawing.Color.Black
        Me.Label207.Location = New System.Drawing.Point(542, 150)
        Me.Label207.Name = "Label207"
        Me.Label207.Size = New System.Drawing.Size(199, 20)
        Me.Label207.TabIndex = 536
        Me.Label207.Text = "Vinculada a Nota de Entrega"
        Me.Label207.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtnvinculotne
        '
        Me.txtnvinculotne.Location = New System.Drawing.Point(542, 171)
        Me.txtnvinculotne.MaxLength = 20
        Me.txtnvinculotne.Name = "txtnvinculotne"
        Me.txtnvinculotne.Size = New System.Drawing.Size(199, 25)
        Me.txtnvinculotne.TabIndex = 535
        '
        'Label74
        '
        Me.Label74.BackColor = System.Drawing.Color.Gainsboro
        Me.Label74.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.Location = New System.Drawing.Point(343, 150)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(160, 20)
        Me.Label74.TabIndex = 534
        Me.Label74.Text = "Factura Afectada"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Gainsboro
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(171, 150)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(167, 20)
        Me.Label13.TabIndex = 533
        Me.Label13.Text = "Control"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Gainsboro
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(7, 150)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(160, 20)
        Me.Label14.TabIndex = 532
        Me.Label14.Text = "Factura #"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtna
        '
        Me.txtna.Enabled = False
        Me.txtna.Location = New System.Drawing.Point(343, 171)
        Me.txtna.MaxLength = 20
        Me.txtna.Name = "txtna"
        Me.txtna.Size = New System.Drawing.Size(160, 25)
        Me.txtna.TabIndex = 530
        '
        'Label171
        '
        Me.Label171.BackColor = System.Drawing.Color.Transparent
        Me.Label171.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label171.ForeColor = System.Drawing.Color.Maroon
        Me.Label171.Location = New System.Drawing.Point(7, 130)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(734, 19)
        Me.Label171.TabIndex = 531
        Me.Label171.Text = "Números de Documento"
        Me.Label171.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtnumfac
        '
        Me.txtnumfac.Location = New System.Drawing.Point(7, 171)
        Me.txtnumfac.MaxLength = 20
        Me.txtnumfac.Name = "txtnumfac"
        Me.txtnumfac.Size = New System.Drawing.Size(160, 25)
        Me.txtnumfac.TabIndex = 528
        '
        'txtcontrol
        '
        Me.txtcontrol.Location = New System.Drawing.Point(171, 171)
        Me.txtcontrol.MaxLength = 20
        Me.txtcontrol.Name = "txtcontrol"
        Me.txtcontrol.Size = New System.Drawing.Size(167, 25)
        Me.txtcontrol.TabIndex = 529
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Gainsboro
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(171, 80)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(167, 20)
        Me.Label38.TabIndex = 527
        Me.Label38.Text = "Características"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbcaracteristicas
        '
        Me.cmbcaracteristicas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbcaracteristicas.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbcaracteristicas.FormattingEnabled = True
        Me.cmbcaracteristicas.Location = New System.Drawing.Point(171, 102)
        Me.cmbcaracteristicas.MaxLength = 70
        Me.cmbcaracteristicas.Name = "cmbcaracteristicas"
        Me.cmbcaracteristicas.Size = New System.Drawing.Size(167, 25)
        Me.cmbcaracteristicas.TabIndex = 225
        '
        'Label124
        '
        Me.Label124.BackColor = System.Drawing.Color.Gainsboro
        Me.Label124.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label124.ForeColor = System.Drawing.Color.Black
        Me.Label124.Location = New System.Drawing.Point(542, 80)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(199, 20)
        Me.Label124.TabIndex = 526
        Me.Label124.Text = "Definición de Deuda"
        Me.Label124.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbdeudadefine
        '
        Me.cmbdeudadefine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbdeudadefine.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbdeudadefine.FormattingEnabled = True
        Me.cmbdeudadefine.Location = New System.Drawing.Point(542, 102)
        Me.cmbdeudadefine.MaxLength = 70
        Me.cmbdeudadefine.Name = "cmbdeudadefine"
        Me.cmbdeudadefine.Size = New System.Drawing.Size(199, 25)
        Me.cmbdeudadefine.TabIndex = 525
        '
        'Label164
        '
        Me.Label164.BackColor = System.Drawing.Color.Gainsboro
        Me.Label164.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label164.ForeColor = System.Drawing.Color.Black
        Me.Label164.Location = New System.Drawing.Point(343, 80)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(196, 20)
        Me.Label164.TabIndex = 524
        Me.Label164.Text = "Condición"
        Me.Label164.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbcondicion
        '
        Me.cmbcondicion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbcondicion.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbcondicion.FormattingEnabled = True
        Me.cmbcondicion.Location = New System.Drawing.Point(343, 102)
        Me.cmbcondicion.MaxLength = 70
        Me.cmbcondicion.Name = "cmbcondicion"
        Me.cmbcondicion.Size = New System.Drawing.Size(196, 25)
        Me.cmbcondicion.TabIndex = 523
        '
        'Label126
        '
        Me.Label126.BackColor = System.Drawing.Color.Gainsboro
        Me.Label126.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label126.ForeColor = System.Drawing.Color.Black
        Me.Label126.Location = New System.Drawing.Point(7, 80)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(160, 20)
        Me.Label126.TabIndex = 520
        Me.Label126.Text = "Tipo Documento"
        Me.Label126.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbtipodoc
        '
        Me.cmbtipodoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtipodoc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbtipodoc.FormattingEnabled = True
        Me.cmbtipodoc.Location = New System.Drawing.Point(7, 102)
        Me.cmbtipodoc.MaxLength = 70
        Me.cmbtipodoc.Name = "cmbtipodoc"
        Me.cmbtipodoc.Size = New System.Drawing.Size(160, 25)
        Me.cmbtipodoc.TabIndex = 519
        '
        'txtprov
        '
        Me.txtprov.Location = New System.Drawing.Point(328, 26)
        Me.txtprov.MaxLength = 140
        Me.txtprov.Name = "txtprov"
        Me.txtprov.ReadOnly = True
        Me.txtprov.Size = New System.Drawing.Size(360, 25)
        Me.txtprov.TabIndex = 510
        '
        'txtrifprov
        '
        Me.txtrifprov.Location = New System.Drawing.Point(170, 26)
        Me.txtrifprov.MaxLength = 140
        Me.txtrifprov.Name = "txtrifprov"
        Me.txtrifprov.ReadOnly = True
        Me.txtrifprov.Size = New System.Drawing.Size(118, 25)
        Me.txtrifprov.TabIndex = 512
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(288, 25)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(40, 27)
        Me.Button10.TabIndex = 509
        Me.Button10.Text = "..."
        Me.tpl1.SetToolTip(Me.Button10, "Pulse aqui para acceder al módulo de distribuidores")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label33.Location = New System.Drawing.Point(680, 26)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(32, 25)
        Me.Label33.TabIndex = 514
        Me.Label33.Text = "ID"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtidprov
        '
        Me.txtidprov.Enabled = False
        Me.txtidprov.Location = New System.Drawing.Point(713, 26)
        Me.txtidprov.MaxLength = 4
        Me.txtidprov.Name = "txtidprov"
        Me.txtidprov.ReadOnly = True
        Me.txtidprov.Size = New System.Drawing.Size(28, 25)
        Me.txtidprov.TabIndex = 511
        Me.txtidprov.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(121, 27)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(48, 25)
        Me.Label34.TabIndex = 513
        Me.Label34.Text = "Rif"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblchequestyle)
        Me.GroupBox2.Controls.Add(Me.lblfulprot)
        Me.GroupBox2.Controls.Add(Me.lblmainubica)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(417, 442)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(281, 28)
        Me.GroupBox2.TabIndex = 498
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "medios de pago"
        Me.GroupBox2.Visible = False
        '
        'lblchequestyle
        '
        Me.lblchequestyle.BackColor = System.Drawing.Color.OliveDrab
        Me.lblchequestyle.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblchequestyle.ForeColor = System.Drawing.Color.Maroon
        Me.lblchequestyle.Location = New System.Drawing.Point(122, 10)
        Me.lblchequestyle.Name = "lblchequestyle"
        Me.lblchequestyle.Size = New System.Drawing.Size(10, 10)
        Me.lblchequestyle.TabIndex = 420
        Me.lblchequestyle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblchequestyle.Visible = False
        '
        'lblfulprot
        '
        Me.lblfulprot.BackColor = System.Drawing.Color.OliveDrab
        Me.lblfulprot.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfulprot.ForeColor = System.Drawing.Color.Maroon
        Me.lblfulprot.Location = New System.Drawing.Point(138, 10)
        Me.lblfulprot.Name = "lblfulprot"
        Me.lblfulprot.Size = New System.Drawing.Size(10, 10)
        Me.lblfulprot.TabIndex = 418
        Me.lblfulprot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblfulprot.Visible = False
        '
        'lblmainubica
        '
        Me.lblmainubica.BackColor = System.Drawing.Color.Yellow
        Me.lblmainubica.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblmainubica.ForeColor = System.Drawing.Color.Gray
        Me.lblmainubica.Location = New System.Drawing.Point(198, 0)
        Me.lblmainubica.Name = "lblmainubica"
        Me.lblmainubica.Size = New System.Drawing.Size(20, 20)
        Me.lblmainubica.TabIndex = 188
        Me.lblmainubica.Text = "0"
        Me.lblmainubica.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpagadodeuda
        '
        Me.lblpagadodeuda.BackColor = System.Drawing.Color.Transparent
        Me.lblpagadodeuda.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpagadodeuda.ForeColor = System.Drawing.Color.LightGray
        Me.lblpagadodeuda.Location = New System.Drawing.Point(267, 687)
        Me.lblpagadodeuda.Name = "lblpagadodeuda"
        Me.lblpagadodeuda.Size = New System.Drawing.Size(140, 12)
        Me.lblpagadodeuda.TabIndex = 501
        Me.lblpagadodeuda.Text = "0"
        Me.lblpagadodeuda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label70
        '
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.LightGray
        Me.Label70.Location = New System.Drawing.Point(24, 687)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(242, 12)
        Me.Label70.TabIndex = 500
        Me.Label70.Text = "Total Costos Directos"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.Label7.ForeColor = System.Drawing.Color.Maroon
        Me.Label7.Location = New System.Drawing.Point(662, 645)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 38)
        Me.Label7.TabIndex = 499
        Me.Label7.Text = "Bs.$$$"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.DarkGray
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label36.Location = New System.Drawing.Point(14, 557)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(79, 29)
        Me.Label36.TabIndex = 495
        Me.Label36.Text = "Bs.$$$"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DimGray
        Me.Label12.Location = New System.Drawing.Point(215, 613)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 17)
        Me.Label12.TabIndex = 223
        Me.Label12.Text = "Caracteristicas"
        '
        'lbldoc1
        '
        Me.lbldoc1.AutoSize = True
        Me.lbldoc1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldoc1.ForeColor = System.Drawing.Color.DimGray
        Me.lbldoc1.Location = New System.Drawing.Point(22, 613)
        Me.lbldoc1.Name = "lbldoc1"
        Me.lbldoc1.Size = New System.Drawing.Size(80, 17)
        Me.lbldoc1.TabIndex = 220
        Me.lbldoc1.Text = "Documento"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(215, 630)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(175, 16)
        Me.Label10.TabIndex = 187
        Me.Label10.Text = "Ninguna Seleccionada"
        '
        'lbltotalGasto
        '
        Me.lbltotalGasto.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbltotalGasto.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotalGasto.ForeColor = System.Drawing.Color.Maroon
        Me.lbltotalGasto.Location = New System.Drawing.Point(425, 645)
        Me.lbltotalGasto.Name = "lbltotalGasto"
        Me.lbltotalGasto.Size = New System.Drawing.Size(237, 38)
        Me.lbltotalGasto.TabIndex = 182
        Me.lbltotalGasto.Text = "0"
        Me.lbltotalGasto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblcompran
        '
        Me.lblcompran.AutoSize = True
        Me.lblcompran.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcompran.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblcompran.Location = New System.Drawing.Point(22, 630)
        Me.lblcompran.Name = "lblcompran"
        Me.lblcompran.Size = New System.Drawing.Size(106, 17)
        Me.lblcompran.TabIndex = 208
        Me.lblcompran.Text = "xxxxxxxxxxxxxx"
        '
        'lblpcostoexento
        '
        Me.lblpcostoexento.BackColor = System.Drawing.Color.DarkGray
        Me.lblpcostoexento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpcostoexento.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblpcostoexento.ForeColor = System.Drawing.Color.White
        Me.lblpcostoexento.Location = New System.Drawing.Point(96, 557)
        Me.lblpcostoexento.Name = "lblpcostoexento"
        Me.lblpcostoexento.Size = New System.Drawing.Size(156, 29)
        Me.lblpcostoexento.TabIndex = 493
        Me.lblpcostoexento.Text = "0"
        Me.lblpcostoexento.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Gray
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(15, 493)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 61)
        Me.Label1.TabIndex = 492
        Me.Label1.Text = "Bs.$$$"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbli4
        '
        Me.lbli4.BackColor = System.Drawing.Color.Gainsboro
        Me.lbli4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lbli4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbli4.Location = New System.Drawing.Point(571, 460)
        Me.lbli4.Name = "lbli4"
        Me.lbli4.Size = New System.Drawing.Size(155, 23)
        Me.lbli4.TabIndex = 226
        Me.lbli4.Text = "0"
        Me.lbli4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpcosto4
        '
        Me.lblpcosto4.BackColor = System.Drawing.Color.DarkGray
        Me.lblpcosto4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpcosto4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpcosto4.ForeColor = System.Drawing.Color.White
        Me.lblpcosto4.Location = New System.Drawing.Point(571, 414)
        Me.lblpcosto4.Name = "lblpcosto4"
        Me.lblpcosto4.Size = New System.Drawing.Size(155, 25)
        Me.lblpcosto4.TabIndex = 491
        Me.lblpcosto4.Text = "0"
        Me.lblpcosto4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label18.ForeColor = System.Drawing.Color.Gray
        Me.Label18.Location = New System.Drawing.Point(571, 442)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(155, 18)
        Me.Label18.TabIndex = 227
        Me.Label18.Text = "Iva"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(18, 652)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(358, 20)
        Me.Label6.TabIndex = 221
        Me.Label6.Text = "No Ingresa al Libro de Compras"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblpcosto3
        '
        Me.lblpcosto3.BackColor = System.Drawing.Color.DarkGray
        Me.lblpcosto3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpcosto3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpcosto3.ForeColor = System.Drawing.Color.White
        Me.lblpcosto3.Location = New System.Drawing.Point(413, 415)
        Me.lblpcosto3.Name = "lblpcosto3"
        Me.lblpcosto3.Size = New System.Drawing.Size(155, 25)
        Me.lblpcosto3.TabIndex = 490
        Me.lblpcosto3.Text = "0"
        Me.lblpcosto3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Gray
        Me.Label46.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(425, 614)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(301, 31)
        Me.Label46.TabIndex = 181
        Me.Label46.Text = "Total General"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpcosto2
        '
        Me.lblpcosto2.BackColor = System.Drawing.Color.DarkGray
        Me.lblpcosto2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpcosto2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpcosto2.ForeColor = System.Drawing.Color.White
        Me.lblpcosto2.Location = New System.Drawing.Point(255, 415)
        Me.lblpcosto2.Name = "lblpcosto2"
        Me.lblpcosto2.Size = New System.Drawing.Size(155, 25)
        Me.lblpcosto2.TabIndex = 489
        Me.lblpcosto2.Text = "0"
        Me.lblpcosto2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label153
        '
        Me.Label153.BackColor = System.Drawing.Color.DarkGray
        Me.Label153.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label153.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label153.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label153.Location = New System.Drawing.Point(15, 415)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(79, 68)
        Me.Label153.TabIndex = 488
        Me.Label153.Text = "Bs.$$$"
        Me.Label153.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpcosto1
        '
        Me.lblpcosto1.BackColor = System.Drawing.Color.DarkGray
        Me.lblpcosto1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpcosto1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpcosto1.ForeColor = System.Drawing.Color.White
        Me.lblpcosto1.Location = New System.Drawing.Point(97, 415)
        Me.lblpcosto1.Name = "lblpcosto1"
        Me.lblpcosto1.Size = New System.Drawing.Size(155, 25)
        Me.lblpcosto1.TabIndex = 487
        Me.lblpcosto1.Text = "0"
        Me.lblpcosto1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblformat
        '
        Me.lblformat.BackColor = System.Drawing.Color.Gray
        Me.lblformat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblformat.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblformat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblformat.Location = New System.Drawing.Point(15, 360)
        Me.lblformat.Name = "lblformat"
        Me.lblformat.Size = New System.Drawing.Size(79, 53)
        Me.lblformat.TabIndex = 463
        Me.lblformat.Text = "Bs.$$$"
        Me.lblformat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Gainsboro
        Me.Label29.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(97, 493)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(155, 29)
        Me.Label29.TabIndex = 440
        Me.Label29.Text = "Exento de Impuesto"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbli3
        '
        Me.lbli3.BackColor = System.Drawing.Color.Gainsboro
        Me.lbli3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lbli3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbli3.Location = New System.Drawing.Point(413, 460)
        Me.lbli3.Name = "lbli3"
        Me.lbli3.Size = New System.Drawing.Size(155, 23)
        Me.lbli3.TabIndex = 204
        Me.lbli3.Text = "0"
        Me.lbli3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Gainsboro
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(571, 360)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(155, 25)
        Me.Label27.TabIndex = 439
        Me.Label27.Text = "Total en Base Imp 1"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(413, 442)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(155, 18)
        Me.Label5.TabIndex = 205
        Me.Label5.Text = "Iva"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbli2
        '
        Me.lbli2.BackColor = System.Drawing.Color.Gainsboro
        Me.lbli2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lbli2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbli2.Location = New System.Drawing.Point(255, 460)
        Me.lbli2.Name = "lbli2"
        Me.lbli2.Size = New System.Drawing.Size(155, 23)
        Me.lbli2.TabIndex = 202
        Me.lbli2.Text = "0"
        Me.lbli2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Gainsboro
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(413, 360)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(155, 25)
        Me.Label24.TabIndex = 438
        Me.Label24.Text = "Total en Base Imp 1"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbli1
        '
        Me.lbli1.BackColor = System.Drawing.Color.Gainsboro
        Me.lbli1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lbli1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbli1.Location = New System.Drawing.Point(97, 460)
        Me.lbli1.Name = "lbli1"
        Me.lbli1.Size = New System.Drawing.Size(155, 23)
        Me.lbli1.TabIndex = 195
        Me.lbli1.Text = "0"
        Me.lbli1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(255, 442)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 18)
        Me.Label3.TabIndex = 203
        Me.Label3.Text = "Iva"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Gainsboro
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(255, 360)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(155, 25)
        Me.Label23.TabIndex = 436
        Me.Label23.Text = "Total en Base Imp 1"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtbase4
        '
        Me.txtbase4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbase4.Location = New System.Drawing.Point(571, 387)
        Me.txtbase4.MaxLength = 14
        Me.txtbase4.Name = "txtbase4"
        Me.txtbase4.Size = New System.Drawing.Size(155, 25)
        Me.txtbase4.TabIndex = 225
        Me.txtbase4.Tag = "."
        Me.txtbase4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(97, 442)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(155, 18)
        Me.Label2.TabIndex = 201
        Me.Label2.Text = "Iva"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Gainsboro
        Me.Label37.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(97, 360)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(155, 25)
        Me.Label37.TabIndex = 434
        Me.Label37.Text = "Total en Base Imp 1"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtexento
        '
        Me.txtexento.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexento.Location = New System.Drawing.Point(97, 525)
        Me.txtexento.MaxLength = 14
        Me.txtexento.Name = "txtexento"
        Me.txtexento.Size = New System.Drawing.Size(155, 29)
        Me.txtexento.TabIndex = 198
        Me.txtexento.Tag = "."
        Me.txtexento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtbase3
        '
        Me.txtbase3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbase3.Location = New System.Drawing.Point(413, 387)
        Me.txtbase3.MaxLength = 14
        Me.txtbase3.Name = "txtbase3"
        Me.txtbase3.Size = New System.Drawing.Size(155, 25)
        Me.txtbase3.TabIndex = 197
        Me.txtbase3.Tag = "."
        Me.txtbase3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox1.Location = New System.Drawing.Point(15, 17)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(100, 42)
        Me.CheckBox1.TabIndex = 188
        Me.CheckBox1.Text = "Proveedor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Existente"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'txtbase2
        '
        Me.txtbase2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbase2.Location = New System.Drawing.Point(255, 387)
        Me.txtbase2.MaxLength = 14
        Me.txtbase2.Name = "txtbase2"
        Me.txtbase2.Size = New System.Drawing.Size(155, 25)
        Me.txtbase2.TabIndex = 196
        Me.txtbase2.Tag = "."
        Me.txtbase2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtbase1
        '
        Me.txtbase1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbase1.Location = New System.Drawing.Point(97, 387)
        Me.txtbase1.MaxLength = 14
        Me.txtbase1.Name = "txtbase1"
        Me.txtbase1.Size = New System.Drawing.Size(155, 25)
        Me.txtbase1.TabIndex = 195
        Me.txtbase1.Tag = "."
        Me.txtbase1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlnew, Me.tledit, Me.tlkill, Me.ToolStripSeparator3, Me.btnfin, Me.btnaplica, Me.ToolStripSeparator4, Me.ToolStripSeparator7, Me.lblformula, Me.ToolStripSeparator5, Me.label48, Me.lbltotal1clon, Me.ToolStripSeparator6, Me.btnpagos, Me.lblpgonc, Me.ToolStripSeparator2, Me.lblpagado})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(770, 39)
        Me.ToolStrip1.TabIndex = 209
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tlnew
        '
        Me.tlnew.Image = My.Resources.Resources.page_white
        Me.tlnew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlnew.Name = "tlnew"
        Me.tlnew.Size = New System.Drawing.Size(36, 36)
        Me.tlnew.ToolTipText = "Nueva Gasto"
        '
        'tledit
        '
        Me.tledit.Enabled = False
        Me.tledit.Image = My.Resources.Resources.style_edit
        Me.tledit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tledit.Name = "tledit"
        Me.tledit.Size = New System.Drawing.Size(36, 36)
        Me.tledit.ToolTipText = "Editar gasto"
        '
        'tlkill
        '
        Me.tlkill.Enabled = False
        Me.tlkill.Image = My.Resources.Resources.cross
        Me.tlkill.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlkill.Name = "tlkill"
        Me.tlkill.Size = New System.Drawing.Size(36, 36)
        Me.tlkill.ToolTipText = "Eliminar gasto"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'btnfin
        '
        Me.btnfin.Enabled = False
        Me.btnfin.Image = My.Resources.Resources.diskcancel
        Me.btnfin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnfin.Name = "btnfin"
        Me.btnfin.Size = New System.Drawing.Size(89, 36)
        Me.btnfin.Text = "Cancelar"
        '
        'btnaplica
        '
        Me.btnaplica.Enabled = False
        Me.btnaplica.Image = My.Resources.Resources.accept
        Me.btnaplica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnaplica.Name = "btnaplica"
        Me.btnaplica.Size = New System.Drawing.Size(80, 36)
        Me.btnaplica.Text = "Aplicar"
        Me.btnaplica.ToolTipText = "Aplica el documento de gasto"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        '
        'lblformula
        '
        Me.lblformula.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblformula.ForeColor = System.Drawing.Color.Red
        Me.lblformula.Name = "lblformula"
        Me.lblformula.Size = New System.Drawing.Size(66, 36)
        Me.lblformula.Text = "Sin Aplicar"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 39)
        '
        'label48
        '
        Me.label48.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.label48.Name = "label48"
        Me.label48.Size = New System.Drawing.Size(81, 36)
        Me.label48.Text = "Compra Total "
        '
        'lbltotal1clon
        '
        Me.lbltotal1clon.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lbltotal1clon.Name = "lbltotal1clon"
        Me.lbltotal1clon.Size = New System.Drawing.Size(15, 36)
        Me.lbltotal1clon.Text = "0"
        Me.lbltotal1clon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'btnpagos
        '
        Me.btnpagos.Enabled = False
        Me.btnpagos.Image = My.Resources.Resources.cash
        Me.btnpagos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnpagos.Name = "btnpagos"
        Me.btnpagos.Size = New System.Drawing.Size(36, 36)
        Me.btnpagos.ToolTipText = "Establece los medios de pago"
        '
        'lblpgonc
        '
        Me.lblpgonc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpgonc.Name = "lblpgonc"
        Me.lblpgonc.Size = New System.Drawing.Size(91, 36)
        Me.lblpgonc.Tag = "20"
        Me.lblpgonc.Text = "Saldo a Favor"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'lblpagado
        '
        Me.lblpagado.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblpagado.Name = "lblpagado"
        Me.lblpagado.Size = New System.Drawing.Size(10, 36)
        Me.lblpagado.Text = "0"
        '
        'tl1
        '
        Me.tl1.Name = "tl1"
        Me.tl1.Size = New System.Drawing.Size(32, 17)
        Me.tl1.Text = "-----"
        '
        'pb1
        '
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(100, 16)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pb1, Me.tl1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 529)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 22)
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EjecutarUnaVerificaciónDeReferenciasToolStripMenuItem, Me.ToolStripSeparator1, Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        '
        'EjecutarUnaVerificaciónDeReferenciasToolStripMenuItem
        '
        Me.EjecutarUnaVerificaciónDeReferenciasToolStripMenuItem.Name = "EjecutarUnaVerificaciónDeReferenciasToolStripMenuItem"
        Me.EjecutarUnaVerificaciónDeReferenciasToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.EjecutarUnaVerificaciónDeReferenciasToolStripMenuItem.Text = "Ejecutar una verificación de referencias"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(276, 6)
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.SalirToolStripMenuItem.Text = "&Salir"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DBPrepara
        '
        Me.DBPrepara.AllowUserToAddRows = False
        Me.DBPrepara.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DBPrepara.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31})
        Me.DBPrepara.Location = New System.Drawing.Point(688, 57)
        Me.DBPrepara.Name = "DBPrepara"
        Me.DBPrepara.ReadOnly = True
        Me.DBPrepara.Size = New System.Drawing.Size(60, 35)
        Me.DBPrepara.TabIndex = 8
        Me.DBPrepara.Visible = False
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "Referencia"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "Fecha"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "Factura"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "Control"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "ID Prov"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "Proveedor"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "Rif"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "Vencimiento"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.HeaderText = "Moneda"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.HeaderText = "% Desc"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.HeaderText = "% Desc"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.HeaderText = "%Desc"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.HeaderText = "Recargo"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.HeaderText = "Estado"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.HeaderText = "Aplicada"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.HeaderText = "Calcular IVA"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        Me.DataGridViewTextBoxColumn28.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn28.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.HeaderText = "Total Compra"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.ReadOnly = True
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.HeaderText = "Usuario"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.ReadOnly = True
        '
        'DataGridViewTextBoxColumn31
        '
        Me.DataGridViewTextBoxColumn31.HeaderText = "Equipo"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.ReadOnly = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Gray
        Me.Label31.Location = New System.Drawing.Point(450, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(84, 16)
        Me.Label31.TabIndex = 44
        Me.Label31.Text = "Total Gastos"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTotalMoneda2
        '
        Me.LblTotalMoneda2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalMoneda2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblTotalMoneda2.Location = New System.Drawing.Point(610, 0)
        Me.LblTotalMoneda2.Name = "LblTotalMoneda2"
        Me.LblTotalMoneda2.Size = New System.Drawing.Size(154, 24)
        Me.LblTotalMoneda2.TabIndex = 45
        Me.LblTotalMoneda2.Text = "0"
        Me.LblTotalMoneda2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Gray
        Me.Label32.Location = New System.Drawing.Point(130, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(84, 16)
        Me.Label32.TabIndex = 45
        Me.Label32.Text = "Total Gastos"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gastos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 551)
        Me.Controls.Add(Me.DBPrepara)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "gastos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gastos y Servicios"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.Dbcompra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.PanelX.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DBPrepara, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
