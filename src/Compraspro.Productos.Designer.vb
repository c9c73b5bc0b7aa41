Partial Class Compraspro
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Compraspro))
        Me.GroupBox13.Text = "Costos Indirectos"
        Me.PictureBox4.Image = My.Resources.Resources.help_here
        Me.PictureBox4.Location = New System.Drawing.Point(178, 39)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 215
        Me.PictureBox4.TabStop = False
        Me.Label93.AutoSize = True
        Me.Label93.BackColor = System.Drawing.Color.Transparent
        Me.Label93.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.Location = New System.Drawing.Point(6, 20)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(133, 17)
        Me.Label93.TabIndex = 195
        Me.Label93.Text = "Afectan a Documento"
        Me.Label131.BackColor = System.Drawing.Color.DimGray
        Me.Label131.ForeColor = System.Drawing.Color.Gold
        Me.Label131.Location = New System.Drawing.Point(9, 40)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(68, 24)
        Me.Label131.TabIndex = 195
        Me.Label131.Text = "%"
        Me.Label131.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtindirec.Location = New System.Drawing.Point(78, 40)
        Me.txtindirec.MaxLength = 12
        Me.txtindirec.Name = "txtindirec"
        Me.txtindirec.Size = New System.Drawing.Size(99, 25)
        Me.txtindirec.TabIndex = 17
        Me.txtindirec.Tag = "."
        Me.txtindirec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Panel4.Controls.Add(Me.Label76)
        Me.Panel4.Controls.Add(Me.Label29)
        Me.Panel4.Controls.Add(Me.Label49)
        Me.Panel4.Controls.Add(Me.linklabelbase)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 429)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(807, 105)
        Me.Panel4.TabIndex = 1

        Me.Label76.BackColor = System.Drawing.Color.Gainsboro
        Me.Label76.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.ForeColor = System.Drawing.Color.Maroon
        Me.Label76.Location = New System.Drawing.Point(146, 27)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(635, 18)
        Me.Label76.TabIndex = 224
        Me.Label76.Text = "Descuentos o Ajustes directos sobre la Base Imponible "
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Maroon
        Me.Label29.Location = New System.Drawing.Point(146, 46)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(635, 50)
        Me.Label29.TabIndex = 225
        Me.Label29.Text = resources.GetString("Label29.Text")
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label49.ForeColor = System.Drawing.Color.DarkRed
        Me.Label49.Location = New System.Drawing.Point(4, 24)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(127, 72)
        Me.Label49.TabIndex = 223
        Me.Label49.Text = "Descuentos directos sobre la base imponible sin afectar costos."
        '
        'linklabelbase
        '
        Me.linklabelbase.AutoSize = True
        Me.linklabelbase.Cursor = System.Windows.Forms.Cursors.Hand
        Me.linklabelbase.Dock = System.Windows.Forms.DockStyle.Top
        Me.linklabelbase.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linklabelbase.Location = New System.Drawing.Point(0, 0)
        Me.linklabelbase.Name = "linklabelbase"
        Me.linklabelbase.Size = New System.Drawing.Size(306, 17)
        Me.linklabelbase.TabIndex = 220
        Me.linklabelbase.TabStop = True
        Me.linklabelbase.Text = "5. Descuentos y Ajustes sobre la base imponible"

        '
        'TabPage5
        '
        Me.TabPage5.AutoScroll = True
        Me.TabPage5.Controls.Add(Me.PictureBox6)
        Me.TabPage5.Controls.Add(Me.Label206)
        Me.TabPage5.Controls.Add(Me.Label205)
        Me.TabPage5.Controls.Add(Me.Label204)
        Me.TabPage5.Controls.Add(Me.Label5)
        Me.TabPage5.Controls.Add(Me.txtdeposito10)
        Me.TabPage5.Controls.Add(Me.Label38)
        Me.TabPage5.Controls.Add(Me.txtdeposito9)
        Me.TabPage5.Controls.Add(Me.Label39)
        Me.TabPage5.Controls.Add(Me.Label57)
        Me.TabPage5.Controls.Add(Me.txtdeposito6)
        Me.TabPage5.Controls.Add(Me.Label198)
        Me.TabPage5.Controls.Add(Me.txtdeposito7)
        Me.TabPage5.Controls.Add(Me.txtdeposito8)
        Me.TabPage5.Controls.Add(Me.Label200)
        Me.TabPage5.Controls.Add(Me.txtdeposito5)
        Me.TabPage5.Controls.Add(Me.Label201)
        Me.TabPage5.Controls.Add(Me.txtdeposito4)
        Me.TabPage5.Controls.Add(Me.Label202)
        Me.TabPage5.Controls.Add(Me.txtexistencia)
        Me.TabPage5.Controls.Add(Me.Label203)
        Me.TabPage5.Controls.Add(Me.txtdeposito1)
        Me.TabPage5.Controls.Add(Me.txtdeposito2)
        Me.TabPage5.Controls.Add(Me.txtdeposito3)
        Me.TabPage5.Controls.Add(Me.grptyc)
        Me.TabPage5.Controls.Add(Me.lblmtpledcto)
        Me.TabPage5.Controls.Add(Me.lbldesd)
        Me.TabPage5.Controls.Add(Me.lbldesc)
        Me.TabPage5.Controls.Add(Me.lbldesb)
        Me.TabPage5.Controls.Add(Me.lbldesa)
        Me.TabPage5.Controls.Add(Me.btndescascade)
        Me.TabPage5.Controls.Add(Me.lblsubdeparta)
        Me.TabPage5.Controls.Add(Me.lbldeparta)
        Me.TabPage5.Controls.Add(Me.LinkLabel11)
        Me.TabPage5.Controls.Add(Me.lblpaneloc)
        Me.TabPage5.Controls.Add(Me.LinkLabel10)
        Me.TabPage5.Controls.Add(Me.LinkLabel9)
        Me.TabPage5.Controls.Add(Me.LinkLabel8)
        Me.TabPage5.Controls.Add(Me.LinkLabel7)
        Me.TabPage5.Controls.Add(Me.LinkLabel6)
        Me.TabPage5.Controls.Add(Me.lbldicepor)
        Me.TabPage5.Controls.Add(Me.lbltermina)
        Me.TabPage5.Controls.Add(Me.Label23)
        Me.TabPage5.Controls.Add(Me.lblvoypor)
        Me.TabPage5.Controls.Add(Me.lbltscambio)
        Me.TabPage5.Controls.Add(Me.lblclonmoeda)
        Me.TabPage5.Controls.Add(Me.Label159)
        Me.TabPage5.Controls.Add(Me.Label155)
        Me.TabPage5.Controls.Add(Me.Label51)
        Me.TabPage5.Controls.Add(Me.Label153)
        Me.TabPage5.Controls.Add(Me.lblpcosto1)
        Me.TabPage5.Controls.Add(Me.Label136)
        Me.TabPage5.Controls.Add(Me.Label158)
        Me.TabPage5.Controls.Add(Me.lblcostofacttrans)
        Me.TabPage5.Controls.Add(Me.lblmoneor)
        Me.TabPage5.Controls.Add(Me.Label154)
        Me.TabPage5.Controls.Add(Me.lblconquecosto)
        Me.TabPage5.Controls.Add(Me.Label150)
        Me.TabPage5.Controls.Add(Me.Label152)
        Me.TabPage5.Controls.Add(Me.lblmoneoficial)
        Me.TabPage5.Controls.Add(Me.Label123)
        Me.TabPage5.Controls.Add(Me.lblcostob)
        Me.TabPage5.Controls.Add(Me.lblCostoOtrMoney)
        Me.TabPage5.Controls.Add(Me.chktasses)
        Me.TabPage5.Controls.Add(Me.Label97)
        Me.TabPage5.Controls.Add(Me.Label73)
        Me.TabPage5.Controls.Add(Me.Label8)
        Me.TabPage5.Controls.Add(Me.lblconquemon)
        Me.TabPage5.Controls.Add(Me.Label71)
        Me.TabPage5.Controls.Add(Me.Label61)
        Me.TabPage5.Controls.Add(Me.lblcostoa)
        Me.TabPage5.Controls.Add(Me.Label54)
        Me.TabPage5.Controls.Add(Me.Label43)
        Me.TabPage5.Controls.Add(Me.lblivapventa)
        Me.TabPage5.Controls.Add(Me.Label44)
        Me.TabPage5.Controls.Add(Me.lblqtyempaque)
        Me.TabPage5.Controls.Add(Me.Label42)
        Me.TabPage5.Controls.Add(Me.Label41)
        Me.TabPage5.Controls.Add(Me.lblalinvent)
        Me.TabPage5.Controls.Add(Me.btnagregaprod)
        Me.TabPage5.Controls.Add(Me.Label134)
        Me.TabPage5.Controls.Add(Me.Label56)
        Me.TabPage5.Controls.Add(Me.lblexantes)
        Me.TabPage5.Controls.Add(Me.Label7)
        Me.TabPage5.Controls.Add(Me.Label34)
        Me.TabPage5.Controls.Add(Me.Label100)
        Me.TabPage5.Controls.Add(Me.lblderiva)
        Me.TabPage5.Controls.Add(Me.lbltotexis)
        Me.TabPage5.Controls.Add(Me.lblcostofullMain)
        Me.TabPage5.Controls.Add(Me.Label36)
        Me.TabPage5.Controls.Add(Me.Label37)
        Me.TabPage5.Controls.Add(Me.cmbivacompra)
        Me.TabPage5.Controls.Add(Me.Label35)
        Me.TabPage5.Controls.Add(Me.Label32)
        Me.TabPage5.Controls.Add(Me.Label27)
        Me.TabPage5.Controls.Add(Me.Label1)
        Me.TabPage5.Controls.Add(Me.txtotroscostos)
        Me.TabPage5.Controls.Add(Me.lblcostofact)
        Me.TabPage5.Controls.Add(Me.txtdescribe)
        Me.TabPage5.Controls.Add(Me.txttipo)
        Me.TabPage5.Controls.Add(Me.txtmide)
        Me.TabPage5.Controls.Add(Me.Label4)
        Me.TabPage5.Controls.Add(Me.lblref)
        Me.TabPage5.Controls.Add(Me.lbloldcode)
        Me.TabPage5.Controls.Add(Me.Label30)
        Me.TabPage5.Controls.Add(Me.Label10)
        Me.TabPage5.Controls.Add(Me.Label33)
        Me.TabPage5.Controls.Add(Me.Label60)
        Me.TabPage5.Controls.Add(Me.lblp5)
        Me.TabPage5.Controls.Add(Me.lblcv5)
        Me.TabPage5.Controls.Add(Me.lblp4)
        Me.TabPage5.Controls.Add(Me.lblcv4)
        Me.TabPage5.Controls.Add(Me.lblp3)
        Me.TabPage5.Controls.Add(Me.lblcv3)
        Me.TabPage5.Controls.Add(Me.lblp2)
        Me.TabPage5.Controls.Add(Me.lblcv2)
        Me.TabPage5.Controls.Add(Me.txtpr5)
        Me.TabPage5.Controls.Add(Me.Label2)
        Me.TabPage5.Controls.Add(Me.Label28)
        Me.TabPage5.Controls.Add(Me.Label40)
        Me.TabPage5.Controls.Add(Me.Label99)
        Me.TabPage5.Controls.Add(Me.Label141)
        Me.TabPage5.Controls.Add(Me.txtprecio3)
        Me.TabPage5.Controls.Add(Me.txtprecio4)
        Me.TabPage5.Controls.Add(Me.txtpr3)
        Me.TabPage5.Controls.Add(Me.txtpr4)
        Me.TabPage5.Controls.Add(Me.txtprecio2)
        Me.TabPage5.Controls.Add(Me.Label142)
        Me.TabPage5.Controls.Add(Me.txtpr2)
        Me.TabPage5.Controls.Add(Me.Label169)
        Me.TabPage5.Controls.Add(Me.Label180)
        Me.TabPage5.Controls.Add(Me.lblpreciop2)
        Me.TabPage5.Controls.Add(Me.txtprecio5)
        Me.TabPage5.Controls.Add(Me.lblpreciop3)
        Me.TabPage5.Controls.Add(Me.Label183)
        Me.TabPage5.Controls.Add(Me.lblpreciop4)
        Me.TabPage5.Controls.Add(Me.Label184)
        Me.TabPage5.Controls.Add(Me.lblpreciop5)
        Me.TabPage5.Controls.Add(Me.Label185)
        Me.TabPage5.Controls.Add(Me.Label186)
        Me.TabPage5.Controls.Add(Me.lblmonedasem)
        Me.TabPage5.Controls.Add(Me.lblp1)
        Me.TabPage5.Controls.Add(Me.lblcv1)
        Me.TabPage5.Controls.Add(Me.Label182)
        Me.TabPage5.Controls.Add(Me.txtpr1)
        Me.TabPage5.Controls.Add(Me.Label148)
        Me.TabPage5.Controls.Add(Me.Label151)
        Me.TabPage5.Controls.Add(Me.Label175)
        Me.TabPage5.Controls.Add(Me.Label176)
        Me.TabPage5.Controls.Add(Me.Label177)
        Me.TabPage5.Controls.Add(Me.Label179)
        Me.TabPage5.Controls.Add(Me.txtprecio1)
        Me.TabPage5.Controls.Add(Me.lblpreciop1)
        Me.TabPage5.Controls.Add(Me.txteiva1)
        Me.TabPage5.Controls.Add(Me.Label181)
        Me.TabPage5.Controls.Add(Me.cmbmelocambia)
        Me.TabPage5.Controls.Add(Me.lblpciva)
        Me.TabPage5.Controls.Add(Me.Label15)
        Me.TabPage5.Controls.Add(Me.Chkcolores)
        Me.TabPage5.Controls.Add(Me.grplote)
        Me.TabPage5.Controls.Add(Me.chktyc)
        Me.TabPage5.Controls.Add(Me.chktipoprod)
        Me.TabPage5.Controls.Add(Me.chklote)
        Me.TabPage5.Controls.Add(Me.Label3)
        Me.TabPage5.Controls.Add(Me.txtcosto)
        Me.TabPage5.Controls.Add(Me.chkindirectos)
        Me.TabPage5.Controls.Add(Me.chkdirectos)
        Me.TabPage5.Controls.Add(Me.Button2)
        Me.TabPage5.Controls.Add(Me.cmbunidas)
        Me.TabPage5.Controls.Add(Me.chkdesll)
        Me.TabPage5.Controls.Add(Me.txtsearch)
        Me.TabPage5.Controls.Add(Me.Label6)
        Me.TabPage5.Controls.Add(Me.Label139)
        Me.TabPage5.Controls.Add(Me.Label157)
        Me.TabPage5.Controls.Add(Me.Label101)
        Me.TabPage5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(836, 396)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "Paso 2 (Productos)"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.help_here
        Me.PictureBox6.Location = New System.Drawing.Point(175, 624)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 542
        Me.PictureBox6.TabStop = False
        '
        'Label206
        '
        Me.Label206.BackColor = System.Drawing.Color.Transparent
        Me.Label206.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label206.ForeColor = System.Drawing.Color.Maroon
        Me.Label206.Location = New System.Drawing.Point(345, 572)
        Me.Label206.Name = "Label206"
        Me.Label206.Size = New System.Drawing.Size(132, 25)
        Me.Label206.TabIndex = 541
        Me.Label206.Text = "Depositos"
        Me.Label206.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label205
        '
        Me.Label205.BackColor = System.Drawing.Color.Transparent
        Me.Label205.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label205.ForeColor = System.Drawing.Color.Black
        Me.Label205.Location = New System.Drawing.Point(370, 600)
        Me.Label205.Name = "Label205"
        Me.Label205.Size = New System.Drawing.Size(20, 25)
        Me.Label205.TabIndex = 540
        Me.Label205.Text = "d2"
        Me.Label205.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label204
        '
        Me.Label204.BackColor = System.Drawing.Color.Transparent
        Me.Label204.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label204.ForeColor = System.Drawing.Color.Black
        Me.Label204.Location = New System.Drawing.Point(268, 599)
        Me.Label204.Name = "Label204"
        Me.Label204.Size = New System.Drawing.Size(20, 25)
        Me.Label204.TabIndex = 539
        Me.Label204.Text = "d1"
        Me.Label204.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 6.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(673, 624)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 25)
        Me.Label5.TabIndex = 538
        Me.Label5.Text = "d10"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdeposito10
        '
        Me.txtdeposito10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdeposito10.Location = New System.Drawing.Point(698, 624)
        Me.txtdeposito10.MaxLength = 10
        Me.txtdeposito10.Name = "txtdeposito10"
        Me.txtdeposito10.ReadOnly = True
        Me.txtdeposito10.Size = New System.Drawing.Size(75, 25)
        Me.txtdeposito10.TabIndex = 537
        Me.txtdeposito10.Tag = "."
        Me.txtdeposito10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(571, 624)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(23, 25)
        Me.Label38.TabIndex = 536
        Me.Label38.Text = "d9"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdeposito9
        '
        Me.txtdeposito9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdeposito9.Location = New System.Drawing.Point(596, 624)
        Me.txtdeposito9.MaxLength = 10
        Me.txtdeposito9.Name = "txtdeposito9"
        Me.txtdeposito9.ReadOnly = True
        Me.txtdeposito9.Size = New System.Drawing.Size(75, 25)
        Me.txtdeposito9.TabIndex = 535
        Me.txtdeposito9.Tag = "."
        Me.txtdeposito9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(469, 624)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(23, 25)
        Me.Label39.TabIndex = 534
        Me.Label39.Text = "d8"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label57.ForeColor = System.Drawing.Color.Black
        Me.Label57.Location = New System.Drawing.Point(367, 624)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(23, 25)
        Me.Label57.TabIndex = 533
        Me.Label57.Text = "d7"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdeposito6
        '
        Me.txtdeposito6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdeposito6.Location = New System.Drawing.Point(290, 624)
        Me.txtdeposito6.MaxLength = 10
        Me.txtdeposito6.Name = "txtdeposito6"
        Me.txtdeposito6.ReadOnly = True
        Me.txtdeposito6.Size = New System.Drawing.Size(75, 25)
        Me.txtdeposito6.TabIndex = 529
        Me.txtdeposito6.Tag = "."
        Me.txtdeposito6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label198
        '
        Me.Label198.BackColor = System.Drawing.Color.Transparent
        Me.Label198.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label198.ForeColor = System.Drawing.Color.Black
        Me.Label198.Location = New System.Drawing.Point(268, 624)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(20, 25)
        Me.Label198.TabIndex = 532
        Me.Label198.Text = "d6"
        Me.Label198.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdeposito7
        '
        Me.txtdeposito7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdeposito7.Location = New System.Drawing.Point(392, 624)
        Me.txtdeposito7.MaxLength = 10
        Me.txtdeposito7.Name = "txtdeposito7"
        Me.txtdeposito7.ReadOnly = True
        Me.txtdeposito7.Size = New System.Drawing.Size(75, 25)
        Me.txtdeposito7.TabIndex = 530
        Me.txtdeposito7.Tag = "."
        Me.txtdeposito7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtdeposito8
        '
        Me.txtdeposito8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdeposito8.Location = New System.Drawing.Point(492, 624)
        Me.txtdeposito8.MaxLength = 10
        Me.txtdeposito8.Name = "txtdeposito8"
        Me.txtdeposito8.ReadOnly = True
        Me.txtdeposito8.Size = New System.Drawing.Size(75, 25)
        Me.txtdeposito8.TabIndex = 531
        Me.txtdeposito8.Tag = "."
        Me.txtdeposito8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label200
        '
        Me.Label200.BackColor = System.Drawing.Color.Transparent
        Me.Label200.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label200.ForeColor = System.Drawing.Color.Black
        Me.Label200.Location = New System.Drawing.Point(673, 598)
        Me.Label200.Name = "Label200"
        Me.Label200.Size = New System.Drawing.Size(23, 25)
        Me.Label200.TabIndex = 528
        Me.Label200.Text = "d5"
        Me.Label200.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdeposito5
        '
        Me.txtdeposito5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdeposito5.Location = New System.Drawing.Point(698, 598)
        Me.txtdeposito5.MaxLength = 10
        Me.txtdeposito5.Name = "txtdeposito5"
        Me.txtdeposito5.ReadOnly = True
        Me.txtdeposito5.Size = New System.Drawing.Size(75, 25)
        Me.txtdeposito5.TabIndex = 527
        Me.txtdeposito5.Tag = "."
        Me.txtdeposito5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label201
        '
        Me.Label201.BackColor = System.Drawing.Color.Transparent
        Me.Label201.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label201.ForeColor = System.Drawing.Color.Black
        Me.Label201.Location = New System.Drawing.Point(571, 598)
        Me.Label201.Name = "Label201"
        Me.Label201.Size = New System.Drawing.Size(23, 25)
        Me.Label201.TabIndex = 526
        Me.Label201.Text = "d4"
        Me.Label201.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdeposito4
        '
        Me.txtdeposito4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdeposito4.Location = New System.Drawing.Point(596, 598)
        Me.txtdeposito4.MaxLength = 10
        Me.txtdeposito4.Name = "txtdeposito4"
        Me.txtdeposito4.ReadOnly = True
        Me.txtdeposito4.Size = New System.Drawing.Size(75, 25)
        Me.txtdeposito4.TabIndex = 525
        Me.txtdeposito4.Tag = "."
        Me.txtdeposito4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label202
        '
        Me.Label202.BackColor = System.Drawing.Color.Transparent
        Me.Label202.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label202.ForeColor = System.Drawing.Color.Black
        Me.Label202.Location = New System.Drawing.Point(469, 598)
        Me.Label202.Name = "Label202"
        Me.Label202.Size = New System.Drawing.Size(23, 25)
        Me.Label202.TabIndex = 524
        Me.Label202.Text = "d3"
        Me.Label202.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtexistencia
        '
        Me.txtexistencia.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexistencia.Location = New System.Drawing.Point(37, 624)
        Me.txtexistencia.MaxLength = 10
        Me.txtexistencia.Name = "txtexistencia"
        Me.txtexistencia.ReadOnly = True
        Me.txtexistencia.Size = New System.Drawing.Size(132, 25)
        Me.txtexistencia.TabIndex = 519
        Me.txtexistencia.Tag = "."
        Me.txtexistencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label203
        '
        Me.Label203.BackColor = System.Drawing.Color.Transparent
        Me.Label203.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label203.ForeColor = System.Drawing.Color.Maroon
        Me.Label203.Location = New System.Drawing.Point(37, 596)
        Me.Label203.Name = "Label203"
        Me.Label203.Size = New System.Drawing.Size(132, 25)
        Me.Label203.TabIndex = 523
        Me.Label203.Text = "Existencia Local"
        Me.Label203.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdeposito1
        '
        Me.txtdeposito1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdeposito1.Location = New System.Drawing.Point(290, 598)
        Me.txtdeposito1.MaxLength = 10
        Me.txtdeposito1.Name = "txtdeposito1"
        Me.txtdeposito1.ReadOnly = True
        Me.txtdeposito1.Size = New System.Drawing.Size(75, 25)
        Me.txtdeposito1.TabIndex = 520
        Me.txtdeposito1.Tag = "."
        Me.txtdeposito1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtdeposito2
        '
        Me.txtdeposito2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdeposito2.Location = New System.Drawing.Point(392, 598)
        Me.txtdeposito2.MaxLength = 10
        Me.txtdeposito2.Name = "txtdeposito2"
        Me.txtdeposito2.ReadOnly = True
        Me.txtdeposito2.Size = New System.Drawing.Size(75, 25)
        Me.txtdeposito2.TabIndex = 521
        Me.txtdeposito2.Tag = "."
        Me.txtdeposito2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtdeposito3
        '
        Me.txtdeposito3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdeposito3.Location = New System.Drawing.Point(492, 598)
        Me.txtdeposito3.MaxLength = 10
        Me.txtdeposito3.Name = "txtdeposito3"
        Me.txtdeposito3.ReadOnly = True
        Me.txtdeposito3.Size = New System.Drawing.Size(75, 25)
        Me.txtdeposito3.TabIndex = 522
        Me.txtdeposito3.Tag = "."
        Me.txtdeposito3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'grptyc
        '
        Me.grptyc.Controls.Add(Me.lblcolor)
        Me.grptyc.Controls.Add(Me.lbltalla)
        Me.grptyc.Controls.Add(Me.Label98)
        Me.grptyc.Controls.Add(Me.Label149)
        Me.grptyc.Controls.Add(Me.Label156)
        Me.grptyc.Enabled = False
        Me.grptyc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grptyc.Location = New System.Drawing.Point(593, 481)
        Me.grptyc.Name = "grptyc"
        Me.grptyc.Size = New System.Drawing.Size(116, 76)
        Me.grptyc.TabIndex = 260
        Me.grptyc.TabStop = False
        Me.grptyc.Text = "T y C"
        Me.grptyc.Visible = False
        '
        'lblcolor
        '
        Me.lblcolor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcolor.ForeColor = System.Drawing.Color.Red
        Me.lblcolor.Location = New System.Drawing.Point(82, 27)
        Me.lblcolor.Name = "lblcolor"
        Me.lblcolor.Size = New System.Drawing.Size(72, 18)
        Me.lblcolor.TabIndex = 261
        Me.lblcolor.Text = "0"
        Me.lblcolor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbltalla
        '
        Me.lbltalla.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltalla.ForeColor = System.Drawing.Color.Red
        Me.lbltalla.Location = New System.Drawing.Point(82, 54)
        Me.lbltalla.Name = "lbltalla"
        Me.lbltalla.Size = New System.Drawing.Size(72, 18)
        Me.lbltalla.TabIndex = 260
        Me.lbltalla.Text = "0"
        Me.lbltalla.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label98
        '
        Me.Label98.BackColor = System.Drawing.Color.Transparent
        Me.Label98.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.Location = New System.Drawing.Point(9, 51)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(66, 23)
        Me.Label98.TabIndex = 259
        Me.Label98.Text = "Talla"
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.BackColor = System.Drawing.Color.Transparent
        Me.Label149.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label149.Location = New System.Drawing.Point(2, 40)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(0, 17)
        Me.Label149.TabIndex = 100
        '
        'Label156
        '
        Me.Label156.BackColor = System.Drawing.Color.Transparent
        Me.Label156.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label156.Location = New System.Drawing.Point(9, 24)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(66, 22)
        Me.Label156.TabIndex = 124
        Me.Label156.Text = "Color"
        Me.Label156.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblmtpledcto
        '
        Me.lblmtpledcto.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblmtpledcto.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblmtpledcto.ForeColor = System.Drawing.Color.DarkRed
        Me.lblmtpledcto.Location = New System.Drawing.Point(625, 184)
        Me.lblmtpledcto.Name = "lblmtpledcto"
        Me.lblmtpledcto.Size = New System.Drawing.Size(162, 20)
        Me.lblmtpledcto.TabIndex = 506
        Me.lblmtpledcto.Text = "Sin Descuentos sobre costo"
        Me.lblmtpledcto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbldesd
        '
        Me.lbldesd.BackColor = System.Drawing.Color.Gray
        Me.lbldesd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldesd.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldesd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbldesd.Location = New System.Drawing.Point(646, 322)
        Me.lbldesd.Name = "lbldesd"
        Me.lbldesd.Size = New System.Drawing.Size(14, 25)
        Me.lbldesd.TabIndex = 505
        Me.lbldesd.Text = "0"
        Me.lbldesd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldesd.Visible = False
        '
        'lbldesc
        '
        Me.lbldesc.BackColor = System.Drawing.Color.Gray
        Me.lbldesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldesc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldesc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbldesc.Location = New System.Drawing.Point(627, 322)
        Me.lbldesc.Name = "lbldesc"
        Me.lbldesc.Size = New System.Drawing.Size(14, 25)
        Me.lbldesc.TabIndex = 504
        Me.lbldesc.Text = "0"
        Me.lbldesc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldesc.Visible = False
        '
        'lbldesb
        '
        Me.lbldesb.BackColor = System.Drawing.Color.Gray
        Me.lbldesb.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldesb.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldesb.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbldesb.Location = New System.Drawing.Point(610, 322)
        Me.lbldesb.Name = "lbldesb"
        Me.lbldesb.Size = New System.Drawing.Size(14, 25)
        Me.lbldesb.TabIndex = 503
        Me.lbldesb.Text = "0"
        Me.lbldesb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldesb.Visible = False
        '
        'lbldesa
        '
        Me.lbldesa.BackColor = System.Drawing.Color.Gray
        Me.lbldesa.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldesa.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldesa.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbldesa.Location = New System.Drawing.Point(591, 322)
        Me.lbldesa.Name = "lbldesa"
        Me.lbldesa.Size = New System.Drawing.Size(14, 25)
        Me.lbldesa.TabIndex = 502
        Me.lbldesa.Text = "0"
        Me.lbldesa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldesa.Visible = False
        '
        'btndescascade
        '
        Me.btndescascade.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btndescascade.Location = New System.Drawing.Point(109, 151)
        Me.btndescascade.Name = "btndescascade"
        Me.btndescascade.Size = New System.Drawing.Size(52, 27)
        Me.btndescascade.TabIndex = 501
        Me.btndescascade.Text = "... +"
        Me.btndescascade.UseVisualStyleBackColor = True
        '
        'lblsubdeparta
        '
        Me.lblsubdeparta.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubdeparta.Location = New System.Drawing.Point(418, 0)
        Me.lblsubdeparta.Name = "lblsubdeparta"
        Me.lblsubdeparta.Size = New System.Drawing.Size(33, 19)
        Me.lblsubdeparta.TabIndex = 500
        Me.lblsubdeparta.Text = "0"
        Me.lblsubdeparta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblsubdeparta.Visible = False
        '
        'lbldeparta
        '
        Me.lbldeparta.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldeparta.Location = New System.Drawing.Point(379, 0)
        Me.lbldeparta.Name = "lbldeparta"
        Me.lbldeparta.Size = New System.Drawing.Size(33, 19)
        Me.lbldeparta.TabIndex = 499
        Me.lbldeparta.Text = "0"
        Me.lbldeparta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbldeparta.Visible = False
        '
        'LinkLabel11
        '
        Me.LinkLabel11.AutoSize = True
        Me.LinkLabel11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel11.Location = New System.Drawing.Point(11, 687)
        Me.LinkLabel11.Name = "LinkLabel11"
        Me.LinkLabel11.Size = New System.Drawing.Size(160, 17)
        Me.LinkLabel11.TabIndex = 498
        Me.LinkLabel11.TabStop = True
        Me.LinkLabel11.Text = "5. Lotes, Tallas y Colores"
        '
        'lblpaneloc
        '
        Me.lblpaneloc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpaneloc.Location = New System.Drawing.Point(537, 0)
        Me.lblpaneloc.Name = "lblpaneloc"
        Me.lblpaneloc.Size = New System.Drawing.Size(33, 19)
        Me.lblpaneloc.TabIndex = 497
        Me.lblpaneloc.Text = "0"
        Me.lblpaneloc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblpaneloc.Visible = False
        '
        'LinkLabel10
        '
        Me.LinkLabel10.AutoSize = True
        Me.LinkLabel10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel10.Location = New System.Drawing.Point(11, 572)
        Me.LinkLabel10.Name = "LinkLabel10"
        Me.LinkLabel10.Size = New System.Drawing.Size(270, 17)
        Me.LinkLabel10.TabIndex = 496
        Me.LinkLabel10.TabStop = True
        Me.LinkLabel10.Text = "4. Cantidades y distribución de existencias"
        '
        'LinkLabel9
        '
        Me.LinkLabel9.AutoSize = True
        Me.LinkLabel9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel9.Location = New System.Drawing.Point(10, 357)
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.Size = New System.Drawing.Size(262, 17)
        Me.LinkLabel9.TabIndex = 495
        Me.LinkLabel9.TabStop = True
        Me.LinkLabel9.Text = "3. Calculo de Precios de venta y ganancia"
        '
        'LinkLabel8
        '
        Me.LinkLabel8.AutoSize = True
        Me.LinkLabel8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel8.Location = New System.Drawing.Point(6, 104)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Size = New System.Drawing.Size(245, 17)
        Me.LinkLabel8.TabIndex = 494
        Me.LinkLabel8.TabStop = True
        Me.LinkLabel8.Text = "2. Calculo de Costos, gastos y Moneda"
        '
        'LinkLabel7
        '
        Me.LinkLabel7.AutoSize = True
        Me.LinkLabel7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.LinkLabel7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel7.Location = New System.Drawing.Point(3, 3)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Size = New System.Drawing.Size(254, 17)
        Me.LinkLabel7.TabIndex = 493
        Me.LinkLabel7.TabStop = True
        Me.LinkLabel7.Text = "1. Busqueda de Productos de Inventario"
        '
        'LinkLabel6
        '
        Me.LinkLabel6.BackColor = System.Drawing.Color.Indigo
        Me.LinkLabel6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel6.LinkColor = System.Drawing.Color.White
        Me.LinkLabel6.Location = New System.Drawing.Point(527, 81)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(277, 20)
        Me.LinkLabel6.TabIndex = 450
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Text = "Cancelar"
        Me.LinkLabel6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbldicepor
        '
        Me.lbldicepor.BackColor = System.Drawing.Color.Indigo
        Me.lbldicepor.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lbldicepor.ForeColor = System.Drawing.Color.Gainsboro
        Me.lbldicepor.Location = New System.Drawing.Point(527, 63)
        Me.lbldicepor.Name = "lbldicepor"
        Me.lbldicepor.Size = New System.Drawing.Size(277, 18)
        Me.lbldicepor.TabIndex = 454
        Me.lbldicepor.Text = "1 de 10"
        Me.lbldicepor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbltermina
        '
        Me.lbltermina.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltermina.Location = New System.Drawing.Point(479, 0)
        Me.lbltermina.Name = "lbltermina"
        Me.lbltermina.Size = New System.Drawing.Size(33, 19)
        Me.lbltermina.TabIndex = 456
        Me.lbltermina.Text = "0"
        Me.lbltermina.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbltermina.Visible = False
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Indigo
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(527, 50)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(277, 13)
        Me.Label23.TabIndex = 453
        Me.Label23.Text = "Incluyendo desde Orden de Compra"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblvoypor
        '
        Me.lblvoypor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblvoypor.Location = New System.Drawing.Point(459, 2)
        Me.lblvoypor.Name = "lblvoypor"
        Me.lblvoypor.Size = New System.Drawing.Size(33, 19)
        Me.lblvoypor.TabIndex = 457
        Me.lblvoypor.Text = "0"
        Me.lblvoypor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblvoypor.Visible = False
        '
        'lbltscambio
        '
        Me.lbltscambio.BackColor = System.Drawing.Color.Transparent
        Me.lbltscambio.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbltscambio.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltscambio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbltscambio.Location = New System.Drawing.Point(595, 153)
        Me.lbltscambio.Name = "lbltscambio"
        Me.lbltscambio.Size = New System.Drawing.Size(130, 25)
        Me.lbltscambio.TabIndex = 492
        Me.lbltscambio.Text = "0"
        Me.lbltscambio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblclonmoeda
        '
        Me.lblclonmoeda.BackColor = System.Drawing.Color.Gray
        Me.lblclonmoeda.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblclonmoeda.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblclonmoeda.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblclonmoeda.Location = New System.Drawing.Point(276, 153)
        Me.lblclonmoeda.Name = "lblclonmoeda"
        Me.lblclonmoeda.Size = New System.Drawing.Size(120, 25)
        Me.lblclonmoeda.TabIndex = 491
        Me.lblclonmoeda.Text = "Bs.$$$"
        Me.lblclonmoeda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label159.ForeColor = System.Drawing.Color.Gray
        Me.Label159.Location = New System.Drawing.Point(436, 323)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(91, 17)
        Me.Label159.TabIndex = 490
        Me.Label159.Text = "No Requerido"
        '
        'Label155
        '
        Me.Label155.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label155.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label155.ForeColor = System.Drawing.Color.Maroon
        Me.Label155.Location = New System.Drawing.Point(433, 265)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(350, 29)
        Me.Label155.TabIndex = 489
        Me.Label155.Text = "Al convertir un monto de moneda principal a moneda secundaria puede haber variaci" & _
    "ón de decimales por el redondeo aplicado"
        Me.Label155.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label51.ForeColor = System.Drawing.Color.Gray
        Me.Label51.Location = New System.Drawing.Point(460, 157)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(110, 17)
        Me.Label51.TabIndex = 488
        Me.Label51.Text = "Valor de Cambio"
        '
        'Label153
        '
        Me.Label153.BackColor = System.Drawing.Color.DarkGray
        Me.Label153.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label153.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label153.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label153.Location = New System.Drawing.Point(351, 234)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(61, 25)
        Me.Label153.TabIndex = 486
        Me.Label153.Text = "Bs.$$$"
        Me.Label153.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblpcosto1
        '
        Me.lblpcosto1.BackColor = System.Drawing.Color.DarkGray
        Me.lblpcosto1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpcosto1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpcosto1.ForeColor = System.Drawing.Color.White
        Me.lblpcosto1.Location = New System.Drawing.Point(203, 234)
        Me.lblpcosto1.Name = "lblpcosto1"
        Me.lblpcosto1.Size = New System.Drawing.Size(148, 25)
        Me.lblpcosto1.TabIndex = 485
        Me.lblpcosto1.Text = "0"
        Me.lblpcosto1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label136
        '
        Me.Label136.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label136.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label136.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label136.ForeColor = System.Drawing.Color.Gray
        Me.Label136.Location = New System.Drawing.Point(136, 234)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(50, 25)
        Me.Label136.TabIndex = 484
        Me.Label136.Text = "Bs.$$$"
        Me.Label136.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label158
        '
        Me.Label158.BackColor = System.Drawing.Color.Gray
        Me.Label158.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label158.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label158.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label158.Location = New System.Drawing.Point(136, 208)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(50, 25)
        Me.Label158.TabIndex = 482
        Me.Label158.Text = "Bs.$$$"
        Me.Label158.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblcostofacttrans
        '
        Me.lblcostofacttrans.BackColor = System.Drawing.Color.Gray
        Me.lblcostofacttrans.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcostofacttrans.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcostofacttrans.ForeColor = System.Drawing.Color.White
        Me.lblcostofacttrans.Location = New System.Drawing.Point(203, 208)
        Me.lblcostofacttrans.Name = "lblcostofacttrans"
        Me.lblcostofacttrans.Size = New System.Drawing.Size(148, 25)
        Me.lblcostofacttrans.TabIndex = 479
        Me.lblcostofacttrans.Text = "0"
        Me.lblcostofacttrans.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblmoneor
        '
        Me.lblmoneor.BackColor = System.Drawing.Color.Gray
        Me.lblmoneor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblmoneor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmoneor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblmoneor.Location = New System.Drawing.Point(351, 208)
        Me.lblmoneor.Name = "lblmoneor"
        Me.lblmoneor.Size = New System.Drawing.Size(59, 25)
        Me.lblmoneor.TabIndex = 478
        Me.lblmoneor.Text = "Bs.$$$"
        Me.lblmoneor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label154
        '
        Me.Label154.BackColor = System.Drawing.Color.Transparent
        Me.Label154.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label154.ForeColor = System.Drawing.Color.Maroon
        Me.Label154.Location = New System.Drawing.Point(203, 184)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(207, 22)
        Me.Label154.TabIndex = 477
        Me.Label154.Text = "Costo en factura al cambio"
        Me.Label154.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblconquecosto
        '
        Me.lblconquecosto.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblconquecosto.ForeColor = System.Drawing.Color.Red
        Me.lblconquecosto.Location = New System.Drawing.Point(436, 240)
        Me.lblconquecosto.Name = "lblconquecosto"
        Me.lblconquecosto.Size = New System.Drawing.Size(353, 20)
        Me.lblconquecosto.TabIndex = 475
        Me.lblconquecosto.Text = "Precio de Costo y Venta en Moneda Bss."
        Me.lblconquecosto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label150
        '
        Me.Label150.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label150.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label150.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label150.ForeColor = System.Drawing.Color.Gray
        Me.Label150.Location = New System.Drawing.Point(623, 297)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(160, 13)
        Me.Label150.TabIndex = 474
        Me.Label150.Text = "Ultimo Costo full en Moneda Principal"
        Me.Label150.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label152
        '
        Me.Label152.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label152.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label152.ForeColor = System.Drawing.Color.Gray
        Me.Label152.Location = New System.Drawing.Point(623, 310)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(160, 12)
        Me.Label152.TabIndex = 473
        Me.Label152.Text = "0"
        Me.Label152.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblmoneoficial
        '
        Me.lblmoneoficial.BackColor = System.Drawing.Color.Gray
        Me.lblmoneoficial.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblmoneoficial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmoneoficial.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblmoneoficial.Location = New System.Drawing.Point(337, 294)
        Me.lblmoneoficial.Name = "lblmoneoficial"
        Me.lblmoneoficial.Size = New System.Drawing.Size(73, 54)
        Me.lblmoneoficial.TabIndex = 469
        Me.lblmoneoficial.Text = "Bs.$$$"
        Me.lblmoneoficial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label123
        '
        Me.Label123.BackColor = System.Drawing.Color.DimGray
        Me.Label123.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label123.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label123.ForeColor = System.Drawing.Color.PeachPuff
        Me.Label123.Location = New System.Drawing.Point(199, 322)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(137, 13)
        Me.Label123.TabIndex = 468
        Me.Label123.Text = "Costo Full Anterior"
        Me.Label123.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblcostob
        '
        Me.lblcostob.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblcostob.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblcostob.ForeColor = System.Drawing.Color.Maroon
        Me.lblcostob.Location = New System.Drawing.Point(16, 336)
        Me.lblcostob.Name = "lblcostob"
        Me.lblcostob.Size = New System.Drawing.Size(129, 12)
        Me.lblcostob.TabIndex = 467
        Me.lblcostob.Text = "0"
        Me.lblcostob.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCostoOtrMoney
        '
        Me.lblCostoOtrMoney.BackColor = System.Drawing.Color.Maroon
        Me.lblCostoOtrMoney.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCostoOtrMoney.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCostoOtrMoney.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCostoOtrMoney.Location = New System.Drawing.Point(199, 294)
        Me.lblCostoOtrMoney.Name = "lblCostoOtrMoney"
        Me.lblCostoOtrMoney.Size = New System.Drawing.Size(137, 27)
        Me.lblCostoOtrMoney.TabIndex = 466
        Me.lblCostoOtrMoney.Text = "0"
        Me.lblCostoOtrMoney.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chktasses
        '
        Me.chktasses.AutoSize = True
        Me.chktasses.Enabled = False
        Me.chktasses.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktasses.ForeColor = System.Drawing.Color.Gray
        Me.chktasses.Location = New System.Drawing.Point(611, 223)
        Me.chktasses.Name = "chktasses"
        Me.chktasses.Size = New System.Drawing.Size(86, 19)
        Me.chktasses.TabIndex = 464
        Me.chktasses.Text = "Impuestos"
        Me.chktasses.UseVisualStyleBackColor = True
        '
        'Label97
        '
        Me.Label97.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label97.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.ForeColor = System.Drawing.Color.Black
        Me.Label97.Location = New System.Drawing.Point(433, 182)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(353, 25)
        Me.Label97.TabIndex = 463
        Me.Label97.Text = "Elementos que afectan el costo"
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label73
        '
        Me.Label73.BackColor = System.Drawing.Color.DarkGray
        Me.Label73.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label73.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label73.Location = New System.Drawing.Point(726, 153)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(61, 25)
        Me.Label73.TabIndex = 461
        Me.Label73.Text = "Bs.$$$"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Gainsboro
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Maroon
        Me.Label8.Location = New System.Drawing.Point(276, 125)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(528, 25)
        Me.Label8.TabIndex = 457
        Me.Label8.Text = "Moneda en documento como costo de productos o Moneda del Sistema"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblconquemon
        '
        Me.lblconquemon.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblconquemon.ForeColor = System.Drawing.Color.Red
        Me.lblconquemon.Location = New System.Drawing.Point(442, 385)
        Me.lblconquemon.Name = "lblconquemon"
        Me.lblconquemon.Size = New System.Drawing.Size(341, 25)
        Me.lblconquemon.TabIndex = 456
        Me.lblconquemon.Text = "Precio de Costo y Venta en Moneda Bss."
        Me.lblconquemon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.DarkGray
        Me.Label71.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label71.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label71.Location = New System.Drawing.Point(148, 294)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(50, 54)
        Me.Label71.TabIndex = 455
        Me.Label71.Text = "Bs.$$$"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.DimGray
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label61.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.PeachPuff
        Me.Label61.Location = New System.Drawing.Point(3, 322)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(143, 13)
        Me.Label61.TabIndex = 454
        Me.Label61.Text = "Costo Full Anterior"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblcostoa
        '
        Me.lblcostoa.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblcostoa.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblcostoa.ForeColor = System.Drawing.Color.Maroon
    End Sub

End Class
