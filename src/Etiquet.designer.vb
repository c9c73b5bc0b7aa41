Partial Class Etiquet
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Etiquet))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgregarClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbrirPedidoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuardarPedidoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VistaPreviaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprimirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlantillasPredefinidasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.EliminarHistorialDeEtiquetasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblreserva = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tlfix = New System.Windows.Forms.TableLayoutPanel()
        Me.Db1 = New System.Windows.Forms.DataGridView()
        Me.list1 = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblpersonlize = New System.Windows.Forms.Label()
        Me.LblPrecio5 = New System.Windows.Forms.Label()
        Me.LblPrecio4 = New System.Windows.Forms.Label()
        Me.LblPrecio3 = New System.Windows.Forms.Label()
        Me.LblPrecio2 = New System.Windows.Forms.Label()
        Me.lblhidemoneda = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.date1 = New System.Windows.Forms.DateTimePicker()
        Me.cmbiva = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblplantilla = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbltotalA = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbldress = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtref = New System.Windows.Forms.TextBox()
        Me.txtcode = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtdescribe = New System.Windows.Forms.TextBox()
        Me.txtcant = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtprecio = New System.Windows.Forms.TextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ListadoEnBlancoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListadoDeTodosLosProductosConExistenciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tleditone = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlmonsel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tlmonea = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlmoneb = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlmonec = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblmoneda = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblquees = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblh = New System.Windows.Forms.Label()
        Me.lblw = New System.Windows.Forms.Label()
        Me.txth = New System.Windows.Forms.TextBox()
        Me.txtw = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmbpre = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.cmbcombo = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GpPersonal = New System.Windows.Forms.Panel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lblimagenruta = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TxtEmpresaActual = New System.Windows.Forms.TextBox()
        Me.cmbImagenfondo = New System.Windows.Forms.ComboBox()
        Me.NuFecha = New System.Windows.Forms.NumericUpDown()
        Me.txtmensoferta = New System.Windows.Forms.TextBox()
        Me.NuDatosEmpresa = New System.Windows.Forms.NumericUpDown()
        Me.chktitulo = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.nuoferta = New System.Windows.Forms.NumericUpDown()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.chkdatos = New System.Windows.Forms.CheckBox()
        Me.chkbarra = New System.Windows.Forms.CheckBox()
        Me.txtnameotrmone = New System.Windows.Forms.TextBox()
        Me.chkl1 = New System.Windows.Forms.CheckBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.chkfecha = New System.Windows.Forms.CheckBox()
        Me.chkotrasmonedas = New System.Windows.Forms.CheckBox()
        Me.txtli1 = New System.Windows.Forms.ComboBox()
        Me.chkl2 = New System.Windows.Forms.CheckBox()
        Me.chkiva = New System.Windows.Forms.CheckBox()
        Me.txtli2 = New System.Windows.Forms.ComboBox()
        Me.cmbdateformar = New System.Windows.Forms.ComboBox()
        Me.chkl3 = New System.Windows.Forms.CheckBox()
        Me.txtprex = New System.Windows.Forms.TextBox()
        Me.txtli3 = New System.Windows.Forms.ComboBox()
        Me.chkcut = New System.Windows.Forms.CheckBox()
        Me.NuLinea1 = New System.Windows.Forms.NumericUpDown()
        Me.nu3 = New System.Windows.Forms.NumericUpDown()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.nu2 = New System.Windows.Forms.NumericUpDown()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.cmdsalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tlfix.SuspendLayout()
        CType(Me.Db1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GpPersonal.SuspendLayout()
        CType(Me.NuFecha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NuDatosEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuoferta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NuLinea1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nu3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nu2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 9
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AgregarClienteToolStripMenuItem, Me.AbrirPedidoToolStripMenuItem, Me.GuardarPedidoToolStripMenuItem, Me.VistaPreviaToolStripMenuItem, Me.ImprimirToolStripMenuItem, Me.PlantillasPredefinidasToolStripMenuItem, Me.ToolStripSeparator1, Me.EliminarHistorialDeEtiquetasToolStripMenuItem, Me.ToolStripSeparator2, Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        '
        'AgregarClienteToolStripMenuItem
        '
        Me.AgregarClienteToolStripMenuItem.Name = "AgregarClienteToolStripMenuItem"
        Me.AgregarClienteToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.AgregarClienteToolStripMenuItem.Text = "Nuevo"
        '
        'AbrirPedidoToolStripMenuItem
        '
        Me.AbrirPedidoToolStripMenuItem.Name = "AbrirPedidoToolStripMenuItem"
        Me.AbrirPedidoToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.AbrirPedidoToolStripMenuItem.Text = "Abrir"
        '
        'GuardarPedidoToolStripMenuItem
        '
        Me.GuardarPedidoToolStripMenuItem.Name = "GuardarPedidoToolStripMenuItem"
        Me.GuardarPedidoToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.GuardarPedidoToolStripMenuItem.Text = "Guardar "
        '
        'VistaPreviaToolStripMenuItem
        '
        Me.VistaPreviaToolStripMenuItem.Name = "VistaPreviaToolStripMenuItem"
        Me.VistaPreviaToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.VistaPreviaToolStripMenuItem.Text = "Vista Previa"
        '
        'ImprimirToolStripMenuItem
        '
        Me.ImprimirToolStripMenuItem.Name = "ImprimirToolStripMenuItem"
        Me.ImprimirToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ImprimirToolStripMenuItem.Text = "&Imprimir"
        '
        'PlantillasPredefinidasToolStripMenuItem
        '
        Me.PlantillasPredefinidasToolStripMenuItem.Name = "PlantillasPredefinidasToolStripMenuItem"
        Me.PlantillasPredefinidasToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.PlantillasPredefinidasToolStripMenuItem.Text = "Plantillas predefinidas"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(226, 6)
        '
        'EliminarHistorialDeEtiquetasToolStripMenuItem
        '
        Me.EliminarHistorialDeEtiquetasToolStripMenuItem.Name = "EliminarHistorialDeEtiquetasToolStripMenuItem"
        Me.EliminarHistorialDeEtiquetasToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.EliminarHistorialDeEtiquetasToolStripMenuItem.Text = "Eliminar historial de Etiquetas"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(226, 6)
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.SalirToolStripMenuItem.Text = "&Salir"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 487)
        Me.TabControl1.TabIndex = 10
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage1.Controls.Add(Me.ToolStrip1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(776, 457)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Creación de Etiquetas"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.tlfix, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 42)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(770, 412)
        Me.TableLayoutPanel3.TabIndex = 213
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblreserva)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 395)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(764, 14)
        Me.Panel2.TabIndex = 2
        '
        'lblreserva
        '
        Me.lblreserva.AutoSize = True
        Me.lblreserva.ForeColor = System.Drawing.Color.Blue
        Me.lblreserva.Location = New System.Drawing.Point(176, -3)
        Me.lblreserva.Name = "lblreserva"
        Me.lblreserva.Size = New System.Drawing.Size(76, 17)
        Me.lblreserva.TabIndex = 50
        Me.lblreserva.Text = "Reserva.prc"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, -3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(167, 17)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "Listado de etiquetas actual."
        '
        'tlfix
        '
        Me.tlfix.ColumnCount = 2
        Me.tlfix.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.tlfix.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlfix.Controls.Add(Me.Db1, 0, 0)
        Me.tlfix.Controls.Add(Me.list1, 0, 0)
        Me.tlfix.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlfix.Location = New System.Drawing.Point(3, 133)
        Me.tlfix.Name = "tlfix"
        Me.tlfix.RowCount = 1
        Me.tlfix.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlfix.Size = New System.Drawing.Size(764, 256)
        Me.tlfix.TabIndex = 1
        '
        'Db1
        '
        Me.Db1.AllowUserToAddRows = False
        Me.Db1.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.Db1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Db1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Db1.Location = New System.Drawing.Point(178, 3)
        Me.Db1.MultiSelect = False
        Me.Db1.Name = "Db1"
        Me.Db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Db1.Size = New System.Drawing.Size(583, 250)
        Me.Db1.TabIndex = 8
        '
        'list1
        '
        Me.list1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.list1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.list1.FormattingEnabled = True
        Me.list1.Location = New System.Drawing.Point(3, 3)
        Me.list1.Name = "list1"
        Me.list1.Size = New System.Drawing.Size(169, 250)
        Me.list1.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblpersonlize)
        Me.Panel1.Controls.Add(Me.LblPrecio5)
        Me.Panel1.Controls.Add(Me.LblPrecio4)
        Me.Panel1.Controls.Add(Me.LblPrecio3)
        Me.Panel1.Controls.Add(Me.LblPrecio2)
        Me.Panel1.Controls.Add(Me.lblhidemoneda)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.date1)
        Me.Panel1.Controls.Add(Me.cmbiva)
        Me.Panel1.Controls.Add(Me.Label34)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.lblplantilla)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.lbltotalA)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.lbldress)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.txtref)
        Me.Panel1.Controls.Add(Me.txtcode)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.txtdescribe)
        Me.Panel1.Controls.Add(Me.txtcant)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtprecio)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(764, 124)
        Me.Panel1.TabIndex = 0
        '
        'lblpersonlize
        '
        Me.lblpersonlize.AutoSize = True
        Me.lblpersonlize.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpersonlize.ForeColor = System.Drawing.Color.Blue
        Me.lblpersonlize.Location = New System.Drawing.Point(341, 5)
        Me.lblpersonlize.Name = "lblpersonlize"
        Me.lblpersonlize.Size = New System.Drawing.Size(13, 13)
        Me.lblpersonlize.TabIndex = 64
        Me.lblpersonlize.Text = "0"
        Me.lblpersonlize.Visible = False
        '
        'LblPrecio5
        '
        Me.LblPrecio5.AutoSize = True
        Me.LblPrecio5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrecio5.ForeColor = System.Drawing.Color.Blue
        Me.LblPrecio5.Location = New System.Drawing.Point(322, 5)
        Me.LblPrecio5.Name = "LblPrecio5"
        Me.LblPrecio5.Size = New System.Drawing.Size(13, 13)
        Me.LblPrecio5.TabIndex = 63
        Me.LblPrecio5.Text = "0"
        Me.LblPrecio5.Visible = False
        '
        'LblPrecio4
        '
        Me.LblPrecio4.AutoSize = True
        Me.LblPrecio4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrecio4.ForeColor = System.Drawing.Color.Blue
        Me.LblPrecio4.Location = New System.Drawing.Point(303, 5)
        Me.LblPrecio4.Name = "LblPrecio4"
        Me.LblPrecio4.Size = New System.Drawing.Size(13, 13)
        Me.LblPrecio4.TabIndex = 62
        Me.LblPrecio4.Text = "0"
        Me.LblPrecio4.Visible = False
        '
        'LblPrecio3
        '
        Me.LblPrecio3.AutoSize = True
        Me.LblPrecio3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrecio3.ForeColor = System.Drawing.Color.Blue
        Me.LblPrecio3.Location = New System.Drawing.Point(284, 5)
        Me.LblPrecio3.Name = "LblPrecio3"
        Me.LblPrecio3.Size = New System.Drawing.Size(13, 13)
        Me.LblPrecio3.TabIndex = 61
        Me.LblPrecio3.Text = "0"
        Me.LblPrecio3.Visible = False
        '
        'LblPrecio2
        '
        Me.LblPrecio2.AutoSize = True
        Me.LblPrecio2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrecio2.ForeColor = System.Drawing.Color.Blue
        Me.LblPrecio2.Location = New System.Drawing.Point(265, 5)
        Me.LblPrecio2.Name = "LblPrecio2"
        Me.LblPrecio2.Size = New System.Drawing.Size(13, 13)
        Me.LblPrecio2.TabIndex = 60
        Me.LblPrecio2.Text = "0"
        Me.LblPrecio2.Visible = False
        '
        'lblhidemoneda
        '
        Me.lblhidemoneda.AutoSize = True
        Me.lblhidemoneda.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhidemoneda.ForeColor = System.Drawing.Color.Blue
        Me.lblhidemoneda.Location = New System.Drawing.Point(721, 52)
        Me.lblhidemoneda.Name = "lblhidemoneda"
        Me.lblhidemoneda.Size = New System.Drawing.Size(18, 13)
        Me.lblhidemoneda.TabIndex = 59
        Me.lblhidemoneda.Text = "Bs"
        Me.lblhidemoneda.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(211, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(134, 17)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Ruta Almacenamiento"
        '
        'date1
        '
        Me.date1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.date1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.date1.Location = New System.Drawing.Point(113, 63)
        Me.date1.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.date1.Name = "date1"
        Me.date1.Size = New System.Drawing.Size(95, 25)
        Me.date1.TabIndex = 43
        '
        'cmbiva
        '
        Me.cmbiva.FormattingEnabled = True
        Me.cmbiva.Location = New System.Drawing.Point(581, 19)
        Me.cmbiva.MaxLength = 5
        Me.cmbiva.Name = "cmbiva"
        Me.cmbiva.Size = New System.Drawing.Size(96, 25)
        Me.cmbiva.TabIndex = 57
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label34.Location = New System.Drawing.Point(581, 3)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(22, 15)
        Me.Label34.TabIndex = 56
        Me.Label34.Text = "Iva"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Gray
        Me.Label29.Location = New System.Drawing.Point(477, 52)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(187, 12)
        Me.Label29.TabIndex = 55
        Me.Label29.Text = "Para Borrar Filas.  ¡Seleccione y presione SUPR!"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Gray
        Me.Label26.Location = New System.Drawing.Point(477, 76)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(200, 12)
        Me.Label26.TabIndex = 54
        Me.Label26.Text = "Para Editar Fila.  ¡Haga doble click sobre la misma!"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(113, 18)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(38, 26)
        Me.Button2.TabIndex = 53
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblplantilla
        '
        Me.lblplantilla.AutoSize = True
        Me.lblplantilla.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblplantilla.ForeColor = System.Drawing.Color.Blue
        Me.lblplantilla.Location = New System.Drawing.Point(104, 107)
        Me.lblplantilla.Name = "lblplantilla"
        Me.lblplantilla.Size = New System.Drawing.Size(52, 13)
        Me.lblplantilla.TabIndex = 52
        Me.lblplantilla.Text = "Ninguna"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(104, 90)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(90, 17)
        Me.Label27.TabIndex = 51
        Me.Label27.Text = "Plantilla actual"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 17)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Total Etiquetas"
        '
        'lbltotalA
        '
        Me.lbltotalA.AutoSize = True
        Me.lbltotalA.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotalA.ForeColor = System.Drawing.Color.Blue
        Me.lbltotalA.Location = New System.Drawing.Point(3, 107)
        Me.lbltotalA.Name = "lbltotalA"
        Me.lbltotalA.Size = New System.Drawing.Size(70, 13)
        Me.lbltotalA.TabIndex = 46
        Me.lbltotalA.Text = "15 Etiquetas"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(110, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 15)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "Fecha"
        '
        'lbldress
        '
        Me.lbldress.AutoSize = True
        Me.lbldress.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldress.ForeColor = System.Drawing.Color.Blue
        Me.lbldress.Location = New System.Drawing.Point(351, 95)
        Me.lbldress.Name = "lbldress"
        Me.lbldress.Size = New System.Drawing.Size(21, 13)
        Me.lbldress.TabIndex = 42
        Me.lbldress.Text = "dir"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label19.Location = New System.Drawing.Point(3, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 15)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "Código"
        '
        'txtref
        '
        Me.txtref.Location = New System.Drawing.Point(6, 63)
        Me.txtref.MaxLength = 15
        Me.txtref.Name = "txtref"
        Me.txtref.Size = New System.Drawing.Size(105, 25)
        Me.txtref.TabIndex = 40
        '
        'txtcode
        '
        Me.txtcode.Location = New System.Drawing.Point(6, 19)
        Me.txtcode.MaxLength = 15
        Me.txtcode.Name = "txtcode"
        Me.txtcode.Size = New System.Drawing.Size(105, 25)
        Me.txtcode.TabIndex = 29
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label4.Location = New System.Drawing.Point(3, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 15)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "Ref"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(157, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 15)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Descripción"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = My.Resources.Resources.add
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(214, 47)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(256, 42)
        Me.Button1.TabIndex = 39
        Me.Button1.Text = "Añadir Etiqueta a Listado"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtdescribe
        '
        Me.txtdescribe.Location = New System.Drawing.Point(157, 19)
        Me.txtdescribe.MaxLength = 80
        Me.txtdescribe.Name = "txtdescribe"
        Me.txtdescribe.Size = New System.Drawing.Size(313, 25)
        Me.txtdescribe.TabIndex = 31
        '
        'txtcant
        '
        Me.txtcant.Location = New System.Drawing.Point(683, 18)
        Me.txtcant.MaxLength = 5
        Me.txtcant.Name = "txtcant"
        Me.txtcant.Size = New System.Drawing.Size(59, 25)
        Me.txtcant.TabIndex = 35
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(473, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 15)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Precio Unitario"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(680, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 15)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Cantidad"
        '
        'txtprecio
        '
        Me.txtprecio.Location = New System.Drawing.Point(476, 19)
        Me.txtprecio.MaxLength = 15
        Me.txtprecio.Name = "txtprecio"
        Me.txtprecio.Size = New System.Drawing.Size(99, 25)
        Me.txtprecio.TabIndex = 33
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton4, Me.ToolStripDropDownButton2, Me.ToolStripButton2, Me.ToolStripSeparator6, Me.ToolStripButton3, Me.ToolStripSeparator7, Me.tlmonsel, Me.lblmoneda, Me.ToolStripSeparator9, Me.ToolStripDropDownButton1, Me.lblquees, Me.ToolStripButton7, Me.ToolStripSeparator3, Me.ToolStripButton8, Me.ToolStripSeparator5, Me.ToolStripButton14})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(770, 39)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 212
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListadoEnBlancoToolStripMenuItem, Me.ListadoDeTodosLosProductosConExistenciaToolStripMenuItem})
        Me.ToolStripButton1.Image = My.Resources.Resources.page_white
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(85, 36)
        Me.ToolStripButton1.Text = "Nuevo"
        Me.ToolStripButton1.ToolTipText = "Nuevo Grupo de Etiquetas"
        '
        'ListadoEnBlancoToolStripMenuItem
        '
        Me.ListadoEnBlancoToolStripMenuItem.Name = "ListadoEnBlancoToolStripMenuItem"
        Me.ListadoEnBlancoToolStripMenuItem.Size = New System.Drawing.Size(309, 22)
        Me.ListadoEnBlancoToolStripMenuItem.Text = "Listado en Blanco"
        '
        'ListadoDeTodosLosProductosConExistenciaToolStripMenuItem
        '
        Me.ListadoDeTodosLosProductosConExistenciaToolStripMenuItem.Name = "ListadoDeTodosLosProductosConExistenciaToolStripMenuItem"
        Me.ListadoDeTodosLosProductosConExistenciaToolStripMenuItem.Size = New System.Drawing.Size(309, 22)
        Me.ListadoDeTodosLosProductosConExistenciaToolStripMenuItem.Text = "Listado de todos los productos con existencia"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Image = My.Resources.Resources.folder_table
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(68, 36)
        Me.ToolStripButton4.Text = "Abrir"
        Me.ToolStripButton4.ToolTipText = "Abrir Grupo de Etiquetas Existente"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tleditone, Me.ToolStripMenuItem3})
        Me.ToolStripDropDownButton2.Image = My.Resources.Resources.style_edit
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(45, 36)
        Me.ToolStripDropDownButton2.ToolTipText = "Editar Etiquetas"
        '
        'tleditone
        '
        Me.tleditone.Enabled = False
        Me.tleditone.Name = "tleditone"
        Me.tleditone.Size = New System.Drawing.Size(358, 22)
        Me.tleditone.Text = "Editar la Etiqueta seleccionada"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(358, 22)
        Me.ToolStripMenuItem3.Text = "Modificar las cantidades de todas las Etiquetas a solo 1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = My.Resources.Resources.disk
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(85, 36)
        Me.ToolStripButton2.Text = "Guardar"
        Me.ToolStripButton2.ToolTipText = "Guardar Grupo de Etiquetas"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.control_repeat
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton3.ToolTipText = "Actualizar precios del listado"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        '
        'tlmonsel
        '
        Me.tlmonsel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlmonea, Me.tlmoneb, Me.tlmonec})
        Me.tlmonsel.Image = My.Resources.Resources.cash
        Me.tlmonsel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlmonsel.Name = "tlmonsel"
        Me.tlmonsel.Size = New System.Drawing.Size(45, 36)
        Me.tlmonsel.ToolTipText = "Opciones de Busqueda"
        '
        'tlmonea
        '
        Me.tlmonea.Name = "tlmonea"
        Me.tlmonea.Size = New System.Drawing.Size(89, 22)
        Me.tlmonea.Text = "m1"
        '
        'tlmoneb
        '
        Me.tlmoneb.Name = "tlmoneb"
        Me.tlmoneb.Size = New System.Drawing.Size(89, 22)
        Me.tlmoneb.Text = "m2"
        '
        'tlmonec
        '
        Me.tlmonec.Name = "tlmonec"
        Me.tlmonec.Size = New System.Drawing.Size(89, 22)
        Me.tlmonec.Text = "m3"
        '
        'lblmoneda
        '
        Me.lblmoneda.BackColor = System.Drawing.Color.Transparent
        Me.lblmoneda.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblmoneda.ForeColor = System.Drawing.Color.Maroon
        Me.lblmoneda.Name = "lblmoneda"
        Me.lblmoneda.Size = New System.Drawing.Size(28, 36)
        Me.lblmoneda.Text = "Bs."
        Me.lblmoneda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.duplicar1
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(45, 36)
        Me.ToolStripDropDownButton1.ToolTipText = "Alternar productos o servicios"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem1.Text = "Productos"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem2.Text = "Servicios"
        '
        'lblquees
        '
        Me.lblquees.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblquees.ForeColor = System.Drawing.Color.Maroon
        Me.lblquees.Name = "lblquees"
        Me.lblquees.Size = New System.Drawing.Size(50, 36)
        Me.lblquees.Text = "Productos"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Image = My.Resources.Resources.preview
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(101, 36)
        Me.ToolStripButton7.Text = "Vista Previa"
        Me.ToolStripButton7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton7.ToolTipText = "Vista Previa de Impresión"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Image = My.Resources.Resources.printer_empty
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(85, 36)
        Me.ToolStripButton8.Text = "Imprimir"
        Me.ToolStripButton8.ToolTipText = "Imprimir Grupo de Etiquetas"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.Image = My.Resources.Resources.door_out
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(65, 36)
        Me.ToolStripButton14.Text = "Salir"
        Me.ToolStripButton14.ToolTipText = "Cerrar esta Ventana"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage2.Controls.Add(Me.ToolStrip2)
        Me.TabPage2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(776, 457)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Configuración de Etiquetas"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GpPersonal, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 42)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 174.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(770, 412)
        Me.TableLayoutPanel1.TabIndex = 317
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.Label28)
        Me.Panel3.Controls.Add(Me.cmbpre)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.ComboBox1)
        Me.Panel3.Controls.Add(Me.cmbcombo)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(764, 168)
        Me.Panel3.TabIndex = 318
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.lblh)
        Me.GroupBox1.Controls.Add(Me.lblw)
        Me.GroupBox1.Controls.Add(Me.txth)
        Me.GroupBox1.Controls.Add(Me.txtw)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(187, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(211, 113)
        Me.GroupBox1.TabIndex = 305
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tamaño Etiqueta (Pixeles)"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ForeColor = System.Drawing.Color.Gray
        Me.Label33.Location = New System.Drawing.Point(28, 22)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(87, 17)
        Me.Label33.TabIndex = 309
        Me.Label33.Text = "Centimetros "
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ForeColor = System.Drawing.Color.Gray
        Me.Label32.Location = New System.Drawing.Point(119, 22)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(51, 17)
        Me.Label32.TabIndex = 308
        Me.Label32.Text = "Pixeles"
        '
        'lblh
        '
        Me.lblh.AutoSize = True
        Me.lblh.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblh.Location = New System.Drawing.Point(121, 78)
        Me.lblh.Name = "lblh"
        Me.lblh.Size = New System.Drawing.Size(15, 17)
        Me.lblh.TabIndex = 307
        Me.lblh.Text = "0"
        Me.lblh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblw
        '
        Me.lblw.AutoSize = True
        Me.lblw.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblw.Location = New System.Drawing.Point(121, 46)
        Me.lblw.Name = "lblw"
        Me.lblw.Size = New System.Drawing.Size(15, 17)
        Me.lblw.TabIndex = 306
        Me.lblw.Text = "0"
        Me.lblw.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txth
        '
        Me.txth.Enabled = False
        Me.txth.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txth.Location = New System.Drawing.Point(63, 74)
        Me.txth.Name = "txth"
        Me.txth.Size = New System.Drawing.Size(52, 25)
        Me.txth.TabIndex = 305
        '
        'txtw
        '
        Me.txtw.Enabled = False
        Me.txtw.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtw.Location = New System.Drawing.Point(63, 43)
        Me.txtw.Name = "txtw"
        Me.txtw.Size = New System.Drawing.Size(52, 25)
        Me.txtw.TabIndex = 304
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label30.ForeColor = System.Drawing.Color.Gray
        Me.Label30.Location = New System.Drawing.Point(26, 77)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 15)
        Me.Label30.TabIndex = 303
        Me.Label30.Text = "Alto"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label11.ForeColor = System.Drawing.Color.Gray
        Me.Label11.Location = New System.Drawing.Point(13, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(42, 15)
        Me.Label11.TabIndex = 302
        Me.Label11.Text = "Ancho"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(10, 100)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(169, 17)
        Me.Label28.TabIndex = 304
        Me.Label28.Text = "Configuracion de plantilla"
        '
        'cmbpre
        '
        Me.cmbpre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbpre.FormattingEnabled = True
        Me.cmbpre.Location = New System.Drawing.Point(11, 120)
        Me.cmbpre.Name = "cmbpre"
        Me.cmbpre.Size = New System.Drawing.Size(168, 25)
        Me.cmbpre.TabIndex = 303
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Location = New System.Drawing.Point(404, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(351, 162)
        Me.GroupBox2.TabIndex = 302
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Resultado"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Blue
        Me.Label24.Location = New System.Drawing.Point(129, 136)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(49, 17)
        Me.Label24.TabIndex = 315
        Me.Label24.Text = "15 * 25"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(16, 136)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(133, 17)
        Me.Label25.TabIndex = 314
        Me.Label25.Text = "Datos de la empresa:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(63, 114)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(49, 17)
        Me.Label22.TabIndex = 313
        Me.Label22.Text = "15 * 25"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(16, 114)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(44, 17)
        Me.Label23.TabIndex = 312
        Me.Label23.Text = "Fecha:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Location = New System.Drawing.Point(63, 91)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(49, 17)
        Me.Label20.TabIndex = 311
        Me.Label20.Text = "15 * 25"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(16, 91)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(49, 17)
        Me.Label21.TabIndex = 310
        Me.Label21.Text = "linea 3:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.Location = New System.Drawing.Point(63, 69)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 17)
        Me.Label17.TabIndex = 309
        Me.Label17.Text = "15 * 25"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 69)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(49, 17)
        Me.Label18.TabIndex = 308
        Me.Label18.Text = "linea 2:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.Location = New System.Drawing.Point(63, 47)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(49, 17)
        Me.Label15.TabIndex = 307
        Me.Label15.Text = "15 * 25"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 47)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(49, 17)
        Me.Label16.TabIndex = 306
        Me.Label16.Text = "linea 1:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Location = New System.Drawing.Point(129, 21)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 17)
        Me.Label13.TabIndex = 305
        Me.Label13.Text = "15 * 25"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(118, 17)
        Me.Label14.TabIndex = 304
        Me.Label14.Text = "Codigos de Barra: "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(10, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(164, 17)
        Me.Label8.TabIndex = 298
        Me.Label8.Text = "Tipo de Codigos de Barra"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(13, 69)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(168, 25)
        Me.ComboBox1.TabIndex = 297
        '
        'cmbcombo
        '
        Me.cmbcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbcombo.FormattingEnabled = True
        Me.cmbcombo.Location = New System.Drawing.Point(11, 18)
        Me.cmbcombo.Name = "cmbcombo"
        Me.cmbcombo.Size = New System.Drawing.Size(387, 25)
        Me.cmbcombo.TabIndex = 295
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(131, 17)
        Me.Label9.TabIndex = 293
        Me.Label9.Text = "Tamaño de Etiqueta"
        '
        'GpPersonal
        '
        Me.GpPersonal.AutoScroll = True
        Me.GpPersonal.Controls.Add(Me.Label41)
        Me.GpPersonal.Controls.Add(Me.Label36)
        Me.GpPersonal.Controls.Add(Me.lblimagenruta)
        Me.GpPersonal.Controls.Add(Me.Label35)
        Me.GpPersonal.Controls.Add(Me.Label38)
        Me.GpPersonal.Controls.Add(Me.TxtEmpresaActual)
        Me.GpPersonal.Controls.Add(Me.cmbImagenfondo)
        Me.GpPersonal.Controls.Add(Me.NuFecha)
        Me.GpPersonal.Controls.Add(Me.txtmensoferta)
        Me.GpPersonal.Controls.Add(Me.NuDatosEmpresa)
        Me.GpPersonal.Controls.Add(Me.chktitulo)
        Me.GpPersonal.Controls.Add(Me.Label12)
        Me.GpPersonal.Controls.Add(Me.nuoferta)
        Me.GpPersonal.Controls.Add(Me.Label40)
        Me.GpPersonal.Controls.Add(Me.Label39)
        Me.GpPersonal.Controls.Add(Me.chkdatos)
        Me.GpPersonal.Controls.Add(Me.chkbarra)
        Me.GpPersonal.Controls.Add(Me.txtnameotrmone)
        Me.GpPersonal.Controls.Add(Me.chkl1)
        Me.GpPersonal.Controls.Add(Me.Label37)
        Me.GpPersonal.Controls.Add(Me.chkfecha)
        Me.GpPersonal.Controls.Add(Me.chkotrasmonedas)
        Me.GpPersonal.Controls.Add(Me.txtli1)
        Me.GpPersonal.Controls.Add(Me.chkl2)
        Me.GpPersonal.Controls.Add(Me.chkiva)
        Me.GpPersonal.Controls.Add(Me.txtli2)
        Me.GpPersonal.Controls.Add(Me.cmbdateformar)
        Me.GpPersonal.Controls.Add(Me.chkl3)
        Me.GpPersonal.Controls.Add(Me.txtprex)
        Me.GpPersonal.Controls.Add(Me.txtli3)
        Me.GpPersonal.Controls.Add(Me.chkcut)
        Me.GpPersonal.Controls.Add(Me.NuLinea1)
        Me.GpPersonal.Controls.Add(Me.nu3)
        Me.GpPersonal.Controls.Add(Me.Label31)
        Me.GpPersonal.Controls.Add(Me.nu2)
        Me.GpPersonal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GpPersonal.Location = New System.Drawing.Point(3, 177)
        Me.GpPersonal.Name = "GpPersonal"
        Me.GpPersonal.Size = New System.Drawing.Size(764, 232)
        Me.GpPersonal.TabIndex = 315
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.RosyBrown
        Me.Label41.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.RosyBrown
        Me.Label41.Location = New System.Drawing.Point(462, 200)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(5, 56)
        Me.Label41.TabIndex = 327
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.DimGray
        Me.Label36.Location = New System.Drawing.Point(11, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(169, 17)
        Me.Label36.TabIndex = 316
        Me.Label36.Text = "Configuración de Etiqueta"
        '
        'lblimagenruta
        '
        Me.lblimagenruta.Font = New System.Drawing.Font("Segoe UI", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblimagenruta.ForeColor = System.Drawing.Color.Blue
        Me.lblimagenruta.Location = New System.Drawing.Point(30, 255)
        Me.lblimagenruta.Name = "lblimagenruta"
        Me.lblimagenruta.Size = New System.Drawing.Size(426, 12)
        Me.lblimagenruta.TabIndex = 323
        Me.lblimagenruta.Text = "15 * 25"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.RosyBrown
        Me.Label35.Location = New System.Drawing.Point(12, 183)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(278, 17)
        Me.Label35.TabIndex = 326
        Me.Label35.Text = "Configuración Exclusiva para  Extra Carta VI"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label38.Location = New System.Drawing.Point(27, 231)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(116, 17)
        Me.Label38.TabIndex = 322
        Me.Label38.Text = "Imagen de Fondo"
        '
        'TxtEmpresaActual
        '
        Me.TxtEmpresaActual.Enabled = False
        Me.TxtEmpresaActual.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEmpresaActual.Location = New System.Drawing.Point(165, 53)
        Me.TxtEmpresaActual.Name = "TxtEmpresaActual"
        Me.TxtEmpresaActual.ReadOnly = True
        Me.TxtEmpresaActual.Size = New System.Drawing.Size(207, 25)
        Me.TxtEmpresaActual.TabIndex = 325
        Me.TxtEmpresaActual.Text = "Nombre de Empresa Actual"
        '
        'cmbImagenfondo
        '
        Me.cmbImagenfondo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImagenfondo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbImagenfondo.FormattingEnabled = True
        Me.cmbImagenfondo.Location = New System.Drawing.Point(165, 228)
        Me.cmbImagenfondo.Name = "cmbImagenfondo"
        Me.cmbImagenfondo.Size = New System.Drawing.Size(291, 25)
        Me.cmbImagenfondo.TabIndex = 321
        '
        'NuFecha
        '
        Me.NuFecha.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NuFecha.Location = New System.Drawing.Point(378, 80)
        Me.NuFecha.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NuFecha.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NuFecha.Name = "NuFecha"
        Me.NuFecha.Size = New System.Drawing.Size(78, 25)
        Me.NuFecha.TabIndex = 324
        Me.NuFecha.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'txtmensoferta
        '
        Me.txtmensoferta.Location = New System.Drawing.Point(165, 200)
        Me.txtmensoferta.MaxLength = 50
        Me.txtmensoferta.Name = "txtmensoferta"
        Me.txtmensoferta.Size = New System.Drawing.Size(207, 25)
        Me.txtmensoferta.TabIndex = 316
        Me.txtmensoferta.Text = "Oferta"
        '
        'NuDatosEmpresa
        '
        Me.NuDatosEmpresa.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NuDatosEmpresa.Location = New System.Drawing.Point(378, 54)
        Me.NuDatosEmpresa.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NuDatosEmpresa.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NuDatosEmpresa.Name = "NuDatosEmpresa"
        Me.NuDatosEmpresa.Size = New System.Drawing.Size(78, 25)
        Me.NuDatosEmpresa.TabIndex = 322
        Me.NuDatosEmpresa.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'chktitulo
        '
        Me.chktitulo.AutoSize = True
        Me.chktitulo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chktitulo.Location = New System.Drawing.Point(27, 207)
        Me.chktitulo.Name = "chktitulo"
        Me.chktitulo.Size = New System.Drawing.Size(56, 19)
        Me.chktitulo.TabIndex = 319
        Me.chktitulo.Text = "Titulo"
        Me.chktitulo.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.RosyBrown
        Me.Label12.Location = New System.Drawing.Point(12, 281)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(126, 17)
        Me.Label12.TabIndex = 319
        Me.Label12.Text = "Opciones de precio"
        '
        'nuoferta
        '
        Me.nuoferta.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nuoferta.Location = New System.Drawing.Point(378, 201)
        Me.nuoferta.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nuoferta.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nuoferta.Name = "nuoferta"
        Me.nuoferta.Size = New System.Drawing.Size(78, 25)
        Me.nuoferta.TabIndex = 317
        Me.nuoferta.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.RosyBrown
        Me.Label40.Location = New System.Drawing.Point(348, 26)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(108, 17)
        Me.Label40.TabIndex = 318
        Me.Label40.Text = "Tamaño de letra"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.RosyBrown
        Me.Label39.Location = New System.Drawing.Point(11, 26)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(161, 17)
        Me.Label39.TabIndex = 317
        Me.Label39.Text = "Contenido de la Etiqueta"
        '
        'chkdatos
        '
        Me.chkdatos.AutoSize = True
        Me.chkdatos.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkdatos.Location = New System.Drawing.Point(27, 57)
        Me.chkdatos.Name = "chkdatos"
        Me.chkdatos.Size = New System.Drawing.Size(132, 19)
        Me.chkdatos.TabIndex = 5
        Me.chkdatos.Text = "Datos de la empresa"
        Me.chkdatos.UseVisualStyleBackColor = True
        '
        'chkbarra
        '
        Me.chkbarra.AutoSize = True
        Me.chkbarra.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkbarra.ForeColor = System.Drawing.Color.Black
        Me.chkbarra.Location = New System.Drawing.Point(501, 135)
        Me.chkbarra.Name = "chkbarra"
        Me.chkbarra.Size = New System.Drawing.Size(111, 19)
        Me.chkbarra.TabIndex = 0
        Me.chkbarra.Text = "Codigo de Barra"
        Me.chkbarra.UseVisualStyleBackColor = True
        '
        'txtnameotrmone
        '
        Me.txtnameotrmone.Location = New System.Drawing.Point(473, 304)
        Me.txtnameotrmone.MaxLength = 6
        Me.txtnameotrmone.Name = "txtnameotrmone"
        Me.txtnameotrmone.Size = New System.Drawing.Size(155, 25)
        Me.txtnameotrmone.TabIndex = 314
        Me.txtnameotrmone.Text = "Bs."
        '
        'chkl1
        '
        Me.chkl1.AutoSize = True
        Me.chkl1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkl1.Location = New System.Drawing.Point(27, 109)
        Me.chkl1.Name = "chkl1"
        Me.chkl1.Size = New System.Drawing.Size(63, 19)
        Me.chkl1.TabIndex = 1
        Me.chkl1.Text = "Linea 1"
        Me.chkl1.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        Me.Label37.Location = New System.Drawing.Point(304, 307)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(163, 17)
        Me.Label37.TabIndex = 313
        Me.Label37.Text = "Nombre de Otra Moneda "
        '
        'chkfecha
        '
        Me.chkfecha.AutoSize = True
        Me.chkfecha.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkfecha.Location = New System.Drawing.Point(27, 83)
        Me.chkfecha.Name = "chkfecha"
        Me.chkfecha.Size = New System.Drawing.Size(57, 19)
        Me.chkfecha.TabIndex = 3
        Me.chkfecha.Text = "Fecha"
        Me.chkfecha.UseVisualStyleBackColor = True
        '
        'chkotrasmonedas
        '
        Me.chkotrasmonedas.AutoSize = True
        Me.chkotrasmonedas.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkotrasmonedas.ForeColor = System.Drawing.Color.Black
        Me.chkotrasmonedas.Location = New System.Drawing.Point(501, 109)
        Me.chkotrasmonedas.Name = "chkotrasmonedas"
        Me.chkotrasmonedas.Size = New System.Drawing.Size(140, 19)
        Me.chkotrasmonedas.TabIndex = 312
        Me.chkotrasmonedas.Text = "Mostrar Otra Moneda"
        Me.chkotrasmonedas.UseVisualStyleBackColor = True
        '
        'txtli1
        '
        Me.txtli1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtli1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtli1.FormattingEnabled = True
        Me.txtli1.Location = New System.Drawing.Point(165, 106)
        Me.txtli1.Name = "txtli1"
        Me.txtli1.Size = New System.Drawing.Size(207, 25)
        Me.txtli1.TabIndex = 298
        '
        'chkl2
        '
        Me.chkl2.AutoSize = True
        Me.chkl2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkl2.Location = New System.Drawing.Point(27, 135)
        Me.chkl2.Name = "chkl2"
        Me.chkl2.Size = New System.Drawing.Size(63, 19)
        Me.chkl2.TabIndex = 299
        Me.chkl2.Text = "Linea 2"
        Me.chkl2.UseVisualStyleBackColor = True
        '
        'chkiva
        '
        Me.chkiva.AutoSize = True
        Me.chkiva.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkiva.ForeColor = System.Drawing.Color.Black
        Me.chkiva.Location = New System.Drawing.Point(501, 81)
        Me.chkiva.Name = "chkiva"
        Me.chkiva.Size = New System.Drawing.Size(149, 21)
        Me.chkiva.TabIndex = 308
        Me.chkiva.Text = "Incluir Impuesto (IVA)"
        Me.chkiva.UseVisualStyleBackColor = True
        '
        'txtli2
        '
        Me.txtli2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtli2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtli2.FormattingEnabled = True
        Me.txtli2.Location = New System.Drawing.Point(165, 132)
        Me.txtli2.Name = "txtli2"
        Me.txtli2.Size = New System.Drawing.Size(207, 25)
        Me.txtli2.TabIndex = 300
        '
        'cmbdateformar
        '
        Me.cmbdateformar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbdateformar.FormattingEnabled = True
        Me.cmbdateformar.Items.AddRange(New Object() {"dia/mes/año", "mes/año", "año"})
        Me.cmbdateformar.Location = New System.Drawing.Point(165, 80)
        Me.cmbdateformar.Name = "cmbdateformar"
        Me.cmbdateformar.Size = New System.Drawing.Size(207, 25)
        Me.cmbdateformar.TabIndex = 308
        '
        'chkl3
        '
        Me.chkl3.AutoSize = True
        Me.chkl3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkl3.Location = New System.Drawing.Point(27, 161)
        Me.chkl3.Name = "chkl3"
        Me.chkl3.Size = New System.Drawing.Size(63, 19)
        Me.chkl3.TabIndex = 301
        Me.chkl3.Text = "Linea 3"
        Me.chkl3.UseVisualStyleBackColor = True
        '
        'txtprex
        '
        Me.txtprex.Location = New System.Drawing.Point(148, 304)
        Me.txtprex.MaxLength = 40
        Me.txtprex.Name = "txtprex"
        Me.txtprex.Size = New System.Drawing.Size(115, 25)
        Me.txtprex.TabIndex = 308
        Me.txtprex.Text = "P.M.V.P"
        '
        'txtli3
        '
        Me.txtli3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtli3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtli3.FormattingEnabled = True
        Me.txtli3.Location = New System.Drawing.Point(165, 158)
        Me.txtli3.Name = "txtli3"
        Me.txtli3.Size = New System.Drawing.Size(207, 25)
        Me.txtli3.TabIndex = 302
        '
        'chkcut
        '
        Me.chkcut.AutoSize = True
        Me.chkcut.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkcut.Location = New System.Drawing.Point(501, 57)
        Me.chkcut.Name = "chkcut"
        Me.chkcut.Size = New System.Drawing.Size(102, 19)
        Me.chkcut.TabIndex = 307
        Me.chkcut.Text = "Linea de Corte"
        Me.chkcut.UseVisualStyleBackColor = True
        '
        'NuLinea1
        '
        Me.NuLinea1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NuLinea1.Location = New System.Drawing.Point(378, 106)
        Me.NuLinea1.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NuLinea1.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NuLinea1.Name = "NuLinea1"
        Me.NuLinea1.Size = New System.Drawing.Size(78, 25)
        Me.NuLinea1.TabIndex = 303
        Me.NuLinea1.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'nu3
        '
        Me.nu3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nu3.Location = New System.Drawing.Point(378, 158)
        Me.nu3.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nu3.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nu3.Name = "nu3"
        Me.nu3.Size = New System.Drawing.Size(78, 25)
        Me.nu3.TabIndex = 306
        Me.nu3.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.Color.Blue
        Me.Label31.Location = New System.Drawing.Point(24, 307)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(103, 17)
        Me.Label31.TabIndex = 307
        Me.Label31.Text = "Prefijo en Precio"
        '
        'nu2
        '
        Me.nu2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nu2.Location = New System.Drawing.Point(378, 132)
        Me.nu2.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nu2.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nu2.Name = "nu2"
        Me.nu2.Size = New System.Drawing.Size(78, 25)
        Me.nu2.TabIndex = 305
        Me.nu2.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdsalvar, Me.ToolStripSeparator8, Me.ToolStripLabel1, Me.ToolStripSeparator4, Me.ToolStripButton5, Me.ToolStripButton6})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(770, 39)
        Me.ToolStrip2.Stretch = True
        Me.ToolStrip2.TabIndex = 309
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'cmdsalvar
        '
        Me.cmdsalvar.Image = My.Resources.Resources.disk
        Me.cmdsalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdsalvar.Name = "cmdsalvar"
        Me.cmdsalvar.Size = New System.Drawing.Size(162, 36)
        Me.cmdsalvar.Text = "Guardar Configuración"
        Me.cmdsalvar.ToolTipText = "Guardar Configuración"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.Maroon
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(384, 36)
        Me.ToolStripLabel1.Text = "La configuración de las etiquetas se almacena localmente en este equipo."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Image = My.Resources.Resources.preview
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton5.ToolTipText = "Vista Previa de Impresión"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Image = My.Resources.Resources.printer_empty
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton6.ToolTipText = "Imprimir Prueba"
        '
        'Etiquet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 511)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Etiquet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Creador de Etiquetas"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tlfix.ResumeLayout(False)
        CType(Me.Db1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GpPersonal.ResumeLayout(False)
        Me.GpPersonal.PerformLayout()
        CType(Me.NuFecha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NuDatosEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuoferta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NuLinea1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nu3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nu2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
