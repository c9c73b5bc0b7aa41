Partial Class Compraspro
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerificarEstaCompraEnElLibroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddfileprod = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuscarProductosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VistaPreviaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PredefinirBusquedaPorReferenciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuincluirpeso = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblitemsall = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.lbldigale = New System.Windows.Forms.Label()
        Me.lbtotalg = New System.Windows.Forms.Label()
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
        Me.Column32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column42 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column62 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column63 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column64 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TxtFiltro = New System.Windows.Forms.TextBox()
        Me.Label217 = New System.Windows.Forms.Label()
        Me.lbl26 = New System.Windows.Forms.Label()
        Me.Label208 = New System.Windows.Forms.Label()
        Me.Label216 = New System.Windows.Forms.Label()
        Me.cmbcriterio = New System.Windows.Forms.ComboBox()
        Me.Label214 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.date2 = New System.Windows.Forms.DateTimePicker()
        Me.cmbmoving = New System.Windows.Forms.ComboBox()
        Me.date1 = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblopcione = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MostrarSoloProductosPorVencerseOVencidosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MostrarSoloProductosComprometidosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LbFiltro = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.btnrevisar = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ExportarElListadoDeComprasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarTodosLosProductosEnCadaCompraListadaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabC2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label188 = New System.Windows.Forms.Label()
        Me.Label189 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label187 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.txtdesc2 = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.txtrec = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtdesc3 = New System.Windows.Forms.TextBox()
        Me.txtdesc1 = New System.Windows.Forms.TextBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.cmbdeudadefine = New System.Windows.Forms.ComboBox()
        Me.Label207 = New System.Windows.Forms.Label()
        Me.txtnvinculotne = New System.Windows.Forms.TextBox()
        Me.txtdateaplica = New System.Windows.Forms.DateTimePicker()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txttasacambio = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cmbtipomenda = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtna = New System.Windows.Forms.TextBox()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.txtnumfac = New System.Windows.Forms.TextBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.txtcontrol = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.txtdatevence = New System.Windows.Forms.DateTimePicker()
        Me.cmbcondicion = New System.Windows.Forms.ComboBox()
        Me.txtdateemite = New System.Windows.Forms.DateTimePicker()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.cmbambito = New System.Windows.Forms.ComboBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.cmbtipodoc = New System.Windows.Forms.ComboBox()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.txttelef = New System.Windows.Forms.TextBox()
        Me.txtdir = New System.Windows.Forms.TextBox()
        Me.txtmail = New System.Windows.Forms.TextBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.txtprov = New System.Windows.Forms.TextBox()
        Me.txtrifprov = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtidprov = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblocreg = New System.Windows.Forms.Label()
        Me.lblhora = New System.Windows.Forms.Label()
        Me.lblobservaciones = New System.Windows.Forms.Label()
        Me.lbltransporte = New System.Windows.Forms.Label()
        Me.lblobservadoc = New System.Windows.Forms.Label()
        Me.cmbprotocolo = New System.Windows.Forms.ComboBox()
        Me.lblislrret = New System.Windows.Forms.Label()
        Me.lblivaret = New System.Windows.Forms.Label()
        Me.lblstatusoc = New System.Windows.Forms.Label()
        Me.dbocitems = New System.Windows.Forms.DataGridView()
        Me.lblmonedaordenc = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.lblitemsordenc = New System.Windows.Forms.Label()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.lblfechaordenc = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.btnorden = New System.Windows.Forms.Button()
        Me.lbldetordenc = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtnrordene = New System.Windows.Forms.TextBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.lblpagadodeuda = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblchequestyle = New System.Windows.Forms.Label()
        Me.lblfulprot = New System.Windows.Forms.Label()
        Me.lblmainubica = New System.Windows.Forms.Label()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.lbltotalr = New System.Windows.Forms.Label()
        Me.btnfinpaso1 = New System.Windows.Forms.Button()
        Me.lblTcostosdirectos = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.lbltTcostoimport = New System.Windows.Forms.Label()
        Me.lblpr1 = New System.Windows.Forms.Label()
        Me.lblTcostosindirectos = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.lblpr2 = New System.Windows.Forms.Label()
        Me.grpshow1 = New System.Windows.Forms.Panel()
        Me.linklabelimporta = New System.Windows.Forms.LinkLabel()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.lbltcambio = New System.Windows.Forms.Label()
        Me.lblformat = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.txtseguroi = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.txtfobi = New System.Windows.Forms.TextBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.txtfletei = New System.Windows.Forms.TextBox()
        Me.txtajusti = New System.Windows.Forms.TextBox()
        Me.txtotri = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmbivaImporta1 = New System.Windows.Forms.ComboBox()
        Me.txtnaci = New System.Windows.Forms.TextBox()
        Me.txtvcifi = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.lblivaimporta = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.txtivadeimp = New System.Windows.Forms.TextBox()
        Me.txtajus2i = New System.Windows.Forms.TextBox()
        Me.txtderi = New System.Windows.Forms.TextBox()
        Me.lbltotalgravemnes = New System.Windows.Forms.Label()
        Me.lblbaseimporta = New System.Windows.Forms.Label()
        Me.lblivaimporta2 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.lblutotal = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.lblanother = New System.Windows.Forms.Label()
        Me.txtotr2 = New System.Windows.Forms.TextBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.txtotr1 = New System.Windows.Forms.TextBox()
        Me.lblgt1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label209 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Label211 = New System.Windows.Forms.Label()
        Me.txtigtf = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label215 = New System.Windows.Forms.Label()
        Me.linklabelcostos = New System.Windows.Forms.LinkLabel()
        Me.grpbase = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblpbaserr = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.txtprobase = New System.Windows.Forms.TextBox()
        Me.grppro = New System.Windows.Forms.GroupBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.txtflt = New System.Windows.Forms.TextBox()
        Me.txtfl1 = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.txtotr = New System.Windows.Forms.TextBox()
        Me.txtfl2 = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.txtindirec = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.linklabelbase = New System.Windows.Forms.LinkLabel()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label206 = New System.Windows.Forms.Label()
        Me.Label205 = New System.Windows.Forms.Label()
        Me.Label204 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtdeposito10 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtdeposito9 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtdeposito6 = New System.Windows.Forms.TextBox()
        Me.Label198 = New System.Windows.Forms.Label()
        Me.txtdeposito7 = New System.Windows.Forms.TextBox()
        Me.txtdeposito8 = New System.Windows.Forms.TextBox()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.txtdeposito5 = New System.Windows.Forms.TextBox()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.txtdeposito4 = New System.Windows.Forms.TextBox()
        Me.Label202 = New System.Windows.Forms.Label()
        Me.txtexistencia = New System.Windows.Forms.TextBox()
        Me.Label203 = New System.Windows.Forms.Label()
        Me.txtdeposito1 = New System.Windows.Forms.TextBox()
        Me.txtdeposito2 = New System.Windows.Forms.TextBox()
        Me.txtdeposito3 = New System.Windows.Forms.TextBox()
        Me.grptyc = New System.Windows.Forms.GroupBox()
        Me.lblcolor = New System.Windows.Forms.Label()
        Me.lbltalla = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.lblmtpledcto = New System.Windows.Forms.Label()
        Me.lbldesd = New System.Windows.Forms.Label()
        Me.lbldesc = New System.Windows.Forms.Label()
        Me.lbldesb = New System.Windows.Forms.Label()
        Me.lbldesa = New System.Windows.Forms.Label()
        Me.btndescascade = New System.Windows.Forms.Button()
        Me.lblsubdeparta = New System.Windows.Forms.Label()
        Me.lbldeparta = New System.Windows.Forms.Label()
        Me.LinkLabel11 = New System.Windows.Forms.LinkLabel()
        Me.lblpaneloc = New System.Windows.Forms.Label()
        Me.LinkLabel10 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel9 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.lbldicepor = New System.Windows.Forms.Label()
        Me.lbltermina = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblvoypor = New System.Windows.Forms.Label()
        Me.lbltscambio = New System.Windows.Forms.Label()
        Me.lblclonmoeda = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.lblpcosto1 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.lblcostofacttrans = New System.Windows.Forms.Label()
        Me.lblmoneor = New System.Windows.Forms.Label()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.lblconquecosto = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.lblmoneoficial = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.lblcostob = New System.Windows.Forms.Label()
        Me.lblCostoOtrMoney = New System.Windows.Forms.Label()
        Me.chktasses = New System.Windows.Forms.CheckBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblconquemon = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.lblcostoa = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.lblivapventa = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblqtyempaque = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lblalinvent = New System.Windows.Forms.Label()
        Me.btnagregaprod = New System.Windows.Forms.Button()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.lblexantes = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.lblderiva = New System.Windows.Forms.Label()
        Me.lbltotexis = New System.Windows.Forms.Label()
        Me.lblcostofullMain = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cmbivacompra = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtotroscostos = New System.Windows.Forms.Label()
        Me.lblcostofact = New System.Windows.Forms.Label()
        Me.txtdescribe = New System.Windows.Forms.Label()
        Me.txttipo = New System.Windows.Forms.Label()
        Me.txtmide = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblref = New System.Windows.Forms.Label()
        Me.lbloldcode = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.lblp5 = New System.Windows.Forms.Label()
        Me.lblcv5 = New System.Windows.Forms.Label()
        Me.lblp4 = New System.Windows.Forms.Label()
        Me.lblcv4 = New System.Windows.Forms.Label()
        Me.lblp3 = New System.Windows.Forms.Label()
        Me.lblcv3 = New System.Windows.Forms.Label()
        Me.lblp2 = New System.Windows.Forms.Label()
        Me.lblcv2 = New System.Windows.Forms.Label()
        Me.txtpr5 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.txtprecio3 = New System.Windows.Forms.TextBox()
        Me.txtprecio4 = New System.Windows.Forms.TextBox()
        Me.txtpr3 = New System.Windows.Forms.TextBox()
        Me.txtpr4 = New System.Windows.Forms.TextBox()
        Me.txtprecio2 = New System.Windows.Forms.TextBox()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.txtpr2 = New System.Windows.Forms.TextBox()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.Label180 = New System.Windows.Forms.Label()
        Me.lblpreciop2 = New System.Windows.Forms.Label()
        Me.txtprecio5 = New System.Windows.Forms.TextBox()
        Me.lblpreciop3 = New System.Windows.Forms.Label()
        Me.Label183 = New System.Windows.Forms.Label()
        Me.lblpreciop4 = New System.Windows.Forms.Label()
        Me.Label184 = New System.Windows.Forms.Label()
        Me.lblpreciop5 = New System.Windows.Forms.Label()
        Me.Label185 = New System.Windows.Forms.Label()
        Me.Label186 = New System.Windows.Forms.Label()
        Me.lblmonedasem = New System.Windows.Forms.Label()
        Me.lblp1 = New System.Windows.Forms.Label()
        Me.lblcv1 = New System.Windows.Forms.Label()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.txtpr1 = New System.Windows.Forms.TextBox()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.Label179 = New System.Windows.Forms.Label()
        Me.txtprecio1 = New System.Windows.Forms.TextBox()
        Me.lblpreciop1 = New System.Windows.Forms.Label()
        Me.txteiva1 = New System.Windows.Forms.Label()
        Me.Label181 = New System.Windows.Forms.Label()
        Me.cmbmelocambia = New System.Windows.Forms.ComboBox()
        Me.lblpciva = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Chkcolores = New System.Windows.Forms.CheckBox()
        Me.grplote = New System.Windows.Forms.GroupBox()
        Me.cmbpricelote = New System.Windows.Forms.ComboBox()
        Me.lblpreciolote = New System.Windows.Forms.Label()
        Me.lblmonelote = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.datelote = New System.Windows.Forms.DateTimePicker()
        Me.Label178 = New System.Windows.Forms.Label()
        Me.txtlote = New System.Windows.Forms.TextBox()
        Me.chktyc = New System.Windows.Forms.CheckBox()
        Me.chktipoprod = New System.Windows.Forms.CheckBox()
        Me.chklote = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtcosto = New System.Windows.Forms.TextBox()
        Me.chkindirectos = New System.Windows.Forms.CheckBox()
        Me.chkdirectos = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmbunidas = New System.Windows.Forms.ComboBox()
        Me.chkdesll = New System.Windows.Forms.CheckBox()
        Me.txtsearch = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.db3 = New System.Windows.Forms.DataGridView()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.lblpagado = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblprov1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.tledititem = New System.Windows.Forms.ToolStripButton()
        Me.tlremoveitem = New System.Windows.Forms.ToolStripButton()
        Me.tlremoveall = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.label55 = New System.Windows.Forms.ToolStripLabel()
        Me.lblfact1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.label58 = New System.Windows.Forms.ToolStripLabel()
        Me.lblfecha1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlbaseajuste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnpagos = New System.Windows.Forms.ToolStripButton()
        Me.lblpgonc = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlaplicar = New System.Windows.Forms.ToolStripDropDownButton()
        Me.AplicarDeInmediatoAlInventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AplicarAutomaticamenteAlFinalizarElDíaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlnueva = New System.Windows.Forms.ToolStripButton()
        Me.tledit = New System.Windows.Forms.ToolStripButton()
        Me.tlkill = New System.Windows.Forms.ToolStripDropDownButton()
        Me.EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlcancel = New System.Windows.Forms.ToolStripButton()
        Me.tlsalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblestaaplicada = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.label48 = New System.Windows.Forms.ToolStripLabel()
        Me.lbltotalcompra = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.lblcompran = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.pb1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.tl1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tpl1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.flp = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.txtdescuentog5 = New System.Windows.Forms.Label()
        Me.Label197 = New System.Windows.Forms.Label()
        Me.txtfixbase5 = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.lblnewajust = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtdescuentog1 = New System.Windows.Forms.Label()
        Me.txtdescuentog2 = New System.Windows.Forms.Label()
        Me.lblrp1 = New System.Windows.Forms.Label()
        Me.txtdescuentog3 = New System.Windows.Forms.Label()
        Me.lblrp2 = New System.Windows.Forms.Label()
        Me.txtdescuentog4 = New System.Windows.Forms.Label()
        Me.lblrp3 = New System.Windows.Forms.Label()
        Me.txtdescuentogex = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.lblrp4 = New System.Windows.Forms.Label()
        Me.Label190 = New System.Windows.Forms.Label()
        Me.Label191 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.txtfixexento = New System.Windows.Forms.TextBox()
        Me.txtfixbase4 = New System.Windows.Forms.TextBox()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.txtfixbase3 = New System.Windows.Forms.TextBox()
        Me.txtfixbase2 = New System.Windows.Forms.TextBox()
        Me.txtfixbase1 = New System.Windows.Forms.TextBox()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label220 = New System.Windows.Forms.Label()
        Me.LblAjustBases = New System.Windows.Forms.Label()
        Me.LblRecGlobal = New System.Windows.Forms.Label()
        Me.Label219 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.lbls1 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label210 = New System.Windows.Forms.Label()
        Me.lbltfletes = New System.Windows.Forms.Label()
        Me.lblfinaligtf = New System.Windows.Forms.Label()
        Me.lbltotalantes = New System.Windows.Forms.Label()
        Me.Label213 = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.Label199 = New System.Windows.Forms.Label()
        Me.lbli4 = New System.Windows.Forms.Label()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.lbli3 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.lbli2 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.lbli1 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.lblex = New System.Windows.Forms.Label()
        Me.Label212 = New System.Windows.Forms.Label()
        Me.LblDescxprod = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.LblDescGlobal = New System.Windows.Forms.Label()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblTotItems = New System.Windows.Forms.Label()
        Me.Label218 = New System.Windows.Forms.Label()
        Me.lbltotramon = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lbltotalfinal = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.Dbcompra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabC2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.dbocitems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpshow1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpbase.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grppro.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grptyc.SuspendLayout()
        Me.grplote.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.db3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.flp.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem, Me.VerToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(864, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerificarEstaCompraEnElLibroToolStripMenuItem, Me.mnuaddfileprod, Me.ToolStripSeparator2, Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        '
        'VerificarEstaCompraEnElLibroToolStripMenuItem
        '
        Me.VerificarEstaCompraEnElLibroToolStripMenuItem.Name = "VerificarEstaCompraEnElLibroToolStripMenuItem"
        Me.VerificarEstaCompraEnElLibroToolStripMenuItem.Size = New System.Drawing.Size(382, 22)
        Me.VerificarEstaCompraEnElLibroToolStripMenuItem.Text = "&Verificar Integridad de esta compra en el Libro de Compras"
        Me.VerificarEstaCompraEnElLibroToolStripMenuItem.Visible = False
        '
        'mnuaddfileprod
        '
        Me.mnuaddfileprod.Enabled = False
        Me.mnuaddfileprod.Name = "mnuaddfileprod"
        Me.mnuaddfileprod.Size = New System.Drawing.Size(382, 22)
        Me.mnuaddfileprod.Text = "Incluir productos mediante archivo"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(379, 6)
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(382, 22)
        Me.SalirToolStripMenuItem.Text = "&Salir"
        '
        'VerToolStripMenuItem
        '
        Me.VerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BuscarProductosToolStripMenuItem, Me.VistaPreviaToolStripMenuItem, Me.PredefinirBusquedaPorReferenciaToolStripMenuItem, Me.mnuincluirpeso})
        Me.VerToolStripMenuItem.Name = "VerToolStripMenuItem"
        Me.VerToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.VerToolStripMenuItem.Text = "Opciones"
        '
        'BuscarProductosToolStripMenuItem
        '
        Me.BuscarProductosToolStripMenuItem.Name = "BuscarProductosToolStripMenuItem"
        Me.BuscarProductosToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.BuscarProductosToolStripMenuItem.Size = New System.Drawing.Size(304, 22)
        Me.BuscarProductosToolStripMenuItem.Text = "Buscar Productos"
        '
        'VistaPreviaToolStripMenuItem
        '
        Me.VistaPreviaToolStripMenuItem.Name = "VistaPreviaToolStripMenuItem"
        Me.VistaPreviaToolStripMenuItem.Size = New System.Drawing.Size(304, 22)
        Me.VistaPreviaToolStripMenuItem.Text = "Vista Previa"
        '
        'PredefinirBusquedaPorReferenciaToolStripMenuItem
        '
        Me.PredefinirBusquedaPorReferenciaToolStripMenuItem.Name = "PredefinirBusquedaPorReferenciaToolStripMenuItem"
        Me.PredefinirBusquedaPorReferenciaToolStripMenuItem.Size = New System.Drawing.Size(304, 22)
        Me.PredefinirBusquedaPorReferenciaToolStripMenuItem.Text = "Predefinir Busqueda por Referencia"
        '
        'mnuincluirpeso
        '
        Me.mnuincluirpeso.Enabled = False
        Me.mnuincluirpeso.Name = "mnuincluirpeso"
        Me.mnuincluirpeso.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuincluirpeso.Size = New System.Drawing.Size(304, 22)
        Me.mnuincluirpeso.Text = "Incluir Peso de productos desde Balanza"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(864, 510)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(856, 480)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Historico"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Dbcompra, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(856, 480)
        Me.TableLayoutPanel3.TabIndex = 9
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 5
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.lblitemsall, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label125, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lbldigale, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lbtotalg, 4, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 455)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(850, 22)
        Me.TableLayoutPanel5.TabIndex = 37
        '
        'lblitemsall
        '
        Me.lblitemsall.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblitemsall.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblitemsall.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblitemsall.Location = New System.Drawing.Point(210, 0)
        Me.lblitemsall.Name = "lblitemsall"
        Me.lblitemsall.Size = New System.Drawing.Size(201, 22)
        Me.lblitemsall.TabIndex = 45
        Me.lblitemsall.Text = "0"
        Me.lblitemsall.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label125.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.ForeColor = System.Drawing.Color.Gray
        Me.Label125.Location = New System.Drawing.Point(3, 0)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(201, 22)
        Me.Label125.TabIndex = 44
        Me.Label125.Text = "Total Documentos"
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbldigale
        '
        Me.lbldigale.AutoSize = True
        Me.lbldigale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbldigale.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldigale.ForeColor = System.Drawing.Color.Gray
        Me.lbldigale.Location = New System.Drawing.Point(437, 0)
        Me.lbldigale.Name = "lbldigale"
        Me.lbldigale.Size = New System.Drawing.Size(201, 22)
        Me.lbldigale.TabIndex = 42
        Me.lbldigale.Text = "Total Compras"
        Me.lbldigale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbtotalg
        '
        Me.lbtotalg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbtotalg.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbtotalg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbtotalg.Location = New System.Drawing.Point(644, 0)
        Me.lbtotalg.Name = "lbtotalg"
        Me.lbtotalg.Size = New System.Drawing.Size(203, 22)
        Me.lbtotalg.TabIndex = 43
        Me.lbtotalg.Text = "0"
        Me.lbtotalg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Dbcompra
        '
        Me.Dbcompra.AllowUserToAddRows = False
        Me.Dbcompra.AllowUserToDeleteRows = False
        Me.Dbcompra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dbcompra.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn4, Me.Column25, Me.Column26, Me.Column27, Me.Column28, Me.Column29, Me.Column30, Me.Column31, Me.Column32, Me.Column33, Me.Column35, Me.Column36, Me.Column37, Me.Column38, Me.Column39, Me.Column40, Me.Column41, Me.Column42, Me.Column43, Me.Column45, Me.Column46, Me.Column47, Me.Column48, Me.Column62, Me.Column63, Me.Column64})
        Me.Dbcompra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dbcompra.Location = New System.Drawing.Point(3, 133)
        Me.Dbcompra.Name = "Dbcompra"
        Me.Dbcompra.ReadOnly = True
        Me.Dbcompra.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dbcompra.Size = New System.Drawing.Size(850, 316)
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
        Me.DataGridViewTextBoxColumn2.Width = 80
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
        Me.DataGridViewTextBoxColumn7.Width = 50
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Proveedor"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 200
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
        Me.DataGridViewTextBoxColumn10.Width = 80
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Moneda"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 50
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
        'Column32
        '
        Me.Column32.HeaderText = "Tipo_doc"
        Me.Column32.Name = "Column32"
        Me.Column32.ReadOnly = True
        '
        'Column33
        '
        Me.Column33.HeaderText = "Ambito"
        Me.Column33.Name = "Column33"
        Me.Column33.ReadOnly = True
        '
        'Column35
        '
        Me.Column35.HeaderText = "Monto Base"
        Me.Column35.Name = "Column35"
        Me.Column35.ReadOnly = True
        '
        'Column36
        '
        Me.Column36.HeaderText = "Flt1"
        Me.Column36.Name = "Column36"
        Me.Column36.ReadOnly = True
        '
        'Column37
        '
        Me.Column37.HeaderText = "Flt2"
        Me.Column37.Name = "Column37"
        Me.Column37.ReadOnly = True
        '
        'Column38
        '
        Me.Column38.HeaderText = "Flt3"
        Me.Column38.Name = "Column38"
        Me.Column38.ReadOnly = True
        '
        'Column39
        '
        Me.Column39.HeaderText = "Flt4"
        Me.Column39.Name = "Column39"
        Me.Column39.ReadOnly = True
        '
        'Column40
        '
        Me.Column40.HeaderText = "Flt5"
        Me.Column40.Name = "Column40"
        Me.Column40.ReadOnly = True
        '
        'Column41
        '
        Me.Column41.HeaderText = "Flt6"
        Me.Column41.Name = "Column41"
        Me.Column41.ReadOnly = True
        '
        'Column42
        '
        Me.Column42.HeaderText = "Flt7"
        Me.Column42.Name = "Column42"
        Me.Column42.ReadOnly = True
        '
        'Column43
        '
        Me.Column43.HeaderText = "Flt8"
        Me.Column43.Name = "Column43"
        Me.Column43.ReadOnly = True
        '
        'Column45
        '
        Me.Column45.HeaderText = "STipo"
        Me.Column45.Name = "Column45"
        Me.Column45.ReadOnly = True
        Me.Column45.Width = 20
        '
        'Column46
        '
        Me.Column46.HeaderText = "Fct. Afect."
        Me.Column46.Name = "Column46"
        Me.Column46.ReadOnly = True
        '
        'Column47
        '
        Me.Column47.HeaderText = "Fecha Aplicación"
        Me.Column47.Name = "Column47"
        Me.Column47.ReadOnly = True
        '
        'Column48
        '
        Me.Column48.HeaderText = "Descuento G"
        Me.Column48.Name = "Column48"
        Me.Column48.ReadOnly = True
        '
        'Column62
        '
        Me.Column62.HeaderText = "G2"
        Me.Column62.Name = "Column62"
        Me.Column62.ReadOnly = True
        '
        'Column63
        '
        Me.Column63.HeaderText = "G3"
        Me.Column63.Name = "Column63"
        Me.Column63.ReadOnly = True
        '
        'Column64
        '
        Me.Column64.HeaderText = "G4"
        Me.Column64.Name = "Column64"
        Me.Column64.ReadOnly = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TxtFiltro)
        Me.Panel3.Controls.Add(Me.Label217)
        Me.Panel3.Controls.Add(Me.lbl26)
        Me.Panel3.Controls.Add(Me.Label208)
        Me.Panel3.Controls.Add(Me.Label216)
        Me.Panel3.Controls.Add(Me.cmbcriterio)
        Me.Panel3.Controls.Add(Me.Label214)
        Me.Panel3.Controls.Add(Me.Label59)
        Me.Panel3.Controls.Add(Me.date2)
        Me.Panel3.Controls.Add(Me.cmbmoving)
        Me.Panel3.Controls.Add(Me.date1)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.Label72)
        Me.Panel3.Controls.Add(Me.ToolStrip2)
        Me.Panel3.Controls.Add(Me.Button7)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(850, 124)
        Me.Panel3.TabIndex = 14
        '
        'TxtFiltro
        '
        Me.TxtFiltro.Enabled = False
        Me.TxtFiltro.Location = New System.Drawing.Point(478, 95)
        Me.TxtFiltro.Name = "TxtFiltro"
        Me.TxtFiltro.Size = New System.Drawing.Size(180, 25)
        Me.TxtFiltro.TabIndex = 473
        '
        'Label217
        '
        Me.Label217.BackColor = System.Drawing.Color.Transparent
        Me.Label217.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label217.ForeColor = System.Drawing.Color.Maroon
        Me.Label217.Location = New System.Drawing.Point(324, 98)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(148, 17)
        Me.Label217.TabIndex = 472
        Me.Label217.Text = "Detalle de filtro"
        Me.Label217.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl26
        '
        Me.lbl26.AutoSize = True
        Me.lbl26.ForeColor = System.Drawing.Color.Red
        Me.lbl26.Location = New System.Drawing.Point(475, 47)
        Me.lbl26.Name = "lbl26"
        Me.lbl26.Size = New System.Drawing.Size(15, 17)
        Me.lbl26.TabIndex = 463
        Me.lbl26.Text = "1"
        Me.lbl26.Visible = False
        '
        'Label208
        '
        Me.Label208.AutoSize = True
        Me.Label208.BackColor = System.Drawing.Color.Transparent
        Me.Label208.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.Label208.ForeColor = System.Drawing.Color.Maroon
        Me.Label208.Location = New System.Drawing.Point(324, 70)
        Me.Label208.Name = "Label208"
        Me.Label208.Size = New System.Drawing.Size(148, 17)
        Me.Label208.TabIndex = 471
        Me.Label208.Text = "Estado del Documento"
        Me.Label208.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label216
        '
        Me.Label216.AutoSize = True
        Me.Label216.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label216.ForeColor = System.Drawing.Color.DimGray
        Me.Label216.Location = New System.Drawing.Point(324, 47)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(142, 17)
        Me.Label216.TabIndex = 470
        Me.Label216.Text = "Opciones de Consulta"
        '
        'cmbcriterio
        '
        Me.cmbcriterio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbcriterio.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbcriterio.FormattingEnabled = True
        Me.cmbcriterio.Location = New System.Drawing.Point(478, 67)
        Me.cmbcriterio.Name = "cmbcriterio"
        Me.cmbcriterio.Size = New System.Drawing.Size(180, 25)
        Me.cmbcriterio.TabIndex = 468
        '
        'Label214
        '
        Me.Label214.AutoSize = True
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub

End Class
