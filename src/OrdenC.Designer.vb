Partial Class OrdenC
    Inherits System.Windows.Forms.Form

    'Controles y diseño de la Orden de Compra.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tpl1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tpl1.ShowAlways = True
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpcionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuscarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlnew = New System.Windows.Forms.ToolStripButton()
        Me.tlsave = New System.Windows.Forms.ToolStripButton()
        Me.tlcancel = New System.Windows.Forms.ToolStripButton()
        Me.tledit = New System.Windows.Forms.ToolStripButton()
        Me.TlEditProd = New System.Windows.Forms.ToolStripButton()
        Me.tldevol1 = New System.Windows.Forms.ToolStripButton()
        Me.tlquitartodo = New System.Windows.Forms.ToolStripButton()
        Me.t1 = New System.Windows.Forms.ToolStripButton()
        Me.t2 = New System.Windows.Forms.ToolStripButton()
        Me.Txtordensita = New System.Windows.Forms.ToolStripTextBox()
        Me.t3 = New System.Windows.Forms.ToolStripButton()
        Me.t4 = New System.Windows.Forms.ToolStripButton()
        Me.tlfind = New System.Windows.Forms.ToolStripButton()
        Me.lblordennro = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtrifprov = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtprov = New System.Windows.Forms.TextBox()
        Me.txtidprov = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lbldate = New System.Windows.Forms.Label()
        Me.txtdir = New System.Windows.Forms.TextBox()
        Me.txtmail = New System.Windows.Forms.TextBox()
        Me.txttelef = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbtipomenda = New System.Windows.Forms.ComboBox()
        Me.cmbdefine = New System.Windows.Forms.ComboBox()
        Me.pnlcash = New System.Windows.Forms.Panel()
        Me.cmbmedio = New System.Windows.Forms.ComboBox()
        Me.txtref = New System.Windows.Forms.TextBox()
        Me.txtdetails = New System.Windows.Forms.TextBox()
        Me.pnlcredit = New System.Windows.Forms.Panel()
        Me.nudays = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtivaret = New System.Windows.Forms.TextBox()
        Me.txtislr = New System.Windows.Forms.TextBox()
        Me.txtobservaciones = New System.Windows.Forms.TextBox()
        Me.Cmbtipoproducto = New System.Windows.Forms.ComboBox()
        Me.chkexiste = New System.Windows.Forms.CheckBox()
        Me.txtsearch = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblsearch = New System.Windows.Forms.Label()
        Me.px2 = New System.Windows.Forms.Label()
        Me.txtconcepto = New System.Windows.Forms.TextBox()
        Me.CmbUni = New System.Windows.Forms.ComboBox()
        Me.Cmbempaque = New System.Windows.Forms.ComboBox()
        Me.lblqtyempaque = New System.Windows.Forms.Label()
        Me.pxiva = New System.Windows.Forms.ComboBox()
        Me.txtcosto = New System.Windows.Forms.TextBox()
        Me.txtcant = New System.Windows.Forms.TextBox()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.lbltotalarticulos = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblb1 = New System.Windows.Forms.Label()
        Me.lblb2 = New System.Windows.Forms.Label()
        Me.lblb3 = New System.Windows.Forms.Label()
        Me.lblb4 = New System.Windows.Forms.Label()
        Me.lblb5 = New System.Windows.Forms.Label()
        Me.lblex = New System.Windows.Forms.Label()
        Me.lbli1 = New System.Windows.Forms.Label()
        Me.lbli2 = New System.Windows.Forms.Label()
        Me.lbli3 = New System.Windows.Forms.Label()
        Me.lbli4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LBLSUBtotal = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblimpuestos = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblivaretbs = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblislrbs = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbltotalventa = New System.Windows.Forms.Label()
        Me.lbliva = New System.Windows.Forms.Label()
        Me.lblmonelo = New System.Windows.Forms.Label()
        CType(Me.db1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem, Me.OpcionesToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Text = "Archivo"
        Me.SalirToolStripMenuItem.Text = "Salir"
        Me.OpcionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BuscarToolStripMenuItem})
        Me.OpcionesToolStripMenuItem.Text = "Opciones"
        Me.BuscarToolStripMenuItem.Text = "Buscar"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlnew, Me.tlsave, Me.tlcancel, Me.tledit, Me.TlEditProd, Me.tldevol1, Me.tlquitartodo, Me.t1, Me.t2, Me.Txtordensita, Me.t3, Me.t4, Me.tlfind, Me.lblordennro, Me.ToolStripButton6, Me.ToolStripButton8})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.tlnew.Name = "tlnew"
        Me.tlnew.Text = "Nuevo"
        Me.tlsave.Name = "tlsave"
        Me.tlsave.Text = "Guardar"
        Me.tlsave.Enabled = False
        Me.tlcancel.Name = "tlcancel"
        Me.tlcancel.Text = "Cancelar"
        Me.tlcancel.Enabled = False
        Me.tledit.Name = "tledit"
        Me.tledit.Text = "Editar"
        Me.tledit.Enabled = False
        Me.TlEditProd.Name = "TlEditProd"
        Me.TlEditProd.Text = "Editar línea"
        Me.TlEditProd.Enabled = False
        Me.tldevol1.Name = "tldevol1"
        Me.tldevol1.Text = "Quitar línea"
        Me.tldevol1.Enabled = False
        Me.tlquitartodo.Name = "tlquitartodo"
        Me.tlquitartodo.Text = "Quitar todo"
        Me.tlquitartodo.Enabled = False
        Me.t1.Name = "t1"
        Me.t1.Text = "|<"
        Me.t2.Name = "t2"
        Me.t2.Text = "<"
        Me.Txtordensita.Name = "Txtordensita"
        Me.t3.Name = "t3"
        Me.t3.Text = ">"
        Me.t4.Name = "t4"
        Me.t4.Text = ">|"
        Me.tlfind.Name = "tlfind"
        Me.tlfind.Text = "Buscar"
        Me.lblordennro.Name = "lblordennro"
        Me.lblordennro.Text = "0"
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Text = "Imprimir"
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Text = "Salir"
        Me.Txtordensita.Size = New System.Drawing.Size(50, 25)
        Me.Label19.Location = New System.Drawing.Point(8, 60)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(50, 20)
        Me.txtrifprov.Location = New System.Drawing.Point(60, 58)
        Me.txtrifprov.Name = "txtrifprov"
        Me.txtrifprov.Size = New System.Drawing.Size(110, 20)
        Me.Button10.Location = New System.Drawing.Point(172, 57)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(28, 22)
        Me.Button10.Text = "..."
        Me.Label4.Location = New System.Drawing.Point(204, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 20)
        Me.Label4.Text = "Proveedor"
        Me.txtprov.Location = New System.Drawing.Point(270, 58)
        Me.txtprov.Name = "txtprov"
        Me.txtprov.Size = New System.Drawing.Size(250, 20)
        Me.txtidprov.Location = New System.Drawing.Point(524, 58)
        Me.txtidprov.Name = "txtidprov"
        Me.txtidprov.Size = New System.Drawing.Size(40, 20)
        Me.txtidprov.ReadOnly = True
        Me.Label23.Location = New System.Drawing.Point(568, 60)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(150, 20)
        Me.lbldate.Location = New System.Drawing.Point(722, 60)
        Me.lbldate.Name = "lbldate"
        Me.lbldate.Size = New System.Drawing.Size(100, 20)
        Me.txtdir.Location = New System.Drawing.Point(60, 86)
        Me.txtdir.Name = "txtdir"
        Me.txtdir.Size = New System.Drawing.Size(460, 20)
        Me.txtmail.Location = New System.Drawing.Point(524, 86)
        Me.txtmail.Name = "txtmail"
        Me.txtmail.Size = New System.Drawing.Size(170, 20)
        Me.txttelef.Location = New System.Drawing.Point(698, 86)
        Me.txttelef.Name = "txttelef"
        Me.txttelef.Size = New System.Drawing.Size(124, 20)
        Me.Label2.Location = New System.Drawing.Point(8, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 20)
        Me.cmbtipomenda.Location = New System.Drawing.Point(60, 113)
        Me.cmbtipomenda.Name = "cmbtipomenda"
        Me.cmbtipomenda.Size = New System.Drawing.Size(80, 21)
        Me.cmbdefine.Location = New System.Drawing.Point(144, 113)
        Me.cmbdefine.Name = "cmbdefine"
        Me.cmbdefine.Size = New System.Drawing.Size(170, 21)
        Me.pnlcash.Location = New System.Drawing.Point(318, 110)
        Me.pnlcash.Name = "pnlcash"
        Me.pnlcash.Size = New System.Drawing.Size(300, 28)
        Me.cmbmedio.Location = New System.Drawing.Point(0, 3)
        Me.cmbmedio.Name = "cmbmedio"
        Me.cmbmedio.Size = New System.Drawing.Size(100, 21)
        Me.txtref.Location = New System.Drawing.Point(104, 3)
        Me.txtref.Name = "txtref"
        Me.txtref.Size = New System.Drawing.Size(80, 20)
        Me.txtdetails.Location = New System.Drawing.Point(188, 3)
        Me.txtdetails.Name = "txtdetails"
        Me.txtdetails.Size = New System.Drawing.Size(110, 20)
        Me.pnlcredit.Location = New System.Drawing.Point(318, 110)
        Me.pnlcredit.Name = "pnlcredit"
        Me.pnlcredit.Size = New System.Drawing.Size(300, 28)
        Me.nudays.Location = New System.Drawing.Point(0, 3)
        Me.nudays.Name = "nudays"
        Me.nudays.Size = New System.Drawing.Size(60, 20)
        Me.Label22.Location = New System.Drawing.Point(622, 116)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(70, 20)
        Me.txtivaret.Location = New System.Drawing.Point(694, 113)
        Me.txtivaret.Name = "txtivaret"
        Me.txtivaret.Size = New System.Drawing.Size(50, 20)
        Me.txtislr.Location = New System.Drawing.Point(748, 113)
        Me.txtislr.Name = "txtislr"
        Me.txtislr.Size = New System.Drawing.Size(50, 20)
        Me.txtobservaciones.Location = New System.Drawing.Point(60, 142)
        Me.txtobservaciones.Name = "txtobservaciones"
        Me.txtobservaciones.Size = New System.Drawing.Size(762, 20)
        Me.Cmbtipoproducto.Location = New System.Drawing.Point(8, 172)
        Me.Cmbtipoproducto.Name = "Cmbtipoproducto"
        Me.Cmbtipoproducto.Size = New System.Drawing.Size(90, 21)
        Me.chkexiste.Location = New System.Drawing.Point(102, 172)
        Me.chkexiste.Name = "chkexiste"
        Me.chkexiste.Size = New System.Drawing.Size(140, 21)
        Me.chkexiste.Text = "Producto Existente"
        Me.txtsearch.Location = New System.Drawing.Point(246, 172)
        Me.txtsearch.Name = "txtsearch"
        Me.txtsearch.Size = New System.Drawing.Size(110, 20)
        Me.Button2.Location = New System.Drawing.Point(360, 171)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(60, 22)
        Me.Button2.Text = "Buscar"
        Me.lblsearch.Location = New System.Drawing.Point(424, 175)
        Me.lblsearch.Name = "lblsearch"
        Me.lblsearch.Size = New System.Drawing.Size(100, 20)
        Me.px2.Location = New System.Drawing.Point(528, 175)
        Me.px2.Name = "px2"
        Me.px2.Size = New System.Drawing.Size(150, 20)
        Me.txtconcepto.Location = New System.Drawing.Point(8, 200)
        Me.txtconcepto.Name = "txtconcepto"
        Me.txtconcepto.Size = New System.Drawing.Size(260, 20)
        Me.CmbUni.Location = New System.Drawing.Point(272, 200)
        Me.CmbUni.Name = "CmbUni"
        Me.CmbUni.Size = New System.Drawing.Size(60, 21)
        Me.Cmbempaque.Location = New System.Drawing.Point(336, 200)
        Me.Cmbempaque.Name = "Cmbempaque"
        Me.Cmbempaque.Size = New System.Drawing.Size(70, 21)
        Me.lblqtyempaque.Location = New System.Drawing.Point(410, 203)
        Me.lblqtyempaque.Name = "lblqtyempaque"
        Me.lblqtyempaque.Size = New System.Drawing.Size(30, 20)
        Me.pxiva.Location = New System.Drawing.Point(444, 200)
        Me.pxiva.Name = "pxiva"
        Me.pxiva.Size = New System.Drawing.Size(100, 21)
        Me.txtcosto.Location = New System.Drawing.Point(548, 200)
        Me.txtcosto.Name = "txtcosto"
        Me.txtcosto.Size = New System.Drawing.Size(80, 20)
        Me.txtcant.Location = New System.Drawing.Point(632, 200)
        Me.txtcant.Name = "txtcant"
        Me.txtcant.Size = New System.Drawing.Size(60, 20)
        Me.db1.Location = New System.Drawing.Point(8, 230)
        Me.db1.Name = "db1"
        Me.db1.Size = New System.Drawing.Size(840, 200)
        Me.db1.AllowUserToAddRows = False
        Me.db1.AllowUserToDeleteRows = False
        Me.db1.ReadOnly = True
        Me.db1.MultiSelect = False
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lbltotalarticulos.Location = New System.Drawing.Point(8, 440)
        Me.lbltotalarticulos.Name = "lbltotalarticulos"
        Me.lbltotalarticulos.Size = New System.Drawing.Size(90, 20)
        Me.lbltotalarticulos.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.Label28.Location = New System.Drawing.Point(8, 462)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(90, 20)
        Me.Label28.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblb1.Location = New System.Drawing.Point(100, 440)
        Me.lblb1.Name = "lblb1"
        Me.lblb1.Size = New System.Drawing.Size(68, 20)
        Me.lblb1.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblb1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblb2.Location = New System.Drawing.Point(170, 440)
        Me.lblb2.Name = "lblb2"
        Me.lblb2.Size = New System.Drawing.Size(68, 20)
        Me.lblb2.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblb2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblb3.Location = New System.Drawing.Point(240, 440)
        Me.lblb3.Name = "lblb3"
        Me.lblb3.Size = New System.Drawing.Size(68, 20)
        Me.lblb3.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblb3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblb4.Location = New System.Drawing.Point(310, 440)
        Me.lblb4.Name = "lblb4"
        Me.lblb4.Size = New System.Drawing.Size(68, 20)
        Me.lblb4.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblb4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblb5.Location = New System.Drawing.Point(380, 440)
        Me.lblb5.Name = "lblb5"
        Me.lblb5.Size = New System.Drawing.Size(68, 20)
        Me.lblb5.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblb5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblex.Location = New System.Drawing.Point(450, 440)
        Me.lblex.Name = "lblex"
        Me.lblex.Size = New System.Drawing.Size(68, 20)
        Me.lblex.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblex.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbli1.Location = New System.Drawing.Point(100, 462)
        Me.lbli1.Name = "lbli1"
        Me.lbli1.Size = New System.Drawing.Size(68, 20)
        Me.lbli1.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lbli1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbli2.Location = New System.Drawing.Point(170, 462)
        Me.lbli2.Name = "lbli2"
        Me.lbli2.Size = New System.Drawing.Size(68, 20)
        Me.lbli2.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lbli2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbli3.Location = New System.Drawing.Point(240, 462)
        Me.lbli3.Name = "lbli3"
        Me.lbli3.Size = New System.Drawing.Size(68, 20)
        Me.lbli3.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lbli3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbli4.Location = New System.Drawing.Point(310, 462)
        Me.lbli4.Name = "lbli4"
        Me.lbli4.Size = New System.Drawing.Size(68, 20)
        Me.lbli4.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lbli4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Location = New System.Drawing.Point(560, 440)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.LBLSUBtotal.Location = New System.Drawing.Point(700, 440)
        Me.LBLSUBtotal.Name = "LBLSUBtotal"
        Me.LBLSUBtotal.Size = New System.Drawing.Size(100, 20)
        Me.LBLSUBtotal.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.LBLSUBtotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.Location = New System.Drawing.Point(560, 460)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 20)
        Me.Label8.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblimpuestos.Location = New System.Drawing.Point(700, 460)
        Me.lblimpuestos.Name = "lblimpuestos"
        Me.lblimpuestos.Size = New System.Drawing.Size(100, 20)
        Me.lblimpuestos.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblimpuestos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label18.Location = New System.Drawing.Point(560, 480)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 20)
        Me.Label18.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblivaretbs.Location = New System.Drawing.Point(700, 480)
        Me.lblivaretbs.Name = "lblivaretbs"
        Me.lblivaretbs.Size = New System.Drawing.Size(100, 20)
        Me.lblivaretbs.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblivaretbs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label26.Location = New System.Drawing.Point(560, 500)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(110, 20)
        Me.Label26.Text = "Ret. ISLR"
        Me.Label26.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblislrbs.Location = New System.Drawing.Point(700, 500)
        Me.lblislrbs.Name = "lblislrbs"
        Me.lblislrbs.Size = New System.Drawing.Size(100, 20)
        Me.lblislrbs.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblislrbs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(560, 520)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 20)
        Me.Label5.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lbltotalventa.Location = New System.Drawing.Point(700, 520)
        Me.lbltotalventa.Name = "lbltotalventa"
        Me.lbltotalventa.Size = New System.Drawing.Size(100, 20)
        Me.lbltotalventa.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lbltotalventa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbliva.Location = New System.Drawing.Point(650, 460)
        Me.lbliva.Name = "lbliva"
        Me.lbliva.Size = New System.Drawing.Size(50, 20)
        Me.lbliva.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lbliva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblmonelo.Location = New System.Drawing.Point(804, 520)
        Me.lblmonelo.Name = "lblmonelo"
        Me.lblmonelo.Size = New System.Drawing.Size(50, 20)
        Me.lblmonelo.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.pnlcash.Controls.Add(Me.cmbmedio)
        Me.pnlcash.Controls.Add(Me.txtref)
        Me.pnlcash.Controls.Add(Me.txtdetails)
        Me.pnlcredit.Controls.Add(Me.nudays)
        '
        'OrdenC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 545)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtrifprov)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtprov)
        Me.Controls.Add(Me.txtidprov)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.lbldate)
        Me.Controls.Add(Me.txtdir)
        Me.Controls.Add(Me.txtmail)
        Me.Controls.Add(Me.txttelef)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbtipomenda)
        Me.Controls.Add(Me.cmbdefine)
        Me.Controls.Add(Me.pnlcash)
        Me.Controls.Add(Me.pnlcredit)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txtivaret)
        Me.Controls.Add(Me.txtislr)
        Me.Controls.Add(Me.txtobservaciones)
        Me.Controls.Add(Me.Cmbtipoproducto)
        Me.Controls.Add(Me.chkexiste)
        Me.Controls.Add(Me.txtsearch)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.lblsearch)
        Me.Controls.Add(Me.px2)
        Me.Controls.Add(Me.txtconcepto)
        Me.Controls.Add(Me.CmbUni)
        Me.Controls.Add(Me.Cmbempaque)
        Me.Controls.Add(Me.lblqtyempaque)
        Me.Controls.Add(Me.pxiva)
        Me.Controls.Add(Me.txtcosto)
        Me.Controls.Add(Me.txtcant)
        Me.Controls.Add(Me.db1)
        Me.Controls.Add(Me.lbltotalarticulos)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.lblb1)
        Me.Controls.Add(Me.lblb2)
        Me.Controls.Add(Me.lblb3)
        Me.Controls.Add(Me.lblb4)
        Me.Controls.Add(Me.lblb5)
        Me.Controls.Add(Me.lblex)
        Me.Controls.Add(Me.lbli1)
        Me.Controls.Add(Me.lbli2)
        Me.Controls.Add(Me.lbli3)
        Me.Controls.Add(Me.lbli4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LBLSUBtotal)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblimpuestos)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.lblivaretbs)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.lblislrbs)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lbltotalventa)
        Me.Controls.Add(Me.lbliva)
        Me.Controls.Add(Me.lblmonelo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "OrdenC"
        Me.Text = "Orden de Compra"
        CType(Me.db1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents tlnew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblordennro As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tldevol1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlquitartodo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtislr As System.Windows.Forms.TextBox
    Friend WithEvents txtivaret As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbltotalarticulos As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbliva As System.Windows.Forms.Label
    Friend WithEvents LBLSUBtotal As System.Windows.Forms.Label
    Friend WithEvents lblimpuestos As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbltotalventa As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pxiva As System.Windows.Forms.ComboBox
    Friend WithEvents lbldate As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txttelef As System.Windows.Forms.TextBox
    Friend WithEvents txtconcepto As System.Windows.Forms.TextBox
    Friend WithEvents txtdir As System.Windows.Forms.TextBox
    Friend WithEvents txtcant As System.Windows.Forms.TextBox
    Friend WithEvents txtdetails As System.Windows.Forms.TextBox
    Friend WithEvents txtcosto As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbmedio As System.Windows.Forms.ComboBox
    Friend WithEvents txtref As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtprov As System.Windows.Forms.TextBox
    Friend WithEvents txtmail As System.Windows.Forms.TextBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents txtrifprov As System.Windows.Forms.TextBox
    Friend WithEvents txtidprov As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents db1 As System.Windows.Forms.DataGridView
End Class
