Partial Class PagoNew
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturadoManualmenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuntesi = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturarPorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MetodoPrincipalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MetodoSecundarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.GuardarPedidoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeleccionarClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpcionesDeBusquedaDeClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorRIFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorMembresíaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VistaPreviaDeFacturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tladjuntar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RegresarAVentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tbltop = New System.Windows.Forms.TableLayoutPanel()
        Me.tbltitle = New System.Windows.Forms.TableLayoutPanel()
        Me.lblpgo = New System.Windows.Forms.Label()
        Me.lbltipodevenTa = New System.Windows.Forms.Label()
        Me.LblPedidoE = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblPordonde = New System.Windows.Forms.Label()
        Me.TxtSearch = New System.Windows.Forms.TextBox()
        Me.BtnBuscarCustomer = New System.Windows.Forms.Button()
        Me.LblIdMembresia = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LblNcliente = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtRif = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtTelV = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LblEmail = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TxtDirv = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.LblStatus = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lbllimite = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lbldeuda1 = New System.Windows.Forms.Label()
        Me.LblSaldoExplica = New System.Windows.Forms.Label()
        Me.lblSaldoDispo = New System.Windows.Forms.Label()
        Me.BtnAfavorCliente = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TxtciPaciente = New System.Windows.Forms.TextBox()
        Me.BtnSEarchPaciente = New System.Windows.Forms.Button()
        Me.txtCedulaPaciente = New System.Windows.Forms.TextBox()
        Me.TxtPnombre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblhistoria = New System.Windows.Forms.Label()
        Me.txtcarta = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.txtCartaEmite = New System.Windows.Forms.Label()
        Me.txtCartaVence = New System.Windows.Forms.Label()
        Me.txtinterv = New System.Windows.Forms.Label()
        Me.lblSeguro = New System.Windows.Forms.Label()
        Me.lblLineCarta = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cmbvende = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbcontrol = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CmbAgrupada = New System.Windows.Forms.ComboBox()
        Me.chkguia = New System.Windows.Forms.CheckBox()
        Me.chkremota = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblfechae = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblfechavence = New System.Windows.Forms.Label()
        Me.DbPagos = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Btndeletepay = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.BtnVuelto = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.BtnDescuento = New System.Windows.Forms.Button()
        Me.pidcto = New System.Windows.Forms.PictureBox()
        Me.LblDctoEDIV = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.pirecargo = New System.Windows.Forms.PictureBox()
        Me.LblRecargoEDIV = New System.Windows.Forms.Label()
        Me.pipropinas = New System.Windows.Forms.PictureBox()
        Me.LblPropinaEDIV = New System.Windows.Forms.Label()
        Me.piVuelto = New System.Windows.Forms.PictureBox()
        Me.LblCambioEDIV = New System.Windows.Forms.Label()
        Me.PnlIGTF = New System.Windows.Forms.ToolStrip()
        Me.LblIgtfMUestra = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.IGTFSobreElMontoTotalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SobrePagoDeterminadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.piIgtf = New System.Windows.Forms.ToolStripButton()
        Me.lbltotigtf = New System.Windows.Forms.ToolStripLabel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LblfinalE = New System.Windows.Forms.Label()
        Me.LblfinalEDIV = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.LblPagadoE = New System.Windows.Forms.Label()
        Me.LblPagadoEDIV = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LblFaltaE = New System.Windows.Forms.Label()
        Me.LblFaltaEDIV = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Plock = New System.Windows.Forms.Panel()
        Me.lbllinka = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblidcl = New System.Windows.Forms.Label()
        Me.LblFinal = New System.Windows.Forms.Label()
        Me.LblPagado = New System.Windows.Forms.Label()
        Me.LblFalta = New System.Windows.Forms.Label()
        Me.lblsub = New System.Windows.Forms.Label()
        Me.lbldesc1 = New System.Windows.Forms.Label()
        Me.lblprd = New System.Windows.Forms.Label()
        Me.lblrecar = New System.Windows.Forms.Label()
        Me.lblrper = New System.Windows.Forms.Label()
        Me.lbliva = New System.Windows.Forms.Label()
        Me.lblcaligtf = New System.Windows.Forms.Label()
        Me.lblconsigna = New System.Windows.Forms.Label()
        Me.lbllimitarprecio = New System.Windows.Forms.Label()
        Me.lblultimafecha = New System.Windows.Forms.Label()
        Me.lblagente = New System.Windows.Forms.Label()
        Me.lblsiniva = New System.Windows.Forms.Label()
        Me.lblfechabloq = New System.Windows.Forms.Label()
        Me.lbldespacho = New System.Windows.Forms.Label()
        Me.lblextradatos = New System.Windows.Forms.Label()
        Me.lblvendId = New System.Windows.Forms.Label()
        Me.lblidvende = New System.Windows.Forms.Label()
        Me.lblafavorA = New System.Windows.Forms.Label()
        Me.lblafavorB = New System.Windows.Forms.Label()
        Me.lblafavorC = New System.Windows.Forms.Label()
        Me.lblmonedaNTE = New System.Windows.Forms.Label()
        Me.LblDaysCredit = New System.Windows.Forms.Label()
        Me.lbladjuntar = New System.Windows.Forms.Label()
        Me.LblLineaSaldoaFavor = New System.Windows.Forms.Label()
        Me.LblNombreTerceros = New System.Windows.Forms.Label()
        Me.LblRifTerceros = New System.Windows.Forms.Label()
        Me.LblContribuyente = New System.Windows.Forms.Label()
        Me.LblIdentifica = New System.Windows.Forms.Label()
        Me.LblJuridico = New System.Windows.Forms.Label()
        Me.lblidPciente = New System.Windows.Forms.Label()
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
        Me.FacturarPorToolStripMenuItem.Name = "FacturarPorToolStripMenuItem"
        Me.FacturarPorToolStripMenuItem.Text = "Facturar &por"
        Me.MetodoPrincipalToolStripMenuItem.Name = "MetodoPrincipalToolStripMenuItem"
        Me.MetodoPrincipalToolStripMenuItem.Text = "Método Principal"
        Me.MetodoSecundarioToolStripMenuItem.Name = "MetodoSecundarioToolStripMenuItem"
        Me.MetodoSecundarioToolStripMenuItem.Text = "Método Secundario"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.GuardarPedidoToolStripMenuItem.Name = "GuardarPedidoToolStripMenuItem"
        Me.GuardarPedidoToolStripMenuItem.Text = "&Guardar Pedido"
        Me.SeleccionarClienteToolStripMenuItem.Name = "SeleccionarClienteToolStripMenuItem"
        Me.SeleccionarClienteToolStripMenuItem.Text = "&Seleccionar Cliente"
        Me.SeleccionarClienteToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.OpcionesDeBusquedaDeClienteToolStripMenuItem.Name = "OpcionesDeBusquedaDeClienteToolStripMenuItem"
        Me.OpcionesDeBusquedaDeClienteToolStripMenuItem.Text = "Opciones de Búsqueda de Cliente"
        Me.PorRIFToolStripMenuItem.Name = "PorRIFToolStripMenuItem"
        Me.PorRIFToolStripMenuItem.Text = "Por RIF"
        Me.PorMembresíaToolStripMenuItem.Name = "PorMembresíaToolStripMenuItem"
        Me.PorMembresíaToolStripMenuItem.Text = "Por Membresía"
        Me.VistaPreviaDeFacturaToolStripMenuItem.Name = "VistaPreviaDeFacturaToolStripMenuItem"
        Me.VistaPreviaDeFacturaToolStripMenuItem.Text = "&Vista Previa de Factura"
        Me.tladjuntar.Name = "tladjuntar"
        Me.tladjuntar.Text = "&Adjuntar Archivo"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.RegresarAVentasToolStripMenuItem.Name = "RegresarAVentasToolStripMenuItem"
        Me.RegresarAVentasToolStripMenuItem.Text = "&Regresar a Ventas"
        Me.RegresarAVentasToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.Tbltop.Name = "Tbltop"
        Me.Tbltop.Location = New System.Drawing.Point(0, 26)
        Me.Tbltop.Size = New System.Drawing.Size(1010, 40)
        Me.Tbltop.ColumnCount = 1
        Me.Tbltop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.00!))
        Me.Tbltop.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddRows
        Me.tbltitle.Name = "tbltitle"
        Me.tbltitle.Location = New System.Drawing.Point(8, 8)
        Me.tbltitle.Size = New System.Drawing.Size(300, 34)
        Me.tbltitle.ColumnCount = 3
        Me.tbltitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.tbltitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.tbltitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.tbltitle.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddRows
        Me.tbltitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblpgo.Name = "lblpgo"
        Me.lblpgo.Location = New System.Drawing.Point(8, 8)
        Me.lblpgo.Size = New System.Drawing.Size(400, 22)
        Me.lblpgo.Text = ""
        Me.lblpgo.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblpgo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbltipodevenTa.Name = "lbltipodevenTa"
        Me.lbltipodevenTa.Location = New System.Drawing.Point(8, 36)
        Me.lbltipodevenTa.Size = New System.Drawing.Size(200, 22)
        Me.lbltipodevenTa.Text = "CONTADO"
        Me.lbltipodevenTa.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lbltipodevenTa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPedidoE.Name = "LblPedidoE"
        Me.LblPedidoE.Location = New System.Drawing.Point(8, 64)
        Me.LblPedidoE.Size = New System.Drawing.Size(150, 22)
        Me.LblPedidoE.Text = "0"
        Me.LblPedidoE.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.LblPedidoE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPedidoE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 70)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(500, 230)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddRows
        Me.LblPordonde.Name = "LblPordonde"
        Me.LblPordonde.Location = New System.Drawing.Point(8, 8)
        Me.LblPordonde.Size = New System.Drawing.Size(110, 22)
        Me.LblPordonde.Text = "RIF"
        Me.LblPordonde.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Location = New System.Drawing.Point(124, 8)
        Me.TxtSearch.Size = New System.Drawing.Size(160, 22)
        Me.TxtSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnBuscarCustomer.Name = "BtnBuscarCustomer"
        Me.BtnBuscarCustomer.Location = New System.Drawing.Point(290, 8)
        Me.BtnBuscarCustomer.Size = New System.Drawing.Size(120, 32)
        Me.BtnBuscarCustomer.Text = "Buscar"
        Me.BtnBuscarCustomer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblIdMembresia.Name = "LblIdMembresia"
        Me.LblIdMembresia.Location = New System.Drawing.Point(8, 46)
        Me.LblIdMembresia.Size = New System.Drawing.Size(110, 22)
        Me.LblIdMembresia.Text = "0"
        Me.LblIdMembresia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblIdMembresia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(124, 46)
        Me.Label5.Size = New System.Drawing.Size(110, 22)
        Me.Label5.Text = "Nombre"
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblNcliente.Name = "LblNcliente"
        Me.LblNcliente.Location = New System.Drawing.Point(240, 46)
        Me.LblNcliente.Size = New System.Drawing.Size(160, 22)
        Me.LblNcliente.ReadOnly = True
        Me.LblNcliente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(8, 74)
        Me.Label11.Size = New System.Drawing.Size(110, 22)
        Me.Label11.Text = "RIF"
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtRif.Name = "TxtRif"
        Me.TxtRif.Location = New System.Drawing.Point(124, 74)
        Me.TxtRif.Size = New System.Drawing.Size(160, 22)
        Me.TxtRif.ReadOnly = True
        Me.TxtRif.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(290, 74)
        Me.Label12.Size = New System.Drawing.Size(110, 22)
        Me.Label12.Text = "Teléfono"
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtTelV.Name = "TxtTelV"
        Me.TxtTelV.Location = New System.Drawing.Point(8, 102)
        Me.TxtTelV.Size = New System.Drawing.Size(110, 22)
        Me.TxtTelV.Text = ""
        Me.TxtTelV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Name = "Label14"
        Me.Label14.Location = New System.Drawing.Point(124, 102)
        Me.Label14.Size = New System.Drawing.Size(110, 22)
        Me.Label14.Text = "Correo"
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblEmail.Name = "LblEmail"
        Me.LblEmail.Location = New System.Drawing.Point(240, 102)
        Me.LblEmail.Size = New System.Drawing.Size(110, 22)
        Me.LblEmail.Text = ""
        Me.LblEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Name = "Label15"
        Me.Label15.Location = New System.Drawing.Point(356, 102)
        Me.Label15.Size = New System.Drawing.Size(110, 22)
        Me.Label15.Text = "Dirección"
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtDirv.Name = "TxtDirv"
        Me.TxtDirv.Location = New System.Drawing.Point(8, 130)
        Me.TxtDirv.Size = New System.Drawing.Size(110, 22)
        Me.TxtDirv.Text = ""
        Me.TxtDirv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Name = "Label16"
        Me.Label16.Location = New System.Drawing.Point(124, 130)
        Me.Label16.Size = New System.Drawing.Size(110, 22)
        Me.Label16.Text = "Estado"
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Location = New System.Drawing.Point(240, 130)
        Me.LblStatus.Size = New System.Drawing.Size(110, 22)
        Me.LblStatus.Text = "Ningún Cliente"
        Me.LblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Name = "Label10"
        Me.Label10.Location = New System.Drawing.Point(356, 130)
        Me.Label10.Size = New System.Drawing.Size(110, 22)
        Me.Label10.Text = "Crédito Disp."
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbllimite.Name = "lbllimite"
        Me.lbllimite.Location = New System.Drawing.Point(8, 158)
        Me.lbllimite.Size = New System.Drawing.Size(110, 22)
        Me.lbllimite.Text = "0"
        Me.lbllimite.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbllimite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label39.Name = "Label39"
        Me.Label39.Location = New System.Drawing.Point(124, 158)
        Me.Label39.Size = New System.Drawing.Size(110, 22)
        Me.Label39.Text = "Deuda"
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbldeuda1.Name = "lbldeuda1"
        Me.lbldeuda1.Location = New System.Drawing.Point(240, 158)
        Me.lbldeuda1.Size = New System.Drawing.Size(110, 22)
        Me.lbldeuda1.Text = "0"
        Me.lbldeuda1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldeuda1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblSaldoExplica.Name = "LblSaldoExplica"
        Me.LblSaldoExplica.Location = New System.Drawing.Point(356, 158)
        Me.LblSaldoExplica.Size = New System.Drawing.Size(110, 22)
        Me.LblSaldoExplica.Text = "Saldo a Favor"
        Me.LblSaldoExplica.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSaldoDispo.Name = "lblSaldoDispo"
        Me.lblSaldoDispo.Location = New System.Drawing.Point(8, 186)
        Me.lblSaldoDispo.Size = New System.Drawing.Size(110, 22)
        Me.lblSaldoDispo.Text = "0"
        Me.lblSaldoDispo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSaldoDispo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnAfavorCliente.Name = "BtnAfavorCliente"
        Me.BtnAfavorCliente.Location = New System.Drawing.Point(124, 186)
        Me.BtnAfavorCliente.Size = New System.Drawing.Size(120, 32)
        Me.BtnAfavorCliente.Text = "Vuelto a Saldo"
        Me.BtnAfavorCliente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 304)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(500, 150)
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel2.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddRows
        Me.TxtciPaciente.Name = "TxtciPaciente"
        Me.TxtciPaciente.Location = New System.Drawing.Point(8, 8)
        Me.TxtciPaciente.Size = New System.Drawing.Size(160, 22)
        Me.TxtciPaciente.Text = "Cédula Paciente"
        Me.TxtciPaciente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnSEarchPaciente.Name = "BtnSEarchPaciente"
        Me.BtnSEarchPaciente.Location = New System.Drawing.Point(174, 8)
        Me.BtnSEarchPaciente.Size = New System.Drawing.Size(120, 32)
        Me.BtnSEarchPaciente.Text = "Pacientes"
        Me.BtnSEarchPaciente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCedulaPaciente.Name = "txtCedulaPaciente"
        Me.txtCedulaPaciente.Location = New System.Drawing.Point(300, 8)
        Me.txtCedulaPaciente.Size = New System.Drawing.Size(160, 22)
        Me.txtCedulaPaciente.ReadOnly = True
        Me.txtCedulaPaciente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtPnombre.Name = "TxtPnombre"
        Me.TxtPnombre.Location = New System.Drawing.Point(8, 46)
        Me.TxtPnombre.Size = New System.Drawing.Size(160, 22)
        Me.TxtPnombre.ReadOnly = True
        Me.TxtPnombre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(174, 46)
        Me.Label2.Size = New System.Drawing.Size(110, 22)
        Me.Label2.Text = "Historia"
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblhistoria.Name = "lblhistoria"
        Me.lblhistoria.Location = New System.Drawing.Point(290, 46)
        Me.lblhistoria.Size = New System.Drawing.Size(110, 22)
        Me.lblhistoria.Text = ""
        Me.lblhistoria.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtcarta.Name = "txtcarta"
        Me.txtcarta.Location = New System.Drawing.Point(8, 74)
        Me.txtcarta.Size = New System.Drawing.Size(160, 22)
        Me.txtcarta.Text = "Carta Aval"
        Me.txtcarta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button5.Name = "Button5"
        Me.Button5.Location = New System.Drawing.Point(174, 74)
        Me.Button5.Size = New System.Drawing.Size(120, 32)
        Me.Button5.Text = "Cartas"
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCartaEmite.Name = "txtCartaEmite"
        Me.txtCartaEmite.Location = New System.Drawing.Point(300, 74)
        Me.txtCartaEmite.Size = New System.Drawing.Size(110, 22)
        Me.txtCartaEmite.Text = ""
        Me.txtCartaEmite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCartaVence.Name = "txtCartaVence"
        Me.txtCartaVence.Location = New System.Drawing.Point(8, 112)
        Me.txtCartaVence.Size = New System.Drawing.Size(110, 22)
        Me.txtCartaVence.Text = ""
        Me.txtCartaVence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtinterv.Name = "txtinterv"
        Me.txtinterv.Location = New System.Drawing.Point(124, 112)
        Me.txtinterv.Size = New System.Drawing.Size(110, 22)
        Me.txtinterv.Text = ""
        Me.txtinterv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSeguro.Name = "lblSeguro"
        Me.lblSeguro.Location = New System.Drawing.Point(240, 112)
        Me.lblSeguro.Size = New System.Drawing.Size(110, 22)
        Me.lblSeguro.Text = ""
        Me.lblSeguro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLineCarta.Name = "lblLineCarta"
        Me.lblLineCarta.Location = New System.Drawing.Point(356, 112)
        Me.lblLineCarta.Size = New System.Drawing.Size(110, 22)
        Me.lblLineCarta.Text = ""
        Me.lblLineCarta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(8, 458)
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(500, 126)
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel3.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddRows
        Me.Label33.Name = "Label33"
        Me.Label33.Location = New System.Drawing.Point(8, 8)
        Me.Label33.Size = New System.Drawing.Size(110, 22)
        Me.Label33.Text = "Vendedor"
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbvende.Name = "cmbvende"
        Me.cmbvende.Location = New System.Drawing.Point(124, 8)
        Me.cmbvende.Size = New System.Drawing.Size(160, 24)
        Me.cmbvende.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label31.Name = "Label31"
        Me.Label31.Location = New System.Drawing.Point(290, 8)
        Me.Label31.Size = New System.Drawing.Size(110, 22)
        Me.Label31.Text = "Nro. Control"
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbcontrol.Name = "cmbcontrol"
        Me.cmbcontrol.Location = New System.Drawing.Point(8, 38)
        Me.cmbcontrol.Size = New System.Drawing.Size(160, 24)
        Me.cmbcontrol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Name = "Label13"
        Me.Label13.Location = New System.Drawing.Point(174, 38)
        Me.Label13.Size = New System.Drawing.Size(110, 22)
        Me.Label13.Text = "Formato"
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmbAgrupada.Name = "CmbAgrupada"
        Me.CmbAgrupada.Location = New System.Drawing.Point(290, 38)
        Me.CmbAgrupada.Size = New System.Drawing.Size(160, 24)
        Me.CmbAgrupada.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkguia.Name = "chkguia"
        Me.chkguia.Location = New System.Drawing.Point(8, 68)
        Me.chkguia.Size = New System.Drawing.Size(140, 22)
        Me.chkguia.Text = "Guía de Despacho"
        Me.chkguia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkremota.Name = "chkremota"
        Me.chkremota.Location = New System.Drawing.Point(154, 68)
        Me.chkremota.Size = New System.Drawing.Size(140, 22)
        Me.chkremota.Text = "Copia Remota"
        Me.chkremota.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label29.Name = "Label29"
        Me.Label29.Location = New System.Drawing.Point(300, 68)
        Me.Label29.Size = New System.Drawing.Size(110, 22)
        Me.Label29.Text = "Emisión"
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblfechae.Name = "lblfechae"
        Me.lblfechae.Location = New System.Drawing.Point(8, 96)
        Me.lblfechae.Size = New System.Drawing.Size(110, 22)
        Me.lblfechae.Text = ""
        Me.lblfechae.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label30.Name = "Label30"
        Me.Label30.Location = New System.Drawing.Point(124, 96)
        Me.Label30.Size = New System.Drawing.Size(110, 22)
        Me.Label30.Text = "Vence"
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblfechavence.Name = "lblfechavence"
        Me.lblfechavence.Location = New System.Drawing.Point(240, 96)
        Me.lblfechavence.Size = New System.Drawing.Size(110, 22)
        Me.lblfechavence.Text = ""
        Me.lblfechavence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DbPagos.Name = "DbPagos"
        Me.DbPagos.Location = New System.Drawing.Point(515, 64)
        Me.DbPagos.Size = New System.Drawing.Size(485, 280)
        Me.DbPagos.AllowUserToAddRows = False
        Me.DbPagos.ReadOnly = True
        Me.DbPagos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Location = New System.Drawing.Point(515, 348)
        Me.Panel3.Size = New System.Drawing.Size(485, 112)
        Me.Button7.Name = "Button7"
        Me.Button7.Location = New System.Drawing.Point(8, 8)
        Me.Button7.Size = New System.Drawing.Size(150, 32)
        Me.Button7.Text = "&Agregar Pago"
        Me.Btndeletepay.Name = "Btndeletepay"
        Me.Btndeletepay.Location = New System.Drawing.Point(164, 8)
        Me.Btndeletepay.Size = New System.Drawing.Size(150, 32)
        Me.Btndeletepay.Text = "&Eliminar Pago"
        Me.Button4.Name = "Button4"
        Me.Button4.Location = New System.Drawing.Point(320, 8)
        Me.Button4.Size = New System.Drawing.Size(150, 32)
        Me.Button4.Text = "&Crédito"
        Me.BtnVuelto.Name = "BtnVuelto"
        Me.BtnVuelto.Location = New System.Drawing.Point(8, 46)
        Me.BtnVuelto.Size = New System.Drawing.Size(150, 32)
        Me.BtnVuelto.Text = "&Vuelto o Cambio"
        Me.Button2.Name = "Button2"
        Me.Button2.Location = New System.Drawing.Point(164, 46)
        Me.Button2.Size = New System.Drawing.Size(150, 32)
        Me.Button2.Text = "&Recalcular"
        Me.Button8.Name = "Button8"
        Me.Button8.Location = New System.Drawing.Point(320, 46)
        Me.Button8.Size = New System.Drawing.Size(150, 32)
        Me.Button8.Text = "&Teclado"
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Location = New System.Drawing.Point(515, 462)
        Me.Panel4.Size = New System.Drawing.Size(485, 70)
        Me.BtnDescuento.Name = "BtnDescuento"
        Me.BtnDescuento.Location = New System.Drawing.Point(8, 8)
        Me.BtnDescuento.Size = New System.Drawing.Size(110, 28)
        Me.BtnDescuento.Text = "Descuento"
        Me.pidcto.Name = "pidcto"
        Me.pidcto.Location = New System.Drawing.Point(124, 8)
        Me.pidcto.Size = New System.Drawing.Size(24, 24)
        Me.pidcto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.LblDctoEDIV.Name = "LblDctoEDIV"
        Me.LblDctoEDIV.Location = New System.Drawing.Point(154, 8)
        Me.LblDctoEDIV.Size = New System.Drawing.Size(80, 22)
        Me.LblDctoEDIV.Text = ""
        Me.Button3.Name = "Button3"
        Me.Button3.Location = New System.Drawing.Point(240, 8)
        Me.Button3.Size = New System.Drawing.Size(110, 28)
        Me.Button3.Text = "Recargo"
        Me.pirecargo.Name = "pirecargo"
        Me.pirecargo.Location = New System.Drawing.Point(356, 8)
        Me.pirecargo.Size = New System.Drawing.Size(24, 24)
        Me.pirecargo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.LblRecargoEDIV.Name = "LblRecargoEDIV"
        Me.LblRecargoEDIV.Location = New System.Drawing.Point(386, 8)
        Me.LblRecargoEDIV.Size = New System.Drawing.Size(80, 22)
        Me.LblRecargoEDIV.Text = ""
        Me.pipropinas.Name = "pipropinas"
        Me.pipropinas.Location = New System.Drawing.Point(8, 42)
        Me.pipropinas.Size = New System.Drawing.Size(24, 24)
        Me.pipropinas.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.LblPropinaEDIV.Name = "LblPropinaEDIV"
        Me.LblPropinaEDIV.Location = New System.Drawing.Point(38, 42)
        Me.LblPropinaEDIV.Size = New System.Drawing.Size(80, 22)
        Me.LblPropinaEDIV.Text = ""
        Me.piVuelto.Name = "piVuelto"
        Me.piVuelto.Location = New System.Drawing.Point(124, 42)
        Me.piVuelto.Size = New System.Drawing.Size(24, 24)
        Me.piVuelto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.LblCambioEDIV.Name = "LblCambioEDIV"
        Me.LblCambioEDIV.Location = New System.Drawing.Point(154, 42)
        Me.LblCambioEDIV.Size = New System.Drawing.Size(80, 22)
        Me.LblCambioEDIV.Text = ""
        Me.PnlIGTF.Name = "PnlIGTF"
        Me.PnlIGTF.Dock = System.Windows.Forms.DockStyle.None
        Me.PnlIGTF.Location = New System.Drawing.Point(515, 535)
        Me.LblIgtfMUestra.Name = "LblIgtfMUestra"
        Me.LblIgtfMUestra.Text = "Auto"
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Text = "IGTF"
        Me.IGTFSobreElMontoTotalToolStripMenuItem.Name = "IGTFSobreElMontoTotalToolStripMenuItem"
        Me.IGTFSobreElMontoTotalToolStripMenuItem.Text = "IGTF sobre el Monto Total"
        Me.SobrePagoDeterminadoToolStripMenuItem.Name = "SobrePagoDeterminadoToolStripMenuItem"
        Me.SobrePagoDeterminadoToolStripMenuItem.Text = "Sobre Pago Determinado"
        Me.piIgtf.Name = "piIgtf"
        Me.lbltotigtf.Name = "lbltotigtf"
        Me.lbltotigtf.Text = "0"
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(8, 588)
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(992, 70)
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel8.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddRows
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Size = New System.Drawing.Size(60, 22)
        Me.Label7.Text = "Total"
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblfinalE.Name = "LblfinalE"
        Me.LblfinalE.Location = New System.Drawing.Point(74, 8)
        Me.LblfinalE.Size = New System.Drawing.Size(180, 22)
        Me.LblfinalE.Text = ""
        Me.LblfinalE.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.LblfinalE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblfinalEDIV.Name = "LblfinalEDIV"
        Me.LblfinalEDIV.Location = New System.Drawing.Point(260, 8)
        Me.LblfinalEDIV.Size = New System.Drawing.Size(140, 22)
        Me.LblfinalEDIV.Text = ""
        Me.LblfinalEDIV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.Name = "Label21"
        Me.Label21.Location = New System.Drawing.Point(406, 8)
        Me.Label21.Size = New System.Drawing.Size(60, 22)
        Me.Label21.Text = "Pagado"
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPagadoE.Name = "LblPagadoE"
        Me.LblPagadoE.Location = New System.Drawing.Point(472, 8)
        Me.LblPagadoE.Size = New System.Drawing.Size(180, 22)
        Me.LblPagadoE.Text = ""
        Me.LblPagadoE.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.LblPagadoE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPagadoEDIV.Name = "LblPagadoEDIV"
        Me.LblPagadoEDIV.Location = New System.Drawing.Point(658, 8)
        Me.LblPagadoEDIV.Size = New System.Drawing.Size(140, 22)
        Me.LblPagadoEDIV.Text = ""
        Me.LblPagadoEDIV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(804, 8)
        Me.Label4.Size = New System.Drawing.Size(120, 22)
        Me.Label4.Text = "Falta"
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblFaltaE.Name = "LblFaltaE"
        Me.LblFaltaE.Location = New System.Drawing.Point(8, 36)
        Me.LblFaltaE.Size = New System.Drawing.Size(180, 22)
        Me.LblFaltaE.Text = ""
        Me.LblFaltaE.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.LblFaltaE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblFaltaEDIV.Name = "LblFaltaEDIV"
        Me.LblFaltaEDIV.Location = New System.Drawing.Point(194, 36)
        Me.LblFaltaEDIV.Size = New System.Drawing.Size(140, 22)
        Me.LblFaltaEDIV.Text = ""
        Me.LblFaltaEDIV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(760, 662)
        Me.Button1.Size = New System.Drawing.Size(120, 32)
        Me.Button1.Text = "&Facturar"
        Me.Button6.Name = "Button6"
        Me.Button6.Location = New System.Drawing.Point(880, 662)
        Me.Button6.Size = New System.Drawing.Size(120, 32)
        Me.Button6.Text = "&Regresar"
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
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Location = New System.Drawing.Point(8, 662)
        Me.Panel2.Size = New System.Drawing.Size(740, 30)
        Me.Panel2.Visible = False
        Me.lblidcl.Name = "lblidcl"
        Me.lblidcl.Location = New System.Drawing.Point(8, 8)
        Me.lblidcl.Size = New System.Drawing.Size(110, 22)
        Me.lblidcl.Text = "0"
        Me.lblidcl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblFinal.Name = "LblFinal"
        Me.LblFinal.Location = New System.Drawing.Point(124, 8)
        Me.LblFinal.Size = New System.Drawing.Size(110, 22)
        Me.LblFinal.Text = "0"
        Me.LblFinal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPagado.Name = "LblPagado"
        Me.LblPagado.Location = New System.Drawing.Point(240, 8)
        Me.LblPagado.Size = New System.Drawing.Size(110, 22)
        Me.LblPagado.Text = "0"
        Me.LblPagado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblFalta.Name = "LblFalta"
        Me.LblFalta.Location = New System.Drawing.Point(356, 8)
        Me.LblFalta.Size = New System.Drawing.Size(110, 22)
        Me.LblFalta.Text = "0"
        Me.LblFalta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblsub.Name = "lblsub"
        Me.lblsub.Location = New System.Drawing.Point(472, 8)
        Me.lblsub.Size = New System.Drawing.Size(110, 22)
        Me.lblsub.Text = "0"
        Me.lblsub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldesc1.Name = "lbldesc1"
        Me.lbldesc1.Location = New System.Drawing.Point(588, 8)
        Me.lbldesc1.Size = New System.Drawing.Size(110, 22)
        Me.lbldesc1.Text = "0"
        Me.lbldesc1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblprd.Name = "lblprd"
        Me.lblprd.Location = New System.Drawing.Point(8, 36)
        Me.lblprd.Size = New System.Drawing.Size(110, 22)
        Me.lblprd.Text = "0"
        Me.lblprd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblrecar.Name = "lblrecar"
        Me.lblrecar.Location = New System.Drawing.Point(124, 36)
        Me.lblrecar.Size = New System.Drawing.Size(110, 22)
        Me.lblrecar.Text = "0"
        Me.lblrecar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblrper.Name = "lblrper"
        Me.lblrper.Location = New System.Drawing.Point(240, 36)
        Me.lblrper.Size = New System.Drawing.Size(110, 22)
        Me.lblrper.Text = "0"
        Me.lblrper.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbliva.Name = "lbliva"
        Me.lbliva.Location = New System.Drawing.Point(356, 36)
        Me.lbliva.Size = New System.Drawing.Size(110, 22)
        Me.lbliva.Text = "0"
        Me.lbliva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblcaligtf.Name = "lblcaligtf"
        Me.lblcaligtf.Location = New System.Drawing.Point(472, 36)
        Me.lblcaligtf.Size = New System.Drawing.Size(110, 22)
        Me.lblcaligtf.Text = "0"
        Me.lblcaligtf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblconsigna.Name = "lblconsigna"
        Me.lblconsigna.Location = New System.Drawing.Point(588, 36)
        Me.lblconsigna.Size = New System.Drawing.Size(110, 22)
        Me.lblconsigna.Text = "0"
        Me.lblconsigna.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbllimitarprecio.Name = "lbllimitarprecio"
        Me.lbllimitarprecio.Location = New System.Drawing.Point(8, 64)
        Me.lbllimitarprecio.Size = New System.Drawing.Size(110, 22)
        Me.lbllimitarprecio.Text = "0"
        Me.lbllimitarprecio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblultimafecha.Name = "lblultimafecha"
        Me.lblultimafecha.Location = New System.Drawing.Point(124, 64)
        Me.lblultimafecha.Size = New System.Drawing.Size(110, 22)
        Me.lblultimafecha.Text = ""
        Me.lblagente.Name = "lblagente"
        Me.lblagente.Location = New System.Drawing.Point(240, 64)
        Me.lblagente.Size = New System.Drawing.Size(110, 22)
        Me.lblagente.Text = "0"
        Me.lblagente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblsiniva.Name = "lblsiniva"
        Me.lblsiniva.Location = New System.Drawing.Point(356, 64)
        Me.lblsiniva.Size = New System.Drawing.Size(110, 22)
        Me.lblsiniva.Text = "0"
        Me.lblsiniva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblfechabloq.Name = "lblfechabloq"
        Me.lblfechabloq.Location = New System.Drawing.Point(472, 64)
        Me.lblfechabloq.Size = New System.Drawing.Size(110, 22)
        Me.lblfechabloq.Text = ""
        Me.lbldespacho.Name = "lbldespacho"
        Me.lbldespacho.Location = New System.Drawing.Point(588, 64)
        Me.lbldespacho.Size = New System.Drawing.Size(110, 22)
        Me.lbldespacho.Text = ""
        Me.lblextradatos.Name = "lblextradatos"
        Me.lblextradatos.Location = New System.Drawing.Point(8, 92)
        Me.lblextradatos.Size = New System.Drawing.Size(110, 22)
        Me.lblextradatos.Text = ""
        Me.lblvendId.Name = "lblvendId"
        Me.lblvendId.Location = New System.Drawing.Point(124, 92)
        Me.lblvendId.Size = New System.Drawing.Size(110, 22)
        Me.lblvendId.Text = "0"
        Me.lblvendId.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblidvende.Name = "lblidvende"
        Me.lblidvende.Location = New System.Drawing.Point(240, 92)
        Me.lblidvende.Size = New System.Drawing.Size(110, 22)
        Me.lblidvende.Text = "0"
        Me.lblidvende.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafavorA.Name = "lblafavorA"
        Me.lblafavorA.Location = New System.Drawing.Point(356, 92)
        Me.lblafavorA.Size = New System.Drawing.Size(110, 22)
        Me.lblafavorA.Text = "0"
        Me.lblafavorA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafavorB.Name = "lblafavorB"
        Me.lblafavorB.Location = New System.Drawing.Point(472, 92)
        Me.lblafavorB.Size = New System.Drawing.Size(110, 22)
        Me.lblafavorB.Text = "0"
        Me.lblafavorB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafavorC.Name = "lblafavorC"
        Me.lblafavorC.Location = New System.Drawing.Point(588, 92)
        Me.lblafavorC.Size = New System.Drawing.Size(110, 22)
        Me.lblafavorC.Text = "0"
        Me.lblafavorC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblmonedaNTE.Name = "lblmonedaNTE"
        Me.lblmonedaNTE.Location = New System.Drawing.Point(8, 120)
        Me.lblmonedaNTE.Size = New System.Drawing.Size(110, 22)
        Me.lblmonedaNTE.Text = ""
        Me.LblDaysCredit.Name = "LblDaysCredit"
        Me.LblDaysCredit.Location = New System.Drawing.Point(124, 120)
        Me.LblDaysCredit.Size = New System.Drawing.Size(110, 22)
        Me.LblDaysCredit.Text = "0"
        Me.LblDaysCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbladjuntar.Name = "lbladjuntar"
        Me.lbladjuntar.Location = New System.Drawing.Point(240, 120)
        Me.lbladjuntar.Size = New System.Drawing.Size(110, 22)
        Me.lbladjuntar.Text = ""
        Me.LblLineaSaldoaFavor.Name = "LblLineaSaldoaFavor"
        Me.LblLineaSaldoaFavor.Location = New System.Drawing.Point(356, 120)
        Me.LblLineaSaldoaFavor.Size = New System.Drawing.Size(110, 22)
        Me.LblLineaSaldoaFavor.Text = ""
        Me.LblNombreTerceros.Name = "LblNombreTerceros"
        Me.LblNombreTerceros.Location = New System.Drawing.Point(472, 120)
        Me.LblNombreTerceros.Size = New System.Drawing.Size(110, 22)
        Me.LblNombreTerceros.Text = ""
        Me.LblRifTerceros.Name = "LblRifTerceros"
        Me.LblRifTerceros.Location = New System.Drawing.Point(588, 120)
        Me.LblRifTerceros.Size = New System.Drawing.Size(110, 22)
        Me.LblRifTerceros.Text = ""
        Me.LblContribuyente.Name = "LblContribuyente"
        Me.LblContribuyente.Location = New System.Drawing.Point(8, 148)
        Me.LblContribuyente.Size = New System.Drawing.Size(110, 22)
        Me.LblContribuyente.Text = "0"
        Me.LblContribuyente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblIdentifica.Name = "LblIdentifica"
        Me.LblIdentifica.Location = New System.Drawing.Point(124, 148)
        Me.LblIdentifica.Size = New System.Drawing.Size(110, 22)
        Me.LblIdentifica.Text = "0"
        Me.LblIdentifica.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblJuridico.Name = "LblJuridico"
        Me.LblJuridico.Location = New System.Drawing.Point(240, 148)
        Me.LblJuridico.Size = New System.Drawing.Size(110, 22)
        Me.LblJuridico.Text = "0"
        Me.LblJuridico.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblidPciente.Name = "lblidPciente"
        Me.lblidPciente.Location = New System.Drawing.Point(356, 148)
        Me.lblidPciente.Size = New System.Drawing.Size(110, 22)
        Me.lblidPciente.Text = "0"
        Me.lblidPciente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Timer1.Interval = 500
        Me.Controls.Add(Me.MenuStrip1)
        Me.MenuStrip1.Items.Add(Me.ArchivoToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.FacturarToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.FacturadoManualmenteToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.mnuntesi)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.FacturarPorToolStripMenuItem)
        Me.FacturarPorToolStripMenuItem.DropDownItems.Add(Me.MetodoPrincipalToolStripMenuItem)
        Me.FacturarPorToolStripMenuItem.DropDownItems.Add(Me.MetodoSecundarioToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.ToolStripSeparator2)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.GuardarPedidoToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.SeleccionarClienteToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.OpcionesDeBusquedaDeClienteToolStripMenuItem)
        Me.OpcionesDeBusquedaDeClienteToolStripMenuItem.DropDownItems.Add(Me.PorRIFToolStripMenuItem)
        Me.OpcionesDeBusquedaDeClienteToolStripMenuItem.DropDownItems.Add(Me.PorMembresíaToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.VistaPreviaDeFacturaToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.tladjuntar)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.ToolStripSeparator1)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.RegresarAVentasToolStripMenuItem)
        Me.Controls.Add(Me.Tbltop)
        Me.Tbltop.Controls.Add(Me.tbltitle)
        Me.tbltitle.Controls.Add(Me.lblpgo)
        Me.tbltitle.Controls.Add(Me.lbltipodevenTa)
        Me.tbltitle.Controls.Add(Me.LblPedidoE)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblPordonde)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtSearch)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnBuscarCustomer)
        Me.TableLayoutPanel1.Controls.Add(Me.LblIdMembresia)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5)
        Me.TableLayoutPanel1.Controls.Add(Me.LblNcliente)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtRif)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtTelV)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14)
        Me.TableLayoutPanel1.Controls.Add(Me.LblEmail)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtDirv)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16)
        Me.TableLayoutPanel1.Controls.Add(Me.LblStatus)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10)
        Me.TableLayoutPanel1.Controls.Add(Me.lbllimite)
        Me.TableLayoutPanel1.Controls.Add(Me.Label39)
        Me.TableLayoutPanel1.Controls.Add(Me.lbldeuda1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblSaldoExplica)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSaldoDispo)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnAfavorCliente)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtciPaciente)
        Me.TableLayoutPanel2.Controls.Add(Me.BtnSEarchPaciente)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCedulaPaciente)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtPnombre)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblhistoria)
        Me.TableLayoutPanel2.Controls.Add(Me.txtcarta)
        Me.TableLayoutPanel2.Controls.Add(Me.Button5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCartaEmite)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCartaVence)
        Me.TableLayoutPanel2.Controls.Add(Me.txtinterv)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSeguro)
        Me.TableLayoutPanel2.Controls.Add(Me.lblLineCarta)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label33)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbvende)
        Me.TableLayoutPanel3.Controls.Add(Me.Label31)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbcontrol)
        Me.TableLayoutPanel3.Controls.Add(Me.Label13)
        Me.TableLayoutPanel3.Controls.Add(Me.CmbAgrupada)
        Me.TableLayoutPanel3.Controls.Add(Me.chkguia)
        Me.TableLayoutPanel3.Controls.Add(Me.chkremota)
        Me.TableLayoutPanel3.Controls.Add(Me.Label29)
        Me.TableLayoutPanel3.Controls.Add(Me.lblfechae)
        Me.TableLayoutPanel3.Controls.Add(Me.Label30)
        Me.TableLayoutPanel3.Controls.Add(Me.lblfechavence)
        Me.Controls.Add(Me.DbPagos)
        Me.Controls.Add(Me.Panel3)
        Me.Panel3.Controls.Add(Me.Button7)
        Me.Panel3.Controls.Add(Me.Btndeletepay)
        Me.Panel3.Controls.Add(Me.Button4)
        Me.Panel3.Controls.Add(Me.BtnVuelto)
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Panel4)
        Me.Panel4.Controls.Add(Me.BtnDescuento)
        Me.Panel4.Controls.Add(Me.pidcto)
        Me.Panel4.Controls.Add(Me.LblDctoEDIV)
        Me.Panel4.Controls.Add(Me.Button3)
        Me.Panel4.Controls.Add(Me.pirecargo)
        Me.Panel4.Controls.Add(Me.LblRecargoEDIV)
        Me.Panel4.Controls.Add(Me.pipropinas)
        Me.Panel4.Controls.Add(Me.LblPropinaEDIV)
        Me.Panel4.Controls.Add(Me.piVuelto)
        Me.Panel4.Controls.Add(Me.LblCambioEDIV)
        Me.Controls.Add(Me.PnlIGTF)
        Me.PnlIGTF.Items.Add(Me.LblIgtfMUestra)
        Me.PnlIGTF.Items.Add(Me.ToolStripButton6)
        Me.ToolStripButton6.DropDownItems.Add(Me.IGTFSobreElMontoTotalToolStripMenuItem)
        Me.ToolStripButton6.DropDownItems.Add(Me.SobrePagoDeterminadoToolStripMenuItem)
        Me.PnlIGTF.Items.Add(Me.piIgtf)
        Me.PnlIGTF.Items.Add(Me.lbltotigtf)
        Me.Controls.Add(Me.TableLayoutPanel8)
        Me.TableLayoutPanel8.Controls.Add(Me.Label7)
        Me.TableLayoutPanel8.Controls.Add(Me.LblfinalE)
        Me.TableLayoutPanel8.Controls.Add(Me.LblfinalEDIV)
        Me.TableLayoutPanel8.Controls.Add(Me.Label21)
        Me.TableLayoutPanel8.Controls.Add(Me.LblPagadoE)
        Me.TableLayoutPanel8.Controls.Add(Me.LblPagadoEDIV)
        Me.TableLayoutPanel8.Controls.Add(Me.Label4)
        Me.TableLayoutPanel8.Controls.Add(Me.LblFaltaE)
        Me.TableLayoutPanel8.Controls.Add(Me.LblFaltaEDIV)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Plock)
        Me.Plock.Controls.Add(Me.lbllinka)
        Me.Controls.Add(Me.Panel2)
        Me.Panel2.Controls.Add(Me.lblidcl)
        Me.Panel2.Controls.Add(Me.LblFinal)
        Me.Panel2.Controls.Add(Me.LblPagado)
        Me.Panel2.Controls.Add(Me.LblFalta)
        Me.Panel2.Controls.Add(Me.lblsub)
        Me.Panel2.Controls.Add(Me.lbldesc1)
        Me.Panel2.Controls.Add(Me.lblprd)
        Me.Panel2.Controls.Add(Me.lblrecar)
        Me.Panel2.Controls.Add(Me.lblrper)
        Me.Panel2.Controls.Add(Me.lbliva)
        Me.Panel2.Controls.Add(Me.lblcaligtf)
        Me.Panel2.Controls.Add(Me.lblconsigna)
        Me.Panel2.Controls.Add(Me.lbllimitarprecio)
        Me.Panel2.Controls.Add(Me.lblultimafecha)
        Me.Panel2.Controls.Add(Me.lblagente)
        Me.Panel2.Controls.Add(Me.lblsiniva)
        Me.Panel2.Controls.Add(Me.lblfechabloq)
        Me.Panel2.Controls.Add(Me.lbldespacho)
        Me.Panel2.Controls.Add(Me.lblextradatos)
        Me.Panel2.Controls.Add(Me.lblvendId)
        Me.Panel2.Controls.Add(Me.lblidvende)
        Me.Panel2.Controls.Add(Me.lblafavorA)
        Me.Panel2.Controls.Add(Me.lblafavorB)
        Me.Panel2.Controls.Add(Me.lblafavorC)
        Me.Panel2.Controls.Add(Me.lblmonedaNTE)
        Me.Panel2.Controls.Add(Me.LblDaysCredit)
        Me.Panel2.Controls.Add(Me.lbladjuntar)
        Me.Panel2.Controls.Add(Me.LblLineaSaldoaFavor)
        Me.Panel2.Controls.Add(Me.LblNombreTerceros)
        Me.Panel2.Controls.Add(Me.LblRifTerceros)
        Me.Panel2.Controls.Add(Me.LblContribuyente)
        Me.Panel2.Controls.Add(Me.LblIdentifica)
        Me.Panel2.Controls.Add(Me.LblJuridico)
        Me.Panel2.Controls.Add(Me.lblidPciente)
        Me.ClientSize = New System.Drawing.Size(1010, 700)
        Me.Name = "PagoNew"
        Me.Text = "Pagos y Facturación"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub
End Class
