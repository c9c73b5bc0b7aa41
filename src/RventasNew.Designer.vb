Partial Class RventasNew
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RventasNew))
        Me.tmrefresh = New System.Windows.Forms.Timer(Me.components)
        Me.Db1 = New System.Windows.Forms.DataGridView()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lte1 = New System.Windows.Forms.Label()
        Me.lt1 = New System.Windows.Forms.Label()
        Me.lt16 = New System.Windows.Forms.Label()
        Me.lt2 = New System.Windows.Forms.Label()
        Me.lte2 = New System.Windows.Forms.Label()
        Me.lt3 = New System.Windows.Forms.Label()
        Me.lte3 = New System.Windows.Forms.Label()
        Me.lte16 = New System.Windows.Forms.Label()
        Me.lt4 = New System.Windows.Forms.Label()
        Me.lte4 = New System.Windows.Forms.Label()
        Me.lt9 = New System.Windows.Forms.Label()
        Me.lt10 = New System.Windows.Forms.Label()
        Me.lt5 = New System.Windows.Forms.Label()
        Me.lt8 = New System.Windows.Forms.Label()
        Me.lte15 = New System.Windows.Forms.Label()
        Me.lt15 = New System.Windows.Forms.Label()
        Me.lte9 = New System.Windows.Forms.Label()
        Me.lte5 = New System.Windows.Forms.Label()
        Me.lte10 = New System.Windows.Forms.Label()
        Me.lt6 = New System.Windows.Forms.Label()
        Me.lte6 = New System.Windows.Forms.Label()
        Me.lt11 = New System.Windows.Forms.Label()
        Me.lte11 = New System.Windows.Forms.Label()
        Me.lte12 = New System.Windows.Forms.Label()
        Me.lt12 = New System.Windows.Forms.Label()
        Me.lt13 = New System.Windows.Forms.Label()
        Me.lte13 = New System.Windows.Forms.Label()
        Me.lt14 = New System.Windows.Forms.Label()
        Me.lte14 = New System.Windows.Forms.Label()
        Me.lt7 = New System.Windows.Forms.Label()
        Me.lte7 = New System.Windows.Forms.Label()
        Me.lte8 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblTit1 = New System.Windows.Forms.Label()
        Me.LblCampo23 = New System.Windows.Forms.Label()
        Me.LblCampo1 = New System.Windows.Forms.Label()
        Me.LblCampo22 = New System.Windows.Forms.Label()
        Me.LblCampo21 = New System.Windows.Forms.Label()
        Me.LblCampo20 = New System.Windows.Forms.Label()
        Me.LblCampo19 = New System.Windows.Forms.Label()
        Me.LblCampo18 = New System.Windows.Forms.Label()
        Me.LblTit23 = New System.Windows.Forms.Label()
        Me.LblTit22 = New System.Windows.Forms.Label()
        Me.LblTit21 = New System.Windows.Forms.Label()
        Me.LblTit20 = New System.Windows.Forms.Label()
        Me.LblTit19 = New System.Windows.Forms.Label()
        Me.LblTit18 = New System.Windows.Forms.Label()
        Me.LblCampo16 = New System.Windows.Forms.Label()
        Me.LblTit16 = New System.Windows.Forms.Label()
        Me.LblTit2 = New System.Windows.Forms.Label()
        Me.LblCampo2 = New System.Windows.Forms.Label()
        Me.LblTit3 = New System.Windows.Forms.Label()
        Me.LblCampo3 = New System.Windows.Forms.Label()
        Me.LblTit4 = New System.Windows.Forms.Label()
        Me.LblCampo4 = New System.Windows.Forms.Label()
        Me.LblTit9 = New System.Windows.Forms.Label()
        Me.LblTit10 = New System.Windows.Forms.Label()
        Me.LblTit5 = New System.Windows.Forms.Label()
        Me.LblCampo15 = New System.Windows.Forms.Label()
        Me.LblTit15 = New System.Windows.Forms.Label()
        Me.LblCampo9 = New System.Windows.Forms.Label()
        Me.LblCampo5 = New System.Windows.Forms.Label()
        Me.LblCampo10 = New System.Windows.Forms.Label()
        Me.LblTit6 = New System.Windows.Forms.Label()
        Me.LblCampo6 = New System.Windows.Forms.Label()
        Me.LblTit11 = New System.Windows.Forms.Label()
        Me.LblCampo11 = New System.Windows.Forms.Label()
        Me.LblCampo12 = New System.Windows.Forms.Label()
        Me.LblTit12 = New System.Windows.Forms.Label()
        Me.LblTit13 = New System.Windows.Forms.Label()
        Me.LblCampo13 = New System.Windows.Forms.Label()
        Me.LblTit14 = New System.Windows.Forms.Label()
        Me.LblCampo14 = New System.Windows.Forms.Label()
        Me.LblTit7 = New System.Windows.Forms.Label()
        Me.LblCampo7 = New System.Windows.Forms.Label()
        Me.LblTit8 = New System.Windows.Forms.Label()
        Me.LblCampo8 = New System.Windows.Forms.Label()
        Me.LblCampo24 = New System.Windows.Forms.Label()
        Me.LblTit24 = New System.Windows.Forms.Label()
        Me.LblCampo17 = New System.Windows.Forms.Label()
        Me.LblTit17 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.InformeDeVentasACreditoPorCobrarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformeDeCobrosPorVentasACreditoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformeDeAbonosPorApartadosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformeDeEgresosSalidasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeDocumentosConIGTFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSeeRepdocall0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeUtilidadOGananciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDetalladoDeTodosLosMediosDePagoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TodoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DepartamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubDepartamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarcasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClasificaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.EncontrarSerialesEnDocumentosToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EncontrarProductosEnDocumentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EncontrarLotesEnDocumentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Mnuseeproductos = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeleccionarUnRegistroDeManeraAleatoriaEstiloSorteoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.lblmodea = New System.Windows.Forms.ToolStripSplitButton()
        Me.tlimpreso = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlpreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.TLImprimir = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ReporteDeDocumentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteDeTotalGeneralYFiscalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResumenSimplificadoDeTotalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MinimoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EstandarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.LoQueEstoyViendoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarElContenidoDeCadaDocumentoEnUnArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexport_indiv = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblCriterio = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lbl25 = New System.Windows.Forms.Label()
        Me.Date2 = New System.Windows.Forms.DateTimePicker()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Date1 = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.CmbMoving = New System.Windows.Forms.ComboBox()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.lbltitle1 = New System.Windows.Forms.ToolStripButton()
        Me.CmbCaja = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.CmbUsuario = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlver = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tlverstat = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlvrealtime = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.VentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdmnistrativoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TodoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorTipoDeDocumentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotasDeDébitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotasDeCréditoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotasDeEntregaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CobrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbonosDeApartadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorVendedorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TxtCriterio = New System.Windows.Forms.ToolStripTextBox()
        Me.TlFiltros = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Tlmonsel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tlmonea = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlmoneb = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlmonec = New System.Windows.Forms.ToolStripMenuItem()
        Me.Lblmoneda = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.TlConsultar = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblTipoDocs = New System.Windows.Forms.Label()
        Me.lblOpcione = New System.Windows.Forms.Label()
        Me.PorVentasSuperiorAlMontoDeterminadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.Db1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrefresh
        '
        Me.tmrefresh.Interval = 20000
        '
        'Db1
        '
        Me.Db1.AllowUserToAddRows = False
        Me.Db1.AllowUserToDeleteRows = False
        Me.Db1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Db1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6})
        Me.Db1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Db1.Location = New System.Drawing.Point(3, 140)
        Me.Db1.MultiSelect = False
        Me.Db1.Name = "Db1"
        Me.Db1.ReadOnly = True
        Me.Db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Db1.Size = New System.Drawing.Size(848, 226)
        Me.Db1.TabIndex = 8
        '
        'Column6
        '
        Me.Column6.HeaderText = "Cantidad"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TabControl1.Location = New System.Drawing.Point(3, 372)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(848, 123)
        Me.TabControl1.TabIndex = 13
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(840, 95)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Documentos de Venta"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 8
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel5.Controls.Add(Me.lte1, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lt1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lt16, 7, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lt2, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lte2, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lt3, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lte3, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lte16, 7, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.lt4, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lte4, 3, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lt9, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lt10, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lt5, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lt8, 7, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lte15, 6, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.lt15, 6, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lte9, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.lte5, 4, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lte10, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.lt6, 5, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lte6, 5, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lt11, 2, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lte11, 2, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.lte12, 3, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.lt12, 3, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lt13, 4, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lte13, 4, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.lt14, 5, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lte14, 5, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.lt7, 6, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lte7, 6, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lte8, 7, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(834, 89)
        Me.TableLayoutPanel5.TabIndex = 43
        '
        'lte1
        '
        Me.lte1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte1.ForeColor = System.Drawing.Color.Navy
        Me.lte1.Location = New System.Drawing.Point(3, 22)
        Me.lte1.Name = "lte1"
        Me.lte1.Size = New System.Drawing.Size(98, 22)
        Me.lte1.TabIndex = 49
        Me.lte1.Text = "0"
        Me.lte1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lt1
        '
        Me.lt1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt1.Location = New System.Drawing.Point(3, 0)
        Me.lt1.Name = "lt1"
        Me.lt1.Size = New System.Drawing.Size(98, 22)
        Me.lt1.TabIndex = 48
        Me.lt1.Text = "Fecha de reporte"
        Me.lt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lt16
        '
        Me.lt16.BackColor = System.Drawing.Color.Gray
        Me.lt16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt16.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lt16.ForeColor = System.Drawing.Color.White
        Me.lt16.Location = New System.Drawing.Point(731, 44)
        Me.lt16.Name = "lt16"
        Me.lt16.Size = New System.Drawing.Size(100, 22)
        Me.lt16.TabIndex = 60
        Me.lt16.Text = "Fecha de reporte"
        Me.lt16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lt2
        '
        Me.lt2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt2.Location = New System.Drawing.Point(107, 0)
        Me.lt2.Name = "lt2"
        Me.lt2.Size = New System.Drawing.Size(98, 22)
        Me.lt2.TabIndex = 70
        Me.lt2.Text = "Fecha de reporte"
        Me.lt2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lte2
        '
        Me.lte2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte2.ForeColor = System.Drawing.Color.Navy
        Me.lte2.Location = New System.Drawing.Point(107, 22)
        Me.lte2.Name = "lte2"
        Me.lte2.Size = New System.Drawing.Size(98, 22)
        Me.lte2.TabIndex = 71
        Me.lte2.Text = "0"
        Me.lte2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lt3
        '
        Me.lt3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt3.Location = New System.Drawing.Point(211, 0)
        Me.lt3.Name = "lt3"
        Me.lt3.Size = New System.Drawing.Size(98, 22)
        Me.lt3.TabIndex = 67
        Me.lt3.Text = "Fecha de reporte"
        Me.lt3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lte3
        '
        Me.lte3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte3.ForeColor = System.Drawing.Color.Navy
        Me.lte3.Location = New System.Drawing.Point(211, 22)
        Me.lte3.Name = "lte3"
        Me.lte3.Size = New System.Drawing.Size(98, 22)
        Me.lte3.TabIndex = 68
        Me.lte3.Text = "0"
        Me.lte3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lte16
        '
        Me.lte16.BackColor = System.Drawing.Color.Gray
        Me.lte16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte16.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lte16.ForeColor = System.Drawing.Color.White
        Me.lte16.Location = New System.Drawing.Point(731, 66)
        Me.lte16.Name = "lte16"
        Me.lte16.Size = New System.Drawing.Size(100, 23)
        Me.lte16.TabIndex = 62
        Me.lte16.Text = "0"
        Me.lte16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lt4
        '
        Me.lt4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt4.Location = New System.Drawing.Point(315, 0)
        Me.lt4.Name = "lt4"
        Me.lt4.Size = New System.Drawing.Size(98, 22)
        Me.lt4.TabIndex = 66
        Me.lt4.Text = "Fecha de reporte"
        Me.lt4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lte4
        '
        Me.lte4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte4.ForeColor = System.Drawing.Color.Navy
        Me.lte4.Location = New System.Drawing.Point(315, 22)
        Me.lte4.Name = "lte4"
        Me.lte4.Size = New System.Drawing.Size(98, 22)
        Me.lte4.TabIndex = 56
        Me.lte4.Text = "0"
        Me.lte4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lt9
        '
        Me.lt9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt9.Location = New System.Drawing.Point(3, 44)
        Me.lt9.Name = "lt9"
        Me.lt9.Size = New System.Drawing.Size(98, 22)
        Me.lt9.TabIndex = 56
        Me.lt9.Text = "Fecha de reporte"
        Me.lt9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lt10
        '
        Me.lt10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt10.Location = New System.Drawing.Point(107, 44)
        Me.lt10.Name = "lt10"
        Me.lt10.Size = New System.Drawing.Size(98, 22)
        Me.lt10.TabIndex = 65
        Me.lt10.Text = "Fecha de reporte"
        Me.lt10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lt5
        '
        Me.lt5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt5.Location = New System.Drawing.Point(419, 0)
        Me.lt5.Name = "lt5"
        Me.lt5.Size = New System.Drawing.Size(98, 22)
        Me.lt5.TabIndex = 68
        Me.lt5.Text = "Fecha de reporte"
        Me.lt5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lt8
        '
        Me.lt8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lt8.Location = New System.Drawing.Point(731, 0)
        Me.lt8.Name = "lt8"
        Me.lt8.Size = New System.Drawing.Size(100, 22)
        Me.lt8.TabIndex = 70
        Me.lt8.Text = "Fecha de reporte"
        Me.lt8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lte15
        '
        Me.lte15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte15.ForeColor = System.Drawing.Color.Navy
        Me.lte15.Location = New System.Drawing.Point(627, 66)
        Me.lte15.Name = "lte15"
        Me.lte15.Size = New System.Drawing.Size(98, 23)
        Me.lte15.TabIndex = 61
        Me.lte15.Text = "0"
        Me.lte15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lt15
        '
        Me.lt15.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt15.Location = New System.Drawing.Point(627, 44)
        Me.lt15.Name = "lt15"
        Me.lt15.Size = New System.Drawing.Size(98, 22)
        Me.lt15.TabIndex = 65
        Me.lt15.Text = "Fecha de reporte"
        Me.lt15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lte9
        '
        Me.lte9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte9.ForeColor = System.Drawing.Color.Navy
        Me.lte9.Location = New System.Drawing.Point(3, 66)
        Me.lte9.Name = "lte9"
        Me.lte9.Size = New System.Drawing.Size(98, 23)
        Me.lte9.TabIndex = 57
        Me.lte9.Text = "0"
        Me.lte9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lte5
        '
        Me.lte5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte5.ForeColor = System.Drawing.Color.Navy
        Me.lte5.Location = New System.Drawing.Point(419, 22)
        Me.lte5.Name = "lte5"
        Me.lte5.Size = New System.Drawing.Size(98, 22)
        Me.lte5.TabIndex = 59
        Me.lte5.Text = "0"
        Me.lte5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lte10
        '
        Me.lte10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte10.ForeColor = System.Drawing.Color.Navy
        Me.lte10.Location = New System.Drawing.Point(107, 66)
        Me.lte10.Name = "lte10"
        Me.lte10.Size = New System.Drawing.Size(98, 23)
        Me.lte10.TabIndex = 51
        Me.lte10.Text = "0"
        Me.lte10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lt6
        '
        Me.lt6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt6.Location = New System.Drawing.Point(523, 0)
        Me.lt6.Name = "lt6"
        Me.lt6.Size = New System.Drawing.Size(98, 22)
        Me.lt6.TabIndex = 69
        Me.lt6.Text = "Fecha de reporte"
        Me.lt6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lte6
        '
        Me.lte6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte6.ForeColor = System.Drawing.Color.Navy
        Me.lte6.Location = New System.Drawing.Point(523, 22)
        Me.lte6.Name = "lte6"
        Me.lte6.Size = New System.Drawing.Size(98, 22)
        Me.lte6.TabIndex = 58
        Me.lte6.Text = "0"
        Me.lte6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lt11
        '
        Me.lt11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt11.Location = New System.Drawing.Point(211, 44)
        Me.lt11.Name = "lt11"
        Me.lt11.Size = New System.Drawing.Size(98, 22)
        Me.lt11.TabIndex = 52
        Me.lt11.Text = "Fecha de reporte"
        Me.lt11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lte11
        '
        Me.lte11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte11.ForeColor = System.Drawing.Color.Navy
        Me.lte11.Location = New System.Drawing.Point(211, 66)
        Me.lte11.Name = "lte11"
        Me.lte11.Size = New System.Drawing.Size(98, 23)
        Me.lte11.TabIndex = 53
        Me.lte11.Text = "0"
        Me.lte11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lte12
        '
        Me.lte12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte12.ForeColor = System.Drawing.Color.Navy
        Me.lte12.Location = New System.Drawing.Point(315, 66)
        Me.lte12.Name = "lte12"
        Me.lte12.Size = New System.Drawing.Size(98, 23)
        Me.lte12.TabIndex = 55
        Me.lte12.Text = "0"
        Me.lte12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lt12
        '
        Me.lt12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt12.Location = New System.Drawing.Point(315, 44)
        Me.lt12.Name = "lt12"
        Me.lt12.Size = New System.Drawing.Size(98, 22)
        Me.lt12.TabIndex = 54
        Me.lt12.Text = "Fecha de reporte"
        Me.lt12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lt13
        '
        Me.lt13.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt13.Location = New System.Drawing.Point(419, 44)
        Me.lt13.Name = "lt13"
        Me.lt13.Size = New System.Drawing.Size(98, 22)
        Me.lt13.TabIndex = 58
        Me.lt13.Text = "Fecha de reporte"
        Me.lt13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lte13
        '
        Me.lte13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte13.ForeColor = System.Drawing.Color.Navy
        Me.lte13.Location = New System.Drawing.Point(419, 66)
        Me.lte13.Name = "lte13"
        Me.lte13.Size = New System.Drawing.Size(98, 23)
        Me.lte13.TabIndex = 59
        Me.lte13.Text = "0"
        Me.lte13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lt14
        '
        Me.lt14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt14.Location = New System.Drawing.Point(523, 44)
        Me.lt14.Name = "lt14"
        Me.lt14.Size = New System.Drawing.Size(98, 22)
        Me.lt14.TabIndex = 69
        Me.lt14.Text = "Fecha de reporte"
        Me.lt14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lte14
        '
        Me.lte14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte14.ForeColor = System.Drawing.Color.Navy
        Me.lte14.Location = New System.Drawing.Point(523, 66)
        Me.lte14.Name = "lte14"
        Me.lte14.Size = New System.Drawing.Size(98, 23)
        Me.lte14.TabIndex = 66
        Me.lte14.Text = "0"
        Me.lte14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lt7
        '
        Me.lt7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lt7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lt7.Location = New System.Drawing.Point(627, 0)
        Me.lt7.Name = "lt7"
        Me.lt7.Size = New System.Drawing.Size(98, 22)
        Me.lt7.TabIndex = 64
        Me.lt7.Text = "Fecha de reporte"
        Me.lt7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lte7
        '
        Me.lte7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lte7.ForeColor = System.Drawing.Color.Navy
        Me.lte7.Location = New System.Drawing.Point(627, 22)
        Me.lte7.Name = "lte7"
        Me.lte7.Size = New System.Drawing.Size(98, 22)
        Me.lte7.TabIndex = 63
        Me.lte7.Text = "0"
        Me.lte7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lte8
        '
        Me.lte8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lte8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lte8.ForeColor = System.Drawing.Color.Navy
        Me.lte8.Location = New System.Drawing.Point(731, 22)
        Me.lte8.Name = "lte8"
        Me.lte8.Size = New System.Drawing.Size(100, 22)
        Me.lte8.TabIndex = 57
        Me.lte8.Text = "0"
        Me.lte8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage2.ForeColor = System.Drawing.Color.Black
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(840, 95)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Todos los Documentos"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo23, 6, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo1, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo22, 5, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo21, 4, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo20, 3, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo19, 2, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo18, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit23, 6, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit22, 5, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit21, 4, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit20, 3, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit19, 2, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit18, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo16, 7, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit16, 7, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit2, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo2, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit3, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo3, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit4, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo4, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit9, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit10, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit5, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo15, 6, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit15, 6, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo9, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo5, 4, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo10, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit6, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo6, 5, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit11, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo11, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo12, 3, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit12, 3, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit13, 4, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo13, 4, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit14, 5, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo14, 5, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit7, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo7, 6, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit8, 7, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo8, 7, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo24, 7, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit24, 7, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.LblCampo17, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.LblTit17, 0, 4)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 6
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(834, 89)
        Me.TableLayoutPanel4.TabIndex = 42
        '
        'LblTit1
        '
        Me.LblTit1.BackColor = System.Drawing.Color.Transparent
        Me.LblTit1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit1.ForeColor = System.Drawing.Color.Black
        Me.LblTit1.Location = New System.Drawing.Point(3, 0)
        Me.LblTit1.Name = "LblTit1"
        Me.LblTit1.Size = New System.Drawing.Size(98, 14)
        Me.LblTit1.TabIndex = 169
        Me.LblTit1.Text = "Fecha de reporte"
        Me.LblTit1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo23
        '
        Me.LblCampo23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo23.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo23.Location = New System.Drawing.Point(627, 70)
        Me.LblCampo23.Name = "LblCampo23"
        Me.LblCampo23.Size = New System.Drawing.Size(98, 19)
        Me.LblCampo23.TabIndex = 85
        Me.LblCampo23.Text = "0"
        Me.LblCampo23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCampo1
        '
        Me.LblCampo1.BackColor = System.Drawing.Color.Transparent
        Me.LblCampo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LblCampo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblCampo1.Location = New System.Drawing.Point(3, 14)
        Me.LblCampo1.Name = "LblCampo1"
        Me.LblCampo1.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo1.TabIndex = 50
        Me.LblCampo1.Text = "0"
        Me.LblCampo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo22
        '
        Me.LblCampo22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo22.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo22.Location = New System.Drawing.Point(523, 70)
        Me.LblCampo22.Name = "LblCampo22"
        Me.LblCampo22.Size = New System.Drawing.Size(98, 19)
        Me.LblCampo22.TabIndex = 84
        Me.LblCampo22.Text = "0"
        Me.LblCampo22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCampo21
        '
        Me.LblCampo21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo21.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo21.Location = New System.Drawing.Point(419, 70)
        Me.LblCampo21.Name = "LblCampo21"
        Me.LblCampo21.Size = New System.Drawing.Size(98, 19)
        Me.LblCampo21.TabIndex = 83
        Me.LblCampo21.Text = "0"
        Me.LblCampo21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCampo20
        '
        Me.LblCampo20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo20.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo20.Location = New System.Drawing.Point(315, 70)
        Me.LblCampo20.Name = "LblCampo20"
        Me.LblCampo20.Size = New System.Drawing.Size(98, 19)
        Me.LblCampo20.TabIndex = 82
        Me.LblCampo20.Text = "0"
        Me.LblCampo20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCampo19
        '
        Me.LblCampo19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo19.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo19.Location = New System.Drawing.Point(211, 70)
        Me.LblCampo19.Name = "LblCampo19"
        Me.LblCampo19.Size = New System.Drawing.Size(98, 19)
        Me.LblCampo19.TabIndex = 81
        Me.LblCampo19.Text = "0"
        Me.LblCampo19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCampo18
        '
        Me.LblCampo18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo18.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo18.Location = New System.Drawing.Point(107, 70)
        Me.LblCampo18.Name = "LblCampo18"
        Me.LblCampo18.Size = New System.Drawing.Size(98, 19)
        Me.LblCampo18.TabIndex = 80
        Me.LblCampo18.Text = "0"
        Me.LblCampo18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit23
        '
        Me.LblTit23.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit23.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit23.Location = New System.Drawing.Point(627, 56)
        Me.LblTit23.Name = "LblTit23"
        Me.LblTit23.Size = New System.Drawing.Size(98, 14)
        Me.LblTit23.TabIndex = 79
        Me.LblTit23.Text = "Fecha de reporte"
        Me.LblTit23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTit22
        '
        Me.LblTit22.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit22.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit22.Location = New System.Drawing.Point(523, 56)
        Me.LblTit22.Name = "LblTit22"
        Me.LblTit22.Size = New System.Drawing.Size(98, 14)
        Me.LblTit22.TabIndex = 78
        Me.LblTit22.Text = "Fecha de reporte"
        Me.LblTit22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTit21
        '
        Me.LblTit21.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit21.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit21.Location = New System.Drawing.Point(419, 56)
        Me.LblTit21.Name = "LblTit21"
        Me.LblTit21.Size = New System.Drawing.Size(98, 14)
        Me.LblTit21.TabIndex = 77
        Me.LblTit21.Text = "Fecha de reporte"
        Me.LblTit21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTit20
        '
        Me.LblTit20.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit20.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit20.Location = New System.Drawing.Point(315, 56)
        Me.LblTit20.Name = "LblTit20"
        Me.LblTit20.Size = New System.Drawing.Size(98, 14)
        Me.LblTit20.TabIndex = 76
        Me.LblTit20.Text = "Fecha de reporte"
        Me.LblTit20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTit19
        '
        Me.LblTit19.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit19.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit19.Location = New System.Drawing.Point(211, 56)
        Me.LblTit19.Name = "LblTit19"
        Me.LblTit19.Size = New System.Drawing.Size(98, 14)
        Me.LblTit19.TabIndex = 75
        Me.LblTit19.Text = "Fecha de reporte"
        Me.LblTit19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTit18
        '
        Me.LblTit18.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit18.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit18.Location = New System.Drawing.Point(107, 56)
        Me.LblTit18.Name = "LblTit18"
        Me.LblTit18.Size = New System.Drawing.Size(98, 14)
        Me.LblTit18.TabIndex = 74
        Me.LblTit18.Text = "Fecha de reporte"
        Me.LblTit18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo16
        '
        Me.LblCampo16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo16.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo16.Location = New System.Drawing.Point(731, 42)
        Me.LblCampo16.Name = "LblCampo16"
        Me.LblCampo16.Size = New System.Drawing.Size(100, 14)
        Me.LblCampo16.TabIndex = 66
        Me.LblCampo16.Text = "0"
        Me.LblCampo16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit16
        '
        Me.LblTit16.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit16.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit16.Location = New System.Drawing.Point(731, 28)
        Me.LblTit16.Name = "LblTit16"
        Me.LblTit16.Size = New System.Drawing.Size(100, 14)
        Me.LblTit16.TabIndex = 67
        Me.LblTit16.Text = "Fecha de reporte"
        Me.LblTit16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTit2
        '
        Me.LblTit2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit2.Location = New System.Drawing.Point(107, 0)
        Me.LblTit2.Name = "LblTit2"
        Me.LblTit2.Size = New System.Drawing.Size(98, 14)
        Me.LblTit2.TabIndex = 70
        Me.LblTit2.Text = "Fecha de reporte"
        Me.LblTit2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo2
        '
        Me.LblCampo2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo2.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo2.Location = New System.Drawing.Point(107, 14)
        Me.LblCampo2.Name = "LblCampo2"
        Me.LblCampo2.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo2.TabIndex = 71
        Me.LblCampo2.Text = "0"
        Me.LblCampo2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit3
        '
        Me.LblTit3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit3.ForeColor = System.Drawing.Color.Black
        Me.LblTit3.Location = New System.Drawing.Point(211, 0)
        Me.LblTit3.Name = "LblTit3"
        Me.LblTit3.Size = New System.Drawing.Size(98, 14)
        Me.LblTit3.TabIndex = 67
        Me.LblTit3.Text = "Fecha de reporte"
        Me.LblTit3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo3
        '
        Me.LblCampo3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo3.ForeColor = System.Drawing.Color.Maroon
        Me.LblCampo3.Location = New System.Drawing.Point(211, 14)
        Me.LblCampo3.Name = "LblCampo3"
        Me.LblCampo3.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo3.TabIndex = 68
        Me.LblCampo3.Text = "0"
        Me.LblCampo3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit4
        '
        Me.LblTit4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit4.Location = New System.Drawing.Point(315, 0)
        Me.LblTit4.Name = "LblTit4"
        Me.LblTit4.Size = New System.Drawing.Size(98, 14)
        Me.LblTit4.TabIndex = 66
        Me.LblTit4.Text = "Fecha de reporte"
        Me.LblTit4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo4
        '
        Me.LblCampo4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo4.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo4.Location = New System.Drawing.Point(315, 14)
        Me.LblCampo4.Name = "LblCampo4"
        Me.LblCampo4.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo4.TabIndex = 56
        Me.LblCampo4.Text = "0"
        Me.LblCampo4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit9
        '
        Me.LblTit9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit9.ForeColor = System.Drawing.Color.Black
        Me.LblTit9.Location = New System.Drawing.Point(3, 28)
        Me.LblTit9.Name = "LblTit9"
        Me.LblTit9.Size = New System.Drawing.Size(98, 14)
        Me.LblTit9.TabIndex = 56
        Me.LblTit9.Text = "Fecha de reporte"
        Me.LblTit9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTit10
        '
        Me.LblTit10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit10.ForeColor = System.Drawing.Color.Black
        Me.LblTit10.Location = New System.Drawing.Point(107, 28)
        Me.LblTit10.Name = "LblTit10"
        Me.LblTit10.Size = New System.Drawing.Size(98, 14)
        Me.LblTit10.TabIndex = 65
        Me.LblTit10.Text = "Fecha de reporte"
        Me.LblTit10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTit5
        '
        Me.LblTit5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit5.Location = New System.Drawing.Point(419, 0)
        Me.LblTit5.Name = "LblTit5"
        Me.LblTit5.Size = New System.Drawing.Size(98, 14)
        Me.LblTit5.TabIndex = 68
        Me.LblTit5.Text = "Fecha de reporte"
        Me.LblTit5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo15
        '
        Me.LblCampo15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo15.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo15.Location = New System.Drawing.Point(627, 42)
        Me.LblCampo15.Name = "LblCampo15"
        Me.LblCampo15.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo15.TabIndex = 61
        Me.LblCampo15.Text = "0"
        Me.LblCampo15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit15
        '
        Me.LblTit15.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit15.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit15.Location = New System.Drawing.Point(627, 28)
        Me.LblTit15.Name = "LblTit15"
        Me.LblTit15.Size = New System.Drawing.Size(98, 14)
        Me.LblTit15.TabIndex = 65
        Me.LblTit15.Text = "Fecha de reporte"
        Me.LblTit15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo9
        '
        Me.LblCampo9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblCampo9.Location = New System.Drawing.Point(3, 42)
        Me.LblCampo9.Name = "LblCampo9"
        Me.LblCampo9.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo9.TabIndex = 57
        Me.LblCampo9.Text = "0"
        Me.LblCampo9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCampo5
        '
        Me.LblCampo5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo5.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo5.Location = New System.Drawing.Point(419, 14)
        Me.LblCampo5.Name = "LblCampo5"
        Me.LblCampo5.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo5.TabIndex = 59
        Me.LblCampo5.Text = "0"
        Me.LblCampo5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCampo10
        '
        Me.LblCampo10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblCampo10.Location = New System.Drawing.Point(107, 42)
        Me.LblCampo10.Name = "LblCampo10"
        Me.LblCampo10.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo10.TabIndex = 51
        Me.LblCampo10.Text = "0"
        Me.LblCampo10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit6
        '
        Me.LblTit6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit6.Location = New System.Drawing.Point(523, 0)
        Me.LblTit6.Name = "LblTit6"
        Me.LblTit6.Size = New System.Drawing.Size(98, 14)
        Me.LblTit6.TabIndex = 69
        Me.LblTit6.Text = "Fecha de reporte"
        Me.LblTit6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo6
        '
        Me.LblCampo6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo6.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo6.Location = New System.Drawing.Point(523, 14)
        Me.LblCampo6.Name = "LblCampo6"
        Me.LblCampo6.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo6.TabIndex = 58
        Me.LblCampo6.Text = "0"
        Me.LblCampo6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit11
        '
        Me.LblTit11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit11.Location = New System.Drawing.Point(211, 28)
        Me.LblTit11.Name = "LblTit11"
        Me.LblTit11.Size = New System.Drawing.Size(98, 14)
        Me.LblTit11.TabIndex = 52
        Me.LblTit11.Text = "Fecha de reporte"
        Me.LblTit11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo11
        '
        Me.LblCampo11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo11.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo11.Location = New System.Drawing.Point(211, 42)
        Me.LblCampo11.Name = "LblCampo11"
        Me.LblCampo11.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo11.TabIndex = 53
        Me.LblCampo11.Text = "0"
        Me.LblCampo11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCampo12
        '
        Me.LblCampo12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo12.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo12.Location = New System.Drawing.Point(315, 42)
        Me.LblCampo12.Name = "LblCampo12"
        Me.LblCampo12.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo12.TabIndex = 55
        Me.LblCampo12.Text = "0"
        Me.LblCampo12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit12
        '
        Me.LblTit12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit12.Location = New System.Drawing.Point(315, 28)
        Me.LblTit12.Name = "LblTit12"
        Me.LblTit12.Size = New System.Drawing.Size(98, 14)
        Me.LblTit12.TabIndex = 54
        Me.LblTit12.Text = "Fecha de reporte"
        Me.LblTit12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTit13
        '
        Me.LblTit13.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit13.Location = New System.Drawing.Point(419, 28)
        Me.LblTit13.Name = "LblTit13"
        Me.LblTit13.Size = New System.Drawing.Size(98, 14)
        Me.LblTit13.TabIndex = 58
        Me.LblTit13.Text = "Fecha de reporte"
        Me.LblTit13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo13
        '
        Me.LblCampo13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo13.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo13.Location = New System.Drawing.Point(419, 42)
        Me.LblCampo13.Name = "LblCampo13"
        Me.LblCampo13.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo13.TabIndex = 59
        Me.LblCampo13.Text = "0"
        Me.LblCampo13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit14
        '
        Me.LblTit14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit14.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit14.Location = New System.Drawing.Point(523, 28)
        Me.LblTit14.Name = "LblTit14"
        Me.LblTit14.Size = New System.Drawing.Size(98, 14)
        Me.LblTit14.TabIndex = 69
        Me.LblTit14.Text = "Fecha de reporte"
        Me.LblTit14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo14
        '
        Me.LblCampo14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo14.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo14.Location = New System.Drawing.Point(523, 42)
        Me.LblCampo14.Name = "LblCampo14"
        Me.LblCampo14.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo14.TabIndex = 66
        Me.LblCampo14.Text = "0"
        Me.LblCampo14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit7
        '
        Me.LblTit7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit7.ForeColor = System.Drawing.Color.Black
        Me.LblTit7.Location = New System.Drawing.Point(627, 0)
        Me.LblTit7.Name = "LblTit7"
        Me.LblTit7.Size = New System.Drawing.Size(98, 14)
        Me.LblTit7.TabIndex = 64
        Me.LblTit7.Text = "Fecha de reporte"
        Me.LblTit7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo7
        '
        Me.LblCampo7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo7.ForeColor = System.Drawing.Color.Maroon
        Me.LblCampo7.Location = New System.Drawing.Point(627, 14)
        Me.LblCampo7.Name = "LblCampo7"
        Me.LblCampo7.Size = New System.Drawing.Size(98, 14)
        Me.LblCampo7.TabIndex = 63
        Me.LblCampo7.Text = "0"
        Me.LblCampo7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit8
        '
        Me.LblTit8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit8.ForeColor = System.Drawing.Color.Black
        Me.LblTit8.Location = New System.Drawing.Point(731, 0)
        Me.LblTit8.Name = "LblTit8"
        Me.LblTit8.Size = New System.Drawing.Size(100, 14)
        Me.LblTit8.TabIndex = 60
        Me.LblTit8.Text = "Fecha de reporte"
        Me.LblTit8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo8
        '
        Me.LblCampo8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LblCampo8.ForeColor = System.Drawing.Color.Black
        Me.LblCampo8.Location = New System.Drawing.Point(731, 14)
        Me.LblCampo8.Name = "LblCampo8"
        Me.LblCampo8.Size = New System.Drawing.Size(100, 14)
        Me.LblCampo8.TabIndex = 62
        Me.LblCampo8.Text = "0"
        Me.LblCampo8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCampo24
        '
        Me.LblCampo24.BackColor = System.Drawing.Color.Brown
        Me.LblCampo24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo24.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LblCampo24.ForeColor = System.Drawing.Color.Yellow
        Me.LblCampo24.Location = New System.Drawing.Point(731, 70)
        Me.LblCampo24.Name = "LblCampo24"
        Me.LblCampo24.Size = New System.Drawing.Size(100, 19)
        Me.LblCampo24.TabIndex = 57
        Me.LblCampo24.Text = "0"
        Me.LblCampo24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit24
        '
        Me.LblTit24.BackColor = System.Drawing.Color.Brown
        Me.LblTit24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit24.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LblTit24.ForeColor = System.Drawing.Color.Yellow
        Me.LblTit24.Location = New System.Drawing.Point(731, 56)
        Me.LblTit24.Name = "LblTit24"
        Me.LblTit24.Size = New System.Drawing.Size(100, 14)
        Me.LblTit24.TabIndex = 70
        Me.LblTit24.Text = "Fecha de reporte"
        Me.LblTit24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCampo17
        '
        Me.LblCampo17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCampo17.ForeColor = System.Drawing.Color.Navy
        Me.LblCampo17.Location = New System.Drawing.Point(3, 70)
        Me.LblCampo17.Name = "LblCampo17"
        Me.LblCampo17.Size = New System.Drawing.Size(98, 19)
        Me.LblCampo17.TabIndex = 72
        Me.LblCampo17.Text = "0"
        Me.LblCampo17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblTit17
        '
        Me.LblTit17.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblTit17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTit17.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit17.Location = New System.Drawing.Point(3, 56)
        Me.LblTit17.Name = "LblTit17"
        Me.LblTit17.Size = New System.Drawing.Size(98, 14)
        Me.LblTit17.TabIndex = 73
        Me.LblTit17.Text = "Fecha de reporte"
        Me.LblTit17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripLabel1, Me.lblmodea, Me.ToolStripSeparator3, Me.ToolStripSeparator11, Me.TLImprimir, Me.ToolStripButton1, Me.lblCriterio, Me.ToolStripSeparator12, Me.ToolStripButton2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 95)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(854, 42)
        Me.ToolStrip1.TabIndex = 14
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 42)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InformeDeVentasACreditoPorCobrarToolStripMenuItem, Me.InformeDeCobrosPorVentasACreditoToolStripMenuItem, Me.InformeDeAbonosPorApartadosToolStripMenuItem1, Me.InformeDeEgresosSalidasToolStripMenuItem1, Me.ReporteDeDocumentosConIGTFToolStripMenuItem, Me.MnuSeeRepdocall0, Me.ReporteDeUtilidadOGananciaToolStripMenuItem, Me.ReporteDetalladoDeTodosLosMediosDePagoToolStripMenuItem, Me.ToolStripSeparator5, Me.ToolStripMenuItem6, Me.ToolStripSeparator4, Me.EncontrarSerialesEnDocumentosToolStripMenuItem2, Me.EncontrarProductosEnDocumentosToolStripMenuItem, Me.EncontrarLotesEnDocumentosToolStripMenuItem, Me.ToolStripSeparator1, Me.Mnuseeproductos, Me.SeleccionarUnRegistroDeManeraAleatoriaEstiloSorteoToolStripMenuItem})
        Me.ToolStripButton3.Image = My.Resources.Resources.application_form_add
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(130, 39)
        Me.ToolStripButton3.Text = "Otros Reportes"
        Me.ToolStripButton3.ToolTipText = "Prepara un Reporte específico"
        '
        'InformeDeVentasACreditoPorCobrarToolStripMenuItem
        '
        Me.InformeDeVentasACreditoPorCobrarToolStripMenuItem.Name = "InformeDeVentasACreditoPorCobrarToolStripMenuItem"
        Me.InformeDeVentasACreditoPorCobrarToolStripMenuItem.Size = New System.Drawing.Size(338, 22)
        Me.InformeDeVentasACreditoPorCobrarToolStripMenuItem.Text = "Reporte de Ventas a Credito (Por Cobrar)"
        '
        'InformeDeCobrosPorVentasACreditoToolStripMenuItem
        '
        Me.InformeDeCobrosPorVentasACreditoToolStripMenuItem.Name = "InformeDeCobrosPorVentasACreditoToolStripMenuItem"
        Me.InformeDeCobrosPorVentasACreditoToolStripMenuItem.Size = New System.Drawing.Size(338, 22)
        Me.InformeDeCobrosPorVentasACreditoToolStripMenuItem.Text = "Reporte de Cobros (Pagos) Por ventas a Credito"
        '
        'InformeDeAbonosPorApartadosToolStripMenuItem1
        '
        Me.InformeDeAbonosPorApartadosToolStripMenuItem1.Name = "InformeDeAbonosPorApartadosToolStripMenuItem1"
        Me.InformeDeAbonosPorApartadosToolStripMenuItem1.Size = New System.Drawing.Size(338, 22)
        Me.InformeDeAbonosPorApartadosToolStripMenuItem1.Text = "Reporte de Abonos o Pagos por Saldo a Favor"
        '
        'InformeDeEgresosSalidasToolStripMenuItem1
        '
        Me.InformeDeEgresosSalidasToolStripMenuItem1.Name = "InformeDeEgresosSalidasToolStripMenuItem1"
        Me.InformeDeEgresosSalidasToolStripMenuItem1.Size = New System.Drawing.Size(338, 22)
        Me.InformeDeEgresosSalidasToolStripMenuItem1.Text = "Reporte de Egresos (Salidas)"
        '
        'ReporteDeDocumentosConIGTFToolStripMenuItem
        '
        Me.ReporteDeDocumentosConIGTFToolStripMenuItem.Name = "ReporteDeDocumentosConIGTFToolStripMenuItem"
        Me.ReporteDeDocumentosConIGTFToolStripMenuItem.Size = New System.Drawing.Size(338, 22)
        Me.ReporteDeDocumentosConIGTFToolStripMenuItem.Text = "Reporte de Documentos con IGTF"
        '
        'MnuSeeRepdocall0
        '
        Me.MnuSeeRepdocall0.Name = "MnuSeeRepdocall0"
        Me.MnuSeeRepdocall0.Size = New System.Drawing.Size(338, 22)
        Me.MnuSeeRepdocall0.Text = "Reporte de Ventas, Devoluciones e Ingresos"
        '
        'ReporteDeUtilidadOGananciaToolStripMenuItem
        '
        Me.ReporteDeUtilidadOGananciaToolStripMenuItem.Name = "ReporteDeUtilidadOGananciaToolStripMenuItem"
        Me.ReporteDeUtilidadOGananciaToolStripMenuItem.Size = New System.Drawing.Size(338, 22)
        Me.ReporteDeUtilidadOGananciaToolStripMenuItem.Text = "Reporte de Utilidad o Ganancia"
        '
        'ReporteDetalladoDeTodosLosMediosDePagoToolStripMenuItem
        '
        Me.ReporteDetalladoDeTodosLosMediosDePagoToolStripMenuItem.Name = "ReporteDetalladoDeTodosLosMediosDePagoToolStripMenuItem"
        Me.ReporteDetalladoDeTodosLosMediosDePagoToolStripMenuItem.Size = New System.Drawing.Size(338, 22)
        Me.ReporteDetalladoDeTodosLosMediosDePagoToolStripMenuItem.Text = "Reporte Detallado de medios de Pago vinculados"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(335, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TodoToolStripMenuItem, Me.DepartamentosToolStripMenuItem, Me.SubDepartamentosToolStripMenuItem, Me.MarcasToolStripMenuItem, Me.ClasificaciónToolStripMenuItem})
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(338, 22)
        Me.ToolStripMenuItem6.Text = "Reporte Resumido de productos y servicios"
        '
        'TodoToolStripMenuItem
        '
        Me.TodoToolStripMenuItem.Name = "TodoToolStripMenuItem"
        Me.TodoToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.TodoToolStripMenuItem.Text = "Todo"
        '
        'DepartamentosToolStripMenuItem
        '
        Me.DepartamentosToolStripMenuItem.Name = "DepartamentosToolStripMenuItem"
        Me.DepartamentosToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.DepartamentosToolStripMenuItem.Text = "Departamentos"
        '
        'SubDepartamentosToolStripMenuItem
        '
        Me.SubDepartamentosToolStripMenuItem.Name = "SubDepartamentosToolStripMenuItem"
        Me.SubDepartamentosToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SubDepartamentosToolStripMenuItem.Text = "Sub-Departamentos"
        '
        'MarcasToolStripMenuItem
        '
        Me.MarcasToolStripMenuItem.Name = "MarcasToolStripMenuItem"
        Me.MarcasToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.MarcasToolStripMenuItem.Text = "Marcas"
        '
        'ClasificaciónToolStripMenuItem
        '
        Me.ClasificaciónToolStripMenuItem.Name = "ClasificaciónToolStripMenuItem"
        Me.ClasificaciónToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ClasificaciónToolStripMenuItem.Text = "Clasificación"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(335, 6)
        '
        'EncontrarSerialesEnDocumentosToolStripMenuItem2
        '
        Me.EncontrarSerialesEnDocumentosToolStripMenuItem2.Name = "EncontrarSerialesEnDocumentosToolStripMenuItem2"
        Me.EncontrarSerialesEnDocumentosToolStripMenuItem2.Size = New System.Drawing.Size(338, 22)
        Me.EncontrarSerialesEnDocumentosToolStripMenuItem2.Text = "Encontrar Serial(es) en Documentos"
        '
        'EncontrarProductosEnDocumentosToolStripMenuItem
        '
        Me.EncontrarProductosEnDocumentosToolStripMenuItem.Name = "EncontrarProductosEnDocumentosToolStripMenuItem"
        Me.EncontrarProductosEnDocumentosToolStripMenuItem.Size = New System.Drawing.Size(338, 22)
        Me.EncontrarProductosEnDocumentosToolStripMenuItem.Text = "Encontrar Producto(s) en Documentos"
        '
        'EncontrarLotesEnDocumentosToolStripMenuItem
        '
        Me.EncontrarLotesEnDocumentosToolStripMenuItem.Name = "EncontrarLotesEnDocumentosToolStripMenuItem"
        Me.EncontrarLotesEnDocumentosToolStripMenuItem.Size = New System.Drawing.Size(338, 22)
        Me.EncontrarLotesEnDocumentosToolStripMenuItem.Text = "Encontrar Lote(s) en Documentos"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(335, 6)
        '
        'Mnuseeproductos
        '
        Me.Mnuseeproductos.Name = "Mnuseeproductos"
        Me.Mnuseeproductos.Size = New System.Drawing.Size(338, 22)
        Me.Mnuseeproductos.Text = "Ver los Items incluidos en Documentos"
        '
        'SeleccionarUnRegistroDeManeraAleatoriaEstiloSorteoToolStripMenuItem
        '
        Me.SeleccionarUnRegistroDeManeraAleatoriaEstiloSorteoToolStripMenuItem.Name = "SeleccionarUnRegistroDeManeraAleatoriaEstiloSorteoToolStripMenuItem"
        Me.SeleccionarUnRegistroDeManeraAleatoriaEstiloSorteoToolStripMenuItem.Size = New System.Drawing.Size(338, 22)
        Me.SeleccionarUnRegistroDeManeraAleatoriaEstiloSorteoToolStripMenuItem.Text = "Seleccionar un Registro Aleatorio mediante Sorteo"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(38, 39)
        Me.ToolStripLabel1.Text = "Mostrar"
        '
        'lblmodea
        '
        Me.lblmodea.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlimpreso, Me.tlpreview})
        Me.lblmodea.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmodea.Name = "lblmodea"
        Me.lblmodea.Size = New System.Drawing.Size(74, 39)
        Me.lblmodea.Text = "Impreso"
        '
        'tlimpreso
        '
        Me.tlimpreso.Name = "tlimpreso"
        Me.tlimpreso.Size = New System.Drawing.Size(149, 22)
        Me.tlimpreso.Text = "Impreso"
        '
        'tlpreview
        '
        Me.tlpreview.Name = "tlpreview"
        Me.tlpreview.Size = New System.Drawing.Size(149, 22)
        Me.tlpreview.Text = "Vista Previa"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 42)
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 42)
        '
        'TLImprimir
        '
        Me.TLImprimir.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReporteDeDocumentosToolStripMenuItem, Me.ReporteDeTotalGeneralYFiscalToolStripMenuItem, Me.ResumenSimplificadoDeTotalesToolStripMenuItem})
        Me.TLImprimir.Image = My.Resources.Resources.printer_empty
        Me.TLImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TLImprimir.Name = "TLImprimir"
        Me.TLImprimir.Size = New System.Drawing.Size(45, 39)
        Me.TLImprimir.ToolTipText = "Imprimir"
        '
        'ReporteDeDocumentosToolStripMenuItem
        '
        Me.ReporteDeDocumentosToolStripMenuItem.Name = "ReporteDeDocumentosToolStripMenuItem"
        Me.ReporteDeDocumentosToolStripMenuItem.Size = New System.Drawing.Size(288, 22)
        Me.ReporteDeDocumentosToolStripMenuItem.Text = "Listado de documentos"
        '
        'ReporteDeTotalGeneralYFiscalToolStripMenuItem
        '
        Me.ReporteDeTotalGeneralYFiscalToolStripMenuItem.Name = "ReporteDeTotalGeneralYFiscalToolStripMenuItem"
        Me.ReporteDeTotalGeneralYFiscalToolStripMenuItem.Size = New System.Drawing.Size(288, 22)
        Me.ReporteDeTotalGeneralYFiscalToolStripMenuItem.Text = "Resumen de Total de Documentos"
        '
        'ResumenSimplificadoDeTotalesToolStripMenuItem
        '
        Me.ResumenSimplificadoDeTotalesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MinimoToolStripMenuItem, Me.EstandarToolStripMenuItem})
        Me.ResumenSimplificadoDeTotalesToolStripMenuItem.Name = "ResumenSimplificadoDeTotalesToolStripMenuItem"
        Me.ResumenSimplificadoDeTotalesToolStripMenuItem.Size = New System.Drawing.Size(288, 22)
        Me.ResumenSimplificadoDeTotalesToolStripMenuItem.Text = "Resumen simplificado de Tipos y Totales"
        '
        'MinimoToolStripMenuItem
        '
        Me.MinimoToolStripMenuItem.Name = "MinimoToolStripMenuItem"
        Me.MinimoToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.MinimoToolStripMenuItem.Text = "Minimo"
        '
        'EstandarToolStripMenuItem
        '
        Me.EstandarToolStripMenuItem.Name = "EstandarToolStripMenuItem"
        Me.EstandarToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.EstandarToolStripMenuItem.Text = "Estandar"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoQueEstoyViendoToolStripMenuItem, Me.ToolStripMenuItem2, Me.ExportarElContenidoDeCadaDocumentoEnUnArchivoToolStripMenuItem, Me.mnuexport_indiv})
        Me.ToolStripButton1.ForeColor = System.Drawing.Color.LightGray
        Me.ToolStripButton1.Image = My.Resources.Resources.arrow_switch
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(45, 39)
        Me.ToolStripButton1.ToolTipText = "Exportar"
        '
        'LoQueEstoyViendoToolStripMenuItem
        '
        Me.LoQueEstoyViendoToolStripMenuItem.Name = "LoQueEstoyViendoToolStripMenuItem"
        Me.LoQueEstoyViendoToolStripMenuItem.Size = New System.Drawing.Size(510, 22)
        Me.LoQueEstoyViendoToolStripMenuItem.Text = "Listado de documentos"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(510, 22)
        Me.ToolStripMenuItem2.Text = "Listado de documentos con sus Medios de Pagos Vinculados"
        '
        'ExportarElContenidoDeCadaDocumentoEnUnArchivoToolStripMenuItem
        '
        Me.ExportarElContenidoDeCadaDocumentoEnUnArchivoToolStripMenuItem.Name = "ExportarElContenidoDeCadaDocumentoEnUnArchivoToolStripMenuItem"
        Me.ExportarElContenidoDeCadaDocumentoEnUnArchivoToolStripMenuItem.Size = New System.Drawing.Size(510, 22)
        Me.ExportarElContenidoDeCadaDocumentoEnUnArchivoToolStripMenuItem.Text = "Exportar el contenido de cada documento del Informe Actual a un solo Archivo"
        '
        'mnuexport_indiv
        '
        Me.mnuexport_indiv.Name = "mnuexport_indiv"
        Me.mnuexport_indiv.Size = New System.Drawing.Size(510, 22)
        Me.mnuexport_indiv.Text = "Exportar Facturas, Notas de Credito y Debito del Informe Actual) en varios Archiv" & _
    "os"
        '
        'lblCriterio
        '
        Me.lblCriterio.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblCriterio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCriterio.Name = "lblCriterio"
        Me.lblCriterio.Size = New System.Drawing.Size(53, 39)
        Me.lblCriterio.Text = "No filtrar"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 42)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripButton2.Image = My.Resources.Resources.asterisk_orange
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(36, 39)
        Me.ToolStripButton2.ToolTipText = "Muestra todos los pagos vinculados a la consulta"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lbl25)
        Me.Panel2.Controls.Add(Me.Date2)
        Me.Panel2.Controls.Add(Me.Label39)
        Me.Panel2.Controls.Add(Me.Date1)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.Label38)
        Me.Panel2.Controls.Add(Me.CmbMoving)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(345, 53)
        Me.Panel2.TabIndex = 12
        '
        'lbl25
        '
        Me.lbl25.AutoSize = True
        Me.lbl25.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl25.ForeColor = System.Drawing.Color.Red
        Me.lbl25.Location = New System.Drawing.Point(13, 27)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.Size = New System.Drawing.Size(15, 17)
        Me.lbl25.TabIndex = 20
        Me.lbl25.Text = "0"
        Me.lbl25.Visible = False
        '
        'Date2
        '
        Me.Date2.Enabled = False
        Me.Date2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Date2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Date2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Date2.Location = New System.Drawing.Point(236, 27)
        Me.Date2.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.Date2.Name = "Date2"
        Me.Date2.Size = New System.Drawing.Size(104, 25)
        Me.Date2.TabIndex = 43
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label39.Location = New System.Drawing.Point(10, 6)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(57, 15)
        Me.Label39.TabIndex = 40
        Me.Label39.Text = "Opciones"
        '
        'Date1
        '
        Me.Date1.Enabled = False
        Me.Date1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Date1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Date1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Date1.Location = New System.Drawing.Point(79, 27)
        Me.Date1.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.Date1.Name = "Date1"
        Me.Date1.Size = New System.Drawing.Size(104, 25)
        Me.Date1.TabIndex = 42
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Gray
        Me.Label19.Location = New System.Drawing.Point(189, 32)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 17)
        Me.Label19.TabIndex = 41
        Me.Label19.Text = "Hasta"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Gray
        Me.Label38.Location = New System.Drawing.Point(33, 32)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(45, 17)
        Me.Label38.TabIndex = 40
        Me.Label38.Text = "Desde"
        '
        'CmbMoving
        '
        Me.CmbMoving.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMoving.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CmbMoving.FormattingEnabled = True
        Me.CmbMoving.Location = New System.Drawing.Point(79, 3)
        Me.CmbMoving.Name = "CmbMoving"
        Me.CmbMoving.Size = New System.Drawing.Size(261, 23)
        Me.CmbMoving.TabIndex = 39
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStrip2
        '
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbltitle1, Me.CmbCaja, Me.ToolStripButton4, Me.CmbUsuario, Me.ToolStripSeparator7, Me.ToolStripSeparator8, Me.tlver, Me.ToolStripSeparator9, Me.ToolStripDropDownButton1, Me.ToolStripSeparator10, Me.ToolStripSeparator18, Me.ToolStripButton12})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(854, 39)
        Me.ToolStrip2.TabIndex = 44
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'lbltitle1
        '
        Me.lbltitle1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbltitle1.Image = My.Resources.Resources.report_user
        Me.lbltitle1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.lbltitle1.Name = "lbltitle1"
        Me.lbltitle1.Size = New System.Drawing.Size(88, 36)
        Me.lbltitle1.Text = "Estación"
        Me.lbltitle1.ToolTipText = "Prepara un Reporte específico"
        '
        'CmbCaja
        '
        Me.CmbCaja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCaja.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.CmbCaja.Name = "CmbCaja"
        Me.CmbCaja.Size = New System.Drawing.Size(100, 39)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripButton4.Image = My.Resources.Resources.report_user
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(96, 36)
        Me.ToolStripButton4.Text = "Operador"
        Me.ToolStripButton4.ToolTipText = "Prepara un Reporte específico"
        '
        'CmbUsuario
        '
        Me.CmbUsuario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUsuario.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.CmbUsuario.Name = "CmbUsuario"
        Me.CmbUsuario.Size = New System.Drawing.Size(110, 39)
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 39)
        '
        'tlver
        '
        Me.tlver.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlverstat, Me.tlvrealtime})
        Me.tlver.ForeColor = System.Drawing.Color.DimGray
        Me.tlver.Image = My.Resources.Resources.clock_error
        Me.tlver.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlver.Name = "tlver"
        Me.tlver.Size = New System.Drawing.Size(128, 36)
        Me.tlver.Text = "Ver en Estático"
        Me.tlver.ToolTipText = "Vista previa de Informes"
        '
        'tlverstat
        '
        Me.tlverstat.Name = "tlverstat"
        Me.tlverstat.Size = New System.Drawing.Size(175, 22)
        Me.tlverstat.Text = "Ver en Estático"
        '
        'tlvrealtime
        '
        Me.tlvrealtime.Name = "tlvrealtime"
        Me.tlvrealtime.Size = New System.Drawing.Size(175, 22)
        Me.tlvrealtime.Text = "Ver en Tiempo Real"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VentasToolStripMenuItem, Me.AdmnistrativoToolStripMenuItem, Me.TodoToolStripMenuItem1})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.application_view_list
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(45, 36)
        '
        'VentasToolStripMenuItem
        '
        Me.VentasToolStripMenuItem.Name = "VentasToolStripMenuItem"
        Me.VentasToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.VentasToolStripMenuItem.Text = "Documentos de Venta"
        '
        'AdmnistrativoToolStripMenuItem
        '
        Me.AdmnistrativoToolStripMenuItem.Name = "AdmnistrativoToolStripMenuItem"
        Me.AdmnistrativoToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.AdmnistrativoToolStripMenuItem.Text = "Documentos Admnistrativos"
        '
        'TodoToolStripMenuItem1
        '
        Me.TodoToolStripMenuItem1.Name = "TodoToolStripMenuItem1"
        Me.TodoToolStripMenuItem1.Size = New System.Drawing.Size(225, 22)
        Me.TodoToolStripMenuItem1.Text = "Todos los Documentos"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.Image = My.Resources.Resources.door_out
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton12.ToolTipText = "Cerrar esta Ventana"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(854, 24)
        Me.MenuStrip1.TabIndex = 42
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.SalirToolStripMenuItem.Text = "&Salir"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Db1, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ToolStrip1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel6, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 63)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 129.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(854, 498)
        Me.TableLayoutPanel2.TabIndex = 45
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 351.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.ToolStrip3, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 33)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(848, 59)
        Me.TableLayoutPanel3.TabIndex = 13
        '
        'ToolStrip3
        '
        Me.ToolStrip3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton3, Me.TxtCriterio, Me.TlFiltros, Me.ToolStripSeparator6, Me.Tlmonsel, Me.Lblmoneda, Me.ToolStripSeparator14, Me.TlConsultar})
        Me.ToolStrip3.Location = New System.Drawing.Point(351, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(497, 59)
        Me.ToolStrip3.TabIndex = 15
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripDropDownButton3
        '
        Me.ToolStripDropDownButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.PorTipoDeDocumentoToolStripMenuItem, Me.PorVendedorToolStripMenuItem, Me.PorVentasSuperiorAlMontoDeterminadoToolStripMenuItem})
        Me.ToolStripDropDownButton3.Image = My.Resources.Resources.application_form_magnify
        Me.ToolStripDropDownButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        Me.ToolStripDropDownButton3.Size = New System.Drawing.Size(82, 56)
        Me.ToolStripDropDownButton3.Text = "Filtrar"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.ToolStripMenuItem1.Text = "No Filtrar"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(231, 22)
        Me.ToolStripMenuItem4.Text = "Por Cliente"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(231, 22)
        Me.ToolStripMenuItem5.Text = "Por Número de Documento"
        '
        'PorTipoDeDocumentoToolStripMenuItem
        '
        Me.PorTipoDeDocumentoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FacturasToolStripMenuItem, Me.NotasDeDébitoToolStripMenuItem, Me.NotasDeCréditoToolStripMenuItem, Me.NotasDeEntregaToolStripMenuItem, Me.CobrosToolStripMenuItem, Me.AbonosDeApartadosToolStripMenuItem, Me.SalidasToolStripMenuItem})
        Me.PorTipoDeDocumentoToolStripMenuItem.Name = "PorTipoDeDocumentoToolStripMenuItem"
        Me.PorTipoDeDocumentoToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.PorTipoDeDocumentoToolStripMenuItem.Text = "Por Tipo de Documento"
        '
        'FacturasToolStripMenuItem
        '
        Me.FacturasToolStripMenuItem.Name = "FacturasToolStripMenuItem"
        Me.FacturasToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.FacturasToolStripMenuItem.Text = "Facturas"
        '
        'NotasDeDébitoToolStripMenuItem
        '
        Me.NotasDeDébitoToolStripMenuItem.Name = "NotasDeDébitoToolStripMenuItem"
        Me.NotasDeDébitoToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.NotasDeDébitoToolStripMenuItem.Text = "Notas de Débito"
        '
        'NotasDeCréditoToolStripMenuItem
        '
        Me.NotasDeCréditoToolStripMenuItem.Name = "NotasDeCréditoToolStripMenuItem"
        Me.NotasDeCréditoToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.NotasDeCréditoToolStripMenuItem.Text = "Notas de Crédito"
        '
        'NotasDeEntregaToolStripMenuItem
        '
        Me.NotasDeEntregaToolStripMenuItem.Name = "NotasDeEntregaToolStripMenuItem"
        Me.NotasDeEntregaToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.NotasDeEntregaToolStripMenuItem.Text = "Ordenes de Entrega"
        '
        'CobrosToolStripMenuItem
        '
        Me.CobrosToolStripMenuItem.Name = "CobrosToolStripMenuItem"
        Me.CobrosToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.CobrosToolStripMenuItem.Text = "Cobros"
        '
        'AbonosDeApartadosToolStripMenuItem
        '
        Me.AbonosDeApartadosToolStripMenuItem.Name = "AbonosDeApartadosToolStripMenuItem"
        Me.AbonosDeApartadosToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.AbonosDeApartadosToolStripMenuItem.Text = "Abonos"
        '
        'SalidasToolStripMenuItem
        '
        Me.SalidasToolStripMenuItem.Name = "SalidasToolStripMenuItem"
        Me.SalidasToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.SalidasToolStripMenuItem.Text = "Administrativos"
        '
        'PorVendedorToolStripMenuItem
        '
        Me.PorVendedorToolStripMenuItem.Name = "PorVendedorToolStripMenuItem"
        Me.PorVendedorToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.PorVendedorToolStripMenuItem.Text = "Por Vendedor"
        '
        'TxtCriterio
        '
        Me.TxtCriterio.Enabled = False
        Me.TxtCriterio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TxtCriterio.Name = "TxtCriterio"
        Me.TxtCriterio.Size = New System.Drawing.Size(100, 59)
        '
        'TlFiltros
        '
        Me.TlFiltros.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlFiltros.Enabled = False
        Me.TlFiltros.Image = My.Resources.Resources.addinv
        Me.TlFiltros.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlFiltros.Name = "TlFiltros"
        Me.TlFiltros.Size = New System.Drawing.Size(36, 56)
        Me.TlFiltros.Text = "Buscar Mediante Listado"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 59)
        '
        'Tlmonsel
        '
        Me.Tlmonsel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlmonea, Me.tlmoneb, Me.tlmonec})
        Me.Tlmonsel.Image = My.Resources.Resources.cash
        Me.Tlmonsel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tlmonsel.Name = "Tlmonsel"
        Me.Tlmonsel.Size = New System.Drawing.Size(45, 56)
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
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 59)
        '
        'TlConsultar
        '
        Me.TlConsultar.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TlConsultar.Image = My.Resources.Resources.accept
        Me.TlConsultar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlConsultar.Name = "TlConsultar"
        Me.TlConsultar.Size = New System.Drawing.Size(108, 56)
        Me.TlConsultar.Text = "Consultar"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.BackColor = System.Drawing.Color.Gray
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 287.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.LblTipoDocs, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblOpcione, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(848, 24)
        Me.TableLayoutPanel6.TabIndex = 15
        '
        'LblTipoDocs
        '
        Me.LblTipoDocs.BackColor = System.Drawing.Color.Transparent
        Me.LblTipoDocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTipoDocs.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTipoDocs.ForeColor = System.Drawing.Color.Yellow
        Me.LblTipoDocs.Location = New System.Drawing.Point(564, 0)
        Me.LblTipoDocs.Name = "LblTipoDocs"
        Me.LblTipoDocs.Size = New System.Drawing.Size(281, 24)
        Me.LblTipoDocs.TabIndex = 14
        Me.LblTipoDocs.Text = "Todos los Documentos"
        Me.LblTipoDocs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOpcione
        '
        Me.lblOpcione.BackColor = System.Drawing.Color.Transparent
        Me.lblOpcione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOpcione.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpcione.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblOpcione.Location = New System.Drawing.Point(3, 0)
        Me.lblOpcione.Name = "lblOpcione"
        Me.lblOpcione.Size = New System.Drawing.Size(555, 24)
        Me.lblOpcione.TabIndex = 13
        Me.lblOpcione.Text = "Reporte de documentox xxx"
        Me.lblOpcione.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PorVentasSuperiorAlMontoDeterminadoToolStripMenuItem
        '
        Me.PorVentasSuperiorAlMontoDeterminadoToolStripMenuItem.Name = "PorVentasSuperiorAlMontoDeterminadoToolStripMenuItem"
        Me.PorVentasSuperiorAlMontoDeterminadoToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.PorVentasSuperiorAlMontoDeterminadoToolStripMenuItem.Text = "Por Ventas superiores a limite "
        '
        'RventasNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(854, 561)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RventasNew"
        Me.Text = "Reporte de Ventas"
        CType(Me.Db1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
