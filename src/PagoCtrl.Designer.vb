Partial Class PagoCtrl
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PagoCtrl))
        Me.lblpagado = New System.Windows.Forms.Label()
        Me.LBL1 = New System.Windows.Forms.Label()
        Me.lblfinal = New System.Windows.Forms.Label()
        Me.lblpgo = New System.Windows.Forms.Label()
        Me.LBLTIPO = New System.Windows.Forms.Label()
        Me.lbllocalid = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtemite = New System.Windows.Forms.Label()
        Me.txtdeudainicia = New System.Windows.Forms.Label()
        Me.txtfecha = New System.Windows.Forms.Label()
        Me.txt3 = New System.Windows.Forms.Label()
        Me.txtndoc = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblambito = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkrecibo = New System.Windows.Forms.CheckBox()
        Me.lblfila = New System.Windows.Forms.Label()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblcodigoclass = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlcash = New System.Windows.Forms.Panel()
        Me.btncash = New System.Windows.Forms.Button()
        Me.lblcash = New System.Windows.Forms.Label()
        Me.pnlotrmon = New System.Windows.Forms.Panel()
        Me.lblespecial1 = New System.Windows.Forms.Label()
        Me.btnespecial = New System.Windows.Forms.Button()
        Me.lblespecial2 = New System.Windows.Forms.Label()
        Me.lblespecial = New System.Windows.Forms.Label()
        Me.pnltrans = New System.Windows.Forms.Panel()
        Me.btnothers = New System.Windows.Forms.Button()
        Me.lblotros = New System.Windows.Forms.Label()
        Me.pnlinternacional = New System.Windows.Forms.Panel()
        Me.btninternacional = New System.Windows.Forms.Button()
        Me.lblinternacional = New System.Windows.Forms.Label()
        Me.lblotr1 = New System.Windows.Forms.Label()
        Me.lblotr2 = New System.Windows.Forms.Label()
        Me.pnlpmovil = New System.Windows.Forms.Panel()
        Me.lblpm1 = New System.Windows.Forms.Label()
        Me.lblpm2 = New System.Windows.Forms.Label()
        Me.lblpm0 = New System.Windows.Forms.Label()
        Me.btnpmovil = New System.Windows.Forms.Button()
        Me.lblpmovil = New System.Windows.Forms.Label()
        Me.pnltdebit = New System.Windows.Forms.Panel()
        Me.btndebit = New System.Windows.Forms.Button()
        Me.lbltdebit1 = New System.Windows.Forms.Label()
        Me.lbltdebit2 = New System.Windows.Forms.Label()
        Me.lbltdebit0 = New System.Windows.Forms.Label()
        Me.lbltdebit = New System.Windows.Forms.Label()
        Me.pnltcredit = New System.Windows.Forms.Panel()
        Me.btnvisa = New System.Windows.Forms.Button()
        Me.lbltcredit1 = New System.Windows.Forms.Label()
        Me.lbltcredit2 = New System.Windows.Forms.Label()
        Me.lbltcredit0 = New System.Windows.Forms.Label()
        Me.lbltcredit = New System.Windows.Forms.Label()
        Me.pnlcheques = New System.Windows.Forms.Panel()
        Me.btncheque = New System.Windows.Forms.Button()
        Me.lblcheque = New System.Windows.Forms.Label()
        Me.pnlsaldoafav = New System.Windows.Forms.Panel()
        Me.btnsaldo = New System.Windows.Forms.Button()
        Me.lbltotalafavor = New System.Windows.Forms.Label()
        Me.lblutilizado = New System.Windows.Forms.Label()
        Me.pnlretenciones = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnrettax = New System.Windows.Forms.Button()
        Me.lblreteniva = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lblpagoperfil = New System.Windows.Forms.Label()
        Me.tpl1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblentraosale = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblregistarenmoneda = New System.Windows.Forms.Label()
        Me.lblafav1 = New System.Windows.Forms.Label()
        Me.lblafav2 = New System.Windows.Forms.Label()
        Me.lblafav3 = New System.Windows.Forms.Label()
        Me.lblafavorB = New System.Windows.Forms.Label()
        Me.lblafavorC = New System.Windows.Forms.Label()
        Me.lblafavorA = New System.Windows.Forms.Label()
        Me.lblsienlaceVpos = New System.Windows.Forms.Label()
        Me.lbldet_otrnacional = New System.Windows.Forms.Label()
        Me.lbldet_internacional = New System.Windows.Forms.Label()
        Me.lbldet_pmovil = New System.Windows.Forms.Label()
        Me.lbldet_tdebit = New System.Windows.Forms.Label()
        Me.lbldet_cheques = New System.Windows.Forms.Label()
        Me.lbldet_especial = New System.Windows.Forms.Label()
        Me.lbldet_tcredit = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlcash.SuspendLayout()
        Me.pnlotrmon.SuspendLayout()
        Me.pnltrans.SuspendLayout()
        Me.pnlinternacional.SuspendLayout()
        Me.pnlpmovil.SuspendLayout()
        Me.pnltdebit.SuspendLayout()
        Me.pnltcredit.SuspendLayout()
        Me.pnlcheques.SuspendLayout()
        Me.pnlsaldoafav.SuspendLayout()
        Me.pnlretenciones.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblpagado
        '
        Me.lblpagado.BackColor = System.Drawing.Color.DimGray
        Me.lblpagado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblpagado.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpagado.ForeColor = System.Drawing.Color.Gold
        Me.lblpagado.Location = New System.Drawing.Point(241, 58)
        Me.lblpagado.Name = "lblpagado"
        Me.lblpagado.Size = New System.Drawing.Size(264, 27)
        Me.lblpagado.TabIndex = 29
        Me.lblpagado.Text = "0"
        Me.lblpagado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBL1
        '
        Me.LBL1.BackColor = System.Drawing.Color.Gainsboro
        Me.LBL1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LBL1.ForeColor = System.Drawing.Color.DimGray
        Me.LBL1.Location = New System.Drawing.Point(5, 32)
        Me.LBL1.Name = "LBL1"
        Me.LBL1.Size = New System.Drawing.Size(236, 24)
        Me.LBL1.TabIndex = 26
        Me.LBL1.Text = "Total Pendiente"
        Me.LBL1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblfinal
        '
        Me.lblfinal.BackColor = System.Drawing.Color.Gainsboro
        Me.lblfinal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblfinal.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfinal.Location = New System.Drawing.Point(241, 32)
        Me.lblfinal.Name = "lblfinal"
        Me.lblfinal.Size = New System.Drawing.Size(264, 24)
        Me.lblfinal.TabIndex = 27
        Me.lblfinal.Text = "0"
        Me.lblfinal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpgo
        '
        Me.lblpgo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblpgo.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpgo.ForeColor = System.Drawing.Color.Yellow
        Me.lblpgo.Location = New System.Drawing.Point(270, 343)
        Me.lblpgo.Name = "lblpgo"
        Me.lblpgo.Size = New System.Drawing.Size(202, 56)
        Me.lblpgo.TabIndex = 42
        Me.lblpgo.Text = "Ningun Pago"
        Me.lblpgo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBLTIPO
        '
        Me.LBLTIPO.BackColor = System.Drawing.Color.Teal
        Me.LBLTIPO.Dock = System.Windows.Forms.DockStyle.Top
        Me.LBLTIPO.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLTIPO.ForeColor = System.Drawing.Color.White
        Me.LBLTIPO.Location = New System.Drawing.Point(0, 0)
        Me.LBLTIPO.Name = "LBLTIPO"
        Me.LBLTIPO.Size = New System.Drawing.Size(701, 30)
        Me.LBLTIPO.TabIndex = 32
        Me.LBLTIPO.Text = "INGRESO"
        Me.LBLTIPO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbllocalid
        '
        Me.lbllocalid.AutoSize = True
        Me.lbllocalid.BackColor = System.Drawing.Color.Transparent
        Me.lbllocalid.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllocalid.ForeColor = System.Drawing.Color.Yellow
        Me.lbllocalid.Location = New System.Drawing.Point(7, 0)
        Me.lbllocalid.Name = "lbllocalid"
        Me.lbllocalid.Size = New System.Drawing.Size(21, 22)
        Me.lbllocalid.TabIndex = 35
        Me.lbllocalid.Text = "0"
        Me.lbllocalid.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 24)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Doc #."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(196, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 25)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "Fecha"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtemite)
        Me.GroupBox2.Controls.Add(Me.txtdeudainicia)
        Me.GroupBox2.Controls.Add(Me.txtfecha)
        Me.GroupBox2.Controls.Add(Me.txt3)
        Me.GroupBox2.Controls.Add(Me.txtndoc)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lblambito)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(5, 87)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(691, 67)
        Me.GroupBox2.TabIndex = 40
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Detalles de Documento"
        '
        'txtemite
        '
        Me.txtemite.AutoSize = True
        Me.txtemite.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtemite.Location = New System.Drawing.Point(551, 17)
        Me.txtemite.Name = "txtemite"
        Me.txtemite.Size = New System.Drawing.Size(48, 17)
        Me.txtemite.TabIndex = 105
        Me.txtemite.Text = "Doc #."
        Me.txtemite.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtdeudainicia
        '
        Me.txtdeudainicia.AutoSize = True
        Me.txtdeudainicia.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdeudainicia.Location = New System.Drawing.Point(296, 43)
        Me.txtdeudainicia.Name = "txtdeudainicia"
        Me.txtdeudainicia.Size = New System.Drawing.Size(48, 17)
        Me.txtdeudainicia.TabIndex = 104
        Me.txtdeudainicia.Text = "Doc #."
        Me.txtdeudainicia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtfecha
        '
        Me.txtfecha.AutoSize = True
        Me.txtfecha.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfecha.Location = New System.Drawing.Point(296, 20)
        Me.txtfecha.Name = "txtfecha"
        Me.txtfecha.Size = New System.Drawing.Size(48, 17)
        Me.txtfecha.TabIndex = 103
        Me.txtfecha.Text = "Doc #."
        Me.txtfecha.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt3
        '
        Me.txt3.AutoSize = True
        Me.txt3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt3.Location = New System.Drawing.Point(116, 43)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(48, 17)
        Me.txt3.TabIndex = 102
        Me.txt3.Text = "Doc #."
        Me.txt3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtndoc
        '
        Me.txtndoc.AutoSize = True
        Me.txtndoc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtndoc.Location = New System.Drawing.Point(116, 20)
        Me.txtndoc.Name = "txtndoc"
        Me.txtndoc.Size = New System.Drawing.Size(48, 17)
        Me.txtndoc.TabIndex = 101
        Me.txtndoc.Text = "Doc #."
        Me.txtndoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label9.Location = New System.Drawing.Point(410, 35)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(134, 25)
        Me.Label9.TabIndex = 100
        Me.Label9.Text = "Ambito de Documentos"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblambito
        '
        Me.lblambito.AutoSize = True
        Me.lblambito.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblambito.Location = New System.Drawing.Point(550, 40)
        Me.lblambito.Name = "lblambito"
        Me.lblambito.Size = New System.Drawing.Size(119, 17)
        Me.lblambito.TabIndex = 99
        Me.lblambito.Text = "Documento Unico"
        Me.lblambito.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(196, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 25)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Total Inicial"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 25)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Pagos Anteriores"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(478, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 25)
        Me.Label5.TabIndex = 97
        Me.Label5.Text = "Fecha"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkrecibo
        '
        Me.chkrecibo.AutoSize = True
        Me.chkrecibo.Checked = True
        Me.chkrecibo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkrecibo.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.chkrecibo.Location = New System.Drawing.Point(121, 359)
        Me.chkrecibo.Name = "chkrecibo"
        Me.chkrecibo.Size = New System.Drawing.Size(137, 23)
        Me.chkrecibo.TabIndex = 13
        Me.chkrecibo.Text = "Imprimir Recibo"
        Me.chkrecibo.UseVisualStyleBackColor = True
        '
        'lblfila
        '
        Me.lblfila.AutoSize = True
        Me.lblfila.BackColor = System.Drawing.Color.Gray
        Me.lblfila.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfila.ForeColor = System.Drawing.Color.Yellow
        Me.lblfila.Location = New System.Drawing.Point(34, 0)
        Me.lblfila.Name = "lblfila"
        Me.lblfila.Size = New System.Drawing.Size(21, 22)
        Me.lblfila.TabIndex = 44
        Me.lblfila.Text = "0"
        Me.lblfila.Visible = False
        '
        'BtnOK
        '
        Me.BtnOK.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOK.Image = My.Resources.Resources.accept
        Me.BtnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnOK.Location = New System.Drawing.Point(478, 341)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(217, 58)
        Me.BtnOK.TabIndex = 14
        Me.BtnOK.Text = "Aplicar Pago"
        Me.BtnOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = My.Resources.Resources.door_out
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(5, 340)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 59)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "Salir"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblcodigoclass
        '
        Me.lblcodigoclass.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcodigoclass.Location = New System.Drawing.Point(61, 0)
        Me.lblcodigoclass.Name = "lblcodigoclass"
        Me.lblcodigoclass.Size = New System.Drawing.Size(21, 25)
        Me.lblcodigoclass.TabIndex = 44
        Me.lblcodigoclass.Text = "0"
        Me.lblcodigoclass.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblcodigoclass.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Location = New System.Drawing.Point(5, 155)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(690, 182)
        Me.Panel1.TabIndex = 132
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlcash)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlotrmon)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnltrans)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlinternacional)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlpmovil)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnltdebit)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnltcredit)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlcheques)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlsaldoafav)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlretenciones)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 17)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(1, 1, 3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(690, 165)
        Me.FlowLayoutPanel1.TabIndex = 187
        '
        'pnlcash
        '
        Me.pnlcash.Controls.Add(Me.btncash)
        Me.pnlcash.Controls.Add(Me.lblcash)
        Me.pnlcash.Location = New System.Drawing.Point(1, 1)
        Me.pnlcash.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
        Me.pnlcash.Name = "pnlcash"
        Me.pnlcash.Size = New System.Drawing.Size(225, 39)
        Me.pnlcash.TabIndex = 184
        '
        'btncash
        '
        Me.btncash.BackColor = System.Drawing.SystemColors.Control
        Me.btncash.Dock = System.Windows.Forms.DockStyle.Left
        Me.btncash.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btncash.ForeColor = System.Drawing.Color.Black
        Me.btncash.Image = My.Resources.Resources.cash
        Me.btncash.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btncash.Location = New System.Drawing.Point(0, 0)
        Me.btncash.Name = "btncash"
        Me.btncash.Size = New System.Drawing.Size(120, 39)
        Me.btncash.TabIndex = 3
        Me.btncash.Text = "&Efectivo"
        Me.btncash.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btncash.UseVisualStyleBackColor = False
        '
        'lblcash
        '
        Me.lblcash.BackColor = System.Drawing.Color.Gainsboro
        Me.lblcash.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblcash.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblcash.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblcash.Location = New System.Drawing.Point(120, 0)
        Me.lblcash.Name = "lblcash"
        Me.lblcash.Size = New System.Drawing.Size(105, 39)
        Me.lblcash.TabIndex = 64
        Me.lblcash.Text = "0,00"
        Me.lblcash.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlotrmon
        '
        Me.pnlotrmon.Controls.Add(Me.lblespecial1)
        Me.pnlotrmon.Controls.Add(Me.btnespecial)
        Me.pnlotrmon.Controls.Add(Me.lblespecial2)
        Me.pnlotrmon.Controls.Add(Me.lblespecial)
        Me.pnlotrmon.Location = New System.Drawing.Point(230, 1)
        Me.pnlotrmon.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
        Me.pnlotrmon.Name = "pnlotrmon"
        Me.pnlotrmon.Size = New System.Drawing.Size(225, 39)
        Me.pnlotrmon.TabIndex = 185
        '
        'lblespecial1
        '
        Me.lblespecial1.BackColor = System.Drawing.SystemColors.Control
        Me.lblespecial1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblespecial1.ForeColor = System.Drawing.Color.DimGray
        Me.lblespecial1.Location = New System.Drawing.Point(123, 14)
        Me.lblespecial1.Name = "lblespecial1"
        Me.lblespecial1.Size = New System.Drawing.Size(13, 12)
        Me.lblespecial1.TabIndex = 127
        Me.lblespecial1.Text = "0,00"
        Me.lblespecial1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblespecial1.Visible = False
        '
        'btnespecial
        '
        Me.btnespecial.BackColor = System.Drawing.SystemColors.Control
        Me.btnespecial.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnespecial.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.btnespecial.ForeColor = System.Drawing.Color.Black
        Me.btnespecial.Image = My.Resources.Resources.money
        Me.btnespecial.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnespecial.Location = New System.Drawing.Point(0, 0)
        Me.btnespecial.Name = "btnespecial"
        Me.btnespecial.Size = New System.Drawing.Size(120, 39)
        Me.btnespecial.TabIndex = 4
        Me.btnespecial.Text = "Otra Moneda"
        Me.btnespecial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnespecial.UseVisualStyleBackColor = False
        '
        'lblespecial2
        '
        Me.lblespecial2.BackColor = System.Drawing.SystemColors.Control
        Me.lblespecial2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblespecial2.ForeColor = System.Drawing.Color.Maroon
        Me.lblespecial2.Location = New System.Drawing.Point(160, 14)
        Me.lblespecial2.Name = "lblespecial2"
        Me.lblespecial2.Size = New System.Drawing.Size(14, 12)
        Me.lblespecial2.TabIndex = 128
        Me.lblespecial2.Text = "0,00"
        Me.lblespecial2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblespecial2.Visible = False
        '
        'lblespecial
        '
        Me.lblespecial.BackColor = System.Drawing.Color.Gainsboro
        Me.lblespecial.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblespecial.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblespecial.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblespecial.Location = New System.Drawing.Point(120, 0)
        Me.lblespecial.Name = "lblespecial"
        Me.lblespecial.Size = New System.Drawing.Size(105, 39)
        Me.lblespecial.TabIndex = 83
        Me.lblespecial.Text = "0,00"
        Me.lblespecial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnltrans
        '
        Me.pnltrans.Controls.Add(Me.btnothers)
        Me.pnltrans.Controls.Add(Me.lblotros)
        Me.pnltrans.Location = New System.Drawing.Point(459, 1)
        Me.pnltrans.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
        Me.pnltrans.Name = "pnltrans"
        Me.pnltrans.Size = New System.Drawing.Size(225, 39)
        Me.pnltrans.TabIndex = 186
        '
        'btnothers
        '
        Me.btnothers.BackColor = System.Drawing.SystemColors.Control
        Me.btnothers.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnothers.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnothers.ForeColor = System.Drawing.Color.Black
        Me.btnothers.Image = My.Resources.Resources.otro
        Me.btnothers.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnothers.Location = New System.Drawing.Point(0, 0)
        Me.btnothers.Name = "btnothers"
        Me.btnothers.Size = New System.Drawing.Size(120, 39)
        Me.btnothers.TabIndex = 5
        Me.btnothers.Text = "&Transferencias"
        Me.btnothers.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnothers.UseVisualStyleBackColor = False
        '
        'lblotros
        '
        Me.lblotros.BackColor = System.Drawing.Color.Gainsboro
        Me.lblotros.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblotros.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblotros.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblotros.Location = New System.Drawing.Point(120, 0)
        Me.lblotros.Name = "lblotros"
        Me.lblotros.Size = New System.Drawing.Size(105, 39)
        Me.lblotros.TabIndex = 77
        Me.lblotros.Text = "0,00"
        Me.lblotros.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlinternacional
        '
        Me.pnlinternacional.Controls.Add(Me.btninternacional)
        Me.pnlinternacional.Controls.Add(Me.lblinternacional)
        Me.pnlinternacional.Controls.Add(Me.lblotr1)
        Me.pnlinternacional.Controls.Add(Me.lblotr2)
        Me.pnlinternacional.Location = New System.Drawing.Point(1, 42)
        Me.pnlinternacional.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
        Me.pnlinternacional.Name = "pnlinternacional"
        Me.pnlinternacional.Size = New System.Drawing.Size(225, 39)
        Me.pnlinternacional.TabIndex = 269
        '
        'btninternacional
        '
        Me.btninternacional.BackColor = System.Drawing.SystemColors.Control
        Me.btninternacional.Dock = System.Windows.Forms.DockStyle.Left
        Me.btninternacional.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btninternacional.ForeColor = System.Drawing.Color.Black
        Me.btninternacional.Image = My.Resources.Resources.espec
        Me.btninternacional.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btninternacional.Location = New System.Drawing.Point(0, 0)
        Me.btninternacional.Name = "btninternacional"
        Me.btninternacional.Size = New System.Drawing.Size(120, 39)
        Me.btninternacional.TabIndex = 5
        Me.btninternacional.Text = "&Internacional"
        Me.btninternacional.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btninternacional.UseVisualStyleBackColor = False
        '
        'lblinternacional
        '
        Me.lblinternacional.BackColor = System.Drawing.Color.Gainsboro
        Me.lblinternacional.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblinternacional.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblinternacional.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblinternacional.Location = New System.Drawing.Point(110, 0)
        Me.lblinternacional.Name = "lblinternacional"
        Me.lblinternacional.Size = New System.Drawing.Size(115, 39)
        Me.lblinternacional.TabIndex = 77
        Me.lblinternacional.Text = "0,00"
        Me.lblinternacional.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblotr1
        '
        Me.lblotr1.BackColor = System.Drawing.SystemColors.Control
        Me.lblotr1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblotr1.ForeColor = System.Drawing.Color.DimGray
        Me.lblotr1.Location = New System.Drawing.Point(126, 7)
        Me.lblotr1.Name = "lblotr1"
        Me.lblotr1.Size = New System.Drawing.Size(28, 25)
        Me.lblotr1.TabIndex = 131
        Me.lblotr1.Text = "0,00"
        Me.lblotr1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblotr1.Visible = False
        '
        'lblotr2
        '
        Me.lblotr2.BackColor = System.Drawing.SystemColors.Control
        Me.lblotr2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblotr2.ForeColor = System.Drawing.Color.Maroon
        Me.lblotr2.Location = New System.Drawing.Point(160, 7)
        Me.lblotr2.Name = "lblotr2"
        Me.lblotr2.Size = New System.Drawing.Size(28, 25)
        Me.lblotr2.TabIndex = 132
        Me.lblotr2.Text = "0,00"
        Me.lblotr2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblotr2.Visible = False
        '
        'pnlpmovil
        '
        Me.pnlpmovil.Controls.Add(Me.lblpm1)
        Me.pnlpmovil.Controls.Add(Me.lblpm2)
        Me.pnlpmovil.Controls.Add(Me.lblpm0)
        Me.pnlpmovil.Controls.Add(Me.btnpmovil)
        Me.pnlpmovil.Controls.Add(Me.lblpmovil)
        Me.pnlpmovil.Location = New System.Drawing.Point(230, 42)
        Me.pnlpmovil.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
        Me.pnlpmovil.Name = "pnlpmovil"
        Me.pnlpmovil.Size = New System.Drawing.Size(225, 39)
        Me.pnlpmovil.TabIndex = 187
        '
        'lblpm1
        '
        Me.lblpm1.BackColor = System.Drawing.SystemColors.Control
        Me.lblpm1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblpm1.ForeColor = System.Drawing.Color.DimGray
        Me.lblpm1.Location = New System.Drawing.Point(120, 0)
        Me.lblpm1.Name = "lblpm1"
        Me.lblpm1.Size = New System.Drawing.Size(28, 25)
        Me.lblpm1.TabIndex = 141
        Me.lblpm1.Text = "0,00"
        Me.lblpm1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpm1.Visible = False
        '
        'lblpm2
        '
        Me.lblpm2.BackColor = System.Drawing.SystemColors.Control
        Me.lblpm2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblpm2.ForeColor = System.Drawing.Color.Maroon
        Me.lblpm2.Location = New System.Drawing.Point(145, 0)
        Me.lblpm2.Name = "lblpm2"
        Me.lblpm2.Size = New System.Drawing.Size(28, 25)
        Me.lblpm2.TabIndex = 142
        Me.lblpm2.Text = "0,00"
        Me.lblpm2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpm2.Visible = False
        '
        'lblpm0
        '
        Me.lblpm0.BackColor = System.Drawing.SystemColors.Control
        Me.lblpm0.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblpm0.ForeColor = System.Drawing.Color.Maroon
        Me.lblpm0.Location = New System.Drawing.Point(179, 0)
        Me.lblpm0.Name = "lblpm0"
        Me.lblpm0.Size = New System.Drawing.Size(28, 25)
        Me.lblpm0.TabIndex = 143
        Me.lblpm0.Text = "0,00"
        Me.lblpm0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpm0.Visible = False
        '
        'btnpmovil
        '
        Me.btnpmovil.BackColor = System.Drawing.SystemColors.Control
        Me.btnpmovil.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnpmovil.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnpmovil.ForeColor = System.Drawing.Color.Black
        Me.btnpmovil.Image = My.Resources.Resources.pmovil1
        Me.btnpmovil.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnpmovil.Location = New System.Drawing.Point(0, 0)
        Me.btnpmovil.Name = "btnpmovil"
        Me.btnpmovil.Size = New System.Drawing.Size(120, 39)
        Me.btnpmovil.TabIndex = 5
        Me.btnpmovil.Text = "&Pago Movil"
        Me.btnpmovil.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnpmovil.UseVisualStyleBackColor = False
        '
        'lblpmovil
        '
        Me.lblpmovil.BackColor = System.Drawing.Color.Gainsboro
        Me.lblpmovil.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblpmovil.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblpmovil.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblpmovil.Location = New System.Drawing.Point(120, 0)
        Me.lblpmovil.Name = "lblpmovil"
        Me.lblpmovil.Size = New System.Drawing.Size(105, 39)
        Me.lblpmovil.TabIndex = 77
        Me.lblpmovil.Text = "0,00"
        Me.lblpmovil.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnltdebit
        '
        Me.pnltdebit.Controls.Add(Me.btndebit)
        Me.pnltdebit.Controls.Add(Me.lbltdebit1)
        Me.pnltdebit.Controls.Add(Me.lbltdebit2)
        Me.pnltdebit.Controls.Add(Me.lbltdebit0)
        Me.pnltdebit.Controls.Add(Me.lbltdebit)
        Me.pnltdebit.Location = New System.Drawing.Point(459, 42)
        Me.pnltdebit.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
        Me.pnltdebit.Name = "pnltdebit"
        Me.pnltdebit.Size = New System.Drawing.Size(225, 39)
        Me.pnltdebit.TabIndex = 244
        '
        'btndebit
        '
        Me.btndebit.BackColor = System.Drawing.SystemColors.Control
        Me.btndebit.Dock = System.Windows.Forms.DockStyle.Left
        Me.btndebit.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btndebit.ForeColor = System.Drawing.Color.Black
        Me.btndebit.Image = My.Resources.Resources.debit
        Me.btndebit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btndebit.Location = New System.Drawing.Point(0, 0)
        Me.btndebit.Name = "btndebit"
        Me.btndebit.Size = New System.Drawing.Size(120, 39)
        Me.btndebit.TabIndex = 7
        Me.btndebit.Text = "T. &Debito"
        Me.btndebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btndebit.UseVisualStyleBackColor = False
        '
        'lbltdebit1
        '
        Me.lbltdebit1.BackColor = System.Drawing.SystemColors.Control
        Me.lbltdebit1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbltdebit1.ForeColor = System.Drawing.Color.DimGray
        Me.lbltdebit1.Location = New System.Drawing.Point(128, 17)
        Me.lbltdebit1.Name = "lbltdebit1"
        Me.lbltdebit1.Size = New System.Drawing.Size(28, 25)
        Me.lbltdebit1.TabIndex = 129
        Me.lbltdebit1.Text = "0,00"
        Me.lbltdebit1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltdebit1.Visible = False
        '
        'lbltdebit2
        '
        Me.lbltdebit2.BackColor = System.Drawing.SystemColors.Control
        Me.lbltdebit2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbltdebit2.ForeColor = System.Drawing.Color.Maroon
        Me.lbltdebit2.Location = New System.Drawing.Point(153, 17)
        Me.lbltdebit2.Name = "lbltdebit2"
        Me.lbltdebit2.Size = New System.Drawing.Size(28, 25)
        Me.lbltdebit2.TabIndex = 130
        Me.lbltdebit2.Text = "0,00"
        Me.lbltdebit2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltdebit2.Visible = False
        '
        'lbltdebit0
        '
        Me.lbltdebit0.BackColor = System.Drawing.SystemColors.Control
        Me.lbltdebit0.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbltdebit0.ForeColor = System.Drawing.Color.Maroon
        Me.lbltdebit0.Location = New System.Drawing.Point(187, 17)
        Me.lbltdebit0.Name = "lbltdebit0"
        Me.lbltdebit0.Size = New System.Drawing.Size(28, 25)
        Me.lbltdebit0.TabIndex = 137
        Me.lbltdebit0.Text = "0,00"
        Me.lbltdebit0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltdebit0.Visible = False
        '
        'lbltdebit
        '
        Me.lbltdebit.BackColor = System.Drawing.Color.Gainsboro
        Me.lbltdebit.Dock = System.Windows.Forms.DockStyle.Right
        Me.lbltdebit.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lbltdebit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbltdebit.Location = New System.Drawing.Point(120, 0)
        Me.lbltdebit.Name = "lbltdebit"
        Me.lbltdebit.Size = New System.Drawing.Size(105, 39)
        Me.lbltdebit.TabIndex = 66
        Me.lbltdebit.Text = "0,00"
        Me.lbltdebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnltcredit
        '
        Me.pnltcredit.Controls.Add(Me.btnvisa)
        Me.pnltcredit.Controls.Add(Me.lbltcredit1)
        Me.pnltcredit.Controls.Add(Me.lbltcredit2)
        Me.pnltcredit.Controls.Add(Me.lbltcredit0)
        Me.pnltcredit.Controls.Add(Me.lbltcredit)
        Me.pnltcredit.Location = New System.Drawing.Point(1, 83)
        Me.pnltcredit.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
        Me.pnltcredit.Name = "pnltcredit"
        Me.pnltcredit.Size = New System.Drawing.Size(225, 39)
        Me.pnltcredit.TabIndex = 245
        '
        'btnvisa
        '
        Me.btnvisa.BackColor = System.Drawing.SystemColors.Control
        Me.btnvisa.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnvisa.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnvisa.ForeColor = System.Drawing.Color.Black
        Me.btnvisa.Image = My.Resources.Resources.creditcards
        Me.btnvisa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnvisa.Location = New System.Drawing.Point(0, 0)
        Me.btnvisa.Name = "btnvisa"
        Me.btnvisa.Size = New System.Drawing.Size(120, 39)
        Me.btnvisa.TabIndex = 8
        Me.btnvisa.Text = "T. &Crédito"
        Me.btnvisa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnvisa.UseVisualStyleBackColor = False
        '
        'lbltcredit1
        '
        Me.lbltcredit1.BackColor = System.Drawing.SystemColors.Control
        Me.lbltcredit1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbltcredit1.ForeColor = System.Drawing.Color.DimGray
        Me.lbltcredit1.Location = New System.Drawing.Point(120, 20)
        Me.lbltcredit1.Name = "lbltcredit1"
        Me.lbltcredit1.Size = New System.Drawing.Size(28, 25)
        Me.lbltcredit1.TabIndex = 133
        Me.lbltcredit1.Text = "0,00"
        Me.lbltcredit1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltcredit1.Visible = False
        '
        'lbltcredit2
        '
        Me.lbltcredit2.BackColor = System.Drawing.SystemColors.Control
        Me.lbltcredit2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbltcredit2.ForeColor = System.Drawing.Color.Maroon
        Me.lbltcredit2.Location = New System.Drawing.Point(145, 20)
        Me.lbltcredit2.Name = "lbltcredit2"
        Me.lbltcredit2.Size = New System.Drawing.Size(28, 25)
        Me.lbltcredit2.TabIndex = 134
        Me.lbltcredit2.Text = "0,00"
        Me.lbltcredit2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltcredit2.Visible = False
        '
        'lbltcredit0
        '
        Me.lbltcredit0.BackColor = System.Drawing.SystemColors.Control
        Me.lbltcredit0.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbltcredit0.ForeColor = System.Drawing.Color.Maroon
        Me.lbltcredit0.Location = New System.Drawing.Point(179, 19)
        Me.lbltcredit0.Name = "lbltcredit0"
        Me.lbltcredit0.Size = New System.Drawing.Size(28, 25)
        Me.lbltcredit0.TabIndex = 136
        Me.lbltcredit0.Text = "0,00"
        Me.lbltcredit0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltcredit0.Visible = False
        '
        'lbltcredit
        '
        Me.lbltcredit.BackColor = System.Drawing.Color.Gainsboro
        Me.lbltcredit.Dock = System.Windows.Forms.DockStyle.Right
        Me.lbltcredit.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lbltcredit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbltcredit.Location = New System.Drawing.Point(120, 0)
        Me.lbltcredit.Name = "lbltcredit"
        Me.lbltcredit.Size = New System.Drawing.Size(105, 39)
        Me.lbltcredit.TabIndex = 69
        Me.lbltcredit.Text = "0,00"
        Me.lbltcredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlcheques
        '
        Me.pnlcheques.Controls.Add(Me.btncheque)
        Me.pnlcheques.Controls.Add(Me.lblcheque)
        Me.pnlcheques.Location = New System.Drawing.Point(230, 83)
        Me.pnlcheques.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
        Me.pnlcheques.Name = "pnlcheques"
        Me.pnlcheques.Size = New System.Drawing.Size(225, 39)
        Me.pnlcheques.TabIndex = 246
        '
        'btncheque
        '
        Me.btncheque.BackColor = System.Drawing.SystemColors.Control
        Me.btncheque.Dock = System.Windows.Forms.DockStyle.Left
        Me.btncheque.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btncheque.ForeColor = System.Drawing.Color.Black
        Me.btncheque.Image = My.Resources.Resources.check
        Me.btncheque.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btncheque.Location = New System.Drawing.Point(0, 0)
        Me.btncheque.Name = "btncheque"
        Me.btncheque.Size = New System.Drawing.Size(120, 39)
        Me.btncheque.TabIndex = 9
        Me.btncheque.Text = "Cheq&ue"
        Me.btncheque.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btncheque.UseVisualStyleBackColor = False
        '
        'lblcheque
        '
        Me.lblcheque.BackColor = System.Drawing.Color.Gainsboro
        Me.lblcheque.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblcheque.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblcheque.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblcheque.Location = New System.Drawing.Point(120, 0)
        Me.lblcheque.Name = "lblcheque"
        Me.lblcheque.Size = New System.Drawing.Size(105, 39)
        Me.lblcheque.TabIndex = 67
        Me.lblcheque.Text = "0,00"
        Me.lblcheque.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlsaldoafav
        '
        Me.pnlsaldoafav.Controls.Add(Me.btnsaldo)
        Me.pnlsaldoafav.Controls.Add(Me.lbltotalafavor)
        Me.pnlsaldoafav.Controls.Add(Me.lblutilizado)
        Me.pnlsaldoafav.Location = New System.Drawing.Point(459, 83)
        Me.pnlsaldoafav.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
        Me.pnlsaldoafav.Name = "pnlsaldoafav"
        Me.pnlsaldoafav.Size = New System.Drawing.Size(225, 39)
        Me.pnlsaldoafav.TabIndex = 247
        '
        'btnsaldo
        '
        Me.btnsaldo.BackColor = System.Drawing.SystemColors.Control
        Me.btnsaldo.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnsaldo.Enabled = False
        Me.btnsaldo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnsaldo.ForeColor = System.Drawing.Color.Black
        Me.btnsaldo.Image = My.Resources.Resources.saldoaf
        Me.btnsaldo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnsaldo.Location = New System.Drawing.Point(0, 0)
        Me.btnsaldo.Name = "btnsaldo"
        Me.btnsaldo.Size = New System.Drawing.Size(120, 39)
        Me.btnsaldo.TabIndex = 10
        Me.btnsaldo.Text = "&Saldo a Favor"
        Me.btnsaldo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnsaldo.UseVisualStyleBackColor = False
        '
        'lbltotalafavor
        '
        Me.lbltotalafavor.BackColor = System.Drawing.Color.Maroon
        Me.lbltotalafavor.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lbltotalafavor.ForeColor = System.Drawing.Color.White
        Me.lbltotalafavor.Location = New System.Drawing.Point(120, 1)
        Me.lbltotalafavor.Name = "lbltotalafavor"
        Me.lbltotalafavor.Size = New System.Drawing.Size(105, 17)
        Me.lbltotalafavor.TabIndex = 138
        Me.lbltotalafavor.Text = "0,00"
        Me.lbltotalafavor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblutilizado
        '
        Me.lblutilizado.BackColor = System.Drawing.Color.Gainsboro
        Me.lblutilizado.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblutilizado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblutilizado.Location = New System.Drawing.Point(120, 18)
        Me.lblutilizado.Name = "lblutilizado"
        Me.lblutilizado.Size = New System.Drawing.Size(105, 20)
        Me.lblutilizado.TabIndex = 139
        Me.lblutilizado.Text = "0,00"
        Me.lblutilizado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlretenciones
        '
        Me.pnlretenciones.Controls.Add(Me.Panel13)
        Me.pnlretenciones.Controls.Add(Me.btnrettax)
        Me.pnlretenciones.Controls.Add(Me.lblreteniva)
        Me.pnlretenciones.Location = New System.Drawing.Point(1, 124)
        Me.pnlretenciones.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
        Me.pnlretenciones.Name = "pnlretenciones"
        Me.pnlretenciones.Size = New System.Drawing.Size(225, 39)
        Me.pnlretenciones.TabIndex = 248
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.Button6)
        Me.Panel13.Controls.Add(Me.Label7)
        Me.Panel13.Location = New System.Drawing.Point(230, 165)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(225, 39)
        Me.Panel13.TabIndex = 249
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(0, 0)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(120, 39)
        Me.Button6.TabIndex = 6
        Me.Button6.Text = "&Retenciones"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Gainsboro
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(120, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 39)
        Me.Label7.TabIndex = 80
        Me.Label7.Text = "0,00"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnrettax
        '
        Me.btnrettax.BackColor = System.Drawing.SystemColors.Control
        Me.btnrettax.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnrettax.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnrettax.ForeColor = System.Drawing.Color.Black
        Me.btnrettax.Image = My.Resources.Resources.retax
        Me.btnrettax.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnrettax.Location = New System.Drawing.Point(0, 0)
        Me.btnrettax.Name = "btnrettax"
        Me.btnrettax.Size = New System.Drawing.Size(120, 39)
        Me.btnrettax.TabIndex = 6
        Me.btnrettax.Text = "&Retenciones"
        Me.btnrettax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnrettax.UseVisualStyleBackColor = False
        '
        'lblreteniva
        '
        Me.lblreteniva.BackColor = System.Drawing.Color.Gainsboro
        Me.lblreteniva.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblreteniva.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblreteniva.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblreteniva.Location = New System.Drawing.Point(120, 0)
        Me.lblreteniva.Name = "lblreteniva"
        Me.lblreteniva.Size = New System.Drawing.Size(105, 39)
        Me.lblreteniva.TabIndex = 80
        Me.lblreteniva.Text = "0,00"
        Me.lblreteniva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Olive
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(690, 17)
        Me.Label14.TabIndex = 154
        Me.Label14.Text = "Medios y Formas de Pago"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl2
        '
        Me.lbl2.BackColor = System.Drawing.Color.DimGray
        Me.lbl2.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.ForeColor = System.Drawing.Color.White
        Me.lbl2.Location = New System.Drawing.Point(5, 58)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(236, 27)
        Me.lbl2.TabIndex = 134
        Me.lbl2.Text = "Total Ingreso"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpagoperfil
        '
        Me.lblpagoperfil.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpagoperfil.Location = New System.Drawing.Point(88, 0)
        Me.lblpagoperfil.Name = "lblpagoperfil"
        Me.lblpagoperfil.Size = New System.Drawing.Size(21, 25)
        Me.lblpagoperfil.TabIndex = 135
        Me.lblpagoperfil.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpagoperfil.Visible = False
        '
        'lblentraosale
        '
        Me.lblentraosale.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblentraosale.Location = New System.Drawing.Point(115, 2)
        Me.lblentraosale.Name = "lblentraosale"
        Me.lblentraosale.Size = New System.Drawing.Size(21, 25)
        Me.lblentraosale.TabIndex = 151
        Me.lblentraosale.Text = "0"
        Me.lblentraosale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblentraosale.Visible = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightGray
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Maroon
        Me.Label6.Location = New System.Drawing.Point(511, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(185, 24)
        Me.Label6.TabIndex = 166
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Black
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Gold
        Me.Label10.Location = New System.Drawing.Point(511, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(185, 27)
        Me.Label10.TabIndex = 170
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblregistarenmoneda
        '
        Me.lblregistarenmoneda.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblregistarenmoneda.Location = New System.Drawing.Point(142, 0)
        Me.lblregistarenmoneda.Name = "lblregistarenmoneda"
        Me.lblregistarenmoneda.Size = New System.Drawing.Size(21, 25)
        Me.lblregistarenmoneda.TabIndex = 173
        Me.lblregistarenmoneda.Text = "0"
        Me.lblregistarenmoneda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblregistarenmoneda.Visible = False
        '
        'lblafav1
        '
        Me.lblafav1.BackColor = System.Drawing.Color.Maroon
        Me.lblafav1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblafav1.ForeColor = System.Drawing.Color.White
        Me.lblafav1.Location = New System.Drawing.Point(216, 19)
        Me.lblafav1.Name = "lblafav1"
        Me.lblafav1.Size = New System.Drawing.Size(17, 18)
        Me.lblafav1.TabIndex = 545
        Me.lblafav1.Text = "0"
        Me.lblafav1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafav1.Visible = False
        '
        'lblafav2
        '
        Me.lblafav2.BackColor = System.Drawing.Color.Maroon
        Me.lblafav2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblafav2.ForeColor = System.Drawing.Color.White
        Me.lblafav2.Location = New System.Drawing.Point(231, 19)
        Me.lblafav2.Name = "lblafav2"
        Me.lblafav2.Size = New System.Drawing.Size(17, 18)
        Me.lblafav2.TabIndex = 544
        Me.lblafav2.Text = "0"
        Me.lblafav2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafav2.Visible = False
        '
        'lblafav3
        '
        Me.lblafav3.BackColor = System.Drawing.Color.Maroon
        Me.lblafav3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblafav3.ForeColor = System.Drawing.Color.White
        Me.lblafav3.Location = New System.Drawing.Point(249, 19)
        Me.lblafav3.Name = "lblafav3"
        Me.lblafav3.Size = New System.Drawing.Size(17, 18)
        Me.lblafav3.TabIndex = 543
        Me.lblafav3.Text = "0"
        Me.lblafav3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafav3.Visible = False
        '
        'lblafavorB
        '
        Me.lblafavorB.BackColor = System.Drawing.Color.Silver
        Me.lblafavorB.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblafavorB.ForeColor = System.Drawing.Color.White
        Me.lblafavorB.Location = New System.Drawing.Point(213, 0)
        Me.lblafavorB.Name = "lblafavorB"
        Me.lblafavorB.Size = New System.Drawing.Size(17, 18)
        Me.lblafavorB.TabIndex = 542
        Me.lblafavorB.Text = "0"
        Me.lblafavorB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafavorB.Visible = False
        '
        'lblafavorC
        '
        Me.lblafavorC.BackColor = System.Drawing.Color.Silver
        Me.lblafavorC.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblafavorC.ForeColor = System.Drawing.Color.White
        Me.lblafavorC.Location = New System.Drawing.Point(228, 0)
        Me.lblafavorC.Name = "lblafavorC"
        Me.lblafavorC.Size = New System.Drawing.Size(17, 18)
        Me.lblafavorC.TabIndex = 541
        Me.lblafavorC.Text = "0"
        Me.lblafavorC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafavorC.Visible = False
        '
        'lblafavorA
        '
        Me.lblafavorA.BackColor = System.Drawing.Color.Silver
        Me.lblafavorA.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblafavorA.ForeColor = System.Drawing.Color.White
        Me.lblafavorA.Location = New System.Drawing.Point(246, 0)
        Me.lblafavorA.Name = "lblafavorA"
        Me.lblafavorA.Size = New System.Drawing.Size(17, 18)
        Me.lblafavorA.TabIndex = 540
        Me.lblafavorA.Text = "0"
        Me.lblafavorA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblafavorA.Visible = False
        '
        'lblsienlaceVpos
        '
        Me.lblsienlaceVpos.BackColor = System.Drawing.Color.Black
        Me.lblsienlaceVpos.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsienlaceVpos.ForeColor = System.Drawing.Color.Red
        Me.lblsienlaceVpos.Location = New System.Drawing.Point(628, 5)
        Me.lblsienlaceVpos.Name = "lblsienlaceVpos"
        Me.lblsienlaceVpos.Size = New System.Drawing.Size(23, 18)
        Me.lblsienlaceVpos.TabIndex = 547
        Me.lblsienlaceVpos.Text = "0"
        Me.lblsienlaceVpos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblsienlaceVpos.Visible = False
        '
        'lbldet_otrnacional
        '
        Me.lbldet_otrnacional.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldet_otrnacional.ForeColor = System.Drawing.Color.Red
        Me.lbldet_otrnacional.Location = New System.Drawing.Point(517, 1)
        Me.lbldet_otrnacional.Name = "lbldet_otrnacional"
        Me.lbldet_otrnacional.Size = New System.Drawing.Size(23, 18)
        Me.lbldet_otrnacional.TabIndex = 554
        Me.lbldet_otrnacional.Text = "vincular"
        Me.lbldet_otrnacional.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldet_otrnacional.Visible = False
        '
        'lbldet_internacional
        '
        Me.lbldet_internacional.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldet_internacional.ForeColor = System.Drawing.Color.Red
        Me.lbldet_internacional.Location = New System.Drawing.Point(494, 11)
        Me.lbldet_internacional.Name = "lbldet_internacional"
        Me.lbldet_internacional.Size = New System.Drawing.Size(23, 18)
        Me.lbldet_internacional.TabIndex = 553
        Me.lbldet_internacional.Text = "vincular"
        Me.lbldet_internacional.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldet_internacional.Visible = False
        '
        'lbldet_pmovil
        '
        Me.lbldet_pmovil.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldet_pmovil.ForeColor = System.Drawing.Color.Red
        Me.lbldet_pmovil.Location = New System.Drawing.Point(470, 11)
        Me.lbldet_pmovil.Name = "lbldet_pmovil"
        Me.lbldet_pmovil.Size = New System.Drawing.Size(23, 18)
        Me.lbldet_pmovil.TabIndex = 552
        Me.lbldet_pmovil.Text = "vincular"
        Me.lbldet_pmovil.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldet_pmovil.Visible = False
        '
        'lbldet_tdebit
        '
        Me.lbldet_tdebit.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldet_tdebit.ForeColor = System.Drawing.Color.Red
        Me.lbldet_tdebit.Location = New System.Drawing.Point(470, -1)
        Me.lbldet_tdebit.Name = "lbldet_tdebit"
        Me.lbldet_tdebit.Size = New System.Drawing.Size(23, 18)
        Me.lbldet_tdebit.TabIndex = 550
        Me.lbldet_tdebit.Text = "vincular"
        Me.lbldet_tdebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldet_tdebit.Visible = False
        '
        'lbldet_cheques
        '
        Me.lbldet_cheques.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldet_cheques.ForeColor = System.Drawing.Color.Red
        Me.lbldet_cheques.Location = New System.Drawing.Point(561, 0)
        Me.lbldet_cheques.Name = "lbldet_cheques"
        Me.lbldet_cheques.Size = New System.Drawing.Size(23, 18)
        Me.lbldet_cheques.TabIndex = 548
        Me.lbldet_cheques.Text = "lblcheckvinc"
        Me.lbldet_cheques.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldet_cheques.Visible = False
        '
        'lbldet_especial
        '
        Me.lbldet_especial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldet_especial.ForeColor = System.Drawing.Color.Red
        Me.lbldet_especial.Location = New System.Drawing.Point(540, 0)
        Me.lbldet_especial.Name = "lbldet_especial"
        Me.lbldet_especial.Size = New System.Drawing.Size(23, 18)
        Me.lbldet_especial.TabIndex = 549
        Me.lbldet_especial.Text = "vincular"
        Me.lbldet_especial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldet_especial.Visible = False
        '
        'lbldet_tcredit
        '
        Me.lbldet_tcredit.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldet_tcredit.ForeColor = System.Drawing.Color.Red
        Me.lbldet_tcredit.Location = New System.Drawing.Point(494, 0)
        Me.lbldet_tcredit.Name = "lbldet_tcredit"
        Me.lbldet_tcredit.Size = New System.Drawing.Size(23, 18)
        Me.lbldet_tcredit.TabIndex = 551
        Me.lbldet_tcredit.Text = "vincular"
        Me.lbldet_tcredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldet_tcredit.Visible = False
        '
        'PagoCtrl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(701, 402)
        Me.Controls.Add(Me.lbldet_otrnacional)
        Me.Controls.Add(Me.lbldet_internacional)
        Me.Controls.Add(Me.lbldet_pmovil)
        Me.Controls.Add(Me.lbldet_tdebit)
        Me.Controls.Add(Me.lbldet_cheques)
        Me.Controls.Add(Me.lbldet_especial)
        Me.Controls.Add(Me.lbldet_tcredit)
        Me.Controls.Add(Me.lblsienlaceVpos)
        Me.Controls.Add(Me.lblafav1)
        Me.Controls.Add(Me.lblafav2)
        Me.Controls.Add(Me.lblafav3)
        Me.Controls.Add(Me.lblafavorB)
        Me.Controls.Add(Me.lblafavorC)
        Me.Controls.Add(Me.lblafavorA)
        Me.Controls.Add(Me.lblregistarenmoneda)
        Me.Controls.Add(Me.lblfinal)
        Me.Controls.Add(Me.lblpagado)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblentraosale)
        Me.Controls.Add(Me.lblpagoperfil)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblcodigoclass)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.lblfila)
        Me.Controls.Add(Me.chkrecibo)
        Me.Controls.Add(Me.lblpgo)
        Me.Controls.Add(Me.lbllocalid)
        Me.Controls.Add(Me.LBLTIPO)
        Me.Controls.Add(Me.LBL1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PagoCtrl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Control de Pagos y Cobros Internos"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlcash.ResumeLayout(False)
        Me.pnlotrmon.ResumeLayout(False)
        Me.pnltrans.ResumeLayout(False)
        Me.pnlinternacional.ResumeLayout(False)
        Me.pnlpmovil.ResumeLayout(False)
        Me.pnltdebit.ResumeLayout(False)
        Me.pnltcredit.ResumeLayout(False)
        Me.pnlcheques.ResumeLayout(False)
        Me.pnlsaldoafav.ResumeLayout(False)
        Me.pnlretenciones.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
