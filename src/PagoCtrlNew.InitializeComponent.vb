Partial Class PagoCtrlNew
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegresarAVentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tbltop = New System.Windows.Forms.TableLayoutPanel()
        Me.LblTipo = New System.Windows.Forms.Label()
        Me.lblpgo = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblNrodoc = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LblAmbito = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LblFechaInicio = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.LblDeudaInicial = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LblPagosPrevios = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LblTotSaldoAFavor = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LblTasaCambio = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LblOperador = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.LblEstation = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.LblPedidoE = New System.Windows.Forms.Label()
        Me.DbPagos = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Btndeletepay = New System.Windows.Forms.Button()
        Me.chkrecibo = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Lbl1 = New System.Windows.Forms.Label()
        Me.LblfinalE = New System.Windows.Forms.Label()
        Me.LblfinalEDIV = New System.Windows.Forms.Label()
        Me.Lbl2 = New System.Windows.Forms.Label()
        Me.LblPagadoE = New System.Windows.Forms.Label()
        Me.LblPagadoEDIV = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LblFaltaE = New System.Windows.Forms.Label()
        Me.LblFaltaEDIV = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblFinal = New System.Windows.Forms.Label()
        Me.LblPagado = New System.Windows.Forms.Label()
        Me.LblFalta = New System.Windows.Forms.Label()
        Me.lbllocalid = New System.Windows.Forms.Label()
        Me.LblEntraoSale = New System.Windows.Forms.Label()
        Me.LblRegistarenMOneda = New System.Windows.Forms.Label()
        Me.LblTipoDoc = New System.Windows.Forms.Label()
        Me.LblNewParametrosX = New System.Windows.Forms.Label()
        Me.LblCondicionarMonedas = New System.Windows.Forms.Label()
        Me.LblCedulaNro = New System.Windows.Forms.Label()
        Me.lblcodigoclass = New System.Windows.Forms.Label()
        Me.lblafavorA = New System.Windows.Forms.Label()
        Me.lblafavorB = New System.Windows.Forms.Label()
        Me.lblafavorC = New System.Windows.Forms.Label()
        Me.lblfechae = New System.Windows.Forms.Label()
        Me.lblfechavence = New System.Windows.Forms.Label()
        Me.lblmonedaNTE = New System.Windows.Forms.Label()
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        Me.RegresarAVentasToolStripMenuItem.Name = "RegresarAVentasToolStripMenuItem"
        Me.RegresarAVentasToolStripMenuItem.Text = "&Regresar"
        Me.RegresarAVentasToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.Tbltop.Name = "Tbltop"
        Me.Tbltop.Location = New System.Drawing.Point(0, 26)
        Me.Tbltop.Size = New System.Drawing.Size(900, 40)
        Me.Tbltop.ColumnCount = 2
        Me.Tbltop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.00!))
        Me.Tbltop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.00!))
        Me.Tbltop.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddRows
        Me.LblTipo.Name = "LblTipo"
        Me.LblTipo.Location = New System.Drawing.Point(8, 8)
        Me.LblTipo.Size = New System.Drawing.Size(110, 22)
        Me.LblTipo.Text = ""
        Me.LblTipo.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.LblTipo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblpgo.Name = "lblpgo"
        Me.lblpgo.Location = New System.Drawing.Point(124, 8)
        Me.lblpgo.Size = New System.Drawing.Size(110, 22)
        Me.lblpgo.Text = ""
        Me.lblpgo.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblpgo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 72)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(884, 110)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddRows
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Size = New System.Drawing.Size(110, 22)
        Me.Label1.Text = "Documento"
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblNrodoc.Name = "LblNrodoc"
        Me.LblNrodoc.Location = New System.Drawing.Point(124, 8)
        Me.LblNrodoc.Size = New System.Drawing.Size(110, 22)
        Me.LblNrodoc.Text = ""
        Me.LblNrodoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(240, 8)
        Me.Label8.Size = New System.Drawing.Size(110, 22)
        Me.Label8.Text = "Ámbito"
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAmbito.Name = "LblAmbito"
        Me.LblAmbito.Location = New System.Drawing.Point(356, 8)
        Me.LblAmbito.Size = New System.Drawing.Size(110, 22)
        Me.LblAmbito.Text = ""
        Me.LblAmbito.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(472, 8)
        Me.Label9.Size = New System.Drawing.Size(110, 22)
        Me.Label9.Text = "Fecha"
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblFechaInicio.Name = "LblFechaInicio"
        Me.LblFechaInicio.Location = New System.Drawing.Point(588, 8)
        Me.LblFechaInicio.Size = New System.Drawing.Size(110, 22)
        Me.LblFechaInicio.Text = ""
        Me.LblFechaInicio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.Name = "Label20"
        Me.Label20.Location = New System.Drawing.Point(704, 8)
        Me.Label20.Size = New System.Drawing.Size(110, 22)
        Me.Label20.Text = "Deuda Inicial"
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblDeudaInicial.Name = "LblDeudaInicial"
        Me.LblDeudaInicial.Location = New System.Drawing.Point(8, 36)
        Me.LblDeudaInicial.Size = New System.Drawing.Size(110, 22)
        Me.LblDeudaInicial.Text = "0"
        Me.LblDeudaInicial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblDeudaInicial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Name = "Label10"
        Me.Label10.Location = New System.Drawing.Point(124, 36)
        Me.Label10.Size = New System.Drawing.Size(110, 22)
        Me.Label10.Text = "Pagos Previos"
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPagosPrevios.Name = "LblPagosPrevios"
        Me.LblPagosPrevios.Location = New System.Drawing.Point(240, 36)
        Me.LblPagosPrevios.Size = New System.Drawing.Size(110, 22)
        Me.LblPagosPrevios.Text = "0"
        Me.LblPagosPrevios.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPagosPrevios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(356, 36)
        Me.Label11.Size = New System.Drawing.Size(110, 22)
        Me.Label11.Text = "Saldo a Favor"
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTotSaldoAFavor.Name = "LblTotSaldoAFavor"
        Me.LblTotSaldoAFavor.Location = New System.Drawing.Point(472, 36)
        Me.LblTotSaldoAFavor.Size = New System.Drawing.Size(110, 22)
        Me.LblTotSaldoAFavor.Text = "0"
        Me.LblTotSaldoAFavor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblTotSaldoAFavor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(588, 36)
        Me.Label12.Size = New System.Drawing.Size(110, 22)
        Me.Label12.Text = "Tasa de Cambio"
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTasaCambio.Name = "LblTasaCambio"
        Me.LblTasaCambio.Location = New System.Drawing.Point(704, 36)
        Me.LblTasaCambio.Size = New System.Drawing.Size(110, 22)
        Me.LblTasaCambio.Text = "0"
        Me.LblTasaCambio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblTasaCambio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Name = "Label13"
        Me.Label13.Location = New System.Drawing.Point(8, 64)
        Me.Label13.Size = New System.Drawing.Size(110, 22)
        Me.Label13.Text = "Operador"
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblOperador.Name = "LblOperador"
        Me.LblOperador.Location = New System.Drawing.Point(124, 64)
        Me.LblOperador.Size = New System.Drawing.Size(110, 22)
        Me.LblOperador.Text = ""
        Me.LblOperador.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Name = "Label15"
        Me.Label15.Location = New System.Drawing.Point(240, 64)
        Me.Label15.Size = New System.Drawing.Size(110, 22)
        Me.Label15.Text = "Estación"
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblEstation.Name = "LblEstation"
        Me.LblEstation.Location = New System.Drawing.Point(356, 64)
        Me.LblEstation.Size = New System.Drawing.Size(110, 22)
        Me.LblEstation.Text = ""
        Me.LblEstation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Name = "Label16"
        Me.Label16.Location = New System.Drawing.Point(472, 64)
        Me.Label16.Size = New System.Drawing.Size(110, 22)
        Me.Label16.Text = "Control"
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPedidoE.Name = "LblPedidoE"
        Me.LblPedidoE.Location = New System.Drawing.Point(588, 64)
        Me.LblPedidoE.Size = New System.Drawing.Size(110, 22)
        Me.LblPedidoE.Text = "0"
        Me.LblPedidoE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPedidoE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DbPagos.Name = "DbPagos"
        Me.DbPagos.Location = New System.Drawing.Point(8, 188)
        Me.DbPagos.Size = New System.Drawing.Size(884, 230)
        Me.DbPagos.AllowUserToAddRows = False
        Me.DbPagos.ReadOnly = True
        Me.DbPagos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(8, 424)
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(884, 40)
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00!))
        Me.TableLayoutPanel5.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddRows
        Me.Button7.Name = "Button7"
        Me.Button7.Location = New System.Drawing.Point(8, 8)
        Me.Button7.Size = New System.Drawing.Size(120, 32)
        Me.Button7.Text = "&Agregar Pago"
        Me.Button7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btndeletepay.Name = "Btndeletepay"
        Me.Btndeletepay.Location = New System.Drawing.Point(134, 8)
        Me.Btndeletepay.Size = New System.Drawing.Size(120, 32)
        Me.Btndeletepay.Text = "&Eliminar Pago"
        Me.Btndeletepay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkrecibo.Name = "chkrecibo"
        Me.chkrecibo.Location = New System.Drawing.Point(260, 8)
        Me.chkrecibo.Size = New System.Drawing.Size(140, 22)
        Me.chkrecibo.Text = "Imprimir Recibo"
        Me.chkrecibo.Checked = True
        Me.chkrecibo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(8, 470)
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(884, 84)
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel8.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddRows
        Me.Lbl1.Name = "Lbl1"
        Me.Lbl1.Location = New System.Drawing.Point(8, 8)
        Me.Lbl1.Size = New System.Drawing.Size(110, 22)
        Me.Lbl1.Text = "Total Deuda"
        Me.Lbl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblfinalE.Name = "LblfinalE"
        Me.LblfinalE.Location = New System.Drawing.Point(124, 8)
        Me.LblfinalE.Size = New System.Drawing.Size(110, 22)
        Me.LblfinalE.Text = ""
        Me.LblfinalE.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.LblfinalE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblfinalEDIV.Name = "LblfinalEDIV"
        Me.LblfinalEDIV.Location = New System.Drawing.Point(240, 8)
        Me.LblfinalEDIV.Size = New System.Drawing.Size(110, 22)
        Me.LblfinalEDIV.Text = ""
        Me.LblfinalEDIV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl2.Name = "Lbl2"
        Me.Lbl2.Location = New System.Drawing.Point(356, 8)
        Me.Lbl2.Size = New System.Drawing.Size(110, 22)
        Me.Lbl2.Text = "Total Ingreso"
        Me.Lbl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPagadoE.Name = "LblPagadoE"
        Me.LblPagadoE.Location = New System.Drawing.Point(472, 8)
        Me.LblPagadoE.Size = New System.Drawing.Size(110, 22)
        Me.LblPagadoE.Text = ""
        Me.LblPagadoE.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.LblPagadoE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPagadoEDIV.Name = "LblPagadoEDIV"
        Me.LblPagadoEDIV.Location = New System.Drawing.Point(588, 8)
        Me.LblPagadoEDIV.Size = New System.Drawing.Size(110, 22)
        Me.LblPagadoEDIV.Text = ""
        Me.LblPagadoEDIV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(704, 8)
        Me.Label4.Size = New System.Drawing.Size(110, 22)
        Me.Label4.Text = "Falta"
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblFaltaE.Name = "LblFaltaE"
        Me.LblFaltaE.Location = New System.Drawing.Point(8, 36)
        Me.LblFaltaE.Size = New System.Drawing.Size(110, 22)
        Me.LblFaltaE.Text = ""
        Me.LblFaltaE.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.LblFaltaE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblFaltaEDIV.Name = "LblFaltaEDIV"
        Me.LblFaltaEDIV.Location = New System.Drawing.Point(124, 36)
        Me.LblFaltaEDIV.Size = New System.Drawing.Size(110, 22)
        Me.LblFaltaEDIV.Text = ""
        Me.LblFaltaEDIV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(640, 560)
        Me.Button1.Size = New System.Drawing.Size(120, 32)
        Me.Button1.Text = "&Procesar"
        Me.Button6.Name = "Button6"
        Me.Button6.Location = New System.Drawing.Point(770, 560)
        Me.Button6.Size = New System.Drawing.Size(120, 32)
        Me.Button6.Text = "&Regresar"
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(8, 560)
        Me.Panel1.Size = New System.Drawing.Size(600, 30)
        Me.Panel1.Visible = False
        Me.LblFinal.Name = "LblFinal"
        Me.LblFinal.Location = New System.Drawing.Point(8, 8)
        Me.LblFinal.Size = New System.Drawing.Size(110, 22)
        Me.LblFinal.Text = "0"
        Me.LblFinal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPagado.Name = "LblPagado"
        Me.LblPagado.Location = New System.Drawing.Point(124, 8)
        Me.LblPagado.Size = New System.Drawing.Size(110, 22)
        Me.LblPagado.Text = "0"
        Me.LblPagado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblFalta.Name = "LblFalta"
        Me.LblFalta.Location = New System.Drawing.Point(240, 8)
        Me.LblFalta.Size = New System.Drawing.Size(110, 22)
        Me.LblFalta.Text = "0"
        Me.LblFalta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbllocalid.Name = "lbllocalid"
        Me.lbllocalid.Location = New System.Drawing.Point(356, 8)
        Me.lbllocalid.Size = New System.Drawing.Size(110, 22)
        Me.lbllocalid.Text = "0"
        Me.lbllocalid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblEntraoSale.Name = "LblEntraoSale"
        Me.LblEntraoSale.Location = New System.Drawing.Point(472, 8)
        Me.LblEntraoSale.Size = New System.Drawing.Size(110, 22)
        Me.LblEntraoSale.Text = "0"
        Me.LblEntraoSale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblRegistarenMOneda.Name = "LblRegistarenMOneda"
        Me.LblRegistarenMOneda.Location = New System.Drawing.Point(8, 36)
        Me.LblRegistarenMOneda.Size = New System.Drawing.Size(110, 22)
        Me.LblRegistarenMOneda.Text = "0"
        Me.LblRegistarenMOneda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblTipoDoc.Name = "LblTipoDoc"
        Me.LblTipoDoc.Location = New System.Drawing.Point(124, 36)
        Me.LblTipoDoc.Size = New System.Drawing.Size(110, 22)
        Me.LblTipoDoc.Text = "COB"
        Me.LblNewParametrosX.Name = "LblNewParametrosX"
        Me.LblNewParametrosX.Location = New System.Drawing.Point(240, 36)
        Me.LblNewParametrosX.Size = New System.Drawing.Size(110, 22)
        Me.LblNewParametrosX.Text = ""
        Me.LblCondicionarMonedas.Name = "LblCondicionarMonedas"
        Me.LblCondicionarMonedas.Location = New System.Drawing.Point(356, 36)
        Me.LblCondicionarMonedas.Size = New System.Drawing.Size(110, 22)
        Me.LblCondicionarMonedas.Text = "0"
        Me.LblCondicionarMonedas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCedulaNro.Name = "LblCedulaNro"
        Me.LblCedulaNro.Location = New System.Drawing.Point(472, 36)
        Me.LblCedulaNro.Size = New System.Drawing.Size(110, 22)
        Me.LblCedulaNro.Text = ""
        Me.lblcodigoclass.Name = "lblcodigoclass"
        Me.lblcodigoclass.Location = New System.Drawing.Point(8, 64)
        Me.lblcodigoclass.Size = New System.Drawing.Size(110, 22)
        Me.lblcodigoclass.Text = ""
        Me.lblafavorA.Name = "lblafavorA"
        Me.lblafavorA.Location = New System.Drawing.Point(124, 64)
        Me.lblafavorA.Size = New System.Drawing.Size(110, 22)
        Me.lblafavorA.Text = "0"
        Me.lblafavorA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafavorB.Name = "lblafavorB"
        Me.lblafavorB.Location = New System.Drawing.Point(240, 64)
        Me.lblafavorB.Size = New System.Drawing.Size(110, 22)
        Me.lblafavorB.Text = "0"
        Me.lblafavorB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafavorC.Name = "lblafavorC"
        Me.lblafavorC.Location = New System.Drawing.Point(356, 64)
        Me.lblafavorC.Size = New System.Drawing.Size(110, 22)
        Me.lblafavorC.Text = "0"
        Me.lblafavorC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblfechae.Name = "lblfechae"
        Me.lblfechae.Location = New System.Drawing.Point(472, 64)
        Me.lblfechae.Size = New System.Drawing.Size(110, 22)
        Me.lblfechae.Text = ""
        Me.lblfechavence.Name = "lblfechavence"
        Me.lblfechavence.Location = New System.Drawing.Point(8, 92)
        Me.lblfechavence.Size = New System.Drawing.Size(110, 22)
        Me.lblfechavence.Text = ""
        Me.lblmonedaNTE.Name = "lblmonedaNTE"
        Me.lblmonedaNTE.Location = New System.Drawing.Point(124, 92)
        Me.lblmonedaNTE.Size = New System.Drawing.Size(110, 22)
        Me.lblmonedaNTE.Text = ""
        Me.Controls.Add(Me.MenuStrip1)
        Me.MenuStrip1.Items.Add(Me.ArchivoToolStripMenuItem)
        Me.ArchivoToolStripMenuItem.DropDownItems.Add(Me.RegresarAVentasToolStripMenuItem)
        Me.Controls.Add(Me.Tbltop)
        Me.Tbltop.Controls.Add(Me.LblTipo)
        Me.Tbltop.Controls.Add(Me.lblpgo)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblNrodoc)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAmbito)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9)
        Me.TableLayoutPanel1.Controls.Add(Me.LblFechaInicio)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20)
        Me.TableLayoutPanel1.Controls.Add(Me.LblDeudaInicial)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10)
        Me.TableLayoutPanel1.Controls.Add(Me.LblPagosPrevios)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11)
        Me.TableLayoutPanel1.Controls.Add(Me.LblTotSaldoAFavor)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12)
        Me.TableLayoutPanel1.Controls.Add(Me.LblTasaCambio)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13)
        Me.TableLayoutPanel1.Controls.Add(Me.LblOperador)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15)
        Me.TableLayoutPanel1.Controls.Add(Me.LblEstation)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16)
        Me.TableLayoutPanel1.Controls.Add(Me.LblPedidoE)
        Me.Controls.Add(Me.DbPagos)
        Me.Controls.Add(Me.TableLayoutPanel5)
        Me.TableLayoutPanel5.Controls.Add(Me.Button7)
        Me.TableLayoutPanel5.Controls.Add(Me.Btndeletepay)
        Me.TableLayoutPanel5.Controls.Add(Me.chkrecibo)
        Me.Controls.Add(Me.TableLayoutPanel8)
        Me.TableLayoutPanel8.Controls.Add(Me.Lbl1)
        Me.TableLayoutPanel8.Controls.Add(Me.LblfinalE)
        Me.TableLayoutPanel8.Controls.Add(Me.LblfinalEDIV)
        Me.TableLayoutPanel8.Controls.Add(Me.Lbl2)
        Me.TableLayoutPanel8.Controls.Add(Me.LblPagadoE)
        Me.TableLayoutPanel8.Controls.Add(Me.LblPagadoEDIV)
        Me.TableLayoutPanel8.Controls.Add(Me.Label4)
        Me.TableLayoutPanel8.Controls.Add(Me.LblFaltaE)
        Me.TableLayoutPanel8.Controls.Add(Me.LblFaltaEDIV)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Panel1)
        Me.Panel1.Controls.Add(Me.LblFinal)
        Me.Panel1.Controls.Add(Me.LblPagado)
        Me.Panel1.Controls.Add(Me.LblFalta)
        Me.Panel1.Controls.Add(Me.lbllocalid)
        Me.Panel1.Controls.Add(Me.LblEntraoSale)
        Me.Panel1.Controls.Add(Me.LblRegistarenMOneda)
        Me.Panel1.Controls.Add(Me.LblTipoDoc)
        Me.Panel1.Controls.Add(Me.LblNewParametrosX)
        Me.Panel1.Controls.Add(Me.LblCondicionarMonedas)
        Me.Panel1.Controls.Add(Me.LblCedulaNro)
        Me.Panel1.Controls.Add(Me.lblcodigoclass)
        Me.Panel1.Controls.Add(Me.lblafavorA)
        Me.Panel1.Controls.Add(Me.lblafavorB)
        Me.Panel1.Controls.Add(Me.lblafavorC)
        Me.Panel1.Controls.Add(Me.lblfechae)
        Me.Panel1.Controls.Add(Me.lblfechavence)
        Me.Panel1.Controls.Add(Me.lblmonedaNTE)
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "PagoCtrlNew"
        Me.Text = "Control de Pagos y Cobros Internos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub
End Class
