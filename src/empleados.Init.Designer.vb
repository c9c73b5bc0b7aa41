' InitializeComponent of the employees screen: the controls its code uses, laid out plainly.
Partial Class empleados
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tlnuevoemp = New System.Windows.Forms.ToolStripButton()
        Me.tleditemp = New System.Windows.Forms.ToolStripButton()
        Me.tlkillemp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsalvar = New System.Windows.Forms.ToolStripButton()
        Me.tlcancel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlPrepararpagos = New System.Windows.Forms.ToolStripButton()
        Me.tlDeuda = New System.Windows.Forms.ToolStripButton()
        Me.tlabonar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblestado = New System.Windows.Forms.ToolStripLabel()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprimirListaDeEmpeadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarListaDeEmpleadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminarRegistroDeNominaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mc1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabC3 = New System.Windows.Forms.TabControl()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtnombre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtrif = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtdir = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txttel = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtcorreo = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtobserva = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtfecini = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TXTFECHAVACACION = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbsueldo = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtsueldo = New System.Windows.Forms.TextBox()
        Me.label12 = New System.Windows.Forms.Label()
        Me.cmbperiodo = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtquincena = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtdeuda = New System.Windows.Forms.TextBox()
        Me.chkdivide = New System.Windows.Forms.CheckBox()
        Me.chkprv1 = New System.Windows.Forms.CheckBox()
        Me.chkprv2 = New System.Windows.Forms.CheckBox()
        Me.chkprv3 = New System.Windows.Forms.CheckBox()
        Me.chkprv4 = New System.Windows.Forms.CheckBox()
        Me.chkprv5 = New System.Windows.Forms.CheckBox()
        Me.chkprv9 = New System.Windows.Forms.CheckBox()
        Me.txtislr = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtultimopagoS = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtFechaUltpago = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtfechapresta = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtdiasfaltados = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtHorasDescon = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtperiodoAntes = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TXTPERIODITO = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtFechaPeriA = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtacumulamonth = New System.Windows.Forms.TextBox()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.deldate = New System.Windows.Forms.DateTimePicker()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.aldate = New System.Windows.Forms.DateTimePicker()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblperiodo = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblnroRecibo = New System.Windows.Forms.Label()
        Me.Btnpagar1 = New System.Windows.Forms.Button()
        Me.btnnocancel = New System.Windows.Forms.Button()
        Me.btnimprimirrecibo = New System.Windows.Forms.Button()
        Me.pnlrecibo = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblsueldobas = New System.Windows.Forms.Label()
        Me.chkhorasextraf = New System.Windows.Forms.CheckBox()
        Me.nhorasextrasf = New System.Windows.Forms.NumericUpDown()
        Me.lbltothorasestrasf = New System.Windows.Forms.Label()
        Me.chkhorasadic = New System.Windows.Forms.CheckBox()
        Me.nhorasextrasad = New System.Windows.Forms.NumericUpDown()
        Me.lbltothorasadic = New System.Windows.Forms.Label()
        Me.chkhorasadicnoche = New System.Windows.Forms.CheckBox()
        Me.nhorasextrasadnoche = New System.Windows.Forms.NumericUpDown()
        Me.lbltothorasadicnoche = New System.Windows.Forms.Label()
        Me.chkdiasadic = New System.Windows.Forms.CheckBox()
        Me.ndiasadic = New System.Windows.Forms.NumericUpDown()
        Me.lbltotdiasadic = New System.Windows.Forms.Label()
        Me.chkdiasfer = New System.Windows.Forms.CheckBox()
        Me.ndiasferi = New System.Windows.Forms.NumericUpDown()
        Me.lbltotdiasfer = New System.Windows.Forms.Label()
        Me.chkdiasbonoa = New System.Windows.Forms.CheckBox()
        Me.ndiasbonoA = New System.Windows.Forms.NumericUpDown()
        Me.lbltotdiasbonoa = New System.Windows.Forms.Label()
        Me.chkhorasbonoa = New System.Windows.Forms.CheckBox()
        Me.nhorasbonoA = New System.Windows.Forms.NumericUpDown()
        Me.lbltothorasbonoa = New System.Windows.Forms.Label()
        Me.chkdiasbonob = New System.Windows.Forms.CheckBox()
        Me.ndiasbonoB = New System.Windows.Forms.NumericUpDown()
        Me.lbltotdiasbonoB = New System.Windows.Forms.Label()
        Me.chkcomisiones = New System.Windows.Forms.CheckBox()
        Me.txtcomisionesAll = New System.Windows.Forms.TextBox()
        Me.chkbonificaciona = New System.Windows.Forms.CheckBox()
        Me.txtbonificacionA = New System.Windows.Forms.TextBox()
        Me.chkbonificacionb = New System.Windows.Forms.CheckBox()
        Me.txtbonificacionB = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.lbltotalcargosr = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.chkdescdeuda = New System.Windows.Forms.CheckBox()
        Me.txtdescuentadeuda = New System.Windows.Forms.TextBox()
        Me.chkdiasfalta = New System.Windows.Forms.CheckBox()
        Me.ndiasfaltados = New System.Windows.Forms.NumericUpDown()
        Me.lbltotdiasfalta = New System.Windows.Forms.Label()
        Me.chkhorasfalta = New System.Windows.Forms.CheckBox()
        Me.nhorasfaltadas = New System.Windows.Forms.NumericUpDown()
        Me.lbltothorasfalta = New System.Windows.Forms.Label()
        Me.lblvalor1 = New System.Windows.Forms.Label()
        Me.lblnv1 = New System.Windows.Forms.Label()
        Me.lbltotvalor1 = New System.Windows.Forms.Label()
        Me.lblvalor2 = New System.Windows.Forms.Label()
        Me.lblnv2 = New System.Windows.Forms.Label()
        Me.lbltotvalor2 = New System.Windows.Forms.Label()
        Me.lblvalor3 = New System.Windows.Forms.Label()
        Me.lblnv3 = New System.Windows.Forms.Label()
        Me.lbltotvalor3 = New System.Windows.Forms.Label()
        Me.lblvalor4 = New System.Windows.Forms.Label()
        Me.lblnv4 = New System.Windows.Forms.Label()
        Me.lbltotvalor4 = New System.Windows.Forms.Label()
        Me.lblvalor5 = New System.Windows.Forms.Label()
        Me.lblnv5 = New System.Windows.Forms.Label()
        Me.lbltotvalor5 = New System.Windows.Forms.Label()
        Me.chkprv6 = New System.Windows.Forms.CheckBox()
        Me.lblnv6 = New System.Windows.Forms.Label()
        Me.lbltotvalor6 = New System.Windows.Forms.Label()
        Me.chkprv7 = New System.Windows.Forms.CheckBox()
        Me.lblnv7 = New System.Windows.Forms.Label()
        Me.lbltotvalor7 = New System.Windows.Forms.Label()
        Me.chkprv8 = New System.Windows.Forms.CheckBox()
        Me.lblnv8 = New System.Windows.Forms.Label()
        Me.lbltotvalor8 = New System.Windows.Forms.Label()
        Me.lblvalor9 = New System.Windows.Forms.Label()
        Me.lblnv9 = New System.Windows.Forms.Label()
        Me.lbltotvalor9 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lbltotaldeducr = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lblapagar = New System.Windows.Forms.Label()
        Me.lbltcargos = New System.Windows.Forms.Label()
        Me.lbltdeduc = New System.Windows.Forms.Label()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.dbhis = New System.Windows.Forms.DataGridView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tlmodifperfil = New System.Windows.Forms.ToolStripButton()
        Me.cmdsavelo = New System.Windows.Forms.ToolStripButton()
        Me.cmdcancelo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlnew = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tledit = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tlkill = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.lbltotalsueldosre = New System.Windows.Forms.ToolStripLabel()
        Me.SueldoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminarSueldoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gp2 = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.tx1 = New System.Windows.Forms.TextBox()
        Me.txp1 = New System.Windows.Forms.TextBox()
        Me.txa1 = New System.Windows.Forms.TextBox()
        Me.cmcal1 = New System.Windows.Forms.ComboBox()
        Me.tx2 = New System.Windows.Forms.TextBox()
        Me.txp2 = New System.Windows.Forms.TextBox()
        Me.txa2 = New System.Windows.Forms.TextBox()
        Me.cmcal2 = New System.Windows.Forms.ComboBox()
        Me.tx3 = New System.Windows.Forms.TextBox()
        Me.txp3 = New System.Windows.Forms.TextBox()
        Me.txa3 = New System.Windows.Forms.TextBox()
        Me.cmcal3 = New System.Windows.Forms.ComboBox()
        Me.tx4 = New System.Windows.Forms.TextBox()
        Me.txp4 = New System.Windows.Forms.TextBox()
        Me.txa4 = New System.Windows.Forms.TextBox()
        Me.cmcal4 = New System.Windows.Forms.ComboBox()
        Me.tx5 = New System.Windows.Forms.TextBox()
        Me.txp5 = New System.Windows.Forms.TextBox()
        Me.txa5 = New System.Windows.Forms.TextBox()
        Me.cmcal5 = New System.Windows.Forms.ComboBox()
        Me.tx6 = New System.Windows.Forms.TextBox()
        Me.txp6 = New System.Windows.Forms.TextBox()
        Me.txa6 = New System.Windows.Forms.TextBox()
        Me.cmcal6 = New System.Windows.Forms.ComboBox()
        Me.tx7 = New System.Windows.Forms.TextBox()
        Me.txp7 = New System.Windows.Forms.TextBox()
        Me.txa7 = New System.Windows.Forms.TextBox()
        Me.cmcal7 = New System.Windows.Forms.ComboBox()
        Me.tx8 = New System.Windows.Forms.TextBox()
        Me.txp8 = New System.Windows.Forms.TextBox()
        Me.txa8 = New System.Windows.Forms.TextBox()
        Me.cmcal8 = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.numax1 = New System.Windows.Forms.NumericUpDown()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.numax2 = New System.Windows.Forms.NumericUpDown()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.numax3 = New System.Windows.Forms.NumericUpDown()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.numax4 = New System.Windows.Forms.NumericUpDown()
        Me.gpsueldo = New System.Windows.Forms.GroupBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtdetallesueldo = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtsueldobase = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.ndiasxsemana = New System.Windows.Forms.NumericUpDown()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.nhorasxdia = New System.Windows.Forms.NumericUpDown()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txbono1 = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txbono2i = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.lblcostopordia = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.lblcostoporhora = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.lblhorasporsemana = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.lblidsueldos = New System.Windows.Forms.Label()
        Me.btnadd = New System.Windows.Forms.Button()
        Me.tlg1 = New System.Windows.Forms.TableLayoutPanel()
        Me.dbsueldoslist = New System.Windows.Forms.DataGridView()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.date1 = New System.Windows.Forms.DateTimePicker()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.date2 = New System.Windows.Forms.DateTimePicker()
        Me.BTNBUSCAR = New System.Windows.Forms.Button()
        Me.Btnprint = New System.Windows.Forms.Button()
        Me.Btnexportar = New System.Windows.Forms.Button()
        Me.dbnomina = New System.Windows.Forms.DataGridView()
        Me.lbla1 = New System.Windows.Forms.Label()
        Me.lblp1 = New System.Windows.Forms.Label()
        Me.lbla2 = New System.Windows.Forms.Label()
        Me.lblp2 = New System.Windows.Forms.Label()
        Me.lbla3 = New System.Windows.Forms.Label()
        Me.lblp3 = New System.Windows.Forms.Label()
        Me.lbla4 = New System.Windows.Forms.Label()
        Me.lblp4 = New System.Windows.Forms.Label()
        Me.lbla5 = New System.Windows.Forms.Label()
        Me.lblp5 = New System.Windows.Forms.Label()
        Me.lbla6 = New System.Windows.Forms.Label()
        Me.lblp6 = New System.Windows.Forms.Label()
        Me.lbla7 = New System.Windows.Forms.Label()
        Me.lblp7 = New System.Windows.Forms.Label()
        Me.lbla8 = New System.Windows.Forms.Label()
        Me.lblp8 = New System.Windows.Forms.Label()
        Me.lbla9 = New System.Windows.Forms.Label()
        Me.lblp9 = New System.Windows.Forms.Label()
        Me.lbla10 = New System.Windows.Forms.Label()
        Me.lblp10 = New System.Windows.Forms.Label()
        Me.lbla11 = New System.Windows.Forms.Label()
        Me.lblp11 = New System.Windows.Forms.Label()
        Me.lblb1 = New System.Windows.Forms.Label()
        Me.lblpb1 = New System.Windows.Forms.Label()
        Me.lblb2 = New System.Windows.Forms.Label()
        Me.lblpb2 = New System.Windows.Forms.Label()
        Me.lblb3 = New System.Windows.Forms.Label()
        Me.lblpb3 = New System.Windows.Forms.Label()
        Me.lblb4 = New System.Windows.Forms.Label()
        Me.lblpb4 = New System.Windows.Forms.Label()
        Me.lblb5 = New System.Windows.Forms.Label()
        Me.lblpb5 = New System.Windows.Forms.Label()
        Me.lblb6 = New System.Windows.Forms.Label()
        Me.lblpb6 = New System.Windows.Forms.Label()
        Me.lblb7 = New System.Windows.Forms.Label()
        Me.lblpb7 = New System.Windows.Forms.Label()
        Me.lblb8 = New System.Windows.Forms.Label()
        Me.lblpb8 = New System.Windows.Forms.Label()
        Me.lblb9 = New System.Windows.Forms.Label()
        Me.lblpb9 = New System.Windows.Forms.Label()
        Me.lblb10 = New System.Windows.Forms.Label()
        Me.lblpb10 = New System.Windows.Forms.Label()
        Me.lblb11 = New System.Windows.Forms.Label()
        Me.lblpb11 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabIndex = 0
        '
        'Label86
        '
        Me.Label86.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label86.ForeColor = System.Drawing.Color.White
        Me.Label86.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(1000, 24)
        Me.Label86.Text = "Nómina de Empleados"
        Me.Label86.TabIndex = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlnuevoemp, Me.tleditemp, Me.tlkillemp, Me.ToolStripSeparator3, Me.tlsalvar, Me.tlcancel, Me.ToolStripSeparator4, Me.tlPrepararpagos, Me.tlDeuda, Me.tlabonar, Me.ToolStripSeparator5, Me.ToolStripButton4, Me.ToolStripSeparator1, Me.lblestado})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.TabIndex = 2
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.TabIndex = 3
        '
        'tlnuevoemp
        '
        Me.tlnuevoemp.Name = "tlnuevoemp"
        Me.tlnuevoemp.Text = "Nuevo"
        '
        'tleditemp
        '
        Me.tleditemp.Enabled = False
        Me.tleditemp.Name = "tleditemp"
        Me.tleditemp.Text = "Modificar"
        '
        'tlkillemp
        '
        Me.tlkillemp.Enabled = False
        Me.tlkillemp.Name = "tlkillemp"
        Me.tlkillemp.Text = "Eliminar"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'tlsalvar
        '
        Me.tlsalvar.Enabled = False
        Me.tlsalvar.Name = "tlsalvar"
        Me.tlsalvar.Text = "Guardar"
        '
        'tlcancel
        '
        Me.tlcancel.Enabled = False
        Me.tlcancel.Name = "tlcancel"
        Me.tlcancel.Text = "Cancelar"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'tlPrepararpagos
        '
        Me.tlPrepararpagos.Enabled = False
        Me.tlPrepararpagos.Name = "tlPrepararpagos"
        Me.tlPrepararpagos.Text = "Preparar Pago"
        '
        'tlDeuda
        '
        Me.tlDeuda.Enabled = False
        Me.tlDeuda.Name = "tlDeuda"
        Me.tlDeuda.Text = "Préstamo"
        '
        'tlabonar
        '
        Me.tlabonar.Enabled = False
        Me.tlabonar.Name = "tlabonar"
        Me.tlabonar.Text = "Abonar Deuda"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "Ayuda"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'lblestado
        '
        Me.lblestado.Name = "lblestado"
        Me.lblestado.Text = ""
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImprimirListaDeEmpeadosToolStripMenuItem, Me.ExportarListaDeEmpleadosToolStripMenuItem, Me.ToolStripSeparator8, Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        '
        'ImprimirListaDeEmpeadosToolStripMenuItem
        '
        Me.ImprimirListaDeEmpeadosToolStripMenuItem.Name = "ImprimirListaDeEmpeadosToolStripMenuItem"
        Me.ImprimirListaDeEmpeadosToolStripMenuItem.Text = "Imprimir lista de empleados"
        '
        'ExportarListaDeEmpleadosToolStripMenuItem
        '
        Me.ExportarListaDeEmpleadosToolStripMenuItem.Name = "ExportarListaDeEmpleadosToolStripMenuItem"
        Me.ExportarListaDeEmpleadosToolStripMenuItem.Text = "Exportar lista de empleados"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'EliminarRegistroDeNominaToolStripMenuItem
        '
        Me.EliminarRegistroDeNominaToolStripMenuItem.Name = "EliminarRegistroDeNominaToolStripMenuItem"
        Me.EliminarRegistroDeNominaToolStripMenuItem.Text = "Eliminar registro de nómina"
        '
        'mc1
        '
        Me.mc1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminarRegistroDeNominaToolStripMenuItem})
        Me.mc1.Name = "mc1"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.db1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(992, 590)
        Me.TabPage1.Text = "Empleados"
        Me.TabPage1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Buscar por nombre"
        Me.Label1.TabIndex = 0
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(130, 8)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(300, 20)
        Me.TextBox1.TabIndex = 1
        '
        'db1
        '
        Me.db1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.db1.AllowUserToAddRows = False
        Me.db1.AllowUserToDeleteRows = False
        Me.db1.ReadOnly = True
        Me.db1.MultiSelect = False
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.db1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.db1.Location = New System.Drawing.Point(8, 36)
        Me.db1.Name = "db1"
        Me.db1.Size = New System.Drawing.Size(975, 545)
        Me.db1.TabIndex = 2
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabC3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(992, 590)
        Me.TabPage2.Text = "Datos del Empleado"
        Me.TabPage2.TabIndex = 1
        '
        'TabC3
        '
        Me.TabC3.Controls.Add(Me.TabPage10)
        Me.TabC3.Controls.Add(Me.TabPage11)
        Me.TabC3.Controls.Add(Me.TabPage12)
        Me.TabC3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabC3.Name = "TabC3"
        Me.TabC3.TabIndex = 0
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.Label3)
        Me.TabPage10.Controls.Add(Me.txtnombre)
        Me.TabPage10.Controls.Add(Me.Label2)
        Me.TabPage10.Controls.Add(Me.txtrif)
        Me.TabPage10.Controls.Add(Me.Label4)
        Me.TabPage10.Controls.Add(Me.txtdir)
        Me.TabPage10.Controls.Add(Me.Label5)
        Me.TabPage10.Controls.Add(Me.txttel)
        Me.TabPage10.Controls.Add(Me.Label6)
        Me.TabPage10.Controls.Add(Me.txtcorreo)
        Me.TabPage10.Controls.Add(Me.Label7)
        Me.TabPage10.Controls.Add(Me.txtobserva)
        Me.TabPage10.Controls.Add(Me.Label8)
        Me.TabPage10.Controls.Add(Me.txtfecini)
        Me.TabPage10.Controls.Add(Me.Label9)
        Me.TabPage10.Controls.Add(Me.TXTFECHAVACACION)
        Me.TabPage10.Controls.Add(Me.Label10)
        Me.TabPage10.Controls.Add(Me.cmbsueldo)
        Me.TabPage10.Controls.Add(Me.Label11)
        Me.TabPage10.Controls.Add(Me.txtsueldo)
        Me.TabPage10.Controls.Add(Me.label12)
        Me.TabPage10.Controls.Add(Me.cmbperiodo)
        Me.TabPage10.Controls.Add(Me.Label13)
        Me.TabPage10.Controls.Add(Me.txtquincena)
        Me.TabPage10.Controls.Add(Me.Label16)
        Me.TabPage10.Controls.Add(Me.txtdeuda)
        Me.TabPage10.Controls.Add(Me.chkdivide)
        Me.TabPage10.Controls.Add(Me.chkprv1)
        Me.TabPage10.Controls.Add(Me.chkprv2)
        Me.TabPage10.Controls.Add(Me.chkprv3)
        Me.TabPage10.Controls.Add(Me.chkprv4)
        Me.TabPage10.Controls.Add(Me.chkprv5)
        Me.TabPage10.Controls.Add(Me.chkprv9)
        Me.TabPage10.Controls.Add(Me.txtislr)
        Me.TabPage10.Controls.Add(Me.Label15)
        Me.TabPage10.Controls.Add(Me.txtultimopagoS)
        Me.TabPage10.Controls.Add(Me.Label14)
        Me.TabPage10.Controls.Add(Me.txtFechaUltpago)
        Me.TabPage10.Controls.Add(Me.Label17)
        Me.TabPage10.Controls.Add(Me.txtfechapresta)
        Me.TabPage10.Controls.Add(Me.Label18)
        Me.TabPage10.Controls.Add(Me.txtdiasfaltados)
        Me.TabPage10.Controls.Add(Me.Label19)
        Me.TabPage10.Controls.Add(Me.txtHorasDescon)
        Me.TabPage10.Controls.Add(Me.Label20)
        Me.TabPage10.Controls.Add(Me.txtperiodoAntes)
        Me.TabPage10.Controls.Add(Me.Label21)
        Me.TabPage10.Controls.Add(Me.TXTPERIODITO)
        Me.TabPage10.Controls.Add(Me.Label22)
        Me.TabPage10.Controls.Add(Me.txtFechaPeriA)
        Me.TabPage10.Controls.Add(Me.Label52)
        Me.TabPage10.Controls.Add(Me.txtacumulamonth)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(984, 564)
        Me.TabPage10.Text = "Datos"
        Me.TabPage10.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 15)
        Me.Label3.Text = "Nombre"
        Me.Label3.TabIndex = 0
        '
        'txtnombre
        '
        Me.txtnombre.ReadOnly = True
        Me.txtnombre.Location = New System.Drawing.Point(150, 12)
        Me.txtnombre.Name = "txtnombre"
        Me.txtnombre.Size = New System.Drawing.Size(300, 20)
        Me.txtnombre.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 15)
        Me.Label2.Text = ""
        Me.Label2.TabIndex = 2
        '
        'txtrif
        '
        Me.txtrif.ReadOnly = True
        Me.txtrif.Location = New System.Drawing.Point(150, 39)
        Me.txtrif.Name = "txtrif"
        Me.txtrif.Size = New System.Drawing.Size(150, 20)
        Me.txtrif.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(130, 15)
        Me.Label4.Text = "Dirección"
        Me.Label4.TabIndex = 4
        '
        'txtdir
        '
        Me.txtdir.ReadOnly = True
        Me.txtdir.Location = New System.Drawing.Point(150, 66)
        Me.txtdir.Name = "txtdir"
        Me.txtdir.Size = New System.Drawing.Size(300, 20)
        Me.txtdir.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 15)
        Me.Label5.Text = "Teléfono"
        Me.Label5.TabIndex = 6
        '
        'txttel
        '
        Me.txttel.ReadOnly = True
        Me.txttel.Location = New System.Drawing.Point(150, 93)
        Me.txttel.Name = "txttel"
        Me.txttel.Size = New System.Drawing.Size(150, 20)
        Me.txttel.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 123)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 15)
        Me.Label6.Text = "Correo"
        Me.Label6.TabIndex = 8
        '
        'txtcorreo
        '
        Me.txtcorreo.ReadOnly = True
        Me.txtcorreo.Location = New System.Drawing.Point(150, 120)
        Me.txtcorreo.Name = "txtcorreo"
        Me.txtcorreo.Size = New System.Drawing.Size(250, 20)
        Me.txtcorreo.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 15)
        Me.Label7.Text = "Observaciones"
        Me.Label7.TabIndex = 10
        '
        'txtobserva
        '
        Me.txtobserva.ReadOnly = True
        Me.txtobserva.Location = New System.Drawing.Point(150, 147)
        Me.txtobserva.Name = "txtobserva"
        Me.txtobserva.Size = New System.Drawing.Size(300, 20)
        Me.txtobserva.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 177)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(130, 15)
        Me.Label8.Text = "Fecha de ingreso"
        Me.Label8.TabIndex = 12
        '
        'txtfecini
        '
        Me.txtfecini.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txtfecini.Enabled = False
        Me.txtfecini.Location = New System.Drawing.Point(150, 174)
        Me.txtfecini.Name = "txtfecini"
        Me.txtfecini.Size = New System.Drawing.Size(120, 20)
        Me.txtfecini.TabIndex = 13
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 204)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(130, 15)
        Me.Label9.Text = "Vacaciones"
        Me.Label9.TabIndex = 14
        '
        'TXTFECHAVACACION
        '
        Me.TXTFECHAVACACION.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.TXTFECHAVACACION.Enabled = False
        Me.TXTFECHAVACACION.Location = New System.Drawing.Point(150, 201)
        Me.TXTFECHAVACACION.Name = "TXTFECHAVACACION"
        Me.TXTFECHAVACACION.Size = New System.Drawing.Size(120, 20)
        Me.TXTFECHAVACACION.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 231)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(130, 15)
        Me.Label10.Text = "Sueldo"
        Me.Label10.TabIndex = 16
        '
        'cmbsueldo
        '
        Me.cmbsueldo.Enabled = False
        Me.cmbsueldo.Location = New System.Drawing.Point(150, 228)
        Me.cmbsueldo.Name = "cmbsueldo"
        Me.cmbsueldo.Size = New System.Drawing.Size(250, 20)
        Me.cmbsueldo.TabIndex = 17
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(10, 258)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(130, 15)
        Me.Label11.Text = "Sueldo mensual"
        Me.Label11.TabIndex = 18
        '
        'txtsueldo
        '
        Me.txtsueldo.ReadOnly = True
        Me.txtsueldo.Location = New System.Drawing.Point(150, 255)
        Me.txtsueldo.Name = "txtsueldo"
        Me.txtsueldo.Size = New System.Drawing.Size(120, 20)
        Me.txtsueldo.TabIndex = 19
        '
        'label12
        '
        Me.label12.Location = New System.Drawing.Point(10, 285)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(130, 15)
        Me.label12.Text = "Periodo de pago"
        Me.label12.TabIndex = 20
        '
        'cmbperiodo
        '
        Me.cmbperiodo.Enabled = False
        Me.cmbperiodo.Location = New System.Drawing.Point(150, 282)
        Me.cmbperiodo.Name = "cmbperiodo"
        Me.cmbperiodo.Size = New System.Drawing.Size(120, 20)
        Me.cmbperiodo.TabIndex = 21
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(10, 312)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(130, 15)
        Me.Label13.Text = "Pago del periodo"
        Me.Label13.TabIndex = 22
        '
        'txtquincena
        '
        Me.txtquincena.ReadOnly = True
        Me.txtquincena.Location = New System.Drawing.Point(150, 309)
        Me.txtquincena.Name = "txtquincena"
        Me.txtquincena.Size = New System.Drawing.Size(120, 20)
        Me.txtquincena.TabIndex = 23
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(10, 339)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(130, 15)
        Me.Label16.Text = ""
        Me.Label16.TabIndex = 24
        '
        'txtdeuda
        '
        Me.txtdeuda.ReadOnly = True
        Me.txtdeuda.Location = New System.Drawing.Point(150, 336)
        Me.txtdeuda.Name = "txtdeuda"
        Me.txtdeuda.Size = New System.Drawing.Size(120, 20)
        Me.txtdeuda.TabIndex = 25
        '
        'chkdivide
        '
        Me.chkdivide.Enabled = False
        Me.chkdivide.Location = New System.Drawing.Point(480, 12)
        Me.chkdivide.Name = "chkdivide"
        Me.chkdivide.Size = New System.Drawing.Size(300, 20)
        Me.chkdivide.Text = "Dividir las deducciones en cada periodo"
        Me.chkdivide.TabIndex = 26
        '
        'chkprv1
        '
        Me.chkprv1.Enabled = False
        Me.chkprv1.Location = New System.Drawing.Point(480, 36)
        Me.chkprv1.Name = "chkprv1"
        Me.chkprv1.Size = New System.Drawing.Size(300, 20)
        Me.chkprv1.Text = "Deducción 1"
        Me.chkprv1.TabIndex = 27
        '
        'chkprv2
        '
        Me.chkprv2.Enabled = False
        Me.chkprv2.Location = New System.Drawing.Point(480, 60)
        Me.chkprv2.Name = "chkprv2"
        Me.chkprv2.Size = New System.Drawing.Size(300, 20)
        Me.chkprv2.Text = "Deducción 2"
        Me.chkprv2.TabIndex = 28
        '
        'chkprv3
        '
        Me.chkprv3.Enabled = False
        Me.chkprv3.Location = New System.Drawing.Point(480, 84)
        Me.chkprv3.Name = "chkprv3"
        Me.chkprv3.Size = New System.Drawing.Size(300, 20)
        Me.chkprv3.Text = "Deducción 3"
        Me.chkprv3.TabIndex = 29
        '
        'chkprv4
        '
        Me.chkprv4.Enabled = False
        Me.chkprv4.Location = New System.Drawing.Point(480, 108)
        Me.chkprv4.Name = "chkprv4"
        Me.chkprv4.Size = New System.Drawing.Size(300, 20)
        Me.chkprv4.Text = "Deducción 4"
        Me.chkprv4.TabIndex = 30
        '
        'chkprv5
        '
        Me.chkprv5.Enabled = False
        Me.chkprv5.Location = New System.Drawing.Point(480, 132)
        Me.chkprv5.Name = "chkprv5"
        Me.chkprv5.Size = New System.Drawing.Size(300, 20)
        Me.chkprv5.Text = "Deducción 5"
        Me.chkprv5.TabIndex = 31
        '
        'chkprv9
        '
        Me.chkprv9.Enabled = False
        Me.chkprv9.Location = New System.Drawing.Point(480, 156)
        Me.chkprv9.Name = "chkprv9"
        Me.chkprv9.Size = New System.Drawing.Size(200, 20)
        Me.chkprv9.Text = "Retención ISLR %"
        Me.chkprv9.TabIndex = 32
        '
        'txtislr
        '
        Me.txtislr.Enabled = False
        Me.txtislr.Text = "0"
        Me.txtislr.Location = New System.Drawing.Point(690, 156)
        Me.txtislr.Name = "txtislr"
        Me.txtislr.Size = New System.Drawing.Size(60, 20)
        Me.txtislr.TabIndex = 33
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(480, 191)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(160, 15)
        Me.Label15.Text = ""
        Me.Label15.TabIndex = 34
        '
        'txtultimopagoS
        '
        Me.txtultimopagoS.ReadOnly = True
        Me.txtultimopagoS.Location = New System.Drawing.Point(650, 188)
        Me.txtultimopagoS.Name = "txtultimopagoS"
        Me.txtultimopagoS.Size = New System.Drawing.Size(120, 20)
        Me.txtultimopagoS.TabIndex = 35
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(480, 218)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(160, 15)
        Me.Label14.Text = "Fecha último pago"
        Me.Label14.TabIndex = 36
        '
        'txtFechaUltpago
        '
        Me.txtFechaUltpago.ReadOnly = True
        Me.txtFechaUltpago.Location = New System.Drawing.Point(650, 215)
        Me.txtFechaUltpago.Name = "txtFechaUltpago"
        Me.txtFechaUltpago.Size = New System.Drawing.Size(120, 20)
        Me.txtFechaUltpago.TabIndex = 37
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(480, 245)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(160, 15)
        Me.Label17.Text = "Fecha de préstamo"
        Me.Label17.TabIndex = 38
        '
        'txtfechapresta
        '
        Me.txtfechapresta.ReadOnly = True
        Me.txtfechapresta.Location = New System.Drawing.Point(650, 242)
        Me.txtfechapresta.Name = "txtfechapresta"
        Me.txtfechapresta.Size = New System.Drawing.Size(120, 20)
        Me.txtfechapresta.TabIndex = 39
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(480, 272)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(160, 15)
        Me.Label18.Text = "Días faltados"
        Me.Label18.TabIndex = 40
        '
        'txtdiasfaltados
        '
        Me.txtdiasfaltados.ReadOnly = True
        Me.txtdiasfaltados.Location = New System.Drawing.Point(650, 269)
        Me.txtdiasfaltados.Name = "txtdiasfaltados"
        Me.txtdiasfaltados.Size = New System.Drawing.Size(120, 20)
        Me.txtdiasfaltados.TabIndex = 41
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(480, 299)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(160, 15)
        Me.Label19.Text = "Horas descontadas"
        Me.Label19.TabIndex = 42
        '
        'txtHorasDescon
        '
        Me.txtHorasDescon.ReadOnly = True
        Me.txtHorasDescon.Location = New System.Drawing.Point(650, 296)
        Me.txtHorasDescon.Name = "txtHorasDescon"
        Me.txtHorasDescon.Size = New System.Drawing.Size(120, 20)
        Me.txtHorasDescon.TabIndex = 43
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(480, 326)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(160, 15)
        Me.Label20.Text = "Periodo anterior"
        Me.Label20.TabIndex = 44
        '
        'txtperiodoAntes
        '
        Me.txtperiodoAntes.ReadOnly = True
        Me.txtperiodoAntes.Location = New System.Drawing.Point(650, 323)
        Me.txtperiodoAntes.Name = "txtperiodoAntes"
        Me.txtperiodoAntes.Size = New System.Drawing.Size(250, 20)
        Me.txtperiodoAntes.TabIndex = 45
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(480, 353)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(160, 15)
        Me.Label21.Text = "Periodo número"
        Me.Label21.TabIndex = 46
        '
        'TXTPERIODITO
        '
        Me.TXTPERIODITO.ReadOnly = True
        Me.TXTPERIODITO.Location = New System.Drawing.Point(650, 350)
        Me.TXTPERIODITO.Name = "TXTPERIODITO"
        Me.TXTPERIODITO.Size = New System.Drawing.Size(60, 20)
        Me.TXTPERIODITO.TabIndex = 47
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(480, 380)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(160, 15)
        Me.Label22.Text = "Fin del periodo anterior"
        Me.Label22.TabIndex = 48
        '
        'txtFechaPeriA
        '
        Me.txtFechaPeriA.ReadOnly = True
        Me.txtFechaPeriA.Location = New System.Drawing.Point(650, 377)
        Me.txtFechaPeriA.Name = "txtFechaPeriA"
        Me.txtFechaPeriA.Size = New System.Drawing.Size(120, 20)
        Me.txtFechaPeriA.TabIndex = 49
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(480, 407)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(160, 15)
        Me.Label52.Text = ""
        Me.Label52.TabIndex = 50
        '
        'txtacumulamonth
        '
        Me.txtacumulamonth.ReadOnly = True
        Me.txtacumulamonth.Location = New System.Drawing.Point(650, 404)
        Me.txtacumulamonth.Name = "txtacumulamonth"
        Me.txtacumulamonth.Size = New System.Drawing.Size(120, 20)
        Me.txtacumulamonth.TabIndex = 51
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.Label23)
        Me.TabPage11.Controls.Add(Me.deldate)
        Me.TabPage11.Controls.Add(Me.Label24)
        Me.TabPage11.Controls.Add(Me.aldate)
        Me.TabPage11.Controls.Add(Me.Label25)
        Me.TabPage11.Controls.Add(Me.lblperiodo)
        Me.TabPage11.Controls.Add(Me.Label26)
        Me.TabPage11.Controls.Add(Me.lblnroRecibo)
        Me.TabPage11.Controls.Add(Me.Btnpagar1)
        Me.TabPage11.Controls.Add(Me.btnnocancel)
        Me.TabPage11.Controls.Add(Me.btnimprimirrecibo)
        Me.TabPage11.Controls.Add(Me.pnlrecibo)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(984, 564)
        Me.TabPage11.Text = "Recibo de Pago"
        Me.TabPage11.TabIndex = 1
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 13)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Desde"
        Me.Label23.TabIndex = 0
        '
        'deldate
        '
        Me.deldate.Enabled = False
        Me.deldate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.deldate.Location = New System.Drawing.Point(55, 10)
        Me.deldate.Name = "deldate"
        Me.deldate.Size = New System.Drawing.Size(110, 20)
        Me.deldate.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(175, 13)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Hasta"
        Me.Label24.TabIndex = 2
        '
        'aldate
        '
        Me.aldate.Enabled = False
        Me.aldate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.aldate.Location = New System.Drawing.Point(220, 10)
        Me.aldate.Name = "aldate"
        Me.aldate.Size = New System.Drawing.Size(110, 20)
        Me.aldate.TabIndex = 3
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(340, 13)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Periodo"
        Me.Label25.TabIndex = 4
        '
        'lblperiodo
        '
        Me.lblperiodo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblperiodo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblperiodo.Text = "0"
        Me.lblperiodo.Location = New System.Drawing.Point(395, 10)
        Me.lblperiodo.Name = "lblperiodo"
        Me.lblperiodo.Size = New System.Drawing.Size(40, 20)
        Me.lblperiodo.TabIndex = 5
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(445, 13)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Recibo #"
        Me.Label26.TabIndex = 6
        '
        'lblnroRecibo
        '
        Me.lblnroRecibo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblnroRecibo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblnroRecibo.Text = ""
        Me.lblnroRecibo.Location = New System.Drawing.Point(505, 10)
        Me.lblnroRecibo.Name = "lblnroRecibo"
        Me.lblnroRecibo.Size = New System.Drawing.Size(60, 20)
        Me.lblnroRecibo.TabIndex = 7
        '
        'Btnpagar1
        '
        Me.Btnpagar1.Enabled = False
        Me.Btnpagar1.Location = New System.Drawing.Point(580, 8)
        Me.Btnpagar1.Name = "Btnpagar1"
        Me.Btnpagar1.Size = New System.Drawing.Size(110, 25)
        Me.Btnpagar1.Text = "Procesar Pago"
        Me.Btnpagar1.TabIndex = 8
        '
        'btnnocancel
        '
        Me.btnnocancel.Enabled = False
        Me.btnnocancel.Location = New System.Drawing.Point(695, 8)
        Me.btnnocancel.Name = "btnnocancel"
        Me.btnnocancel.Size = New System.Drawing.Size(90, 25)
        Me.btnnocancel.Text = "Cancelar"
        Me.btnnocancel.TabIndex = 9
        '
        'btnimprimirrecibo
        '
        Me.btnimprimirrecibo.Enabled = False
        Me.btnimprimirrecibo.Location = New System.Drawing.Point(790, 8)
        Me.btnimprimirrecibo.Name = "btnimprimirrecibo"
        Me.btnimprimirrecibo.Size = New System.Drawing.Size(120, 25)
        Me.btnimprimirrecibo.Text = "Imprimir Recibo"
        Me.btnimprimirrecibo.TabIndex = 10
        '
        'pnlrecibo
        '
        Me.pnlrecibo.Controls.Add(Me.Label27)
        Me.pnlrecibo.Controls.Add(Me.Label37)
        Me.pnlrecibo.Controls.Add(Me.lblsueldobas)
        Me.pnlrecibo.Controls.Add(Me.chkhorasextraf)
        Me.pnlrecibo.Controls.Add(Me.nhorasextrasf)
        Me.pnlrecibo.Controls.Add(Me.lbltothorasestrasf)
        Me.pnlrecibo.Controls.Add(Me.chkhorasadic)
        Me.pnlrecibo.Controls.Add(Me.nhorasextrasad)
        Me.pnlrecibo.Controls.Add(Me.lbltothorasadic)
        Me.pnlrecibo.Controls.Add(Me.chkhorasadicnoche)
        Me.pnlrecibo.Controls.Add(Me.nhorasextrasadnoche)
        Me.pnlrecibo.Controls.Add(Me.lbltothorasadicnoche)
        Me.pnlrecibo.Controls.Add(Me.chkdiasadic)
        Me.pnlrecibo.Controls.Add(Me.ndiasadic)
        Me.pnlrecibo.Controls.Add(Me.lbltotdiasadic)
        Me.pnlrecibo.Controls.Add(Me.chkdiasfer)
        Me.pnlrecibo.Controls.Add(Me.ndiasferi)
        Me.pnlrecibo.Controls.Add(Me.lbltotdiasfer)
        Me.pnlrecibo.Controls.Add(Me.chkdiasbonoa)
        Me.pnlrecibo.Controls.Add(Me.ndiasbonoA)
        Me.pnlrecibo.Controls.Add(Me.lbltotdiasbonoa)
        Me.pnlrecibo.Controls.Add(Me.chkhorasbonoa)
        Me.pnlrecibo.Controls.Add(Me.nhorasbonoA)
        Me.pnlrecibo.Controls.Add(Me.lbltothorasbonoa)
        Me.pnlrecibo.Controls.Add(Me.chkdiasbonob)
        Me.pnlrecibo.Controls.Add(Me.ndiasbonoB)
        Me.pnlrecibo.Controls.Add(Me.lbltotdiasbonoB)
        Me.pnlrecibo.Controls.Add(Me.chkcomisiones)
        Me.pnlrecibo.Controls.Add(Me.txtcomisionesAll)
        Me.pnlrecibo.Controls.Add(Me.chkbonificaciona)
        Me.pnlrecibo.Controls.Add(Me.txtbonificacionA)
        Me.pnlrecibo.Controls.Add(Me.chkbonificacionb)
        Me.pnlrecibo.Controls.Add(Me.txtbonificacionB)
        Me.pnlrecibo.Controls.Add(Me.Label38)
        Me.pnlrecibo.Controls.Add(Me.lbltotalcargosr)
        Me.pnlrecibo.Controls.Add(Me.Label28)
        Me.pnlrecibo.Controls.Add(Me.chkdescdeuda)
        Me.pnlrecibo.Controls.Add(Me.txtdescuentadeuda)
        Me.pnlrecibo.Controls.Add(Me.chkdiasfalta)
        Me.pnlrecibo.Controls.Add(Me.ndiasfaltados)
        Me.pnlrecibo.Controls.Add(Me.lbltotdiasfalta)
        Me.pnlrecibo.Controls.Add(Me.chkhorasfalta)
        Me.pnlrecibo.Controls.Add(Me.nhorasfaltadas)
        Me.pnlrecibo.Controls.Add(Me.lbltothorasfalta)
        Me.pnlrecibo.Controls.Add(Me.lblvalor1)
        Me.pnlrecibo.Controls.Add(Me.lblnv1)
        Me.pnlrecibo.Controls.Add(Me.lbltotvalor1)
        Me.pnlrecibo.Controls.Add(Me.lblvalor2)
        Me.pnlrecibo.Controls.Add(Me.lblnv2)
        Me.pnlrecibo.Controls.Add(Me.lbltotvalor2)
        Me.pnlrecibo.Controls.Add(Me.lblvalor3)
        Me.pnlrecibo.Controls.Add(Me.lblnv3)
        Me.pnlrecibo.Controls.Add(Me.lbltotvalor3)
        Me.pnlrecibo.Controls.Add(Me.lblvalor4)
        Me.pnlrecibo.Controls.Add(Me.lblnv4)
        Me.pnlrecibo.Controls.Add(Me.lbltotvalor4)
        Me.pnlrecibo.Controls.Add(Me.lblvalor5)
        Me.pnlrecibo.Controls.Add(Me.lblnv5)
        Me.pnlrecibo.Controls.Add(Me.lbltotvalor5)
        Me.pnlrecibo.Controls.Add(Me.chkprv6)
        Me.pnlrecibo.Controls.Add(Me.lblnv6)
        Me.pnlrecibo.Controls.Add(Me.lbltotvalor6)
        Me.pnlrecibo.Controls.Add(Me.chkprv7)
        Me.pnlrecibo.Controls.Add(Me.lblnv7)
        Me.pnlrecibo.Controls.Add(Me.lbltotvalor7)
        Me.pnlrecibo.Controls.Add(Me.chkprv8)
        Me.pnlrecibo.Controls.Add(Me.lblnv8)
        Me.pnlrecibo.Controls.Add(Me.lbltotvalor8)
        Me.pnlrecibo.Controls.Add(Me.lblvalor9)
        Me.pnlrecibo.Controls.Add(Me.lblnv9)
        Me.pnlrecibo.Controls.Add(Me.lbltotvalor9)
        Me.pnlrecibo.Controls.Add(Me.Label36)
        Me.pnlrecibo.Controls.Add(Me.lbltotaldeducr)
        Me.pnlrecibo.Controls.Add(Me.Label35)
        Me.pnlrecibo.Controls.Add(Me.lblapagar)
        Me.pnlrecibo.Controls.Add(Me.lbltcargos)
        Me.pnlrecibo.Controls.Add(Me.lbltdeduc)
        Me.pnlrecibo.Enabled = False
        Me.pnlrecibo.Location = New System.Drawing.Point(0, 40)
        Me.pnlrecibo.Name = "pnlrecibo"
        Me.pnlrecibo.Size = New System.Drawing.Size(980, 520)
        Me.pnlrecibo.TabIndex = 11
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 5)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Asignaciones"
        Me.Label27.TabIndex = 0
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(8, 27)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(200, 15)
        Me.Label37.Text = ""
        Me.Label37.TabIndex = 1
        '
        'lblsueldobas
        '
        Me.lblsueldobas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblsueldobas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblsueldobas.Text = "0"
        Me.lblsueldobas.Location = New System.Drawing.Point(290, 24)
        Me.lblsueldobas.Name = "lblsueldobas"
        Me.lblsueldobas.Size = New System.Drawing.Size(110, 20)
        Me.lblsueldobas.TabIndex = 2
        '
        'chkhorasextraf
        '
        Me.chkhorasextraf.Location = New System.Drawing.Point(8, 50)
        Me.chkhorasextraf.Name = "chkhorasextraf"
        Me.chkhorasextraf.Size = New System.Drawing.Size(205, 20)
        Me.chkhorasextraf.Text = "Horas extras"
        Me.chkhorasextraf.TabIndex = 3
        '
        'nhorasextrasf
        '
        Me.nhorasextrasf.Enabled = True
        Me.nhorasextrasf.Maximum = 1000
        Me.nhorasextrasf.Location = New System.Drawing.Point(220, 50)
        Me.nhorasextrasf.Name = "nhorasextrasf"
        Me.nhorasextrasf.Size = New System.Drawing.Size(60, 20)
        Me.nhorasextrasf.TabIndex = 4
        '
        'lbltothorasestrasf
        '
        Me.lbltothorasestrasf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltothorasestrasf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltothorasestrasf.Text = "0"
        Me.lbltothorasestrasf.Location = New System.Drawing.Point(290, 50)
        Me.lbltothorasestrasf.Name = "lbltothorasestrasf"
        Me.lbltothorasestrasf.Size = New System.Drawing.Size(110, 20)
        Me.lbltothorasestrasf.TabIndex = 5
        '
        'chkhorasadic
        '
        Me.chkhorasadic.Location = New System.Drawing.Point(8, 76)
        Me.chkhorasadic.Name = "chkhorasadic"
        Me.chkhorasadic.Size = New System.Drawing.Size(205, 20)
        Me.chkhorasadic.Text = "Horas adicionales"
        Me.chkhorasadic.TabIndex = 6
        '
        'nhorasextrasad
        '
        Me.nhorasextrasad.Enabled = False
        Me.nhorasextrasad.Maximum = 1000
        Me.nhorasextrasad.Location = New System.Drawing.Point(220, 76)
        Me.nhorasextrasad.Name = "nhorasextrasad"
        Me.nhorasextrasad.Size = New System.Drawing.Size(60, 20)
        Me.nhorasextrasad.TabIndex = 7
        '
        'lbltothorasadic
        '
        Me.lbltothorasadic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltothorasadic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltothorasadic.Text = "0"
        Me.lbltothorasadic.Location = New System.Drawing.Point(290, 76)
        Me.lbltothorasadic.Name = "lbltothorasadic"
        Me.lbltothorasadic.Size = New System.Drawing.Size(110, 20)
        Me.lbltothorasadic.TabIndex = 8
        '
        'chkhorasadicnoche
        '
        Me.chkhorasadicnoche.Location = New System.Drawing.Point(8, 102)
        Me.chkhorasadicnoche.Name = "chkhorasadicnoche"
        Me.chkhorasadicnoche.Size = New System.Drawing.Size(205, 20)
        Me.chkhorasadicnoche.Text = "Horas adicionales nocturnas"
        Me.chkhorasadicnoche.TabIndex = 9
        '
        'nhorasextrasadnoche
        '
        Me.nhorasextrasadnoche.Enabled = False
        Me.nhorasextrasadnoche.Maximum = 1000
        Me.nhorasextrasadnoche.Location = New System.Drawing.Point(220, 102)
        Me.nhorasextrasadnoche.Name = "nhorasextrasadnoche"
        Me.nhorasextrasadnoche.Size = New System.Drawing.Size(60, 20)
        Me.nhorasextrasadnoche.TabIndex = 10
        '
        'lbltothorasadicnoche
        '
        Me.lbltothorasadicnoche.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltothorasadicnoche.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltothorasadicnoche.Text = "0"
        Me.lbltothorasadicnoche.Location = New System.Drawing.Point(290, 102)
        Me.lbltothorasadicnoche.Name = "lbltothorasadicnoche"
        Me.lbltothorasadicnoche.Size = New System.Drawing.Size(110, 20)
        Me.lbltothorasadicnoche.TabIndex = 11
        '
        'chkdiasadic
        '
        Me.chkdiasadic.Location = New System.Drawing.Point(8, 128)
        Me.chkdiasadic.Name = "chkdiasadic"
        Me.chkdiasadic.Size = New System.Drawing.Size(205, 20)
        Me.chkdiasadic.Text = "Días adicionales"
        Me.chkdiasadic.TabIndex = 12
        '
        'ndiasadic
        '
        Me.ndiasadic.Enabled = False
        Me.ndiasadic.Maximum = 1000
        Me.ndiasadic.Location = New System.Drawing.Point(220, 128)
        Me.ndiasadic.Name = "ndiasadic"
        Me.ndiasadic.Size = New System.Drawing.Size(60, 20)
        Me.ndiasadic.TabIndex = 13
        '
        'lbltotdiasadic
        '
        Me.lbltotdiasadic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotdiasadic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotdiasadic.Text = "0"
        Me.lbltotdiasadic.Location = New System.Drawing.Point(290, 128)
        Me.lbltotdiasadic.Name = "lbltotdiasadic"
        Me.lbltotdiasadic.Size = New System.Drawing.Size(110, 20)
        Me.lbltotdiasadic.TabIndex = 14
        '
        'chkdiasfer
        '
        Me.chkdiasfer.Location = New System.Drawing.Point(8, 154)
        Me.chkdiasfer.Name = "chkdiasfer"
        Me.chkdiasfer.Size = New System.Drawing.Size(205, 20)
        Me.chkdiasfer.Text = "Días feriados"
        Me.chkdiasfer.TabIndex = 15
        '
        'ndiasferi
        '
        Me.ndiasferi.Enabled = False
        Me.ndiasferi.Maximum = 1000
        Me.ndiasferi.Location = New System.Drawing.Point(220, 154)
        Me.ndiasferi.Name = "ndiasferi"
        Me.ndiasferi.Size = New System.Drawing.Size(60, 20)
        Me.ndiasferi.TabIndex = 16
        '
        'lbltotdiasfer
        '
        Me.lbltotdiasfer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotdiasfer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotdiasfer.Text = "0"
        Me.lbltotdiasfer.Location = New System.Drawing.Point(290, 154)
        Me.lbltotdiasfer.Name = "lbltotdiasfer"
        Me.lbltotdiasfer.Size = New System.Drawing.Size(110, 20)
        Me.lbltotdiasfer.TabIndex = 17
        '
        'chkdiasbonoa
        '
        Me.chkdiasbonoa.Location = New System.Drawing.Point(8, 180)
        Me.chkdiasbonoa.Name = "chkdiasbonoa"
        Me.chkdiasbonoa.Size = New System.Drawing.Size(205, 20)
        Me.chkdiasbonoa.Text = "Días de bono A"
        Me.chkdiasbonoa.TabIndex = 18
        '
        'ndiasbonoA
        '
        Me.ndiasbonoA.Enabled = False
        Me.ndiasbonoA.Maximum = 1000
        Me.ndiasbonoA.Location = New System.Drawing.Point(220, 180)
        Me.ndiasbonoA.Name = "ndiasbonoA"
        Me.ndiasbonoA.Size = New System.Drawing.Size(60, 20)
        Me.ndiasbonoA.TabIndex = 19
        '
        'lbltotdiasbonoa
        '
        Me.lbltotdiasbonoa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotdiasbonoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotdiasbonoa.Text = "0"
        Me.lbltotdiasbonoa.Location = New System.Drawing.Point(290, 180)
        Me.lbltotdiasbonoa.Name = "lbltotdiasbonoa"
        Me.lbltotdiasbonoa.Size = New System.Drawing.Size(110, 20)
        Me.lbltotdiasbonoa.TabIndex = 20
        '
        'chkhorasbonoa
        '
        Me.chkhorasbonoa.Location = New System.Drawing.Point(8, 206)
        Me.chkhorasbonoa.Name = "chkhorasbonoa"
        Me.chkhorasbonoa.Size = New System.Drawing.Size(205, 20)
        Me.chkhorasbonoa.Text = "Horas de bono A"
        Me.chkhorasbonoa.TabIndex = 21
        '
        'nhorasbonoA
        '
        Me.nhorasbonoA.Enabled = False
        Me.nhorasbonoA.Maximum = 1000
        Me.nhorasbonoA.Location = New System.Drawing.Point(220, 206)
        Me.nhorasbonoA.Name = "nhorasbonoA"
        Me.nhorasbonoA.Size = New System.Drawing.Size(60, 20)
        Me.nhorasbonoA.TabIndex = 22
        '
        'lbltothorasbonoa
        '
        Me.lbltothorasbonoa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltothorasbonoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltothorasbonoa.Text = "0"
        Me.lbltothorasbonoa.Location = New System.Drawing.Point(290, 206)
        Me.lbltothorasbonoa.Name = "lbltothorasbonoa"
        Me.lbltothorasbonoa.Size = New System.Drawing.Size(110, 20)
        Me.lbltothorasbonoa.TabIndex = 23
        '
        'chkdiasbonob
        '
        Me.chkdiasbonob.Location = New System.Drawing.Point(8, 232)
        Me.chkdiasbonob.Name = "chkdiasbonob"
        Me.chkdiasbonob.Size = New System.Drawing.Size(205, 20)
        Me.chkdiasbonob.Text = "Días de bono B"
        Me.chkdiasbonob.TabIndex = 24
        '
        'ndiasbonoB
        '
        Me.ndiasbonoB.Enabled = False
        Me.ndiasbonoB.Maximum = 1000
        Me.ndiasbonoB.Location = New System.Drawing.Point(220, 232)
        Me.ndiasbonoB.Name = "ndiasbonoB"
        Me.ndiasbonoB.Size = New System.Drawing.Size(60, 20)
        Me.ndiasbonoB.TabIndex = 25
        '
        'lbltotdiasbonoB
        '
        Me.lbltotdiasbonoB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotdiasbonoB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotdiasbonoB.Text = "0"
        Me.lbltotdiasbonoB.Location = New System.Drawing.Point(290, 232)
        Me.lbltotdiasbonoB.Name = "lbltotdiasbonoB"
        Me.lbltotdiasbonoB.Size = New System.Drawing.Size(110, 20)
        Me.lbltotdiasbonoB.TabIndex = 26
        '
        'chkcomisiones
        '
        Me.chkcomisiones.Location = New System.Drawing.Point(8, 258)
        Me.chkcomisiones.Name = "chkcomisiones"
        Me.chkcomisiones.Size = New System.Drawing.Size(205, 20)
        Me.chkcomisiones.Text = "Comisiones"
        Me.chkcomisiones.TabIndex = 27
        '
        'txtcomisionesAll
        '
        Me.txtcomisionesAll.Enabled = False
        Me.txtcomisionesAll.Text = "0"
        Me.txtcomisionesAll.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtcomisionesAll.Location = New System.Drawing.Point(290, 258)
        Me.txtcomisionesAll.Name = "txtcomisionesAll"
        Me.txtcomisionesAll.Size = New System.Drawing.Size(110, 20)
        Me.txtcomisionesAll.TabIndex = 28
        '
        'chkbonificaciona
        '
        Me.chkbonificaciona.Location = New System.Drawing.Point(8, 284)
        Me.chkbonificaciona.Name = "chkbonificaciona"
        Me.chkbonificaciona.Size = New System.Drawing.Size(205, 20)
        Me.chkbonificaciona.Text = "Bonificación A"
        Me.chkbonificaciona.TabIndex = 29
        '
        'txtbonificacionA
        '
        Me.txtbonificacionA.Enabled = False
        Me.txtbonificacionA.Text = "0"
        Me.txtbonificacionA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtbonificacionA.Location = New System.Drawing.Point(290, 284)
        Me.txtbonificacionA.Name = "txtbonificacionA"
        Me.txtbonificacionA.Size = New System.Drawing.Size(110, 20)
        Me.txtbonificacionA.TabIndex = 30
        '
        'chkbonificacionb
        '
        Me.chkbonificacionb.Location = New System.Drawing.Point(8, 310)
        Me.chkbonificacionb.Name = "chkbonificacionb"
        Me.chkbonificacionb.Size = New System.Drawing.Size(205, 20)
        Me.chkbonificacionb.Text = "Bonificación B"
        Me.chkbonificacionb.TabIndex = 31
        '
        'txtbonificacionB
        '
        Me.txtbonificacionB.Enabled = False
        Me.txtbonificacionB.Text = "0"
        Me.txtbonificacionB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtbonificacionB.Location = New System.Drawing.Point(290, 310)
        Me.txtbonificacionB.Name = "txtbonificacionB"
        Me.txtbonificacionB.Size = New System.Drawing.Size(110, 20)
        Me.txtbonificacionB.TabIndex = 32
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(8, 345)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(200, 15)
        Me.Label38.Text = ""
        Me.Label38.TabIndex = 33
        '
        'lbltotalcargosr
        '
        Me.lbltotalcargosr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotalcargosr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotalcargosr.Text = "0"
        Me.lbltotalcargosr.Location = New System.Drawing.Point(290, 342)
        Me.lbltotalcargosr.Name = "lbltotalcargosr"
        Me.lbltotalcargosr.Size = New System.Drawing.Size(110, 20)
        Me.lbltotalcargosr.TabIndex = 34
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(480, 5)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Deducciones"
        Me.Label28.TabIndex = 35
        '
        'chkdescdeuda
        '
        Me.chkdescdeuda.Location = New System.Drawing.Point(480, 24)
        Me.chkdescdeuda.Name = "chkdescdeuda"
        Me.chkdescdeuda.Size = New System.Drawing.Size(205, 20)
        Me.chkdescdeuda.Text = "Descontar de la deuda"
        Me.chkdescdeuda.TabIndex = 36
        '
        'txtdescuentadeuda
        '
        Me.txtdescuentadeuda.Enabled = False
        Me.txtdescuentadeuda.Text = "0"
        Me.txtdescuentadeuda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtdescuentadeuda.Location = New System.Drawing.Point(762, 24)
        Me.txtdescuentadeuda.Name = "txtdescuentadeuda"
        Me.txtdescuentadeuda.Size = New System.Drawing.Size(110, 20)
        Me.txtdescuentadeuda.TabIndex = 37
        '
        'chkdiasfalta
        '
        Me.chkdiasfalta.Location = New System.Drawing.Point(480, 50)
        Me.chkdiasfalta.Name = "chkdiasfalta"
        Me.chkdiasfalta.Size = New System.Drawing.Size(205, 20)
        Me.chkdiasfalta.Text = "Días faltados"
        Me.chkdiasfalta.TabIndex = 38
        '
        'ndiasfaltados
        '
        Me.ndiasfaltados.Enabled = False
        Me.ndiasfaltados.Maximum = 1000
        Me.ndiasfaltados.Location = New System.Drawing.Point(692, 50)
        Me.ndiasfaltados.Name = "ndiasfaltados"
        Me.ndiasfaltados.Size = New System.Drawing.Size(60, 20)
        Me.ndiasfaltados.TabIndex = 39
        '
        'lbltotdiasfalta
        '
        Me.lbltotdiasfalta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotdiasfalta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotdiasfalta.Text = "0"
        Me.lbltotdiasfalta.Location = New System.Drawing.Point(762, 50)
        Me.lbltotdiasfalta.Name = "lbltotdiasfalta"
        Me.lbltotdiasfalta.Size = New System.Drawing.Size(110, 20)
        Me.lbltotdiasfalta.TabIndex = 40
        '
        'chkhorasfalta
        '
        Me.chkhorasfalta.Location = New System.Drawing.Point(480, 76)
        Me.chkhorasfalta.Name = "chkhorasfalta"
        Me.chkhorasfalta.Size = New System.Drawing.Size(205, 20)
        Me.chkhorasfalta.Text = "Horas faltadas"
        Me.chkhorasfalta.TabIndex = 41
        '
        'nhorasfaltadas
        '
        Me.nhorasfaltadas.Enabled = False
        Me.nhorasfaltadas.Maximum = 1000
        Me.nhorasfaltadas.Location = New System.Drawing.Point(692, 76)
        Me.nhorasfaltadas.Name = "nhorasfaltadas"
        Me.nhorasfaltadas.Size = New System.Drawing.Size(60, 20)
        Me.nhorasfaltadas.TabIndex = 42
        '
        'lbltothorasfalta
        '
        Me.lbltothorasfalta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltothorasfalta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltothorasfalta.Text = "0"
        Me.lbltothorasfalta.Location = New System.Drawing.Point(762, 76)
        Me.lbltothorasfalta.Name = "lbltothorasfalta"
        Me.lbltothorasfalta.Size = New System.Drawing.Size(110, 20)
        Me.lbltothorasfalta.TabIndex = 43
        '
        'lblvalor1
        '
        Me.lblvalor1.Location = New System.Drawing.Point(480, 105)
        Me.lblvalor1.Name = "lblvalor1"
        Me.lblvalor1.Size = New System.Drawing.Size(205, 15)
        Me.lblvalor1.Text = ""
        Me.lblvalor1.TabIndex = 44
        '
        'lblnv1
        '
        Me.lblnv1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblnv1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblnv1.Text = "0"
        Me.lblnv1.Location = New System.Drawing.Point(692, 102)
        Me.lblnv1.Name = "lblnv1"
        Me.lblnv1.Size = New System.Drawing.Size(60, 20)
        Me.lblnv1.TabIndex = 45
        '
        'lbltotvalor1
        '
        Me.lbltotvalor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotvalor1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotvalor1.Text = "0"
        Me.lbltotvalor1.Location = New System.Drawing.Point(762, 102)
        Me.lbltotvalor1.Name = "lbltotvalor1"
        Me.lbltotvalor1.Size = New System.Drawing.Size(110, 20)
        Me.lbltotvalor1.TabIndex = 46
        '
        'lblvalor2
        '
        Me.lblvalor2.Location = New System.Drawing.Point(480, 131)
        Me.lblvalor2.Name = "lblvalor2"
        Me.lblvalor2.Size = New System.Drawing.Size(205, 15)
        Me.lblvalor2.Text = ""
        Me.lblvalor2.TabIndex = 47
        '
        'lblnv2
        '
        Me.lblnv2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblnv2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblnv2.Text = "0"
        Me.lblnv2.Location = New System.Drawing.Point(692, 128)
        Me.lblnv2.Name = "lblnv2"
        Me.lblnv2.Size = New System.Drawing.Size(60, 20)
        Me.lblnv2.TabIndex = 48
        '
        'lbltotvalor2
        '
        Me.lbltotvalor2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotvalor2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotvalor2.Text = "0"
        Me.lbltotvalor2.Location = New System.Drawing.Point(762, 128)
        Me.lbltotvalor2.Name = "lbltotvalor2"
        Me.lbltotvalor2.Size = New System.Drawing.Size(110, 20)
        Me.lbltotvalor2.TabIndex = 49
        '
        'lblvalor3
        '
        Me.lblvalor3.Location = New System.Drawing.Point(480, 157)
        Me.lblvalor3.Name = "lblvalor3"
        Me.lblvalor3.Size = New System.Drawing.Size(205, 15)
        Me.lblvalor3.Text = ""
        Me.lblvalor3.TabIndex = 50
        '
        'lblnv3
        '
        Me.lblnv3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblnv3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblnv3.Text = "0"
        Me.lblnv3.Location = New System.Drawing.Point(692, 154)
        Me.lblnv3.Name = "lblnv3"
        Me.lblnv3.Size = New System.Drawing.Size(60, 20)
        Me.lblnv3.TabIndex = 51
        '
        'lbltotvalor3
        '
        Me.lbltotvalor3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotvalor3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotvalor3.Text = "0"
        Me.lbltotvalor3.Location = New System.Drawing.Point(762, 154)
        Me.lbltotvalor3.Name = "lbltotvalor3"
        Me.lbltotvalor3.Size = New System.Drawing.Size(110, 20)
        Me.lbltotvalor3.TabIndex = 52
        '
        'lblvalor4
        '
        Me.lblvalor4.Location = New System.Drawing.Point(480, 183)
        Me.lblvalor4.Name = "lblvalor4"
        Me.lblvalor4.Size = New System.Drawing.Size(205, 15)
        Me.lblvalor4.Text = ""
        Me.lblvalor4.TabIndex = 53
        '
        'lblnv4
        '
        Me.lblnv4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblnv4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblnv4.Text = "0"
        Me.lblnv4.Location = New System.Drawing.Point(692, 180)
        Me.lblnv4.Name = "lblnv4"
        Me.lblnv4.Size = New System.Drawing.Size(60, 20)
        Me.lblnv4.TabIndex = 54
        '
        'lbltotvalor4
        '
        Me.lbltotvalor4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotvalor4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotvalor4.Text = "0"
        Me.lbltotvalor4.Location = New System.Drawing.Point(762, 180)
        Me.lbltotvalor4.Name = "lbltotvalor4"
        Me.lbltotvalor4.Size = New System.Drawing.Size(110, 20)
        Me.lbltotvalor4.TabIndex = 55
        '
        'lblvalor5
        '
        Me.lblvalor5.Location = New System.Drawing.Point(480, 209)
        Me.lblvalor5.Name = "lblvalor5"
        Me.lblvalor5.Size = New System.Drawing.Size(205, 15)
        Me.lblvalor5.Text = ""
        Me.lblvalor5.TabIndex = 56
        '
        'lblnv5
        '
        Me.lblnv5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblnv5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblnv5.Text = "0"
        Me.lblnv5.Location = New System.Drawing.Point(692, 206)
        Me.lblnv5.Name = "lblnv5"
        Me.lblnv5.Size = New System.Drawing.Size(60, 20)
        Me.lblnv5.TabIndex = 57
        '
        'lbltotvalor5
        '
        Me.lbltotvalor5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotvalor5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotvalor5.Text = "0"
        Me.lbltotvalor5.Location = New System.Drawing.Point(762, 206)
        Me.lbltotvalor5.Name = "lbltotvalor5"
        Me.lbltotvalor5.Size = New System.Drawing.Size(110, 20)
        Me.lbltotvalor5.TabIndex = 58
        '
        'chkprv6
        '
        Me.chkprv6.Location = New System.Drawing.Point(480, 232)
        Me.chkprv6.Name = "chkprv6"
        Me.chkprv6.Size = New System.Drawing.Size(205, 20)
        Me.chkprv6.Text = "Deducción 6"
        Me.chkprv6.TabIndex = 59
        '
        'lblnv6
        '
        Me.lblnv6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblnv6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblnv6.Text = "0"
        Me.lblnv6.Location = New System.Drawing.Point(692, 232)
        Me.lblnv6.Name = "lblnv6"
        Me.lblnv6.Size = New System.Drawing.Size(60, 20)
        Me.lblnv6.TabIndex = 60
        '
        'lbltotvalor6
        '
        Me.lbltotvalor6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotvalor6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotvalor6.Text = "0"
        Me.lbltotvalor6.Location = New System.Drawing.Point(762, 232)
        Me.lbltotvalor6.Name = "lbltotvalor6"
        Me.lbltotvalor6.Size = New System.Drawing.Size(110, 20)
        Me.lbltotvalor6.TabIndex = 61
        '
        'chkprv7
        '
        Me.chkprv7.Location = New System.Drawing.Point(480, 258)
        Me.chkprv7.Name = "chkprv7"
        Me.chkprv7.Size = New System.Drawing.Size(205, 20)
        Me.chkprv7.Text = "Deducción 7"
        Me.chkprv7.TabIndex = 62
        '
        'lblnv7
        '
        Me.lblnv7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblnv7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblnv7.Text = "0"
        Me.lblnv7.Location = New System.Drawing.Point(692, 258)
        Me.lblnv7.Name = "lblnv7"
        Me.lblnv7.Size = New System.Drawing.Size(60, 20)
        Me.lblnv7.TabIndex = 63
        '
        'lbltotvalor7
        '
        Me.lbltotvalor7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotvalor7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotvalor7.Text = "0"
        Me.lbltotvalor7.Location = New System.Drawing.Point(762, 258)
        Me.lbltotvalor7.Name = "lbltotvalor7"
        Me.lbltotvalor7.Size = New System.Drawing.Size(110, 20)
        Me.lbltotvalor7.TabIndex = 64
        '
        'chkprv8
        '
        Me.chkprv8.Location = New System.Drawing.Point(480, 284)
        Me.chkprv8.Name = "chkprv8"
        Me.chkprv8.Size = New System.Drawing.Size(205, 20)
        Me.chkprv8.Text = "Deducción 8"
        Me.chkprv8.TabIndex = 65
        '
        'lblnv8
        '
        Me.lblnv8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblnv8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblnv8.Text = "0"
        Me.lblnv8.Location = New System.Drawing.Point(692, 284)
        Me.lblnv8.Name = "lblnv8"
        Me.lblnv8.Size = New System.Drawing.Size(60, 20)
        Me.lblnv8.TabIndex = 66
        '
        'lbltotvalor8
        '
        Me.lbltotvalor8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotvalor8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotvalor8.Text = "0"
        Me.lbltotvalor8.Location = New System.Drawing.Point(762, 284)
        Me.lbltotvalor8.Name = "lbltotvalor8"
        Me.lbltotvalor8.Size = New System.Drawing.Size(110, 20)
        Me.lbltotvalor8.TabIndex = 67
        '
        'lblvalor9
        '
        Me.lblvalor9.Location = New System.Drawing.Point(480, 313)
        Me.lblvalor9.Name = "lblvalor9"
        Me.lblvalor9.Size = New System.Drawing.Size(205, 15)
        Me.lblvalor9.Text = ""
        Me.lblvalor9.TabIndex = 68
        '
        'lblnv9
        '
        Me.lblnv9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblnv9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblnv9.Text = "0"
        Me.lblnv9.Location = New System.Drawing.Point(692, 310)
        Me.lblnv9.Name = "lblnv9"
        Me.lblnv9.Size = New System.Drawing.Size(60, 20)
        Me.lblnv9.TabIndex = 69
        '
        'lbltotvalor9
        '
        Me.lbltotvalor9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotvalor9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotvalor9.Text = "0"
        Me.lbltotvalor9.Location = New System.Drawing.Point(762, 310)
        Me.lbltotvalor9.Name = "lbltotvalor9"
        Me.lbltotvalor9.Size = New System.Drawing.Size(110, 20)
        Me.lbltotvalor9.TabIndex = 70
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(480, 345)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(200, 15)
        Me.Label36.Text = ""
        Me.Label36.TabIndex = 71
        '
        'lbltotaldeducr
        '
        Me.lbltotaldeducr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltotaldeducr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltotaldeducr.Text = "0"
        Me.lbltotaldeducr.Location = New System.Drawing.Point(762, 342)
        Me.lbltotaldeducr.Name = "lbltotaldeducr"
        Me.lbltotaldeducr.Size = New System.Drawing.Size(110, 20)
        Me.lbltotaldeducr.TabIndex = 72
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(480, 377)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(200, 15)
        Me.Label35.Text = ""
        Me.Label35.TabIndex = 73
        '
        'lblapagar
        '
        Me.lblapagar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblapagar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblapagar.Text = "0"
        Me.lblapagar.Location = New System.Drawing.Point(762, 374)
        Me.lblapagar.Name = "lblapagar"
        Me.lblapagar.Size = New System.Drawing.Size(110, 20)
        Me.lblapagar.TabIndex = 74
        '
        'lbltcargos
        '
        Me.lbltcargos.Visible = False
        Me.lbltcargos.Location = New System.Drawing.Point(8, 480)
        Me.lbltcargos.Name = "lbltcargos"
        Me.lbltcargos.Size = New System.Drawing.Size(10, 10)
        Me.lbltcargos.Text = ""
        Me.lbltcargos.TabIndex = 75
        '
        'lbltdeduc
        '
        Me.lbltdeduc.Visible = False
        Me.lbltdeduc.Location = New System.Drawing.Point(20, 480)
        Me.lbltdeduc.Name = "lbltdeduc"
        Me.lbltdeduc.Size = New System.Drawing.Size(10, 10)
        Me.lbltdeduc.Text = ""
        Me.lbltdeduc.TabIndex = 76
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.dbhis)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(984, 564)
        Me.TabPage12.Text = "Historial de Pagos"
        Me.TabPage12.TabIndex = 2
        '
        'dbhis
        '
        Me.dbhis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dbhis.AllowUserToAddRows = False
        Me.dbhis.AllowUserToDeleteRows = False
        Me.dbhis.ReadOnly = True
        Me.dbhis.MultiSelect = False
        Me.dbhis.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dbhis.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dbhis.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dbhis.Name = "dbhis"
        Me.dbhis.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ToolStrip2)
        Me.TabPage3.Controls.Add(Me.gp2)
        Me.TabPage3.Controls.Add(Me.gpsueldo)
        Me.TabPage3.Controls.Add(Me.tlg1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(992, 590)
        Me.TabPage3.Text = "Perfil de Nómina"
        Me.TabPage3.TabIndex = 2
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlmodifperfil, Me.cmdsavelo, Me.cmdcancelo, Me.ToolStripSeparator2, Me.tlnew, Me.tledit, Me.tlkill, Me.ToolStripSeparator6, Me.ToolStripLabel1, Me.lbltotalsueldosre})
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.TabIndex = 0
        '
        'tlmodifperfil
        '
        Me.tlmodifperfil.Name = "tlmodifperfil"
        Me.tlmodifperfil.Text = "Modificar Perfil"
        '
        'cmdsavelo
        '
        Me.cmdsavelo.Enabled = False
        Me.cmdsavelo.Name = "cmdsavelo"
        Me.cmdsavelo.Text = "Guardar Perfil"
        '
        'cmdcancelo
        '
        Me.cmdcancelo.Enabled = False
        Me.cmdcancelo.Name = "cmdcancelo"
        Me.cmdcancelo.Text = "Cancelar"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'tlnew
        '
        Me.tlnew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SueldoToolStripMenuItem})
        Me.tlnew.Enabled = False
        Me.tlnew.Name = "tlnew"
        Me.tlnew.Text = "Nuevo"
        '
        'tledit
        '
        Me.tledit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.tledit.Enabled = False
        Me.tledit.Name = "tledit"
        Me.tledit.Text = "Modificar"
        '
        'tlkill
        '
        Me.tlkill.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminarSueldoToolStripMenuItem})
        Me.tlkill.Enabled = False
        Me.tlkill.Name = "tlkill"
        Me.tlkill.Text = "Eliminar"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Text = "Registros:"
        '
        'lbltotalsueldosre
        '
        Me.lbltotalsueldosre.Name = "lbltotalsueldosre"
        Me.lbltotalsueldosre.Text = "0"
        '
        'SueldoToolStripMenuItem
        '
        Me.SueldoToolStripMenuItem.Name = "SueldoToolStripMenuItem"
        Me.SueldoToolStripMenuItem.Text = "Sueldo"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Sueldo"
        '
        'EliminarSueldoToolStripMenuItem
        '
        Me.EliminarSueldoToolStripMenuItem.Name = "EliminarSueldoToolStripMenuItem"
        Me.EliminarSueldoToolStripMenuItem.Text = "Sueldo"
        '
        'gp2
        '
        Me.gp2.Controls.Add(Me.Label29)
        Me.gp2.Controls.Add(Me.Label30)
        Me.gp2.Controls.Add(Me.Label31)
        Me.gp2.Controls.Add(Me.Label32)
        Me.gp2.Controls.Add(Me.tx1)
        Me.gp2.Controls.Add(Me.txp1)
        Me.gp2.Controls.Add(Me.txa1)
        Me.gp2.Controls.Add(Me.cmcal1)
        Me.gp2.Controls.Add(Me.tx2)
        Me.gp2.Controls.Add(Me.txp2)
        Me.gp2.Controls.Add(Me.txa2)
        Me.gp2.Controls.Add(Me.cmcal2)
        Me.gp2.Controls.Add(Me.tx3)
        Me.gp2.Controls.Add(Me.txp3)
        Me.gp2.Controls.Add(Me.txa3)
        Me.gp2.Controls.Add(Me.cmcal3)
        Me.gp2.Controls.Add(Me.tx4)
        Me.gp2.Controls.Add(Me.txp4)
        Me.gp2.Controls.Add(Me.txa4)
        Me.gp2.Controls.Add(Me.cmcal4)
        Me.gp2.Controls.Add(Me.tx5)
        Me.gp2.Controls.Add(Me.txp5)
        Me.gp2.Controls.Add(Me.txa5)
        Me.gp2.Controls.Add(Me.cmcal5)
        Me.gp2.Controls.Add(Me.tx6)
        Me.gp2.Controls.Add(Me.txp6)
        Me.gp2.Controls.Add(Me.txa6)
        Me.gp2.Controls.Add(Me.cmcal6)
        Me.gp2.Controls.Add(Me.tx7)
        Me.gp2.Controls.Add(Me.txp7)
        Me.gp2.Controls.Add(Me.txa7)
        Me.gp2.Controls.Add(Me.cmcal7)
        Me.gp2.Controls.Add(Me.tx8)
        Me.gp2.Controls.Add(Me.txp8)
        Me.gp2.Controls.Add(Me.txa8)
        Me.gp2.Controls.Add(Me.cmcal8)
        Me.gp2.Controls.Add(Me.Label33)
        Me.gp2.Controls.Add(Me.numax1)
        Me.gp2.Controls.Add(Me.Label34)
        Me.gp2.Controls.Add(Me.numax2)
        Me.gp2.Controls.Add(Me.Label39)
        Me.gp2.Controls.Add(Me.numax3)
        Me.gp2.Controls.Add(Me.Label40)
        Me.gp2.Controls.Add(Me.numax4)
        Me.gp2.Enabled = False
        Me.gp2.Location = New System.Drawing.Point(8, 34)
        Me.gp2.Name = "gp2"
        Me.gp2.Size = New System.Drawing.Size(560, 330)
        Me.gp2.Text = "Deducciones y Aportes"
        Me.gp2.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 19)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Concepto"
        Me.Label29.TabIndex = 0
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(200, 19)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "% Trabajador"
        Me.Label30.TabIndex = 1
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(270, 19)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "% Aporte"
        Me.Label31.TabIndex = 2
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(340, 19)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Cálculo"
        Me.Label32.TabIndex = 3
        '
        'tx1
        '
        Me.tx1.Location = New System.Drawing.Point(10, 40)
        Me.tx1.Name = "tx1"
        Me.tx1.Size = New System.Drawing.Size(180, 20)
        Me.tx1.TabIndex = 4
        '
        'txp1
        '
        Me.txp1.Text = "0"
        Me.txp1.Location = New System.Drawing.Point(200, 40)
        Me.txp1.Name = "txp1"
        Me.txp1.Size = New System.Drawing.Size(60, 20)
        Me.txp1.TabIndex = 5
        '
        'txa1
        '
        Me.txa1.Text = "0"
        Me.txa1.Location = New System.Drawing.Point(270, 40)
        Me.txa1.Name = "txa1"
        Me.txa1.Size = New System.Drawing.Size(60, 20)
        Me.txa1.TabIndex = 6
        '
        'cmcal1
        '
        Me.cmcal1.Items.AddRange(New Object() {"1.Mensual", "2.Trimestral", "3.Semanal", "4.Integral"})
        Me.cmcal1.Location = New System.Drawing.Point(340, 40)
        Me.cmcal1.Name = "cmcal1"
        Me.cmcal1.Size = New System.Drawing.Size(130, 21)
        Me.cmcal1.TabIndex = 7
        '
        'tx2
        '
        Me.tx2.Location = New System.Drawing.Point(10, 66)
        Me.tx2.Name = "tx2"
        Me.tx2.Size = New System.Drawing.Size(180, 20)
        Me.tx2.TabIndex = 8
        '
        'txp2
        '
        Me.txp2.Text = "0"
        Me.txp2.Location = New System.Drawing.Point(200, 66)
        Me.txp2.Name = "txp2"
        Me.txp2.Size = New System.Drawing.Size(60, 20)
        Me.txp2.TabIndex = 9
        '
        'txa2
        '
        Me.txa2.Text = "0"
        Me.txa2.Location = New System.Drawing.Point(270, 66)
        Me.txa2.Name = "txa2"
        Me.txa2.Size = New System.Drawing.Size(60, 20)
        Me.txa2.TabIndex = 10
        '
        'cmcal2
        '
        Me.cmcal2.Items.AddRange(New Object() {"1.Mensual", "2.Trimestral", "3.Semanal", "4.Integral"})
        Me.cmcal2.Location = New System.Drawing.Point(340, 66)
        Me.cmcal2.Name = "cmcal2"
        Me.cmcal2.Size = New System.Drawing.Size(130, 21)
        Me.cmcal2.TabIndex = 11
        '
        'tx3
        '
        Me.tx3.Location = New System.Drawing.Point(10, 92)
        Me.tx3.Name = "tx3"
        Me.tx3.Size = New System.Drawing.Size(180, 20)
        Me.tx3.TabIndex = 12
        '
        'txp3
        '
        Me.txp3.Text = "0"
        Me.txp3.Location = New System.Drawing.Point(200, 92)
        Me.txp3.Name = "txp3"
        Me.txp3.Size = New System.Drawing.Size(60, 20)
        Me.txp3.TabIndex = 13
        '
        'txa3
        '
        Me.txa3.Text = "0"
        Me.txa3.Location = New System.Drawing.Point(270, 92)
        Me.txa3.Name = "txa3"
        Me.txa3.Size = New System.Drawing.Size(60, 20)
        Me.txa3.TabIndex = 14
        '
        'cmcal3
        '
        Me.cmcal3.Items.AddRange(New Object() {"1.Mensual", "2.Trimestral", "3.Semanal", "4.Integral"})
        Me.cmcal3.Location = New System.Drawing.Point(340, 92)
        Me.cmcal3.Name = "cmcal3"
        Me.cmcal3.Size = New System.Drawing.Size(130, 21)
        Me.cmcal3.TabIndex = 15
        '
        'tx4
        '
        Me.tx4.Location = New System.Drawing.Point(10, 118)
        Me.tx4.Name = "tx4"
        Me.tx4.Size = New System.Drawing.Size(180, 20)
        Me.tx4.TabIndex = 16
        '
        'txp4
        '
        Me.txp4.Text = "0"
        Me.txp4.Location = New System.Drawing.Point(200, 118)
        Me.txp4.Name = "txp4"
        Me.txp4.Size = New System.Drawing.Size(60, 20)
        Me.txp4.TabIndex = 17
        '
        'txa4
        '
        Me.txa4.Text = "0"
        Me.txa4.Location = New System.Drawing.Point(270, 118)
        Me.txa4.Name = "txa4"
        Me.txa4.Size = New System.Drawing.Size(60, 20)
        Me.txa4.TabIndex = 18
        '
        'cmcal4
        '
        Me.cmcal4.Items.AddRange(New Object() {"1.Mensual", "2.Trimestral", "3.Semanal", "4.Integral"})
        Me.cmcal4.Location = New System.Drawing.Point(340, 118)
        Me.cmcal4.Name = "cmcal4"
        Me.cmcal4.Size = New System.Drawing.Size(130, 21)
        Me.cmcal4.TabIndex = 19
        '
        'tx5
        '
        Me.tx5.Location = New System.Drawing.Point(10, 144)
        Me.tx5.Name = "tx5"
        Me.tx5.Size = New System.Drawing.Size(180, 20)
        Me.tx5.TabIndex = 20
        '
        'txp5
        '
        Me.txp5.Text = "0"
        Me.txp5.Location = New System.Drawing.Point(200, 144)
        Me.txp5.Name = "txp5"
        Me.txp5.Size = New System.Drawing.Size(60, 20)
        Me.txp5.TabIndex = 21
        '
        'txa5
        '
        Me.txa5.Text = "0"
        Me.txa5.Location = New System.Drawing.Point(270, 144)
        Me.txa5.Name = "txa5"
        Me.txa5.Size = New System.Drawing.Size(60, 20)
        Me.txa5.TabIndex = 22
        '
        'cmcal5
        '
        Me.cmcal5.Items.AddRange(New Object() {"1.Mensual", "2.Trimestral", "3.Semanal", "4.Integral"})
        Me.cmcal5.Location = New System.Drawing.Point(340, 144)
        Me.cmcal5.Name = "cmcal5"
        Me.cmcal5.Size = New System.Drawing.Size(130, 21)
        Me.cmcal5.TabIndex = 23
        '
        'tx6
        '
        Me.tx6.Location = New System.Drawing.Point(10, 170)
        Me.tx6.Name = "tx6"
        Me.tx6.Size = New System.Drawing.Size(180, 20)
        Me.tx6.TabIndex = 24
        '
        'txp6
        '
        Me.txp6.Text = "0"
        Me.txp6.Location = New System.Drawing.Point(200, 170)
        Me.txp6.Name = "txp6"
        Me.txp6.Size = New System.Drawing.Size(60, 20)
        Me.txp6.TabIndex = 25
        '
        'txa6
        '
        Me.txa6.Text = "0"
        Me.txa6.Location = New System.Drawing.Point(270, 170)
        Me.txa6.Name = "txa6"
        Me.txa6.Size = New System.Drawing.Size(60, 20)
        Me.txa6.TabIndex = 26
        '
        'cmcal6
        '
        Me.cmcal6.Items.AddRange(New Object() {"1.Mensual", "2.Trimestral", "3.Semanal", "4.Integral"})
        Me.cmcal6.Location = New System.Drawing.Point(340, 170)
        Me.cmcal6.Name = "cmcal6"
        Me.cmcal6.Size = New System.Drawing.Size(130, 21)
        Me.cmcal6.TabIndex = 27
        '
        'tx7
        '
        Me.tx7.Location = New System.Drawing.Point(10, 196)
        Me.tx7.Name = "tx7"
        Me.tx7.Size = New System.Drawing.Size(180, 20)
        Me.tx7.TabIndex = 28
        '
        'txp7
        '
        Me.txp7.Text = "0"
        Me.txp7.Location = New System.Drawing.Point(200, 196)
        Me.txp7.Name = "txp7"
        Me.txp7.Size = New System.Drawing.Size(60, 20)
        Me.txp7.TabIndex = 29
        '
        'txa7
        '
        Me.txa7.Text = "0"
        Me.txa7.Location = New System.Drawing.Point(270, 196)
        Me.txa7.Name = "txa7"
        Me.txa7.Size = New System.Drawing.Size(60, 20)
        Me.txa7.TabIndex = 30
        '
        'cmcal7
        '
        Me.cmcal7.Items.AddRange(New Object() {"1.Mensual", "2.Trimestral", "3.Semanal", "4.Integral"})
        Me.cmcal7.Location = New System.Drawing.Point(340, 196)
        Me.cmcal7.Name = "cmcal7"
        Me.cmcal7.Size = New System.Drawing.Size(130, 21)
        Me.cmcal7.TabIndex = 31
        '
        'tx8
        '
        Me.tx8.Location = New System.Drawing.Point(10, 222)
        Me.tx8.Name = "tx8"
        Me.tx8.Size = New System.Drawing.Size(180, 20)
        Me.tx8.TabIndex = 32
        '
        'txp8
        '
        Me.txp8.Text = "0"
        Me.txp8.Location = New System.Drawing.Point(200, 222)
        Me.txp8.Name = "txp8"
        Me.txp8.Size = New System.Drawing.Size(60, 20)
        Me.txp8.TabIndex = 33
        '
        'txa8
        '
        Me.txa8.Text = "0"
        Me.txa8.Location = New System.Drawing.Point(270, 222)
        Me.txa8.Name = "txa8"
        Me.txa8.Size = New System.Drawing.Size(60, 20)
        Me.txa8.TabIndex = 34
        '
        'cmcal8
        '
        Me.cmcal8.Items.AddRange(New Object() {"1.Mensual", "2.Trimestral", "3.Semanal", "4.Integral"})
        Me.cmcal8.Location = New System.Drawing.Point(340, 222)
        Me.cmcal8.Name = "cmcal8"
        Me.cmcal8.Size = New System.Drawing.Size(130, 21)
        Me.cmcal8.TabIndex = 35
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(10, 257)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(180, 15)
        Me.Label33.Text = "Horas semanales máximas"
        Me.Label33.TabIndex = 36
        '
        'numax1
        '
        Me.numax1.Maximum = 99
        Me.numax1.Location = New System.Drawing.Point(200, 254)
        Me.numax1.Name = "numax1"
        Me.numax1.Size = New System.Drawing.Size(60, 20)
        Me.numax1.TabIndex = 37
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(280, 257)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(180, 15)
        Me.Label34.Text = "Recargo horas extras 1."
        Me.Label34.TabIndex = 38
        '
        'numax2
        '
        Me.numax2.Maximum = 99
        Me.numax2.Location = New System.Drawing.Point(470, 254)
        Me.numax2.Name = "numax2"
        Me.numax2.Size = New System.Drawing.Size(60, 20)
        Me.numax2.TabIndex = 39
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(10, 283)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(180, 15)
        Me.Label39.Text = "Recargo días feriados 1."
        Me.Label39.TabIndex = 40
        '
        'numax3
        '
        Me.numax3.Maximum = 99
        Me.numax3.Location = New System.Drawing.Point(200, 280)
        Me.numax3.Name = "numax3"
        Me.numax3.Size = New System.Drawing.Size(60, 20)
        Me.numax3.TabIndex = 41
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(280, 283)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(180, 15)
        Me.Label40.Text = "Recargo horas nocturnas 1."
        Me.Label40.TabIndex = 42
        '
        'numax4
        '
        Me.numax4.Maximum = 99
        Me.numax4.Location = New System.Drawing.Point(470, 280)
        Me.numax4.Name = "numax4"
        Me.numax4.Size = New System.Drawing.Size(60, 20)
        Me.numax4.TabIndex = 43
        '
        'gpsueldo
        '
        Me.gpsueldo.Controls.Add(Me.Label44)
        Me.gpsueldo.Controls.Add(Me.txtdetallesueldo)
        Me.gpsueldo.Controls.Add(Me.Label46)
        Me.gpsueldo.Controls.Add(Me.txtsueldobase)
        Me.gpsueldo.Controls.Add(Me.Label47)
        Me.gpsueldo.Controls.Add(Me.ndiasxsemana)
        Me.gpsueldo.Controls.Add(Me.Label48)
        Me.gpsueldo.Controls.Add(Me.nhorasxdia)
        Me.gpsueldo.Controls.Add(Me.Label49)
        Me.gpsueldo.Controls.Add(Me.txbono1)
        Me.gpsueldo.Controls.Add(Me.Label50)
        Me.gpsueldo.Controls.Add(Me.txbono2i)
        Me.gpsueldo.Controls.Add(Me.Label51)
        Me.gpsueldo.Controls.Add(Me.lblcostopordia)
        Me.gpsueldo.Controls.Add(Me.Label53)
        Me.gpsueldo.Controls.Add(Me.lblcostoporhora)
        Me.gpsueldo.Controls.Add(Me.Label54)
        Me.gpsueldo.Controls.Add(Me.lblhorasporsemana)
        Me.gpsueldo.Controls.Add(Me.Label59)
        Me.gpsueldo.Controls.Add(Me.lblidsueldos)
        Me.gpsueldo.Controls.Add(Me.btnadd)
        Me.gpsueldo.Enabled = False
        Me.gpsueldo.Location = New System.Drawing.Point(580, 34)
        Me.gpsueldo.Name = "gpsueldo"
        Me.gpsueldo.Size = New System.Drawing.Size(395, 330)
        Me.gpsueldo.Text = "Sueldo"
        Me.gpsueldo.TabIndex = 2
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(10, 25)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(130, 15)
        Me.Label44.Text = "Descripción"
        Me.Label44.TabIndex = 0
        '
        'txtdetallesueldo
        '
        Me.txtdetallesueldo.Location = New System.Drawing.Point(150, 22)
        Me.txtdetallesueldo.Name = "txtdetallesueldo"
        Me.txtdetallesueldo.Size = New System.Drawing.Size(220, 20)
        Me.txtdetallesueldo.TabIndex = 1
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(10, 51)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(130, 15)
        Me.Label46.Text = "Sueldo mensual"
        Me.Label46.TabIndex = 2
        '
        'txtsueldobase
        '
        Me.txtsueldobase.Location = New System.Drawing.Point(150, 48)
        Me.txtsueldobase.Name = "txtsueldobase"
        Me.txtsueldobase.Size = New System.Drawing.Size(100, 20)
        Me.txtsueldobase.TabIndex = 3
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(10, 77)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(130, 15)
        Me.Label47.Text = "Días por semana"
        Me.Label47.TabIndex = 4
        '
        'ndiasxsemana
        '
        Me.ndiasxsemana.Maximum = 7
        Me.ndiasxsemana.Location = New System.Drawing.Point(150, 74)
        Me.ndiasxsemana.Name = "ndiasxsemana"
        Me.ndiasxsemana.Size = New System.Drawing.Size(100, 20)
        Me.ndiasxsemana.TabIndex = 5
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(10, 103)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(130, 15)
        Me.Label48.Text = "Horas por día"
        Me.Label48.TabIndex = 6
        '
        'nhorasxdia
        '
        Me.nhorasxdia.Maximum = 24
        Me.nhorasxdia.Location = New System.Drawing.Point(150, 100)
        Me.nhorasxdia.Name = "nhorasxdia"
        Me.nhorasxdia.Size = New System.Drawing.Size(100, 20)
        Me.nhorasxdia.TabIndex = 7
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(10, 129)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(130, 15)
        Me.Label49.Text = "Bono diario A"
        Me.Label49.TabIndex = 8
        '
        'txbono1
        '
        Me.txbono1.Location = New System.Drawing.Point(150, 126)
        Me.txbono1.Name = "txbono1"
        Me.txbono1.Size = New System.Drawing.Size(100, 20)
        Me.txbono1.TabIndex = 9
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(10, 155)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(130, 15)
        Me.Label50.Text = "Bono diario B"
        Me.Label50.TabIndex = 10
        '
        'txbono2i
        '
        Me.txbono2i.Location = New System.Drawing.Point(150, 152)
        Me.txbono2i.Name = "txbono2i"
        Me.txbono2i.Size = New System.Drawing.Size(100, 20)
        Me.txbono2i.TabIndex = 11
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(10, 181)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(130, 15)
        Me.Label51.Text = "Costo por día"
        Me.Label51.TabIndex = 12
        '
        'lblcostopordia
        '
        Me.lblcostopordia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblcostopordia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblcostopordia.Text = "0"
        Me.lblcostopordia.Location = New System.Drawing.Point(150, 178)
        Me.lblcostopordia.Name = "lblcostopordia"
        Me.lblcostopordia.Size = New System.Drawing.Size(100, 20)
        Me.lblcostopordia.TabIndex = 13
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(10, 207)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(130, 15)
        Me.Label53.Text = "Costo por hora"
        Me.Label53.TabIndex = 14
        '
        'lblcostoporhora
        '
        Me.lblcostoporhora.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblcostoporhora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblcostoporhora.Text = "0"
        Me.lblcostoporhora.Location = New System.Drawing.Point(150, 204)
        Me.lblcostoporhora.Name = "lblcostoporhora"
        Me.lblcostoporhora.Size = New System.Drawing.Size(100, 20)
        Me.lblcostoporhora.TabIndex = 15
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(10, 233)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(130, 15)
        Me.Label54.Text = "Horas por semana"
        Me.Label54.TabIndex = 16
        '
        'lblhorasporsemana
        '
        Me.lblhorasporsemana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblhorasporsemana.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblhorasporsemana.Text = "0"
        Me.lblhorasporsemana.Location = New System.Drawing.Point(150, 230)
        Me.lblhorasporsemana.Name = "lblhorasporsemana"
        Me.lblhorasporsemana.Size = New System.Drawing.Size(100, 20)
        Me.lblhorasporsemana.TabIndex = 17
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(10, 259)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(130, 15)
        Me.Label59.Text = "Perfil #"
        Me.Label59.TabIndex = 18
        '
        'lblidsueldos
        '
        Me.lblidsueldos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblidsueldos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblidsueldos.Text = "0"
        Me.lblidsueldos.Location = New System.Drawing.Point(150, 256)
        Me.lblidsueldos.Name = "lblidsueldos"
        Me.lblidsueldos.Size = New System.Drawing.Size(100, 20)
        Me.lblidsueldos.TabIndex = 19
        '
        'btnadd
        '
        Me.btnadd.Enabled = False
        Me.btnadd.Location = New System.Drawing.Point(150, 284)
        Me.btnadd.Name = "btnadd"
        Me.btnadd.Size = New System.Drawing.Size(100, 25)
        Me.btnadd.Text = "Añadir"
        Me.btnadd.TabIndex = 20
        '
        'tlg1
        '
        Me.tlg1.Controls.Add(Me.dbsueldoslist)
        Me.tlg1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlg1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlg1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tlg1.Enabled = False
        Me.tlg1.ColumnCount = 1
        Me.tlg1.RowCount = 1
        Me.tlg1.Location = New System.Drawing.Point(8, 370)
        Me.tlg1.Name = "tlg1"
        Me.tlg1.Size = New System.Drawing.Size(967, 200)
        Me.tlg1.TabIndex = 3
        '
        'dbsueldoslist
        '
        Me.dbsueldoslist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dbsueldoslist.AllowUserToAddRows = False
        Me.dbsueldoslist.AllowUserToDeleteRows = False
        Me.dbsueldoslist.ReadOnly = True
        Me.dbsueldoslist.MultiSelect = False
        Me.dbsueldoslist.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dbsueldoslist.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dbsueldoslist.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dbsueldoslist.Name = "dbsueldoslist"
        Me.dbsueldoslist.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label60)
        Me.TabPage5.Controls.Add(Me.date1)
        Me.TabPage5.Controls.Add(Me.Label61)
        Me.TabPage5.Controls.Add(Me.date2)
        Me.TabPage5.Controls.Add(Me.BTNBUSCAR)
        Me.TabPage5.Controls.Add(Me.Btnprint)
        Me.TabPage5.Controls.Add(Me.Btnexportar)
        Me.TabPage5.Controls.Add(Me.dbnomina)
        Me.TabPage5.Controls.Add(Me.lbla1)
        Me.TabPage5.Controls.Add(Me.lblp1)
        Me.TabPage5.Controls.Add(Me.lbla2)
        Me.TabPage5.Controls.Add(Me.lblp2)
        Me.TabPage5.Controls.Add(Me.lbla3)
        Me.TabPage5.Controls.Add(Me.lblp3)
        Me.TabPage5.Controls.Add(Me.lbla4)
        Me.TabPage5.Controls.Add(Me.lblp4)
        Me.TabPage5.Controls.Add(Me.lbla5)
        Me.TabPage5.Controls.Add(Me.lblp5)
        Me.TabPage5.Controls.Add(Me.lbla6)
        Me.TabPage5.Controls.Add(Me.lblp6)
        Me.TabPage5.Controls.Add(Me.lbla7)
        Me.TabPage5.Controls.Add(Me.lblp7)
        Me.TabPage5.Controls.Add(Me.lbla8)
        Me.TabPage5.Controls.Add(Me.lblp8)
        Me.TabPage5.Controls.Add(Me.lbla9)
        Me.TabPage5.Controls.Add(Me.lblp9)
        Me.TabPage5.Controls.Add(Me.lbla10)
        Me.TabPage5.Controls.Add(Me.lblp10)
        Me.TabPage5.Controls.Add(Me.lbla11)
        Me.TabPage5.Controls.Add(Me.lblp11)
        Me.TabPage5.Controls.Add(Me.lblb1)
        Me.TabPage5.Controls.Add(Me.lblpb1)
        Me.TabPage5.Controls.Add(Me.lblb2)
        Me.TabPage5.Controls.Add(Me.lblpb2)
        Me.TabPage5.Controls.Add(Me.lblb3)
        Me.TabPage5.Controls.Add(Me.lblpb3)
        Me.TabPage5.Controls.Add(Me.lblb4)
        Me.TabPage5.Controls.Add(Me.lblpb4)
        Me.TabPage5.Controls.Add(Me.lblb5)
        Me.TabPage5.Controls.Add(Me.lblpb5)
        Me.TabPage5.Controls.Add(Me.lblb6)
        Me.TabPage5.Controls.Add(Me.lblpb6)
        Me.TabPage5.Controls.Add(Me.lblb7)
        Me.TabPage5.Controls.Add(Me.lblpb7)
        Me.TabPage5.Controls.Add(Me.lblb8)
        Me.TabPage5.Controls.Add(Me.lblpb8)
        Me.TabPage5.Controls.Add(Me.lblb9)
        Me.TabPage5.Controls.Add(Me.lblpb9)
        Me.TabPage5.Controls.Add(Me.lblb10)
        Me.TabPage5.Controls.Add(Me.lblpb10)
        Me.TabPage5.Controls.Add(Me.lblb11)
        Me.TabPage5.Controls.Add(Me.lblpb11)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(992, 590)
        Me.TabPage5.Text = "Nómina"
        Me.TabPage5.TabIndex = 3
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(8, 11)
        Me.Label60.Name = "Label60"
        Me.Label60.Text = "Desde"
        Me.Label60.TabIndex = 0
        '
        'date1
        '
        Me.date1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.date1.Location = New System.Drawing.Point(55, 8)
        Me.date1.Name = "date1"
        Me.date1.Size = New System.Drawing.Size(110, 20)
        Me.date1.TabIndex = 1
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(175, 11)
        Me.Label61.Name = "Label61"
        Me.Label61.Text = "Hasta"
        Me.Label61.TabIndex = 2
        '
        'date2
        '
        Me.date2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.date2.Location = New System.Drawing.Point(220, 8)
        Me.date2.Name = "date2"
        Me.date2.Size = New System.Drawing.Size(110, 20)
        Me.date2.TabIndex = 3
        '
        'BTNBUSCAR
        '
        Me.BTNBUSCAR.Location = New System.Drawing.Point(345, 6)
        Me.BTNBUSCAR.Name = "BTNBUSCAR"
        Me.BTNBUSCAR.Size = New System.Drawing.Size(90, 25)
        Me.BTNBUSCAR.Text = "Buscar"
        Me.BTNBUSCAR.TabIndex = 4
        '
        'Btnprint
        '
        Me.Btnprint.Location = New System.Drawing.Point(440, 6)
        Me.Btnprint.Name = "Btnprint"
        Me.Btnprint.Size = New System.Drawing.Size(90, 25)
        Me.Btnprint.Text = "Imprimir"
        Me.Btnprint.TabIndex = 5
        '
        'Btnexportar
        '
        Me.Btnexportar.Location = New System.Drawing.Point(535, 6)
        Me.Btnexportar.Name = "Btnexportar"
        Me.Btnexportar.Size = New System.Drawing.Size(90, 25)
        Me.Btnexportar.Text = "Exportar"
        Me.Btnexportar.TabIndex = 6
        '
        'dbnomina
        '
        Me.dbnomina.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.dbnomina.AllowUserToAddRows = False
        Me.dbnomina.AllowUserToDeleteRows = False
        Me.dbnomina.ReadOnly = True
        Me.dbnomina.MultiSelect = False
        Me.dbnomina.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dbnomina.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dbnomina.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dbnomina.Location = New System.Drawing.Point(8, 36)
        Me.dbnomina.Name = "dbnomina"
        Me.dbnomina.Size = New System.Drawing.Size(975, 420)
        Me.dbnomina.TabIndex = 7
        '
        'lbla1
        '
        Me.lbla1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lbla1.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbla1.Location = New System.Drawing.Point(8, 462)
        Me.lbla1.Name = "lbla1"
        Me.lbla1.Size = New System.Drawing.Size(86, 15)
        Me.lbla1.Text = ""
        Me.lbla1.TabIndex = 8
        '
        'lblp1
        '
        Me.lblp1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblp1.Location = New System.Drawing.Point(8, 479)
        Me.lblp1.Name = "lblp1"
        Me.lblp1.Size = New System.Drawing.Size(86, 20)
        Me.lblp1.Text = ""
        Me.lblp1.TabIndex = 9
        '
        'lbla2
        '
        Me.lbla2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lbla2.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbla2.Location = New System.Drawing.Point(96, 462)
        Me.lbla2.Name = "lbla2"
        Me.lbla2.Size = New System.Drawing.Size(86, 15)
        Me.lbla2.Text = ""
        Me.lbla2.TabIndex = 10
        '
        'lblp2
        '
        Me.lblp2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblp2.Location = New System.Drawing.Point(96, 479)
        Me.lblp2.Name = "lblp2"
        Me.lblp2.Size = New System.Drawing.Size(86, 20)
        Me.lblp2.Text = ""
        Me.lblp2.TabIndex = 11
        '
        'lbla3
        '
        Me.lbla3.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lbla3.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbla3.Location = New System.Drawing.Point(184, 462)
        Me.lbla3.Name = "lbla3"
        Me.lbla3.Size = New System.Drawing.Size(86, 15)
        Me.lbla3.Text = ""
        Me.lbla3.TabIndex = 12
        '
        'lblp3
        '
        Me.lblp3.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblp3.Location = New System.Drawing.Point(184, 479)
        Me.lblp3.Name = "lblp3"
        Me.lblp3.Size = New System.Drawing.Size(86, 20)
        Me.lblp3.Text = ""
        Me.lblp3.TabIndex = 13
        '
        'lbla4
        '
        Me.lbla4.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lbla4.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbla4.Location = New System.Drawing.Point(272, 462)
        Me.lbla4.Name = "lbla4"
        Me.lbla4.Size = New System.Drawing.Size(86, 15)
        Me.lbla4.Text = ""
        Me.lbla4.TabIndex = 14
        '
        'lblp4
        '
        Me.lblp4.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblp4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblp4.Location = New System.Drawing.Point(272, 479)
        Me.lblp4.Name = "lblp4"
        Me.lblp4.Size = New System.Drawing.Size(86, 20)
        Me.lblp4.Text = ""
        Me.lblp4.TabIndex = 15
        '
        'lbla5
        '
        Me.lbla5.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lbla5.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbla5.Location = New System.Drawing.Point(360, 462)
        Me.lbla5.Name = "lbla5"
        Me.lbla5.Size = New System.Drawing.Size(86, 15)
        Me.lbla5.Text = ""
        Me.lbla5.TabIndex = 16
        '
        'lblp5
        '
        Me.lblp5.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblp5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblp5.Location = New System.Drawing.Point(360, 479)
        Me.lblp5.Name = "lblp5"
        Me.lblp5.Size = New System.Drawing.Size(86, 20)
        Me.lblp5.Text = ""
        Me.lblp5.TabIndex = 17
        '
        'lbla6
        '
        Me.lbla6.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lbla6.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbla6.Location = New System.Drawing.Point(448, 462)
        Me.lbla6.Name = "lbla6"
        Me.lbla6.Size = New System.Drawing.Size(86, 15)
        Me.lbla6.Text = ""
        Me.lbla6.TabIndex = 18
        '
        'lblp6
        '
        Me.lblp6.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblp6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblp6.Location = New System.Drawing.Point(448, 479)
        Me.lblp6.Name = "lblp6"
        Me.lblp6.Size = New System.Drawing.Size(86, 20)
        Me.lblp6.Text = ""
        Me.lblp6.TabIndex = 19
        '
        'lbla7
        '
        Me.lbla7.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lbla7.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbla7.Location = New System.Drawing.Point(536, 462)
        Me.lbla7.Name = "lbla7"
        Me.lbla7.Size = New System.Drawing.Size(86, 15)
        Me.lbla7.Text = ""
        Me.lbla7.TabIndex = 20
        '
        'lblp7
        '
        Me.lblp7.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblp7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblp7.Location = New System.Drawing.Point(536, 479)
        Me.lblp7.Name = "lblp7"
        Me.lblp7.Size = New System.Drawing.Size(86, 20)
        Me.lblp7.Text = ""
        Me.lblp7.TabIndex = 21
        '
        'lbla8
        '
        Me.lbla8.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lbla8.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbla8.Location = New System.Drawing.Point(624, 462)
        Me.lbla8.Name = "lbla8"
        Me.lbla8.Size = New System.Drawing.Size(86, 15)
        Me.lbla8.Text = ""
        Me.lbla8.TabIndex = 22
        '
        'lblp8
        '
        Me.lblp8.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblp8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblp8.Location = New System.Drawing.Point(624, 479)
        Me.lblp8.Name = "lblp8"
        Me.lblp8.Size = New System.Drawing.Size(86, 20)
        Me.lblp8.Text = ""
        Me.lblp8.TabIndex = 23
        '
        'lbla9
        '
        Me.lbla9.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lbla9.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbla9.Location = New System.Drawing.Point(712, 462)
        Me.lbla9.Name = "lbla9"
        Me.lbla9.Size = New System.Drawing.Size(86, 15)
        Me.lbla9.Text = ""
        Me.lbla9.TabIndex = 24
        '
        'lblp9
        '
        Me.lblp9.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblp9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblp9.Location = New System.Drawing.Point(712, 479)
        Me.lblp9.Name = "lblp9"
        Me.lblp9.Size = New System.Drawing.Size(86, 20)
        Me.lblp9.Text = ""
        Me.lblp9.TabIndex = 25
        '
        'lbla10
        '
        Me.lbla10.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lbla10.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbla10.Location = New System.Drawing.Point(800, 462)
        Me.lbla10.Name = "lbla10"
        Me.lbla10.Size = New System.Drawing.Size(86, 15)
        Me.lbla10.Text = ""
        Me.lbla10.TabIndex = 26
        '
        'lblp10
        '
        Me.lblp10.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblp10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblp10.Location = New System.Drawing.Point(800, 479)
        Me.lblp10.Name = "lblp10"
        Me.lblp10.Size = New System.Drawing.Size(86, 20)
        Me.lblp10.Text = ""
        Me.lblp10.TabIndex = 27
        '
        'lbla11
        '
        Me.lbla11.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lbla11.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbla11.Location = New System.Drawing.Point(888, 462)
        Me.lbla11.Name = "lbla11"
        Me.lbla11.Size = New System.Drawing.Size(86, 15)
        Me.lbla11.Text = ""
        Me.lbla11.TabIndex = 28
        '
        'lblp11
        '
        Me.lblp11.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblp11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblp11.Location = New System.Drawing.Point(888, 479)
        Me.lblp11.Name = "lblp11"
        Me.lblp11.Size = New System.Drawing.Size(86, 20)
        Me.lblp11.Text = ""
        Me.lblp11.TabIndex = 29
        '
        'lblb1
        '
        Me.lblb1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblb1.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblb1.Location = New System.Drawing.Point(8, 518)
        Me.lblb1.Name = "lblb1"
        Me.lblb1.Size = New System.Drawing.Size(86, 15)
        Me.lblb1.Text = ""
        Me.lblb1.TabIndex = 30
        '
        'lblpb1
        '
        Me.lblpb1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblpb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpb1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpb1.Location = New System.Drawing.Point(8, 535)
        Me.lblpb1.Name = "lblpb1"
        Me.lblpb1.Size = New System.Drawing.Size(86, 20)
        Me.lblpb1.Text = ""
        Me.lblpb1.TabIndex = 31
        '
        'lblb2
        '
        Me.lblb2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblb2.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblb2.Location = New System.Drawing.Point(96, 518)
        Me.lblb2.Name = "lblb2"
        Me.lblb2.Size = New System.Drawing.Size(86, 15)
        Me.lblb2.Text = ""
        Me.lblb2.TabIndex = 32
        '
        'lblpb2
        '
        Me.lblpb2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblpb2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpb2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpb2.Location = New System.Drawing.Point(96, 535)
        Me.lblpb2.Name = "lblpb2"
        Me.lblpb2.Size = New System.Drawing.Size(86, 20)
        Me.lblpb2.Text = ""
        Me.lblpb2.TabIndex = 33
        '
        'lblb3
        '
        Me.lblb3.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblb3.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblb3.Location = New System.Drawing.Point(184, 518)
        Me.lblb3.Name = "lblb3"
        Me.lblb3.Size = New System.Drawing.Size(86, 15)
        Me.lblb3.Text = ""
        Me.lblb3.TabIndex = 34
        '
        'lblpb3
        '
        Me.lblpb3.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblpb3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpb3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpb3.Location = New System.Drawing.Point(184, 535)
        Me.lblpb3.Name = "lblpb3"
        Me.lblpb3.Size = New System.Drawing.Size(86, 20)
        Me.lblpb3.Text = ""
        Me.lblpb3.TabIndex = 35
        '
        'lblb4
        '
        Me.lblb4.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblb4.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblb4.Location = New System.Drawing.Point(272, 518)
        Me.lblb4.Name = "lblb4"
        Me.lblb4.Size = New System.Drawing.Size(86, 15)
        Me.lblb4.Text = ""
        Me.lblb4.TabIndex = 36
        '
        'lblpb4
        '
        Me.lblpb4.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblpb4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpb4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpb4.Location = New System.Drawing.Point(272, 535)
        Me.lblpb4.Name = "lblpb4"
        Me.lblpb4.Size = New System.Drawing.Size(86, 20)
        Me.lblpb4.Text = ""
        Me.lblpb4.TabIndex = 37
        '
        'lblb5
        '
        Me.lblb5.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblb5.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblb5.Location = New System.Drawing.Point(360, 518)
        Me.lblb5.Name = "lblb5"
        Me.lblb5.Size = New System.Drawing.Size(86, 15)
        Me.lblb5.Text = ""
        Me.lblb5.TabIndex = 38
        '
        'lblpb5
        '
        Me.lblpb5.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblpb5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpb5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpb5.Location = New System.Drawing.Point(360, 535)
        Me.lblpb5.Name = "lblpb5"
        Me.lblpb5.Size = New System.Drawing.Size(86, 20)
        Me.lblpb5.Text = ""
        Me.lblpb5.TabIndex = 39
        '
        'lblb6
        '
        Me.lblb6.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblb6.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblb6.Location = New System.Drawing.Point(448, 518)
        Me.lblb6.Name = "lblb6"
        Me.lblb6.Size = New System.Drawing.Size(86, 15)
        Me.lblb6.Text = ""
        Me.lblb6.TabIndex = 40
        '
        'lblpb6
        '
        Me.lblpb6.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblpb6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpb6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpb6.Location = New System.Drawing.Point(448, 535)
        Me.lblpb6.Name = "lblpb6"
        Me.lblpb6.Size = New System.Drawing.Size(86, 20)
        Me.lblpb6.Text = ""
        Me.lblpb6.TabIndex = 41
        '
        'lblb7
        '
        Me.lblb7.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblb7.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblb7.Location = New System.Drawing.Point(536, 518)
        Me.lblb7.Name = "lblb7"
        Me.lblb7.Size = New System.Drawing.Size(86, 15)
        Me.lblb7.Text = ""
        Me.lblb7.TabIndex = 42
        '
        'lblpb7
        '
        Me.lblpb7.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblpb7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpb7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpb7.Location = New System.Drawing.Point(536, 535)
        Me.lblpb7.Name = "lblpb7"
        Me.lblpb7.Size = New System.Drawing.Size(86, 20)
        Me.lblpb7.Text = ""
        Me.lblpb7.TabIndex = 43
        '
        'lblb8
        '
        Me.lblb8.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblb8.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblb8.Location = New System.Drawing.Point(624, 518)
        Me.lblb8.Name = "lblb8"
        Me.lblb8.Size = New System.Drawing.Size(86, 15)
        Me.lblb8.Text = ""
        Me.lblb8.TabIndex = 44
        '
        'lblpb8
        '
        Me.lblpb8.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblpb8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpb8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpb8.Location = New System.Drawing.Point(624, 535)
        Me.lblpb8.Name = "lblpb8"
        Me.lblpb8.Size = New System.Drawing.Size(86, 20)
        Me.lblpb8.Text = ""
        Me.lblpb8.TabIndex = 45
        '
        'lblb9
        '
        Me.lblb9.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblb9.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblb9.Location = New System.Drawing.Point(712, 518)
        Me.lblb9.Name = "lblb9"
        Me.lblb9.Size = New System.Drawing.Size(86, 15)
        Me.lblb9.Text = ""
        Me.lblb9.TabIndex = 46
        '
        'lblpb9
        '
        Me.lblpb9.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblpb9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpb9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpb9.Location = New System.Drawing.Point(712, 535)
        Me.lblpb9.Name = "lblpb9"
        Me.lblpb9.Size = New System.Drawing.Size(86, 20)
        Me.lblpb9.Text = ""
        Me.lblpb9.TabIndex = 47
        '
        'lblb10
        '
        Me.lblb10.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblb10.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblb10.Location = New System.Drawing.Point(800, 518)
        Me.lblb10.Name = "lblb10"
        Me.lblb10.Size = New System.Drawing.Size(86, 15)
        Me.lblb10.Text = ""
        Me.lblb10.TabIndex = 48
        '
        'lblpb10
        '
        Me.lblpb10.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblpb10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpb10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpb10.Location = New System.Drawing.Point(800, 535)
        Me.lblpb10.Name = "lblpb10"
        Me.lblpb10.Size = New System.Drawing.Size(86, 20)
        Me.lblpb10.Text = ""
        Me.lblpb10.TabIndex = 49
        '
        'lblb11
        '
        Me.lblb11.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblb11.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblb11.Location = New System.Drawing.Point(888, 518)
        Me.lblb11.Name = "lblb11"
        Me.lblb11.Size = New System.Drawing.Size(86, 15)
        Me.lblb11.Text = ""
        Me.lblb11.TabIndex = 50
        '
        'lblpb11
        '
        Me.lblpb11.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblpb11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpb11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpb11.Location = New System.Drawing.Point(888, 535)
        Me.lblpb11.Name = "lblpb11"
        Me.lblpb11.Size = New System.Drawing.Size(86, 20)
        Me.lblpb11.Text = ""
        Me.lblpb11.TabIndex = 51
        '
        'empleados
        '
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label86)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 660)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "empleados"
        Me.Text = "Nómina de Empleados"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
