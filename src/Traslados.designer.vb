Partial Class Traslados
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Traslados))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConsultasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuscarPr = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.LblOpciones = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ExportarListadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarListadoYContenidoDeCadaAjusteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.tl1 = New System.Windows.Forms.Label()
        Me.date2 = New System.Windows.Forms.DateTimePicker()
        Me.date1 = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbmoving = New System.Windows.Forms.ComboBox()
        Me.lbl25 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.LblElcriterio = New System.Windows.Forms.Label()
        Me.CmbElcriterio = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TblTRasladoPreparaL = New System.Windows.Forms.TableLayoutPanel()
        Me.DbTrasl = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LblItems = New System.Windows.Forms.Label()
        Me.LblCostostrasladar = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.LblCantidades = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblreferencia = New System.Windows.Forms.Label()
        Me.lblpvp1 = New System.Windows.Forms.Label()
        Me.lblpvp2 = New System.Windows.Forms.Label()
        Me.lblpvp3 = New System.Windows.Forms.Label()
        Me.lblpvp4 = New System.Windows.Forms.Label()
        Me.lblprc2 = New System.Windows.Forms.Label()
        Me.lblprc1 = New System.Windows.Forms.Label()
        Me.lblgan4 = New System.Windows.Forms.Label()
        Me.lblsubdeparta = New System.Windows.Forms.Label()
        Me.lblpvp5 = New System.Windows.Forms.Label()
        Me.lbldeparta = New System.Windows.Forms.Label()
        Me.lbltipoproduct = New System.Windows.Forms.Label()
        Me.lblgan3 = New System.Windows.Forms.Label()
        Me.lblcostofct = New System.Windows.Forms.Label()
        Me.lblgan5 = New System.Windows.Forms.Label()
        Me.lblgan2 = New System.Windows.Forms.Label()
        Me.lblgan1 = New System.Windows.Forms.Label()
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnagrega = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Tledit1 = New System.Windows.Forms.ToolStripButton()
        Me.tlkill1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlkill2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlseriales = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblactivo = New System.Windows.Forms.ToolStripLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmborigena = New System.Windows.Forms.ComboBox()
        Me.lblpexiste = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lblexlocal = New System.Windows.Forms.Label()
        Me.lblex10 = New System.Windows.Forms.Label()
        Me.lblex9 = New System.Windows.Forms.Label()
        Me.lblex8 = New System.Windows.Forms.Label()
        Me.lblex7 = New System.Windows.Forms.Label()
        Me.lblex6 = New System.Windows.Forms.Label()
        Me.lblex5 = New System.Windows.Forms.Label()
        Me.lblex4 = New System.Windows.Forms.Label()
        Me.lblex3 = New System.Windows.Forms.Label()
        Me.lblex2 = New System.Windows.Forms.Label()
        Me.lblex1 = New System.Windows.Forms.Label()
        Me.Dbprepara = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblmonedal = New System.Windows.Forms.Label()
        Me.txttip = New System.Windows.Forms.Label()
        Me.lblserial = New System.Windows.Forms.Label()
        Me.lblcolores = New System.Windows.Forms.Label()
        Me.lbltallas = New System.Windows.Forms.Label()
        Me.lbltotaltyc = New System.Windows.Forms.Label()
        Me.lblnlote = New System.Windows.Forms.Label()
        Me.lblelcolor = New System.Windows.Forms.Label()
        Me.lblfechalote = New System.Windows.Forms.Label()
        Me.lbllATALLA = New System.Windows.Forms.Label()
        Me.lbltotallote = New System.Windows.Forms.Label()
        Me.lbllote = New System.Windows.Forms.Label()
        Me.lblcodigo = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtemisor = New System.Windows.Forms.TextBox()
        Me.cmbmotivotr = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtpesotr = New System.Windows.Forms.TextBox()
        Me.txtextrastr = New System.Windows.Forms.TextBox()
        Me.chkorden = New System.Windows.Forms.CheckBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txttransporttr = New System.Windows.Forms.TextBox()
        Me.Txtcant = New System.Windows.Forms.TextBox()
        Me.txtfirmatraslados = New System.Windows.Forms.TextBox()
        Me.txtreceptor = New System.Windows.Forms.TextBox()
        Me.cmbdestino = New System.Windows.Forms.ComboBox()
        Me.txtfecha = New System.Windows.Forms.TextBox()
        Me.lbltipounidad = New System.Windows.Forms.Label()
        Me.txtdeparttr = New System.Windows.Forms.TextBox()
        Me.lblcostofull = New System.Windows.Forms.Label()
        Me.lbldescribe = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Btn2 = New System.Windows.Forms.Button()
        Me.TxtBuscartraslado = New System.Windows.Forms.TextBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.lbltrass1 = New System.Windows.Forms.Label()
        Me.LblFinalDestino = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtbultosttr = New System.Windows.Forms.TextBox()
        Me.TabTraslado = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LblItemsTR = New System.Windows.Forms.Label()
        Me.LblCostosTR = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LblQuantyTR = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DbResultadoTR = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LblMore1 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ImgResultadoTR = New System.Windows.Forms.ToolStripButton()
        Me.LblResultadoTR = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.LblNroTrasladoOK = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.LblMore = New System.Windows.Forms.ToolStripLabel()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.LxtObservaciones = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.LblDatabasenamesuc = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LblIpaddersuc = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.LxtNombresucursal = New System.Windows.Forms.Label()
        Me.n1 = New System.Windows.Forms.Label()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.Tladdsuc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.EnLineaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SinConexiónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LblModoSuc = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tltest = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.cmdnewtr = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TrasladoLocalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrasladoASucursalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdopen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdcl = New System.Windows.Forms.ToolStripButton()
        Me.cmdsaves = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlimportar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdpr = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ImprimirOrdenDeEntregaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprimirListadoDeProductosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprimirListadoDeProductosTrasladosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.db1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TblTRasladoPreparaL.SuspendLayout()
        CType(Me.DbTrasl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.Dbprepara, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabTraslado.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DbResultadoTR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem, Me.ConsultasToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(834, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "Archivo"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.SalirToolStripMenuItem.Text = "&Salir"
        '
        'ConsultasToolStripMenuItem
        '
        Me.ConsultasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BuscarPr})
        Me.ConsultasToolStripMenuItem.Name = "ConsultasToolStripMenuItem"
        Me.ConsultasToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.ConsultasToolStripMenuItem.Text = "Consultas"
        '
        'BuscarPr
        '
        Me.BuscarPr.Name = "BuscarPr"
        Me.BuscarPr.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.BuscarPr.Size = New System.Drawing.Size(185, 22)
        Me.BuscarPr.Text = "&Buscar Productos"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(834, 537)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(826, 507)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Historicos de Traslados"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.db1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 128.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(826, 507)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'db1
        '
        Me.db1.AllowUserToAddRows = False
        Me.db1.AllowUserToDeleteRows = False
        Me.db1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.db1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.db1.Location = New System.Drawing.Point(3, 131)
        Me.db1.Name = "db1"
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Size = New System.Drawing.Size(820, 373)
        Me.db1.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ToolStrip3)
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.Button6)
        Me.Panel1.Controls.Add(Me.GroupBox15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(820, 122)
        Me.Panel1.TabIndex = 8
        '
        'ToolStrip3
        '
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblOpciones, Me.ToolStripSeparator2, Me.ToolStripSeparator13, Me.ToolStripSeparator14, Me.ToolStripButton10, Me.ToolStripButton14, Me.ToolStripSeparator1, Me.ToolStripButton12})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(820, 39)
        Me.ToolStrip3.TabIndex = 210
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'LblOpciones
        '
        Me.LblOpciones.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LblOpciones.ForeColor = System.Drawing.Color.Navy
        Me.LblOpciones.Name = "LblOpciones"
        Me.LblOpciones.Size = New System.Drawing.Size(165, 36)
        Me.LblOpciones.Tag = "Traslados "
        Me.LblOpciones.Text = "Traslados de Productos"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.Image = My.Resources.Resources.printer_empty
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton10.ToolTipText = "Imprimir Listado"
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarListadoToolStripMenuItem, Me.ExportarListadoYContenidoDeCadaAjusteToolStripMenuItem})
        Me.ToolStripButton14.Image = My.Resources.Resources.arrow_switch
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(45, 36)
        Me.ToolStripButton14.ToolTipText = "Exportar Listado"
        '
        'ExportarListadoToolStripMenuItem
        '
        Me.ExportarListadoToolStripMenuItem.Name = "ExportarListadoToolStripMenuItem"
        Me.ExportarListadoToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.ExportarListadoToolStripMenuItem.Text = "Exportar Listado de Traslados"
        '
        'ExportarListadoYContenidoDeCadaAjusteToolStripMenuItem
        '
        Me.ExportarListadoYContenidoDeCadaAjusteToolStripMenuItem.Name = "ExportarListadoYContenidoDeCadaAjusteToolStripMenuItem"
        Me.ExportarListadoYContenidoDeCadaAjusteToolStripMenuItem.Size = New System.Drawing.Size(315, 22)
        Me.ExportarListadoYContenidoDeCadaAjusteToolStripMenuItem.Text = "Exportar Listado y contenido de cada Traslado"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.Image = My.Resources.Resources.door_out
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(65, 36)
        Me.ToolStripButton12.Text = "Salir"
        Me.ToolStripButton12.ToolTipText = "Cerrar esta Ventana"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.tl1)
        Me.GroupBox6.Controls.Add(Me.date2)
        Me.GroupBox6.Controls.Add(Me.date1)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.cmbmoving)
        Me.GroupBox6.Controls.Add(Me.lbl25)
        Me.GroupBox6.Controls.Add(Me.Label20)
        Me.GroupBox6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(5, 42)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(382, 77)
        Me.GroupBox6.TabIndex = 46
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Opciones de Fecha para Consultas"
        '
        'tl1
        '
        Me.tl1.AutoSize = True
        Me.tl1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tl1.Location = New System.Drawing.Point(0, 45)
        Me.tl1.Name = "tl1"
        Me.tl1.Size = New System.Drawing.Size(44, 17)
        Me.tl1.TabIndex = 45
        Me.tl1.Text = "Todos"
        Me.tl1.Visible = False
        '
        'date2
        '
        Me.date2.Enabled = False
        Me.date2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.date2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.date2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.date2.Location = New System.Drawing.Point(264, 46)
        Me.date2.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.date2.Name = "date2"
        Me.date2.Size = New System.Drawing.Size(104, 25)
        Me.date2.TabIndex = 43
        '
        'date1
        '
        Me.date1.Enabled = False
        Me.date1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.date1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.date1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.date1.Location = New System.Drawing.Point(90, 46)
        Me.date1.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.date1.Name = "date1"
        Me.date1.Size = New System.Drawing.Size(104, 25)
        Me.date1.TabIndex = 42
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Gray
        Me.Label19.Location = New System.Drawing.Point(220, 51)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 17)
        Me.Label19.TabIndex = 41
        Me.Label19.Text = "Hasta"
        '
        'cmbmoving
        '
        Me.cmbmoving.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbmoving.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbmoving.FormattingEnabled = True
        Me.cmbmoving.Location = New System.Drawing.Point(45, 17)
        Me.cmbmoving.Name = "cmbmoving"
        Me.cmbmoving.Size = New System.Drawing.Size(323, 25)
        Me.cmbmoving.TabIndex = 39
        '
        'lbl25
        '
        Me.lbl25.AutoSize = True
        Me.lbl25.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl25.ForeColor = System.Drawing.Color.Red
        Me.lbl25.Location = New System.Drawing.Point(6, 21)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.Size = New System.Drawing.Size(15, 17)
        Me.lbl25.TabIndex = 20
        Me.lbl25.Text = "0"
        Me.lbl25.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Gray
        Me.Label20.Location = New System.Drawing.Point(44, 51)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(45, 17)
        Me.Label20.TabIndex = 40
        Me.Label20.Text = "Desde"
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Image = My.Resources.Resources.buscar
        Me.Button6.Location = New System.Drawing.Point(657, 43)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(92, 76)
        Me.Button6.TabIndex = 34
        Me.Button6.Text = "&Consultar"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button6.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.LblElcriterio)
        Me.GroupBox15.Controls.Add(Me.CmbElcriterio)
        Me.GroupBox15.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox15.Location = New System.Drawing.Point(393, 42)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(258, 78)
        Me.GroupBox15.TabIndex = 43
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Criterio de Busqueda"
        '
        'LblElcriterio
        '
        Me.LblElcriterio.AutoSize = True
        Me.LblElcriterio.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblElcriterio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblElcriterio.Location = New System.Drawing.Point(6, 53)
        Me.LblElcriterio.Name = "LblElcriterio"
        Me.LblElcriterio.Size = New System.Drawing.Size(130, 17)
        Me.LblElcriterio.TabIndex = 46
        Me.LblElcriterio.Text = "Seleccione el Criterio"
        '
        'CmbElcriterio
        '
        Me.CmbElcriterio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbElcriterio.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbElcriterio.FormattingEnabled = True
        Me.CmbElcriterio.Location = New System.Drawing.Point(9, 27)
        Me.CmbElcriterio.Name = "CmbElcriterio"
        Me.CmbElcriterio.Size = New System.Drawing.Size(222, 25)
        Me.CmbElcriterio.TabIndex = 40
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabControl2)
        Me.TabPage2.Controls.Add(Me.ToolStrip2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(826, 507)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Preparación y Resultados"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Controls.Add(Me.TabTraslado)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl2.Location = New System.Drawing.Point(3, 42)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(820, 462)
        Me.TabControl2.TabIndex = 213
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TblTRasladoPreparaL)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(812, 432)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Preparación del Traslado"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TblTRasladoPreparaL
        '
        Me.TblTRasladoPreparaL.ColumnCount = 1
        Me.TblTRasladoPreparaL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TblTRasladoPreparaL.Controls.Add(Me.DbTrasl, 0, 1)
        Me.TblTRasladoPreparaL.Controls.Add(Me.TableLayoutPanel3, 0, 2)
        Me.TblTRasladoPreparaL.Controls.Add(Me.Panel2, 0, 0)
        Me.TblTRasladoPreparaL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TblTRasladoPreparaL.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TblTRasladoPreparaL.Location = New System.Drawing.Point(3, 3)
        Me.TblTRasladoPreparaL.Name = "TblTRasladoPreparaL"
        Me.TblTRasladoPreparaL.RowCount = 3
        Me.TblTRasladoPreparaL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 310.0!))
        Me.TblTRasladoPreparaL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TblTRasladoPreparaL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TblTRasladoPreparaL.Size = New System.Drawing.Size(806, 426)
        Me.TblTRasladoPreparaL.TabIndex = 55
        '
        'DbTrasl
        '
        Me.DbTrasl.AllowUserToAddRows = False
        Me.DbTrasl.AllowUserToDeleteRows = False
        Me.DbTrasl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DbTrasl.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        Me.DbTrasl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DbTrasl.Location = New System.Drawing.Point(3, 313)
        Me.DbTrasl.Name = "DbTrasl"
        Me.DbTrasl.ReadOnly = True
        Me.DbTrasl.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DbTrasl.Size = New System.Drawing.Size(800, 90)
        Me.DbTrasl.TabIndex = 42
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Codigo"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 6
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LblItems, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LblCostostrasladar, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label26, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LblCantidades, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 2, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 409)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(768, 14)
        Me.TableLayoutPanel3.TabIndex = 213
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(121, 14)
        Me.Label8.TabIndex = 391
        Me.Label8.Text = "Items"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblItems
        '
        Me.LblItems.BackColor = System.Drawing.Color.Transparent
        Me.LblItems.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LblItems.ForeColor = System.Drawing.Color.Black
        Me.LblItems.Location = New System.Drawing.Point(130, 0)
        Me.LblItems.Name = "LblItems"
        Me.LblItems.Size = New System.Drawing.Size(121, 14)
        Me.LblItems.TabIndex = 390
        Me.LblItems.Text = "0"
        Me.LblItems.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCostostrasladar
        '
        Me.LblCostostrasladar.BackColor = System.Drawing.Color.Transparent
        Me.LblCostostrasladar.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LblCostostrasladar.ForeColor = System.Drawing.Color.Black
        Me.LblCostostrasladar.Location = New System.Drawing.Point(638, 0)
        Me.LblCostostrasladar.Name = "LblCostostrasladar"
        Me.LblCostostrasladar.Size = New System.Drawing.Size(122, 14)
        Me.LblCostostrasladar.TabIndex = 386
        Me.LblCostostrasladar.Text = "0"
        Me.LblCostostrasladar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(511, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(121, 14)
        Me.Label26.TabIndex = 385
        Me.Label26.Text = "Total Costos"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCantidades
        '
        Me.LblCantidades.BackColor = System.Drawing.Color.Transparent
        Me.LblCantidades.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LblCantidades.ForeColor = System.Drawing.Color.Black
        Me.LblCantidades.Location = New System.Drawing.Point(384, 0)
        Me.LblCantidades.Name = "LblCantidades"
        Me.LblCantidades.Size = New System.Drawing.Size(121, 14)
        Me.LblCantidades.TabIndex = 389
        Me.LblCantidades.Text = "0"
        Me.LblCantidades.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(257, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 14)
        Me.Label7.TabIndex = 382
        Me.Label7.Text = "Cantidades"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.ToolStrip5)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.cmborigena)
        Me.Panel2.Controls.Add(Me.lblpexiste)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.GroupBox7)
        Me.Panel2.Controls.Add(Me.lblcodigo)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label37)
        Me.Panel2.Controls.Add(Me.Label36)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.Label35)
        Me.Panel2.Controls.Add(Me.txtemisor)
        Me.Panel2.Controls.Add(Me.cmbmotivotr)
        Me.Panel2.Controls.Add(Me.Label46)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.txtpesotr)
        Me.Panel2.Controls.Add(Me.txtextrastr)
        Me.Panel2.Controls.Add(Me.chkorden)
        Me.Panel2.Controls.Add(Me.Label45)
        Me.Panel2.Controls.Add(Me.txttransporttr)
        Me.Panel2.Controls.Add(Me.Txtcant)
        Me.Panel2.Controls.Add(Me.txtfirmatraslados)
        Me.Panel2.Controls.Add(Me.txtreceptor)
        Me.Panel2.Controls.Add(Me.cmbdestino)
        Me.Panel2.Controls.Add(Me.txtfecha)
        Me.Panel2.Controls.Add(Me.lbltipounidad)
        Me.Panel2.Controls.Add(Me.txtdeparttr)
        Me.Panel2.Controls.Add(Me.lblcostofull)
        Me.Panel2.Controls.Add(Me.lbldescribe)
        Me.Panel2.Controls.Add(Me.Label93)
        Me.Panel2.Controls.Add(Me.Label97)
        Me.Panel2.Controls.Add(Me.Btn2)
        Me.Panel2.Controls.Add(Me.TxtBuscartraslado)
        Me.Panel2.Controls.Add(Me.Label100)
        Me.Panel2.Controls.Add(Me.Label101)
        Me.Panel2.Controls.Add(Me.Label102)
        Me.Panel2.Controls.Add(Me.lbltrass1)
        Me.Panel2.Controls.Add(Me.LblFinalDestino)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.txtbultosttr)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(800, 304)
        Me.Panel2.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Gray
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Location = New System.Drawing.Point(5, 212)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(605, 14)
        Me.Label3.TabIndex = 395
        Me.Label3.Text = "Ubicación de Existencias"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Gray
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(5, 147)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(781, 17)
        Me.Label2.TabIndex = 394
        Me.Label2.Text = "Productos a trasladar"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblreferencia)
        Me.Panel4.Controls.Add(Me.lblpvp1)
        Me.Panel4.Controls.Add(Me.lblpvp2)
        Me.Panel4.Controls.Add(Me.lblpvp3)
        Me.Panel4.Controls.Add(Me.lblpvp4)
        Me.Panel4.Controls.Add(Me.lblprc2)
        Me.Panel4.Controls.Add(Me.lblprc1)
        Me.Panel4.Controls.Add(Me.lblgan4)
        Me.Panel4.Controls.Add(Me.lblsubdeparta)
        Me.Panel4.Controls.Add(Me.lblpvp5)
        Me.Panel4.Controls.Add(Me.lbldeparta)
        Me.Panel4.Controls.Add(Me.lbltipoproduct)
        Me.Panel4.Controls.Add(Me.lblgan3)
        Me.Panel4.Controls.Add(Me.lblcostofct)
        Me.Panel4.Controls.Add(Me.lblgan5)
        Me.Panel4.Controls.Add(Me.lblgan2)
        Me.Panel4.Controls.Add(Me.lblgan1)
        Me.Panel4.Location = New System.Drawing.Point(599, 74)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(169, 42)
        Me.Panel4.TabIndex = 393
        Me.Panel4.Visible = False
        '
        'lblreferencia
        '
        Me.lblreferencia.BackColor = System.Drawing.Color.DimGray
        Me.lblreferencia.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblreferencia.ForeColor = System.Drawing.Color.Blue
        Me.lblreferencia.Location = New System.Drawing.Point(9, 19)
        Me.lblreferencia.Name = "lblreferencia"
        Me.lblreferencia.Size = New System.Drawing.Size(13, 10)
        Me.lblreferencia.TabIndex = 377
        Me.lblreferencia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblreferencia.Visible = False
        '
        'lblpvp1
        '
        Me.lblpvp1.BackColor = System.Drawing.Color.DimGray
        Me.lblpvp1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblpvp1.ForeColor = System.Drawing.Color.Blue
        Me.lblpvp1.Location = New System.Drawing.Point(51, 30)
        Me.lblpvp1.Name = "lblpvp1"
        Me.lblpvp1.Size = New System.Drawing.Size(13, 10)
        Me.lblpvp1.TabIndex = 365
        Me.lblpvp1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblpvp1.Visible = False
        '
        'lblpvp2
        '
        Me.lblpvp2.BackColor = System.Drawing.Color.DimGray
        Me.lblpvp2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblpvp2.ForeColor = System.Drawing.Color.Blue
        Me.lblpvp2.Location = New System.Drawing.Point(70, 30)
        Me.lblpvp2.Name = "lblpvp2"
        Me.lblpvp2.Size = New System.Drawing.Size(13, 10)
        Me.lblpvp2.TabIndex = 366
        Me.lblpvp2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblpvp2.Visible = False
        '
        'lblpvp3
        '
        Me.lblpvp3.BackColor = System.Drawing.Color.DimGray
        Me.lblpvp3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblpvp3.ForeColor = System.Drawing.Color.Blue
        Me.lblpvp3.Location = New System.Drawing.Point(51, 19)
        Me.lblpvp3.Name = "lblpvp3"
        Me.lblpvp3.Size = New System.Drawing.Size(13, 10)
        Me.lblpvp3.TabIndex = 367
        Me.lblpvp3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblpvp3.Visible = False
        '
        'lblpvp4
        '
        Me.lblpvp4.BackColor = System.Drawing.Color.DimGray
        Me.lblpvp4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblpvp4.ForeColor = System.Drawing.Color.Blue
        Me.lblpvp4.Location = New System.Drawing.Point(70, 19)
        Me.lblpvp4.Name = "lblpvp4"
        Me.lblpvp4.Size = New System.Drawing.Size(13, 10)
        Me.lblpvp4.TabIndex = 368
        Me.lblpvp4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblpvp4.Visible = False
        '
        'lblprc2
        '
        Me.lblprc2.BackColor = System.Drawing.Color.DimGray
        Me.lblprc2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblprc2.ForeColor = System.Drawing.Color.Blue
        Me.lblprc2.Location = New System.Drawing.Point(32, 30)
        Me.lblprc2.Name = "lblprc2"
        Me.lblprc2.Size = New System.Drawing.Size(13, 10)
        Me.lblprc2.TabIndex = 369
        Me.lblprc2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblprc2.Visible = False
        '
        'lblprc1
        '
        Me.lblprc1.BackColor = System.Drawing.Color.DimGray
        Me.lblprc1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblprc1.ForeColor = System.Drawing.Color.Blue
        Me.lblprc1.Location = New System.Drawing.Point(32, 19)
        Me.lblprc1.Name = "lblprc1"
        Me.lblprc1.Size = New System.Drawing.Size(13, 10)
        Me.lblprc1.TabIndex = 370
        Me.lblprc1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblprc1.Visible = False
        '
        'lblgan4
        '
        Me.lblgan4.BackColor = System.Drawing.Color.DimGray
        Me.lblgan4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblgan4.ForeColor = System.Drawing.Color.Blue
        Me.lblgan4.Location = New System.Drawing.Point(115, 30)
        Me.lblgan4.Name = "lblgan4"
        Me.lblgan4.Size = New System.Drawing.Size(13, 10)
        Me.lblgan4.TabIndex = 371
        Me.lblgan4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblgan4.Visible = False
        '
        'lblsubdeparta
        '
        Me.lblsubdeparta.BackColor = System.Drawing.Color.DimGray
        Me.lblsubdeparta.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblsubdeparta.ForeColor = System.Drawing.Color.Blue
        Me.lblsubdeparta.Location = New System.Drawing.Point(153, 34)
        Me.lblsubdeparta.Name = "lblsubdeparta"
        Me.lblsubdeparta.Size = New System.Drawing.Size(13, 10)
        Me.lblsubdeparta.TabIndex = 381
        Me.lblsubdeparta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblsubdeparta.Visible = False
        '
        'lblpvp5
        '
        Me.lblpvp5.BackColor = System.Drawing.Color.DimGray
        Me.lblpvp5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblpvp5.ForeColor = System.Drawing.Color.Blue
        Me.lblpvp5.Location = New System.Drawing.Point(70, 6)
        Me.lblpvp5.Name = "lblpvp5"
        Me.lblpvp5.Size = New System.Drawing.Size(13, 10)
        Me.lblpvp5.TabIndex = 372
        Me.lblpvp5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblpvp5.Visible = False
        '
        'lbldeparta
        '
        Me.lbldeparta.BackColor = System.Drawing.Color.DimGray
        Me.lbldeparta.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lbldeparta.ForeColor = System.Drawing.Color.Blue
        Me.lbldeparta.Location = New System.Drawing.Point(153, 20)
        Me.lbldeparta.Name = "lbldeparta"
        Me.lbldeparta.Size = New System.Drawing.Size(13, 10)
        Me.lbldeparta.TabIndex = 380
        Me.lbldeparta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbldeparta.Visible = False
        '
        'lbltipoproduct
        '
        Me.lbltipoproduct.BackColor = System.Drawing.Color.DarkGray
        Me.lbltipoproduct.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lbltipoproduct.ForeColor = System.Drawing.Color.White
        Me.lbltipoproduct.Location = New System.Drawing.Point(146, 0)
        Me.lbltipoproduct.Name = "lbltipoproduct"
        Me.lbltipoproduct.Size = New System.Drawing.Size(10, 14)
        Me.lbltipoproduct.TabIndex = 363
        Me.lbltipoproduct.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblgan3
        '
        Me.lblgan3.BackColor = System.Drawing.Color.DimGray
        Me.lblgan3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblgan3.ForeColor = System.Drawing.Color.Blue
        Me.lblgan3.Location = New System.Drawing.Point(115, 19)
        Me.lblgan3.Name = "lblgan3"
        Me.lblgan3.Size = New System.Drawing.Size(13, 10)
        Me.lblgan3.TabIndex = 373
        Me.lblgan3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblgan3.Visible = False
        '
        'lblcostofct
        '
        Me.lblcostofct.BackColor = System.Drawing.Color.DimGray
        Me.lblcostofct.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblcostofct.ForeColor = System.Drawing.Color.Blue
        Me.lblcostofct.Location = New System.Drawing.Point(9, 31)
        Me.lblcostofct.Name = "lblcostofct"
        Me.lblcostofct.Size = New System.Drawing.Size(13, 10)
        Me.lblcostofct.TabIndex = 378
        Me.lblcostofct.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblcostofct.Visible = False
        '
        'lblgan5
        '
        Me.lblgan5.BackColor = System.Drawing.Color.DimGray
        Me.lblgan5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblgan5.ForeColor = System.Drawing.Color.Blue
        Me.lblgan5.Location = New System.Drawing.Point(134, 19)
        Me.lblgan5.Name = "lblgan5"
        Me.lblgan5.Size = New System.Drawing.Size(13, 10)
        Me.lblgan5.TabIndex = 374
        Me.lblgan5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblgan5.Visible = False
        '
        'lblgan2
        '
        Me.lblgan2.BackColor = System.Drawing.Color.DimGray
        Me.lblgan2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblgan2.ForeColor = System.Drawing.Color.Blue
        Me.lblgan2.Location = New System.Drawing.Point(96, 30)
        Me.lblgan2.Name = "lblgan2"
        Me.lblgan2.Size = New System.Drawing.Size(13, 10)
        Me.lblgan2.TabIndex = 375
        Me.lblgan2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblgan2.Visible = False
        '
        'lblgan1
        '
        Me.lblgan1.BackColor = System.Drawing.Color.DimGray
        Me.lblgan1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblgan1.ForeColor = System.Drawing.Color.Blue
        Me.lblgan1.Location = New System.Drawing.Point(96, 19)
        Me.lblgan1.Name = "lblgan1"
        Me.lblgan1.Size = New System.Drawing.Size(13, 10)
        Me.lblgan1.TabIndex = 376
        Me.lblgan1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblgan1.Visible = False
        '
        'ToolStrip5
        '
        Me.ToolStrip5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip5.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator17, Me.btnagrega, Me.ToolStripSeparator7, Me.Tledit1, Me.tlkill1, Me.ToolStripSeparator18, Me.tlkill2, Me.ToolStripSeparator19, Me.tlseriales, Me.ToolStripSeparator12, Me.lblactivo})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 265)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(800, 39)
        Me.ToolStrip5.TabIndex = 392
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 39)
        '
        'btnagrega
        '
        Me.btnagrega.Enabled = False
        Me.btnagrega.Image = My.Resources.Resources._error
        Me.btnagrega.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnagrega.Name = "btnagrega"
        Me.btnagrega.Size = New System.Drawing.Size(133, 36)
        Me.btnagrega.Text = "Incluir en Listado"
        Me.btnagrega.ToolTipText = "Incluir en Listado"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        '
        'Tledit1
        '
        Me.Tledit1.Enabled = False
        Me.Tledit1.Image = My.Resources.Resources.style_edit
        Me.Tledit1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tledit1.Name = "Tledit1"
        Me.Tledit1.Size = New System.Drawing.Size(36, 36)
        Me.Tledit1.ToolTipText = "Editar Registro"
        '
        'tlkill1
        '
        Me.tlkill1.Enabled = False
        Me.tlkill1.Image = My.Resources.Resources.delete1
        Me.tlkill1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlkill1.Name = "tlkill1"
        Me.tlkill1.Size = New System.Drawing.Size(36, 36)
        Me.tlkill1.ToolTipText = "Eliminar el registro seleccionado"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 39)
        '
        'tlkill2
        '
        Me.tlkill2.Enabled = False
        Me.tlkill2.Image = My.Resources.Resources.deleteii
        Me.tlkill2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlkill2.Name = "tlkill2"
        Me.tlkill2.Size = New System.Drawing.Size(36, 36)
        Me.tlkill2.ToolTipText = "Eliminar todos los registros"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 39)
        '
        'tlseriales
        '
        Me.tlseriales.Enabled = False
        Me.tlseriales.Image = My.Resources.Resources.table
        Me.tlseriales.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlseriales.Name = "tlseriales"
        Me.tlseriales.Size = New System.Drawing.Size(36, 36)
        Me.tlseriales.ToolTipText = "Editar Seriales"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 39)
        '
        'lblactivo
        '
        Me.lblactivo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblactivo.Name = "lblactivo"
        Me.lblactivo.Size = New System.Drawing.Size(240, 36)
        Me.lblactivo.Text = "No se han definido los datos para el traslado"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(402, 232)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 23)
        Me.Label1.TabIndex = 387
        Me.Label1.Text = "Destino"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(13, 230)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 23)
        Me.Label9.TabIndex = 386
        Me.Label9.Text = "Origen"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmborigena
        '
        Me.cmborigena.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmborigena.Enabled = False
        Me.cmborigena.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmborigena.FormattingEnabled = True
        Me.cmborigena.Location = New System.Drawing.Point(68, 232)
        Me.cmborigena.MaxLength = 70
        Me.cmborigena.Name = "cmborigena"
        Me.cmborigena.Size = New System.Drawing.Size(128, 23)
        Me.cmborigena.TabIndex = 385
        '
        'lblpexiste
        '
        Me.lblpexiste.BackColor = System.Drawing.Color.Gainsboro
        Me.lblpexiste.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblpexiste.ForeColor = System.Drawing.Color.Black
        Me.lblpexiste.Location = New System.Drawing.Point(320, 232)
        Me.lblpexiste.Name = "lblpexiste"
        Me.lblpexiste.Size = New System.Drawing.Size(82, 23)
        Me.lblpexiste.TabIndex = 384
        Me.lblpexiste.Text = "0"
        Me.lblpexiste.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Gray
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(198, 232)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, 23)
        Me.Label13.TabIndex = 383
        Me.Label13.Text = "Existencia disponible"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblexlocal)
        Me.GroupBox7.Controls.Add(Me.lblex10)
        Me.GroupBox7.Controls.Add(Me.lblex9)
        Me.GroupBox7.Controls.Add(Me.lblex8)
        Me.GroupBox7.Controls.Add(Me.lblex7)
        Me.GroupBox7.Controls.Add(Me.lblex6)
        Me.GroupBox7.Controls.Add(Me.lblex5)
        Me.GroupBox7.Controls.Add(Me.lblex4)
        Me.GroupBox7.Controls.Add(Me.lblex3)
        Me.GroupBox7.Controls.Add(Me.lblex2)
        Me.GroupBox7.Controls.Add(Me.lblex1)
        Me.GroupBox7.Controls.Add(Me.Dbprepara)
        Me.GroupBox7.Controls.Add(Me.lblmonedal)
        Me.GroupBox7.Controls.Add(Me.txttip)
        Me.GroupBox7.Controls.Add(Me.lblserial)
        Me.GroupBox7.Controls.Add(Me.lblcolores)
        Me.GroupBox7.Controls.Add(Me.lbltallas)
        Me.GroupBox7.Controls.Add(Me.lbltotaltyc)
        Me.GroupBox7.Controls.Add(Me.lblnlote)
        Me.GroupBox7.Controls.Add(Me.lblelcolor)
        Me.GroupBox7.Controls.Add(Me.lblfechalote)
        Me.GroupBox7.Controls.Add(Me.lbllATALLA)
        Me.GroupBox7.Controls.Add(Me.lbltotallote)
        Me.GroupBox7.Controls.Add(Me.lbllote)
        Me.GroupBox7.Location = New System.Drawing.Point(175, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(304, 68)
        Me.GroupBox7.TabIndex = 382
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "ocultos"
        Me.GroupBox7.Visible = False
        '
        'lblexlocal
        '
        Me.lblexlocal.BackColor = System.Drawing.Color.Gainsboro
        Me.lblexlocal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblexlocal.ForeColor = System.Drawing.Color.Black
        Me.lblexlocal.Location = New System.Drawing.Point(203, 38)
        Me.lblexlocal.Name = "lblexlocal"
        Me.lblexlocal.Size = New System.Drawing.Size(18, 23)
        Me.lblexlocal.TabIndex = 416
        Me.lblexlocal.Text = "0"
        Me.lblexlocal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblex10
        '
        Me.lblex10.BackColor = System.Drawing.Color.Gainsboro
        Me.lblex10.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblex10.ForeColor = System.Drawing.Color.Black
        Me.lblex10.Location = New System.Drawing.Point(278, 35)
        Me.lblex10.Name = "lblex10"
        Me.lblex10.Size = New System.Drawing.Size(18, 23)
        Me.lblex10.TabIndex = 415
        Me.lblex10.Text = "0"
        Me.lblex10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblex9
        '
        Me.lblex9.BackColor = System.Drawing.Color.Gainsboro
        Me.lblex9.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblex9.ForeColor = System.Drawing.Color.Black
        Me.lblex9.Location = New System.Drawing.Point(252, 34)
        Me.lblex9.Name = "lblex9"
        Me.lblex9.Size = New System.Drawing.Size(18, 23)
        Me.lblex9.TabIndex = 414
        Me.lblex9.Text = "0"
        Me.lblex9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblex8
        '
        Me.lblex8.BackColor = System.Drawing.Color.Gainsboro
        Me.lblex8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblex8.ForeColor = System.Drawing.Color.Black
        Me.lblex8.Location = New System.Drawing.Point(276, 23)
        Me.lblex8.Name = "lblex8"
        Me.lblex8.Size = New System.Drawing.Size(18, 23)
        Me.lblex8.TabIndex = 413
        Me.lblex8.Text = "0"
        Me.lblex8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblex7
        '
        Me.lblex7.BackColor = System.Drawing.Color.Gainsboro
        Me.lblex7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblex7.ForeColor = System.Drawing.Color.Black
        Me.lblex7.Location = New System.Drawing.Point(253, 23)
        Me.lblex7.Name = "lblex7"
        Me.lblex7.Size = New System.Drawing.Size(18, 23)
        Me.lblex7.TabIndex = 412
        Me.lblex7.Text = "0"
        Me.lblex7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblex6
        '
        Me.lblex6.BackColor = System.Drawing.Color.Gainsboro
        Me.lblex6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblex6.ForeColor = System.Drawing.Color.Black
        Me.lblex6.Location = New System.Drawing.Point(229, 23)
        Me.lblex6.Name = "lblex6"
        Me.lblex6.Size = New System.Drawing.Size(18, 23)
        Me.lblex6.TabIndex = 411
        Me.lblex6.Text = "0"
        Me.lblex6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblex5
        '
        Me.lblex5.BackColor = System.Drawing.Color.Gainsboro
        Me.lblex5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblex5.ForeColor = System.Drawing.Color.Black
        Me.lblex5.Location = New System.Drawing.Point(191, 17)
        Me.lblex5.Name = "lblex5"
        Me.lblex5.Size = New System.Drawing.Size(18, 23)
        Me.lblex5.TabIndex = 410
        Me.lblex5.Text = "0"
        Me.lblex5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblex4
        '
        Me.lblex4.BackColor = System.Drawing.Color.Gainsboro
        Me.lblex4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblex4.ForeColor = System.Drawing.Color.Black
        Me.lblex4.Location = New System.Drawing.Point(276, 12)
        Me.lblex4.Name = "lblex4"
        Me.lblex4.Size = New System.Drawing.Size(18, 23)
        Me.lblex4.TabIndex = 409
        Me.lblex4.Text = "0"
        Me.lblex4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblex3
        '
        Me.lblex3.BackColor = System.Drawing.Color.Gainsboro
        Me.lblex3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblex3.ForeColor = System.Drawing.Color.Black
        Me.lblex3.Location = New System.Drawing.Point(253, 12)
        Me.lblex3.Name = "lblex3"
        Me.lblex3.Size = New System.Drawing.Size(18, 23)
        Me.lblex3.TabIndex = 408
        Me.lblex3.Text = "0"
        Me.lblex3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblex2
        '
        Me.lblex2.BackColor = System.Drawing.Color.Gainsboro
        Me.lblex2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblex2.ForeColor = System.Drawing.Color.Black
        Me.lblex2.Location = New System.Drawing.Point(229, 12)
        Me.lblex2.Name = "lblex2"
        Me.lblex2.Size = New System.Drawing.Size(18, 23)
        Me.lblex2.TabIndex = 407
        Me.lblex2.Text = "0"
        Me.lblex2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblex1
        '
        Me.lblex1.BackColor = System.Drawing.Color.Gainsboro
        Me.lblex1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblex1.ForeColor = System.Drawing.Color.Black
        Me.lblex1.Location = New System.Drawing.Point(209, 12)
        Me.lblex1.Name = "lblex1"
        Me.lblex1.Size = New System.Drawing.Size(18, 23)
        Me.lblex1.TabIndex = 406
        Me.lblex1.Text = "0"
        Me.lblex1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Dbprepara
        '
        Me.Dbprepara.AllowUserToAddRows = False
        Me.Dbprepara.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dbprepara.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.Dbprepara.Location = New System.Drawing.Point(72, 39)
        Me.Dbprepara.Name = "Dbprepara"
        Me.Dbprepara.Size = New System.Drawing.Size(49, 43)
        Me.Dbprepara.TabIndex = 396
        Me.Dbprepara.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Varios"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "varios2"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'lblmonedal
        '
        Me.lblmonedal.BackColor = System.Drawing.Color.Gainsboro
        Me.lblmonedal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblmonedal.ForeColor = System.Drawing.Color.Black
        Me.lblmonedal.Location = New System.Drawing.Point(149, 29)
        Me.lblmonedal.Name = "lblmonedal"
        Me.lblmonedal.Size = New System.Drawing.Size(14, 23)
        Me.lblmonedal.TabIndex = 388
        Me.lblmonedal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txttip
        '
        Me.txttip.BackColor = System.Drawing.Color.DimGray
        Me.txttip.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txttip.ForeColor = System.Drawing.Color.Blue
        Me.txttip.Location = New System.Drawing.Point(120, 21)
        Me.txttip.Name = "txttip"
        Me.txttip.Size = New System.Drawing.Size(10, 14)
        Me.txttip.TabIndex = 287
        Me.txttip.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.txttip.Visible = False
        '
        'lblserial
        '
        Me.lblserial.BackColor = System.Drawing.Color.Gray
        Me.lblserial.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblserial.ForeColor = System.Drawing.Color.Red
        Me.lblserial.Location = New System.Drawing.Point(27, 20)
        Me.lblserial.Name = "lblserial"
        Me.lblserial.Size = New System.Drawing.Size(15, 15)
        Me.lblserial.TabIndex = 252
        Me.lblserial.Text = "0"
        Me.lblserial.Visible = False
        '
        'lblcolores
        '
        Me.lblcolores.BackColor = System.Drawing.Color.Gray
        Me.lblcolores.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcolores.ForeColor = System.Drawing.Color.Red
        Me.lblcolores.Location = New System.Drawing.Point(48, 20)
        Me.lblcolores.Name = "lblcolores"
        Me.lblcolores.Size = New System.Drawing.Size(15, 15)
        Me.lblcolores.TabIndex = 254
        Me.lblcolores.Text = "0"
        Me.lblcolores.Visible = False
        '
        'lbltallas
        '
        Me.lbltallas.BackColor = System.Drawing.Color.Gray
        Me.lbltallas.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltallas.ForeColor = System.Drawing.Color.Red
        Me.lbltallas.Location = New System.Drawing.Point(6, 20)
        Me.lbltallas.Name = "lbltallas"
        Me.lbltallas.Size = New System.Drawing.Size(15, 15)
        Me.lbltallas.TabIndex = 251
        Me.lbltallas.Text = "0"
        Me.lbltallas.Visible = False
        '
        'lbltotaltyc
        '
        Me.lbltotaltyc.BackColor = System.Drawing.Color.Gray
        Me.lbltotaltyc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotaltyc.ForeColor = System.Drawing.Color.Red
        Me.lbltotaltyc.Location = New System.Drawing.Point(125, 38)
        Me.lbltotaltyc.Name = "lbltotaltyc"
        Me.lbltotaltyc.Size = New System.Drawing.Size(15, 15)
        Me.lbltotaltyc.TabIndex = 254
        Me.lbltotaltyc.Visible = False
        '
        'lblnlote
        '
        Me.lblnlote.BackColor = System.Drawing.Color.Gray
        Me.lblnlote.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnlote.ForeColor = System.Drawing.Color.Red
        Me.lblnlote.Location = New System.Drawing.Point(90, 21)
        Me.lblnlote.Name = "lblnlote"
        Me.lblnlote.Size = New System.Drawing.Size(15, 15)
        Me.lblnlote.TabIndex = 249
        Me.lblnlote.Visible = False
        '
        'lblelcolor
        '
        Me.lblelcolor.BackColor = System.Drawing.Color.Gray
        Me.lblelcolor.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblelcolor.ForeColor = System.Drawing.Color.Red
        Me.lblelcolor.Location = New System.Drawing.Point(69, 19)
        Me.lblelcolor.Name = "lblelcolor"
        Me.lblelcolor.Size = New System.Drawing.Size(15, 15)
        Me.lblelcolor.TabIndex = 253
        Me.lblelcolor.Visible = False
        '
        'lblfechalote
        '
        Me.lblfechalote.BackColor = System.Drawing.Color.Gray
        Me.lblfechalote.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfechalote.ForeColor = System.Drawing.Color.Red
        Me.lblfechalote.Location = New System.Drawing.Point(6, 41)
        Me.lblfechalote.Name = "lblfechalote"
        Me.lblfechalote.Size = New System.Drawing.Size(15, 15)
        Me.lblfechalote.TabIndex = 250
        Me.lblfechalote.Visible = False
        '
        'lbllATALLA
        '
        Me.lbllATALLA.BackColor = System.Drawing.Color.Gray
        Me.lbllATALLA.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllATALLA.ForeColor = System.Drawing.Color.Red
        Me.lbllATALLA.Location = New System.Drawing.Point(125, 7)
        Me.lbllATALLA.Name = "lbllATALLA"
        Me.lbllATALLA.Size = New System.Drawing.Size(15, 15)
        Me.lbllATALLA.TabIndex = 252
        Me.lbllATALLA.Visible = False
        '
        'lbltotallote
        '
        Me.lbltotallote.BackColor = System.Drawing.Color.Gray
        Me.lbltotallote.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotallote.ForeColor = System.Drawing.Color.Red
        Me.lbltotallote.Location = New System.Drawing.Point(149, 9)
        Me.lbltotallote.Name = "lbltotallote"
        Me.lbltotallote.Size = New System.Drawing.Size(15, 15)
        Me.lbltotallote.TabIndex = 251
        Me.lbltotallote.Visible = False
        '
        'lbllote
        '
        Me.lbllote.BackColor = System.Drawing.Color.Gray
        Me.lbllote.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllote.ForeColor = System.Drawing.Color.Red
        Me.lbllote.Location = New System.Drawing.Point(27, 44)
        Me.lbllote.Name = "lbllote"
        Me.lbllote.Size = New System.Drawing.Size(15, 15)
        Me.lbllote.TabIndex = 250
        Me.lbllote.Text = "0"
        Me.lbllote.Visible = False
        '
        'lblcodigo
        '
        Me.lblcodigo.BackColor = System.Drawing.Color.Gray
        Me.lblcodigo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblcodigo.ForeColor = System.Drawing.Color.White
        Me.lblcodigo.Location = New System.Drawing.Point(398, 166)
        Me.lblcodigo.Name = "lblcodigo"
        Me.lblcodigo.Size = New System.Drawing.Size(137, 17)
        Me.lblcodigo.TabIndex = 60
        Me.lblcodigo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Gray
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(537, 166)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 42)
        Me.Label6.TabIndex = 364
        Me.Label6.Text = "Bs."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label37.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label37.Location = New System.Drawing.Point(334, 91)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(100, 25)
        Me.Label37.TabIndex = 358
        Me.Label37.Text = "Peso / Bultos"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label36.Location = New System.Drawing.Point(334, 65)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(100, 25)
        Me.Label36.TabIndex = 357
        Me.Label36.Text = "Transporte"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label34.Location = New System.Drawing.Point(334, 39)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(100, 25)
        Me.Label34.TabIndex = 355
        Me.Label34.Text = "Departamento"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label35.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label35.Location = New System.Drawing.Point(7, 119)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(76, 25)
        Me.Label35.TabIndex = 356
        Me.Label35.Text = "Receptor"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtemisor
        '
        Me.txtemisor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtemisor.Enabled = False
        Me.txtemisor.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtemisor.Location = New System.Drawing.Point(84, 41)
        Me.txtemisor.MaxLength = 70
        Me.txtemisor.Name = "txtemisor"
        Me.txtemisor.Size = New System.Drawing.Size(244, 25)
        Me.txtemisor.TabIndex = 11
        '
        'cmbmotivotr
        '
        Me.cmbmotivotr.Enabled = False
        Me.cmbmotivotr.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbmotivotr.FormattingEnabled = True
        Me.cmbmotivotr.ItemHeight = 17
        Me.cmbmotivotr.Location = New System.Drawing.Point(84, 67)
        Me.cmbmotivotr.MaxLength = 70
        Me.cmbmotivotr.Name = "cmbmotivotr"
        Me.cmbmotivotr.Size = New System.Drawing.Size(244, 25)
        Me.cmbmotivotr.TabIndex = 28
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label46.Location = New System.Drawing.Point(7, 67)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(76, 25)
        Me.Label46.TabIndex = 30
        Me.Label46.Text = "Motivo"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Gray
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label24.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label24.Location = New System.Drawing.Point(334, 21)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(452, 17)
        Me.Label24.TabIndex = 351
        Me.Label24.Text = "Recibe"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(7, 41)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(76, 25)
        Me.Label30.TabIndex = 41
        Me.Label30.Text = "Emisor"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Gray
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label21.Location = New System.Drawing.Point(5, 21)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(323, 17)
        Me.Label21.TabIndex = 350
        Me.Label21.Text = "Envía"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtpesotr
        '
        Me.txtpesotr.Enabled = False
        Me.txtpesotr.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpesotr.Location = New System.Drawing.Point(435, 91)
        Me.txtpesotr.MaxLength = 20
        Me.txtpesotr.Name = "txtpesotr"
        Me.txtpesotr.Size = New System.Drawing.Size(111, 25)
        Me.txtpesotr.TabIndex = 19
        '
        'txtextrastr
        '
        Me.txtextrastr.Enabled = False
        Me.txtextrastr.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtextrastr.Location = New System.Drawing.Point(84, 93)
        Me.txtextrastr.MaxLength = 70
        Me.txtextrastr.Name = "txtextrastr"
        Me.txtextrastr.Size = New System.Drawing.Size(244, 25)
        Me.txtextrastr.TabIndex = 13
        '
        'chkorden
        '
        Me.chkorden.Checked = True
        Me.chkorden.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkorden.Enabled = False
        Me.chkorden.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkorden.Location = New System.Drawing.Point(555, 121)
        Me.chkorden.Name = "chkorden"
        Me.chkorden.Size = New System.Drawing.Size(199, 23)
        Me.chkorden.TabIndex = 52
        Me.chkorden.Text = "Imprimir Guía de Traslado"
        Me.chkorden.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label45.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label45.Location = New System.Drawing.Point(7, 93)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(76, 25)
        Me.Label45.TabIndex = 31
        Me.Label45.Text = "Extras"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txttransporttr
        '
        Me.txttransporttr.Enabled = False
        Me.txttransporttr.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttransporttr.Location = New System.Drawing.Point(435, 65)
        Me.txttransporttr.MaxLength = 70
        Me.txttransporttr.Name = "txttransporttr"
        Me.txttransporttr.Size = New System.Drawing.Size(351, 25)
        Me.txttransporttr.TabIndex = 18
        '
        'Txtcant
        '
        Me.Txtcant.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txtcant.Location = New System.Drawing.Point(626, 229)
        Me.Txtcant.MaxLength = 13
        Me.Txtcant.Name = "Txtcant"
        Me.Txtcant.Size = New System.Drawing.Size(160, 25)
        Me.Txtcant.TabIndex = 270
        '
        'txtfirmatraslados
        '
        Me.txtfirmatraslados.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfirmatraslados.Location = New System.Drawing.Point(499, 0)
        Me.txtfirmatraslados.MaxLength = 30
        Me.txtfirmatraslados.Name = "txtfirmatraslados"
        Me.txtfirmatraslados.ReadOnly = True
        Me.txtfirmatraslados.Size = New System.Drawing.Size(111, 25)
        Me.txtfirmatraslados.TabIndex = 39
        Me.txtfirmatraslados.Visible = False
        '
        'txtreceptor
        '
        Me.txtreceptor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtreceptor.Enabled = False
        Me.txtreceptor.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtreceptor.Location = New System.Drawing.Point(84, 120)
        Me.txtreceptor.MaxLength = 70
        Me.txtreceptor.Name = "txtreceptor"
        Me.txtreceptor.Size = New System.Drawing.Size(244, 25)
        Me.txtreceptor.TabIndex = 15
        '
        'cmbdestino
        '
        Me.cmbdestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbdestino.Enabled = False
        Me.cmbdestino.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbdestino.FormattingEnabled = True
        Me.cmbdestino.Location = New System.Drawing.Point(463, 229)
        Me.cmbdestino.MaxLength = 25
        Me.cmbdestino.Name = "cmbdestino"
        Me.cmbdestino.Size = New System.Drawing.Size(147, 25)
        Me.cmbdestino.TabIndex = 17
        '
        'txtfecha
        '
        Me.txtfecha.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfecha.Location = New System.Drawing.Point(620, -1)
        Me.txtfecha.MaxLength = 30
        Me.txtfecha.Name = "txtfecha"
        Me.txtfecha.ReadOnly = True
        Me.txtfecha.Size = New System.Drawing.Size(111, 25)
        Me.txtfecha.TabIndex = 32
        Me.txtfecha.Visible = False
        '
        'lbltipounidad
        '
        Me.lbltipounidad.BackColor = System.Drawing.Color.DarkGray
        Me.lbltipounidad.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lbltipounidad.ForeColor = System.Drawing.Color.White
        Me.lbltipounidad.Location = New System.Drawing.Point(706, 182)
        Me.lbltipounidad.Name = "lbltipounidad"
        Me.lbltipounidad.Size = New System.Drawing.Size(80, 26)
        Me.lbltipounidad.TabIndex = 347
        Me.lbltipounidad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtdeparttr
        '
        Me.txtdeparttr.Enabled = False
        Me.txtdeparttr.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdeparttr.Location = New System.Drawing.Point(435, 39)
        Me.txtdeparttr.MaxLength = 70
        Me.txtdeparttr.Name = "txtdeparttr"
        Me.txtdeparttr.Size = New System.Drawing.Size(351, 25)
        Me.txtdeparttr.TabIndex = 16
        '
        'lblcostofull
        '
        Me.lblcostofull.BackColor = System.Drawing.Color.DarkGray
        Me.lblcostofull.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblcostofull.ForeColor = System.Drawing.Color.White
        Me.lblcostofull.Location = New System.Drawing.Point(592, 183)
        Me.lblcostofull.Name = "lblcostofull"
        Me.lblcostofull.Size = New System.Drawing.Size(113, 25)
        Me.lblcostofull.TabIndex = 346
        Me.lblcostofull.Text = "0"
        Me.lblcostofull.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbldescribe
        '
        Me.lbldescribe.BackColor = System.Drawing.Color.DarkGray
        Me.lbldescribe.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lbldescribe.ForeColor = System.Drawing.Color.White
        Me.lbldescribe.Location = New System.Drawing.Point(163, 183)
        Me.lbldescribe.Name = "lbldescribe"
        Me.lbldescribe.Size = New System.Drawing.Size(372, 25)
        Me.lbldescribe.TabIndex = 345
        Me.lbldescribe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label93
        '
        Me.Label93.BackColor = System.Drawing.Color.Gray
        Me.Label93.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label93.ForeColor = System.Drawing.Color.White
        Me.Label93.Location = New System.Drawing.Point(706, 166)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(80, 18)
        Me.Label93.TabIndex = 338
        Me.Label93.Text = "Tipo"
        '
        'Label97
        '
        Me.Label97.BackColor = System.Drawing.Color.Transparent
        Me.Label97.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.ForeColor = System.Drawing.Color.Black
        Me.Label97.Location = New System.Drawing.Point(10, 167)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(108, 17)
        Me.Label97.TabIndex = 330
        Me.Label97.Text = "Código a Buscar"
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Btn2
        '
        Me.Btn2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn2.Location = New System.Drawing.Point(119, 166)
        Me.Btn2.Name = "Btn2"
        Me.Btn2.Size = New System.Drawing.Size(42, 44)
        Me.Btn2.TabIndex = 269
        Me.Btn2.Text = "..."
        Me.Btn2.UseVisualStyleBackColor = True
        '
        'TxtBuscartraslado
        '
        Me.TxtBuscartraslado.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBuscartraslado.Location = New System.Drawing.Point(10, 184)
        Me.TxtBuscartraslado.MaxLength = 15
        Me.TxtBuscartraslado.Name = "TxtBuscartraslado"
        Me.TxtBuscartraslado.Size = New System.Drawing.Size(108, 25)
        Me.TxtBuscartraslado.TabIndex = 265
        '
        'Label100
        '
        Me.Label100.BackColor = System.Drawing.Color.Gray
        Me.Label100.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label100.ForeColor = System.Drawing.Color.White
        Me.Label100.Location = New System.Drawing.Point(163, 167)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(368, 17)
        Me.Label100.TabIndex = 331
        Me.Label100.Text = "Descripción o detalle"
        '
        'Label101
        '
        Me.Label101.BackColor = System.Drawing.Color.Gray
        Me.Label101.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label101.ForeColor = System.Drawing.Color.White
        Me.Label101.Location = New System.Drawing.Point(592, 166)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(113, 17)
        Me.Label101.TabIndex = 332
        Me.Label101.Text = "Costo Full"
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label102
        '
        Me.Label102.BackColor = System.Drawing.Color.Transparent
        Me.Label102.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label102.ForeColor = System.Drawing.Color.Black
        Me.Label102.Location = New System.Drawing.Point(626, 211)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(160, 16)
        Me.Label102.TabIndex = 339
        Me.Label102.Text = "Cantidad a trasladar"
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbltrass1
        '
        Me.lbltrass1.AutoSize = True
        Me.lbltrass1.Location = New System.Drawing.Point(448, 2)
        Me.lbltrass1.Name = "lbltrass1"
        Me.lbltrass1.Size = New System.Drawing.Size(15, 17)
        Me.lbltrass1.TabIndex = 255
        Me.lbltrass1.Text = "0"
        Me.lbltrass1.Visible = False
        '
        'LblFinalDestino
        '
        Me.LblFinalDestino.BackColor = System.Drawing.Color.Maroon
        Me.LblFinalDestino.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblFinalDestino.ForeColor = System.Drawing.Color.Gold
        Me.LblFinalDestino.Location = New System.Drawing.Point(334, 117)
        Me.LblFinalDestino.Name = "LblFinalDestino"
        Me.LblFinalDestino.Size = New System.Drawing.Size(212, 25)
        Me.LblFinalDestino.TabIndex = 58
        Me.LblFinalDestino.Text = "Traslado Local"
        Me.LblFinalDestino.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.DarkGray
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(0, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(800, 19)
        Me.Label23.TabIndex = 16
        Me.Label23.Text = "Traslado entre depositos (Locales y Sucursales)"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(451, 78)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(0, 17)
        Me.Label32.TabIndex = 37
        '
        'txtbultosttr
        '
        Me.txtbultosttr.Enabled = False
        Me.txtbultosttr.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbultosttr.Location = New System.Drawing.Point(552, 91)
        Me.txtbultosttr.MaxLength = 30
        Me.txtbultosttr.Name = "txtbultosttr"
        Me.txtbultosttr.Size = New System.Drawing.Size(234, 25)
        Me.txtbultosttr.TabIndex = 20
        '
        'TabTraslado
        '
        Me.TabTraslado.Controls.Add(Me.TableLayoutPanel5)
        Me.TabTraslado.Controls.Add(Me.ToolStrip1)
        Me.TabTraslado.Location = New System.Drawing.Point(4, 26)
        Me.TabTraslado.Name = "TabTraslado"
        Me.TabTraslado.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTraslado.Size = New System.Drawing.Size(812, 432)
        Me.TabTraslado.TabIndex = 1
        Me.TabTraslado.Text = "Resultado de Traslado Satisfactorio"
        Me.TabTraslado.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.DbResultadoTR, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 42)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(806, 387)
        Me.TableLayoutPanel5.TabIndex = 212
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblItemsTR, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblCostosTR, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblQuantyTR, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 2, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 370)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(768, 14)
        Me.TableLayoutPanel2.TabIndex = 214
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 14)
        Me.Label4.TabIndex = 391
        Me.Label4.Text = "Items"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblItemsTR
        '
        Me.LblItemsTR.BackColor = System.Drawing.Color.Transparent
        Me.LblItemsTR.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LblItemsTR.ForeColor = System.Drawing.Color.Black
        Me.LblItemsTR.Location = New System.Drawing.Point(130, 0)
        Me.LblItemsTR.Name = "LblItemsTR"
        Me.LblItemsTR.Size = New System.Drawing.Size(121, 14)
        Me.LblItemsTR.TabIndex = 390
        Me.LblItemsTR.Text = "0"
        Me.LblItemsTR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCostosTR
        '
        Me.LblCostosTR.BackColor = System.Drawing.Color.Transparent
        Me.LblCostosTR.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LblCostosTR.ForeColor = System.Drawing.Color.Black
        Me.LblCostosTR.Location = New System.Drawing.Point(638, 0)
        Me.LblCostosTR.Name = "LblCostosTR"
        Me.LblCostosTR.Size = New System.Drawing.Size(122, 14)
        Me.LblCostosTR.TabIndex = 386
        Me.LblCostosTR.Text = "0"
        Me.LblCostosTR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(511, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(121, 14)
        Me.Label12.TabIndex = 385
        Me.Label12.Text = "Total Costos"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblQuantyTR
        '
        Me.LblQuantyTR.BackColor = System.Drawing.Color.Transparent
        Me.LblQuantyTR.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LblQuantyTR.ForeColor = System.Drawing.Color.Black
        Me.LblQuantyTR.Location = New System.Drawing.Point(384, 0)
        Me.LblQuantyTR.Name = "LblQuantyTR"
        Me.LblQuantyTR.Size = New System.Drawing.Size(121, 14)
        Me.LblQuantyTR.TabIndex = 389
        Me.LblQuantyTR.Text = "0"
        Me.LblQuantyTR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(257, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(121, 14)
        Me.Label15.TabIndex = 382
        Me.Label15.Text = "Cantidades"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DbResultadoTR
        '
        Me.DbResultadoTR.AllowUserToAddRows = False
        Me.DbResultadoTR.AllowUserToDeleteRows = False
        Me.DbResultadoTR.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DbResultadoTR.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4})
        Me.DbResultadoTR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DbResultadoTR.Location = New System.Drawing.Point(3, 49)
        Me.DbResultadoTR.Name = "DbResultadoTR"
        Me.DbResultadoTR.ReadOnly = True
        Me.DbResultadoTR.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DbResultadoTR.Size = New System.Drawing.Size(800, 315)
        Me.DbResultadoTR.TabIndex = 42
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Codigo"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LblMore1)
        Me.Panel3.Controls.Add(Me.Label157)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(800, 40)
        Me.Panel3.TabIndex = 0
        '
        'LblMore1
        '
        Me.LblMore1.AutoSize = True
        Me.LblMore1.Location = New System.Drawing.Point(5, 19)
        Me.LblMore1.Name = "LblMore1"
        Me.LblMore1.Size = New System.Drawing.Size(53, 17)
        Me.LblMore1.TabIndex = 17
        Me.LblMore1.Text = "Label12"
        '
        'Label157
        '
        Me.Label157.BackColor = System.Drawing.Color.DarkGray
        Me.Label157.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label157.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label157.ForeColor = System.Drawing.Color.White
        Me.Label157.Location = New System.Drawing.Point(0, 0)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(800, 19)
        Me.Label157.TabIndex = 16
        Me.Label157.Text = "Traslado entre depositos (Locales y Sucursales)"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImgResultadoTR, Me.LblResultadoTR, Me.ToolStripSeparator5, Me.ToolStripLabel1, Me.LblNroTrasladoOK, Me.ToolStripSeparator4, Me.ToolStripSeparator6, Me.LblMore})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(806, 39)
        Me.ToolStrip1.TabIndex = 211
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ImgResultadoTR
        '
        Me.ImgResultadoTR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImgResultadoTR.Image = My.Resources.Resources._error
        Me.ImgResultadoTR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImgResultadoTR.Name = "ImgResultadoTR"
        Me.ImgResultadoTR.Size = New System.Drawing.Size(36, 36)
        Me.ImgResultadoTR.Text = "ToolStripButton1"
        '
        'LblResultadoTR
        '
        Me.LblResultadoTR.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LblResultadoTR.Name = "LblResultadoTR"
        Me.LblResultadoTR.Size = New System.Drawing.Size(100, 36)
        Me.LblResultadoTR.Text = "En preparación"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(27, 36)
        Me.ToolStripLabel1.Text = "Ref:"
        '
        'LblNroTrasladoOK
        '
        Me.LblNroTrasladoOK.Name = "LblNroTrasladoOK"
        Me.LblNroTrasladoOK.Size = New System.Drawing.Size(73, 36)
        Me.LblNroTrasladoOK.Text = "xxxxxxxxxxx"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'LblMore
        '
        Me.LblMore.Name = "LblMore"
        Me.LblMore.Size = New System.Drawing.Size(73, 36)
        Me.LblMore.Text = "xxxxxxxxxxx"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel8)
        Me.TabPage4.Controls.Add(Me.ToolStrip4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(812, 432)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Datos de Sucursal"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Transparent
        Me.Panel8.Controls.Add(Me.LxtObservaciones)
        Me.Panel8.Controls.Add(Me.Label84)
        Me.Panel8.Controls.Add(Me.LblDatabasenamesuc)
        Me.Panel8.Controls.Add(Me.Label5)
        Me.Panel8.Controls.Add(Me.LblIpaddersuc)
        Me.Panel8.Controls.Add(Me.Label22)
        Me.Panel8.Controls.Add(Me.LxtNombresucursal)
        Me.Panel8.Controls.Add(Me.n1)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(3, 42)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(806, 101)
        Me.Panel8.TabIndex = 0
        '
        'LxtObservaciones
        '
        Me.LxtObservaciones.AutoSize = True
        Me.LxtObservaciones.BackColor = System.Drawing.Color.Transparent
        Me.LxtObservaciones.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LxtObservaciones.ForeColor = System.Drawing.Color.Navy
        Me.LxtObservaciones.Location = New System.Drawing.Point(163, 67)
        Me.LxtObservaciones.Name = "LxtObservaciones"
        Me.LxtObservaciones.Size = New System.Drawing.Size(59, 17)
        Me.LxtObservaciones.TabIndex = 119
        Me.LxtObservaciones.Text = "Observa"
        Me.LxtObservaciones.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label84
        '
        Me.Label84.BackColor = System.Drawing.Color.Transparent
        Me.Label84.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.ForeColor = System.Drawing.Color.Gray
        Me.Label84.Location = New System.Drawing.Point(22, 63)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(138, 25)
        Me.Label84.TabIndex = 118
        Me.Label84.Text = "Observaciones"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblDatabasenamesuc
        '
        Me.LblDatabasenamesuc.AutoSize = True
        Me.LblDatabasenamesuc.BackColor = System.Drawing.Color.Transparent
        Me.LblDatabasenamesuc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDatabasenamesuc.ForeColor = System.Drawing.Color.Navy
        Me.LblDatabasenamesuc.Location = New System.Drawing.Point(652, 10)
        Me.LblDatabasenamesuc.Name = "LblDatabasenamesuc"
        Me.LblDatabasenamesuc.Size = New System.Drawing.Size(52, 17)
        Me.LblDatabasenamesuc.TabIndex = 117
        Me.LblDatabasenamesuc.Text = "Databa"
        Me.LblDatabasenamesuc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblDatabasenamesuc.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(5, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(155, 25)
        Me.Label5.TabIndex = 115
        Me.Label5.Text = "Sucursal Número"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblIpaddersuc
        '
        Me.LblIpaddersuc.AutoSize = True
        Me.LblIpaddersuc.BackColor = System.Drawing.Color.Transparent
        Me.LblIpaddersuc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIpaddersuc.ForeColor = System.Drawing.Color.Navy
        Me.LblIpaddersuc.Location = New System.Drawing.Point(581, 9)
        Me.LblIpaddersuc.Name = "LblIpaddersuc"
        Me.LblIpaddersuc.Size = New System.Drawing.Size(65, 17)
        Me.LblIpaddersuc.TabIndex = 114
        Me.LblIpaddersuc.Text = "IP Adress"
        Me.LblIpaddersuc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblIpaddersuc.Visible = False
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Gray
        Me.Label22.Location = New System.Drawing.Point(5, 9)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(155, 25)
        Me.Label22.TabIndex = 111
        Me.Label22.Text = "Descripción "
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LxtNombresucursal
        '
        Me.LxtNombresucursal.AutoSize = True
        Me.LxtNombresucursal.BackColor = System.Drawing.Color.Transparent
        Me.LxtNombresucursal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LxtNombresucursal.ForeColor = System.Drawing.Color.Navy
        Me.LxtNombresucursal.Location = New System.Drawing.Point(163, 13)
        Me.LxtNombresucursal.Name = "LxtNombresucursal"
        Me.LxtNombresucursal.Size = New System.Drawing.Size(154, 17)
        Me.LxtNombresucursal.TabIndex = 110
        Me.LxtNombresucursal.Text = "Descripción de Sucursal"
        Me.LxtNombresucursal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'n1
        '
        Me.n1.BackColor = System.Drawing.Color.Transparent
        Me.n1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.n1.ForeColor = System.Drawing.Color.Red
        Me.n1.Location = New System.Drawing.Point(163, 36)
        Me.n1.Name = "n1"
        Me.n1.Size = New System.Drawing.Size(49, 25)
        Me.n1.TabIndex = 108
        Me.n1.Text = "0"
        Me.n1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip4
        '
        Me.ToolStrip4.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator15, Me.Tladdsuc, Me.ToolStripSeparator16, Me.ToolStripButton1, Me.LblModoSuc, Me.ToolStripSeparator3, Me.tltest})
        Me.ToolStrip4.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(806, 39)
        Me.ToolStrip4.TabIndex = 211
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 39)
        '
        'Tladdsuc
        '
        Me.Tladdsuc.Image = My.Resources.Resources.computer_add
        Me.Tladdsuc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tladdsuc.Name = "Tladdsuc"
        Me.Tladdsuc.Size = New System.Drawing.Size(150, 36)
        Me.Tladdsuc.Text = "Seleccionar Sucursal"
        Me.Tladdsuc.ToolTipText = "Selecciona la Sucursal"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnLineaToolStripMenuItem, Me.SinConexiónToolStripMenuItem})
        Me.ToolStripButton1.Image = My.Resources.Resources.computer_go
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(179, 36)
        Me.ToolStripButton1.Text = "Modalidad de Conexión"
        Me.ToolStripButton1.ToolTipText = "Modo de conexión"
        '
        'EnLineaToolStripMenuItem
        '
        Me.EnLineaToolStripMenuItem.Name = "EnLineaToolStripMenuItem"
        Me.EnLineaToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.EnLineaToolStripMenuItem.Text = "En linea"
        '
        'SinConexiónToolStripMenuItem
        '
        Me.SinConexiónToolStripMenuItem.Name = "SinConexiónToolStripMenuItem"
        Me.SinConexiónToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.SinConexiónToolStripMenuItem.Text = "Sin conexión"
        '
        'LblModoSuc
        '
        Me.LblModoSuc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LblModoSuc.Name = "LblModoSuc"
        Me.LblModoSuc.Size = New System.Drawing.Size(52, 36)
        Me.LblModoSuc.Text = "En Linea"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'tltest
        '
        Me.tltest.Image = My.Resources.Resources.code_price
        Me.tltest.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tltest.Name = "tltest"
        Me.tltest.Size = New System.Drawing.Size(132, 36)
        Me.tltest.Text = "Probar Conexión"
        Me.tltest.ToolTipText = "Provar Comunicación"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdnewtr, Me.cmdopen, Me.ToolStripSeparator8, Me.cmdcl, Me.cmdsaves, Me.ToolStripSeparator11, Me.tlimportar, Me.ToolStripSeparator9, Me.cmdpr, Me.ToolStripSeparator10, Me.ToolStripButton7, Me.ToolStripButton3})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(820, 39)
        Me.ToolStrip2.TabIndex = 210
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'cmdnewtr
        '
        Me.cmdnewtr.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrasladoLocalToolStripMenuItem, Me.TrasladoASucursalesToolStripMenuItem})
        Me.cmdnewtr.Image = My.Resources.Resources.page_white
        Me.cmdnewtr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdnewtr.Name = "cmdnewtr"
        Me.cmdnewtr.Size = New System.Drawing.Size(87, 36)
        Me.cmdnewtr.Text = "Nuevo"
        Me.cmdnewtr.ToolTipText = "Nuevo Traslado"
        '
        'TrasladoLocalToolStripMenuItem
        '
        Me.TrasladoLocalToolStripMenuItem.Name = "TrasladoLocalToolStripMenuItem"
        Me.TrasladoLocalToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.TrasladoLocalToolStripMenuItem.Text = "Traslado Local"
        '
        'TrasladoASucursalesToolStripMenuItem
        '
        Me.TrasladoASucursalesToolStripMenuItem.Name = "TrasladoASucursalesToolStripMenuItem"
        Me.TrasladoASucursalesToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.TrasladoASucursalesToolStripMenuItem.Text = "Traslado a Sucursales"
        '
        'cmdopen
        '
        Me.cmdopen.Image = My.Resources.Resources.folder_table
        Me.cmdopen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdopen.Name = "cmdopen"
        Me.cmdopen.Size = New System.Drawing.Size(36, 36)
        Me.cmdopen.ToolTipText = "Abrir Traslado guardado"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 39)
        '
        'cmdcl
        '
        Me.cmdcl.Enabled = False
        Me.cmdcl.Image = My.Resources.Resources.diskcancel
        Me.cmdcl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdcl.Name = "cmdcl"
        Me.cmdcl.Size = New System.Drawing.Size(89, 36)
        Me.cmdcl.Text = "Cancelar"
        Me.cmdcl.ToolTipText = "Cancelar la creación de Traslado"
        '
        'cmdsaves
        '
        Me.cmdsaves.Enabled = False
        Me.cmdsaves.Image = My.Resources.Resources.disk
        Me.cmdsaves.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdsaves.Name = "cmdsaves"
        Me.cmdsaves.Size = New System.Drawing.Size(85, 36)
        Me.cmdsaves.Text = "Guardar"
        Me.cmdsaves.ToolTipText = "Guardar traslado sin Aplicar"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 39)
        '
        'tlimportar
        '
        Me.tlimportar.Enabled = False
        Me.tlimportar.Image = My.Resources.Resources.addinv
        Me.tlimportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlimportar.Name = "tlimportar"
        Me.tlimportar.Size = New System.Drawing.Size(89, 36)
        Me.tlimportar.Text = "Importar"
        Me.tlimportar.ToolTipText = "Importar un archivo con productos y acciones"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 39)
        '
        'cmdpr
        '
        Me.cmdpr.Enabled = False
        Me.cmdpr.Image = My.Resources.Resources.accept
        Me.cmdpr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdpr.Name = "cmdpr"
        Me.cmdpr.Size = New System.Drawing.Size(126, 36)
        Me.cmdpr.Text = "Aplicar Traslado"
        Me.cmdpr.ToolTipText = "Aplicar y Ejecutar Traslado"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImprimirOrdenDeEntregaToolStripMenuItem, Me.ImprimirListadoDeProductosToolStripMenuItem, Me.ImprimirListadoDeProductosTrasladosToolStripMenuItem})
        Me.ToolStripButton7.Image = My.Resources.Resources.printer_empty
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(45, 36)
        Me.ToolStripButton7.ToolTipText = "Imprimir Listado"
        '
        'ImprimirOrdenDeEntregaToolStripMenuItem
        '
        Me.ImprimirOrdenDeEntregaToolStripMenuItem.Name = "ImprimirOrdenDeEntregaToolStripMenuItem"
        Me.ImprimirOrdenDeEntregaToolStripMenuItem.Size = New System.Drawing.Size(292, 22)
        Me.ImprimirOrdenDeEntregaToolStripMenuItem.Text = "Imprimir Guía de Traslado"
        '
        'ImprimirListadoDeProductosToolStripMenuItem
        '
        Me.ImprimirListadoDeProductosToolStripMenuItem.Name = "ImprimirListadoDeProductosToolStripMenuItem"
        Me.ImprimirListadoDeProductosToolStripMenuItem.Size = New System.Drawing.Size(292, 22)
        Me.ImprimirListadoDeProductosToolStripMenuItem.Text = "Imprimir listado de productos en proceso"
        '
        'ImprimirListadoDeProductosTrasladosToolStripMenuItem
        '
        Me.ImprimirListadoDeProductosTrasladosToolStripMenuItem.Name = "ImprimirListadoDeProductosTrasladosToolStripMenuItem"
        Me.ImprimirListadoDeProductosTrasladosToolStripMenuItem.Size = New System.Drawing.Size(292, 22)
        Me.ImprimirListadoDeProductosTrasladosToolStripMenuItem.Text = "Imprimir listado de productos traslados"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.arrow_switch
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton3.ToolTipText = "Exportar Listado"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Panel6, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel7, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.DataGridView1, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 299.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(678, 430)
        Me.TableLayoutPanel4.TabIndex = 55
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label25)
        Me.Panel6.Controls.Add(Me.GroupBox1)
        Me.Panel6.Controls.Add(Me.TextBox8)
        Me.Panel6.Controls.Add(Me.GroupBox4)
        Me.Panel6.Controls.Add(Me.Label63)
        Me.Panel6.Controls.Add(Me.GroupBox5)
        Me.Panel6.Controls.Add(Me.Label75)
        Me.Panel6.Controls.Add(Me.CheckBox2)
        Me.Panel6.Controls.Add(Me.Label76)
        Me.Panel6.Controls.Add(Me.TextBox22)
        Me.Panel6.Controls.Add(Me.TextBox23)
        Me.Panel6.Controls.Add(Me.Label77)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(672, 293)
        Me.Panel6.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(3, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(437, 22)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "Traslado entre depositos (Locales y Externos)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.TextBox5)
        Me.GroupBox1.Controls.Add(Me.Label49)
        Me.GroupBox1.Controls.Add(Me.TextBox6)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.Label54)
        Me.GroupBox1.Controls.Add(Me.Label55)
        Me.GroupBox1.Controls.Add(Me.Label56)
        Me.GroupBox1.Controls.Add(Me.TextBox7)
        Me.GroupBox1.Controls.Add(Me.Label57)
        Me.GroupBox1.Location = New System.Drawing.Point(291, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(288, 167)
        Me.GroupBox1.TabIndex = 54
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Recibe"
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(222, 141)
        Me.TextBox1.MaxLength = 70
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(60, 20)
        Me.TextBox1.TabIndex = 20
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(180, 141)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(36, 13)
        Me.Label27.TabIndex = 58
        Me.Label27.Text = "Bultos"
        '
        'TextBox4
        '
        Me.TextBox4.Enabled = False
        Me.TextBox4.Location = New System.Drawing.Point(90, 141)
        Me.TextBox4.MaxLength = 70
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(80, 20)
        Me.TextBox4.TabIndex = 19
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 141)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(64, 13)
        Me.Label29.TabIndex = 56
        Me.Label29.Text = "Peso Aprox."
        '
        'TextBox5
        '
        Me.TextBox5.Enabled = False
        Me.TextBox5.Location = New System.Drawing.Point(90, 118)
        Me.TextBox5.MaxLength = 70
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(192, 20)
        Me.TextBox5.TabIndex = 18
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(10, 118)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(58, 13)
        Me.Label49.TabIndex = 54
        Me.Label49.Text = "Transporte"
        '
        'TextBox6
        '
        Me.TextBox6.Enabled = False
        Me.TextBox6.Location = New System.Drawing.Point(90, 19)
        Me.TextBox6.MaxLength = 70
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(192, 20)
        Me.TextBox6.TabIndex = 15
        '
        'ComboBox1
        '
        Me.ComboBox1.Enabled = False
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(158, 71)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(124, 21)
        Me.ComboBox1.TabIndex = 17
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(48, 74)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(109, 13)
        Me.Label54.TabIndex = 48
        Me.Label54.Text = "Destino de Productos"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(10, 17)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(69, 13)
        Me.Label55.TabIndex = 50
        Me.Label55.Text = "Responsable"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label56.Location = New System.Drawing.Point(115, 96)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(161, 14)
        Me.Label56.TabIndex = 51
        Me.Label56.Text = "¡No se ha Seleccionado Destino!"
        '
        'TextBox7
        '
        Me.TextBox7.Enabled = False
        Me.TextBox7.Location = New System.Drawing.Point(90, 45)
        Me.TextBox7.MaxLength = 70
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(192, 20)
        Me.TextBox7.TabIndex = 16
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(10, 45)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(74, 13)
        Me.Label57.TabIndex = 46
        Me.Label57.Text = "Departamento"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(585, 63)
        Me.TextBox8.MaxLength = 30
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.Size = New System.Drawing.Size(81, 20)
        Me.TextBox8.TabIndex = 32
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBox9)
        Me.GroupBox4.Controls.Add(Me.ComboBox2)
        Me.GroupBox4.Controls.Add(Me.Label58)
        Me.GroupBox4.Controls.Add(Me.ComboBox3)
        Me.GroupBox4.Controls.Add(Me.Label59)
        Me.GroupBox4.Controls.Add(Me.Label60)
        Me.GroupBox4.Controls.Add(Me.Label61)
        Me.GroupBox4.Controls.Add(Me.TextBox10)
        Me.GroupBox4.Controls.Add(Me.Label62)
        Me.GroupBox4.Location = New System.Drawing.Point(-2, 26)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(287, 141)
        Me.GroupBox4.TabIndex = 53
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Envia"
        '
        'TextBox9
        '
        Me.TextBox9.Enabled = False
        Me.TextBox9.Location = New System.Drawing.Point(82, 19)
        Me.TextBox9.MaxLength = 70
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(196, 20)
        Me.TextBox9.TabIndex = 11
        '
        'ComboBox2
        '
        Me.ComboBox2.Enabled = False
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.ItemHeight = 13
        Me.ComboBox2.Location = New System.Drawing.Point(82, 45)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(196, 21)
        Me.ComboBox2.TabIndex = 28
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(37, 45)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(39, 13)
        Me.Label58.TabIndex = 30
        Me.Label58.Text = "Motivo"
        '
        'ComboBox3
        '
        Me.ComboBox3.Enabled = False
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(150, 97)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(128, 21)
        Me.ComboBox3.TabIndex = 14
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(40, 100)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(104, 13)
        Me.Label59.TabIndex = 36
        Me.Label59.Text = "Origen de Productos"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(7, 17)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(69, 13)
        Me.Label60.TabIndex = 41
        Me.Label60.Text = "Responsable"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label61.Location = New System.Drawing.Point(123, 121)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(155, 14)
        Me.Label61.TabIndex = 44
        Me.Label61.Text = "¡No se ha Seleccionado origen!"
        '
        'TextBox10
        '
        Me.TextBox10.Enabled = False
        Me.TextBox10.Location = New System.Drawing.Point(82, 71)
        Me.TextBox10.MaxLength = 70
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(196, 20)
        Me.TextBox10.TabIndex = 13
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(40, 71)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(36, 13)
        Me.Label62.TabIndex = 31
        Me.Label62.Text = "Extras"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(582, 47)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(37, 13)
        Me.Label63.TabIndex = 33
        Me.Label63.Text = "Fecha"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label64)
        Me.GroupBox5.Controls.Add(Me.Label65)
        Me.GroupBox5.Controls.Add(Me.TextBox11)
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.GroupBox5.Controls.Add(Me.Label66)
        Me.GroupBox5.Controls.Add(Me.TextBox12)
        Me.GroupBox5.Controls.Add(Me.Label67)
        Me.GroupBox5.Controls.Add(Me.TextBox13)
        Me.GroupBox5.Controls.Add(Me.Label68)
        Me.GroupBox5.Controls.Add(Me.TextBox14)
        Me.GroupBox5.Controls.Add(Me.Label69)
        Me.GroupBox5.Controls.Add(Me.TextBox16)
        Me.GroupBox5.Controls.Add(Me.Label70)
        Me.GroupBox5.Controls.Add(Me.TextBox17)
        Me.GroupBox5.Controls.Add(Me.Label71)
        Me.GroupBox5.Controls.Add(Me.TextBox18)
        Me.GroupBox5.Controls.Add(Me.Label72)
        Me.GroupBox5.Controls.Add(Me.TextBox19)
        Me.GroupBox5.Controls.Add(Me.Label73)
        Me.GroupBox5.Controls.Add(Me.TextBox20)
        Me.GroupBox5.Controls.Add(Me.Label74)
        Me.GroupBox5.Controls.Add(Me.Button3)
        Me.GroupBox5.Controls.Add(Me.TextBox21)
        Me.GroupBox5.Enabled = False
        Me.GroupBox5.Location = New System.Drawing.Point(-2, 197)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(666, 98)
        Me.GroupBox5.TabIndex = 34
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Producto"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.Red
        Me.Label64.Location = New System.Drawing.Point(332, 16)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(0, 13)
        Me.Label64.TabIndex = 36
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(472, 55)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(49, 13)
        Me.Label65.TabIndex = 34
        Me.Label65.Text = "Cantidad"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(475, 71)
        Me.TextBox11.MaxLength = 8
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(79, 20)
        Me.TextBox11.TabIndex = 22
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(560, 68)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 23)
        Me.Button1.TabIndex = 23
        Me.Button1.Text = "Agregar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label66.Location = New System.Drawing.Point(582, 16)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(28, 13)
        Me.Label66.TabIndex = 31
        Me.Label66.Text = "Tipo"
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(585, 32)
        Me.TextBox12.MaxLength = 20
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.ReadOnly = True
        Me.TextBox12.Size = New System.Drawing.Size(39, 20)
        Me.TextBox12.TabIndex = 30
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label67.Location = New System.Drawing.Point(362, 55)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(58, 13)
        Me.Label67.TabIndex = 29
        Me.Label67.Text = "Deposito 3"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(365, 71)
        Me.TextBox13.MaxLength = 20
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.ReadOnly = True
        Me.TextBox13.Size = New System.Drawing.Size(75, 20)
        Me.TextBox13.TabIndex = 28
        Me.TextBox13.Text = "0"
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label68.Location = New System.Drawing.Point(281, 55)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(58, 13)
        Me.Label68.TabIndex = 27
        Me.Label68.Text = "Deposito 2"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(284, 71)
        Me.TextBox14.MaxLength = 20
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.ReadOnly = True
        Me.TextBox14.Size = New System.Drawing.Size(75, 20)
        Me.TextBox14.TabIndex = 26
        Me.TextBox14.Text = "0"
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label69.Location = New System.Drawing.Point(200, 55)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(58, 13)
        Me.Label69.TabIndex = 25
        Me.Label69.Text = "Deposito 1"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(203, 71)
        Me.TextBox16.MaxLength = 20
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.ReadOnly = True
        Me.TextBox16.Size = New System.Drawing.Size(75, 20)
        Me.TextBox16.TabIndex = 24
        Me.TextBox16.Text = "0"
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label70.Location = New System.Drawing.Point(119, 55)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(67, 13)
        Me.Label70.TabIndex = 23
        Me.Label70.Text = "Existencia L."
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(122, 71)
        Me.TextBox17.MaxLength = 20
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.ReadOnly = True
        Me.TextBox17.Size = New System.Drawing.Size(75, 20)
        Me.TextBox17.TabIndex = 22
        Me.TextBox17.Text = "0"
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label71.Location = New System.Drawing.Point(10, 55)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(83, 13)
        Me.Label71.TabIndex = 21
        Me.Label71.Text = "Precio de Venta"
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(12, 71)
        Me.TextBox18.MaxLength = 20
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.ReadOnly = True
        Me.TextBox18.Size = New System.Drawing.Size(104, 20)
        Me.TextBox18.TabIndex = 20
        Me.TextBox18.Text = "0"
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label72.Location = New System.Drawing.Point(472, 16)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(82, 13)
        Me.Label72.TabIndex = 19
        Me.Label72.Text = "Precio de Costo"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(475, 32)
        Me.TextBox19.MaxLength = 20
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.ReadOnly = True
        Me.TextBox19.Size = New System.Drawing.Size(104, 20)
        Me.TextBox19.TabIndex = 18
        Me.TextBox19.Text = "0"
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label73.Location = New System.Drawing.Point(161, 16)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(106, 13)
        Me.Label73.TabIndex = 17
        Me.Label73.Text = "Descripción o detalle"
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(164, 32)
        Me.TextBox20.MaxLength = 100
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.ReadOnly = True
        Me.TextBox20.Size = New System.Drawing.Size(305, 20)
        Me.TextBox20.TabIndex = 16
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label74.Location = New System.Drawing.Point(47, 16)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(40, 13)
        Me.Label74.TabIndex = 15
        Me.Label74.Text = "Código"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 29)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(31, 23)
        Me.Button3.TabIndex = 21
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(50, 32)
        Me.TextBox21.MaxLength = 15
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(108, 20)
        Me.TextBox21.TabIndex = 13
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(83, 97)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(0, 13)
        Me.Label75.TabIndex = 37
        '
        'CheckBox2
        '
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Enabled = False
        Me.CheckBox2.Location = New System.Drawing.Point(585, 130)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(86, 54)
        Me.CheckBox2.TabIndex = 52
        Me.CheckBox2.Text = "Imprimir Orden de Entrga"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(582, 88)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(64, 13)
        Me.Label76.TabIndex = 38
        Me.Label76.Text = "Firma Digital"
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(585, 104)
        Me.TextBox22.MaxLength = 30
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.ReadOnly = True
        Me.TextBox22.Size = New System.Drawing.Size(81, 20)
        Me.TextBox22.TabIndex = 39
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(513, 7)
        Me.TextBox23.MaxLength = 30
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.ReadOnly = True
        Me.TextBox23.Size = New System.Drawing.Size(111, 20)
        Me.TextBox23.TabIndex = 45
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(480, 10)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(24, 13)
        Me.Label77.TabIndex = 46
        Me.Label77.Text = "Nro"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Button4)
        Me.Panel7.Controls.Add(Me.Button5)
        Me.Panel7.Controls.Add(Me.Label78)
        Me.Panel7.Controls.Add(Me.Label79)
        Me.Panel7.Controls.Add(Me.Label80)
        Me.Panel7.Controls.Add(Me.Label81)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(3, 394)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(672, 33)
        Me.Panel7.TabIndex = 1
        '
        'Button4
        '
        Me.Button4.Enabled = False
        Me.Button4.Location = New System.Drawing.Point(437, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(115, 30)
        Me.Button4.TabIndex = 25
        Me.Button4.Text = "Cancelar"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Enabled = False
        Me.Button5.Location = New System.Drawing.Point(554, 3)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(115, 30)
        Me.Button5.TabIndex = 24
        Me.Button5.Text = "&Proceder"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(11, 9)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(80, 13)
        Me.Label78.TabIndex = 49
        Me.Label78.Text = "Total Traslados"
        '
        'Label79
        '
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.Navy
        Me.Label79.Location = New System.Drawing.Point(327, 9)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(104, 17)
        Me.Label79.TabIndex = 48
        Me.Label79.Text = "0"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label80
        '
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.Navy
        Me.Label80.Location = New System.Drawing.Point(97, 9)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(111, 17)
        Me.Label80.TabIndex = 50
        Me.Label80.Text = "0"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(223, 9)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(98, 13)
        Me.Label81.TabIndex = 51
        Me.Label81.Text = "Cantidades Totales"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 302)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(672, 86)
        Me.DataGridView1.TabIndex = 42
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Codigo"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Descripcion"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "P. Costo"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "Total Costos"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "Origen"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "Destino"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "Cantidad"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "P. Venta"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "Fecha"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "TipoUnidad"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        '
        'Traslados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(834, 561)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Traslados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Traslado de Productos"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.db1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TblTRasladoPreparaL.ResumeLayout(False)
        CType(Me.DbTrasl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.Dbprepara, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabTraslado.ResumeLayout(False)
        Me.TabTraslado.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.DbResultadoTR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
