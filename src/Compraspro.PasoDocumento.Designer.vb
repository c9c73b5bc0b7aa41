' The part of InitializeComponent that sets up the purchase screen's history filters, the document
' step (purchase order, supplier, document, discounts) and the containers of the steps. The
' controls are created in InitializeComponent, but for three that only the code behind names.
Partial Class Compraspro
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Me.LblSaldoFavProveedor = New System.Windows.Forms.Label()
        Me.TlSeePayWay = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.Label214.Location = New System.Drawing.Point(664, 47)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(0, 17)
        Me.Label214.TabIndex = 469
        '
        'Label59
        '
        Me.Label59.AutoSize = False
        Me.Label59.Location = New System.Drawing.Point(6, 47)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(60, 17)
        Me.Label59.TabIndex = 401
        Me.Label59.Text = "Periodo"
        '
        'cmbmoving
        '
        Me.cmbmoving.Location = New System.Drawing.Point(70, 44)
        Me.cmbmoving.Name = "cmbmoving"
        Me.cmbmoving.Size = New System.Drawing.Size(150, 25)
        Me.cmbmoving.TabIndex = 402
        '
        'Label20
        '
        Me.Label20.AutoSize = False
        Me.Label20.Location = New System.Drawing.Point(6, 73)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(60, 17)
        Me.Label20.TabIndex = 403
        Me.Label20.Text = "Desde"
        '
        'date1
        '
        Me.date1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.date1.Location = New System.Drawing.Point(70, 70)
        Me.date1.Name = "date1"
        Me.date1.Size = New System.Drawing.Size(150, 25)
        Me.date1.TabIndex = 404
        '
        'Label72
        '
        Me.Label72.AutoSize = False
        Me.Label72.Location = New System.Drawing.Point(6, 99)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(60, 17)
        Me.Label72.TabIndex = 405
        Me.Label72.Text = "Hasta"
        '
        'date2
        '
        Me.date2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.date2.Location = New System.Drawing.Point(70, 96)
        Me.date2.Name = "date2"
        Me.date2.Size = New System.Drawing.Size(150, 25)
        Me.date2.TabIndex = 406
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(664, 64)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(120, 56)
        Me.Button7.TabIndex = 407
        Me.Button7.Text = "Consultar"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripSeparator6, Me.lblopcione, Me.ToolStripSeparator8, Me.ToolStripDropDownButton1, Me.LbFiltro, Me.ToolStripSeparator17, Me.ToolStripButton4, Me.btnrevisar})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(850, 25)
        Me.ToolStrip2.TabIndex = 0
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Nueva Compra"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'lblopcione
        '
        Me.lblopcione.Name = "lblopcione"
        Me.lblopcione.Text = "Informe de Compras"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Text = "Filtrar"
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.MostrarSoloProductosComprometidosToolStripMenuItem, Me.ToolStripMenuItem6, Me.MostrarSoloProductosPorVencerseOVencidosToolStripMenuItem})
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Sin Filtrar"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "Por Proveedor"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Text = "Por Documento"
        '
        'MostrarSoloProductosComprometidosToolStripMenuItem
        '
        Me.MostrarSoloProductosComprometidosToolStripMenuItem.Name = "MostrarSoloProductosComprometidosToolStripMenuItem"
        Me.MostrarSoloProductosComprometidosToolStripMenuItem.Text = "Por Control"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Text = "Por Referencia"
        '
        'MostrarSoloProductosPorVencerseOVencidosToolStripMenuItem
        '
        Me.MostrarSoloProductosPorVencerseOVencidosToolStripMenuItem.Name = "MostrarSoloProductosPorVencerseOVencidosToolStripMenuItem"
        Me.MostrarSoloProductosPorVencerseOVencidosToolStripMenuItem.Text = "Por Duplicidad"
        '
        'LbFiltro
        '
        Me.LbFiltro.Name = "LbFiltro"
        Me.LbFiltro.Text = "Sin Filtrar"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "Imprimir"
        '
        'btnrevisar
        '
        Me.btnrevisar.Name = "btnrevisar"
        Me.btnrevisar.Text = "Exportar"
        Me.btnrevisar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarElListadoDeComprasToolStripMenuItem, Me.ExportarTodosLosProductosEnCadaCompraListadaToolStripMenuItem})
        '
        'ExportarElListadoDeComprasToolStripMenuItem
        '
        Me.ExportarElListadoDeComprasToolStripMenuItem.Name = "ExportarElListadoDeComprasToolStripMenuItem"
        Me.ExportarElListadoDeComprasToolStripMenuItem.Text = "Exportar el listado de compras"
        '
        'ExportarTodosLosProductosEnCadaCompraListadaToolStripMenuItem
        '
        Me.ExportarTodosLosProductosEnCadaCompraListadaToolStripMenuItem.Name = "ExportarTodosLosProductosEnCadaCompraListadaToolStripMenuItem"
        Me.ExportarTodosLosProductosEnCadaCompraListadaToolStripMenuItem.Text = "Exportar todos los productos en cada compra listada"
        '
        'TlSeePayWay
        '
        Me.TlSeePayWay.Name = "TlSeePayWay"
        Me.TlSeePayWay.Text = "Ver Pagos"
        Me.ToolStrip1.Items.Add(Me.TlSeePayWay)
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Text = "Salir"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton12)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(856, 480)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Compra"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TabC2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(856, 480)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TabC2
        '
        Me.TabC2.Controls.Add(Me.TabPage4)
        Me.TabC2.Controls.Add(Me.TabPage5)
        Me.TabC2.Controls.Add(Me.TabPage6)
        Me.TabC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabC2.Name = "TabC2"
        Me.TabC2.SelectedIndex = 0
        Me.TabC2.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage4.AutoScroll = True
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(836, 396)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Paso 1 (Documento)"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Panel6, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Panel8, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Panel9, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Panel10, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Panel4, 0, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.Panel2, 0, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.grpshow1, 0, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.Panel5, 0, 7)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 8
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 190.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(813, 1164)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Name = "Panel6"
        Me.Panel6.TabIndex = 408
        Me.Panel6.Controls.Add(Me.LinkLabel1)
        Me.Panel6.Controls.Add(Me.cmbprotocolo)
        Me.Panel6.Controls.Add(Me.Label47)
        Me.Panel6.Controls.Add(Me.txtnrordene)
        Me.Panel6.Controls.Add(Me.btnorden)
        Me.Panel6.Controls.Add(Me.lbldetordenc)
        Me.Panel6.Controls.Add(Me.Label128)
        Me.Panel6.Controls.Add(Me.lblfechaordenc)
        Me.Panel6.Controls.Add(Me.lblstatusoc)
        Me.Panel6.Controls.Add(Me.Label129)
        Me.Panel6.Controls.Add(Me.lblmonedaordenc)
        Me.Panel6.Controls.Add(Me.Label165)
        Me.Panel6.Controls.Add(Me.lblitemsordenc)
        Me.Panel6.Controls.Add(Me.lblivaret)
        Me.Panel6.Controls.Add(Me.lblislrret)
        Me.Panel6.Controls.Add(Me.lblocreg)
        Me.Panel6.Controls.Add(Me.lblhora)
        Me.Panel6.Controls.Add(Me.lblobservaciones)
        Me.Panel6.Controls.Add(Me.lbltransporte)
        Me.Panel6.Controls.Add(Me.lblobservadoc)
        Me.Panel6.Controls.Add(Me.dbocitems)
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = False
        Me.LinkLabel1.Location = New System.Drawing.Point(3, 3)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(600, 18)
        Me.LinkLabel1.TabIndex = 409
        Me.LinkLabel1.Text = "1. Orden de Compra o Recepción previa"
        '
        'cmbprotocolo
        '
        Me.cmbprotocolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbprotocolo.Location = New System.Drawing.Point(10, 24)
        Me.cmbprotocolo.Name = "cmbprotocolo"
        Me.cmbprotocolo.Size = New System.Drawing.Size(140, 25)
        Me.cmbprotocolo.TabIndex = 410
        '
        'Label47
        '
        Me.Label47.AutoSize = False
        Me.Label47.Location = New System.Drawing.Point(156, 28)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(40, 17)
        Me.Label47.TabIndex = 411
        Me.Label47.Text = "Nro."
        '
        'txtnrordene
        '
        Me.txtnrordene.Location = New System.Drawing.Point(196, 24)
        Me.txtnrordene.Name = "txtnrordene"
        Me.txtnrordene.Size = New System.Drawing.Size(80, 25)
        Me.txtnrordene.TabIndex = 412
        Me.txtnrordene.Text = ""
        '
        'btnorden
        '
        Me.btnorden.UseVisualStyleBackColor = True
        Me.btnorden.Location = New System.Drawing.Point(280, 23)
        Me.btnorden.Name = "btnorden"
        Me.btnorden.Size = New System.Drawing.Size(70, 27)
        Me.btnorden.TabIndex = 413
        Me.btnorden.Text = "Traer"
        '
        'lbldetordenc
        '
        Me.lbldetordenc.AutoSize = False
        Me.lbldetordenc.Location = New System.Drawing.Point(356, 28)
        Me.lbldetordenc.Name = "lbldetordenc"
        Me.lbldetordenc.Size = New System.Drawing.Size(130, 17)
        Me.lbldetordenc.TabIndex = 414
        Me.lbldetordenc.Text = "No Definida"
        '
        'Label128
        '
        Me.Label128.AutoSize = False
        Me.Label128.Location = New System.Drawing.Point(490, 28)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(45, 17)
        Me.Label128.TabIndex = 415
        Me.Label128.Text = "Fecha"
        '
        'lblfechaordenc
        '
        Me.lblfechaordenc.AutoSize = False
        Me.lblfechaordenc.Location = New System.Drawing.Point(535, 28)
        Me.lblfechaordenc.Name = "lblfechaordenc"
        Me.lblfechaordenc.Size = New System.Drawing.Size(80, 17)
        Me.lblfechaordenc.TabIndex = 416
        Me.lblfechaordenc.Text = ""
        '
        'lblstatusoc
        '
        Me.lblstatusoc.AutoSize = False
        Me.lblstatusoc.Location = New System.Drawing.Point(620, 28)
        Me.lblstatusoc.Name = "lblstatusoc"
        Me.lblstatusoc.Size = New System.Drawing.Size(90, 17)
        Me.lblstatusoc.TabIndex = 417
        Me.lblstatusoc.Text = ""
        '
        'Label129
        '
        Me.Label129.AutoSize = False
        Me.Label129.Location = New System.Drawing.Point(0, 60)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(60, 17)
        Me.Label129.TabIndex = 418
        Me.Label129.Text = "Moneda"
        '
        'lblmonedaordenc
        '
        Me.lblmonedaordenc.AutoSize = False
        Me.lblmonedaordenc.Location = New System.Drawing.Point(60, 60)
        Me.lblmonedaordenc.Name = "lblmonedaordenc"
        Me.lblmonedaordenc.Size = New System.Drawing.Size(80, 17)
        Me.lblmonedaordenc.TabIndex = 419
        Me.lblmonedaordenc.Text = ""
        '
        'Label165
        '
        Me.Label165.AutoSize = False
        Me.Label165.Location = New System.Drawing.Point(140, 60)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(45, 17)
        Me.Label165.TabIndex = 420
        Me.Label165.Text = "Items"
        '
        'lblitemsordenc
        '
        Me.lblitemsordenc.AutoSize = False
        Me.lblitemsordenc.Location = New System.Drawing.Point(185, 60)
        Me.lblitemsordenc.Name = "lblitemsordenc"
        Me.lblitemsordenc.Size = New System.Drawing.Size(40, 17)
        Me.lblitemsordenc.TabIndex = 421
        Me.lblitemsordenc.Text = ""
        '
        'lblivaret
        '
        Me.lblivaret.AutoSize = False
        Me.lblivaret.Location = New System.Drawing.Point(230, 60)
        Me.lblivaret.Name = "lblivaret"
        Me.lblivaret.Size = New System.Drawing.Size(80, 17)
        Me.lblivaret.TabIndex = 422
        Me.lblivaret.Text = "0"
        '
        'lblislrret
        '
        Me.lblislrret.AutoSize = False
        Me.lblislrret.Location = New System.Drawing.Point(310, 60)
        Me.lblislrret.Name = "lblislrret"
        Me.lblislrret.Size = New System.Drawing.Size(80, 17)
        Me.lblislrret.TabIndex = 423
        Me.lblislrret.Text = "0"
        '
        'lblocreg
        '
        Me.lblocreg.AutoSize = False
        Me.lblocreg.Location = New System.Drawing.Point(390, 60)
        Me.lblocreg.Name = "lblocreg"
        Me.lblocreg.Size = New System.Drawing.Size(40, 17)
        Me.lblocreg.TabIndex = 424
        Me.lblocreg.Text = "0"
        '
        'lblhora
        '
        Me.lblhora.AutoSize = False
        Me.lblhora.Location = New System.Drawing.Point(430, 60)
        Me.lblhora.Name = "lblhora"
        Me.lblhora.Size = New System.Drawing.Size(80, 17)
        Me.lblhora.TabIndex = 425
        Me.lblhora.Text = ""
        '
        'lblobservaciones
        '
        Me.lblobservaciones.AutoSize = False
        Me.lblobservaciones.Location = New System.Drawing.Point(510, 60)
        Me.lblobservaciones.Name = "lblobservaciones"
        Me.lblobservaciones.Size = New System.Drawing.Size(80, 17)
        Me.lblobservaciones.TabIndex = 426
        Me.lblobservaciones.Text = "0"
        '
        'lbltransporte
        '
        Me.lbltransporte.AutoSize = False
        Me.lbltransporte.Location = New System.Drawing.Point(590, 60)
        Me.lbltransporte.Name = "lbltransporte"
        Me.lbltransporte.Size = New System.Drawing.Size(80, 17)
        Me.lbltransporte.TabIndex = 427
        Me.lbltransporte.Text = ""
        '
        'lblobservadoc
        '
        Me.lblobservadoc.AutoSize = False
        Me.lblobservadoc.Location = New System.Drawing.Point(670, 60)
        Me.lblobservadoc.Name = "lblobservadoc"
        Me.lblobservadoc.Size = New System.Drawing.Size(80, 17)
        Me.lblobservadoc.TabIndex = 428
        Me.lblobservadoc.Text = "0"
        '
        'dbocitems
        '
        Me.dbocitems.AllowUserToAddRows = False
        Me.dbocitems.ReadOnly = True
        Me.dbocitems.Location = New System.Drawing.Point(0, 80)
        Me.dbocitems.Name = "dbocitems"
        Me.dbocitems.Size = New System.Drawing.Size(800, 100)
        Me.dbocitems.TabIndex = 429
        '
        'Panel8
        '
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Name = "Panel8"
        Me.Panel8.TabIndex = 430
        Me.Panel8.Controls.Add(Me.LblSaldoFavProveedor)
        Me.Panel8.Controls.Add(Me.LinkLabel2)
        Me.Panel8.Controls.Add(Me.Button10)
        Me.Panel8.Controls.Add(Me.Label18)
        Me.Panel8.Controls.Add(Me.txtidprov)
        Me.Panel8.Controls.Add(Me.txtprov)
        Me.Panel8.Controls.Add(Me.Label19)
        Me.Panel8.Controls.Add(Me.txtrifprov)
        Me.Panel8.Controls.Add(Me.txtdir)
        Me.Panel8.Controls.Add(Me.txttelef)
        Me.Panel8.Controls.Add(Me.txtmail)
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = False
        Me.LinkLabel2.Location = New System.Drawing.Point(3, 3)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(600, 18)
        Me.LinkLabel2.TabIndex = 431
        Me.LinkLabel2.Text = "2. Proveedor"
        Me.LinkLabel2.Width = 400
        '
        'LblSaldoFavProveedor
        '
        Me.LblSaldoFavProveedor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSaldoFavProveedor.Location = New System.Drawing.Point(600, 3)
        Me.LblSaldoFavProveedor.Name = "LblSaldoFavProveedor"
        Me.LblSaldoFavProveedor.Size = New System.Drawing.Size(205, 18)
        Me.LblSaldoFavProveedor.TabIndex = 432
        Me.LblSaldoFavProveedor.Text = "0"
        '
        'Button10
        '
        Me.Button10.UseVisualStyleBackColor = True
        Me.Button10.Location = New System.Drawing.Point(10, 23)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(90, 27)
        Me.Button10.TabIndex = 433
        Me.Button10.Text = "Proveedor"
        '
        'Label18
        '
        Me.Label18.AutoSize = False
        Me.Label18.Location = New System.Drawing.Point(104, 28)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(20, 17)
        Me.Label18.TabIndex = 434
        Me.Label18.Text = "Id"
        '
        'txtidprov
        '
        Me.txtidprov.Location = New System.Drawing.Point(124, 24)
        Me.txtidprov.Name = "txtidprov"
        Me.txtidprov.Size = New System.Drawing.Size(45, 25)
        Me.txtidprov.TabIndex = 435
        Me.txtidprov.Text = ""
        Me.txtidprov.ReadOnly = True
        '
        'txtprov
        '
        Me.txtprov.Location = New System.Drawing.Point(172, 24)
        Me.txtprov.Name = "txtprov"
        Me.txtprov.Size = New System.Drawing.Size(220, 25)
        Me.txtprov.TabIndex = 436
        Me.txtprov.Text = ""
        '
        'Label19
        '
        Me.Label19.AutoSize = False
        Me.Label19.Location = New System.Drawing.Point(396, 28)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 17)
        Me.Label19.TabIndex = 437
        Me.Label19.Text = "RIF"
        '
        'txtrifprov
        '
        Me.txtrifprov.Location = New System.Drawing.Point(436, 24)
        Me.txtrifprov.Name = "txtrifprov"
        Me.txtrifprov.Size = New System.Drawing.Size(100, 25)
        Me.txtrifprov.TabIndex = 438
        Me.txtrifprov.Text = ""
        '
        'txtdir
        '
        Me.txtdir.Location = New System.Drawing.Point(540, 24)
        Me.txtdir.Name = "txtdir"
        Me.txtdir.Size = New System.Drawing.Size(120, 25)
        Me.txtdir.TabIndex = 439
        Me.txtdir.Text = ""
        '
        'txttelef
        '
        Me.txttelef.Location = New System.Drawing.Point(662, 24)
        Me.txttelef.Name = "txttelef"
        Me.txttelef.Size = New System.Drawing.Size(70, 25)
        Me.txttelef.TabIndex = 440
        Me.txttelef.Text = ""
        '
        'txtmail
        '
        Me.txtmail.Location = New System.Drawing.Point(734, 24)
        Me.txtmail.Name = "txtmail"
        Me.txtmail.Size = New System.Drawing.Size(75, 25)
        Me.txtmail.TabIndex = 441
        Me.txtmail.Text = ""
        Me.txtprov.ReadOnly = True
        Me.txtrifprov.ReadOnly = True
        Me.txtdir.ReadOnly = True
        Me.txttelef.ReadOnly = True
        Me.txtmail.ReadOnly = True
        '
        'Panel9
        '
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Name = "Panel9"
        Me.Panel9.TabIndex = 442
        Me.Panel9.Controls.Add(Me.LinkLabel3)
        Me.Panel9.Controls.Add(Me.Label126)
        Me.Panel9.Controls.Add(Me.cmbtipodoc)
        Me.Panel9.Controls.Add(Me.PictureBox3)
        Me.Panel9.Controls.Add(Me.Label127)
        Me.Panel9.Controls.Add(Me.cmbcondicion)
        Me.Panel9.Controls.Add(Me.Label13)
        Me.Panel9.Controls.Add(Me.txtnumfac)
        Me.Panel9.Controls.Add(Me.Label171)
        Me.Panel9.Controls.Add(Me.cmbambito)
        Me.Panel9.Controls.Add(Me.Label12)
        Me.Panel9.Controls.Add(Me.txtcontrol)
        Me.Panel9.Controls.Add(Me.Label164)
        Me.Panel9.Controls.Add(Me.txtdateemite)
        Me.Panel9.Controls.Add(Me.Label95)
        Me.Panel9.Controls.Add(Me.txtna)
        Me.Panel9.Controls.Add(Me.Label170)
        Me.Panel9.Controls.Add(Me.txtdatevence)
        Me.Panel9.Controls.Add(Me.Label207)
        Me.Panel9.Controls.Add(Me.txtnvinculotne)
        Me.Panel9.Controls.Add(Me.Label172)
        Me.Panel9.Controls.Add(Me.txtdateaplica)
        Me.Panel9.Controls.Add(Me.Label26)
        Me.Panel9.Controls.Add(Me.cmbtipomenda)
        Me.Panel9.Controls.Add(Me.Label14)
        Me.Panel9.Controls.Add(Me.txttasacambio)
        Me.Panel9.Controls.Add(Me.Label162)
        Me.Panel9.Controls.Add(Me.Label124)
        Me.Panel9.Controls.Add(Me.cmbdeudadefine)
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = False
        Me.LinkLabel3.Location = New System.Drawing.Point(3, 3)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(600, 18)
        Me.LinkLabel3.TabIndex = 443
        Me.LinkLabel3.Text = "3. Datos del Documento"
        '
        'Label126
        '
        Me.Label126.AutoSize = False
        Me.Label126.Location = New System.Drawing.Point(10, 31)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(140, 17)
        Me.Label126.TabIndex = 444
        Me.Label126.Text = "Tipo de Documento"
        '
        'cmbtipodoc
        '
        Me.cmbtipodoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtipodoc.Location = New System.Drawing.Point(150, 28)
        Me.cmbtipodoc.Name = "cmbtipodoc"
        Me.cmbtipodoc.Size = New System.Drawing.Size(180, 25)
        Me.cmbtipodoc.TabIndex = 445
        '
        'PictureBox3
        '
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.Location = New System.Drawing.Point(334, 29)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox3.TabIndex = 446
        '
        'Label127
        '
        Me.Label127.AutoSize = False
        Me.Label127.Location = New System.Drawing.Point(420, 31)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(140, 17)
        Me.Label127.TabIndex = 447
        Me.Label127.Text = "Condición"
        '
        'cmbcondicion
        '
        Me.cmbcondicion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbcondicion.Location = New System.Drawing.Point(560, 28)
        Me.cmbcondicion.Name = "cmbcondicion"
        Me.cmbcondicion.Size = New System.Drawing.Size(180, 25)
        Me.cmbcondicion.TabIndex = 448
        '
        'Label13
        '
        Me.Label13.AutoSize = False
        Me.Label13.Location = New System.Drawing.Point(10, 61)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(140, 17)
        Me.Label13.TabIndex = 449
        Me.Label13.Text = "Factura"
        '
        'txtnumfac
        '
        Me.txtnumfac.Location = New System.Drawing.Point(150, 58)
        Me.txtnumfac.Name = "txtnumfac"
        Me.txtnumfac.Size = New System.Drawing.Size(180, 25)
        Me.txtnumfac.TabIndex = 450
        Me.txtnumfac.Text = ""
        '
        'Label171
        '
        Me.Label171.AutoSize = False
        Me.Label171.Location = New System.Drawing.Point(420, 61)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(140, 17)
        Me.Label171.TabIndex = 451
        Me.Label171.Text = "Ámbito"
        '
        'cmbambito
        '
        Me.cmbambito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbambito.Location = New System.Drawing.Point(560, 58)
        Me.cmbambito.Name = "cmbambito"
        Me.cmbambito.Size = New System.Drawing.Size(180, 25)
        Me.cmbambito.TabIndex = 452
        '
        'Label12
        '
        Me.Label12.AutoSize = False
        Me.Label12.Location = New System.Drawing.Point(10, 91)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(140, 17)
        Me.Label12.TabIndex = 453
        Me.Label12.Text = "Nro. de Control"
        '
        'txtcontrol
        '
        Me.txtcontrol.Location = New System.Drawing.Point(150, 88)
        Me.txtcontrol.Name = "txtcontrol"
        Me.txtcontrol.Size = New System.Drawing.Size(180, 25)
        Me.txtcontrol.TabIndex = 454
        Me.txtcontrol.Text = ""
        '
        'Label164
        '
        Me.Label164.AutoSize = False
        Me.Label164.Location = New System.Drawing.Point(420, 91)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(140, 17)
        Me.Label164.TabIndex = 455
        Me.Label164.Text = "Fecha de Emisión"
        '
        'txtdateemite
        '
        Me.txtdateemite.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtdateemite.Location = New System.Drawing.Point(560, 88)
        Me.txtdateemite.Name = "txtdateemite"
        Me.txtdateemite.Size = New System.Drawing.Size(180, 25)
        Me.txtdateemite.TabIndex = 456
        '
        'Label95
        '
        Me.Label95.AutoSize = False
        Me.Label95.Location = New System.Drawing.Point(10, 121)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(140, 17)
        Me.Label95.TabIndex = 457
        Me.Label95.Text = "Documento Afectado"
        '
        'txtna
        '
        Me.txtna.Location = New System.Drawing.Point(150, 118)
        Me.txtna.Name = "txtna"
        Me.txtna.Size = New System.Drawing.Size(180, 25)
        Me.txtna.TabIndex = 458
        Me.txtna.Text = ""
        '
        'Label170
        '
        Me.Label170.AutoSize = False
        Me.Label170.Location = New System.Drawing.Point(420, 121)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(140, 17)
        Me.Label170.TabIndex = 459
        Me.Label170.Text = "Fecha de Vencimiento"
        '
        'txtdatevence
        '
        Me.txtdatevence.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtdatevence.Location = New System.Drawing.Point(560, 118)
        Me.txtdatevence.Name = "txtdatevence"
        Me.txtdatevence.Size = New System.Drawing.Size(180, 25)
        Me.txtdatevence.TabIndex = 460
        '
        'Label207
        '
        Me.Label207.AutoSize = False
        Me.Label207.Location = New System.Drawing.Point(10, 151)
        Me.Label207.Name = "Label207"
        Me.Label207.Size = New System.Drawing.Size(140, 17)
        Me.Label207.TabIndex = 461
        Me.Label207.Text = "Nota de Entrega"
        '
        'txtnvinculotne
        '
        Me.txtnvinculotne.Location = New System.Drawing.Point(150, 148)
        Me.txtnvinculotne.Name = "txtnvinculotne"
        Me.txtnvinculotne.Size = New System.Drawing.Size(180, 25)
        Me.txtnvinculotne.TabIndex = 462
        Me.txtnvinculotne.Text = ""
        '
        'Label172
        '
        Me.Label172.AutoSize = False
        Me.Label172.Location = New System.Drawing.Point(420, 151)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(140, 17)
        Me.Label172.TabIndex = 463
        Me.Label172.Text = "Fecha de Aplicación"
        '
        'txtdateaplica
        '
        Me.txtdateaplica.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtdateaplica.Location = New System.Drawing.Point(560, 148)
        Me.txtdateaplica.Name = "txtdateaplica"
        Me.txtdateaplica.Size = New System.Drawing.Size(180, 25)
        Me.txtdateaplica.TabIndex = 464
        '
        'Label26
        '
        Me.Label26.AutoSize = False
        Me.Label26.Location = New System.Drawing.Point(10, 181)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(140, 17)
        Me.Label26.TabIndex = 465
        Me.Label26.Text = "Moneda"
        '
        'cmbtipomenda
        '
        Me.cmbtipomenda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtipomenda.Location = New System.Drawing.Point(150, 178)
        Me.cmbtipomenda.Name = "cmbtipomenda"
        Me.cmbtipomenda.Size = New System.Drawing.Size(100, 25)
        Me.cmbtipomenda.TabIndex = 466
        '
        'Label14
        '
        Me.Label14.AutoSize = False
        Me.Label14.Location = New System.Drawing.Point(256, 181)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 17)
        Me.Label14.TabIndex = 467
        Me.Label14.Text = "Tasa"
        '
        'txttasacambio
        '
        Me.txttasacambio.Location = New System.Drawing.Point(296, 178)
        Me.txttasacambio.Name = "txttasacambio"
        Me.txttasacambio.Size = New System.Drawing.Size(90, 25)
        Me.txttasacambio.TabIndex = 468
        Me.txttasacambio.Text = "0"
        '
        'Label162
        '
        Me.Label162.AutoSize = False
        Me.Label162.Location = New System.Drawing.Point(388, 181)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(30, 17)
        Me.Label162.TabIndex = 469
        Me.Label162.Text = ""
        '
        'Label124
        '
        Me.Label124.AutoSize = False
        Me.Label124.Location = New System.Drawing.Point(420, 181)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(140, 17)
        Me.Label124.TabIndex = 470
        Me.Label124.Text = "Deuda"
        '
        'cmbdeudadefine
        '
        Me.cmbdeudadefine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbdeudadefine.Location = New System.Drawing.Point(560, 178)
        Me.cmbdeudadefine.Name = "cmbdeudadefine"
        Me.cmbdeudadefine.Size = New System.Drawing.Size(240, 25)
        Me.cmbdeudadefine.TabIndex = 471
        '
        'Panel10
        '
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Name = "Panel10"
        Me.Panel10.TabIndex = 472
        Me.Panel10.Controls.Add(Me.LinkLabel5)
        Me.Panel10.Controls.Add(Me.Label21)
        Me.Panel10.Controls.Add(Me.txtdesc1)
        Me.Panel10.Controls.Add(Me.Label22)
        Me.Panel10.Controls.Add(Me.txtdesc2)
        Me.Panel10.Controls.Add(Me.Label188)
        Me.Panel10.Controls.Add(Me.txtdesc3)
        Me.Panel10.Controls.Add(Me.Label90)
        Me.Panel10.Controls.Add(Me.txtrec)
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = False
        Me.LinkLabel5.Location = New System.Drawing.Point(3, 3)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(600, 18)
        Me.LinkLabel5.TabIndex = 473
        Me.LinkLabel5.Text = "4. Descuentos y Recargos Globales (%)"
        '
        'Label21
        '
        Me.Label21.AutoSize = False
        Me.Label21.Location = New System.Drawing.Point(10, 31)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(70, 17)
        Me.Label21.TabIndex = 474
        Me.Label21.Text = "Desc. 1"
        '
        'txtdesc1
        '
        Me.txtdesc1.Location = New System.Drawing.Point(80, 28)
        Me.txtdesc1.Name = "txtdesc1"
        Me.txtdesc1.Size = New System.Drawing.Size(80, 25)
        Me.txtdesc1.TabIndex = 475
        Me.txtdesc1.Text = "0"
        '
        'Label22
        '
        Me.Label22.AutoSize = False
        Me.Label22.Location = New System.Drawing.Point(180, 31)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(70, 17)
        Me.Label22.TabIndex = 476
        Me.Label22.Text = "Desc. 2"
        '
        'txtdesc2
        '
        Me.txtdesc2.Location = New System.Drawing.Point(250, 28)
        Me.txtdesc2.Name = "txtdesc2"
        Me.txtdesc2.Size = New System.Drawing.Size(80, 25)
        Me.txtdesc2.TabIndex = 477
        Me.txtdesc2.Text = "0"
        '
        'Label188
        '
        Me.Label188.AutoSize = False
        Me.Label188.Location = New System.Drawing.Point(350, 31)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(70, 17)
        Me.Label188.TabIndex = 478
        Me.Label188.Text = "Desc. 3"
        '
        'txtdesc3
        '
        Me.txtdesc3.Location = New System.Drawing.Point(420, 28)
        Me.txtdesc3.Name = "txtdesc3"
        Me.txtdesc3.Size = New System.Drawing.Size(80, 25)
        Me.txtdesc3.TabIndex = 479
        Me.txtdesc3.Text = "0"
        '
        'Label90
        '
        Me.Label90.AutoSize = False
        Me.Label90.Location = New System.Drawing.Point(520, 31)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(70, 17)
        Me.Label90.TabIndex = 480
        Me.Label90.Text = "Recargo"
        '
        'txtrec
        '
        Me.txtrec.Location = New System.Drawing.Point(590, 28)
        Me.txtrec.Name = "txtrec"
        Me.txtrec.Size = New System.Drawing.Size(80, 25)
        Me.txtrec.TabIndex = 481
        Me.txtrec.Text = "0"
        '
        'Panel5
        '
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Name = "Panel5"
        Me.Panel5.TabIndex = 482
        Me.Panel5.Controls.Add(Me.LinkLabel4)
        Me.Panel5.Controls.Add(Me.lblpagadodeuda)
        Me.Panel5.Controls.Add(Me.Label70)
        Me.Panel5.Controls.Add(Me.GroupBox2)
        Me.Panel5.Controls.Add(Me.Label163)
        Me.Panel5.Controls.Add(Me.Label91)
        Me.Panel5.Controls.Add(Me.Label138)
        Me.Panel5.Controls.Add(Me.lbltotalr)
        Me.Panel5.Controls.Add(Me.btnfinpaso1)
        Me.Panel5.Controls.Add(Me.lblTcostosdirectos)
        Me.Panel5.Controls.Add(Me.Label135)
        Me.Panel5.Controls.Add(Me.Label132)
        Me.Panel5.Controls.Add(Me.Label137)
        Me.Panel5.Controls.Add(Me.lbltTcostoimport)
        Me.Panel5.Controls.Add(Me.lblpr1)
        Me.Panel5.Controls.Add(Me.lblTcostosindirectos)
        Me.Panel5.Controls.Add(Me.Label143)
        Me.Panel5.Controls.Add(Me.Label130)
        Me.Panel5.Controls.Add(Me.lblpr2)
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = False
        Me.LinkLabel4.Location = New System.Drawing.Point(3, 3)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(600, 18)
    End Sub

End Class
