Partial Class Setup
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Setup))
        Me.TabGlobal = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label266 = New System.Windows.Forms.Label()
        Me.TxtCodeUniqEmpresa = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label181 = New System.Windows.Forms.Label()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.lblbasever = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.TxtMensajeINAlldocs = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.TxtMensajeInAlldocsFiscales = New System.Windows.Forms.TextBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtMensajeGuiaDespacho = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtmensajepresup = New System.Windows.Forms.TextBox()
        Me.TxtmensajeFacturayNotas = New System.Windows.Forms.TextBox()
        Me.txtotrose = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txttelefonoe = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtdireccione = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtrifempresa = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtnameenpresa = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label238 = New System.Windows.Forms.Label()
        Me.CmbCreditLimit = New System.Windows.Forms.ComboBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.ChkMultiDctos = New System.Windows.Forms.CheckBox()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.nmaxdocs = New System.Windows.Forms.NumericUpDown()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.lblbasic = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.txtdescuento = New System.Windows.Forms.NumericUpDown()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.chkempty1 = New System.Windows.Forms.CheckBox()
        Me.chkimprimealfinal = New System.Windows.Forms.CheckBox()
        Me.chkexigevende = New System.Windows.Forms.CheckBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.chkexigirpiezasinproducts = New System.Windows.Forms.CheckBox()
        Me.ChKCuentasenDivisas = New System.Windows.Forms.CheckBox()
        Me.chktasacambioprod = New System.Windows.Forms.CheckBox()
        Me.chklotesinsecuencia = New System.Windows.Forms.CheckBox()
        Me.chkaplicarbloqueocompras = New System.Windows.Forms.CheckBox()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.chknte = New System.Windows.Forms.CheckBox()
        Me.chkagrupados = New System.Windows.Forms.CheckBox()
        Me.chkfacturaaterceros = New System.Windows.Forms.CheckBox()
        Me.chkduplicatecode = New System.Windows.Forms.CheckBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.nblimitar = New System.Windows.Forms.NumericUpDown()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.chkservicios = New System.Windows.Forms.CheckBox()
        Me.chkventasbajocosto = New System.Windows.Forms.CheckBox()
        Me.chkimpuesto = New System.Windows.Forms.CheckBox()
        Me.chkexigirseriales = New System.Windows.Forms.CheckBox()
        Me.chkpreciossiniva = New System.Windows.Forms.CheckBox()
        Me.chkUnabledInfo = New System.Windows.Forms.CheckBox()
        Me.chkrefeshow = New System.Windows.Forms.CheckBox()
        Me.chkmarcashow = New System.Windows.Forms.CheckBox()
        Me.chkmenos = New System.Windows.Forms.CheckBox()
        Me.chkpvp2 = New System.Windows.Forms.CheckBox()
        Me.chkexigecliente = New System.Windows.Forms.CheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lblTitSec7 = New System.Windows.Forms.Label()
        Me.TxtSecuencia7 = New System.Windows.Forms.TextBox()
        Me.lblTitSec6 = New System.Windows.Forms.Label()
        Me.TxtSecuencia6 = New System.Windows.Forms.TextBox()
        Me.lblTitSec5 = New System.Windows.Forms.Label()
        Me.TxtSecuencia5 = New System.Windows.Forms.TextBox()
        Me.lblTitSec4 = New System.Windows.Forms.Label()
        Me.TxtSecuencia4 = New System.Windows.Forms.TextBox()
        Me.lblTitSec3 = New System.Windows.Forms.Label()
        Me.TxtSecuencia3 = New System.Windows.Forms.TextBox()
        Me.lblTitSec2 = New System.Windows.Forms.Label()
        Me.TxtSecuencia2 = New System.Windows.Forms.TextBox()
        Me.lblTitSec1 = New System.Windows.Forms.Label()
        Me.TxtSecuencia1 = New System.Windows.Forms.TextBox()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.txtrecepcionmercancia = New System.Windows.Forms.TextBox()
        Me.txtcongnaciones = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtguiadespacho = New System.Windows.Forms.TextBox()
        Me.btncancel = New System.Windows.Forms.LinkLabel()
        Me.butsavec = New System.Windows.Forms.LinkLabel()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtinternofn = New System.Windows.Forms.TextBox()
        Me.lblcorrela = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtlistadespfn = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txthojaserfn = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtordencfn = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtajustafn = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txttrasfn = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txttiquetepos = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtventafn = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtpedidos = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtpresfn = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtrecibefn = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtNumcompras = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtformafn = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TxtNotadeentrega = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtdebfn = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtnotafn = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.txtfacn = New System.Windows.Forms.TextBox()
        Me.cmbseparadordecimal = New System.Windows.Forms.TabPage()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.TxtUnidadTributaria = New System.Windows.Forms.TextBox()
        Me.lblmonedab = New System.Windows.Forms.Label()
        Me.lblmonedaa = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.btnmoneychangue = New System.Windows.Forms.Button()
        Me.Label213 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label215 = New System.Windows.Forms.Label()
        Me.cmbmoneda = New System.Windows.Forms.ComboBox()
        Me.chkSiPvpOtra = New System.Windows.Forms.CheckBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Nutotales = New System.Windows.Forms.NumericUpDown()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.lblidcontribuye = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.lbltaxname = New System.Windows.Forms.Label()
        Me.lblmonesimbol1 = New System.Windows.Forms.Label()
        Me.lblelifisc = New System.Windows.Forms.Label()
        Me.lblidcountry = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.lblformatoseimp = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.rbt2 = New System.Windows.Forms.RadioButton()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.rbt1 = New System.Windows.Forms.RadioButton()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.txtmireten = New System.Windows.Forms.TextBox()
        Me.cmbcountry = New System.Windows.Forms.ComboBox()
        Me.txtiva3 = New System.Windows.Forms.TextBox()
        Me.txtiva2 = New System.Windows.Forms.TextBox()
        Me.txtiva1 = New System.Windows.Forms.TextBox()
        Me.cmbuseriva = New System.Windows.Forms.ComboBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.chkenviafinal = New System.Windows.Forms.CheckBox()
        Me.chkenviainicio = New System.Windows.Forms.CheckBox()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.chkenviar = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chksend10 = New System.Windows.Forms.CheckBox()
        Me.chksend8 = New System.Windows.Forms.CheckBox()
        Me.chksend9 = New System.Windows.Forms.CheckBox()
        Me.lbldatosenviasend = New System.Windows.Forms.Label()
        Me.chksend6 = New System.Windows.Forms.CheckBox()
        Me.chksend5 = New System.Windows.Forms.CheckBox()
        Me.chksend4 = New System.Windows.Forms.CheckBox()
        Me.chksend2 = New System.Windows.Forms.CheckBox()
        Me.chksend7 = New System.Windows.Forms.CheckBox()
        Me.chksend3 = New System.Windows.Forms.CheckBox()
        Me.chksend1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.txtfrom = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.chkssl = New System.Windows.Forms.CheckBox()
        Me.txtstmp = New System.Windows.Forms.TextBox()
        Me.txthostpassword = New System.Windows.Forms.TextBox()
        Me.txthostuser = New System.Windows.Forms.TextBox()
        Me.txtmailport = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.txtrecip = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.lblinternet1 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.TxtApKey = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.chkCambioVuelto = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblnameU = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.lblmodifi = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.ChkCaptahuella = New System.Windows.Forms.CheckBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.chkclavecompras = New System.Windows.Forms.CheckBox()
        Me.cmbcontrasenaitems = New System.Windows.Forms.ComboBox()
        Me.Label199 = New System.Windows.Forms.Label()
        Me.chklockventped = New System.Windows.Forms.CheckBox()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.chkenddays = New System.Windows.Forms.CheckBox()
        Me.chkpediracc = New System.Windows.Forms.CheckBox()
        Me.chkdescuentos = New System.Windows.Forms.CheckBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label198 = New System.Windows.Forms.Label()
        Me.ChkSmsCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.chkparkingctrl = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.chkvpos = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmbfiliales = New System.Windows.Forms.ComboBox()
        Me.Label216 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.CmbSucursales = New System.Windows.Forms.ComboBox()
        Me.Label217 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.Label279 = New System.Windows.Forms.Label()
        Me.Label280 = New System.Windows.Forms.Label()
        Me.Label306 = New System.Windows.Forms.Label()
        Me.Label243 = New System.Windows.Forms.Label()
        Me.ChkMenuTactil = New System.Windows.Forms.CheckBox()
        Me.Label237 = New System.Windows.Forms.Label()
        Me.TxtGarantia = New System.Windows.Forms.TextBox()
        Me.Label239 = New System.Windows.Forms.Label()
        Me.btncolofbann = New System.Windows.Forms.Button()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.lblespcolor = New System.Windows.Forms.Label()
        Me.lblcolorbanners = New System.Windows.Forms.Label()
        Me.Label179 = New System.Windows.Forms.Label()
        Me.Pbsello = New System.Windows.Forms.PictureBox()
        Me.pbfondo = New System.Windows.Forms.PictureBox()
        Me.pboxlogo = New System.Windows.Forms.PictureBox()
        Me.TabPage19 = New System.Windows.Forms.TabPage()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.BtnCajas = New System.Windows.Forms.Button()
        Me.lblcuanto = New System.Windows.Forms.Label()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Label178 = New System.Windows.Forms.Label()
        Me.Label191 = New System.Windows.Forms.Label()
        Me.nsobregiro1 = New System.Windows.Forms.NumericUpDown()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.Label189 = New System.Windows.Forms.Label()
        Me.txtmax2 = New System.Windows.Forms.TextBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.txtmax1 = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label190 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.chkExigeRefPaysAll = New System.Windows.Forms.CheckBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label264 = New System.Windows.Forms.Label()
        Me.Label263 = New System.Windows.Forms.Label()
        Me.Label262 = New System.Windows.Forms.Label()
        Me.Label260 = New System.Windows.Forms.Label()
        Me.Label258 = New System.Windows.Forms.Label()
        Me.Label255 = New System.Windows.Forms.Label()
        Me.Label254 = New System.Windows.Forms.Label()
        Me.Label252 = New System.Windows.Forms.Label()
        Me.Label253 = New System.Windows.Forms.Label()
        Me.Label257 = New System.Windows.Forms.Label()
        Me.BtnMakeMedios = New System.Windows.Forms.Button()
        Me.Label259 = New System.Windows.Forms.Label()
        Me.Label261 = New System.Windows.Forms.Label()
        Me.chkfacturaraqui = New System.Windows.Forms.CheckBox()
        Me.chkstartday = New System.Windows.Forms.CheckBox()
        Me.chkyesf2 = New System.Windows.Forms.CheckBox()
        Me.chkYesF4 = New System.Windows.Forms.CheckBox()
        Me.chkeste1 = New System.Windows.Forms.CheckBox()
        Me.PRT1 = New System.Windows.Forms.PrintDialog()
        Me.opl1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlmodif = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.TlSoporte = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlexit = New System.Windows.Forms.ToolStripButton()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.TabPage24 = New System.Windows.Forms.TabPage()
        Me.TabLocal = New System.Windows.Forms.TabControl()
        Me.TabPage25 = New System.Windows.Forms.TabPage()
        Me.Label273 = New System.Windows.Forms.Label()
        Me.cmbEquipoDefault = New System.Windows.Forms.ComboBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.ChkBiometricoNo = New System.Windows.Forms.CheckBox()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.TxtCajaLocal = New System.Windows.Forms.TextBox()
        Me.BtnNombreLocal = New System.Windows.Forms.Button()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.chkmnotifica = New System.Windows.Forms.CheckBox()
        Me.Btninterc = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.cmbmodulointer = New System.Windows.Forms.ComboBox()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label304 = New System.Windows.Forms.Label()
        Me.btnsetvpos = New System.Windows.Forms.Button()
        Me.cmbmercanht = New System.Windows.Forms.ComboBox()
        Me.chkpreciof7 = New System.Windows.Forms.CheckBox()
        Me.chknomasclave = New System.Windows.Forms.CheckBox()
        Me.Label301 = New System.Windows.Forms.Label()
        Me.Label302 = New System.Windows.Forms.Label()
        Me.Label303 = New System.Windows.Forms.Label()
        Me.chkvacio3 = New System.Windows.Forms.CheckBox()
        Me.TabPage26 = New System.Windows.Forms.TabPage()
        Me.g11 = New System.Windows.Forms.TabControl()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.TxtSerieNumberB = New System.Windows.Forms.TextBox()
        Me.Label272 = New System.Windows.Forms.Label()
        Me.TxtSerieNumberA = New System.Windows.Forms.TextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.nucopiafactAlterna = New System.Windows.Forms.NumericUpDown()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.btnprinterfacturaAlterna = New System.Windows.Forms.Button()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.btnconfigfacturaAlterna = New System.Windows.Forms.Button()
        Me.txtimpresorafactAlterna = New System.Windows.Forms.TextBox()
        Me.cmfacturaaquiAlterna = New System.Windows.Forms.ComboBox()
        Me.nucopiremote = New System.Windows.Forms.NumericUpDown()
        Me.Label226 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.btnconfigcopiafact = New System.Windows.Forms.Button()
        Me.Chkcbhojaser = New System.Windows.Forms.CheckBox()
        Me.btnprintercopiafactura = New System.Windows.Forms.Button()
        Me.chkotros = New System.Windows.Forms.CheckBox()
        Me.cmbremotafact = New System.Windows.Forms.ComboBox()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.txtImpresoraRemota = New System.Windows.Forms.TextBox()
        Me.btnprinterfactura = New System.Windows.Forms.Button()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.btnconfigfactura = New System.Windows.Forms.Button()
        Me.nucopiafact = New System.Windows.Forms.NumericUpDown()
        Me.txtimpresorafact = New System.Windows.Forms.TextBox()
        Me.cmfacturaaqui = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkexigectrl = New System.Windows.Forms.CheckBox()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.Label309 = New System.Windows.Forms.Label()
        Me.CmbOrdenCompra = New System.Windows.Forms.ComboBox()
        Me.BtnOrdenCompra = New System.Windows.Forms.Button()
        Me.Label310 = New System.Windows.Forms.Label()
        Me.Label223 = New System.Windows.Forms.Label()
        Me.Label224 = New System.Windows.Forms.Label()
        Me.btnprinttraslado = New System.Windows.Forms.Button()
        Me.txtimpresoratraslado = New System.Windows.Forms.TextBox()
        Me.cmbguiatraslado = New System.Windows.Forms.ComboBox()
        Me.btnconfiguratraslado = New System.Windows.Forms.Button()
        Me.Label225 = New System.Windows.Forms.Label()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.txtimpresoraorden = New System.Windows.Forms.TextBox()
        Me.cmborden = New System.Windows.Forms.ComboBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nuordene = New System.Windows.Forms.NumericUpDown()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.Label240 = New System.Windows.Forms.Label()
        Me.CmbOrdenesServicio = New System.Windows.Forms.ComboBox()
        Me.TxtPrinterOrdenservicio = New System.Windows.Forms.TextBox()
        Me.BtnOrdenServicio = New System.Windows.Forms.Button()
        Me.BtnSelectprintordencser = New System.Windows.Forms.Button()
        Me.Label241 = New System.Windows.Forms.Label()
        Me.Label242 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.CmbpresuModelo = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.impresorapres2 = New System.Windows.Forms.TextBox()
        Me.cmbtiporecibos = New System.Windows.Forms.ComboBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.txtimpresorapedi = New System.Windows.Forms.TextBox()
        Me.cmbpedido = New System.Windows.Forms.ComboBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.cmbrecip = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label325 = New System.Windows.Forms.Label()
        Me.Label326 = New System.Windows.Forms.Label()
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.TabPage30 = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.TxtfiscalIPAlterna = New System.Windows.Forms.TextBox()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.chkstarptoprinterAlterna = New System.Windows.Forms.CheckBox()
        Me.BtnFiscalPortAddAlterna = New System.Windows.Forms.Button()
        Me.TxtpuertoprinterAlterna = New System.Windows.Forms.TextBox()
        Me.Ghuella = New System.Windows.Forms.GroupBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.CmbLectorHuellas = New System.Windows.Forms.ComboBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.G4 = New System.Windows.Forms.GroupBox()
        Me.Label214 = New System.Windows.Forms.Label()
        Me.TxtfiscalIP = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.chkstarptoprinter = New System.Windows.Forms.CheckBox()
        Me.BtnFiscalPortAdd = New System.Windows.Forms.Button()
        Me.Txtpuertoprinter = New System.Windows.Forms.TextBox()
        Me.G3 = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmbdisplay = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtpuertodisplay = New System.Windows.Forms.TextBox()
        Me.G1 = New System.Windows.Forms.GroupBox()
        Me.Label183 = New System.Windows.Forms.Label()
        Me.cmbgavetamodelo = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtpuertogaveta = New System.Windows.Forms.TextBox()
        Me.Label332 = New System.Windows.Forms.Label()
        Me.TabPage20 = New System.Windows.Forms.TabPage()
        Me.pnloptnouse = New System.Windows.Forms.Panel()
        Me.Chl63e = New System.Windows.Forms.CheckBox()
        Me.Chl51e = New System.Windows.Forms.CheckBox()
        Me.chl50e = New System.Windows.Forms.CheckBox()
        Me.chl14 = New System.Windows.Forms.CheckBox()
        Me.Label212 = New System.Windows.Forms.Label()
        Me.Label211 = New System.Windows.Forms.Label()
        Me.Label210 = New System.Windows.Forms.Label()
        Me.Label209 = New System.Windows.Forms.Label()
        Me.Label208 = New System.Windows.Forms.Label()
        Me.Label207 = New System.Windows.Forms.Label()
        Me.chl60 = New System.Windows.Forms.CheckBox()
        Me.chl59 = New System.Windows.Forms.CheckBox()
        Me.chl58 = New System.Windows.Forms.CheckBox()
        Me.chl57 = New System.Windows.Forms.CheckBox()
        Me.chl56 = New System.Windows.Forms.CheckBox()
        Me.chl55 = New System.Windows.Forms.CheckBox()
        Me.chl52 = New System.Windows.Forms.CheckBox()
        Me.chl54 = New System.Windows.Forms.CheckBox()
        Me.chl51 = New System.Windows.Forms.CheckBox()
        Me.chl45 = New System.Windows.Forms.CheckBox()
        Me.chl44 = New System.Windows.Forms.CheckBox()
        Me.chl43 = New System.Windows.Forms.CheckBox()
        Me.chl42 = New System.Windows.Forms.CheckBox()
        Me.chl41 = New System.Windows.Forms.CheckBox()
        Me.chl40 = New System.Windows.Forms.CheckBox()
        Me.chl39 = New System.Windows.Forms.CheckBox()
        Me.chl38 = New System.Windows.Forms.CheckBox()
        Me.chl37 = New System.Windows.Forms.CheckBox()
        Me.chl36 = New System.Windows.Forms.CheckBox()
        Me.chl35 = New System.Windows.Forms.CheckBox()
        Me.chl34 = New System.Windows.Forms.CheckBox()
        Me.chl33 = New System.Windows.Forms.CheckBox()
        Me.chl32 = New System.Windows.Forms.CheckBox()
        Me.chl31 = New System.Windows.Forms.CheckBox()
        Me.chl30 = New System.Windows.Forms.CheckBox()
        Me.chl29 = New System.Windows.Forms.CheckBox()
        Me.chl28 = New System.Windows.Forms.CheckBox()
        Me.chl27 = New System.Windows.Forms.CheckBox()
        Me.chl26 = New System.Windows.Forms.CheckBox()
        Me.chl25 = New System.Windows.Forms.CheckBox()
        Me.chl24 = New System.Windows.Forms.CheckBox()
        Me.chl23 = New System.Windows.Forms.CheckBox()
        Me.chl22 = New System.Windows.Forms.CheckBox()
        Me.chl21 = New System.Windows.Forms.CheckBox()
        Me.chl20 = New System.Windows.Forms.CheckBox()
        Me.chl19 = New System.Windows.Forms.CheckBox()
        Me.chl49 = New System.Windows.Forms.CheckBox()
        Me.chl48 = New System.Windows.Forms.CheckBox()
        Me.Label206 = New System.Windows.Forms.Label()
        Me.chl50 = New System.Windows.Forms.CheckBox()
        Me.chl47 = New System.Windows.Forms.CheckBox()
        Me.Label205 = New System.Windows.Forms.Label()
        Me.chl18 = New System.Windows.Forms.CheckBox()
        Me.chl17 = New System.Windows.Forms.CheckBox()
        Me.Label204 = New System.Windows.Forms.Label()
        Me.chl16 = New System.Windows.Forms.CheckBox()
        Me.chl15 = New System.Windows.Forms.CheckBox()
        Me.Label203 = New System.Windows.Forms.Label()
        Me.chl13 = New System.Windows.Forms.CheckBox()
        Me.chl12 = New System.Windows.Forms.CheckBox()
        Me.chl11 = New System.Windows.Forms.CheckBox()
        Me.Label202 = New System.Windows.Forms.Label()
        Me.chl10 = New System.Windows.Forms.CheckBox()
        Me.chl9 = New System.Windows.Forms.CheckBox()
        Me.chl8 = New System.Windows.Forms.CheckBox()
        Me.chl7 = New System.Windows.Forms.CheckBox()
        Me.chl6 = New System.Windows.Forms.CheckBox()
        Me.chl5 = New System.Windows.Forms.CheckBox()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.chl4 = New System.Windows.Forms.CheckBox()
        Me.chl3 = New System.Windows.Forms.CheckBox()
        Me.chl2 = New System.Windows.Forms.CheckBox()
        Me.chl1 = New System.Windows.Forms.CheckBox()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.mtime1 = New System.Windows.Forms.NumericUpDown()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.ChkRecomendarBackup = New System.Windows.Forms.CheckBox()
        Me.chkMakeBackup = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PnlPartners = New System.Windows.Forms.Panel()
        Me.gpAutoSoporte = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cmdFixDate = New System.Windows.Forms.Button()
        Me.Gpp2 = New System.Windows.Forms.GroupBox()
        Me.BtnNewEmpresa = New System.Windows.Forms.Button()
        Me.BtnImplementaFct = New System.Windows.Forms.Button()
        Me.btnKillTickeBalanza = New System.Windows.Forms.Button()
        Me.BtnEditTax = New System.Windows.Forms.Button()
        Me.BtnFechafix = New System.Windows.Forms.Button()
        Me.BtnCorrlativoFix = New System.Windows.Forms.Button()
        Me.Gpp1 = New System.Windows.Forms.GroupBox()
        Me.cmdStrasarTodoDB = New System.Windows.Forms.Button()
        Me.btnAtrasar10 = New System.Windows.Forms.Button()
        Me.btnKillAct = New System.Windows.Forms.Button()
        Me.btnImplemenCtrlCobro = New System.Windows.Forms.Button()
        Me.btnAtrasar1 = New System.Windows.Forms.Button()
        Me.BtnResetKets = New System.Windows.Forms.Button()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.TabGlobal.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.nmaxdocs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdescuento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        CType(Me.nblimitar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.cmbseparadordecimal.SuspendLayout()
        CType(Me.Nutotales, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        CType(Me.Pbsello, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbfondo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pboxlogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage19.SuspendLayout()
        CType(Me.nsobregiro1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage17.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabMain.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.TabPage24.SuspendLayout()
        Me.TabLocal.SuspendLayout()
        Me.TabPage25.SuspendLayout()
        Me.TabPage26.SuspendLayout()
        Me.g11.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        CType(Me.nucopiafactAlterna, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nucopiremote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nucopiafact, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        CType(Me.nuordene, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage13.SuspendLayout()
        Me.TabPage30.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.Ghuella.SuspendLayout()
        Me.G4.SuspendLayout()
        Me.G3.SuspendLayout()
        Me.G1.SuspendLayout()
        Me.TabPage20.SuspendLayout()
        Me.pnloptnouse.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        CType(Me.mtime1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.PnlPartners.SuspendLayout()
        Me.gpAutoSoporte.SuspendLayout()
        Me.Gpp2.SuspendLayout()
        Me.Gpp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabGlobal
        '
        Me.TabGlobal.Controls.Add(Me.TabPage1)
        Me.TabGlobal.Controls.Add(Me.TabPage2)
        Me.TabGlobal.Controls.Add(Me.TabPage8)
        Me.TabGlobal.Controls.Add(Me.TabPage5)
        Me.TabGlobal.Controls.Add(Me.cmbseparadordecimal)
        Me.TabGlobal.Controls.Add(Me.TabPage9)
        Me.TabGlobal.Controls.Add(Me.TabPage7)
        Me.TabGlobal.Controls.Add(Me.TabPage6)
        Me.TabGlobal.Controls.Add(Me.TabPage18)
        Me.TabGlobal.Controls.Add(Me.TabPage19)
        Me.TabGlobal.Controls.Add(Me.TabPage17)
        Me.TabGlobal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabGlobal.Location = New System.Drawing.Point(3, 3)
        Me.TabGlobal.Name = "TabGlobal"
        Me.TabGlobal.SelectedIndex = 0
        Me.TabGlobal.Size = New System.Drawing.Size(750, 470)
        Me.TabGlobal.TabIndex = 49
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label266)
        Me.TabPage1.Controls.Add(Me.TxtCodeUniqEmpresa)
        Me.TabPage1.Controls.Add(Me.Label51)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.Label181)
        Me.TabPage1.Controls.Add(Me.Label182)
        Me.TabPage1.Controls.Add(Me.lblbasever)
        Me.TabPage1.Controls.Add(Me.Label71)
        Me.TabPage1.Controls.Add(Me.Label72)
        Me.TabPage1.Controls.Add(Me.Label69)
        Me.TabPage1.Controls.Add(Me.Label67)
        Me.TabPage1.Controls.Add(Me.Label66)
        Me.TabPage1.Controls.Add(Me.Label59)
        Me.TabPage1.Controls.Add(Me.TxtMensajeINAlldocs)
        Me.TabPage1.Controls.Add(Me.Label65)
        Me.TabPage1.Controls.Add(Me.TxtMensajeInAlldocsFiscales)
        Me.TabPage1.Controls.Add(Me.Label105)
        Me.TabPage1.Controls.Add(Me.Label52)
        Me.TabPage1.Controls.Add(Me.txtMensajeGuiaDespacho)
        Me.TabPage1.Controls.Add(Me.Label48)
        Me.TabPage1.Controls.Add(Me.txtmensajepresup)
        Me.TabPage1.Controls.Add(Me.TxtmensajeFacturayNotas)
        Me.TabPage1.Controls.Add(Me.txtotrose)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txttelefonoe)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtdireccione)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtrifempresa)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtnameenpresa)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label86)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(742, 444)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label266
        '
        Me.Label266.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label266.ForeColor = System.Drawing.Color.Black
        Me.Label266.Location = New System.Drawing.Point(24, 155)
        Me.Label266.Name = "Label266"
        Me.Label266.Size = New System.Drawing.Size(161, 22)
        Me.Label266.TabIndex = 397
        Me.Label266.Text = "Código de Empresa"
        Me.Label266.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtCodeUniqEmpresa
        '
        Me.TxtCodeUniqEmpresa.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCodeUniqEmpresa.Location = New System.Drawing.Point(187, 155)
        Me.TxtCodeUniqEmpresa.MaxLength = 8
        Me.TxtCodeUniqEmpresa.Name = "TxtCodeUniqEmpresa"
        Me.TxtCodeUniqEmpresa.ReadOnly = True
        Me.TxtCodeUniqEmpresa.Size = New System.Drawing.Size(75, 25)
        Me.TxtCodeUniqEmpresa.TabIndex = 396
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Gray
        Me.Label51.Location = New System.Drawing.Point(184, 195)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(166, 17)
        Me.Label51.TabIndex = 394
        Me.Label51.Text = "Mensajes en Documentos"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(591, 27)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(130, 101)
        Me.PictureBox2.TabIndex = 392
        Me.PictureBox2.TabStop = False
        '
        'Label181
        '
        Me.Label181.AutoSize = True
        Me.Label181.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label181.ForeColor = System.Drawing.Color.Firebrick
        Me.Label181.Location = New System.Drawing.Point(665, 300)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(66, 13)
        Me.Label181.TabIndex = 391
        Me.Label181.Text = "Max 60 Car."
        '
        'Label182
        '
        Me.Label182.AutoSize = True
        Me.Label182.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label182.ForeColor = System.Drawing.Color.Firebrick
        Me.Label182.Location = New System.Drawing.Point(661, 199)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(72, 13)
        Me.Label182.TabIndex = 390
        Me.Label182.Text = "Max 200 Car."
        '
        'lblbasever
        '
        Me.lblbasever.AutoSize = True
        Me.lblbasever.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbasever.Location = New System.Drawing.Point(583, 358)
        Me.lblbasever.Name = "lblbasever"
        Me.lblbasever.Size = New System.Drawing.Size(22, 17)
        Me.lblbasever.TabIndex = 384
        Me.lblbasever.Text = "01"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(529, 358)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(54, 17)
        Me.Label71.TabIndex = 383
        Me.Label71.Text = "Versión:"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.ForeColor = System.Drawing.Color.Firebrick
        Me.Label72.Location = New System.Drawing.Point(368, 361)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(155, 13)
        Me.Label72.TabIndex = 382
        Me.Label72.Text = "Información de Base de Datos"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(238, 358)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(22, 17)
        Me.Label69.TabIndex = 381
        Me.Label69.Text = "01"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(184, 358)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(54, 17)
        Me.Label67.TabIndex = 380
        Me.Label67.Text = "Versión:"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.Color.Firebrick
        Me.Label66.Location = New System.Drawing.Point(43, 361)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(135, 13)
        Me.Label66.TabIndex = 379
        Me.Label66.Text = "Información del programa"
        '
        'Label59
        '
        Me.Label59.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Location = New System.Drawing.Point(18, 319)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(160, 22)
        Me.Label59.TabIndex = 377
        Me.Label59.Text = "En todos los Documentos"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtMensajeINAlldocs
        '
        Me.TxtMensajeINAlldocs.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMensajeINAlldocs.Location = New System.Drawing.Point(184, 319)
        Me.TxtMensajeINAlldocs.MaxLength = 60
        Me.TxtMensajeINAlldocs.Name = "TxtMensajeINAlldocs"
        Me.TxtMensajeINAlldocs.ReadOnly = True
        Me.TxtMensajeINAlldocs.Size = New System.Drawing.Size(475, 25)
        Me.TxtMensajeINAlldocs.TabIndex = 376
        '
        'Label65
        '
        Me.Label65.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label65.ForeColor = System.Drawing.Color.Black
        Me.Label65.Location = New System.Drawing.Point(19, 293)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(160, 22)
        Me.Label65.TabIndex = 375
        Me.Label65.Text = "En Documentos Fiscales"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtMensajeInAlldocsFiscales
        '
        Me.TxtMensajeInAlldocsFiscales.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMensajeInAlldocsFiscales.Location = New System.Drawing.Point(184, 293)
        Me.TxtMensajeInAlldocsFiscales.MaxLength = 60
        Me.TxtMensajeInAlldocsFiscales.Name = "TxtMensajeInAlldocsFiscales"
        Me.TxtMensajeInAlldocsFiscales.ReadOnly = True
        Me.TxtMensajeInAlldocsFiscales.Size = New System.Drawing.Size(475, 25)
        Me.TxtMensajeInAlldocsFiscales.TabIndex = 374
        '
        'Label105
        '
        Me.Label105.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label105.ForeColor = System.Drawing.Color.Black
        Me.Label105.Location = New System.Drawing.Point(18, 215)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(160, 22)
        Me.Label105.TabIndex = 373
        Me.Label105.Text = "En Facturas"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Location = New System.Drawing.Point(18, 267)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(160, 22)
        Me.Label52.TabIndex = 371
        Me.Label52.Text = "En Guías Despacho"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMensajeGuiaDespacho
        '
        Me.txtMensajeGuiaDespacho.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMensajeGuiaDespacho.Location = New System.Drawing.Point(184, 267)
        Me.txtMensajeGuiaDespacho.MaxLength = 200
        Me.txtMensajeGuiaDespacho.Name = "txtMensajeGuiaDespacho"
        Me.txtMensajeGuiaDespacho.ReadOnly = True
        Me.txtMensajeGuiaDespacho.Size = New System.Drawing.Size(506, 25)
        Me.txtMensajeGuiaDespacho.TabIndex = 370
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(19, 241)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(160, 22)
        Me.Label48.TabIndex = 369
        Me.Label48.Text = "En Presupuestos"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtmensajepresup
        '
        Me.txtmensajepresup.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmensajepresup.Location = New System.Drawing.Point(184, 241)
        Me.txtmensajepresup.MaxLength = 200
        Me.txtmensajepresup.Name = "txtmensajepresup"
        Me.txtmensajepresup.ReadOnly = True
        Me.txtmensajepresup.Size = New System.Drawing.Size(506, 25)
        Me.txtmensajepresup.TabIndex = 368
        '
        'TxtmensajeFacturayNotas
        '
        Me.TxtmensajeFacturayNotas.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtmensajeFacturayNotas.Location = New System.Drawing.Point(184, 215)
        Me.TxtmensajeFacturayNotas.MaxLength = 200
        Me.TxtmensajeFacturayNotas.Name = "TxtmensajeFacturayNotas"
        Me.TxtmensajeFacturayNotas.ReadOnly = True
        Me.TxtmensajeFacturayNotas.Size = New System.Drawing.Size(506, 25)
        Me.TxtmensajeFacturayNotas.TabIndex = 367
        '
        'txtotrose
        '
        Me.txtotrose.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtotrose.Location = New System.Drawing.Point(187, 128)
        Me.txtotrose.MaxLength = 100
        Me.txtotrose.Name = "txtotrose"
        Me.txtotrose.ReadOnly = True
        Me.txtotrose.Size = New System.Drawing.Size(398, 25)
        Me.txtotrose.TabIndex = 366
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(21, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 22)
        Me.Label5.TabIndex = 365
        Me.Label5.Text = "Otros"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txttelefonoe
        '
        Me.txttelefonoe.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttelefonoe.Location = New System.Drawing.Point(187, 102)
        Me.txttelefonoe.MaxLength = 60
        Me.txttelefonoe.Name = "txttelefonoe"
        Me.txttelefonoe.ReadOnly = True
        Me.txttelefonoe.Size = New System.Drawing.Size(398, 25)
        Me.txttelefonoe.TabIndex = 364
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(21, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 22)
        Me.Label4.TabIndex = 363
        Me.Label4.Text = "Teléfono"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdireccione
        '
        Me.txtdireccione.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdireccione.Location = New System.Drawing.Point(187, 76)
        Me.txtdireccione.MaxLength = 200
        Me.txtdireccione.Name = "txtdireccione"
        Me.txtdireccione.ReadOnly = True
        Me.txtdireccione.Size = New System.Drawing.Size(398, 25)
        Me.txtdireccione.TabIndex = 362
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(21, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 22)
        Me.Label3.TabIndex = 361
        Me.Label3.Text = "Dirección"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtrifempresa
        '
        Me.txtrifempresa.BackColor = System.Drawing.SystemColors.Control
        Me.txtrifempresa.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtrifempresa.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtrifempresa.Location = New System.Drawing.Point(187, 50)
        Me.txtrifempresa.MaxLength = 22
        Me.txtrifempresa.Name = "txtrifempresa"
        Me.txtrifempresa.ReadOnly = True
        Me.txtrifempresa.Size = New System.Drawing.Size(170, 25)
        Me.txtrifempresa.TabIndex = 360
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(21, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 22)
        Me.Label2.TabIndex = 359
        Me.Label2.Text = "Registro Fiscal (RIF/RUT/..)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtnameenpresa
        '
        Me.txtnameenpresa.BackColor = System.Drawing.SystemColors.Control
        Me.txtnameenpresa.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtnameenpresa.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnameenpresa.Location = New System.Drawing.Point(187, 24)
        Me.txtnameenpresa.MaxLength = 200
        Me.txtnameenpresa.Name = "txtnameenpresa"
        Me.txtnameenpresa.ReadOnly = True
        Me.txtnameenpresa.Size = New System.Drawing.Size(398, 25)
        Me.txtnameenpresa.TabIndex = 358
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 22)
        Me.Label1.TabIndex = 357
        Me.Label1.Text = "Nombre de la Empresa"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label86
        '
        Me.Label86.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.Label86.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label86.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label86.ForeColor = System.Drawing.Color.White
        Me.Label86.Location = New System.Drawing.Point(3, 3)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(736, 18)
        Me.Label86.TabIndex = 312
        Me.Label86.Text = "Datos de la Empresa"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label238)
        Me.TabPage2.Controls.Add(Me.CmbCreditLimit)
        Me.TabPage2.Controls.Add(Me.Label84)
        Me.TabPage2.Controls.Add(Me.ChkMultiDctos)
        Me.TabPage2.Controls.Add(Me.Label194)
        Me.TabPage2.Controls.Add(Me.nmaxdocs)
        Me.TabPage2.Controls.Add(Me.Label192)
        Me.TabPage2.Controls.Add(Me.Label193)
        Me.TabPage2.Controls.Add(Me.lblbasic)
        Me.TabPage2.Controls.Add(Me.Label29)
        Me.TabPage2.Controls.Add(Me.Label54)
        Me.TabPage2.Controls.Add(Me.Label53)
        Me.TabPage2.Controls.Add(Me.Label85)
        Me.TabPage2.Controls.Add(Me.txtdescuento)
        Me.TabPage2.Controls.Add(Me.Label55)
        Me.TabPage2.Controls.Add(Me.Label45)
        Me.TabPage2.Controls.Add(Me.chkempty1)
        Me.TabPage2.Controls.Add(Me.chkimprimealfinal)
        Me.TabPage2.Controls.Add(Me.chkexigevende)
        Me.TabPage2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(742, 444)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Básicos"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label238
        '
        Me.Label238.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label238.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label238.Location = New System.Drawing.Point(371, 196)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New System.Drawing.Size(314, 13)
        Me.Label238.TabIndex = 473
        Me.Label238.Text = "Limites de Crédito y la moneda"
        '
        'CmbCreditLimit
        '
        Me.CmbCreditLimit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCreditLimit.Enabled = False
        Me.CmbCreditLimit.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CmbCreditLimit.FormattingEnabled = True
        Me.CmbCreditLimit.Location = New System.Drawing.Point(374, 170)
        Me.CmbCreditLimit.Name = "CmbCreditLimit"
        Me.CmbCreditLimit.Size = New System.Drawing.Size(186, 23)
        Me.CmbCreditLimit.TabIndex = 472
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label84.Location = New System.Drawing.Point(357, 150)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(183, 17)
        Me.Label84.TabIndex = 471
        Me.Label84.Text = "Opciones de Venta a Credito"
        '
        'ChkMultiDctos
        '
        Me.ChkMultiDctos.AutoSize = True
        Me.ChkMultiDctos.Enabled = False
        Me.ChkMultiDctos.Location = New System.Drawing.Point(31, 171)
        Me.ChkMultiDctos.Name = "ChkMultiDctos"
        Me.ChkMultiDctos.Size = New System.Drawing.Size(240, 38)
        Me.ChkMultiDctos.TabIndex = 467
        Me.ChkMultiDctos.Text = "Permitir Descuentos Globales sobre " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "descuentos por produ" & _
    "ctos"
        Me.ChkMultiDctos.UseVisualStyleBackColor = True
        '
        'Label194
        '
        Me.Label194.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label194.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label194.Location = New System.Drawing.Point(371, 264)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(314, 39)
        Me.Label194.TabIndex = 466
        Me.Label194.Text = "Si el contador es mayor que cero, la facturación a crédito emitirá una alerta al a" & _
    "lcanzar el maximo de documentos."
        '
        'nmaxdocs
        '
        Me.nmaxdocs.Enabled = False
        Me.nmaxdocs.Location = New System.Drawing.Point(374, 236)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub
End Class
