Partial Class Main
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnucaja = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuabrir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucerrar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuline21 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuinfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.CajaChicaValoresAcumuladosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuline31 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuopenbox = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuline33 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnusalir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuventas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuvender = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuModext1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PedidosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentosPorFacturarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucotiza = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuline6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnudevolverventa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubuscarT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubuscaproductos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubuscarservicios = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubuscaclientes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubuscapacientes = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuscarMedicosYProfesioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuctas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuclientesctas = New System.Windows.Forms.ToolStripMenuItem()
        Me.CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorPagarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuproveectas = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorPagarToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuavanced = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuclientesall = New System.Windows.Forms.ToolStripMenuItem()
        Me.FichaDeClientesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClientesPorGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnupacientesall = New System.Windows.Forms.ToolStripMenuItem()
        Me.FichaDePacientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CartasAvalRegistradasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoriasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MedicosYProfesionalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FichaDeProfesionalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EspecialidadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnufiscal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ProductosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DepartamentosYMarcasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComprasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucompranalizar = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalisisDeComprasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompararListasDePreciosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrdenesDeCompraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecepciónDeMercancíaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuajustarinv = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnutrasladar = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrasladarProductosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecepciónDeTrasladosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProcesosDeProducciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.InventariosDeServiciosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComprasGastosServiciosOProductosQueNoAfectanElInventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrdenesDeServicioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EquiposYMobiliarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventarioDeEquiposYMobiliarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuInsumos = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCososFijos = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuprovee = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProveedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PagoAProveedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucomisiones = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmpleadosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuline = New System.Windows.Forms.ToolStripSeparator()
        Me.RetenMnuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RetencionesIVAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRetIvaEmite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRetIvaRecibe = New System.Windows.Forms.ToolStripMenuItem()
        Me.RetencionesPorRecibirDelClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RetencionesISLRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRetISLREmite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRetISLRRecibe = New System.Windows.Forms.ToolStripMenuItem()
        Me.RetencionesMunicipalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmisiónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuparametros = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsuariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuline4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelecciónDeEmpresaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SucursalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListarSucursalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilialMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListarFilial = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuutilidades = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuditoriaSeniatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnusavedcopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatosDelServidorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportarBaseDeDatosAPartirDeArchivosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefinirTasaDeCambioDeMonedasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnureportes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeDocumentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteFinancieroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudetalles = New System.Windows.Forms.ToolStripMenuItem()
        Me.BalanceAdministrativoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRepEmpresas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuRepEgresos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnumisce = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucalculadora = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucheqdep = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnusendcorreo = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnviarSMSMasivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuetiquetas22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColocarUnMensajeDeRecordatorioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotificacionesYAlertasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PublicidadAleatoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormularioDeProveedorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuotrasintegrad = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuvpos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuconteoManualVendidoDiario = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuayuda = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBuscarHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuauxilio = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuactivarSofware = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrtime = New System.Windows.Forms.Timer(Me.components)
        Me.vPORT = New System.IO.Ports.SerialPort(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnFinSucursal = New System.Windows.Forms.Button()
        Me.pblogomain = New System.Windows.Forms.PictureBox()
        Me.lblconfiguration = New System.Windows.Forms.Label()
        Me.LBLSUC = New System.Windows.Forms.Label()
        Me.lblhora = New System.Windows.Forms.Label()
        Me.Lblfecat = New System.Windows.Forms.Label()
        Me._captions_2 = New System.Windows.Forms.Label()
        Me.LblFecaja = New System.Windows.Forms.Label()
        Me.Lblestado = New System.Windows.Forms.Label()
        Me._captions_1 = New System.Windows.Forms.Label()
        Me.lblcaptions = New System.Windows.Forms.Label()
        Me.PrTBalanza = New System.IO.Ports.SerialPort(Me.components)
        Me.TMRENVOCA = New System.Windows.Forms.Timer(Me.components)
        Me.PrGaveta = New System.IO.Ports.SerialPort(Me.components)
        Me.PrtDisplay = New System.IO.Ports.SerialPort(Me.components)
        Me.Tlmain = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.Tlb1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.LblVtasades = New System.Windows.Forms.ToolStripLabel()
        Me.LblTasaMain = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlexit = New System.Windows.Forms.ToolStripButton()
        Me.LibroResumenDeIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LibrosDeVentaCompraYResumenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LibroDeEntradasSalidasYAjustesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckListDeDeberesFormalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pblogomain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tlmain.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucaja, Me.mnuventas, Me.mnubuscarT, Me.mnuctas, Me.mnuavanced, Me.mnureportes, Me.mnumisce, Me.mnuayuda})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(792, 24)
        Me.MainMenu1.TabIndex = 36
        '
        'mnucaja
        '
        Me.mnucaja.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuabrir, Me.mnucerrar, Me.mnuline21, Me.mnuinfo, Me.CajaChicaValoresAcumuladosToolStripMenuItem, Me.mnuline31, Me.mnuopenbox, Me.mnuline33, Me.mnusalir})
        Me.mnucaja.Name = "mnucaja"
        Me.mnucaja.Size = New System.Drawing.Size(36, 20)
        Me.mnucaja.Text = "&Dia"
        '
        'mnuabrir
        '
        Me.mnuabrir.Name = "mnuabrir"
        Me.mnuabrir.Size = New System.Drawing.Size(202, 22)
        Me.mnuabrir.Text = "Iniciar &Dia  "
        '
        'mnucerrar
        '
        Me.mnucerrar.Name = "mnucerrar"
        Me.mnucerrar.Size = New System.Drawing.Size(202, 22)
        Me.mnucerrar.Text = "&Finalizar Día"
        '
        'mnuline21
        '
        Me.mnuline21.Name = "mnuline21"
        Me.mnuline21.Size = New System.Drawing.Size(199, 6)
        '
        'mnuinfo
        '
        Me.mnuinfo.Name = "mnuinfo"
        Me.mnuinfo.Size = New System.Drawing.Size(202, 22)
        Me.mnuinfo.Text = "Estaciones y Operadores"
        '
        'CajaChicaValoresAcumuladosToolStripMenuItem
        '
        Me.CajaChicaValoresAcumuladosToolStripMenuItem.Name = "CajaChicaValoresAcumuladosToolStripMenuItem"
        Me.CajaChicaValoresAcumuladosToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.CajaChicaValoresAcumuladosToolStripMenuItem.Text = "Caja Chica"
        '
        'mnuline31
        '
        Me.mnuline31.Name = "mnuline31"
        Me.mnuline31.Size = New System.Drawing.Size(199, 6)
        '
        'mnuopenbox
        '
        Me.mnuopenbox.Name = "mnuopenbox"
        Me.mnuopenbox.Size = New System.Drawing.Size(202, 22)
        Me.mnuopenbox.Text = "Abrir Cajón de Dinero"
        '
        'mnuline33
        '
        Me.mnuline33.Name = "mnuline33"
        Me.mnuline33.Size = New System.Drawing.Size(199, 6)
        '
        'mnusalir
        '
        Me.mnusalir.Name = "mnusalir"
        Me.mnusalir.Size = New System.Drawing.Size(202, 22)
        Me.mnusalir.Text = "&Cerrar Programa"
        '
        'mnuventas
        '
        Me.mnuventas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuvender, Me.MnuModext1, Me.ToolStripSeparator4, Me.PedidosToolStripMenuItem, Me.DocumentosPorFacturarToolStripMenuItem, Me.mnucotiza, Me.mnuline6, Me.mnudevolverventa})
        Me.mnuventas.Name = "mnuventas"
        Me.mnuventas.Size = New System.Drawing.Size(53, 20)
        Me.mnuventas.Text = "&Ventas"
        '
        'mnuvender
        '
        Me.mnuvender.Name = "mnuvender"
        Me.mnuvender.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuvender.Size = New System.Drawing.Size(248, 22)
        Me.mnuvender.Text = "&Vender"
        '
        'MnuModext1
        '
        Me.MnuModext1.Name = "MnuModext1"
        Me.MnuModext1.Size = New System.Drawing.Size(248, 22)
        Me.MnuModext1.Text = "Parking Control"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(245, 6)
        '
        'PedidosToolStripMenuItem
        '
        Me.PedidosToolStripMenuItem.Name = "PedidosToolStripMenuItem"
        Me.PedidosToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.PedidosToolStripMenuItem.Text = "Pedidos"
        '
        'DocumentosPorFacturarToolStripMenuItem
        '
        Me.DocumentosPorFacturarToolStripMenuItem.Name = "DocumentosPorFacturarToolStripMenuItem"
        Me.DocumentosPorFacturarToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.DocumentosPorFacturarToolStripMenuItem.Text = "Documentos por Facturar"
        '
        'mnucotiza
        '
        Me.mnucotiza.Name = "mnucotiza"
        Me.mnucotiza.Size = New System.Drawing.Size(248, 22)
        Me.mnucotiza.Text = "Cotizaciones y Presupuestos"
        '
        'mnuline6
        '
        Me.mnuline6.Name = "mnuline6"
        Me.mnuline6.Size = New System.Drawing.Size(245, 6)
        '
        'mnudevolverventa
        '
        Me.mnudevolverventa.Name = "mnudevolverventa"
        Me.mnudevolverventa.Size = New System.Drawing.Size(248, 22)
        Me.mnudevolverventa.Text = "Devoluciones  - Notas de Credito"
        '
        'mnubuscarT
        '
        Me.mnubuscarT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnubuscaproductos, Me.mnubuscarservicios, Me.mnubuscaclientes, Me.mnubuscapacientes, Me.BuscarMedicosYProfesioToolStripMenuItem})
        Me.mnubuscarT.Name = "mnubuscarT"
        Me.mnubuscarT.Size = New System.Drawing.Size(71, 20)
        Me.mnubuscarT.Text = "&Busqueda"
        '
        'mnubuscaproductos
        '
        Me.mnubuscaproductos.Name = "mnubuscaproductos"
        Me.mnubuscaproductos.Size = New System.Drawing.Size(239, 22)
        Me.mnubuscaproductos.Text = "&Buscar Productos"
        '
        'mnubuscarservicios
        '
        Me.mnubuscarservicios.Name = "mnubuscarservicios"
        Me.mnubuscarservicios.Size = New System.Drawing.Size(239, 22)
        Me.mnubuscarservicios.Text = "Buscar Servicios"
        '
        'mnubuscaclientes
        '
        Me.mnubuscaclientes.Name = "mnubuscaclientes"
        Me.mnubuscaclientes.Size = New System.Drawing.Size(239, 22)
        Me.mnubuscaclientes.Text = "Buscar Clientes"
        '
        'mnubuscapacientes
        '
        Me.mnubuscapacientes.Name = "mnubuscapacientes"
        Me.mnubuscapacientes.Size = New System.Drawing.Size(239, 22)
        Me.mnubuscapacientes.Text = "Buscar Pacientes"
        '
        'BuscarMedicosYProfesioToolStripMenuItem
        '
        Me.BuscarMedicosYProfesioToolStripMenuItem.Name = "BuscarMedicosYProfesioToolStripMenuItem"
        Me.BuscarMedicosYProfesioToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.BuscarMedicosYProfesioToolStripMenuItem.Text = "Buscar Medicos y Profesionales"
        '
        'mnuctas
        '
        Me.mnuctas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuclientesctas, Me.mnuproveectas})
        Me.mnuctas.Name = "mnuctas"
        Me.mnuctas.Size = New System.Drawing.Size(62, 20)
        Me.mnuctas.Text = "Cuen&tas"
        '
        'mnuclientesctas
        '
        Me.mnuclientesctas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CToolStripMenuItem, Me.PorPagarToolStripMenuItem})
        Me.mnuclientesctas.Name = "mnuclientesctas"
        Me.mnuclientesctas.Size = New System.Drawing.Size(139, 22)
        Me.mnuclientesctas.Text = " Clientes"
        '
        'CToolStripMenuItem
        '
        Me.CToolStripMenuItem.Name = "CToolStripMenuItem"
        Me.CToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.CToolStripMenuItem.Text = "Por Cobrar"
        '
        'PorPagarToolStripMenuItem
        '
        Me.PorPagarToolStripMenuItem.Name = "PorPagarToolStripMenuItem"
        Me.PorPagarToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.PorPagarToolStripMenuItem.Text = "Por Pagar"
        '
        'mnuproveectas
        '
        Me.mnuproveectas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PorPagarToolStripMenuItem1})
        Me.mnuproveectas.Name = "mnuproveectas"
        Me.mnuproveectas.Size = New System.Drawing.Size(139, 22)
        Me.mnuproveectas.Text = "Proveedores"
        '
        'PorPagarToolStripMenuItem1
        '
        Me.PorPagarToolStripMenuItem1.Name = "PorPagarToolStripMenuItem1"
        Me.PorPagarToolStripMenuItem1.Size = New System.Drawing.Size(125, 22)
        Me.PorPagarToolStripMenuItem1.Text = "Por Pagar"
        '
        'mnuavanced
        '
        Me.mnuavanced.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuclientesall, Me.mnupacientesall, Me.MedicosYProfesionalesToolStripMenuItem, Me.mnufiscal, Me.ToolStripSeparator6, Me.ProductosToolStripMenuItem, Me.EquiposYMobiliarioToolStripMenuItem, Me.ToolStripSeparator1, Me.mnuprovee, Me.mnucomisiones, Me.EmpleadosToolStripMenuItem1, Me.mnuline, Me.LibroResumenDeIvaToolStripMenuItem, Me.RetenMnuItem, Me.ToolStripSeparator3, Me.mnuparametros, Me.UsuariosToolStripMenuItem, Me.mnuline4, Me.SelecciónDeEmpresaToolStripMenuItem, Me.SucursalesToolStripMenuItem, Me.mnuFilialMain, Me.ToolStripSeparator5, Me.mnuutilidades})
        Me.mnuavanced.Name = "mnuavanced"
        Me.mnuavanced.Size = New System.Drawing.Size(76, 20)
        Me.mnuavanced.Text = "&Avanzados"
        '
        'mnuclientesall
        '
        Me.mnuclientesall.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FichaDeClientesToolStripMenuItem1, Me.ClientesPorGruposToolStripMenuItem})
        Me.mnuclientesall.Name = "mnuclientesall"
        Me.mnuclientesall.Size = New System.Drawing.Size(296, 22)
        Me.mnuclientesall.Text = "Clientes"
        '
        'FichaDeClientesToolStripMenuItem1
        '
        Me.FichaDeClientesToolStripMenuItem1.Name = "FichaDeClientesToolStripMenuItem1"
        Me.FichaDeClientesToolStripMenuItem1.Size = New System.Drawing.Size(208, 22)
        Me.FichaDeClientesToolStripMenuItem1.Text = "Ficha de Clientes"
        '
        'ClientesPorGruposToolStripMenuItem
        '
        Me.ClientesPorGruposToolStripMenuItem.Name = "ClientesPorGruposToolStripMenuItem"
        Me.ClientesPorGruposToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ClientesPorGruposToolStripMenuItem.Text = "Grupo o Zona de Clientes"
        '
        'mnupacientesall
        '
        Me.mnupacientesall.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FichaDePacientesToolStripMenuItem, Me.CartasAvalRegistradasToolStripMenuItem, Me.HistoriasToolStripMenuItem})
        Me.mnupacientesall.Name = "mnupacientesall"
        Me.mnupacientesall.Size = New System.Drawing.Size(296, 22)
        Me.mnupacientesall.Text = "Pacientes"
        '
        'FichaDePacientesToolStripMenuItem
        '
        Me.FichaDePacientesToolStripMenuItem.Name = "FichaDePacientesToolStripMenuItem"
        Me.FichaDePacientesToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.FichaDePacientesToolStripMenuItem.Text = "Datos de Pacientes"
        '
        'CartasAvalRegistradasToolStripMenuItem
        '
        Me.CartasAvalRegistradasToolStripMenuItem.Name = "CartasAvalRegistradasToolStripMenuItem"
        Me.CartasAvalRegistradasToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.CartasAvalRegistradasToolStripMenuItem.Text = "Cartas Aval Registradas"
        '
        'HistoriasToolStripMenuItem
        '
        Me.HistoriasToolStripMenuItem.Name = "HistoriasToolStripMenuItem"
        Me.HistoriasToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.HistoriasToolStripMenuItem.Text = "Historias (En Desarrollo)"
        '
        'MedicosYProfesionalesToolStripMenuItem
        '
        Me.MedicosYProfesionalesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FichaDeProfesionalesToolStripMenuItem, Me.EspecialidadesToolStripMenuItem})
        Me.MedicosYProfesionalesToolStripMenuItem.Name = "MedicosYProfesionalesToolStripMenuItem"
        Me.MedicosYProfesionalesToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.MedicosYProfesionalesToolStripMenuItem.Text = "Medicos y Profesionales"
        '
        'FichaDeProfesionalesToolStripMenuItem
        '
        Me.FichaDeProfesionalesToolStripMenuItem.Name = "FichaDeProfesionalesToolStripMenuItem"
        Me.FichaDeProfesionalesToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.FichaDeProfesionalesToolStripMenuItem.Text = "Datos de Profesionales"
        '
        'EspecialidadesToolStripMenuItem
        '
        Me.EspecialidadesToolStripMenuItem.Name = "EspecialidadesToolStripMenuItem"
        Me.EspecialidadesToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.EspecialidadesToolStripMenuItem.Text = "Especialidades"
        '
        'mnufiscal
        '
        Me.mnufiscal.Name = "mnufiscal"
        Me.mnufiscal.Size = New System.Drawing.Size(296, 22)
        Me.mnufiscal.Text = "Consola de Control de Impresoras Fiscales"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(293, 6)
        '
        'ProductosToolStripMenuItem
        '
        Me.ProductosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DepartamentosYMarcasToolStripMenuItem, Me.InventariosToolStripMenuItem, Me.ComprasToolStripMenuItem, Me.mnucompranalizar, Me.OrdenesDeCompraToolStripMenuItem, Me.RecepciónDeMercancíaToolStripMenuItem, Me.mnuajustarinv, Me.mnutrasladar, Me.ProcesosDeProducciónToolStripMenuItem, Me.ToolStripSeparator7, Me.InventariosDeServiciosToolStripMenuItem, Me.ComprasGastosServiciosOProductosQueNoAfectanElInventarioToolStripMenuItem, Me.OrdenesDeServicioToolStripMenuItem})
        Me.ProductosToolStripMenuItem.Name = "ProductosToolStripMenuItem"
        Me.ProductosToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.ProductosToolStripMenuItem.Text = "Productos y Servicios"
        '
        'DepartamentosYMarcasToolStripMenuItem
        '
        Me.DepartamentosYMarcasToolStripMenuItem.Name = "DepartamentosYMarcasToolStripMenuItem"
        Me.DepartamentosYMarcasToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.DepartamentosYMarcasToolStripMenuItem.Text = "Departamentos y Marcas"
        '
        'InventariosToolStripMenuItem
        '
        Me.InventariosToolStripMenuItem.Name = "InventariosToolStripMenuItem"
        Me.InventariosToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.InventariosToolStripMenuItem.Text = "Inventario de Productos"
        '
        'ComprasToolStripMenuItem
        '
        Me.ComprasToolStripMenuItem.Name = "ComprasToolStripMenuItem"
        Me.ComprasToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.ComprasToolStripMenuItem.Text = "Compras de Productos"
        '
        'mnucompranalizar
        '
        Me.mnucompranalizar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnalisisDeComprasToolStripMenuItem, Me.CompararListasDePreciosToolStripMenuItem})
        Me.mnucompranalizar.Name = "mnucompranalizar"
        Me.mnucompranalizar.Size = New System.Drawing.Size(234, 22)
        Me.mnucompranalizar.Text = "Analisis de Compras"
        '
        'AnalisisDeComprasToolStripMenuItem
        '
        Me.AnalisisDeComprasToolStripMenuItem.Name = "AnalisisDeComprasToolStripMenuItem"
        Me.AnalisisDeComprasToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.AnalisisDeComprasToolStripMenuItem.Text = "Recomendaciones en compras"
        '
        'CompararListasDePreciosToolStripMenuItem
        '
        Me.CompararListasDePreciosToolStripMenuItem.Name = "CompararListasDePreciosToolStripMenuItem"
        Me.CompararListasDePreciosToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.CompararListasDePreciosToolStripMenuItem.Text = "Comparar listas de precios"
        '
        'OrdenesDeCompraToolStripMenuItem
        '
        Me.OrdenesDeCompraToolStripMenuItem.Name = "OrdenesDeCompraToolStripMenuItem"
        Me.OrdenesDeCompraToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.OrdenesDeCompraToolStripMenuItem.Text = "Ordenes de compra"
        '
        'RecepciónDeMercancíaToolStripMenuItem
        '
        Me.RecepciónDeMercancíaToolStripMenuItem.Name = "RecepciónDeMercancíaToolStripMenuItem"
        Me.RecepciónDeMercancíaToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.RecepciónDeMercancíaToolStripMenuItem.Text = "Recepción de Mercancía"
        '
        'mnuajustarinv
        '
        Me.mnuajustarinv.Name = "mnuajustarinv"
        Me.mnuajustarinv.Size = New System.Drawing.Size(234, 22)
        Me.mnuajustarinv.Text = "Ajustar Productos"
        '
        'mnutrasladar
        '
        Me.mnutrasladar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrasladarProductosToolStripMenuItem, Me.RecepciónDeTrasladosToolStripMenuItem})
        Me.mnutrasladar.Name = "mnutrasladar"
        Me.mnutrasladar.Size = New System.Drawing.Size(234, 22)
        Me.mnutrasladar.Text = "Trasladar Productos"
        '
        'TrasladarProductosToolStripMenuItem
        '
        Me.TrasladarProductosToolStripMenuItem.Name = "TrasladarProductosToolStripMenuItem"
        Me.TrasladarProductosToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.TrasladarProductosToolStripMenuItem.Text = "Traslado de Productos"
        '
        'RecepciónDeTrasladosToolStripMenuItem
        '
        Me.RecepciónDeTrasladosToolStripMenuItem.Name = "RecepciónDeTrasladosToolStripMenuItem"
        Me.RecepciónDeTrasladosToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.RecepciónDeTrasladosToolStripMenuItem.Text = "Recepción de Traslados"
        '
        'ProcesosDeProducciónToolStripMenuItem
        '
        Me.ProcesosDeProducciónToolStripMenuItem.Name = "ProcesosDeProducciónToolStripMenuItem"
        Me.ProcesosDeProducciónToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.ProcesosDeProducciónToolStripMenuItem.Text = "Procesos de Producción"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(231, 6)
        '
        'InventariosDeServiciosToolStripMenuItem
        '
        Me.InventariosDeServiciosToolStripMenuItem.Name = "InventariosDeServiciosToolStripMenuItem"
        Me.InventariosDeServiciosToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.InventariosDeServiciosToolStripMenuItem.Text = "Inventario de Servicios"
        '
        'ComprasGastosServiciosOProductosQueNoAfectanElInventarioToolStripMenuItem
        '
        Me.ComprasGastosServiciosOProductosQueNoAfectanElInventarioToolStripMenuItem.Name = "ComprasGastosServiciosOProductosQueNoAfectanElInventarioToolStripMenuItem"
        Me.ComprasGastosServiciosOProductosQueNoAfectanElInventarioToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.ComprasGastosServiciosOProductosQueNoAfectanElInventarioToolStripMenuItem.Text = "Compras de Gastos y Servicios"
        '
        'OrdenesDeServicioToolStripMenuItem
        '
        Me.OrdenesDeServicioToolStripMenuItem.Name = "OrdenesDeServicioToolStripMenuItem"
        Me.OrdenesDeServicioToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.OrdenesDeServicioToolStripMenuItem.Text = "Ordenes de Servicio"
        '
        'EquiposYMobiliarioToolStripMenuItem
        '
        Me.EquiposYMobiliarioToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InventarioDeEquiposYMobiliarioToolStripMenuItem, Me.MnuInsumos, Me.ToolStripSeparator10, Me.mnuCososFijos})
        Me.EquiposYMobiliarioToolStripMenuItem.Name = "EquiposYMobiliarioToolStripMenuItem"
        Me.EquiposYMobiliarioToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.EquiposYMobiliarioToolStripMenuItem.Text = "Costos, Equipos, Mobiliario e Insumos"
        '
        'InventarioDeEquiposYMobiliarioToolStripMenuItem
        '
        Me.InventarioDeEquiposYMobiliarioToolStripMenuItem.Name = "InventarioDeEquiposYMobiliarioToolStripMenuItem"
        Me.InventarioDeEquiposYMobiliarioToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.InventarioDeEquiposYMobiliarioToolStripMenuItem.Text = "Inventario de Equipos y Mobiliario"
        '
        'MnuInsumos
        '
        Me.MnuInsumos.Name = "MnuInsumos"
        Me.MnuInsumos.Size = New System.Drawing.Size(254, 22)
        Me.MnuInsumos.Text = "Inventario de Insumos"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(251, 6)
        '
        'mnuCososFijos
        '
        Me.mnuCososFijos.Name = "mnuCososFijos"
        Me.mnuCososFijos.Size = New System.Drawing.Size(254, 22)
        Me.mnuCososFijos.Text = "Costos Fijos"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(293, 6)
        '
        'mnuprovee
        '
        Me.mnuprovee.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProveedoresToolStripMenuItem, Me.PagoAProveedoresToolStripMenuItem})
        Me.mnuprovee.Name = "mnuprovee"
        Me.mnuprovee.Size = New System.Drawing.Size(296, 22)
        Me.mnuprovee.Text = "&Proveedores"
        '
        'ProveedoresToolStripMenuItem
        '
        Me.ProveedoresToolStripMenuItem.Name = "ProveedoresToolStripMenuItem"
        Me.ProveedoresToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ProveedoresToolStripMenuItem.Text = "Proveedores"
        '
        'PagoAProveedoresToolStripMenuItem
        '
        Me.PagoAProveedoresToolStripMenuItem.Name = "PagoAProveedoresToolStripMenuItem"
        Me.PagoAProveedoresToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.PagoAProveedoresToolStripMenuItem.Text = "Pago a Proveedores"
        '
        'mnucomisiones
        '
        Me.mnucomisiones.Name = "mnucomisiones"
        Me.mnucomisiones.Size = New System.Drawing.Size(296, 22)
        Me.mnucomisiones.Text = "&Vendedores y Comisiones"
        '
        'EmpleadosToolStripMenuItem1
        '
        Me.EmpleadosToolStripMenuItem1.Name = "EmpleadosToolStripMenuItem1"
        Me.EmpleadosToolStripMenuItem1.Size = New System.Drawing.Size(296, 22)
        Me.EmpleadosToolStripMenuItem1.Text = "Empleados"
        '
        'mnuline
        '
        Me.mnuline.Name = "mnuline"
        Me.mnuline.Size = New System.Drawing.Size(293, 6)
        '
        'RetenMnuItem
        '
        Me.RetenMnuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RetencionesIVAToolStripMenuItem, Me.RetencionesISLRToolStripMenuItem, Me.RetencionesMunicipalesToolStripMenuItem})
        Me.RetenMnuItem.Name = "RetenMnuItem"
        Me.RetenMnuItem.Size = New System.Drawing.Size(296, 22)
        Me.RetenMnuItem.Text = "Retenciones"
        '
        'RetencionesIVAToolStripMenuItem
        '
        Me.RetencionesIVAToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRetIvaEmite, Me.mnuRetIvaRecibe, Me.RetencionesPorRecibirDelClienteToolStripMenuItem})
        Me.RetencionesIVAToolStripMenuItem.Name = "RetencionesIVAToolStripMenuItem"
        Me.RetencionesIVAToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.RetencionesIVAToolStripMenuItem.Text = "Retenciones IVA"
        '
        'mnuRetIvaEmite
        '
        Me.mnuRetIvaEmite.Name = "mnuRetIvaEmite"
        Me.mnuRetIvaEmite.Size = New System.Drawing.Size(254, 22)
        Me.mnuRetIvaEmite.Text = "IVA Emisión"
        '
        'mnuRetIvaRecibe
        '
        Me.mnuRetIvaRecibe.Name = "mnuRetIvaRecibe"
        Me.mnuRetIvaRecibe.Size = New System.Drawing.Size(254, 22)
        Me.mnuRetIvaRecibe.Text = "IVA Recepción"
        '
        'RetencionesPorRecibirDelClienteToolStripMenuItem
        '
        Me.RetencionesPorRecibirDelClienteToolStripMenuItem.Name = "RetencionesPorRecibirDelClienteToolStripMenuItem"
        Me.RetencionesPorRecibirDelClienteToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.RetencionesPorRecibirDelClienteToolStripMenuItem.Text = "Retenciones por recibir del Cliente"
        '
        'RetencionesISLRToolStripMenuItem
        '
        Me.RetencionesISLRToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRetISLREmite, Me.mnuRetISLRRecibe})
        Me.RetencionesISLRToolStripMenuItem.Name = "RetencionesISLRToolStripMenuItem"
        Me.RetencionesISLRToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.RetencionesISLRToolStripMenuItem.Text = "Retenciones ISLR"
        '
        'mnuRetISLREmite
        '
        Me.mnuRetISLREmite.Name = "mnuRetISLREmite"
        Me.mnuRetISLREmite.Size = New System.Drawing.Size(154, 22)
        Me.mnuRetISLREmite.Text = "ISLR Emisión"
        '
        'mnuRetISLRRecibe
        '
        Me.mnuRetISLRRecibe.Name = "mnuRetISLRRecibe"
        Me.mnuRetISLRRecibe.Size = New System.Drawing.Size(154, 22)
        Me.mnuRetISLRRecibe.Text = "ISLR Recepción"
        '
        'RetencionesMunicipalesToolStripMenuItem
        '
        Me.RetencionesMunicipalesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmisiónToolStripMenuItem, Me.ToolStripMenuItem1})
        Me.RetencionesMunicipalesToolStripMenuItem.Name = "RetencionesMunicipalesToolStripMenuItem"
        Me.RetencionesMunicipalesToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.RetencionesMunicipalesToolStripMenuItem.Text = "Retenciones Municipales"
        '
        'EmisiónToolStripMenuItem
        '
        Me.EmisiónToolStripMenuItem.Name = "EmisiónToolStripMenuItem"
        Me.EmisiónToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.EmisiónToolStripMenuItem.Text = "MCPAL Emisión"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.ToolStripMenuItem1.Text = "MCPAL Recepción"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(293, 6)
        '
        'mnuparametros
        '
        Me.mnuparametros.Name = "mnuparametros"
        Me.mnuparametros.Size = New System.Drawing.Size(296, 22)
        Me.mnuparametros.Text = "&Configuración"
        '
        'UsuariosToolStripMenuItem
        '
        Me.UsuariosToolStripMenuItem.Name = "UsuariosToolStripMenuItem"
        Me.UsuariosToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.UsuariosToolStripMenuItem.Text = "&Usuarios"
        '
        'mnuline4
        '
        Me.mnuline4.Name = "mnuline4"
        Me.mnuline4.Size = New System.Drawing.Size(293, 6)
        '
        'SelecciónDeEmpresaToolStripMenuItem
        '
        Me.SelecciónDeEmpresaToolStripMenuItem.Name = "SelecciónDeEmpresaToolStripMenuItem"
        Me.SelecciónDeEmpresaToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SelecciónDeEmpresaToolStripMenuItem.Text = "Selección de Emp&resa"
        '
        'SucursalesToolStripMenuItem
        '
        Me.SucursalesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListarSucursalesToolStripMenuItem})
        Me.SucursalesToolStripMenuItem.Name = "SucursalesToolStripMenuItem"
        Me.SucursalesToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.SucursalesToolStripMenuItem.Text = "&Sucursales"
        '
        'ListarSucursalesToolStripMenuItem
        '
        Me.ListarSucursalesToolStripMenuItem.Name = "ListarSucursalesToolStripMenuItem"
        Me.ListarSucursalesToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ListarSucursalesToolStripMenuItem.Text = "Listar Sucursales"
        '
        'mnuFilialMain
        '
        Me.mnuFilialMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuListarFilial})
        Me.mnuFilialMain.Name = "mnuFilialMain"
        Me.mnuFilialMain.Size = New System.Drawing.Size(296, 22)
        Me.mnuFilialMain.Text = "Empresas Filiales"
        Me.mnuFilialMain.Visible = False
        '
        'mnuListarFilial
        '
        Me.mnuListarFilial.Name = "mnuListarFilial"
        Me.mnuListarFilial.Size = New System.Drawing.Size(193, 22)
        Me.mnuListarFilial.Text = "Listar Empresas Filiales"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(293, 6)
        '
        'mnuutilidades
        '
        Me.mnuutilidades.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AuditoriaSeniatToolStripMenuItem, Me.mnusavedcopy, Me.DatosDelServidorToolStripMenuItem, Me.mnudatabase, Me.ImportarBaseDeDatosAPartirDeArchivosToolStripMenuItem, Me.DefinirTasaDeCambioDeMonedasToolStripMenuItem})
        Me.mnuutilidades.Name = "mnuutilidades"
        Me.mnuutilidades.Size = New System.Drawing.Size(296, 22)
        Me.mnuutilidades.Text = "Utilidades"
        '
        'AuditoriaSeniatToolStripMenuItem
        '
        Me.AuditoriaSeniatToolStripMenuItem.Name = "AuditoriaSeniatToolStripMenuItem"
        Me.AuditoriaSeniatToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.AuditoriaSeniatToolStripMenuItem.Text = "Auditoría por Deberes Formales"
        '
        'mnusavedcopy
        '
        Me.mnusavedcopy.Name = "mnusavedcopy"
        Me.mnusavedcopy.Size = New System.Drawing.Size(302, 22)
        Me.mnusavedcopy.Text = "Copia de seguridad"
        '
        'DatosDelServidorToolStripMenuItem
        '
        Me.DatosDelServidorToolStripMenuItem.Name = "DatosDelServidorToolStripMenuItem"
        Me.DatosDelServidorToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.DatosDelServidorToolStripMenuItem.Text = "&Datos del Servidor"
        '
        'mnudatabase
        '
        Me.mnudatabase.Name = "mnudatabase"
        Me.mnudatabase.Size = New System.Drawing.Size(302, 22)
        Me.mnudatabase.Text = "Funciones Avanzadas de Base de Datos"
        '
        'ImportarBaseDeDatosAPartirDeArchivosToolStripMenuItem
        '
        Me.ImportarBaseDeDatosAPartirDeArchivosToolStripMenuItem.Name = "ImportarBaseDeDatosAPartirDeArchivosToolStripMenuItem"
        Me.ImportarBaseDeDatosAPartirDeArchivosToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.ImportarBaseDeDatosAPartirDeArchivosToolStripMenuItem.Text = "Importar Base de Datos a partir de archivos "
        '
        'DefinirTasaDeCambioDeMonedasToolStripMenuItem
        '
        Me.DefinirTasaDeCambioDeMonedasToolStripMenuItem.Name = "DefinirTasaDeCambioDeMonedasToolStripMenuItem"
        Me.DefinirTasaDeCambioDeMonedasToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.DefinirTasaDeCambioDeMonedasToolStripMenuItem.Text = "Definir Tasa de Cambio de Monedas"
        '
        'mnureportes
        '
        Me.mnureportes.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReporteDeDocumentosToolStripMenuItem, Me.ReporteFinancieroToolStripMenuItem, Me.mnudetalles, Me.BalanceAdministrativoToolStripMenuItem, Me.mnuRepEmpresas, Me.MnuRepEgresos})
        Me.mnureportes.Name = "mnureportes"
        Me.mnureportes.Size = New System.Drawing.Size(65, 20)
        Me.mnureportes.Text = "&Reportes"
        '
        'ReporteDeDocumentosToolStripMenuItem
        '
        Me.ReporteDeDocumentosToolStripMenuItem.Name = "ReporteDeDocumentosToolStripMenuItem"
        Me.ReporteDeDocumentosToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.ReporteDeDocumentosToolStripMenuItem.Text = "Reporte de Documentos"
        '
        'ReporteFinancieroToolStripMenuItem
        '
        Me.ReporteFinancieroToolStripMenuItem.Name = "ReporteFinancieroToolStripMenuItem"
        Me.ReporteFinancieroToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.ReporteFinancieroToolStripMenuItem.Text = "Reporte Financiero"
        '
        'mnudetalles
        '
        Me.mnudetalles.Name = "mnudetalles"
        Me.mnudetalles.Size = New System.Drawing.Size(251, 22)
        Me.mnudetalles.Text = "Reportes Historicos"
        '
        'BalanceAdministrativoToolStripMenuItem
        '
        Me.BalanceAdministrativoToolStripMenuItem.Name = "BalanceAdministrativoToolStripMenuItem"
        Me.BalanceAdministrativoToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.BalanceAdministrativoToolStripMenuItem.Text = "Reporte Administrativo"
        '
        'mnuRepEmpresas
        '
        Me.mnuRepEmpresas.Name = "mnuRepEmpresas"
        Me.mnuRepEmpresas.Size = New System.Drawing.Size(251, 22)
        Me.mnuRepEmpresas.Text = "Reportes Consolidado (Empresas)"
        '
        'MnuRepEgresos
        '
        Me.MnuRepEgresos.Name = "MnuRepEgresos"
        Me.MnuRepEgresos.Size = New System.Drawing.Size(251, 22)
        Me.MnuRepEgresos.Text = "Reporte de Egresos"
        '
        'mnumisce
        '
        Me.mnumisce.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucalculadora, Me.mnucheqdep, Me.mnusendcorreo, Me.EnviarSMSMasivoToolStripMenuItem, Me.mnuetiquetas22, Me.ColocarUnMensajeDeRecordatorioToolStripMenuItem, Me.NotificacionesYAlertasToolStripMenuItem, Me.PublicidadAleatoriaToolStripMenuItem, Me.FormularioDeProveedorToolStripMenuItem, Me.mnuotrasintegrad, Me.mnuconteoManualVendidoDiario})
        Me.mnumisce.Name = "mnumisce"
        Me.mnumisce.Size = New System.Drawing.Size(84, 20)
        Me.mnumisce.Text = "&Misceláneos"
        '
        'mnucalculadora
        '
        Me.mnucalculadora.Name = "mnucalculadora"
        Me.mnucalculadora.Size = New System.Drawing.Size(326, 22)
        Me.mnucalculadora.Text = "&Calculadora"
        '
        'mnucheqdep
        '
        Me.mnucheqdep.Name = "mnucheqdep"
        Me.mnucheqdep.Size = New System.Drawing.Size(326, 22)
        Me.mnucheqdep.Text = "Bancos, Cuentas y Conciliaciones"
        '
        'mnusendcorreo
        '
        Me.mnusendcorreo.Name = "mnusendcorreo"
        Me.mnusendcorreo.Size = New System.Drawing.Size(326, 22)
        Me.mnusendcorreo.Text = "E&nviar Correo Electronico"
        '
        'EnviarSMSMasivoToolStripMenuItem
        '
        Me.EnviarSMSMasivoToolStripMenuItem.Name = "EnviarSMSMasivoToolStripMenuItem"
        Me.EnviarSMSMasivoToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.EnviarSMSMasivoToolStripMenuItem.Text = "Enviar SMS Masivo"
        Me.EnviarSMSMasivoToolStripMenuItem.Visible = False
        '
        'mnuetiquetas22
        '
        Me.mnuetiquetas22.Name = "mnuetiquetas22"
        Me.mnuetiquetas22.Size = New System.Drawing.Size(326, 22)
        Me.mnuetiquetas22.Text = "&Etiquetas de Código de Barra"
        '
        'ColocarUnMensajeDeRecordatorioToolStripMenuItem
        '
        Me.ColocarUnMensajeDeRecordatorioToolStripMenuItem.Name = "ColocarUnMensajeDeRecordatorioToolStripMenuItem"
        Me.ColocarUnMensajeDeRecordatorioToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.ColocarUnMensajeDeRecordatorioToolStripMenuItem.Text = "&Colocar un Recordatorio Corto"
        '
        'NotificacionesYAlertasToolStripMenuItem
        '
        Me.NotificacionesYAlertasToolStripMenuItem.Name = "NotificacionesYAlertasToolStripMenuItem"
        Me.NotificacionesYAlertasToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.NotificacionesYAlertasToolStripMenuItem.Text = "Notificaciones y Alertas"
        '
        'PublicidadAleatoriaToolStripMenuItem
        '
        Me.PublicidadAleatoriaToolStripMenuItem.Name = "PublicidadAleatoriaToolStripMenuItem"
        Me.PublicidadAleatoriaToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.PublicidadAleatoriaToolStripMenuItem.Text = "Publicidad por Pantalla"
        '
        'FormularioDeProveedorToolStripMenuItem
        '
        Me.FormularioDeProveedorToolStripMenuItem.Name = "FormularioDeProveedorToolStripMenuItem"
        Me.FormularioDeProveedorToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.FormularioDeProveedorToolStripMenuItem.Text = "Formulario de proveedor"
        '
        'mnuotrasintegrad
        '
        Me.mnuotrasintegrad.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuvpos})
        Me.mnuotrasintegrad.Name = "mnuotrasintegrad"
        Me.mnuotrasintegrad.Size = New System.Drawing.Size(326, 22)
        Me.mnuotrasintegrad.Text = "Otras integraciones"
        '
        'mnuvpos
        '
        Me.mnuvpos.Name = "mnuvpos"
        Me.mnuvpos.Size = New System.Drawing.Size(182, 22)
        Me.mnuvpos.Text = "Funciones Merchant"
        '
        'mnuconteoManualVendidoDiario
        '
        Me.mnuconteoManualVendidoDiario.Name = "mnuconteoManualVendidoDiario"
        Me.mnuconteoManualVendidoDiario.Size = New System.Drawing.Size(326, 22)
        Me.mnuconteoManualVendidoDiario.Text = "Conteo Manual de existencias por ventas diarias"
        '
        'mnuayuda
        '
        Me.mnuayuda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBuscarHelp, Me.mnuauxilio, Me.mnuactivarSofware})
        Me.mnuayuda.Name = "mnuayuda"
        Me.mnuayuda.Size = New System.Drawing.Size(53, 20)
        Me.mnuayuda.Text = "Ay&uda"
        '
        'mnuBuscarHelp
        '
        Me.mnuBuscarHelp.Name = "mnuBuscarHelp"
        Me.mnuBuscarHelp.Size = New System.Drawing.Size(218, 22)
        Me.mnuBuscarHelp.Text = "&Ayuda en Linea"
        '
        'mnuauxilio
        '
        Me.mnuauxilio.Name = "mnuauxilio"
        Me.mnuauxilio.Size = New System.Drawing.Size(218, 22)
        Me.mnuauxilio.Text = "Auxilio,tengo un Problema!"
        '
        'mnuactivarSofware
        '
        Me.mnuactivarSofware.Name = "mnuactivarSofware"
        Me.mnuactivarSofware.Size = New System.Drawing.Size(218, 22)
        Me.mnuactivarSofware.Text = "Activar Programa"
        '
        'tmrtime
        '
        Me.tmrtime.Enabled = True
        Me.tmrtime.Interval = 10000
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.BtnFinSucursal)
        Me.Panel1.Controls.Add(Me.pblogomain)
        Me.Panel1.Controls.Add(Me.lblconfiguration)
        Me.Panel1.Controls.Add(Me.LBLSUC)
        Me.Panel1.Controls.Add(Me.lblhora)
        Me.Panel1.Controls.Add(Me.Lblfecat)
        Me.Panel1.Controls.Add(Me._captions_2)
        Me.Panel1.Controls.Add(Me.LblFecaja)
        Me.Panel1.Controls.Add(Me.Lblestado)
        Me.Panel1.Controls.Add(Me._captions_1)
        Me.Panel1.Controls.Add(Me.lblcaptions)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(792, 42)
        Me.Panel1.TabIndex = 41
        '
        'BtnFinSucursal
        '
        Me.BtnFinSucursal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnFinSucursal.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnFinSucursal.Image = My.Resources.Resources.cross
        Me.BtnFinSucursal.Location = New System.Drawing.Point(597, 0)
        Me.BtnFinSucursal.Name = "BtnFinSucursal"
        Me.BtnFinSucursal.Size = New System.Drawing.Size(42, 42)
        Me.BtnFinSucursal.TabIndex = 59
        Me.BtnFinSucursal.UseVisualStyleBackColor = True
        Me.BtnFinSucursal.Visible = False
        '
        'pblogomain
        '
        Me.pblogomain.Image = CType(resources.GetObject("pblogomain.Image"), System.Drawing.Image)
        Me.pblogomain.Location = New System.Drawing.Point(335, 3)
        Me.pblogomain.Name = "pblogomain"
        Me.pblogomain.Size = New System.Drawing.Size(28, 25)
        Me.pblogomain.TabIndex = 58
        Me.pblogomain.TabStop = False
        Me.pblogomain.Visible = False
        '
        'lblconfiguration
        '
        Me.lblconfiguration.AutoSize = True
        Me.lblconfiguration.BackColor = System.Drawing.Color.Transparent
        Me.lblconfiguration.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblconfiguration.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblconfiguration.ForeColor = System.Drawing.Color.Yellow
        Me.lblconfiguration.Location = New System.Drawing.Point(374, 0)
        Me.lblconfiguration.Name = "lblconfiguration"
        Me.lblconfiguration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblconfiguration.Size = New System.Drawing.Size(172, 21)
        Me.lblconfiguration.TabIndex = 54
        Me.lblconfiguration.Text = "Configuración Actual"
        Me.lblconfiguration.Visible = False
        '
        'LBLSUC
        '
        Me.LBLSUC.AutoSize = True
        Me.LBLSUC.BackColor = System.Drawing.Color.Transparent
        Me.LBLSUC.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBLSUC.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LBLSUC.ForeColor = System.Drawing.Color.LightGray
        Me.LBLSUC.Location = New System.Drawing.Point(374, 22)
        Me.LBLSUC.Name = "LBLSUC"
        Me.LBLSUC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBLSUC.Size = New System.Drawing.Size(100, 19)
        Me.LBLSUC.TabIndex = 55
        Me.LBLSUC.Text = "SUCURSAL"
        Me.LBLSUC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblhora
        '
        Me.lblhora.BackColor = System.Drawing.Color.Transparent
        Me.lblhora.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblhora.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblhora.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhora.ForeColor = System.Drawing.Color.White
        Me.lblhora.Location = New System.Drawing.Point(639, 0)
        Me.lblhora.Name = "lblhora"
        Me.lblhora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblhora.Size = New System.Drawing.Size(153, 42)
        Me.lblhora.TabIndex = 53
        Me.lblhora.Text = "Abierta"
        Me.lblhora.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lblfecat
        '
        Me.Lblfecat.AutoSize = True
        Me.Lblfecat.BackColor = System.Drawing.Color.Transparent
        Me.Lblfecat.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lblfecat.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lblfecat.ForeColor = System.Drawing.Color.White
        Me.Lblfecat.Location = New System.Drawing.Point(269, 21)
        Me.Lblfecat.Name = "Lblfecat"
        Me.Lblfecat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lblfecat.Size = New System.Drawing.Size(66, 21)
        Me.Lblfecat.TabIndex = 52
        Me.Lblfecat.Text = "Abierta"
        '
        '_captions_2
        '
        Me._captions_2.AutoSize = True
        Me._captions_2.BackColor = System.Drawing.Color.Transparent
        Me._captions_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._captions_2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._captions_2.ForeColor = System.Drawing.Color.White
        Me._captions_2.Location = New System.Drawing.Point(269, 4)
        Me._captions_2.Name = "_captions_2"
        Me._captions_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._captions_2.Size = New System.Drawing.Size(60, 17)
        Me._captions_2.TabIndex = 51
        Me._captions_2.Text = "Fecha PC"
        '
        'LblFecaja
        '
        Me.LblFecaja.AutoSize = True
        Me.LblFecaja.BackColor = System.Drawing.Color.Transparent
        Me.LblFecaja.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblFecaja.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFecaja.ForeColor = System.Drawing.Color.White
        Me.LblFecaja.Location = New System.Drawing.Point(132, 21)
        Me.LblFecaja.Name = "LblFecaja"
        Me.LblFecaja.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblFecaja.Size = New System.Drawing.Size(66, 21)
        Me.LblFecaja.TabIndex = 50
        Me.LblFecaja.Text = "Abierta"
        '
        'Lblestado
        '
        Me.Lblestado.AutoSize = True
        Me.Lblestado.BackColor = System.Drawing.Color.Transparent
        Me.Lblestado.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lblestado.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lblestado.ForeColor = System.Drawing.Color.White
        Me.Lblestado.Location = New System.Drawing.Point(12, 21)
        Me.Lblestado.Name = "Lblestado"
        Me.Lblestado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lblestado.Size = New System.Drawing.Size(111, 21)
        Me.Lblestado.TabIndex = 49
        Me.Lblestado.Text = "Sin Conexión"
        '
        '_captions_1
        '
        Me._captions_1.AutoSize = True
        Me._captions_1.BackColor = System.Drawing.Color.Transparent
        Me._captions_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._captions_1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._captions_1.ForeColor = System.Drawing.Color.White
        Me._captions_1.Location = New System.Drawing.Point(132, 4)
        Me._captions_1.Name = "_captions_1"
        Me._captions_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._captions_1.Size = New System.Drawing.Size(103, 17)
        Me._captions_1.TabIndex = 48
        Me._captions_1.Text = "Fecha Programa"
        '
        'lblcaptions
        '
        Me.lblcaptions.AutoSize = True
        Me.lblcaptions.BackColor = System.Drawing.Color.Transparent
        Me.lblcaptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcaptions.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcaptions.ForeColor = System.Drawing.Color.White
        Me.lblcaptions.Location = New System.Drawing.Point(12, 4)
        Me.lblcaptions.Name = "lblcaptions"
        Me.lblcaptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblcaptions.Size = New System.Drawing.Size(93, 17)
        Me.lblcaptions.TabIndex = 47
        Me.lblcaptions.Text = "Estado del Dia"
        '
        'TMRENVOCA
        '
        Me.TMRENVOCA.Tag = "0"
        '
        'Tlmain
        '
        Me.Tlmain.BackColor = System.Drawing.Color.SteelBlue
        Me.Tlmain.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tlmain.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.Tlmain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.Tlb1, Me.ToolStripButton1, Me.ToolStripButton3, Me.LblVtasades, Me.LblTasaMain, Me.ToolStripSeparator8, Me.tlexit})
        Me.Tlmain.Location = New System.Drawing.Point(0, 66)
        Me.Tlmain.Name = "Tlmain"
        Me.Tlmain.Size = New System.Drawing.Size(792, 39)
        Me.Tlmain.Stretch = True
        Me.Tlmain.TabIndex = 218
        Me.Tlmain.Text = "ToolStrip3"
        Me.Tlmain.Visible = False
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton2.Image = My.Resources.Resources.application_form_magnify
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(77, 36)
        Me.ToolStripButton2.Text = "Buscar"
        Me.ToolStripButton2.ToolTipText = "Busqueda de productos"
        '
        'Tlb1
        '
        Me.Tlb1.ForeColor = System.Drawing.Color.White
        Me.Tlb1.Image = My.Resources.Resources.ticke
        Me.Tlb1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tlb1.Name = "Tlb1"
        Me.Tlb1.Size = New System.Drawing.Size(77, 36)
        Me.Tlb1.Text = "Ventas"
        Me.Tlb1.ToolTipText = "Ventas"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton1.Image = My.Resources.Resources.ticke
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(84, 36)
        Me.ToolStripButton1.Text = "Pedidos"
        Me.ToolStripButton1.ToolTipText = "Pedidos"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton3.Image = My.Resources.Resources.ticke
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(112, 36)
        Me.ToolStripButton3.Text = "Presupuestos"
        Me.ToolStripButton3.ToolTipText = "Presupuestos"
        '
        'LblVtasades
        '
        Me.LblVtasades.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVtasades.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblVtasades.Name = "LblVtasades"
        Me.LblVtasades.Size = New System.Drawing.Size(104, 36)
        Me.LblVtasades.Text = "Tasa de Cambio"
        '
        'LblTasaMain
        '
        Me.LblTasaMain.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTasaMain.ForeColor = System.Drawing.Color.White
        Me.LblTasaMain.LinkColor = System.Drawing.Color.White
        Me.LblTasaMain.Name = "LblTasaMain"
        Me.LblTasaMain.Size = New System.Drawing.Size(19, 36)
        Me.LblTasaMain.Text = "0"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 39)
        '
        'tlexit
        '
        Me.tlexit.ForeColor = System.Drawing.Color.White
        Me.tlexit.Image = My.Resources.Resources.door_out
        Me.tlexit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlexit.Name = "tlexit"
        Me.tlexit.Size = New System.Drawing.Size(65, 36)
        Me.tlexit.Text = "Salir"
        Me.tlexit.ToolTipText = "Salir sin Guardar los cambios"
        '
        'LibroResumenDeIvaToolStripMenuItem
        '
        Me.LibroResumenDeIvaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LibrosDeVentaCompraYResumenToolStripMenuItem, Me.LibroDeEntradasSalidasYAjustesToolStripMenuItem, Me.CheckListDeDeberesFormalesToolStripMenuItem})
        Me.LibroResumenDeIvaToolStripMenuItem.Name = "LibroResumenDeIvaToolStripMenuItem"
        Me.LibroResumenDeIvaToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.LibroResumenDeIvaToolStripMenuItem.Text = "Debers formales"
        '
        'LibrosDeVentaCompraYResumenToolStripMenuItem
        '
        Me.LibrosDeVentaCompraYResumenToolStripMenuItem.Name = "LibrosDeVentaCompraYResumenToolStripMenuItem"
        Me.LibrosDeVentaCompraYResumenToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.LibrosDeVentaCompraYResumenToolStripMenuItem.Text = "Libro de Venta, Compra y Resumen"
        '
        'LibroDeEntradasSalidasYAjustesToolStripMenuItem
        '
        Me.LibroDeEntradasSalidasYAjustesToolStripMenuItem.Name = "LibroDeEntradasSalidasYAjustesToolStripMenuItem"
        Me.LibroDeEntradasSalidasYAjustesToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.LibroDeEntradasSalidasYAjustesToolStripMenuItem.Text = "Libro de Entradas, Salidas y Ajustes"
        '
        'CheckListDeDeberesFormalesToolStripMenuItem
        '
        Me.CheckListDeDeberesFormalesToolStripMenuItem.Name = "CheckListDeDeberesFormalesToolStripMenuItem"
        Me.CheckListDeDeberesFormalesToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.CheckListDeDeberesFormalesToolStripMenuItem.Text = "Check List de Deberes Formales"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.Tlmain)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MainMenu1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DordaBex Clinicas"
        Me.TransparencyKey = System.Drawing.Color.Transparent
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pblogomain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tlmain.ResumeLayout(False)
        Me.Tlmain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
