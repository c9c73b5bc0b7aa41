Partial Class CajaInfp
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CajaInfp))
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.TlNew = New System.Windows.Forms.ToolStripButton()
        Me.tlstart = New System.Windows.Forms.ToolStripButton()
        Me.tlpausa = New System.Windows.Forms.ToolStripButton()
        Me.tlend = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlupdate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tllock = New System.Windows.Forms.ToolStripDropDownButton()
        Me.DesbloquearMesasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesbloquearBarrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesbloquearDeliveryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesbloquearQuickSaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlx = New System.Windows.Forms.ToolStripButton()
        Me.tlzeta = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlaumentar = New System.Windows.Forms.ToolStripDropDownButton()
        Me.AumentarFondoDeCajaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlrestar = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu1i = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu2i = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu3i = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeclararUnGastoDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ImpresionNormalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpresiónMinimaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EquipoFiscalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlexport = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtfondocaja3 = New System.Windows.Forms.Label()
        Me.txtfondocaja2 = New System.Windows.Forms.Label()
        Me.txtfondocaja1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblstatusoperador = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DbTrasancciones = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lblentra1 = New System.Windows.Forms.Label()
        Me.lblsale1 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.lblentra2 = New System.Windows.Forms.Label()
        Me.lblsale2 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblentra3 = New System.Windows.Forms.Label()
        Me.lblsale3 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TblCuadre = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.TxtMonto = New System.Windows.Forms.TextBox()
        Me.CmbMedio = New System.Windows.Forms.ComboBox()
        Me.DbCuadre = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblJ3 = New System.Windows.Forms.Label()
        Me.LblJ2 = New System.Windows.Forms.Label()
        Me.LblJ1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.LblX3 = New System.Windows.Forms.Label()
        Me.LblX2 = New System.Windows.Forms.Label()
        Me.LblX1 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Dbcash = New System.Windows.Forms.DataGridView()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtvalorxx = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtcant = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblTotaldenomina = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblcantbilletes = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.DbHistoric = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.date1 = New System.Windows.Forms.DateTimePicker()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DbHistoricCuadre = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LbHist3 = New System.Windows.Forms.Label()
        Me.LbHist2 = New System.Windows.Forms.Label()
        Me.LbHist1 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.TlEditCuadre = New System.Windows.Forms.ToolStripButton()
        Me.lblwhat = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlcancel = New System.Windows.Forms.ToolStripButton()
        Me.BtnAddMedio = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.TlRemoveUNo = New System.Windows.Forms.ToolStripButton()
        Me.TlRemoveAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.TlCopiar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlcheck = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.CmbEstation = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.CmbOperador = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.lblSessonActive = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlexit = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblcomprueba = New System.Windows.Forms.Label()
        Me.pict1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LblStatusSession = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblidsesion = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LblStatusText = New System.Windows.Forms.Label()
        Me.lblinicia = New System.Windows.Forms.Label()
        Me.lbltermina = New System.Windows.Forms.Label()
        Me.ToolStrip3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DbTrasancciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TblCuadre.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.DbCuadre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.Dbcash, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.DbHistoric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.DbHistoricCuadre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pict1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip3
        '
        Me.ToolStrip3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStrip3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlNew, Me.tlstart, Me.tlpausa, Me.tlend, Me.ToolStripSeparator13, Me.ToolStripSeparator3, Me.tlupdate, Me.ToolStripSeparator14, Me.ToolStripSeparator9, Me.tllock, Me.ToolStripSeparator5, Me.tlx, Me.tlzeta, Me.ToolStripSeparator4, Me.tlaumentar, Me.tlrestar, Me.ToolStripButton1, Me.ToolStripButton2, Me.tlexport})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 39)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(755, 39)
        Me.ToolStrip3.Stretch = True
        Me.ToolStrip3.TabIndex = 325
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'TlNew
        '
        Me.TlNew.Image = My.Resources.Resources.page_white
        Me.TlNew.Name = "TlNew"
        Me.TlNew.Size = New System.Drawing.Size(75, 36)
        Me.TlNew.Text = "Nueva"
        Me.TlNew.ToolTipText = "Crea una nueva Sesión y Operador"
        '
        'tlstart
        '
        Me.tlstart.Enabled = False
        Me.tlstart.Image = My.Resources.Resources.control_play_blue
        Me.tlstart.Name = "tlstart"
        Me.tlstart.Size = New System.Drawing.Size(74, 36)
        Me.tlstart.Text = "Iniciar"
        Me.tlstart.ToolTipText = "Iniciar turno de Operador"
        '
        'tlpausa
        '
        Me.tlpausa.Enabled = False
        Me.tlpausa.Image = My.Resources.Resources.control_pause_blue
        Me.tlpausa.Name = "tlpausa"
        Me.tlpausa.Size = New System.Drawing.Size(77, 36)
        Me.tlpausa.Text = "Pausar"
        Me.tlpausa.ToolTipText = "Pausa el turno del Operador"
        '
        'tlend
        '
        Me.tlend.Enabled = False
        Me.tlend.Image = My.Resources.Resources.control_stop_blue
        Me.tlend.Name = "tlend"
        Me.tlend.Size = New System.Drawing.Size(86, 36)
        Me.tlend.Text = "Finalizar"
        Me.tlend.ToolTipText = "Finalizar turno de Operador"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'tlupdate
        '
        Me.tlupdate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlupdate.Enabled = False
        Me.tlupdate.Image = My.Resources.Resources.control_repeat
        Me.tlupdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlupdate.Name = "tlupdate"
        Me.tlupdate.Size = New System.Drawing.Size(36, 36)
        Me.tlupdate.ToolTipText = "Actualiza"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 39)
        '
        'tllock
        '
        Me.tllock.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tllock.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DesbloquearMesasToolStripMenuItem, Me.DesbloquearBarrasToolStripMenuItem, Me.DesbloquearDeliveryToolStripMenuItem, Me.DesbloquearQuickSaleToolStripMenuItem})
        Me.tllock.Image = My.Resources.Resources.key_go
        Me.tllock.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tllock.Name = "tllock"
        Me.tllock.Size = New System.Drawing.Size(45, 36)
        Me.tllock.Text = "ToolStripDropDownButton1"
        Me.tllock.ToolTipText = "Desbloquear funciones"
        Me.tllock.Visible = False
        '
        'DesbloquearMesasToolStripMenuItem
        '
        Me.DesbloquearMesasToolStripMenuItem.Name = "DesbloquearMesasToolStripMenuItem"
        Me.DesbloquearMesasToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.DesbloquearMesasToolStripMenuItem.Text = "Desbloquear Mesas"
        '
        'DesbloquearBarrasToolStripMenuItem
        '
        Me.DesbloquearBarrasToolStripMenuItem.Name = "DesbloquearBarrasToolStripMenuItem"
        Me.DesbloquearBarrasToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.DesbloquearBarrasToolStripMenuItem.Text = "Desbloquear Barras"
        '
        'DesbloquearDeliveryToolStripMenuItem
        '
        Me.DesbloquearDeliveryToolStripMenuItem.Name = "DesbloquearDeliveryToolStripMenuItem"
        Me.DesbloquearDeliveryToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.DesbloquearDeliveryToolStripMenuItem.Text = "Desbloquear Delivery"
        '
        'DesbloquearQuickSaleToolStripMenuItem
        '
        Me.DesbloquearQuickSaleToolStripMenuItem.Name = "DesbloquearQuickSaleToolStripMenuItem"
        Me.DesbloquearQuickSaleToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.DesbloquearQuickSaleToolStripMenuItem.Text = "Desbloquear QuickSale"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 39)
        '
        'tlx
        '
        Me.tlx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlx.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlx.ForeColor = System.Drawing.Color.DarkRed
        Me.tlx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlx.Name = "tlx"
        Me.tlx.Size = New System.Drawing.Size(28, 36)
        Me.tlx.Text = "X"
        Me.tlx.ToolTipText = "Imprimir Reporte X"
        '
        'tlzeta
        '
        Me.tlzeta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlzeta.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlzeta.ForeColor = System.Drawing.Color.DarkRed
        Me.tlzeta.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlzeta.Name = "tlzeta"
        Me.tlzeta.Size = New System.Drawing.Size(28, 36)
        Me.tlzeta.Text = "Z"
        Me.tlzeta.ToolTipText = "Imprimir Reporte Z"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'tlaumentar
        '
        Me.tlaumentar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AumentarFondoDeCajaToolStripMenuItem})
        Me.tlaumentar.Image = My.Resources.Resources.coins_add
        Me.tlaumentar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlaumentar.Name = "tlaumentar"
        Me.tlaumentar.Size = New System.Drawing.Size(45, 36)
        Me.tlaumentar.ToolTipText = "Opciones de ingreso de fondos"
        '
        'AumentarFondoDeCajaToolStripMenuItem
        '
        Me.AumentarFondoDeCajaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu1, Me.Mnu2, Me.Mnu3})
        Me.AumentarFondoDeCajaToolStripMenuItem.Name = "AumentarFondoDeCajaToolStripMenuItem"
        Me.AumentarFondoDeCajaToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.AumentarFondoDeCajaToolStripMenuItem.Text = "Establecer fondo fijo de Caja"
        '
        'Mnu1
        '
        Me.Mnu1.Name = "Mnu1"
        Me.Mnu1.Size = New System.Drawing.Size(122, 22)
        Me.Mnu1.Text = "MOneda "
        '
        'Mnu2
        '
        Me.Mnu2.Name = "Mnu2"
        Me.Mnu2.Size = New System.Drawing.Size(122, 22)
        Me.Mnu2.Text = "MOneda "
        '
        'Mnu3
        '
        Me.Mnu3.Name = "Mnu3"
        Me.Mnu3.Size = New System.Drawing.Size(122, 22)
        Me.Mnu3.Text = "sddd"
        '
        'tlrestar
        '
        Me.tlrestar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripSeparator2, Me.DeclararUnGastoDeToolStripMenuItem})
        Me.tlrestar.Image = My.Resources.Resources.coins_delete
        Me.tlrestar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlrestar.Name = "tlrestar"
        Me.tlrestar.Size = New System.Drawing.Size(45, 36)
        Me.tlrestar.ToolTipText = "Opciones de retiro de fondos"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu1i, Me.Mnu2i, Me.Mnu3i})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(239, 22)
        Me.ToolStripMenuItem2.Text = "Disminuir fondo de Caja"
        '
        'Mnu1i
        '
        Me.Mnu1i.Name = "Mnu1i"
        Me.Mnu1i.Size = New System.Drawing.Size(122, 22)
        Me.Mnu1i.Text = "MOneda "
        '
        'Mnu2i
        '
        Me.Mnu2i.Name = "Mnu2i"
        Me.Mnu2i.Size = New System.Drawing.Size(122, 22)
        Me.Mnu2i.Text = "MOneda "
        '
        'Mnu3i
        '
        Me.Mnu3i.Name = "Mnu3i"
        Me.Mnu3i.Size = New System.Drawing.Size(122, 22)
        Me.Mnu3i.Text = "sddd"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(236, 6)
        '
        'DeclararUnGastoDeToolStripMenuItem
        '
        Me.DeclararUnGastoDeToolStripMenuItem.Name = "DeclararUnGastoDeToolStripMenuItem"
        Me.DeclararUnGastoDeToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.DeclararUnGastoDeToolStripMenuItem.Text = "Egreso por Gasto Extraordinario"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.help_here
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "Ayuda sobre este módulo"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImpresionNormalToolStripMenuItem, Me.ImpresiónMinimaToolStripMenuItem, Me.ToolStripMenuItem1, Me.EquipoFiscalToolStripMenuItem})
        Me.ToolStripButton2.Image = My.Resources.Resources.printer_empty
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(45, 36)
        Me.ToolStripButton2.ToolTipText = "Metodo de Impresión"
        '
        'ImpresionNormalToolStripMenuItem
        '
        Me.ImpresionNormalToolStripMenuItem.Name = "ImpresionNormalToolStripMenuItem"
        Me.ImpresionNormalToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ImpresionNormalToolStripMenuItem.Text = "Impresion Normal"
        '
        'ImpresiónMinimaToolStripMenuItem
        '
        Me.ImpresiónMinimaToolStripMenuItem.Name = "ImpresiónMinimaToolStripMenuItem"
        Me.ImpresiónMinimaToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ImpresiónMinimaToolStripMenuItem.Text = "Impresión Ticket"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(184, 22)
        Me.ToolStripMenuItem1.Text = "Impresión Ticket Mini"
        '
        'EquipoFiscalToolStripMenuItem
        '
        Me.EquipoFiscalToolStripMenuItem.Enabled = False
        Me.EquipoFiscalToolStripMenuItem.Name = "EquipoFiscalToolStripMenuItem"
        Me.EquipoFiscalToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.EquipoFiscalToolStripMenuItem.Text = "Equipo Fiscal"
        '
        'tlexport
        '
        Me.tlexport.Image = My.Resources.Resources.arrow_switch
        Me.tlexport.Name = "tlexport"
        Me.tlexport.Size = New System.Drawing.Size(36, 36)
        Me.tlexport.ToolTipText = "Exportar"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.txtfondocaja3)
        Me.GroupBox2.Controls.Add(Me.txtfondocaja2)
        Me.GroupBox2.Controls.Add(Me.txtfondocaja1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(4, 62)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(569, 99)
        Me.GroupBox2.TabIndex = 333
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Fondos fijos de Caja"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(324, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(239, 72)
        Me.Label9.TabIndex = 441
        Me.Label9.Text = "Determina los montos Fijos disponibles en el cajón de dinero como parte de manejo" &
    " de los cambios."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(13, 21)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(70, 70)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 378
        Me.PictureBox1.TabStop = False
        '
        'txtfondocaja3
        '
        Me.txtfondocaja3.BackColor = System.Drawing.Color.Gainsboro
        Me.txtfondocaja3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfondocaja3.Location = New System.Drawing.Point(171, 69)
        Me.txtfondocaja3.Name = "txtfondocaja3"
        Me.txtfondocaja3.Size = New System.Drawing.Size(147, 23)
        Me.txtfondocaja3.TabIndex = 376
        Me.txtfondocaja3.Text = "0"
        Me.txtfondocaja3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtfondocaja2
        '
        Me.txtfondocaja2.BackColor = System.Drawing.Color.Gainsboro
        Me.txtfondocaja2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfondocaja2.Location = New System.Drawing.Point(171, 45)
        Me.txtfondocaja2.Name = "txtfondocaja2"
        Me.txtfondocaja2.Size = New System.Drawing.Size(147, 23)
        Me.txtfondocaja2.TabIndex = 375
        Me.txtfondocaja2.Text = "0"
        Me.txtfondocaja2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtfondocaja1
        '
        Me.txtfondocaja1.BackColor = System.Drawing.Color.Gainsboro
        Me.txtfondocaja1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfondocaja1.Location = New System.Drawing.Point(171, 21)
        Me.txtfondocaja1.Name = "txtfondocaja1"
        Me.txtfondocaja1.Size = New System.Drawing.Size(147, 23)
        Me.txtfondocaja1.TabIndex = 374
        Me.txtfondocaja1.Text = "0"
        Me.txtfondocaja1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(89, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 21)
        Me.Label4.TabIndex = 332
        Me.Label4.Text = "Moneda 1"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(89, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 21)
        Me.Label5.TabIndex = 330
        Me.Label5.Text = "Moneda 1"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(89, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 21)
        Me.Label6.TabIndex = 328
        Me.Label6.Text = "Moneda 1"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblstatusoperador
        '
        Me.lblstatusoperador.BackColor = System.Drawing.Color.Gainsboro
        Me.lblstatusoperador.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstatusoperador.Location = New System.Drawing.Point(678, 11)
        Me.lblstatusoperador.Name = "lblstatusoperador"
        Me.lblstatusoperador.Size = New System.Drawing.Size(18, 10)
        Me.lblstatusoperador.TabIndex = 332
        Me.lblstatusoperador.Text = "0"
        Me.lblstatusoperador.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblstatusoperador.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 173)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(749, 378)
        Me.TabControl1.TabIndex = 335
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(741, 350)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Transacciones Extraordinarias"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DbTrasancciones, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(735, 344)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(729, 22)
        Me.Label2.TabIndex = 378
        Me.Label2.Text = "Detalla las transacciones que afectaron el total en caja"
        '
        'DbTrasancciones
        '
        Me.DbTrasancciones.AllowUserToAddRows = False
        Me.DbTrasancciones.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.DbTrasancciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DbTrasancciones.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        Me.DbTrasancciones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DbTrasancciones.Location = New System.Drawing.Point(3, 25)
        Me.DbTrasancciones.MultiSelect = False
        Me.DbTrasancciones.Name = "DbTrasancciones"
        Me.DbTrasancciones.ReadOnly = True
        Me.DbTrasancciones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DbTrasancciones.Size = New System.Drawing.Size(729, 254)
        Me.DbTrasancciones.TabIndex = 5
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Descripcion"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 280
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 7
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label42, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblentra1, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblsale1, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label34, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblentra2, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblsale2, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label44, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblentra3, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblsale3, 6, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 285)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(729, 56)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label12.Location = New System.Drawing.Point(3, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(114, 28)
        Me.Label12.TabIndex = 378
        Me.Label12.Text = "Entradas"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(3, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 28)
        Me.Label1.TabIndex = 377
        Me.Label1.Text = "Salidas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Me.Label42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label42.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label42.Location = New System.Drawing.Point(123, 0)
        Me.Label42.Name = "Label42"
        Me.TableLayoutPanel2.SetRowSpan(Me.Label42, 2)
        Me.Label42.Size = New System.Drawing.Size(64, 56)
        Me.Label42.TabIndex = 381
        Me.Label42.Text = "Bs"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblentra1
        '
        Me.lblentra1.BackColor = System.Drawing.Color.Gainsboro
        Me.lblentra1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblentra1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblentra1.Location = New System.Drawing.Point(193, 0)
        Me.lblentra1.Name = "lblentra1"
        Me.lblentra1.Size = New System.Drawing.Size(127, 28)
        Me.lblentra1.TabIndex = 377
        Me.lblentra1.Text = "0"
        Me.lblentra1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblsale1
        '
        Me.lblsale1.BackColor = System.Drawing.Color.Gainsboro
        Me.lblsale1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblsale1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsale1.Location = New System.Drawing.Point(193, 28)
        Me.lblsale1.Name = "lblsale1"
        Me.lblsale1.Size = New System.Drawing.Size(127, 28)
        Me.lblsale1.TabIndex = 376
        Me.lblsale1.Text = "0"
        Me.lblsale1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label34.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label34.Location = New System.Drawing.Point(326, 0)
        Me.Label34.Name = "Label34"
        Me.TableLayoutPanel2.SetRowSpan(Me.Label34, 2)
        Me.Label34.Size = New System.Drawing.Size(64, 56)
        Me.Label34.TabIndex = 378
        Me.Label34.Text = "Bs"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblentra2
        '
        Me.lblentra2.BackColor = System.Drawing.Color.Gainsboro
        Me.lblentra2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblentra2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblentra2.Location = New System.Drawing.Point(396, 0)
        Me.lblentra2.Name = "lblentra2"
        Me.lblentra2.Size = New System.Drawing.Size(127, 28)
        Me.lblentra2.TabIndex = 377
        Me.lblentra2.Text = "0"
        Me.lblentra2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblsale2
        '
        Me.lblsale2.BackColor = System.Drawing.Color.Gainsboro
        Me.lblsale2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblsale2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsale2.Location = New System.Drawing.Point(396, 28)
        Me.lblsale2.Name = "lblsale2"
        Me.lblsale2.Size = New System.Drawing.Size(127, 28)
        Me.lblsale2.TabIndex = 375
        Me.lblsale2.Text = "0"
        Me.lblsale2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label44
        '
        Me.Label44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label44.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label44.Location = New System.Drawing.Point(529, 0)
        Me.Label44.Name = "Label44"
        Me.TableLayoutPanel2.SetRowSpan(Me.Label44, 2)
        Me.Label44.Size = New System.Drawing.Size(64, 56)
        Me.Label44.TabIndex = 378
        Me.Label44.Text = "Bs"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblentra3
        '
        Me.lblentra3.BackColor = System.Drawing.Color.Gainsboro
        Me.lblentra3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblentra3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblentra3.Location = New System.Drawing.Point(599, 0)
        Me.lblentra3.Name = "lblentra3"
        Me.lblentra3.Size = New System.Drawing.Size(127, 28)
        Me.lblentra3.TabIndex = 377
        Me.lblentra3.Text = "0"
        Me.lblentra3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblsale3
        '
        Me.lblsale3.BackColor = System.Drawing.Color.Gainsboro
        Me.lblsale3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblsale3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsale3.Location = New System.Drawing.Point(599, 28)
        Me.lblsale3.Name = "lblsale3"
        Me.lblsale3.Size = New System.Drawing.Size(127, 28)
        Me.lblsale3.TabIndex = 374
        Me.lblsale3.Text = "0"
        Me.lblsale3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.TabControl2)
        Me.TabPage1.Controls.Add(Me.ToolStrip2)
        Me.TabPage1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(741, 350)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Cuadre de Caja"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl2.Location = New System.Drawing.Point(3, 42)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(735, 305)
        Me.TabControl2.TabIndex = 469
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.TblCuadre)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(727, 277)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Cuadre Actual"
        '
        'TblCuadre
        '
        Me.TblCuadre.ColumnCount = 1
        Me.TblCuadre.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TblCuadre.Controls.Add(Me.Panel7, 0, 0)
        Me.TblCuadre.Controls.Add(Me.DbCuadre, 0, 1)
        Me.TblCuadre.Controls.Add(Me.TableLayoutPanel5, 0, 2)
        Me.TblCuadre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TblCuadre.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TblCuadre.Location = New System.Drawing.Point(3, 3)
        Me.TblCuadre.Name = "TblCuadre"
        Me.TblCuadre.RowCount = 3
        Me.TblCuadre.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TblCuadre.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TblCuadre.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TblCuadre.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TblCuadre.Size = New System.Drawing.Size(721, 271)
        Me.TblCuadre.TabIndex = 1
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Controls.Add(Me.Label78)
        Me.Panel7.Controls.Add(Me.Label79)
        Me.Panel7.Controls.Add(Me.TxtMonto)
        Me.Panel7.Controls.Add(Me.CmbMedio)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Enabled = False
        Me.Panel7.Location = New System.Drawing.Point(3, 3)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(715, 59)
        Me.Panel7.TabIndex = 417
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label18.ForeColor = System.Drawing.Color.Gray
        Me.Label18.Location = New System.Drawing.Point(495, 25)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(157, 25)
        Me.Label18.TabIndex = 379
        Me.Label18.Text = "Luego Pulse Incluir"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label78.ForeColor = System.Drawing.Color.Maroon
        Me.Label78.Location = New System.Drawing.Point(356, 3)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(125, 20)
        Me.Label78.TabIndex = 416
        Me.Label78.Text = "Escriba el Monto"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label79.ForeColor = System.Drawing.Color.Maroon
        Me.Label79.Location = New System.Drawing.Point(12, 3)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(205, 20)
        Me.Label79.TabIndex = 1
        Me.Label79.Text = "Seleccione el medio de Pago"
        '
        'TxtMonto
        '
        Me.TxtMonto.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.TxtMonto.Location = New System.Drawing.Point(356, 25)
        Me.TxtMonto.MaxLength = 15
        Me.TxtMonto.Name = "TxtMonto"
        Me.TxtMonto.Size = New System.Drawing.Size(133, 27)
        Me.TxtMonto.TabIndex = 377
        Me.TxtMonto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmbMedio
        '
        Me.CmbMedio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMedio.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.CmbMedio.FormattingEnabled = True
        Me.CmbMedio.Location = New System.Drawing.Point(8, 24)
        Me.CmbMedio.Name = "CmbMedio"
        Me.CmbMedio.Size = New System.Drawing.Size(342, 28)
        Me.CmbMedio.TabIndex = 3
        '
        'DbCuadre
        '
        Me.DbCuadre.AllowUserToAddRows = False
        Me.DbCuadre.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.DbCuadre.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DbCuadre.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3})
        Me.DbCuadre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DbCuadre.Location = New System.Drawing.Point(3, 68)
        Me.DbCuadre.MultiSelect = False
        Me.DbCuadre.Name = "DbCuadre"
        Me.DbCuadre.ReadOnly = True
        Me.DbCuadre.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DbCuadre.Size = New System.Drawing.Size(715, 142)
        Me.DbCuadre.TabIndex = 5
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Descripcion"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 280
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 6
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 97.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.Controls.Add(Me.LblJ3, 5, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LblJ2, 3, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LblJ1, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label13, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label37, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label48, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LblX3, 5, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LblX2, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LblX1, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label62, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 216)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(715, 52)
        Me.TableLayoutPanel5.TabIndex = 7
        '
        'LblJ3
        '
        Me.LblJ3.BackColor = System.Drawing.Color.Gainsboro
        Me.LblJ3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblJ3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblJ3.Location = New System.Drawing.Point(558, 26)
        Me.LblJ3.Name = "LblJ3"
        Me.LblJ3.Size = New System.Drawing.Size(154, 26)
        Me.LblJ3.TabIndex = 442
        Me.LblJ3.Text = "0"
        Me.LblJ3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblJ2
        '
        Me.LblJ2.BackColor = System.Drawing.Color.Gainsboro
        Me.LblJ2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblJ2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblJ2.Location = New System.Drawing.Point(329, 26)
        Me.LblJ2.Name = "LblJ2"
        Me.LblJ2.Size = New System.Drawing.Size(153, 26)
        Me.LblJ2.TabIndex = 378
        Me.LblJ2.Text = "0"
        Me.LblJ2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblJ1
        '
        Me.LblJ1.BackColor = System.Drawing.Color.Gainsboro
        Me.LblJ1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblJ1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblJ1.Location = New System.Drawing.Point(100, 26)
        Me.LblJ1.Name = "LblJ1"
        Me.LblJ1.Size = New System.Drawing.Size(153, 26)
        Me.LblJ1.TabIndex = 442
        Me.LblJ1.Text = "0"
        Me.LblJ1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label13.Location = New System.Drawing.Point(3, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(91, 26)
        Me.Label13.TabIndex = 382
        Me.Label13.Text = "+ Fondo Fijo"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label37.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label37.Location = New System.Drawing.Point(488, 0)
        Me.Label37.Name = "Label37"
        Me.TableLayoutPanel5.SetRowSpan(Me.Label37, 2)
        Me.Label37.Size = New System.Drawing.Size(64, 52)
        Me.Label37.TabIndex = 378
        Me.Label37.Text = "Bs"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label48
        '
        Me.Label48.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label48.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label48.Location = New System.Drawing.Point(259, 0)
        Me.Label48.Name = "Label48"
        Me.TableLayoutPanel5.SetRowSpan(Me.Label48, 2)
        Me.Label48.Size = New System.Drawing.Size(64, 52)
        Me.Label48.TabIndex = 381
        Me.Label48.Text = "Bs"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblX3
        '
        Me.LblX3.BackColor = System.Drawing.Color.Gainsboro
        Me.LblX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblX3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblX3.Location = New System.Drawing.Point(558, 0)
        Me.LblX3.Name = "LblX3"
        Me.LblX3.Size = New System.Drawing.Size(154, 26)
        Me.LblX3.TabIndex = 377
        Me.LblX3.Text = "0"
        Me.LblX3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblX2
        '
        Me.LblX2.BackColor = System.Drawing.Color.Gainsboro
        Me.LblX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblX2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblX2.Location = New System.Drawing.Point(329, 0)
        Me.LblX2.Name = "LblX2"
        Me.LblX2.Size = New System.Drawing.Size(153, 26)
        Me.LblX2.TabIndex = 377
        Me.LblX2.Text = "0"
        Me.LblX2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblX1
        '
        Me.LblX1.BackColor = System.Drawing.Color.Gainsboro
        Me.LblX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblX1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblX1.Location = New System.Drawing.Point(100, 0)
        Me.LblX1.Name = "LblX1"
        Me.LblX1.Size = New System.Drawing.Size(153, 26)
        Me.LblX1.TabIndex = 377
        Me.LblX1.Text = "0"
        Me.LblX1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label62.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label62.Location = New System.Drawing.Point(3, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(91, 26)
        Me.Label62.TabIndex = 378
        Me.Label62.Text = "Totales"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel9)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(727, 277)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "Cálculo de Efectivo"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Dbcash, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel11, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel10, 0, 2)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 3
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(721, 271)
        Me.TableLayoutPanel9.TabIndex = 2
        '
        'Dbcash
        '
        Me.Dbcash.AllowUserToAddRows = False
        Me.Dbcash.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.Dbcash.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dbcash.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6})
        Me.Dbcash.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dbcash.Location = New System.Drawing.Point(3, 40)
        Me.Dbcash.MultiSelect = False
        Me.Dbcash.Name = "Dbcash"
        Me.Dbcash.ReadOnly = True
        Me.Dbcash.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dbcash.Size = New System.Drawing.Size(715, 186)
        Me.Dbcash.TabIndex = 14
        '
        'Column6
        '
        Me.Column6.HeaderText = "Descripcion"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 280
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 5
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 126.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 121.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.Label22, 2, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Label20, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.txtvalorxx, 3, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Label21, 4, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.txtcant, 1, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(715, 31)
        Me.TableLayoutPanel11.TabIndex = 378
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Maroon
        Me.Label22.Location = New System.Drawing.Point(147, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(120, 31)
        Me.Label22.TabIndex = 443
        Me.Label22.Text = "Denominación"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Maroon
        Me.Label20.Location = New System.Drawing.Point(3, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 31)
        Me.Label20.TabIndex = 442
        Me.Label20.Text = "Unidades"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtvalorxx
        '
        Me.txtvalorxx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtvalorxx.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtvalorxx.Location = New System.Drawing.Point(273, 3)
        Me.txtvalorxx.MaxLength = 15
        Me.txtvalorxx.Name = "txtvalorxx"
        Me.txtvalorxx.Size = New System.Drawing.Size(115, 25)
        Me.txtvalorxx.TabIndex = 51
        Me.txtvalorxx.Text = "0"
        Me.txtvalorxx.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.Gray
        Me.Label21.Location = New System.Drawing.Point(394, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(318, 31)
        Me.Label21.TabIndex = 378
        Me.Label21.Text = "Pulse Incluir para calcular"
        '
        'txtcant
        '
        Me.txtcant.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtcant.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcant.Location = New System.Drawing.Point(85, 3)
        Me.txtcant.MaxLength = 5
        Me.txtcant.Name = "txtcant"
        Me.txtcant.Size = New System.Drawing.Size(56, 25)
        Me.txtcant.TabIndex = 3
        Me.txtcant.Text = "0"
        Me.txtcant.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 4
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 158.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel10.Controls.Add(Me.LblTotaldenomina, 3, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Label26, 2, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.lblcantbilletes, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Label30, 0, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(3, 232)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(715, 36)
        Me.TableLayoutPanel10.TabIndex = 7
        '
        'LblTotaldenomina
        '
        Me.LblTotaldenomina.BackColor = System.Drawing.Color.Gainsboro
        Me.LblTotaldenomina.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTotaldenomina.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotaldenomina.Location = New System.Drawing.Point(507, 0)
        Me.LblTotaldenomina.Name = "LblTotaldenomina"
        Me.LblTotaldenomina.Size = New System.Drawing.Size(205, 36)
        Me.LblTotaldenomina.TabIndex = 378
        Me.LblTotaldenomina.Text = "0"
        Me.LblTotaldenomina.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label26.Location = New System.Drawing.Point(349, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(152, 36)
        Me.Label26.TabIndex = 381
        Me.Label26.Text = "Total Denominación"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblcantbilletes
        '
        Me.lblcantbilletes.BackColor = System.Drawing.Color.Gainsboro
        Me.lblcantbilletes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblcantbilletes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcantbilletes.Location = New System.Drawing.Point(138, 0)
        Me.lblcantbilletes.Name = "lblcantbilletes"
        Me.lblcantbilletes.Size = New System.Drawing.Size(205, 36)
        Me.lblcantbilletes.TabIndex = 377
        Me.lblcantbilletes.Text = "0"
        Me.lblcantbilletes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label30.Location = New System.Drawing.Point(3, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(129, 36)
        Me.Label30.TabIndex = 378
        Me.Label30.Text = "Total Unidades"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(727, 277)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Históricos de Turnos"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.DbHistoric, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.TableLayoutPanel8, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(721, 271)
        Me.TableLayoutPanel7.TabIndex = 3
        '
        'DbHistoric
        '
        Me.DbHistoric.AllowUserToAddRows = False
        Me.DbHistoric.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.DbHistoric.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DbHistoric.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2})
        Me.DbHistoric.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DbHistoric.Location = New System.Drawing.Point(3, 39)
        Me.DbHistoric.MultiSelect = False
        Me.DbHistoric.Name = "DbHistoric"
        Me.DbHistoric.ReadOnly = True
        Me.DbHistoric.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DbHistoric.Size = New System.Drawing.Size(715, 229)
        Me.DbHistoric.TabIndex = 5
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Descripcion"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 280
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 4
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 119.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Label7, 3, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.date1, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(715, 30)
        Me.TableLayoutPanel8.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Maroon
        Me.Label8.Location = New System.Drawing.Point(3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 30)
        Me.Label8.TabIndex = 442
        Me.Label8.Text = "Mes-Año"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(226, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(486, 30)
        Me.Label7.TabIndex = 378
        Me.Label7.Text = "Histórico de turnos"
        '
        'date1
        '
        Me.date1.CustomFormat = "MM/yyyy"
        Me.date1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.date1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.date1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.date1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.date1.Location = New System.Drawing.Point(92, 3)
        Me.date1.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.date1.Name = "date1"
        Me.date1.Size = New System.Drawing.Size(113, 25)
        Me.date1.TabIndex = 443
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage7.Location = New System.Drawing.Point(4, 24)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(727, 277)
        Me.TabPage7.TabIndex = 3
        Me.TabPage7.Text = "Cuadre Histórico"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.DbHistoricCuadre, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel6, 0, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(721, 271)
        Me.TableLayoutPanel4.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(715, 22)
        Me.Label3.TabIndex = 378
        Me.Label3.Text = "Historico de cuadre seleccionado" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'DbHistoricCuadre
        '
        Me.DbHistoricCuadre.AllowUserToAddRows = False
        Me.DbHistoricCuadre.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.DbHistoricCuadre.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DbHistoricCuadre.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4})
        Me.DbHistoricCuadre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DbHistoricCuadre.Location = New System.Drawing.Point(3, 25)
        Me.DbHistoricCuadre.MultiSelect = False
        Me.DbHistoricCuadre.Name = "DbHistoricCuadre"
        Me.DbHistoricCuadre.ReadOnly = True
        Me.DbHistoricCuadre.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DbHistoricCuadre.Size = New System.Drawing.Size(715, 201)
        Me.DbHistoricCuadre.TabIndex = 5
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Descripcion"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 280
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 6
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label10, 4, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label11, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.LbHist3, 5, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.LbHist2, 3, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.LbHist1, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label17, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 232)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(715, 36)
        Me.TableLayoutPanel6.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(479, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 36)
        Me.Label10.TabIndex = 378
        Me.Label10.Text = "Bs"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(241, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 36)
        Me.Label11.TabIndex = 381
        Me.Label11.Text = "Bs"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LbHist3
        '
        Me.LbHist3.BackColor = System.Drawing.Color.Gainsboro
        Me.LbHist3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LbHist3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbHist3.Location = New System.Drawing.Point(549, 0)
        Me.LbHist3.Name = "LbHist3"
        Me.LbHist3.Size = New System.Drawing.Size(163, 36)
        Me.LbHist3.TabIndex = 377
        Me.LbHist3.Text = "0"
        Me.LbHist3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LbHist2
        '
        Me.LbHist2.BackColor = System.Drawing.Color.Gainsboro
        Me.LbHist2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LbHist2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbHist2.Location = New System.Drawing.Point(311, 0)
        Me.LbHist2.Name = "LbHist2"
        Me.LbHist2.Size = New System.Drawing.Size(162, 36)
        Me.LbHist2.TabIndex = 377
        Me.LbHist2.Text = "0"
        Me.LbHist2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LbHist1
        '
        Me.LbHist1.BackColor = System.Drawing.Color.Gainsboro
        Me.LbHist1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LbHist1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbHist1.Location = New System.Drawing.Point(73, 0)
        Me.LbHist1.Name = "LbHist1"
        Me.LbHist1.Size = New System.Drawing.Size(162, 36)
        Me.LbHist1.TabIndex = 377
        Me.LbHist1.Text = "0"
        Me.LbHist1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label17.Location = New System.Drawing.Point(3, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 36)
        Me.Label17.TabIndex = 378
        Me.Label17.Text = "Totales"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStrip2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlEditCuadre, Me.lblwhat, Me.ToolStripSeparator17, Me.tlcancel, Me.BtnAddMedio, Me.ToolStripSeparator18, Me.TlRemoveUNo, Me.TlRemoveAll, Me.ToolStripSeparator19, Me.TlCopiar, Me.ToolStripSeparator1, Me.ToolStripSeparator12, Me.tlcheck})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(735, 39)
        Me.ToolStrip2.Stretch = True
        Me.ToolStrip2.TabIndex = 465
        '
        'TlEditCuadre
        '
        Me.TlEditCuadre.Image = My.Resources.Resources.style_edit
        Me.TlEditCuadre.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlEditCuadre.Name = "TlEditCuadre"
        Me.TlEditCuadre.Size = New System.Drawing.Size(73, 36)
        Me.TlEditCuadre.Text = "Editar"
        Me.TlEditCuadre.ToolTipText = "Editar el Cuadre de Caja"
        '
        'lblwhat
        '
        Me.lblwhat.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblwhat.ForeColor = System.Drawing.Color.Maroon
        Me.lblwhat.Name = "lblwhat"
        Me.lblwhat.Size = New System.Drawing.Size(88, 36)
        Me.lblwhat.Text = "Ninguna acción"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 39)
        '
        'tlcancel
        '
        Me.tlcancel.Enabled = False
        Me.tlcancel.Image = My.Resources.Resources.diskcancel
        Me.tlcancel.Name = "tlcancel"
        Me.tlcancel.Size = New System.Drawing.Size(128, 36)
        Me.tlcancel.Text = "Cancelar edición"
        Me.tlcancel.ToolTipText = "Cancelar Cambios"
        '
        'BtnAddMedio
        '
        Me.BtnAddMedio.Enabled = False
        Me.BtnAddMedio.Image = My.Resources.Resources.add
        Me.BtnAddMedio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAddMedio.Name = "BtnAddMedio"
        Me.BtnAddMedio.Size = New System.Drawing.Size(75, 36)
        Me.BtnAddMedio.Text = "Incluir"
        Me.BtnAddMedio.ToolTipText = "Incluir Datos"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 39)
        '
        'TlRemoveUNo
        '
        Me.TlRemoveUNo.Enabled = False
        Me.TlRemoveUNo.Image = My.Resources.Resources.delete1
        Me.TlRemoveUNo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlRemoveUNo.Name = "TlRemoveUNo"
        Me.TlRemoveUNo.Size = New System.Drawing.Size(36, 36)
        Me.TlRemoveUNo.ToolTipText = "Remover Selección"
        '
        'TlRemoveAll
        '
        Me.TlRemoveAll.Enabled = False
        Me.TlRemoveAll.Image = My.Resources.Resources.deleteii
        Me.TlRemoveAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlRemoveAll.Name = "TlRemoveAll"
        Me.TlRemoveAll.Size = New System.Drawing.Size(36, 36)
        Me.TlRemoveAll.ToolTipText = "Remover todo"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 39)
        '
        'TlCopiar
        '
        Me.TlCopiar.Enabled = False
        Me.TlCopiar.Image = My.Resources.Resources.saldoaf
        Me.TlCopiar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlCopiar.Name = "TlCopiar"
        Me.TlCopiar.Size = New System.Drawing.Size(77, 36)
        Me.TlCopiar.Text = "Copiar"
        Me.TlCopiar.ToolTipText = "Copiar Total en Cuadre"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 39)
        '
        'tlcheck
        '
        Me.tlcheck.Enabled = False
        Me.tlcheck.Image = My.Resources.Resources.accept
        Me.tlcheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlcheck.Name = "tlcheck"
        Me.tlcheck.Size = New System.Drawing.Size(101, 36)
        Me.tlcheck.Text = "Comprobar"
        Me.tlcheck.ToolTipText = "Comprueba el Cuadre de Caja"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.CmbEstation, Me.ToolStripLabel2, Me.CmbOperador, Me.ToolStripSeparator15, Me.ToolStripLabel3, Me.lblSessonActive, Me.ToolStripSeparator6, Me.ToolStripSeparator11, Me.tlexit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(755, 39)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 336
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.Maroon
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(50, 36)
        Me.ToolStripLabel1.Text = "Estación"
        '
        'CmbEstation
        '
        Me.CmbEstation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbEstation.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CmbEstation.Name = "CmbEstation"
        Me.CmbEstation.Size = New System.Drawing.Size(150, 39)
        Me.CmbEstation.Sorted = True
        Me.CmbEstation.ToolTipText = "Nuevo Cuadre de Caja"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel2.ForeColor = System.Drawing.Color.Maroon
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(57, 36)
        Me.ToolStripLabel2.Text = "Operador"
        '
        'CmbOperador
        '
        Me.CmbOperador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbOperador.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CmbOperador.Name = "CmbOperador"
        Me.CmbOperador.Size = New System.Drawing.Size(150, 39)
        Me.CmbOperador.Sorted = True
        Me.CmbOperador.ToolTipText = "Nuevo Cuadre de Caja"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel3.ForeColor = System.Drawing.Color.Maroon
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(41, 36)
        Me.ToolStripLabel3.Text = "Sesión"
        '
        'lblSessonActive
        '
        Me.lblSessonActive.AutoSize = False
        Me.lblSessonActive.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblSessonActive.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblSessonActive.Name = "lblSessonActive"
        Me.lblSessonActive.Size = New System.Drawing.Size(130, 36)
        Me.lblSessonActive.Text = "No Definido"
        Me.lblSessonActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 39)
        '
        'tlexit
        '
        Me.tlexit.Image = My.Resources.Resources.door_out
        Me.tlexit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlexit.Name = "tlexit"
        Me.tlexit.Size = New System.Drawing.Size(36, 36)
        Me.tlexit.ToolTipText = "Cerrar esta Ventana"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblcomprueba)
        Me.GroupBox1.Controls.Add(Me.pict1)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(579, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(154, 99)
        Me.GroupBox1.TabIndex = 376
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Comprobación"
        '
        'lblcomprueba
        '
        Me.lblcomprueba.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblcomprueba.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcomprueba.Location = New System.Drawing.Point(3, 75)
        Me.lblcomprueba.Name = "lblcomprueba"
        Me.lblcomprueba.Size = New System.Drawing.Size(148, 21)
        Me.lblcomprueba.TabIndex = 329
        Me.lblcomprueba.Text = "Sin Ejecutar"
        Me.lblcomprueba.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pict1
        '
        Me.pict1.Image = My.Resources.Resources._error
        Me.pict1.Location = New System.Drawing.Point(49, 24)
        Me.pict1.Name = "pict1"
        Me.pict1.Size = New System.Drawing.Size(37, 36)
        Me.pict1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pict1.TabIndex = 215
        Me.pict1.TabStop = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 78)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(755, 554)
        Me.TableLayoutPanel3.TabIndex = 377
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox3)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(749, 164)
        Me.Panel3.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LblStatusSession)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.lblidsesion)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.LblStatusText)
        Me.GroupBox3.Controls.Add(Me.lblinicia)
        Me.GroupBox3.Controls.Add(Me.lblstatusoperador)
        Me.GroupBox3.Controls.Add(Me.lbltermina)
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(729, 56)
        Me.GroupBox3.TabIndex = 377
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Datos de Sesión"
        '
        'LblStatusSession
        '
        Me.LblStatusSession.AutoSize = True
        Me.LblStatusSession.BackColor = System.Drawing.Color.Transparent
        Me.LblStatusSession.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.LblStatusSession.Location = New System.Drawing.Point(481, 15)
        Me.LblStatusSession.Name = "LblStatusSession"
        Me.LblStatusSession.Size = New System.Drawing.Size(27, 12)
        Me.LblStatusSession.TabIndex = 448
        Me.LblStatusSession.Text = "Final:"
        Me.LblStatusSession.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label16.Location = New System.Drawing.Point(287, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 12)
        Me.Label16.TabIndex = 447
        Me.Label16.Text = "Inicio:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label15.Location = New System.Drawing.Point(142, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 12)
        Me.Label15.TabIndex = 446
        Me.Label15.Text = "Status:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblidsesion
        '
        Me.lblidsesion.BackColor = System.Drawing.Color.Transparent
        Me.lblidsesion.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblidsesion.Location = New System.Drawing.Point(68, 28)
        Me.lblidsesion.Name = "lblidsesion"
        Me.lblidsesion.Size = New System.Drawing.Size(58, 11)
        Me.lblidsesion.TabIndex = 445
        Me.lblidsesion.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label14.Location = New System.Drawing.Point(15, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 12)
        Me.Label14.TabIndex = 444
        Me.Label14.Text = "Id Sesión:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblStatusText
        '
        Me.LblStatusText.AutoSize = True
        Me.LblStatusText.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblStatusText.ForeColor = System.Drawing.Color.Maroon
        Me.LblStatusText.Location = New System.Drawing.Point(140, 27)
        Me.LblStatusText.Name = "LblStatusText"
        Me.LblStatusText.Size = New System.Drawing.Size(89, 21)
        Me.LblStatusText.TabIndex = 443
        Me.LblStatusText.Text = "Finalizado"
        '
        'lblinicia
        '
        Me.lblinicia.BackColor = System.Drawing.Color.Transparent
        Me.lblinicia.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinicia.ForeColor = System.Drawing.Color.Maroon
        Me.lblinicia.Location = New System.Drawing.Point(285, 28)
        Me.lblinicia.Name = "lblinicia"
        Me.lblinicia.Size = New System.Drawing.Size(180, 23)
        Me.lblinicia.TabIndex = 438
        Me.lblinicia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbltermina
        '
        Me.lbltermina.BackColor = System.Drawing.Color.Transparent
        Me.lbltermina.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltermina.ForeColor = System.Drawing.Color.Maroon
        Me.lbltermina.Location = New System.Drawing.Point(481, 28)
        Me.lbltermina.Name = "lbltermina"
        Me.lbltermina.Size = New System.Drawing.Size(180, 23)
        Me.lbltermina.TabIndex = 441
        Me.lbltermina.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CajaInfp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(755, 632)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.ToolStrip3)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CajaInfp"
        Me.Text = "Sesiones de Operadores"
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.DbTrasancciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TblCuadre.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.DbCuadre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        CType(Me.Dbcash, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        CType(Me.DbHistoric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        CType(Me.DbHistoricCuadre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.pict1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
