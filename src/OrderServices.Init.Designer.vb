' InitializeComponent of the service orders screen: the controls its code uses, laid out plainly.
Partial Class OrderServices
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tlnew = New System.Windows.Forms.ToolStripButton()
        Me.tledit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsave = New System.Windows.Forms.ToolStripButton()
        Me.tlcancel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tldevol1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.t1 = New System.Windows.Forms.ToolStripButton()
        Me.t2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.Txtordensita = New System.Windows.Forms.ToolStripTextBox()
        Me.t3 = New System.Windows.Forms.ToolStripButton()
        Me.t4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ExportarAExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarAPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarComoPaginaWebToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblordennro = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbldate = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbsujeto = New System.Windows.Forms.ComboBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtrifprov = New System.Windows.Forms.TextBox()
        Me.txtidprov = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtprov = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtdir = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txttelef = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtmail = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtpersoncont = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtreferencia1 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbtipoorden = New System.Windows.Forms.ComboBox()
        Me.btnlocal = New System.Windows.Forms.Button()
        Me.lblidproduct = New System.Windows.Forms.Label()
        Me.lble1 = New System.Windows.Forms.Label()
        Me.txte1 = New System.Windows.Forms.TextBox()
        Me.lble2 = New System.Windows.Forms.Label()
        Me.txte2 = New System.Windows.Forms.TextBox()
        Me.lble3 = New System.Windows.Forms.Label()
        Me.txte3 = New System.Windows.Forms.TextBox()
        Me.lble4 = New System.Windows.Forms.Label()
        Me.txte4 = New System.Windows.Forms.TextBox()
        Me.lble5 = New System.Windows.Forms.Label()
        Me.txte5 = New System.Windows.Forms.TextBox()
        Me.lble6 = New System.Windows.Forms.Label()
        Me.txte6 = New System.Windows.Forms.TextBox()
        Me.lble7 = New System.Windows.Forms.Label()
        Me.txte7 = New System.Windows.Forms.TextBox()
        Me.lble8 = New System.Windows.Forms.Label()
        Me.txte8 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtconcepto = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtcosto = New System.Windows.Forms.TextBox()
        Me.cmbtipomenda = New System.Windows.Forms.ComboBox()
        Me.btnadd = New System.Windows.Forms.Button()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblfulltotal = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tlnewpr = New System.Windows.Forms.ToolStripButton()
        Me.tleditpr = New System.Windows.Forms.ToolStripButton()
        Me.tlkillpr = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsavepr = New System.Windows.Forms.ToolStripButton()
        Me.tlcancelpr = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tlcmbbox = New System.Windows.Forms.ToolStripComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtrp1 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtrp2 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtrp3 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtrp4 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtrp5 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtrp6 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtrp7 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtrp8 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.dbplant = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlnew, Me.tledit, Me.ToolStripSeparator4, Me.tlsave, Me.tlcancel, Me.ToolStripSeparator7, Me.tldevol1, Me.ToolStripSeparator1, Me.ToolStripButton6, Me.ToolStripButton5, Me.ToolStripButton4, Me.ToolStripSeparator6, Me.t1, Me.t2, Me.ToolStripLabel3, Me.Txtordensita, Me.t3, Me.t4, Me.ToolStripButton8})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.TabIndex = 1
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.TabIndex = 2
        '
        'tlnew
        '
        Me.tlnew.Name = "tlnew"
        Me.tlnew.Text = "Nueva"
        '
        'tledit
        '
        Me.tledit.Name = "tledit"
        Me.tledit.Text = "Modificar"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'tlsave
        '
        Me.tlsave.Enabled = False
        Me.tlsave.Name = "tlsave"
        Me.tlsave.Text = "Guardar"
        '
        'tlcancel
        '
        Me.tlcancel.Enabled = False
        Me.tlcancel.Name = "tlcancel"
        Me.tlcancel.Text = "Cancelar"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'tldevol1
        '
        Me.tldevol1.Enabled = False
        Me.tldevol1.Name = "tldevol1"
        Me.tldevol1.Text = "Quitar línea"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Text = "Imprimir"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarAExcelToolStripMenuItem, Me.ExportarAPDFToolStripMenuItem, Me.ExportarComoPaginaWebToolStripMenuItem})
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Text = "Exportar"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "Enviar por correo"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        't1
        '
        Me.t1.Name = "t1"
        Me.t1.Text = "|<"
        '
        't2
        '
        Me.t2.Name = "t2"
        Me.t2.Text = "<"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Text = "Orden #"
        '
        'Txtordensita
        '
        Me.Txtordensita.AutoSize = False
        Me.Txtordensita.Size = New System.Drawing.Size(60, 25)
        Me.Txtordensita.Name = "Txtordensita"
        '
        't3
        '
        Me.t3.Name = "t3"
        Me.t3.Text = ">"
        '
        't4
        '
        Me.t4.Name = "t4"
        Me.t4.Text = ">|"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Text = "Salir"
        '
        'ExportarAExcelToolStripMenuItem
        '
        Me.ExportarAExcelToolStripMenuItem.Name = "ExportarAExcelToolStripMenuItem"
        Me.ExportarAExcelToolStripMenuItem.Text = "Exportar a Excel"
        '
        'ExportarAPDFToolStripMenuItem
        '
        Me.ExportarAPDFToolStripMenuItem.Name = "ExportarAPDFToolStripMenuItem"
        Me.ExportarAPDFToolStripMenuItem.Text = "Exportar a PDF"
        '
        'ExportarComoPaginaWebToolStripMenuItem
        '
        Me.ExportarComoPaginaWebToolStripMenuItem.Name = "ExportarComoPaginaWebToolStripMenuItem"
        Me.ExportarComoPaginaWebToolStripMenuItem.Text = "Exportar como página web"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.lblordennro)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.lbldate)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.cmbsujeto)
        Me.TabPage1.Controls.Add(Me.Button10)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.txtrifprov)
        Me.TabPage1.Controls.Add(Me.txtidprov)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtprov)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtdir)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txttelef)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtmail)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtpersoncont)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.txtreferencia1)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.cmbtipoorden)
        Me.TabPage1.Controls.Add(Me.btnlocal)
        Me.TabPage1.Controls.Add(Me.lblidproduct)
        Me.TabPage1.Controls.Add(Me.lble1)
        Me.TabPage1.Controls.Add(Me.txte1)
        Me.TabPage1.Controls.Add(Me.lble2)
        Me.TabPage1.Controls.Add(Me.txte2)
        Me.TabPage1.Controls.Add(Me.lble3)
        Me.TabPage1.Controls.Add(Me.txte3)
        Me.TabPage1.Controls.Add(Me.lble4)
        Me.TabPage1.Controls.Add(Me.txte4)
        Me.TabPage1.Controls.Add(Me.lble5)
        Me.TabPage1.Controls.Add(Me.txte5)
        Me.TabPage1.Controls.Add(Me.lble6)
        Me.TabPage1.Controls.Add(Me.txte6)
        Me.TabPage1.Controls.Add(Me.lble7)
        Me.TabPage1.Controls.Add(Me.txte7)
        Me.TabPage1.Controls.Add(Me.lble8)
        Me.TabPage1.Controls.Add(Me.txte8)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.txtconcepto)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.txtcosto)
        Me.TabPage1.Controls.Add(Me.cmbtipomenda)
        Me.TabPage1.Controls.Add(Me.btnadd)
        Me.TabPage1.Controls.Add(Me.db1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.lblfulltotal)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(952, 560)
        Me.TabPage1.Text = "Orden de Servicio"
        Me.TabPage1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Orden #"
        Me.Label1.TabIndex = 0
        '
        'lblordennro
        '
        Me.lblordennro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblordennro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblordennro.Location = New System.Drawing.Point(90, 8)
        Me.lblordennro.Name = "lblordennro"
        Me.lblordennro.Size = New System.Drawing.Size(80, 20)
        Me.lblordennro.Text = "0"
        Me.lblordennro.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(190, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Fecha"
        Me.Label3.TabIndex = 2
        '
        'lbldate
        '
        Me.lbldate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbldate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbldate.Location = New System.Drawing.Point(240, 8)
        Me.lbldate.Name = "lbldate"
        Me.lbldate.Size = New System.Drawing.Size(100, 20)
        Me.lbldate.Text = ""
        Me.lbldate.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Solicitante"
        Me.Label4.TabIndex = 4
        '
        'cmbsujeto
        '
        Me.cmbsujeto.Enabled = False
        Me.cmbsujeto.Location = New System.Drawing.Point(90, 38)
        Me.cmbsujeto.Name = "cmbsujeto"
        Me.cmbsujeto.Size = New System.Drawing.Size(120, 21)
        Me.cmbsujeto.TabIndex = 5
        '
        'Button10
        '
        Me.Button10.Enabled = False
        Me.Button10.Location = New System.Drawing.Point(215, 37)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(30, 23)
        Me.Button10.Text = "..."
        Me.Button10.TabIndex = 6
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(10, 68)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(75, 15)
        Me.Label19.Text = ""
        Me.Label19.TabIndex = 7
        '
        'txtrifprov
        '
        Me.txtrifprov.ReadOnly = True
        Me.txtrifprov.Location = New System.Drawing.Point(90, 65)
        Me.txtrifprov.Name = "txtrifprov"
        Me.txtrifprov.Size = New System.Drawing.Size(150, 20)
        Me.txtrifprov.TabIndex = 8
        '
        'txtidprov
        '
        Me.txtidprov.ReadOnly = True
        Me.txtidprov.Location = New System.Drawing.Point(245, 65)
        Me.txtidprov.Name = "txtidprov"
        Me.txtidprov.Size = New System.Drawing.Size(50, 20)
        Me.txtidprov.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Nombre"
        Me.Label6.TabIndex = 10
        '
        'txtprov
        '
        Me.txtprov.ReadOnly = True
        Me.txtprov.Location = New System.Drawing.Point(90, 92)
        Me.txtprov.Name = "txtprov"
        Me.txtprov.Size = New System.Drawing.Size(330, 20)
        Me.txtprov.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 122)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Dirección"
        Me.Label7.TabIndex = 12
        '
        'txtdir
        '
        Me.txtdir.ReadOnly = True
        Me.txtdir.Location = New System.Drawing.Point(90, 119)
        Me.txtdir.Name = "txtdir"
        Me.txtdir.Size = New System.Drawing.Size(330, 20)
        Me.txtdir.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 149)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Teléfono"
        Me.Label8.TabIndex = 14
        '
        'txttelef
        '
        Me.txttelef.ReadOnly = True
        Me.txttelef.Location = New System.Drawing.Point(90, 146)
        Me.txttelef.Name = "txttelef"
        Me.txttelef.Size = New System.Drawing.Size(200, 20)
        Me.txttelef.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 176)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Correo"
        Me.Label9.TabIndex = 16
        '
        'txtmail
        '
        Me.txtmail.ReadOnly = True
        Me.txtmail.Location = New System.Drawing.Point(90, 173)
        Me.txtmail.Name = "txtmail"
        Me.txtmail.Size = New System.Drawing.Size(250, 20)
        Me.txtmail.TabIndex = 17
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 203)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Contacto"
        Me.Label10.TabIndex = 18
        '
        'txtpersoncont
        '
        Me.txtpersoncont.ReadOnly = True
        Me.txtpersoncont.Location = New System.Drawing.Point(90, 200)
        Me.txtpersoncont.Name = "txtpersoncont"
        Me.txtpersoncont.Size = New System.Drawing.Size(250, 20)
        Me.txtpersoncont.TabIndex = 19
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 230)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Referencia"
        Me.Label11.TabIndex = 20
        '
        'txtreferencia1
        '
        Me.txtreferencia1.ReadOnly = True
        Me.txtreferencia1.Location = New System.Drawing.Point(90, 227)
        Me.txtreferencia1.Name = "txtreferencia1"
        Me.txtreferencia1.Size = New System.Drawing.Size(250, 20)
        Me.txtreferencia1.TabIndex = 21
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(440, 41)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Tipo de orden"
        Me.Label13.TabIndex = 22
        '
        'cmbtipoorden
        '
        Me.cmbtipoorden.Enabled = False
        Me.cmbtipoorden.Location = New System.Drawing.Point(540, 38)
        Me.cmbtipoorden.Name = "cmbtipoorden"
        Me.cmbtipoorden.Size = New System.Drawing.Size(220, 21)
        Me.cmbtipoorden.TabIndex = 23
        '
        'btnlocal
        '
        Me.btnlocal.Enabled = False
        Me.btnlocal.Location = New System.Drawing.Point(765, 37)
        Me.btnlocal.Name = "btnlocal"
        Me.btnlocal.Size = New System.Drawing.Size(30, 23)
        Me.btnlocal.Text = "..."
        Me.btnlocal.TabIndex = 24
        '
        'lblidproduct
        '
        Me.lblidproduct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblidproduct.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblidproduct.Location = New System.Drawing.Point(800, 38)
        Me.lblidproduct.Name = "lblidproduct"
        Me.lblidproduct.Size = New System.Drawing.Size(60, 20)
        Me.lblidproduct.Text = "0"
        Me.lblidproduct.TabIndex = 25
        '
        'lble1
        '
        Me.lble1.Location = New System.Drawing.Point(440, 68)
        Me.lble1.Name = "lble1"
        Me.lble1.Size = New System.Drawing.Size(95, 15)
        Me.lble1.Text = ""
        Me.lble1.TabIndex = 26
        '
        'txte1
        '
        Me.txte1.ReadOnly = True
        Me.txte1.Location = New System.Drawing.Point(540, 65)
        Me.txte1.Name = "txte1"
        Me.txte1.Size = New System.Drawing.Size(300, 20)
        Me.txte1.TabIndex = 27
        '
        'lble2
        '
        Me.lble2.Location = New System.Drawing.Point(440, 95)
        Me.lble2.Name = "lble2"
        Me.lble2.Size = New System.Drawing.Size(95, 15)
        Me.lble2.Text = ""
        Me.lble2.TabIndex = 28
        '
        'txte2
        '
        Me.txte2.ReadOnly = True
        Me.txte2.Location = New System.Drawing.Point(540, 92)
        Me.txte2.Name = "txte2"
        Me.txte2.Size = New System.Drawing.Size(300, 20)
        Me.txte2.TabIndex = 29
        '
        'lble3
        '
        Me.lble3.Location = New System.Drawing.Point(440, 122)
        Me.lble3.Name = "lble3"
        Me.lble3.Size = New System.Drawing.Size(95, 15)
        Me.lble3.Text = ""
        Me.lble3.TabIndex = 30
        '
        'txte3
        '
        Me.txte3.ReadOnly = True
        Me.txte3.Location = New System.Drawing.Point(540, 119)
        Me.txte3.Name = "txte3"
        Me.txte3.Size = New System.Drawing.Size(300, 20)
        Me.txte3.TabIndex = 31
        '
        'lble4
        '
        Me.lble4.Location = New System.Drawing.Point(440, 149)
        Me.lble4.Name = "lble4"
        Me.lble4.Size = New System.Drawing.Size(95, 15)
        Me.lble4.Text = ""
        Me.lble4.TabIndex = 32
        '
        'txte4
        '
        Me.txte4.ReadOnly = True
        Me.txte4.Location = New System.Drawing.Point(540, 146)
        Me.txte4.Name = "txte4"
        Me.txte4.Size = New System.Drawing.Size(300, 20)
        Me.txte4.TabIndex = 33
        '
        'lble5
        '
        Me.lble5.Location = New System.Drawing.Point(440, 176)
        Me.lble5.Name = "lble5"
        Me.lble5.Size = New System.Drawing.Size(95, 15)
        Me.lble5.Text = ""
        Me.lble5.TabIndex = 34
        '
        'txte5
        '
        Me.txte5.ReadOnly = True
        Me.txte5.Location = New System.Drawing.Point(540, 173)
        Me.txte5.Name = "txte5"
        Me.txte5.Size = New System.Drawing.Size(300, 20)
        Me.txte5.TabIndex = 35
        '
        'lble6
        '
        Me.lble6.Location = New System.Drawing.Point(440, 203)
        Me.lble6.Name = "lble6"
        Me.lble6.Size = New System.Drawing.Size(95, 15)
        Me.lble6.Text = ""
        Me.lble6.TabIndex = 36
        '
        'txte6
        '
        Me.txte6.ReadOnly = True
        Me.txte6.Location = New System.Drawing.Point(540, 200)
        Me.txte6.Name = "txte6"
        Me.txte6.Size = New System.Drawing.Size(300, 20)
        Me.txte6.TabIndex = 37
        '
        'lble7
        '
        Me.lble7.Location = New System.Drawing.Point(440, 230)
        Me.lble7.Name = "lble7"
        Me.lble7.Size = New System.Drawing.Size(95, 15)
        Me.lble7.Text = ""
        Me.lble7.TabIndex = 38
        '
        'txte7
        '
        Me.txte7.ReadOnly = True
        Me.txte7.Location = New System.Drawing.Point(540, 227)
        Me.txte7.Name = "txte7"
        Me.txte7.Size = New System.Drawing.Size(300, 20)
        Me.txte7.TabIndex = 39
        '
        'lble8
        '
        Me.lble8.Location = New System.Drawing.Point(440, 257)
        Me.lble8.Name = "lble8"
        Me.lble8.Size = New System.Drawing.Size(95, 15)
        Me.lble8.Text = ""
        Me.lble8.TabIndex = 40
        '
        'txte8
        '
        Me.txte8.ReadOnly = True
        Me.txte8.Location = New System.Drawing.Point(540, 254)
        Me.txte8.Name = "txte8"
        Me.txte8.Size = New System.Drawing.Size(300, 20)
        Me.txte8.TabIndex = 41
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 290)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Concepto"
        Me.Label14.TabIndex = 42
        '
        'txtconcepto
        '
        Me.txtconcepto.ReadOnly = True
        Me.txtconcepto.Location = New System.Drawing.Point(90, 287)
        Me.txtconcepto.Name = "txtconcepto"
        Me.txtconcepto.Size = New System.Drawing.Size(400, 20)
        Me.txtconcepto.TabIndex = 43
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(500, 290)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Costo"
        Me.Label15.TabIndex = 44
        '
        'txtcosto
        '
        Me.txtcosto.ReadOnly = True
        Me.txtcosto.Location = New System.Drawing.Point(545, 287)
        Me.txtcosto.Name = "txtcosto"
        Me.txtcosto.Size = New System.Drawing.Size(100, 20)
        Me.txtcosto.TabIndex = 45
        '
        'cmbtipomenda
        '
        Me.cmbtipomenda.Enabled = False
        Me.cmbtipomenda.Location = New System.Drawing.Point(650, 287)
        Me.cmbtipomenda.Name = "cmbtipomenda"
        Me.cmbtipomenda.Size = New System.Drawing.Size(80, 21)
        Me.cmbtipomenda.TabIndex = 46
        '
        'btnadd
        '
        Me.btnadd.Enabled = False
        Me.btnadd.Location = New System.Drawing.Point(735, 286)
        Me.btnadd.Name = "btnadd"
        Me.btnadd.Size = New System.Drawing.Size(80, 23)
        Me.btnadd.Text = "Agregar"
        Me.btnadd.TabIndex = 47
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
        Me.db1.Location = New System.Drawing.Point(10, 315)
        Me.db1.Name = "db1"
        Me.db1.Size = New System.Drawing.Size(930, 205)
        Me.db1.TabIndex = 48
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(640, 528)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 20)
        Me.Label5.Text = "Total"
        Me.Label5.TabIndex = 49
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(725, 528)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 20)
        Me.Label2.Text = ""
        Me.Label2.TabIndex = 50
        '
        'lblfulltotal
        '
        Me.lblfulltotal.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.lblfulltotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblfulltotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblfulltotal.Location = New System.Drawing.Point(790, 528)
        Me.lblfulltotal.Name = "lblfulltotal"
        Me.lblfulltotal.Size = New System.Drawing.Size(150, 20)
        Me.lblfulltotal.Text = "0"
        Me.lblfulltotal.TabIndex = 51
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ToolStrip2)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.txtrp1)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtrp2)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.txtrp3)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.txtrp4)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.txtrp5)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.txtrp6)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.txtrp7)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.txtrp8)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(952, 560)
        Me.TabPage2.Text = "Plantillas"
        Me.TabPage2.TabIndex = 1
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlnewpr, Me.tleditpr, Me.tlkillpr, Me.ToolStripSeparator2, Me.tlsavepr, Me.tlcancelpr, Me.ToolStripSeparator5, Me.ToolStripLabel1, Me.tlcmbbox})
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.TabIndex = 0
        '
        'tlnewpr
        '
        Me.tlnewpr.Name = "tlnewpr"
        Me.tlnewpr.Text = "Nueva"
        '
        'tleditpr
        '
        Me.tleditpr.Name = "tleditpr"
        Me.tleditpr.Text = "Modificar"
        '
        'tlkillpr
        '
        Me.tlkillpr.Name = "tlkillpr"
        Me.tlkillpr.Text = "Eliminar"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'tlsavepr
        '
        Me.tlsavepr.Enabled = False
        Me.tlsavepr.Name = "tlsavepr"
        Me.tlsavepr.Text = "Guardar"
        '
        'tlcancelpr
        '
        Me.tlcancelpr.Enabled = False
        Me.tlcancelpr.Name = "tlcancelpr"
        Me.tlcancelpr.Text = "Cancelar"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Text = "Plantilla:"
        '
        'tlcmbbox
        '
        Me.tlcmbbox.AutoSize = False
        Me.tlcmbbox.Size = New System.Drawing.Size(200, 25)
        Me.tlcmbbox.Name = "tlcmbbox"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 37)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Campo 1"
        Me.Label16.TabIndex = 1
        '
        'txtrp1
        '
        Me.txtrp1.ReadOnly = True
        Me.txtrp1.Location = New System.Drawing.Point(90, 34)
        Me.txtrp1.Name = "txtrp1"
        Me.txtrp1.Size = New System.Drawing.Size(250, 20)
        Me.txtrp1.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 64)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Campo 2"
        Me.Label17.TabIndex = 3
        '
        'txtrp2
        '
        Me.txtrp2.ReadOnly = True
        Me.txtrp2.Location = New System.Drawing.Point(90, 61)
        Me.txtrp2.Name = "txtrp2"
        Me.txtrp2.Size = New System.Drawing.Size(250, 20)
        Me.txtrp2.TabIndex = 4
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 91)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Campo 3"
        Me.Label18.TabIndex = 5
        '
        'txtrp3
        '
        Me.txtrp3.ReadOnly = True
        Me.txtrp3.Location = New System.Drawing.Point(90, 88)
        Me.txtrp3.Name = "txtrp3"
        Me.txtrp3.Size = New System.Drawing.Size(250, 20)
        Me.txtrp3.TabIndex = 6
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 118)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Campo 4"
        Me.Label20.TabIndex = 7
        '
        'txtrp4
        '
        Me.txtrp4.ReadOnly = True
        Me.txtrp4.Location = New System.Drawing.Point(90, 115)
        Me.txtrp4.Name = "txtrp4"
        Me.txtrp4.Size = New System.Drawing.Size(250, 20)
        Me.txtrp4.TabIndex = 8
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 145)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Campo 5"
        Me.Label22.TabIndex = 9
        '
        'txtrp5
        '
        Me.txtrp5.ReadOnly = True
        Me.txtrp5.Location = New System.Drawing.Point(90, 142)
        Me.txtrp5.Name = "txtrp5"
        Me.txtrp5.Size = New System.Drawing.Size(250, 20)
        Me.txtrp5.TabIndex = 10
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 172)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Campo 6"
        Me.Label23.TabIndex = 11
        '
        'txtrp6
        '
        Me.txtrp6.ReadOnly = True
        Me.txtrp6.Location = New System.Drawing.Point(90, 169)
        Me.txtrp6.Name = "txtrp6"
        Me.txtrp6.Size = New System.Drawing.Size(250, 20)
        Me.txtrp6.TabIndex = 12
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 199)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Campo 7"
        Me.Label24.TabIndex = 13
        '
        'txtrp7
        '
        Me.txtrp7.ReadOnly = True
        Me.txtrp7.Location = New System.Drawing.Point(90, 196)
        Me.txtrp7.Name = "txtrp7"
        Me.txtrp7.Size = New System.Drawing.Size(250, 20)
        Me.txtrp7.TabIndex = 14
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 226)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Campo 8"
        Me.Label27.TabIndex = 15
        '
        'txtrp8
        '
        Me.txtrp8.ReadOnly = True
        Me.txtrp8.Location = New System.Drawing.Point(90, 223)
        Me.txtrp8.Name = "txtrp8"
        Me.txtrp8.Size = New System.Drawing.Size(250, 20)
        Me.txtrp8.TabIndex = 16
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Controls.Add(Me.dbplant)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(360, 34)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(580, 500)
        Me.TableLayoutPanel2.TabIndex = 17
        '
        'dbplant
        '
        Me.dbplant.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dbplant.AllowUserToAddRows = False
        Me.dbplant.AllowUserToDeleteRows = False
        Me.dbplant.ReadOnly = True
        Me.dbplant.MultiSelect = False
        Me.dbplant.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dbplant.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dbplant.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dbplant.Name = "dbplant"
        Me.dbplant.TabIndex = 0
        '
        'OrderServices
        '
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 640)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "OrderServices"
        Me.Text = "Ordenes y Solicitudes de Servicio"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
