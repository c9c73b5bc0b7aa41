Partial Class RecepcInven
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecepcInven))
        Me.lblb5 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.lblstatusret = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.Cmborigena = New System.Windows.Forms.ComboBox
        Me.LblMonedaOrden = New System.Windows.Forms.Label
        Me.cmbuni = New System.Windows.Forms.Label
        Me.lbltipoproducto = New System.Windows.Forms.Label
        Me.lblproductos = New System.Windows.Forms.Label
        Me.txtcontrolnro = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblfeetanother = New System.Windows.Forms.Label
        Me.lblanotherheads = New System.Windows.Forms.Label
        Me.lbli4 = New System.Windows.Forms.Label
        Me.lblb4 = New System.Windows.Forms.Label
        Me.lbli3 = New System.Windows.Forms.Label
        Me.lbli1 = New System.Windows.Forms.Label
        Me.lbli2 = New System.Windows.Forms.Label
        Me.lblex = New System.Windows.Forms.Label
        Me.lblb3 = New System.Windows.Forms.Label
        Me.lblb2 = New System.Windows.Forms.Label
        Me.lblb1 = New System.Windows.Forms.Label
        Me.lblqtyempaque = New System.Windows.Forms.Label
        Me.lblsearch = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txttransporte = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.txthora = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtdaterecibe = New System.Windows.Forms.DateTimePicker
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtobservadoc = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtemite = New System.Windows.Forms.DateTimePicker
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtnumfac = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbtipodoc = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lbldate = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.txtcant = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtsearch = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtprov = New System.Windows.Forms.TextBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.txtrifprov = New System.Windows.Forms.TextBox
        Me.txtidprov = New System.Windows.Forms.TextBox
        Me.txtobservaciones = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.tpl1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpcionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BuscarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.db1 = New System.Windows.Forms.DataGridView
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblqtyfail = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lbltotalarfail = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblqtyOK = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbltotalarticulos = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblquanty1 = New System.Windows.Forms.Label
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.tlsave = New System.Windows.Forms.ToolStripButton
        Me.tlcancel = New System.Windows.Forms.ToolStripButton
        Me.tledit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.lblrecepnro = New System.Windows.Forms.ToolStripLabel
        Me.lbltiporecep = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tlnew = New System.Windows.Forms.ToolStripDropDownButton
        Me.ConOrdenDeCompraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConArchivoDeProductosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuFileFromFilial = New System.Windows.Forms.ToolStripMenuItem
        Me.SinOrdenDeCompraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tlfind = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.lblordencompra = New System.Windows.Forms.ToolStripLabel
        Me.tlterminar = New System.Windows.Forms.ToolStripDropDownButton
        Me.YPrepararParaCargaPorComprasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AplicarExistenciasAlInventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.dbhistoric = New System.Windows.Forms.DataGridView
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.date2 = New System.Windows.Forms.DateTimePicker
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.tlfiltrar = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuporidprovee = New System.Windows.Forms.ToolStripMenuItem
        Me.PorIdProveedorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.PorAplicarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ParcialmenteAplicadaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TotalmenteAplicadaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MostrarTodoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblque = New System.Windows.Forms.ToolStripLabel
        Me.txtbuscar = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.db1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dbhistoric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblb5
        '
        Me.lblb5.AutoSize = True
        Me.lblb5.BackColor = System.Drawing.Color.Maroon
        Me.lblb5.Location = New System.Drawing.Point(73, 4)
        Me.lblb5.Name = "lblb5"
        Me.lblb5.Size = New System.Drawing.Size(13, 15)
        Me.lblb5.TabIndex = 155
        Me.lblb5.Text = "0"
        Me.lblb5.Visible = False
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Maroon
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(8, 212)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(190, 24)
        Me.Label25.TabIndex = 105
        Me.Label25.Text = "Código"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblstatusret
        '
        Me.lblstatusret.BackColor = System.Drawing.Color.Black
        Me.lblstatusret.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstatusret.ForeColor = System.Drawing.Color.White
        Me.lblstatusret.Location = New System.Drawing.Point(267, 1)
        Me.lblstatusret.Name = "lblstatusret"
        Me.lblstatusret.Size = New System.Drawing.Size(83, 17)
        Me.lblstatusret.TabIndex = 461
        Me.lblstatusret.Text = "Fecha"
        Me.lblstatusret.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Cmborigena)
        Me.Panel3.Controls.Add(Me.LblMonedaOrden)
        Me.Panel3.Controls.Add(Me.cmbuni)
        Me.Panel3.Controls.Add(Me.lbltipoproducto)
        Me.Panel3.Controls.Add(Me.lblproductos)
        Me.Panel3.Controls.Add(Me.txtcontrolnro)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.txttransporte)
        Me.Panel3.Controls.Add(Me.Label42)
        Me.Panel3.Controls.Add(Me.txthora)
        Me.Panel3.Controls.Add(Me.Label41)
        Me.Panel3.Controls.Add(Me.txtdaterecibe)
        Me.Panel3.Controls.Add(Me.Label40)
        Me.Panel3.Controls.Add(Me.Label39)
        Me.Panel3.Controls.Add(Me.txtobservadoc)
        Me.Panel3.Controls.Add(Me.Label38)
        Me.Panel3.Controls.Add(Me.txtemite)
        Me.Panel3.Controls.Add(Me.Label36)
        Me.Panel3.Controls.Add(Me.txtnumfac)
        Me.Panel3.Controls.Add(Me.Label34)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.cmbtipodoc)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.lblstatusret)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.lbldate)
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.Label24)
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Controls.Add(Me.txtcant)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.txtsearch)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.txtprov)
        Me.Panel3.Controls.Add(Me.Button10)
        Me.Panel3.Controls.Add(Me.txtrifprov)
        Me.Panel3.Controls.Add(Me.txtidprov)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(789, 264)
        Me.Panel3.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Yellow
        Me.Label9.Location = New System.Drawing.Point(251, 237)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(247, 24)
        Me.Label9.TabIndex = 490
        Me.Label9.Text = "Ubicación del Producto"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Cmborigena
        '
        Me.Cmborigena.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmborigena.Enabled = False
        Me.Cmborigena.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmborigena.FormattingEnabled = True
        Me.Cmborigena.Location = New System.Drawing.Point(502, 238)
        Me.Cmborigena.MaxLength = 70
        Me.Cmborigena.Name = "Cmborigena"
        Me.Cmborigena.Size = New System.Drawing.Size(200, 25)
        Me.Cmborigena.TabIndex = 489
        '
        'LblMonedaOrden
        '
        Me.LblMonedaOrden.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblMonedaOrden.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMonedaOrden.ForeColor = System.Drawing.Color.Yellow
        Me.LblMonedaOrden.Location = New System.Drawing.Point(688, 129)
        Me.LblMonedaOrden.Name = "LblMonedaOrden"
        Me.LblMonedaOrden.Size = New System.Drawing.Size(94, 24)
        Me.LblMonedaOrden.TabIndex = 488
        Me.LblMonedaOrden.Text = "Bs."
        Me.LblMonedaOrden.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbuni
        '
        Me.cmbuni.BackColor = System.Drawing.Color.DarkGray
        Me.cmbuni.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbuni.ForeColor = System.Drawing.Color.Yellow
        Me.cmbuni.Location = New System.Drawing.Point(618, 182)
        Me.cmbuni.Name = "cmbuni"
        Me.cmbuni.Size = New System.Drawing.Size(35, 24)
        Me.cmbuni.TabIndex = 487
        Me.cmbuni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmbuni.Visible = False
        '
        'lbltipoproducto
        '
        Me.lbltipoproducto.BackColor = System.Drawing.Color.DarkGray
        Me.lbltipoproducto.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltipoproducto.ForeColor = System.Drawing.Color.Yellow
        Me.lbltipoproducto.Location = New System.Drawing.Point(631, 211)
        Me.lbltipoproducto.Name = "lbltipoproducto"
        Me.lbltipoproducto.Size = New System.Drawing.Size(70, 24)
        Me.lbltipoproducto.TabIndex = 486
        Me.lbltipoproducto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblproductos
        '
        Me.lblproductos.BackColor = System.Drawing.Color.DarkGray
        Me.lblproductos.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblproductos.ForeColor = System.Drawing.Color.Yellow
        Me.lblproductos.Location = New System.Drawing.Point(252, 212)
        Me.lblproductos.Name = "lblproductos"
        Me.lblproductos.Size = New System.Drawing.Size(373, 24)
        Me.lblproductos.TabIndex = 485
        Me.lblproductos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtcontrolnro
        '
        Me.txtcontrolnro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtcontrolnro.Location = New System.Drawing.Point(659, 71)
        Me.txtcontrolnro.MaxLength = 20
        Me.txtcontrolnro.Name = "txtcontrolnro"
        Me.txtcontrolnro.ReadOnly = True
        Me.txtcontrolnro.Size = New System.Drawing.Size(122, 25)
        Me.txtcontrolnro.TabIndex = 484
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(567, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 24)
        Me.Label5.TabIndex = 483
        Me.Label5.Text = "Nro. Control"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblfeetanother)
        Me.Panel1.Controls.Add(Me.lblanotherheads)
        Me.Panel1.Controls.Add(Me.lbli4)
        Me.Panel1.Controls.Add(Me.lblb4)
        Me.Panel1.Controls.Add(Me.lblb5)
        Me.Panel1.Controls.Add(Me.lbli3)
        Me.Panel1.Controls.Add(Me.lbli1)
        Me.Panel1.Controls.Add(Me.lbli2)
        Me.Panel1.Controls.Add(Me.lblex)
        Me.Panel1.Controls.Add(Me.lblb3)
        Me.Panel1.Controls.Add(Me.lblb2)
        Me.Panel1.Controls.Add(Me.lblb1)
        Me.Panel1.Controls.Add(Me.lblqtyempaque)
        Me.Panel1.Controls.Add(Me.lblsearch)
        Me.Panel1.Location = New System.Drawing.Point(426, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(118, 77)
        Me.Panel1.TabIndex = 219
        Me.Panel1.Visible = False
        '
        'lblfeetanother
        '
        Me.lblfeetanother.BackColor = System.Drawing.Color.DarkGray
        Me.lblfeetanother.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfeetanother.ForeColor = System.Drawing.Color.Yellow
        Me.lblfeetanother.Location = New System.Drawing.Point(83, 17)
        Me.lblfeetanother.Name = "lblfeetanother"
        Me.lblfeetanother.Size = New System.Drawing.Size(35, 24)
        Me.lblfeetanother.TabIndex = 489
        Me.lblfeetanother.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblfeetanother.Visible = False
        '
        'lblanotherheads
        '
        Me.lblanotherheads.BackColor = System.Drawing.Color.DarkGray
        Me.lblanotherheads.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblanotherheads.ForeColor = System.Drawing.Color.Yellow
        Me.lblanotherheads.Location = New System.Drawing.Point(83, 43)
        Me.lblanotherheads.Name = "lblanotherheads"
        Me.lblanotherheads.Size = New System.Drawing.Size(35, 24)
        Me.lblanotherheads.TabIndex = 488
        Me.lblanotherheads.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblanotherheads.Visible = False
        '
        'lbli4
        '
        Me.lbli4.AutoSize = True
        Me.lbli4.BackColor = System.Drawing.Color.Yellow
        Me.lbli4.Location = New System.Drawing.Point(52, 23)
        Me.lbli4.Name = "lbli4"
        Me.lbli4.Size = New System.Drawing.Size(13, 15)
        Me.lbli4.TabIndex = 157
        Me.lbli4.Text = "0"
        Me.lbli4.Visible = False
        '
        'lblb4
        '
        Me.lblb4.AutoSize = True
        Me.lblb4.BackColor = System.Drawing.Color.Maroon
        Me.lblb4.Location = New System.Drawing.Point(52, 4)
        Me.lblb4.Name = "lblb4"
        Me.lblb4.Size = New System.Drawing.Size(13, 15)
        Me.lblb4.TabIndex = 156
        Me.lblb4.Text = "0"
        Me.lblb4.Visible = False
        '
        'lbli3
        '
        Me.lbli3.AutoSize = True
        Me.lbli3.BackColor = System.Drawing.Color.Yellow
        Me.lbli3.Location = New System.Drawing.Point(37, 24)
        Me.lbli3.Name = "lbli3"
        Me.lbli3.Size = New System.Drawing.Size(13, 15)
        Me.lbli3.TabIndex = 154
        Me.lbli3.Text = "0"
        Me.lbli3.Visible = False
        '
        'lbli1
        '
        Me.lbli1.AutoSize = True
        Me.lbli1.BackColor = System.Drawing.Color.Yellow
        Me.lbli1.Location = New System.Drawing.Point(3, 24)
        Me.lbli1.Name = "lbli1"
        Me.lbli1.Size = New System.Drawing.Size(13, 15)
        Me.lbli1.TabIndex = 152
        Me.lbli1.Text = "0"
        Me.lbli1.Visible = False
        '
        'lbli2
        '
        Me.lbli2.AutoSize = True
        Me.lbli2.BackColor = System.Drawing.Color.Yellow
        Me.lbli2.Location = New System.Drawing.Point(21, 23)
        Me.lbli2.Name = "lbli2"
        Me.lbli2.Size = New System.Drawing.Size(13, 15)
        Me.lbli2.TabIndex = 153
        Me.lbli2.Text = "0"
        Me.lbli2.Visible = False
        '
        'lblex
        '
        Me.lblex.AutoSize = True
        Me.lblex.BackColor = System.Drawing.Color.Maroon
        Me.lblex.Location = New System.Drawing.Point(92, 4)
        Me.lblex.Name = "lblex"
        Me.lblex.Size = New System.Drawing.Size(13, 15)
        Me.lblex.TabIndex = 151
        Me.lblex.Text = "0"
        Me.lblex.Visible = False
        '
        'lblb3
        '
        Me.lblb3.AutoSize = True
        Me.lblb3.BackColor = System.Drawing.Color.Maroon
        Me.lblb3.Location = New System.Drawing.Point(37, 3)
        Me.lblb3.Name = "lblb3"
        Me.lblb3.Size = New System.Drawing.Size(13, 15)
        Me.lblb3.TabIndex = 150
        Me.lblb3.Text = "0"
        Me.lblb3.Visible = False
        '
        'lblb2
        '
        Me.lblb2.AutoSize = True
        Me.lblb2.BackColor = System.Drawing.Color.Maroon
        Me.lblb2.Location = New System.Drawing.Point(21, 3)
        Me.lblb2.Name = "lblb2"
        Me.lblb2.Size = New System.Drawing.Size(13, 15)
        Me.lblb2.TabIndex = 149
        Me.lblb2.Text = "0"
        Me.lblb2.Visible = False
        '
        'lblb1
        '
        Me.lblb1.AutoSize = True
        Me.lblb1.BackColor = System.Drawing.Color.Maroon
        Me.lblb1.Location = New System.Drawing.Point(3, 3)
        Me.lblb1.Name = "lblb1"
        Me.lblb1.Size = New System.Drawing.Size(13, 15)
        Me.lblb1.TabIndex = 148
        Me.lblb1.Text = "0"
        Me.lblb1.Visible = False
        '
        'lblqtyempaque
        '
        Me.lblqtyempaque.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblqtyempaque.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqtyempaque.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblqtyempaque.Location = New System.Drawing.Point(12, 51)
        Me.lblqtyempaque.Name = "lblqtyempaque"
        Me.lblqtyempaque.Size = New System.Drawing.Size(11, 22)
        Me.lblqtyempaque.TabIndex = 134
        Me.lblqtyempaque.Text = "0"
        Me.lblqtyempaque.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblsearch
        '
        Me.lblsearch.AutoSize = True
        Me.lblsearch.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsearch.ForeColor = System.Drawing.Color.Red
        Me.lblsearch.Location = New System.Drawing.Point(18, 51)
        Me.lblsearch.Name = "lblsearch"
        Me.lblsearch.Size = New System.Drawing.Size(54, 17)
        Me.lblsearch.TabIndex = 93
        Me.lblsearch.Text = "Código:"
        Me.lblsearch.Visible = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Yellow
        Me.Label10.Location = New System.Drawing.Point(252, 186)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(449, 24)
        Me.Label10.TabIndex = 481
        Me.Label10.Text = "Descripción del Producto"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txttransporte
        '
        Me.txttransporte.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txttransporte.Location = New System.Drawing.Point(596, 154)
        Me.txttransporte.MaxLength = 70
        Me.txttransporte.Name = "txttransporte"
        Me.txttransporte.ReadOnly = True
        Me.txttransporte.Size = New System.Drawing.Size(186, 25)
        Me.txttransporte.TabIndex = 480
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label42.Location = New System.Drawing.Point(501, 155)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(92, 24)
        Me.Label42.TabIndex = 479
        Me.Label42.Text = "Transporte"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txthora
        '
        Me.txthora.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txthora.Location = New System.Drawing.Point(379, 154)
        Me.txthora.MaxLength = 10
        Me.txthora.Name = "txthora"
        Me.txthora.ReadOnly = True
        Me.txthora.Size = New System.Drawing.Size(116, 25)
        Me.txthora.TabIndex = 478
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label41.Location = New System.Drawing.Point(252, 156)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(121, 24)
        Me.Label41.TabIndex = 477
        Me.Label41.Text = "Hora de Recepción"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdaterecibe
        '
        Me.txtdaterecibe.Enabled = False
        Me.txtdaterecibe.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdaterecibe.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtdaterecibe.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtdaterecibe.Location = New System.Drawing.Point(146, 154)
        Me.txtdaterecibe.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.txtdaterecibe.Name = "txtdaterecibe"
        Me.txtdaterecibe.Size = New System.Drawing.Size(100, 25)
        Me.txtdaterecibe.TabIndex = 476
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label40.Location = New System.Drawing.Point(5, 156)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(139, 24)
        Me.Label40.TabIndex = 475
        Me.Label40.Text = "Fecha de Recepción"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label39.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Yellow
        Me.Label39.Location = New System.Drawing.Point(3, 132)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(779, 19)
        Me.Label39.TabIndex = 474
        Me.Label39.Text = "Datos de Recepción de Mercancia / Productos"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtobservadoc
        '
        Me.txtobservadoc.Location = New System.Drawing.Point(448, 105)
        Me.txtobservadoc.MaxLength = 150
        Me.txtobservadoc.Name = "txtobservadoc"
        Me.txtobservadoc.ReadOnly = True
        Me.txtobservadoc.Size = New System.Drawing.Size(334, 23)
        Me.txtobservadoc.TabIndex = 473
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(250, 103)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(193, 24)
        Me.Label38.TabIndex = 472
        Me.Label38.Text = "Observaciones de Documento"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtemite
        '
        Me.txtemite.Enabled = False
        Me.txtemite.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtemite.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtemite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtemite.Location = New System.Drawing.Point(144, 103)
        Me.txtemite.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.txtemite.Name = "txtemite"
        Me.txtemite.Size = New System.Drawing.Size(100, 25)
        Me.txtemite.TabIndex = 471
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label36.Location = New System.Drawing.Point(3, 105)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(139, 24)
        Me.Label36.TabIndex = 470
        Me.Label36.Text = "Fecha de Documento"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtnumfac
        '
        Me.txtnumfac.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtnumfac.Location = New System.Drawing.Point(418, 71)
        Me.txtnumfac.MaxLength = 20
        Me.txtnumfac.Name = "txtnumfac"
        Me.txtnumfac.ReadOnly = True
        Me.txtnumfac.Size = New System.Drawing.Size(143, 25)
        Me.txtnumfac.TabIndex = 469
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(296, 72)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(116, 24)
        Me.Label34.TabIndex = 468
        Me.Label34.Text = "Nro. Documento"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(3, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(139, 24)
        Me.Label15.TabIndex = 465
        Me.Label15.Text = "Tipo de Documento"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbtipodoc
        '
        Me.cmbtipodoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtipodoc.Enabled = False
        Me.cmbtipodoc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbtipodoc.FormattingEnabled = True
        Me.cmbtipodoc.Location = New System.Drawing.Point(144, 72)
        Me.cmbtipodoc.MaxLength = 70
        Me.cmbtipodoc.Name = "cmbtipodoc"
        Me.cmbtipodoc.Size = New System.Drawing.Size(146, 25)
        Me.cmbtipodoc.TabIndex = 463
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Yellow
        Me.Label7.Location = New System.Drawing.Point(3, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(779, 19)
        Me.Label7.TabIndex = 462
        Me.Label7.Text = "Datos del Documento"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbldate
        '
        Me.lbldate.BackColor = System.Drawing.Color.Gainsboro
        Me.lbldate.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldate.ForeColor = System.Drawing.Color.White
        Me.lbldate.Location = New System.Drawing.Point(673, 1)
        Me.lbldate.Name = "lbldate"
        Me.lbldate.Size = New System.Drawing.Size(83, 17)
        Me.lbldate.TabIndex = 125
        Me.lbldate.Text = "Fecha"
        Me.lbldate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldate.Visible = False
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Yellow
        Me.Label21.Location = New System.Drawing.Point(703, 186)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(78, 50)
        Me.Label21.TabIndex = 110
        Me.Label21.Text = "Cantidad"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Yellow
        Me.Label24.Location = New System.Drawing.Point(8, 185)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(238, 24)
        Me.Label24.TabIndex = 107
        Me.Label24.Text = "Buscar Productos en Orden"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button2
        '
        Me.Button2.Enabled = False
        Me.Button2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(198, 210)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(49, 51)
        Me.Button2.TabIndex = 36
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtcant
        '
        Me.txtcant.Location = New System.Drawing.Point(703, 238)
        Me.txtcant.Name = "txtcant"
        Me.txtcant.ReadOnly = True
        Me.txtcant.Size = New System.Drawing.Size(78, 23)
        Me.txtcant.TabIndex = 17
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(248, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(91, 24)
        Me.Label14.TabIndex = 110
        Me.Label14.Text = "Nombre"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(3, 22)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(91, 24)
        Me.Label19.TabIndex = 109
        Me.Label19.Text = "Rif"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsearch
        '
        Me.txtsearch.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtsearch.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsearch.Location = New System.Drawing.Point(8, 236)
        Me.txtsearch.MaxLength = 15
        Me.txtsearch.Name = "txtsearch"
        Me.txtsearch.ReadOnly = True
        Me.txtsearch.Size = New System.Drawing.Size(190, 25)
        Me.txtsearch.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Yellow
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(789, 19)
        Me.Label4.TabIndex = 108
        Me.Label4.Text = "Datos del Proveedor / Distribuidor"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtprov
        '
        Me.txtprov.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtprov.Location = New System.Drawing.Point(341, 22)
        Me.txtprov.MaxLength = 140
        Me.txtprov.Name = "txtprov"
        Me.txtprov.ReadOnly = True
        Me.txtprov.Size = New System.Drawing.Size(361, 23)
        Me.txtprov.TabIndex = 4
        '
        'Button10
        '
        Me.Button10.Enabled = False
        Me.Button10.Location = New System.Drawing.Point(96, 20)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(46, 26)
        Me.Button10.TabIndex = 2
        Me.Button10.Text = "..."
        Me.Button10.UseVisualStyleBackColor = True
        '
        'txtrifprov
        '
        Me.txtrifprov.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtrifprov.Location = New System.Drawing.Point(144, 22)
        Me.txtrifprov.MaxLength = 20
        Me.txtrifprov.Name = "txtrifprov"
        Me.txtrifprov.ReadOnly = True
        Me.txtrifprov.Size = New System.Drawing.Size(102, 23)
        Me.txtrifprov.TabIndex = 3
        '
        'txtidprov
        '
        Me.txtidprov.Enabled = False
        Me.txtidprov.Location = New System.Drawing.Point(706, 22)
        Me.txtidprov.MaxLength = 4
        Me.txtidprov.Name = "txtidprov"
        Me.txtidprov.ReadOnly = True
        Me.txtidprov.Size = New System.Drawing.Size(43, 23)
        Me.txtidprov.TabIndex = 74
        Me.txtidprov.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtobservaciones
        '
        Me.txtobservaciones.Location = New System.Drawing.Point(111, 30)
        Me.txtobservaciones.MaxLength = 1000
        Me.txtobservaciones.Multiline = True
        Me.txtobservaciones.Name = "txtobservaciones"
        Me.txtobservaciones.ReadOnly = True
        Me.txtobservaciones.Size = New System.Drawing.Size(671, 50)
        Me.txtobservaciones.TabIndex = 472
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label30.Location = New System.Drawing.Point(3, 41)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(87, 23)
        Me.Label30.TabIndex = 471
        Me.Label30.Text = "Observaciones"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OpcionesToolStripMenuItem
        '
        Me.OpcionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BuscarToolStripMenuItem})
        Me.OpcionesToolStripMenuItem.Name = "OpcionesToolStripMenuItem"
        Me.OpcionesToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.OpcionesToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OpcionesToolStripMenuItem.Text = "Opciones"
        '
        'BuscarToolStripMenuItem
        '
        Me.BuscarToolStripMenuItem.Name = "BuscarToolStripMenuItem"
        Me.BuscarToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.BuscarToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.BuscarToolStripMenuItem.Text = "Buscar Productos por Listado"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(112, 6)
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.SalirToolStripMenuItem.Text = "&Salir"
        '
        'db1
        '
        Me.db1.AllowUserToAddRows = False
        Me.db1.AllowUserToDeleteRows = False
        Me.db1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.db1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.db1.Location = New System.Drawing.Point(3, 273)
        Me.db1.MultiSelect = False
        Me.db1.Name = "db1"
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Size = New System.Drawing.Size(789, 81)
        Me.db1.TabIndex = 19
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.db1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 42)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 270.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(795, 444)
        Me.TableLayoutPanel1.TabIndex = 221
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.lblqtyfail)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.lbltotalarfail)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lblqtyOK)
        Me.Panel2.Controls.Add(Me.txtobservaciones)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.lbltotalarticulos)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.lblquanty1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 360)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(789, 81)
        Me.Panel2.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.DarkGray
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(612, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 23)
        Me.Label8.TabIndex = 478
        Me.Label8.Text = "Cant. Faltante"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblqtyfail
        '
        Me.lblqtyfail.BackColor = System.Drawing.Color.Gainsboro
        Me.lblqtyfail.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqtyfail.ForeColor = System.Drawing.Color.Black
        Me.lblqtyfail.Location = New System.Drawing.Point(705, 4)
        Me.lblqtyfail.Name = "lblqtyfail"
        Me.lblqtyfail.Size = New System.Drawing.Size(77, 23)
        Me.lblqtyfail.TabIndex = 477
        Me.lblqtyfail.Text = "0"
        Me.lblqtyfail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.DimGray
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(457, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 23)
        Me.Label6.TabIndex = 476
        Me.Label6.Text = "Items fallidos"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbltotalarfail
        '
        Me.lbltotalarfail.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbltotalarfail.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotalarfail.ForeColor = System.Drawing.Color.Black
        Me.lbltotalarfail.Location = New System.Drawing.Point(537, 4)
        Me.lbltotalarfail.Name = "lbltotalarfail"
        Me.lbltotalarfail.Size = New System.Drawing.Size(69, 23)
        Me.lbltotalarfail.TabIndex = 475
        Me.lbltotalarfail.Text = "0"
        Me.lbltotalarfail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.DarkGray
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(287, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 23)
        Me.Label2.TabIndex = 474
        Me.Label2.Text = "Cant. Recibida"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblqtyOK
        '
        Me.lblqtyOK.BackColor = System.Drawing.Color.Gainsboro
        Me.lblqtyOK.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqtyOK.ForeColor = System.Drawing.Color.Black
        Me.lblqtyOK.Location = New System.Drawing.Point(374, 4)
        Me.lblqtyOK.Name = "lblqtyOK"
        Me.lblqtyOK.Size = New System.Drawing.Size(77, 23)
        Me.lblqtyOK.TabIndex = 473
        Me.lblqtyOK.Text = "0"
        Me.lblqtyOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(3, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 23)
        Me.Label3.TabIndex = 89
        Me.Label3.Text = "Items"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbltotalarticulos
        '
        Me.lbltotalarticulos.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbltotalarticulos.Location = New System.Drawing.Point(53, 4)
        Me.lbltotalarticulos.Name = "lbltotalarticulos"
        Me.lbltotalarticulos.Size = New System.Drawing.Size(52, 23)
        Me.lbltotalarticulos.TabIndex = 56
        Me.lbltotalarticulos.Text = "0"
        Me.lbltotalarticulos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.DarkGray
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(111, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 23)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Cant. Esperada"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblquanty1
        '
        Me.lblquanty1.BackColor = System.Drawing.Color.Gainsboro
        Me.lblquanty1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblquanty1.ForeColor = System.Drawing.Color.Black
        Me.lblquanty1.Location = New System.Drawing.Point(204, 4)
        Me.lblquanty1.Name = "lblquanty1"
        Me.lblquanty1.Size = New System.Drawing.Size(77, 23)
        Me.lblquanty1.TabIndex = 39
        Me.lblquanty1.Text = "0"
        Me.lblquanty1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        '
        'tlsave
        '
        Me.tlsave.Enabled = False
        Me.tlsave.Image = My.Resources.Resources.disk
        Me.tlsave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsave.Name = "tlsave"
        Me.tlsave.Size = New System.Drawing.Size(36, 36)
        Me.tlsave.ToolTipText = "Guardar orden de Compra"
        '
        'tlcancel
        '
        Me.tlcancel.Enabled = False
        Me.tlcancel.Image = My.Resources.Resources.diskcancel
        Me.tlcancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlcancel.Name = "tlcancel"
        Me.tlcancel.Size = New System.Drawing.Size(36, 36)
        Me.tlcancel.ToolTipText = "Cancelar Creación e Edición"
        '
        'tledit
        '
        Me.tledit.Enabled = False
        Me.tledit.Image = My.Resources.Resources.style_edit
        Me.tledit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tledit.Name = "tledit"
        Me.tledit.Size = New System.Drawing.Size(36, 36)
        Me.tledit.ToolTipText = "Editar Orden"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 39)
        '
        'lblrecepnro
        '
        Me.lblrecepnro.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblrecepnro.ForeColor = System.Drawing.Color.DarkRed
        Me.lblrecepnro.Name = "lblrecepnro"
        Me.lblrecepnro.Size = New System.Drawing.Size(17, 36)
        Me.lblrecepnro.Text = "0"
        Me.lblrecepnro.ToolTipText = "Nro de Orden Actual"
        '
        'lbltiporecep
        '
        Me.lbltiporecep.Name = "lbltiporecep"
        Me.lbltiporecep.Size = New System.Drawing.Size(109, 36)
        Me.lbltiporecep.Text = "Recepción Número"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlnew, Me.ToolStripSeparator6, Me.lbltiporecep, Me.lblrecepnro, Me.ToolStripSeparator8, Me.tlfind, Me.ToolStripLabel3, Me.lblordencompra, Me.ToolStripSeparator5, Me.ToolStripSeparator4, Me.tledit, Me.tlcancel, Me.tlsave, Me.ToolStripSeparator7, Me.tlterminar, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(795, 39)
        Me.ToolStrip1.TabIndex = 219
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tlnew
        '
        Me.tlnew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConOrdenDeCompraToolStripMenuItem, Me.ConArchivoDeProductosToolStripMenuItem, Me.MnuFileFromFilial, Me.SinOrdenDeCompraToolStripMenuItem})
        Me.tlnew.Image = My.Resources.Resources.page_white
        Me.tlnew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlnew.Name = "tlnew"
        Me.tlnew.Size = New System.Drawing.Size(144, 36)
        Me.tlnew.Text = "Nueva Recepción"
        Me.tlnew.ToolTipText = "Nueva Orden"
        '
        'ConOrdenDeCompraToolStripMenuItem
        '
        Me.ConOrdenDeCompraToolStripMenuItem.Name = "ConOrdenDeCompraToolStripMenuItem"
        Me.ConOrdenDeCompraToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.ConOrdenDeCompraToolStripMenuItem.Text = "Mediante Orden de Compra"
        '
        'ConArchivoDeProductosToolStripMenuItem
        '
        Me.ConArchivoDeProductosToolStripMenuItem.Name = "ConArchivoDeProductosToolStripMenuItem"
        Me.ConArchivoDeProductosToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.ConArchivoDeProductosToolStripMenuItem.Text = "Mediante Archivo de productos"
        Me.ConArchivoDeProductosToolStripMenuItem.Visible = False
        '
        'MnuFileFromFilial
        '
        Me.MnuFileFromFilial.Name = "MnuFileFromFilial"
        Me.MnuFileFromFilial.Size = New System.Drawing.Size(272, 22)
        Me.MnuFileFromFilial.Text = "Mediante Archivo de Proceso de Filial"
        '
        'SinOrdenDeCompraToolStripMenuItem
        '
        Me.SinOrdenDeCompraToolStripMenuItem.Name = "SinOrdenDeCompraToolStripMenuItem"
        Me.SinOrdenDeCompraToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.SinOrdenDeCompraToolStripMenuItem.Text = "Sin Expecificar"
        Me.SinOrdenDeCompraToolStripMenuItem.Visible = False
        '
        'tlfind
        '
        Me.tlfind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlfind.Enabled = False
        Me.tlfind.Image = My.Resources.Resources.application_form_magnify
        Me.tlfind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlfind.Name = "tlfind"
        Me.tlfind.Size = New System.Drawing.Size(36, 36)
        Me.tlfind.Text = "Buscar Orden desde Listado"
        Me.tlfind.ToolTipText = "Buscar Orden desde Listado"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(113, 36)
        Me.ToolStripLabel3.Text = "Ordenes de Compra"
        '
        'lblordencompra
        '
        Me.lblordencompra.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblordencompra.ForeColor = System.Drawing.Color.DarkRed
        Me.lblordencompra.Name = "lblordencompra"
        Me.lblordencompra.Size = New System.Drawing.Size(17, 36)
        Me.lblordencompra.Text = "0"
        Me.lblordencompra.ToolTipText = "Nro de Orden Actual"
        '
        'tlterminar
        '
        Me.tlterminar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.YPrepararParaCargaPorComprasToolStripMenuItem, Me.AplicarExistenciasAlInventarioToolStripMenuItem})
        Me.tlterminar.Enabled = False
        Me.tlterminar.Image = My.Resources.Resources.accept
        Me.tlterminar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlterminar.Name = "tlterminar"
        Me.tlterminar.Size = New System.Drawing.Size(156, 36)
        Me.tlterminar.Text = "Terminar Recepción"
        Me.tlterminar.ToolTipText = "Finalizar Recepción"
        '
        'YPrepararParaCargaPorComprasToolStripMenuItem
        '
        Me.YPrepararParaCargaPorComprasToolStripMenuItem.Name = "YPrepararParaCargaPorComprasToolStripMenuItem"
        Me.YPrepararParaCargaPorComprasToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.YPrepararParaCargaPorComprasToolStripMenuItem.Text = "Terminar Recepción"
        '
        'AplicarExistenciasAlInventarioToolStripMenuItem
        '
        Me.AplicarExistenciasAlInventarioToolStripMenuItem.Name = "AplicarExistenciasAlInventarioToolStripMenuItem"
        Me.AplicarExistenciasAlInventarioToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.AplicarExistenciasAlInventarioToolStripMenuItem.Text = "Terminar Recepción e Incluir Existencia al inventario"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem, Me.OpcionesToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(809, 24)
        Me.MenuStrip1.TabIndex = 220
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 63)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(809, 515)
        Me.TabControl1.TabIndex = 222
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Controls.Add(Me.ToolStrip1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(801, 489)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Recepción de Mercancia"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.dbhistoric)
        Me.TabPage2.Controls.Add(Me.StatusStrip1)
        Me.TabPage2.Controls.Add(Me.date2)
        Me.TabPage2.Controls.Add(Me.ToolStrip2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(801, 489)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Historico de recepciones"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'dbhistoric
        '
        Me.dbhistoric.AllowUserToAddRows = False
        Me.dbhistoric.AllowUserToDeleteRows = False
        Me.dbhistoric.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dbhistoric.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dbhistoric.Location = New System.Drawing.Point(3, 42)
        Me.dbhistoric.MultiSelect = False
        Me.dbhistoric.Name = "dbhistoric"
        Me.dbhistoric.ReadOnly = True
        Me.dbhistoric.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dbhistoric.Size = New System.Drawing.Size(795, 422)
        Me.dbhistoric.TabIndex = 222
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(3, 464)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(795, 22)
        Me.StatusStrip1.TabIndex = 224
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.BackColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(100, 17)
        Me.ToolStripStatusLabel2.Text = "Por Aplicar"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.BackColor = System.Drawing.Color.LightBlue
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(242, 17)
        Me.ToolStripStatusLabel4.Text = "Existencias cargadas, Documento por aplicar"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.LightGreen
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(100, 17)
        Me.ToolStripStatusLabel1.Text = "Aplicada"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.AutoSize = False
        Me.ToolStripStatusLabel3.BackColor = System.Drawing.Color.LightYellow
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(200, 17)
        Me.ToolStripStatusLabel3.Text = "Aplicada Parcialmente"
        '
        'date2
        '
        Me.date2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.date2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.date2.Location = New System.Drawing.Point(275, 190)
        Me.date2.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.date2.Name = "date2"
        Me.date2.Size = New System.Drawing.Size(94, 20)
        Me.date2.TabIndex = 223
        Me.date2.Visible = False
        '
        'ToolStrip2
        '
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlfiltrar, Me.lblque, Me.txtbuscar, Me.ToolStripLabel1})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(795, 39)
        Me.ToolStrip2.TabIndex = 219
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'tlfiltrar
        '
        Me.tlfiltrar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem5, Me.ToolStripMenuItem4, Me.mnuporidprovee, Me.PorIdProveedorToolStripMenuItem, Me.ToolStripSeparator3, Me.PorAplicarToolStripMenuItem, Me.ParcialmenteAplicadaToolStripMenuItem, Me.TotalmenteAplicadaToolStripMenuItem, Me.MostrarTodoToolStripMenuItem})
        Me.tlfiltrar.Image = My.Resources.Resources.application_form_magnify
        Me.tlfiltrar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlfiltrar.Name = "tlfiltrar"
        Me.tlfiltrar.Size = New System.Drawing.Size(82, 36)
        Me.tlfiltrar.Text = "Filtrar"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(196, 22)
        Me.ToolStripMenuItem1.Text = "No Filtrar"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(196, 22)
        Me.ToolStripMenuItem5.Text = "Por Fecha"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(196, 22)
        Me.ToolStripMenuItem4.Text = "Por Nombre Proveedor"
        '
        'mnuporidprovee
        '
        Me.mnuporidprovee.Name = "mnuporidprovee"
        Me.mnuporidprovee.Size = New System.Drawing.Size(196, 22)
        Me.mnuporidprovee.Text = "Por Rif Proveedor"
        '
        'PorIdProveedorToolStripMenuItem
        '
        Me.PorIdProveedorToolStripMenuItem.Name = "PorIdProveedorToolStripMenuItem"
        Me.PorIdProveedorToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PorIdProveedorToolStripMenuItem.Text = "Por Id Proveedor"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(193, 6)
        '
        'PorAplicarToolStripMenuItem
        '
        Me.PorAplicarToolStripMenuItem.Name = "PorAplicarToolStripMenuItem"
        Me.PorAplicarToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.PorAplicarToolStripMenuItem.Text = "Por Aplicar"
        '
        'ParcialmenteAplicadaToolStripMenuItem
        '
        Me.ParcialmenteAplicadaToolStripMenuItem.Name = "ParcialmenteAplicadaToolStripMenuItem"
        Me.ParcialmenteAplicadaToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.ParcialmenteAplicadaToolStripMenuItem.Text = "Parcialmente Aplicada"
        '
        'TotalmenteAplicadaToolStripMenuItem
        '
        Me.TotalmenteAplicadaToolStripMenuItem.Name = "TotalmenteAplicadaToolStripMenuItem"
        Me.TotalmenteAplicadaToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.TotalmenteAplicadaToolStripMenuItem.Text = "Totalmente Aplicada"
        '
        'MostrarTodoToolStripMenuItem
        '
        Me.MostrarTodoToolStripMenuItem.Name = "MostrarTodoToolStripMenuItem"
        Me.MostrarTodoToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MostrarTodoToolStripMenuItem.Text = "Mostrar Todo"
        '
        'lblque
        '
        Me.lblque.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblque.Name = "lblque"
        Me.lblque.Size = New System.Drawing.Size(54, 36)
        Me.lblque.Text = "No filtrar"
        '
        'txtbuscar
        '
        Me.txtbuscar.Enabled = False
        Me.txtbuscar.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtbuscar.Name = "txtbuscar"
        Me.txtbuscar.Size = New System.Drawing.Size(120, 39)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.Maroon
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(129, 36)
        Me.ToolStripLabel1.Text = "Escriba y presione Enter"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.ToolStripSeparator18, Me.ToolStripButton15, Me.ToolStripDropDownButton2, Me.ToolStripButton16})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(809, 39)
        Me.ToolStrip3.TabIndex = 224
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(186, 36)
        Me.ToolStripLabel2.Text = "Recepciones de Mercancía"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.Image = My.Resources.Resources.printer_empty
        Me.ToolStripButton15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton15.ToolTipText = "Imprimir"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.Image = My.Resources.Resources.arrow_switch
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripDropDownButton2.ToolTipText = "Exportar"
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.Image = My.Resources.Resources.door_out
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(36, 36)
        '
        'RecepcInven
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(809, 578)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip3)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RecepcInven"
        Me.Text = "Recepción de Mercancía mediante orden de Compra"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.db1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.dbhistoric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
