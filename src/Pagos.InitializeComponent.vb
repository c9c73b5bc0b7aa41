Partial Class Pagos
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturadoManualmenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuntesi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.GuardarPedidoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeleccionarClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncluirGuiaDeDespachoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlternarPagoExactoPagoMultipleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VistaPreviaDeFacturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tladjuntar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.RegresarAVentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumedio1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnumedio2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumedio3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumedio4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumedio5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumedio6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumedio7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumedio8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumedio9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumedio10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumedio11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lbltipodevenTa = New System.Windows.Forms.Label()
        Me.lblstatus = New System.Windows.Forms.Label()
        Me.lblinforma = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtrifcaja = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtnombrecaja = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtdircaja = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txttelcaja = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtemail = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmbjuridica = New System.Windows.Forms.ComboBox()
        Me.cmbidentifica = New System.Windows.Forms.ComboBox()
        Me.cmbcontribuye = New System.Windows.Forms.ComboBox()
        Me.btnmoredata = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cmbvende = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbcontrol = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmbagrupada = New System.Windows.Forms.ComboBox()
        Me.chkguia = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lbldeuda1 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lbllimite = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblconsigna = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblultimafecha = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblfechabloq = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtcipaciente = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtpnombre = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtphistoria = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtinterv = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtcarta = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtcartaemite = New System.Windows.Forms.DateTimePicker()
        Me.txtcartavence = New System.Windows.Forms.DateTimePicker()
        Me.tabformasp = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.rbexacto = New System.Windows.Forms.RadioButton()
        Me.rbmultiple = New System.Windows.Forms.RadioButton()
        Me.LblUltimoPago = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlcash = New System.Windows.Forms.Panel()
        Me.btncash = New System.Windows.Forms.Button()
        Me.lblcash = New System.Windows.Forms.Label()
        Me.pnlotrmon = New System.Windows.Forms.Panel()
        Me.btnespecial = New System.Windows.Forms.Button()
        Me.lblespecial = New System.Windows.Forms.Label()
        Me.lblespecial1 = New System.Windows.Forms.Label()
        Me.lblespecial2 = New System.Windows.Forms.Label()
        Me.pnltrans = New System.Windows.Forms.Panel()
        Me.btnothers = New System.Windows.Forms.Button()
        Me.lblotros = New System.Windows.Forms.Label()
        Me.pnlinternacional = New System.Windows.Forms.Panel()
        Me.btninternacional = New System.Windows.Forms.Button()
        Me.lblinternacional = New System.Windows.Forms.Label()
        Me.pnlpmovil = New System.Windows.Forms.Panel()
        Me.btnpmovil = New System.Windows.Forms.Button()
        Me.lblpmovil = New System.Windows.Forms.Label()
        Me.lblpm0 = New System.Windows.Forms.Label()
        Me.lblpm1 = New System.Windows.Forms.Label()
        Me.lblpm2 = New System.Windows.Forms.Label()
        Me.pnltdebit = New System.Windows.Forms.Panel()
        Me.btndebit = New System.Windows.Forms.Button()
        Me.lbltdebit = New System.Windows.Forms.Label()
        Me.lbltdebit0 = New System.Windows.Forms.Label()
        Me.lbltdebit1 = New System.Windows.Forms.Label()
        Me.lbltdebit2 = New System.Windows.Forms.Label()
        Me.pnltcredit = New System.Windows.Forms.Panel()
        Me.btnvisa = New System.Windows.Forms.Button()
        Me.lbltcredit = New System.Windows.Forms.Label()
        Me.lbltcredit0 = New System.Windows.Forms.Label()
        Me.lbltcredit1 = New System.Windows.Forms.Label()
        Me.lbltcredit2 = New System.Windows.Forms.Label()
        Me.pnlcheques = New System.Windows.Forms.Panel()
        Me.btncheque = New System.Windows.Forms.Button()
        Me.lblcheque = New System.Windows.Forms.Label()
        Me.pnlsaldoafav = New System.Windows.Forms.Panel()
        Me.btnsaldo = New System.Windows.Forms.Button()
        Me.lbltotalafavor = New System.Windows.Forms.Label()
        Me.lblutilizado = New System.Windows.Forms.Label()
        Me.pnlretenciones = New System.Windows.Forms.Panel()
        Me.btnrettax = New System.Windows.Forms.Button()
        Me.lblreteniva = New System.Windows.Forms.Label()
        Me.pnlerrorpagos = New System.Windows.Forms.Panel()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.r5 = New System.Windows.Forms.RadioButton()
        Me.Nu1 = New System.Windows.Forms.NumericUpDown()
        Me.r2 = New System.Windows.Forms.RadioButton()
        Me.r3 = New System.Windows.Forms.RadioButton()
        Me.r4 = New System.Windows.Forms.RadioButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblfechae = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblfechavence = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblfinal = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblpagado = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.lbldetcambio = New System.Windows.Forms.Label()
        Me.lblcambio = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.pict1 = New System.Windows.Forms.PictureBox()
        Me.lblpgo = New System.Windows.Forms.Label()
        Me.BtnDescuento = New System.Windows.Forms.Button()
        Me.pidcto = New System.Windows.Forms.PictureBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.pirecargo = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.chkcalcularigt = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblcaligtf = New System.Windows.Forms.Label()
        Me.lbltotigtf = New System.Windows.Forms.Label()
        Me.piigtf = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Plock = New System.Windows.Forms.Panel()
        Me.lbllinka = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lblidcl = New System.Windows.Forms.TextBox()
        Me.lblagente = New System.Windows.Forms.Label()
        Me.lblsiniva = New System.Windows.Forms.Label()
        Me.lblidvende = New System.Windows.Forms.Label()
        Me.lblextradatos = New System.Windows.Forms.Label()
        Me.lbladjuntar = New System.Windows.Forms.Label()
        Me.lblafavorA = New System.Windows.Forms.Label()
        Me.lblafavorB = New System.Windows.Forms.Label()
        Me.lblafavorC = New System.Windows.Forms.Label()
        Me.lblafav1 = New System.Windows.Forms.Label()
        Me.lblafav2 = New System.Windows.Forms.Label()
        Me.lblafav3 = New System.Windows.Forms.Label()
        Me.lblpayprev = New System.Windows.Forms.Label()
        Me.lblmonedaNTE = New System.Windows.Forms.Label()
        Me.lbldesc1 = New System.Windows.Forms.Label()
        Me.lblsienlaceVpos = New System.Windows.Forms.Label()
        Me.lblsub = New System.Windows.Forms.Label()
        Me.lblrper = New System.Windows.Forms.Label()
        Me.lblrecar = New System.Windows.Forms.Label()
        Me.lblprd = New System.Windows.Forms.Label()
        Me.lblpiva = New System.Windows.Forms.Label()
        Me.lbliva = New System.Windows.Forms.Label()
        Me.lblotro1 = New System.Windows.Forms.Label()
        Me.lblotro2 = New System.Windows.Forms.Label()
        Me.lbldet_tdebit = New System.Windows.Forms.Label()
        Me.lbldet_tcredit = New System.Windows.Forms.Label()
        Me.lbldet_especial = New System.Windows.Forms.Label()
        Me.lbldet_otrnacional = New System.Windows.Forms.Label()
        Me.lbldet_internacional = New System.Windows.Forms.Label()
        Me.lbldet_cheques = New System.Windows.Forms.Label()
        Me.lbldet_pmovil = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        Me.FacturarToolStripMenuItem.Name = "FacturarToolStripMenuItem"
        Me.FacturarToolStripMenuItem.Text = "&Facturar"
        Me.FacturarToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.FacturadoManualmenteToolStripMenuItem.Name = "FacturadoManualmenteToolStripMenuItem"
        Me.FacturadoManualmenteToolStripMenuItem.Text = "Facturado &Manualmente"
        Me.mnuntesi.Name = "mnuntesi"
        Me.mnuntesi.Text = "Emitir &Nota de Entrega"
        Me.mnuntesi.Visible = False
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.GuardarPedidoToolStripMenuItem.Name = "GuardarPedidoToolStripMenuItem"
        Me.GuardarPedidoToolStripMenuItem.Text = "&Guardar Pedido"
        Me.SeleccionarClienteToolStripMenuItem.Name = "SeleccionarClienteToolStripMenuItem"
        Me.SeleccionarClienteToolStripMenuItem.Text = "&Seleccionar Cliente"
        Me.SeleccionarClienteToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Seleccionar &Paciente"
        Me.IncluirGuiaDeDespachoToolStripMenuItem.Name = "IncluirGuiaDeDespachoToolStripMenuItem"
        Me.IncluirGuiaDeDespachoToolStripMenuItem.Text = "Incluir &Guía de Despacho"
        Me.AlternarPagoExactoPagoMultipleToolStripMenuItem.Name = "AlternarPagoExactoPagoMultipleToolStripMenuItem"
        Me.AlternarPagoExactoPagoMultipleToolStripMenuItem.Text = "Alternar Pago &Exacto / Pago Múltiple"
        Me.VistaPreviaDeFacturaToolStripMenuItem.Name = "VistaPreviaDeFacturaToolStripMenuItem"
        Me.VistaPreviaDeFacturaToolStripMenuItem.Text = "&Vista Previa de Factura"
        Me.tladjuntar.Name = "tladjuntar"
        Me.tladjuntar.Text = "&Adjuntar Archivo"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.RegresarAVentasToolStripMenuItem.Name = "RegresarAVentasToolStripMenuItem"
        Me.RegresarAVentasToolStripMenuItem.Text = "&Regresar a Ventas"
        Me.RegresarAVentasToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.Name = "AccesosRapidosAMediosDePagosToolStripMenuItem"
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.Text = "&Medios de Pago"
        Me.mnumedio1.Name = "mnumedio1"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.mnumedio2.Name = "mnumedio2"
        Me.mnumedio3.Name = "mnumedio3"
        Me.mnumedio4.Name = "mnumedio4"
        Me.mnumedio5.Name = "mnumedio5"
        Me.mnumedio6.Name = "mnumedio6"
        Me.mnumedio7.Name = "mnumedio7"
        Me.mnumedio8.Name = "mnumedio8"
        Me.mnumedio9.Name = "mnumedio9"
        Me.mnumedio10.Name = "mnumedio10"
        Me.mnumedio11.Name = "mnumedio11"
        Me.Label24.Name = "Label24"
        Me.Label24.Location = New System.Drawing.Point(0, 26)
        Me.Label24.Size = New System.Drawing.Size(300, 30)
        Me.Label24.Text = "Pagos"
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lbltipodevenTa.Name = "lbltipodevenTa"
        Me.lbltipodevenTa.Location = New System.Drawing.Point(300, 26)
        Me.lbltipodevenTa.Size = New System.Drawing.Size(250, 30)
        Me.lbltipodevenTa.Text = "Venta de Contado"
        Me.lbltipodevenTa.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblstatus.Name = "lblstatus"
        Me.lblstatus.Location = New System.Drawing.Point(550, 26)
        Me.lblstatus.Size = New System.Drawing.Size(250, 30)
        Me.lblstatus.Text = ""
        Me.lblinforma.Name = "lblinforma"
        Me.lblinforma.Location = New System.Drawing.Point(800, 26)
        Me.lblinforma.Size = New System.Drawing.Size(200, 30)
        Me.lblinforma.Text = ""
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(8, 60)
        Me.Panel1.Size = New System.Drawing.Size(490, 250)
        Me.Panel1.Text = "border"
        Me.Label26.Name = "Label26"
        Me.Label26.Location = New System.Drawing.Point(8, 8)
        Me.Label26.Size = New System.Drawing.Size(110, 22)
        Me.Label26.Text = "RIF"
        Me.txtrifcaja.Name = "txtrifcaja"
        Me.txtrifcaja.Location = New System.Drawing.Point(124, 8)
        Me.txtrifcaja.Size = New System.Drawing.Size(200, 22)
        Me.Button5.Name = "Button5"
        Me.Button5.Location = New System.Drawing.Point(330, 8)
        Me.Button5.Size = New System.Drawing.Size(100, 24)
        Me.Button5.Text = "Clientes"
        Me.Label28.Name = "Label28"
        Me.Label28.Location = New System.Drawing.Point(8, 38)
        Me.Label28.Size = New System.Drawing.Size(110, 22)
        Me.Label28.Text = "Nombre"
        Me.txtnombrecaja.Name = "txtnombrecaja"
        Me.txtnombrecaja.Location = New System.Drawing.Point(124, 38)
        Me.txtnombrecaja.Size = New System.Drawing.Size(340, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(8, 66)
        Me.Label3.Size = New System.Drawing.Size(110, 22)
        Me.Label3.Text = "Dirección"
        Me.txtdircaja.Name = "txtdircaja"
        Me.txtdircaja.Location = New System.Drawing.Point(124, 66)
        Me.txtdircaja.Size = New System.Drawing.Size(340, 22)
        Me.Label18.Name = "Label18"
        Me.Label18.Location = New System.Drawing.Point(8, 94)
        Me.Label18.Size = New System.Drawing.Size(110, 22)
        Me.Label18.Text = "Teléfono"
        Me.txttelcaja.Name = "txttelcaja"
        Me.txttelcaja.Location = New System.Drawing.Point(124, 94)
        Me.txttelcaja.Size = New System.Drawing.Size(110, 22)
        Me.Label22.Name = "Label22"
        Me.Label22.Location = New System.Drawing.Point(240, 94)
        Me.Label22.Size = New System.Drawing.Size(110, 22)
        Me.Label22.Text = "Correo"
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Location = New System.Drawing.Point(356, 94)
        Me.txtemail.Size = New System.Drawing.Size(110, 22)
        Me.Label25.Name = "Label25"
        Me.Label25.Location = New System.Drawing.Point(8, 122)
        Me.Label25.Size = New System.Drawing.Size(110, 22)
        Me.Label25.Text = "Persona"
        Me.cmbjuridica.Name = "cmbjuridica"
        Me.cmbjuridica.Location = New System.Drawing.Point(124, 122)
        Me.cmbjuridica.Size = New System.Drawing.Size(110, 24)
        Me.cmbidentifica.Name = "cmbidentifica"
        Me.cmbidentifica.Location = New System.Drawing.Point(240, 122)
        Me.cmbidentifica.Size = New System.Drawing.Size(110, 24)
        Me.cmbcontribuye.Name = "cmbcontribuye"
        Me.cmbcontribuye.Location = New System.Drawing.Point(356, 122)
        Me.cmbcontribuye.Size = New System.Drawing.Size(110, 24)
        Me.btnmoredata.Name = "btnmoredata"
        Me.btnmoredata.Location = New System.Drawing.Point(8, 152)
        Me.btnmoredata.Size = New System.Drawing.Size(110, 24)
        Me.btnmoredata.Text = "Más Datos"
        Me.Label33.Name = "Label33"
        Me.Label33.Location = New System.Drawing.Point(124, 152)
        Me.Label33.Size = New System.Drawing.Size(110, 22)
        Me.Label33.Text = "Vendedor"
        Me.cmbvende.Name = "cmbvende"
        Me.cmbvende.Location = New System.Drawing.Point(240, 152)
        Me.cmbvende.Size = New System.Drawing.Size(200, 24)
        Me.Label31.Name = "Label31"
        Me.Label31.Location = New System.Drawing.Point(8, 182)
        Me.Label31.Size = New System.Drawing.Size(60, 22)
        Me.Label31.Text = "Control"
        Me.cmbcontrol.Name = "cmbcontrol"
        Me.cmbcontrol.Location = New System.Drawing.Point(74, 182)
        Me.cmbcontrol.Size = New System.Drawing.Size(90, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Location = New System.Drawing.Point(170, 182)
        Me.Label32.Size = New System.Drawing.Size(110, 22)
        Me.Label32.Text = "Formato"
        Me.cmbagrupada.Name = "cmbagrupada"
        Me.cmbagrupada.Location = New System.Drawing.Point(286, 182)
        Me.cmbagrupada.Size = New System.Drawing.Size(200, 24)
        Me.chkguia.Name = "chkguia"
        Me.chkguia.Location = New System.Drawing.Point(8, 212)
        Me.chkguia.Size = New System.Drawing.Size(140, 22)
        Me.chkguia.Text = "Guía de Despacho"
        Me.Label10.Name = "Label10"
        Me.Label10.Location = New System.Drawing.Point(154, 212)
        Me.Label10.Size = New System.Drawing.Size(60, 22)
        Me.Label10.Text = "Deuda"
        Me.lbldeuda1.Name = "lbldeuda1"
        Me.lbldeuda1.Location = New System.Drawing.Point(220, 212)
        Me.lbldeuda1.Size = New System.Drawing.Size(80, 22)
        Me.lbldeuda1.Text = "0"
        Me.lbldeuda1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label15.Name = "Label15"
        Me.Label15.Location = New System.Drawing.Point(306, 212)
        Me.Label15.Size = New System.Drawing.Size(60, 22)
        Me.Label15.Text = "Límite"
        Me.lbllimite.Name = "lbllimite"
        Me.lbllimite.Location = New System.Drawing.Point(372, 212)
        Me.lbllimite.Size = New System.Drawing.Size(80, 22)
        Me.lbllimite.Text = "0"
        Me.lbllimite.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label16.Name = "Label16"
        Me.Label16.Location = New System.Drawing.Point(8, 240)
        Me.Label16.Size = New System.Drawing.Size(90, 22)
        Me.Label16.Text = "Consignación"
        Me.lblconsigna.Name = "lblconsigna"
        Me.lblconsigna.Location = New System.Drawing.Point(104, 240)
        Me.lblconsigna.Size = New System.Drawing.Size(80, 22)
        Me.lblconsigna.Text = "0"
        Me.lblconsigna.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(190, 240)
        Me.Label9.Size = New System.Drawing.Size(80, 22)
        Me.Label9.Text = "Ult. Compra"
        Me.lblultimafecha.Name = "lblultimafecha"
        Me.lblultimafecha.Location = New System.Drawing.Point(276, 240)
        Me.lblultimafecha.Size = New System.Drawing.Size(90, 22)
        Me.lblultimafecha.Text = ""
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(372, 240)
        Me.Label11.Size = New System.Drawing.Size(60, 22)
        Me.Label11.Text = "Bloqueo"
        Me.lblfechabloq.Name = "lblfechabloq"
        Me.lblfechabloq.Location = New System.Drawing.Point(8, 268)
        Me.lblfechabloq.Size = New System.Drawing.Size(90, 22)
        Me.lblfechabloq.Text = ""
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Location = New System.Drawing.Point(8, 314)
        Me.Panel2.Size = New System.Drawing.Size(490, 120)
        Me.Panel2.Text = "border"
        Me.Label42.Name = "Label42"
        Me.Label42.Location = New System.Drawing.Point(8, 8)
        Me.Label42.Size = New System.Drawing.Size(110, 22)
        Me.Label42.Text = "Paciente"
        Me.txtcipaciente.Name = "txtcipaciente"
        Me.txtcipaciente.Location = New System.Drawing.Point(124, 8)
        Me.txtcipaciente.Size = New System.Drawing.Size(120, 22)
        Me.Button6.Name = "Button6"
        Me.Button6.Location = New System.Drawing.Point(250, 8)
        Me.Button6.Size = New System.Drawing.Size(90, 24)
        Me.Button6.Text = "Pacientes"
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(346, 8)
        Me.Label12.Size = New System.Drawing.Size(50, 22)
        Me.Label12.Text = ""
        Me.txtpnombre.Name = "txtpnombre"
        Me.txtpnombre.Location = New System.Drawing.Point(8, 38)
        Me.txtpnombre.Size = New System.Drawing.Size(200, 22)
        Me.Label27.Name = "Label27"
        Me.Label27.Location = New System.Drawing.Point(214, 38)
        Me.Label27.Size = New System.Drawing.Size(60, 22)
        Me.Label27.Text = "Historia"
        Me.txtphistoria.Name = "txtphistoria"
        Me.txtphistoria.Location = New System.Drawing.Point(280, 38)
        Me.txtphistoria.Size = New System.Drawing.Size(100, 22)
        Me.Label23.Name = "Label23"
        Me.Label23.Location = New System.Drawing.Point(386, 38)
        Me.Label23.Size = New System.Drawing.Size(80, 22)
        Me.Label23.Text = "Intervención"
        Me.txtinterv.Name = "txtinterv"
        Me.txtinterv.Location = New System.Drawing.Point(8, 66)
        Me.txtinterv.Size = New System.Drawing.Size(200, 22)
        Me.Label52.Name = "Label52"
        Me.Label52.Location = New System.Drawing.Point(214, 66)
        Me.Label52.Size = New System.Drawing.Size(70, 22)
        Me.Label52.Text = "Carta Aval"
        Me.txtcarta.Name = "txtcarta"
        Me.txtcarta.Location = New System.Drawing.Point(290, 66)
        Me.txtcarta.Size = New System.Drawing.Size(100, 22)
        Me.Label53.Name = "Label53"
        Me.Label53.Location = New System.Drawing.Point(396, 66)
        Me.Label53.Size = New System.Drawing.Size(90, 22)
        Me.Label53.Text = "Emite / Vence"
        Me.txtcartaemite.Name = "txtcartaemite"
        Me.txtcartaemite.Location = New System.Drawing.Point(8, 94)
        Me.txtcartaemite.Size = New System.Drawing.Size(110, 22)
        Me.txtcartavence.Name = "txtcartavence"
        Me.txtcartavence.Location = New System.Drawing.Point(124, 94)
        Me.txtcartavence.Size = New System.Drawing.Size(110, 22)
        Me.tabformasp.Name = "tabformasp"
        Me.tabformasp.Location = New System.Drawing.Point(505, 60)
        Me.tabformasp.Size = New System.Drawing.Size(488, 374)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Contado"
        Me.rbexacto.Name = "rbexacto"
        Me.rbexacto.Location = New System.Drawing.Point(8, 8)
        Me.rbexacto.Size = New System.Drawing.Size(130, 22)
        Me.rbexacto.Text = "Pago Exacto"
        Me.rbexacto.Checked = True
        Me.rbmultiple.Name = "rbmultiple"
        Me.rbmultiple.Location = New System.Drawing.Point(144, 8)
        Me.rbmultiple.Size = New System.Drawing.Size(130, 22)
        Me.rbmultiple.Text = "Pago Múltiple"
        Me.LblUltimoPago.Name = "LblUltimoPago"
        Me.LblUltimoPago.Location = New System.Drawing.Point(8, 36)
        Me.LblUltimoPago.Size = New System.Drawing.Size(200, 22)
        Me.LblUltimoPago.Text = "Sin pago seleccionado"
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(8, 64)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(470, 300)
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.pnlcash.Name = "pnlcash"
        Me.pnlcash.Location = New System.Drawing.Point(8, 8)
        Me.pnlcash.Size = New System.Drawing.Size(220, 40)
        Me.btncash.Name = "btncash"
        Me.btncash.Location = New System.Drawing.Point(8, 8)
        Me.btncash.Size = New System.Drawing.Size(110, 32)
        Me.lblcash.Name = "lblcash"
        Me.lblcash.Location = New System.Drawing.Point(124, 8)
        Me.lblcash.Size = New System.Drawing.Size(90, 22)
        Me.lblcash.Text = "0"
        Me.lblcash.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlotrmon.Name = "pnlotrmon"
        Me.pnlotrmon.Location = New System.Drawing.Point(234, 8)
        Me.pnlotrmon.Size = New System.Drawing.Size(220, 64)
        Me.btnespecial.Name = "btnespecial"
        Me.btnespecial.Location = New System.Drawing.Point(8, 8)
        Me.btnespecial.Size = New System.Drawing.Size(110, 32)
        Me.lblespecial.Name = "lblespecial"
        Me.lblespecial.Location = New System.Drawing.Point(124, 8)
        Me.lblespecial.Size = New System.Drawing.Size(90, 22)
        Me.lblespecial.Text = "0"
        Me.lblespecial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblespecial1.Name = "lblespecial1"
        Me.lblespecial1.Location = New System.Drawing.Point(8, 46)
        Me.lblespecial1.Size = New System.Drawing.Size(90, 22)
        Me.lblespecial1.Text = "0"
        Me.lblespecial1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblespecial2.Name = "lblespecial2"
        Me.lblespecial2.Location = New System.Drawing.Point(104, 46)
        Me.lblespecial2.Size = New System.Drawing.Size(90, 22)
        Me.lblespecial2.Text = "0"
        Me.lblespecial2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnltrans.Name = "pnltrans"
        Me.pnltrans.Location = New System.Drawing.Point(8, 78)
        Me.pnltrans.Size = New System.Drawing.Size(220, 40)
        Me.btnothers.Name = "btnothers"
        Me.btnothers.Location = New System.Drawing.Point(8, 8)
        Me.btnothers.Size = New System.Drawing.Size(110, 32)
        Me.lblotros.Name = "lblotros"
        Me.lblotros.Location = New System.Drawing.Point(124, 8)
        Me.lblotros.Size = New System.Drawing.Size(90, 22)
        Me.lblotros.Text = "0"
        Me.lblotros.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlinternacional.Name = "pnlinternacional"
        Me.pnlinternacional.Location = New System.Drawing.Point(234, 78)
        Me.pnlinternacional.Size = New System.Drawing.Size(220, 40)
        Me.btninternacional.Name = "btninternacional"
        Me.btninternacional.Location = New System.Drawing.Point(8, 8)
        Me.btninternacional.Size = New System.Drawing.Size(110, 32)
        Me.lblinternacional.Name = "lblinternacional"
        Me.lblinternacional.Location = New System.Drawing.Point(124, 8)
        Me.lblinternacional.Size = New System.Drawing.Size(90, 22)
        Me.lblinternacional.Text = "0"
        Me.lblinternacional.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlpmovil.Name = "pnlpmovil"
        Me.pnlpmovil.Location = New System.Drawing.Point(8, 124)
        Me.pnlpmovil.Size = New System.Drawing.Size(220, 64)
        Me.btnpmovil.Name = "btnpmovil"
        Me.btnpmovil.Location = New System.Drawing.Point(8, 8)
        Me.btnpmovil.Size = New System.Drawing.Size(110, 32)
        Me.lblpmovil.Name = "lblpmovil"
        Me.lblpmovil.Location = New System.Drawing.Point(124, 8)
        Me.lblpmovil.Size = New System.Drawing.Size(90, 22)
        Me.lblpmovil.Text = "0"
        Me.lblpmovil.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpm0.Name = "lblpm0"
        Me.lblpm0.Location = New System.Drawing.Point(8, 46)
        Me.lblpm0.Size = New System.Drawing.Size(60, 22)
        Me.lblpm0.Text = "0"
        Me.lblpm0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpm1.Name = "lblpm1"
        Me.lblpm1.Location = New System.Drawing.Point(74, 46)
        Me.lblpm1.Size = New System.Drawing.Size(60, 22)
        Me.lblpm1.Text = "0"
        Me.lblpm1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpm2.Name = "lblpm2"
        Me.lblpm2.Location = New System.Drawing.Point(140, 46)
        Me.lblpm2.Size = New System.Drawing.Size(60, 22)
        Me.lblpm2.Text = "0"
        Me.lblpm2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnltdebit.Name = "pnltdebit"
        Me.pnltdebit.Location = New System.Drawing.Point(234, 124)
        Me.pnltdebit.Size = New System.Drawing.Size(220, 64)
        Me.btndebit.Name = "btndebit"
        Me.btndebit.Location = New System.Drawing.Point(8, 8)
        Me.btndebit.Size = New System.Drawing.Size(110, 32)
        Me.lbltdebit.Name = "lbltdebit"
        Me.lbltdebit.Location = New System.Drawing.Point(124, 8)
        Me.lbltdebit.Size = New System.Drawing.Size(90, 22)
        Me.lbltdebit.Text = "0"
        Me.lbltdebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltdebit0.Name = "lbltdebit0"
        Me.lbltdebit0.Location = New System.Drawing.Point(8, 46)
        Me.lbltdebit0.Size = New System.Drawing.Size(60, 22)
        Me.lbltdebit0.Text = "0"
        Me.lbltdebit0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltdebit1.Name = "lbltdebit1"
        Me.lbltdebit1.Location = New System.Drawing.Point(74, 46)
        Me.lbltdebit1.Size = New System.Drawing.Size(60, 22)
        Me.lbltdebit1.Text = "0"
        Me.lbltdebit1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltdebit2.Name = "lbltdebit2"
        Me.lbltdebit2.Location = New System.Drawing.Point(140, 46)
        Me.lbltdebit2.Size = New System.Drawing.Size(60, 22)
        Me.lbltdebit2.Text = "0"
        Me.lbltdebit2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnltcredit.Name = "pnltcredit"
        Me.pnltcredit.Location = New System.Drawing.Point(8, 194)
        Me.pnltcredit.Size = New System.Drawing.Size(220, 64)
        Me.btnvisa.Name = "btnvisa"
        Me.btnvisa.Location = New System.Drawing.Point(8, 8)
        Me.btnvisa.Size = New System.Drawing.Size(110, 32)
        Me.lbltcredit.Name = "lbltcredit"
        Me.lbltcredit.Location = New System.Drawing.Point(124, 8)
        Me.lbltcredit.Size = New System.Drawing.Size(90, 22)
        Me.lbltcredit.Text = "0"
        Me.lbltcredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltcredit0.Name = "lbltcredit0"
        Me.lbltcredit0.Location = New System.Drawing.Point(8, 46)
        Me.lbltcredit0.Size = New System.Drawing.Size(60, 22)
        Me.lbltcredit0.Text = "0"
        Me.lbltcredit0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltcredit1.Name = "lbltcredit1"
        Me.lbltcredit1.Location = New System.Drawing.Point(74, 46)
        Me.lbltcredit1.Size = New System.Drawing.Size(60, 22)
        Me.lbltcredit1.Text = "0"
        Me.lbltcredit1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltcredit2.Name = "lbltcredit2"
        Me.lbltcredit2.Location = New System.Drawing.Point(140, 46)
        Me.lbltcredit2.Size = New System.Drawing.Size(60, 22)
        Me.lbltcredit2.Text = "0"
        Me.lbltcredit2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlcheques.Name = "pnlcheques"
        Me.pnlcheques.Location = New System.Drawing.Point(234, 194)
        Me.pnlcheques.Size = New System.Drawing.Size(220, 40)
        Me.btncheque.Name = "btncheque"
        Me.btncheque.Location = New System.Drawing.Point(8, 8)
        Me.btncheque.Size = New System.Drawing.Size(110, 32)
        Me.lblcheque.Name = "lblcheque"
        Me.lblcheque.Location = New System.Drawing.Point(124, 8)
        Me.lblcheque.Size = New System.Drawing.Size(90, 22)
        Me.lblcheque.Text = "0"
        Me.lblcheque.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlsaldoafav.Name = "pnlsaldoafav"
        Me.pnlsaldoafav.Location = New System.Drawing.Point(8, 264)
        Me.pnlsaldoafav.Size = New System.Drawing.Size(220, 64)
        Me.btnsaldo.Name = "btnsaldo"
        Me.btnsaldo.Location = New System.Drawing.Point(8, 8)
        Me.btnsaldo.Size = New System.Drawing.Size(110, 32)
        Me.lbltotalafavor.Name = "lbltotalafavor"
        Me.lbltotalafavor.Location = New System.Drawing.Point(124, 8)
        Me.lbltotalafavor.Size = New System.Drawing.Size(90, 22)
        Me.lbltotalafavor.Text = "0"
        Me.lbltotalafavor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblutilizado.Name = "lblutilizado"
        Me.lblutilizado.Location = New System.Drawing.Point(8, 46)
        Me.lblutilizado.Size = New System.Drawing.Size(90, 22)
        Me.lblutilizado.Text = "0"
        Me.lblutilizado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlretenciones.Name = "pnlretenciones"
        Me.pnlretenciones.Location = New System.Drawing.Point(234, 264)
        Me.pnlretenciones.Size = New System.Drawing.Size(220, 40)
        Me.btnrettax.Name = "btnrettax"
        Me.btnrettax.Location = New System.Drawing.Point(8, 8)
        Me.btnrettax.Size = New System.Drawing.Size(110, 32)
        Me.lblreteniva.Name = "lblreteniva"
        Me.lblreteniva.Location = New System.Drawing.Point(124, 8)
        Me.lblreteniva.Size = New System.Drawing.Size(90, 22)
        Me.lblreteniva.Text = "0"
        Me.lblreteniva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlerrorpagos.Name = "pnlerrorpagos"
        Me.pnlerrorpagos.Location = New System.Drawing.Point(8, 334)
        Me.pnlerrorpagos.Size = New System.Drawing.Size(440, 30)
        Me.pnlerrorpagos.Visible = False
        Me.Label56.Name = "Label56"
        Me.Label56.Location = New System.Drawing.Point(8, 8)
        Me.Label56.Size = New System.Drawing.Size(400, 22)
        Me.Label56.Text = "¡El perfil de cobro no tiene medios de pago!"
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Crédito"
        Me.r5.Name = "r5"
        Me.r5.Location = New System.Drawing.Point(8, 8)
        Me.r5.Size = New System.Drawing.Size(130, 22)
        Me.r5.Text = "Días"
        Me.Nu1.Name = "Nu1"
        Me.Nu1.Location = New System.Drawing.Point(144, 8)
        Me.Nu1.Size = New System.Drawing.Size(80, 22)
        Me.r2.Name = "r2"
        Me.r2.Location = New System.Drawing.Point(230, 8)
        Me.r2.Size = New System.Drawing.Size(130, 22)
        Me.r2.Text = "10 días"
        Me.r3.Name = "r3"
        Me.r3.Location = New System.Drawing.Point(8, 36)
        Me.r3.Size = New System.Drawing.Size(130, 22)
        Me.r3.Text = "15 días"
        Me.r4.Name = "r4"
        Me.r4.Location = New System.Drawing.Point(144, 36)
        Me.r4.Size = New System.Drawing.Size(130, 22)
        Me.r4.Text = "30 días"
        Me.Label19.Name = "Label19"
        Me.Label19.Location = New System.Drawing.Point(280, 36)
        Me.Label19.Size = New System.Drawing.Size(110, 22)
        Me.Label19.Text = "Emisión"
        Me.lblfechae.Name = "lblfechae"
        Me.lblfechae.Location = New System.Drawing.Point(8, 64)
        Me.lblfechae.Size = New System.Drawing.Size(110, 22)
        Me.lblfechae.Text = ""
        Me.Label13.Name = "Label13"
        Me.Label13.Location = New System.Drawing.Point(124, 64)
        Me.Label13.Size = New System.Drawing.Size(110, 22)
        Me.Label13.Text = "Vencimiento"
        Me.lblfechavence.Name = "lblfechavence"
        Me.lblfechavence.Location = New System.Drawing.Point(240, 64)
        Me.lblfechavence.Size = New System.Drawing.Size(110, 22)
        Me.lblfechavence.Text = ""
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Location = New System.Drawing.Point(8, 440)
        Me.Panel3.Size = New System.Drawing.Size(985, 210)
        Me.Panel3.Text = "border"
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Size = New System.Drawing.Size(80, 22)
        Me.Label4.Text = "Total"
        Me.lblfinal.Name = "lblfinal"
        Me.lblfinal.Location = New System.Drawing.Point(94, 8)
        Me.lblfinal.Size = New System.Drawing.Size(150, 22)
        Me.lblfinal.Text = "0"
        Me.lblfinal.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblfinal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(250, 8)
        Me.Label6.Size = New System.Drawing.Size(60, 22)
        Me.Label6.Text = ""
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(316, 8)
        Me.Label1.Size = New System.Drawing.Size(150, 22)
        Me.Label1.Text = ""
        Me.Label40.Name = "Label40"
        Me.Label40.Location = New System.Drawing.Point(472, 8)
        Me.Label40.Size = New System.Drawing.Size(100, 22)
        Me.Label40.Text = "Total Pagado"
        Me.lblpagado.Name = "lblpagado"
        Me.lblpagado.Location = New System.Drawing.Point(578, 8)
        Me.lblpagado.Size = New System.Drawing.Size(150, 22)
        Me.lblpagado.Text = "0"
        Me.lblpagado.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblpagado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label43.Name = "Label43"
        Me.Label43.Location = New System.Drawing.Point(734, 8)
        Me.Label43.Size = New System.Drawing.Size(150, 22)
        Me.Label43.Text = ""
        Me.lbldetcambio.Name = "lbldetcambio"
        Me.lbldetcambio.Location = New System.Drawing.Point(8, 36)
        Me.lbldetcambio.Size = New System.Drawing.Size(120, 22)
        Me.lbldetcambio.Text = ""
        Me.lblcambio.Name = "lblcambio"
        Me.lblcambio.Location = New System.Drawing.Point(134, 36)
        Me.lblcambio.Size = New System.Drawing.Size(150, 22)
        Me.lblcambio.Text = "0"
        Me.lblcambio.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblcambio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label50.Name = "Label50"
        Me.Label50.Location = New System.Drawing.Point(290, 36)
        Me.Label50.Size = New System.Drawing.Size(150, 22)
        Me.Label50.Text = ""
        Me.pict1.Name = "pict1"
        Me.pict1.Location = New System.Drawing.Point(446, 36)
        Me.pict1.Size = New System.Drawing.Size(24, 24)
        Me.pict1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblpgo.Name = "lblpgo"
        Me.lblpgo.Location = New System.Drawing.Point(476, 36)
        Me.lblpgo.Size = New System.Drawing.Size(300, 22)
        Me.lblpgo.Text = ""
        Me.lblpgo.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BtnDescuento.Name = "BtnDescuento"
        Me.BtnDescuento.Location = New System.Drawing.Point(782, 36)
        Me.BtnDescuento.Size = New System.Drawing.Size(110, 28)
        Me.BtnDescuento.Text = "Descuentos"
        Me.pidcto.Name = "pidcto"
        Me.pidcto.Location = New System.Drawing.Point(898, 36)
        Me.pidcto.Size = New System.Drawing.Size(24, 24)
        Me.pidcto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Button3.Name = "Button3"
        Me.Button3.Location = New System.Drawing.Point(8, 70)
        Me.Button3.Size = New System.Drawing.Size(110, 28)
        Me.Button3.Text = "Recargos"
        Me.pirecargo.Name = "pirecargo"
        Me.pirecargo.Location = New System.Drawing.Point(124, 70)
        Me.pirecargo.Size = New System.Drawing.Size(24, 24)
        Me.pirecargo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Location = New System.Drawing.Point(154, 70)
        Me.Panel4.Size = New System.Drawing.Size(440, 34)
        Me.chkcalcularigt.Name = "chkcalcularigt"
        Me.chkcalcularigt.Location = New System.Drawing.Point(8, 8)
        Me.chkcalcularigt.Size = New System.Drawing.Size(140, 22)
        Me.chkcalcularigt.Text = "Calcular IGTF"
        Me.chkcalcularigt.Visible = False
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(154, 8)
        Me.Label7.Size = New System.Drawing.Size(40, 22)
        Me.Label7.Text = "IGTF"
        Me.lblcaligtf.Name = "lblcaligtf"
        Me.lblcaligtf.Location = New System.Drawing.Point(200, 8)
        Me.lblcaligtf.Size = New System.Drawing.Size(100, 22)
        Me.lblcaligtf.Text = "0"
        Me.lblcaligtf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotigtf.Name = "lbltotigtf"
        Me.lbltotigtf.Location = New System.Drawing.Point(306, 8)
        Me.lbltotigtf.Size = New System.Drawing.Size(100, 22)
        Me.lbltotigtf.Text = "0"
        Me.lbltotigtf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.piigtf.Name = "piigtf"
        Me.piigtf.Location = New System.Drawing.Point(412, 8)
        Me.piigtf.Size = New System.Drawing.Size(24, 24)
        Me.piigtf.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(600, 70)
        Me.Button1.Size = New System.Drawing.Size(130, 32)
        Me.Button1.Text = "&Facturar"
        Me.Button2.Name = "Button2"
        Me.Button2.Location = New System.Drawing.Point(736, 70)
        Me.Button2.Size = New System.Drawing.Size(130, 32)
        Me.Button2.Text = "&Regresar"
        Me.Plock.Name = "Plock"
        Me.Plock.Location = New System.Drawing.Point(300, 300)
        Me.Plock.Size = New System.Drawing.Size(400, 80)
        Me.Plock.Text = "border"
        Me.Plock.Visible = False
        Me.lbllinka.Name = "lbllinka"
        Me.lbllinka.Location = New System.Drawing.Point(8, 8)
        Me.lbllinka.Size = New System.Drawing.Size(380, 60)
        Me.lbllinka.Text = ""
        Me.lbllinka.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label20.Name = "Label20"
        Me.Label20.Location = New System.Drawing.Point(0, 656)
        Me.Label20.Size = New System.Drawing.Size(500, 20)
        Me.Label20.Text = ""
        Me.Label54.Name = "Label54"
        Me.Label54.Location = New System.Drawing.Point(500, 656)
        Me.Label54.Size = New System.Drawing.Size(500, 20)
        Me.Label54.Text = ""
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Location = New System.Drawing.Point(8, 676)
        Me.Panel7.Size = New System.Drawing.Size(980, 20)
        Me.Panel7.Visible = False
        Me.lblidcl.Name = "lblidcl"
        Me.lblidcl.Location = New System.Drawing.Point(8, 8)
        Me.lblidcl.Size = New System.Drawing.Size(40, 22)
        Me.lblagente.Name = "lblagente"
        Me.lblagente.Location = New System.Drawing.Point(54, 8)
        Me.lblagente.Size = New System.Drawing.Size(110, 22)
        Me.lblagente.Text = "0"
        Me.lblagente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblsiniva.Name = "lblsiniva"
        Me.lblsiniva.Location = New System.Drawing.Point(170, 8)
        Me.lblsiniva.Size = New System.Drawing.Size(110, 22)
        Me.lblsiniva.Text = "0"
        Me.lblsiniva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblidvende.Name = "lblidvende"
        Me.lblidvende.Location = New System.Drawing.Point(286, 8)
        Me.lblidvende.Size = New System.Drawing.Size(110, 22)
        Me.lblidvende.Text = "0"
        Me.lblidvende.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblextradatos.Name = "lblextradatos"
        Me.lblextradatos.Location = New System.Drawing.Point(402, 8)
        Me.lblextradatos.Size = New System.Drawing.Size(110, 22)
        Me.lblextradatos.Text = ""
        Me.lbladjuntar.Name = "lbladjuntar"
        Me.lbladjuntar.Location = New System.Drawing.Point(518, 8)
        Me.lbladjuntar.Size = New System.Drawing.Size(110, 22)
        Me.lbladjuntar.Text = ""
        Me.lblafavorA.Name = "lblafavorA"
        Me.lblafavorA.Location = New System.Drawing.Point(634, 8)
        Me.lblafavorA.Size = New System.Drawing.Size(110, 22)
        Me.lblafavorA.Text = "0"
        Me.lblafavorA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafavorB.Name = "lblafavorB"
        Me.lblafavorB.Location = New System.Drawing.Point(750, 8)
        Me.lblafavorB.Size = New System.Drawing.Size(110, 22)
        Me.lblafavorB.Text = "0"
        Me.lblafavorB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafavorC.Name = "lblafavorC"
        Me.lblafavorC.Location = New System.Drawing.Point(866, 8)
        Me.lblafavorC.Size = New System.Drawing.Size(110, 22)
        Me.lblafavorC.Text = "0"
        Me.lblafavorC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafav1.Name = "lblafav1"
        Me.lblafav1.Location = New System.Drawing.Point(8, 36)
        Me.lblafav1.Size = New System.Drawing.Size(110, 22)
        Me.lblafav1.Text = "0"
        Me.lblafav1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafav2.Name = "lblafav2"
        Me.lblafav2.Location = New System.Drawing.Point(124, 36)
        Me.lblafav2.Size = New System.Drawing.Size(110, 22)
        Me.lblafav2.Text = "0"
        Me.lblafav2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafav3.Name = "lblafav3"
        Me.lblafav3.Location = New System.Drawing.Point(240, 36)
        Me.lblafav3.Size = New System.Drawing.Size(110, 22)
        Me.lblafav3.Text = "0"
        Me.lblafav3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpayprev.Name = "lblpayprev"
        Me.lblpayprev.Location = New System.Drawing.Point(356, 36)
        Me.lblpayprev.Size = New System.Drawing.Size(110, 22)
        Me.lblpayprev.Text = "0"
        Me.lblpayprev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblmonedaNTE.Name = "lblmonedaNTE"
        Me.lblmonedaNTE.Location = New System.Drawing.Point(472, 36)
        Me.lblmonedaNTE.Size = New System.Drawing.Size(110, 22)
        Me.lblmonedaNTE.Text = ""
        Me.lbldesc1.Name = "lbldesc1"
        Me.lbldesc1.Location = New System.Drawing.Point(588, 36)
        Me.lbldesc1.Size = New System.Drawing.Size(110, 22)
        Me.lbldesc1.Text = "0"
        Me.lbldesc1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblsienlaceVpos.Name = "lblsienlaceVpos"
        Me.lblsienlaceVpos.Location = New System.Drawing.Point(704, 36)
        Me.lblsienlaceVpos.Size = New System.Drawing.Size(110, 22)
        Me.lblsienlaceVpos.Text = "0"
        Me.lblsienlaceVpos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblsub.Name = "lblsub"
        Me.lblsub.Location = New System.Drawing.Point(820, 36)
        Me.lblsub.Size = New System.Drawing.Size(110, 22)
        Me.lblsub.Text = "0"
        Me.lblsub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblrper.Name = "lblrper"
        Me.lblrper.Location = New System.Drawing.Point(8, 64)
        Me.lblrper.Size = New System.Drawing.Size(110, 22)
        Me.lblrper.Text = "0"
        Me.lblrper.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblrecar.Name = "lblrecar"
        Me.lblrecar.Location = New System.Drawing.Point(124, 64)
        Me.lblrecar.Size = New System.Drawing.Size(110, 22)
        Me.lblrecar.Text = "0"
        Me.lblrecar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblprd.Name = "lblprd"
        Me.lblprd.Location = New System.Drawing.Point(240, 64)
        Me.lblprd.Size = New System.Drawing.Size(110, 22)
        Me.lblprd.Text = "0"
        Me.lblprd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpiva.Name = "lblpiva"
        Me.lblpiva.Location = New System.Drawing.Point(356, 64)
        Me.lblpiva.Size = New System.Drawing.Size(110, 22)
        Me.lblpiva.Text = "0"
        Me.lblpiva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbliva.Name = "lbliva"
        Me.lbliva.Location = New System.Drawing.Point(472, 64)
        Me.lbliva.Size = New System.Drawing.Size(110, 22)
        Me.lbliva.Text = "0"
        Me.lbliva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblotro1.Name = "lblotro1"
        Me.lblotro1.Location = New System.Drawing.Point(588, 64)
        Me.lblotro1.Size = New System.Drawing.Size(110, 22)
        Me.lblotro1.Text = "0"
        Me.lblotro1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblotro2.Name = "lblotro2"
        Me.lblotro2.Location = New System.Drawing.Point(704, 64)
        Me.lblotro2.Size = New System.Drawing.Size(110, 22)
        Me.lblotro2.Text = "0"
        Me.lblotro2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldet_tdebit.Name = "lbldet_tdebit"
        Me.lbldet_tdebit.Location = New System.Drawing.Point(820, 64)
        Me.lbldet_tdebit.Size = New System.Drawing.Size(110, 22)
        Me.lbldet_tdebit.Text = ""
        Me.lbldet_tcredit.Name = "lbldet_tcredit"
        Me.lbldet_tcredit.Location = New System.Drawing.Point(8, 92)
        Me.lbldet_tcredit.Size = New System.Drawing.Size(110, 22)
        Me.lbldet_tcredit.Text = ""
        Me.lbldet_especial.Name = "lbldet_especial"
        Me.lbldet_especial.Location = New System.Drawing.Point(124, 92)
        Me.lbldet_especial.Size = New System.Drawing.Size(110, 22)
        Me.lbldet_especial.Text = ""
        Me.lbldet_otrnacional.Name = "lbldet_otrnacional"
        Me.lbldet_otrnacional.Location = New System.Drawing.Point(240, 92)
        Me.lbldet_otrnacional.Size = New System.Drawing.Size(110, 22)
        Me.lbldet_otrnacional.Text = ""
        Me.lbldet_internacional.Name = "lbldet_internacional"
        Me.lbldet_internacional.Location = New System.Drawing.Point(356, 92)
        Me.lbldet_internacional.Size = New System.Drawing.Size(110, 22)
        Me.lbldet_internacional.Text = ""
        Me.lbldet_cheques.Name = "lbldet_cheques"
        Me.lbldet_cheques.Location = New System.Drawing.Point(472, 92)
        Me.lbldet_cheques.Size = New System.Drawing.Size(110, 22)
        Me.lbldet_cheques.Text = ""
        Me.lbldet_pmovil.Name = "lbldet_pmovil"
        Me.lbldet_pmovil.Location = New System.Drawing.Point(588, 92)
        Me.lbldet_pmovil.Size = New System.Drawing.Size(110, 22)
        Me.lbldet_pmovil.Text = ""
        Me.Timer1.Interval = 500
        Me.Controls.Add(Me.MenuStrip1)
        Me.MenuStrip1.Items.Add(Me.ArchivoToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.FacturarToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.FacturadoManualmenteToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.mnuntesi)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.ToolStripSeparator1)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.GuardarPedidoToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.SeleccionarClienteToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.ToolStripMenuItem1)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.IncluirGuiaDeDespachoToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.AlternarPagoExactoPagoMultipleToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.VistaPreviaDeFacturaToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.tladjuntar)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.ToolStripSeparator2)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.RegresarAVentasToolStripMenuItem)
        Me.MenuStrip1.Items.Add(Me.AccesosRapidosAMediosDePagosToolStripMenuItem)
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.DropDownItems.Add(Me.mnumedio1)
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.DropDownItems.Add(Me.ToolStripSeparator4)
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.DropDownItems.Add(Me.mnumedio2)
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.DropDownItems.Add(Me.mnumedio3)
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.DropDownItems.Add(Me.mnumedio4)
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.DropDownItems.Add(Me.mnumedio5)
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.DropDownItems.Add(Me.mnumedio6)
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.DropDownItems.Add(Me.mnumedio7)
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.DropDownItems.Add(Me.mnumedio8)
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.DropDownItems.Add(Me.mnumedio9)
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.DropDownItems.Add(Me.mnumedio10)
        Me.AccesosRapidosAMediosDePagosToolStripMenuItem.DropDownItems.Add(Me.mnumedio11)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.lbltipodevenTa)
        Me.Controls.Add(Me.lblstatus)
        Me.Controls.Add(Me.lblinforma)
        Me.Controls.Add(Me.Panel1)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.txtrifcaja)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.txtnombrecaja)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtdircaja)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.txttelcaja)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.txtemail)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.cmbjuridica)
        Me.Panel1.Controls.Add(Me.cmbidentifica)
        Me.Panel1.Controls.Add(Me.cmbcontribuye)
        Me.Panel1.Controls.Add(Me.btnmoredata)
        Me.Panel1.Controls.Add(Me.Label33)
        Me.Panel1.Controls.Add(Me.cmbvende)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.cmbcontrol)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.cmbagrupada)
        Me.Panel1.Controls.Add(Me.chkguia)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.lbldeuda1)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.lbllimite)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.lblconsigna)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.lblultimafecha)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.lblfechabloq)
        Me.Controls.Add(Me.Panel2)
        Me.Panel2.Controls.Add(Me.Label42)
        Me.Panel2.Controls.Add(Me.txtcipaciente)
        Me.Panel2.Controls.Add(Me.Button6)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.txtpnombre)
        Me.Panel2.Controls.Add(Me.Label27)
        Me.Panel2.Controls.Add(Me.txtphistoria)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.txtinterv)
        Me.Panel2.Controls.Add(Me.Label52)
        Me.Panel2.Controls.Add(Me.txtcarta)
        Me.Panel2.Controls.Add(Me.Label53)
        Me.Panel2.Controls.Add(Me.txtcartaemite)
        Me.Panel2.Controls.Add(Me.txtcartavence)
        Me.Controls.Add(Me.tabformasp)
        Me.tabformasp.TabPages.Add(Me.TabPage3)
        Me.TabPage3.Controls.Add(Me.rbexacto)
        Me.TabPage3.Controls.Add(Me.rbmultiple)
        Me.TabPage3.Controls.Add(Me.LblUltimoPago)
        Me.TabPage3.Controls.Add(Me.FlowLayoutPanel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlcash)
        Me.pnlcash.Controls.Add(Me.btncash)
        Me.pnlcash.Controls.Add(Me.lblcash)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlotrmon)
        Me.pnlotrmon.Controls.Add(Me.btnespecial)
        Me.pnlotrmon.Controls.Add(Me.lblespecial)
        Me.pnlotrmon.Controls.Add(Me.lblespecial1)
        Me.pnlotrmon.Controls.Add(Me.lblespecial2)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnltrans)
        Me.pnltrans.Controls.Add(Me.btnothers)
        Me.pnltrans.Controls.Add(Me.lblotros)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlinternacional)
        Me.pnlinternacional.Controls.Add(Me.btninternacional)
        Me.pnlinternacional.Controls.Add(Me.lblinternacional)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlpmovil)
        Me.pnlpmovil.Controls.Add(Me.btnpmovil)
        Me.pnlpmovil.Controls.Add(Me.lblpmovil)
        Me.pnlpmovil.Controls.Add(Me.lblpm0)
        Me.pnlpmovil.Controls.Add(Me.lblpm1)
        Me.pnlpmovil.Controls.Add(Me.lblpm2)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnltdebit)
        Me.pnltdebit.Controls.Add(Me.btndebit)
        Me.pnltdebit.Controls.Add(Me.lbltdebit)
        Me.pnltdebit.Controls.Add(Me.lbltdebit0)
        Me.pnltdebit.Controls.Add(Me.lbltdebit1)
        Me.pnltdebit.Controls.Add(Me.lbltdebit2)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnltcredit)
        Me.pnltcredit.Controls.Add(Me.btnvisa)
        Me.pnltcredit.Controls.Add(Me.lbltcredit)
        Me.pnltcredit.Controls.Add(Me.lbltcredit0)
        Me.pnltcredit.Controls.Add(Me.lbltcredit1)
        Me.pnltcredit.Controls.Add(Me.lbltcredit2)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlcheques)
        Me.pnlcheques.Controls.Add(Me.btncheque)
        Me.pnlcheques.Controls.Add(Me.lblcheque)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlsaldoafav)
        Me.pnlsaldoafav.Controls.Add(Me.btnsaldo)
        Me.pnlsaldoafav.Controls.Add(Me.lbltotalafavor)
        Me.pnlsaldoafav.Controls.Add(Me.lblutilizado)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlretenciones)
        Me.pnlretenciones.Controls.Add(Me.btnrettax)
        Me.pnlretenciones.Controls.Add(Me.lblreteniva)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlerrorpagos)
        Me.pnlerrorpagos.Controls.Add(Me.Label56)
        Me.tabformasp.TabPages.Add(Me.TabPage4)
        Me.TabPage4.Controls.Add(Me.r5)
        Me.TabPage4.Controls.Add(Me.Nu1)
        Me.TabPage4.Controls.Add(Me.r2)
        Me.TabPage4.Controls.Add(Me.r3)
        Me.TabPage4.Controls.Add(Me.r4)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.lblfechae)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.lblfechavence)
        Me.Controls.Add(Me.Panel3)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.lblfinal)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label40)
        Me.Panel3.Controls.Add(Me.lblpagado)
        Me.Panel3.Controls.Add(Me.Label43)
        Me.Panel3.Controls.Add(Me.lbldetcambio)
        Me.Panel3.Controls.Add(Me.lblcambio)
        Me.Panel3.Controls.Add(Me.Label50)
        Me.Panel3.Controls.Add(Me.pict1)
        Me.Panel3.Controls.Add(Me.lblpgo)
        Me.Panel3.Controls.Add(Me.BtnDescuento)
        Me.Panel3.Controls.Add(Me.pidcto)
        Me.Panel3.Controls.Add(Me.Button3)
        Me.Panel3.Controls.Add(Me.pirecargo)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel4.Controls.Add(Me.chkcalcularigt)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.lblcaligtf)
        Me.Panel4.Controls.Add(Me.lbltotigtf)
        Me.Panel4.Controls.Add(Me.piigtf)
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Plock)
        Me.Plock.Controls.Add(Me.lbllinka)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label54)
        Me.Controls.Add(Me.Panel7)
        Me.Panel7.Controls.Add(Me.lblidcl)
        Me.Panel7.Controls.Add(Me.lblagente)
        Me.Panel7.Controls.Add(Me.lblsiniva)
        Me.Panel7.Controls.Add(Me.lblidvende)
        Me.Panel7.Controls.Add(Me.lblextradatos)
        Me.Panel7.Controls.Add(Me.lbladjuntar)
        Me.Panel7.Controls.Add(Me.lblafavorA)
        Me.Panel7.Controls.Add(Me.lblafavorB)
        Me.Panel7.Controls.Add(Me.lblafavorC)
        Me.Panel7.Controls.Add(Me.lblafav1)
        Me.Panel7.Controls.Add(Me.lblafav2)
        Me.Panel7.Controls.Add(Me.lblafav3)
        Me.Panel7.Controls.Add(Me.lblpayprev)
        Me.Panel7.Controls.Add(Me.lblmonedaNTE)
        Me.Panel7.Controls.Add(Me.lbldesc1)
        Me.Panel7.Controls.Add(Me.lblsienlaceVpos)
        Me.Panel7.Controls.Add(Me.lblsub)
        Me.Panel7.Controls.Add(Me.lblrper)
        Me.Panel7.Controls.Add(Me.lblrecar)
        Me.Panel7.Controls.Add(Me.lblprd)
        Me.Panel7.Controls.Add(Me.lblpiva)
        Me.Panel7.Controls.Add(Me.lbliva)
        Me.Panel7.Controls.Add(Me.lblotro1)
        Me.Panel7.Controls.Add(Me.lblotro2)
        Me.Panel7.Controls.Add(Me.lbldet_tdebit)
        Me.Panel7.Controls.Add(Me.lbldet_tcredit)
        Me.Panel7.Controls.Add(Me.lbldet_especial)
        Me.Panel7.Controls.Add(Me.lbldet_otrnacional)
        Me.Panel7.Controls.Add(Me.lbldet_internacional)
        Me.Panel7.Controls.Add(Me.lbldet_cheques)
        Me.Panel7.Controls.Add(Me.lbldet_pmovil)
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Name = "Pagos"
        Me.Text = "Pagos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub
End Class
