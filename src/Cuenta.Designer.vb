Partial Class Cuenta
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Cuenta))
        Me.lbltotalfull = New System.Windows.Forms.Label()
        Me.LblMainTot = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.TlOpciones = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlvencidos = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsinvencer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlfvence = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlcliente = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlvendedor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlgrupo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlporproveedor = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblcriterio = New System.Windows.Forms.ToolStripLabel()
        Me.LblCriterioFinal = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Tlmonsel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tlmonea = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlmoneb = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlmonec = New System.Windows.Forms.ToolStripMenuItem()
        Me.Lblmoneda = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.TlPrint = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ImprimirListadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprimirListadoCategorizadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TlExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DbTemp = New System.Windows.Forms.DataGridView()
        Me.LblDetallado = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lbl25 = New System.Windows.Forms.Label()
        Me.Date2 = New System.Windows.Forms.DateTimePicker()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Date1 = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.CmbMoving = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbldocstotalClon = New System.Windows.Forms.Label()
        Me.LblNroDocs = New System.Windows.Forms.Label()
        Me.LblNroDocsVenc = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbltsubtotal = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbltpagado = New System.Windows.Forms.Label()
        Me.lblsaldoinfClon = New System.Windows.Forms.Label()
        Me.lblpagadoinfClon = New System.Windows.Forms.Label()
        Me.Db1 = New System.Windows.Forms.DataGridView()
        Me.LblOpcione = New System.Windows.Forms.Label()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OcultarColumnasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OcultarColumnasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DbTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.Db1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbltotalfull
        '
        Me.lbltotalfull.BackColor = System.Drawing.Color.DimGray
        Me.lbltotalfull.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbltotalfull.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbltotalfull.ForeColor = System.Drawing.Color.White
        Me.lbltotalfull.Location = New System.Drawing.Point(569, 25)
        Me.lbltotalfull.Name = "lbltotalfull"
        Me.lbltotalfull.Size = New System.Drawing.Size(196, 29)
        Me.lbltotalfull.TabIndex = 40
        Me.lbltotalfull.Text = "0"
        Me.lbltotalfull.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblMainTot
        '
        Me.LblMainTot.BackColor = System.Drawing.Color.Gray
        Me.LblMainTot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblMainTot.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblMainTot.ForeColor = System.Drawing.Color.White
        Me.LblMainTot.Location = New System.Drawing.Point(569, 0)
        Me.LblMainTot.Name = "LblMainTot"
        Me.LblMainTot.Size = New System.Drawing.Size(196, 25)
        Me.LblMainTot.TabIndex = 39
        Me.LblMainTot.Text = "Total Actual"
        Me.LblMainTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 405)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(774, 20)
        Me.StatusStrip1.TabIndex = 9
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 14)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Db1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.StatusStrip1, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 46)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(774, 425)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.ToolStrip2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(768, 119)
        Me.TableLayoutPanel3.TabIndex = 456
        '
        'ToolStrip2
        '
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlOpciones, Me.lblcriterio, Me.LblCriterioFinal, Me.ToolStripSeparator7, Me.Tlmonsel, Me.Lblmoneda, Me.ToolStripSeparator8, Me.ToolStripSeparator1, Me.BtnSearch, Me.ToolStripSeparator9, Me.TlPrint, Me.TlExport, Me.ToolStripSeparator10, Me.ToolStripButton12})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(768, 38)
        Me.ToolStrip2.TabIndex = 460
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'TlOpciones
        '
        Me.TlOpciones.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripSeparator4, Me.tlvencidos, Me.tlsinvencer, Me.ToolStripSeparator5, Me.tlfvence, Me.tlcliente, Me.tlvendedor, Me.tlgrupo, Me.tlporproveedor})
        Me.TlOpciones.Image = My.Resources.Resources.application_form_magnify
        Me.TlOpciones.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlOpciones.Name = "TlOpciones"
        Me.TlOpciones.Size = New System.Drawing.Size(82, 35)
        Me.TlOpciones.Text = "Filtrar"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItem1.Text = "No Filtrar"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(206, 6)
        '
        'tlvencidos
        '
        Me.tlvencidos.Name = "tlvencidos"
        Me.tlvencidos.Size = New System.Drawing.Size(209, 22)
        Me.tlvencidos.Text = "Documentos Vencidos"
        '
        'tlsinvencer
        '
        Me.tlsinvencer.Name = "tlsinvencer"
        Me.tlsinvencer.Size = New System.Drawing.Size(209, 22)
        Me.tlsinvencer.Text = "Documentos sin Vencer"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(206, 6)
        '
        'tlfvence
        '
        Me.tlfvence.Name = "tlfvence"
        Me.tlfvence.Size = New System.Drawing.Size(209, 22)
        Me.tlfvence.Text = "Por fecha de vencimiento"
        '
        'tlcliente
        '
        Me.tlcliente.Name = "tlcliente"
        Me.tlcliente.Size = New System.Drawing.Size(209, 22)
        Me.tlcliente.Text = "Por Cliente"
        '
        'tlvendedor
        '
        Me.tlvendedor.Name = "tlvendedor"
        Me.tlvendedor.Size = New System.Drawing.Size(209, 22)
        Me.tlvendedor.Text = "Por Vendedor"
        '
        'tlgrupo
        '
        Me.tlgrupo.Name = "tlgrupo"
        Me.tlgrupo.Size = New System.Drawing.Size(209, 22)
        Me.tlgrupo.Text = "Por Grupo de Clientes"
        '
        'tlporproveedor
        '
        Me.tlporproveedor.Name = "tlporproveedor"
        Me.tlporproveedor.Size = New System.Drawing.Size(209, 22)
        Me.tlporproveedor.Text = "Por Proveedor"
        '
        'lblcriterio
        '
        Me.lblcriterio.AutoSize = False
        Me.lblcriterio.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblcriterio.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblcriterio.Name = "lblcriterio"
        Me.lblcriterio.Size = New System.Drawing.Size(120, 36)
        Me.lblcriterio.Text = "No filtrar"
        '
        'LblCriterioFinal
        '
        Me.LblCriterioFinal.AutoSize = False
        Me.LblCriterioFinal.BackColor = System.Drawing.Color.Transparent
        Me.LblCriterioFinal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LblCriterioFinal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblCriterioFinal.Name = "LblCriterioFinal"
        Me.LblCriterioFinal.Size = New System.Drawing.Size(200, 25)
        Me.LblCriterioFinal.Text = "Todo"
        Me.LblCriterioFinal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 38)
        '
        'Tlmonsel
        '
        Me.Tlmonsel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlmonea, Me.tlmoneb, Me.tlmonec})
        Me.Tlmonsel.Image = My.Resources.Resources.cash
        Me.Tlmonsel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tlmonsel.Name = "Tlmonsel"
        Me.Tlmonsel.Size = New System.Drawing.Size(45, 35)
        Me.Tlmonsel.ToolTipText = "Ver totales en distinta moneda"
        '
        'tlmonea
        '
        Me.tlmonea.Name = "tlmonea"
        Me.tlmonea.Size = New System.Drawing.Size(91, 22)
        Me.tlmonea.Text = "m1"
        '
        'tlmoneb
        '
        Me.tlmoneb.Name = "tlmoneb"
        Me.tlmoneb.Size = New System.Drawing.Size(91, 22)
        Me.tlmoneb.Text = "m2"
        '
        'tlmonec
        '
        Me.tlmonec.Name = "tlmonec"
        Me.tlmonec.Size = New System.Drawing.Size(91, 22)
        Me.tlmonec.Text = "m3"
        '
        'Lblmoneda
        '
        Me.Lblmoneda.AutoSize = False
        Me.Lblmoneda.BackColor = System.Drawing.Color.Transparent
        Me.Lblmoneda.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Lblmoneda.ForeColor = System.Drawing.Color.Maroon
        Me.Lblmoneda.Name = "Lblmoneda"
        Me.Lblmoneda.Size = New System.Drawing.Size(35, 36)
        Me.Lblmoneda.Text = "Bs."
        Me.Lblmoneda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 38)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'BtnSearch
        '
        Me.BtnSearch.Image = My.Resources.Resources.accept
        Me.BtnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSearch.Name = "BtnSearch"
        Me.BtnSearch.Size = New System.Drawing.Size(94, 35)
        Me.BtnSearch.Text = "Consultar"
        Me.BtnSearch.ToolTipText = "Ejecuta la Consulta"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 38)
        '
        'TlPrint
        '
        Me.TlPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImprimirListadoToolStripMenuItem, Me.ImprimirListadoCategorizadoToolStripMenuItem})
        Me.TlPrint.Image = My.Resources.Resources.printer_empty
        Me.TlPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlPrint.Name = "TlPrint"
        Me.TlPrint.Size = New System.Drawing.Size(45, 35)
        Me.TlPrint.ToolTipText = "Imprimir listado"
        '
        'ImprimirListadoToolStripMenuItem
        '
        Me.ImprimirListadoToolStripMenuItem.Name = "ImprimirListadoToolStripMenuItem"
        Me.ImprimirListadoToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ImprimirListadoToolStripMenuItem.Text = "Imprimir Listado"
        '
        'ImprimirListadoCategorizadoToolStripMenuItem
        '
        Me.ImprimirListadoCategorizadoToolStripMenuItem.Name = "ImprimirListadoCategorizadoToolStripMenuItem"
        Me.ImprimirListadoCategorizadoToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ImprimirListadoCategorizadoToolStripMenuItem.Text = "Imprimir listado categorizado"
        '
        'TlExport
        '
        Me.TlExport.Image = My.Resources.Resources.arrow_switch
        Me.TlExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlExport.Name = "TlExport"
        Me.TlExport.Size = New System.Drawing.Size(36, 35)
        Me.TlExport.ToolTipText = "Exportar listado"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 38)
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.Image = My.Resources.Resources.door_out
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(36, 35)
        Me.ToolStripButton12.ToolTipText = "Cerrar esta Ventana"
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Maroon
        Me.Label6.Location = New System.Drawing.Point(3, 103)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(762, 18)
        Me.Label6.TabIndex = 46
        Me.Label6.Text = "Para Abrir el documento seleccionado haga doble click o Pulse Enter sobre el mismo" &
    ""
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DbTemp)
        Me.Panel1.Controls.Add(Me.LblDetallado)
        Me.Panel1.Controls.Add(Me.Label41)
        Me.Panel1.Controls.Add(Me.lbl25)
        Me.Panel1.Controls.Add(Me.Date2)
        Me.Panel1.Controls.Add(Me.Label39)
        Me.Panel1.Controls.Add(Me.Date1)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.CmbMoving)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 41)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(762, 59)
        Me.Panel1.TabIndex = 461
        '
        'DbTemp
        '
        Me.DbTemp.AllowUserToAddRows = False
        Me.DbTemp.AllowUserToDeleteRows = False
        Me.DbTemp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DbTemp.Location = New System.Drawing.Point(733, 12)
        Me.DbTemp.MultiSelect = False
        Me.DbTemp.Name = "DbTemp"
        Me.DbTemp.ReadOnly = True
        Me.DbTemp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DbTemp.Size = New System.Drawing.Size(23, 20)
        Me.DbTemp.TabIndex = 116
        Me.DbTemp.Visible = False
        '
        'LblDetallado
        '
        Me.LblDetallado.AutoSize = True
        Me.LblDetallado.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDetallado.ForeColor = System.Drawing.Color.Red
        Me.LblDetallado.Location = New System.Drawing.Point(741, 35)
        Me.LblDetallado.Name = "LblDetallado"
        Me.LblDetallado.Size = New System.Drawing.Size(15, 17)
        Me.LblDetallado.TabIndex = 58
        Me.LblDetallado.Text = "0"
        Me.LblDetallado.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label41.Location = New System.Drawing.Point(373, 18)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(344, 17)
        Me.Label41.TabIndex = 57
        Me.Label41.Text = "Luego de definido los filtros, Pulse el Botón Consultar"
        '
        'lbl25
        '
        Me.lbl25.AutoSize = True
        Me.lbl25.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl25.ForeColor = System.Drawing.Color.Red
        Me.lbl25.Location = New System.Drawing.Point(10, 27)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.Size = New System.Drawing.Size(15, 17)
        Me.lbl25.TabIndex = 48
        Me.lbl25.Text = "0"
        Me.lbl25.Visible = False
        '
        'Date2
        '
        Me.Date2.Enabled = False
        Me.Date2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Date2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Date2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Date2.Location = New System.Drawing.Point(250, 27)
        Me.Date2.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.Date2.Name = "Date2"
        Me.Date2.Size = New System.Drawing.Size(104, 25)
        Me.Date2.TabIndex = 55
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label39.Location = New System.Drawing.Point(7, 6)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(57, 15)
        Me.Label39.TabIndex = 51
        Me.Label39.Text = "Opciones"
        '
        'Date1
        '
        Me.Date1.Enabled = False
        Me.Date1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Date1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Date1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Date1.Location = New System.Drawing.Point(76, 27)
        Me.Date1.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.Date1.Name = "Date1"
        Me.Date1.Size = New System.Drawing.Size(104, 25)
        Me.Date1.TabIndex = 54
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Gray
        Me.Label19.Location = New System.Drawing.Point(206, 32)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 17)
        Me.Label19.TabIndex = 53
        Me.Label19.Text = "Hasta"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Gray
        Me.Label38.Location = New System.Drawing.Point(30, 32)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(45, 17)
        Me.Label38.TabIndex = 52
        Me.Label38.Text = "Desde"
        '
        'CmbMoving
        '
        Me.CmbMoving.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMoving.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CmbMoving.FormattingEnabled = True
        Me.CmbMoving.Location = New System.Drawing.Point(76, 3)
        Me.CmbMoving.Name = "CmbMoving"
        Me.CmbMoving.Size = New System.Drawing.Size(278, 23)
        Me.CmbMoving.TabIndex = 50
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 166.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Controls.Add(Me.lbldocstotalClon, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LblNroDocs, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblNroDocsVenc, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lbltsubtotal, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lbltpagado, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LblMainTot, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lbltotalfull, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblsaldoinfClon, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblpagadoinfClon, 2, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 324)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(768, 78)
        Me.TableLayoutPanel2.TabIndex = 43
        '
        'lbldocstotalClon
        '
        Me.lbldocstotalClon.BackColor = System.Drawing.Color.Silver
        Me.lbldocstotalClon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbldocstotalClon.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbldocstotalClon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbldocstotalClon.Location = New System.Drawing.Point(169, 54)
        Me.lbldocstotalClon.Name = "lbldocstotalClon"
        Me.lbldocstotalClon.Size = New System.Drawing.Size(194, 24)
        Me.lbldocstotalClon.TabIndex = 114
        Me.lbldocstotalClon.Text = "0"
        Me.lbldocstotalClon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblNroDocs
        '
        Me.LblNroDocs.BackColor = System.Drawing.Color.Transparent
        Me.LblNroDocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblNroDocs.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LblNroDocs.Location = New System.Drawing.Point(3, 0)
        Me.LblNroDocs.Name = "LblNroDocs"
        Me.LblNroDocs.Size = New System.Drawing.Size(160, 25)
        Me.LblNroDocs.TabIndex = 47
        Me.LblNroDocs.Text = "Documentos Totales"
        Me.LblNroDocs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblNroDocsVenc
        '
        Me.LblNroDocsVenc.BackColor = System.Drawing.Color.Transparent
        Me.LblNroDocsVenc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblNroDocsVenc.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblNroDocsVenc.ForeColor = System.Drawing.Color.Navy
        Me.LblNroDocsVenc.Location = New System.Drawing.Point(3, 25)
        Me.LblNroDocsVenc.Name = "LblNroDocsVenc"
        Me.TableLayoutPanel2.SetRowSpan(Me.LblNroDocsVenc, 2)
        Me.LblNroDocsVenc.Size = New System.Drawing.Size(160, 53)
        Me.LblNroDocsVenc.TabIndex = 49
        Me.LblNroDocsVenc.Text = "Documentos Vencidos"
        Me.LblNroDocsVenc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Gainsboro
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(169, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(194, 25)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "Total General"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbltsubtotal
        '
        Me.lbltsubtotal.BackColor = System.Drawing.Color.Silver
        Me.lbltsubtotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbltsubtotal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltsubtotal.ForeColor = System.Drawing.Color.Navy
        Me.lbltsubtotal.Location = New System.Drawing.Point(169, 25)
        Me.lbltsubtotal.Name = "lbltsubtotal"
        Me.lbltsubtotal.Size = New System.Drawing.Size(194, 29)
        Me.lbltsubtotal.TabIndex = 46
        Me.lbltsubtotal.Text = "0"
        Me.lbltsubtotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Gainsboro
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(369, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(194, 25)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Total Pagado "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbltpagado
        '
        Me.lbltpagado.BackColor = System.Drawing.Color.Silver
        Me.lbltpagado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbltpagado.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltpagado.ForeColor = System.Drawing.Color.Navy
        Me.lbltpagado.Location = New System.Drawing.Point(369, 25)
        Me.lbltpagado.Name = "lbltpagado"
        Me.lbltpagado.Size = New System.Drawing.Size(194, 29)
        Me.lbltpagado.TabIndex = 42
        Me.lbltpagado.Text = "0"
        Me.lbltpagado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblsaldoinfClon
        '
        Me.lblsaldoinfClon.BackColor = System.Drawing.Color.DimGray
        Me.lblsaldoinfClon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblsaldoinfClon.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblsaldoinfClon.ForeColor = System.Drawing.Color.Yellow
        Me.lblsaldoinfClon.Location = New System.Drawing.Point(569, 54)
        Me.lblsaldoinfClon.Name = "lblsaldoinfClon"
        Me.lblsaldoinfClon.Size = New System.Drawing.Size(196, 24)
        Me.lblsaldoinfClon.TabIndex = 111
        Me.lblsaldoinfClon.Text = "0"
        Me.lblsaldoinfClon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpagadoinfClon
        '
        Me.lblpagadoinfClon.BackColor = System.Drawing.Color.Silver
        Me.lblpagadoinfClon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblpagadoinfClon.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblpagadoinfClon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblpagadoinfClon.Location = New System.Drawing.Point(369, 54)
        Me.lblpagadoinfClon.Name = "lblpagadoinfClon"
        Me.lblpagadoinfClon.Size = New System.Drawing.Size(194, 24)
        Me.lblpagadoinfClon.TabIndex = 112
        Me.lblpagadoinfClon.Text = "0"
        Me.lblpagadoinfClon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Db1
        '
        Me.Db1.AllowUserToAddRows = False
        Me.Db1.AllowUserToDeleteRows = False
        Me.Db1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Db1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Db1.Location = New System.Drawing.Point(3, 128)
        Me.Db1.MultiSelect = False
        Me.Db1.Name = "Db1"
        Me.Db1.ReadOnly = True
        Me.Db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Db1.Size = New System.Drawing.Size(768, 190)
        Me.Db1.TabIndex = 4
        '
        'LblOpcione
        '
        Me.LblOpcione.BackColor = System.Drawing.Color.SteelBlue
        Me.LblOpcione.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblOpcione.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LblOpcione.ForeColor = System.Drawing.Color.White
        Me.LblOpcione.Location = New System.Drawing.Point(0, 24)
        Me.LblOpcione.Name = "LblOpcione"
        Me.LblOpcione.Size = New System.Drawing.Size(774, 22)
        Me.LblOpcione.TabIndex = 115
        Me.LblOpcione.Text = "Estados de Cuenta / Totales"
        Me.LblOpcione.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.SalirToolStripMenuItem.Text = "&Salir"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(774, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OcultarColumnasToolStripMenuItem, Me.ToolStripSeparator6, Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        '
        'OcultarColumnasToolStripMenuItem
        '
        Me.OcultarColumnasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OcultarColumnasToolStripMenuItem1})
        Me.OcultarColumnasToolStripMenuItem.Name = "OcultarColumnasToolStripMenuItem"
        Me.OcultarColumnasToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.OcultarColumnasToolStripMenuItem.Text = "Configurar"
        '
        'OcultarColumnasToolStripMenuItem1
        '
        Me.OcultarColumnasToolStripMenuItem1.Name = "OcultarColumnasToolStripMenuItem1"
        Me.OcultarColumnasToolStripMenuItem1.Size = New System.Drawing.Size(212, 22)
        Me.OcultarColumnasToolStripMenuItem1.Text = "Mostrar/ocultar columnas"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(128, 6)
        '
        'Cuenta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 471)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.LblOpcione)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Cuenta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cuentas"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DbTemp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.Db1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
