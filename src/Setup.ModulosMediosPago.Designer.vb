Partial Class Setup
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Setup))
        Me.TabPage6.Controls.Add(Me.GroupBox7)
        Me.TabPage6.Controls.Add(Me.GroupBox5)
        Me.TabPage6.Controls.Add(Me.GroupBox4)
        Me.TabPage6.Controls.Add(Me.Label99)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(742, 444)
        Me.TabPage6.TabIndex = 10
        Me.TabPage6.Text = "Módulos"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label198)
        Me.GroupBox13.Controls.Add(Me.ChkSmsCheck)
        Me.GroupBox13.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox13.Location = New System.Drawing.Point(7, 229)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(345, 85)
        Me.GroupBox13.TabIndex = 380
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Notficaciones por SMS"
        '
        'Label198
        '
        Me.Label198.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label198.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label198.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label198.Location = New System.Drawing.Point(3, 48)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(339, 34)
        Me.Label198.TabIndex = 348
        Me.Label198.Text = "Habilita funciones para el envio masivo de SMS (Estas opciones requieren de un se" & _
    "rvicio de SMS contratado)"
        '
        'ChkSmsCheck
        '
        Me.ChkSmsCheck.AutoSize = True
        Me.ChkSmsCheck.Enabled = False
        Me.ChkSmsCheck.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ChkSmsCheck.Location = New System.Drawing.Point(8, 24)
        Me.ChkSmsCheck.Name = "ChkSmsCheck"
        Me.ChkSmsCheck.Size = New System.Drawing.Size(174, 21)
        Me.ChkSmsCheck.TabIndex = 333
        Me.ChkSmsCheck.Text = "Habilitar Servicio de SMS"
        Me.ChkSmsCheck.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label81)
        Me.GroupBox10.Controls.Add(Me.chkparkingctrl)
        Me.GroupBox10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(9, 138)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(345, 85)
        Me.GroupBox10.TabIndex = 379
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Parking Control"
        '
        'Label81
        '
        Me.Label81.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label81.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label81.Location = New System.Drawing.Point(3, 48)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(339, 34)
        Me.Label81.TabIndex = 348
        Me.Label81.Text = "Habilita funciones para el control de estacionamiento"
        '
        'chkparkingctrl
        '
        Me.chkparkingctrl.AutoSize = True
        Me.chkparkingctrl.Enabled = False
        Me.chkparkingctrl.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.chkparkingctrl.Location = New System.Drawing.Point(8, 24)
        Me.chkparkingctrl.Name = "chkparkingctrl"
        Me.chkparkingctrl.Size = New System.Drawing.Size(170, 21)
        Me.chkparkingctrl.TabIndex = 333
        Me.chkparkingctrl.Text = "Habilitar Parking Control"
        Me.chkparkingctrl.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label166)
        Me.GroupBox7.Controls.Add(Me.chkvpos)
        Me.GroupBox7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(357, 138)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(345, 85)
        Me.GroupBox7.TabIndex = 377
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Merchant Server"
        '
        'Label166
        '
        Me.Label166.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label166.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label166.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label166.Location = New System.Drawing.Point(3, 60)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(339, 22)
        Me.Label166.TabIndex = 348
        Me.Label166.Text = "Habilita la integración de Merchant Sever y sus funciones"
        '
        'chkvpos
        '
        Me.chkvpos.AutoSize = True
        Me.chkvpos.Enabled = False
        Me.chkvpos.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.chkvpos.Location = New System.Drawing.Point(16, 27)
        Me.chkvpos.Name = "chkvpos"
        Me.chkvpos.Size = New System.Drawing.Size(321, 21)
        Me.chkvpos.TabIndex = 326
        Me.chkvpos.Text = "Permitir Integración con Servicios Merchant Server"
        Me.chkvpos.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbfiliales)
        Me.GroupBox5.Controls.Add(Me.Label216)
        Me.GroupBox5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(358, 24)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(347, 108)
        Me.GroupBox5.TabIndex = 376
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Empresas Filiales"
        '
        'cmbfiliales
        '
        Me.cmbfiliales.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbfiliales.Enabled = False
        Me.cmbfiliales.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cmbfiliales.FormattingEnabled = True
        Me.cmbfiliales.Location = New System.Drawing.Point(15, 24)
        Me.cmbfiliales.Name = "cmbfiliales"
        Me.cmbfiliales.Size = New System.Drawing.Size(322, 23)
        Me.cmbfiliales.TabIndex = 361
        '
        'Label216
        '
        Me.Label216.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label216.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label216.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label216.Location = New System.Drawing.Point(3, 50)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(341, 55)
        Me.Label216.TabIndex = 348
        Me.Label216.Text = "Activa el Modulo de Empresas filiales, permitiendo replicación para duplicar camb" & _
    "ios locales en las filiales vinculadas, y la no replicación solo para consultas " & _
    "sin duplicar cambios"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CmbSucursales)
        Me.GroupBox4.Controls.Add(Me.Label217)
        Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(7, 24)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(345, 108)
        Me.GroupBox4.TabIndex = 375
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Sucursales"
        '
        'CmbSucursales
        '
        Me.CmbSucursales.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSucursales.Enabled = False
        Me.CmbSucursales.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CmbSucursales.FormattingEnabled = True
        Me.CmbSucursales.Location = New System.Drawing.Point(16, 24)
        Me.CmbSucursales.Name = "CmbSucursales"
        Me.CmbSucursales.Size = New System.Drawing.Size(315, 23)
        Me.CmbSucursales.TabIndex = 361
        '
        'Label217
        '
        Me.Label217.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label217.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label217.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label217.Location = New System.Drawing.Point(3, 50)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(339, 55)
        Me.Label217.TabIndex = 348
        Me.Label217.Text = "Activa el Modulo de Sucursales, permitiendo replicación para duplicar cambios loc" & _
    "ales en las sucursales vinculadas, y la no replicación solo para consultas sin d" & _
    "uplicar cambios"
        '
        'Label99
        '
        Me.Label99.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.Label99.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label99.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label99.ForeColor = System.Drawing.Color.White
        Me.Label99.Location = New System.Drawing.Point(3, 3)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(736, 18)
        Me.Label99.TabIndex = 326
        Me.Label99.Text = "Módulos adicionales"
        '
        'TabPage18
        '
        Me.TabPage18.Controls.Add(Me.Label115)
        Me.TabPage18.Controls.Add(Me.Label118)
        Me.TabPage18.Controls.Add(Me.Label196)
        Me.TabPage18.Controls.Add(Me.Label279)
        Me.TabPage18.Controls.Add(Me.Label280)
        Me.TabPage18.Controls.Add(Me.Label306)
        Me.TabPage18.Controls.Add(Me.Label243)
        Me.TabPage18.Controls.Add(Me.ChkMenuTactil)
        Me.TabPage18.Controls.Add(Me.Label237)
        Me.TabPage18.Controls.Add(Me.TxtGarantia)
        Me.TabPage18.Controls.Add(Me.Label239)
        Me.TabPage18.Controls.Add(Me.btncolofbann)
        Me.TabPage18.Controls.Add(Me.Label63)
        Me.TabPage18.Controls.Add(Me.lblespcolor)
        Me.TabPage18.Controls.Add(Me.lblcolorbanners)
        Me.TabPage18.Controls.Add(Me.Label179)
        Me.TabPage18.Controls.Add(Me.Pbsello)
        Me.TabPage18.Controls.Add(Me.pbfondo)
        Me.TabPage18.Controls.Add(Me.pboxlogo)
        Me.TabPage18.Location = New System.Drawing.Point(4, 22)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage18.Size = New System.Drawing.Size(742, 444)
        Me.TabPage18.TabIndex = 14
        Me.TabPage18.Text = "Apariencia"
        Me.TabPage18.UseVisualStyleBackColor = True
        '
        'Label115
        '
        Me.Label115.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label115.ForeColor = System.Drawing.Color.DimGray
        Me.Label115.Location = New System.Drawing.Point(436, 198)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(205, 33)
        Me.Label115.TabIndex = 444
        Me.Label115.Text = "Para cambiar la imagen pulse sobre la misma."
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label118.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label118.Location = New System.Drawing.Point(436, 39)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(185, 17)
        Me.Label118.TabIndex = 443
        Me.Label118.Text = "Sello y Firma de Retenciones"
        '
        'Label196
        '
        Me.Label196.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label196.ForeColor = System.Drawing.Color.DimGray
        Me.Label196.Location = New System.Drawing.Point(198, 200)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(205, 39)
        Me.Label196.TabIndex = 441
        Me.Label196.Text = "Para cambiar la imagen pulse sobre la misma."
        '
        'Label279
        '
        Me.Label279.AutoSize = True
        Me.Label279.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label279.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label279.Location = New System.Drawing.Point(198, 39)
        Me.Label279.Name = "Label279"
        Me.Label279.Size = New System.Drawing.Size(116, 17)
        Me.Label279.TabIndex = 439
        Me.Label279.Text = "Imagen de Fondo"
        '
        'Label280
        '
        Me.Label280.AutoSize = True
        Me.Label280.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label280.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label280.Location = New System.Drawing.Point(21, 39)
        Me.Label280.Name = "Label280"
        Me.Label280.Size = New System.Drawing.Size(129, 17)
        Me.Label280.TabIndex = 437
        Me.Label280.Text = "Logo de la empresa"
        '
        'Label306
        '
        Me.Label306.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label306.ForeColor = System.Drawing.Color.DimGray
        Me.Label306.Location = New System.Drawing.Point(21, 174)
        Me.Label306.Name = "Label306"
        Me.Label306.Size = New System.Drawing.Size(126, 38)
        Me.Label306.TabIndex = 438
        Me.Label306.Text = "Para cambiar el logo pulse sobre la imagen."
        '
        'Label243
        '
        Me.Label243.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label243.ForeColor = System.Drawing.Color.DimGray
        Me.Label243.Location = New System.Drawing.Point(455, 355)
        Me.Label243.Name = "Label243"
        Me.Label243.Size = New System.Drawing.Size(153, 61)
        Me.Label243.TabIndex = 427
        Me.Label243.Text = "Al activar esta opción aparecerán visibles algunos botones para touch screen"
        '
        'ChkMenuTactil
        '
        Me.ChkMenuTactil.AutoSize = True
        Me.ChkMenuTactil.Enabled = False
        Me.ChkMenuTactil.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ChkMenuTactil.Location = New System.Drawing.Point(458, 333)
        Me.ChkMenuTactil.Name = "ChkMenuTactil"
        Me.ChkMenuTactil.Size = New System.Drawing.Size(142, 19)
        Me.ChkMenuTactil.TabIndex = 426
        Me.ChkMenuTactil.Text = "Activar menus tactiles"
        Me.ChkMenuTactil.UseVisualStyleBackColor = True
        '
        'Label237
        '
        Me.Label237.AutoSize = True
        Me.Label237.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label237.ForeColor = System.Drawing.Color.Firebrick
        Me.Label237.Location = New System.Drawing.Point(154, 319)
        Me.Label237.Name = "Label237"
        Me.Label237.Size = New System.Drawing.Size(65, 13)
        Me.Label237.TabIndex = 425
        Me.Label237.Text = "Max 10 Car."
        '
        'TxtGarantia
        '
        Me.TxtGarantia.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtGarantia.Location = New System.Drawing.Point(21, 313)
        Me.TxtGarantia.MaxLength = 10
        Me.TxtGarantia.Name = "TxtGarantia"
        Me.TxtGarantia.ReadOnly = True
        Me.TxtGarantia.Size = New System.Drawing.Size(127, 25)
        Me.TxtGarantia.TabIndex = 424
        '
        'Label239
        '
        Me.Label239.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label239.Location = New System.Drawing.Point(19, 288)
        Me.Label239.Name = "Label239"
        Me.Label239.Size = New System.Drawing.Size(241, 22)
        Me.Label239.TabIndex = 423
        Me.Label239.Text = "Nombre Personalizable de Campo Garantía"
        Me.Label239.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btncolofbann
        '
        Me.btncolofbann.Enabled = False
        Me.btncolofbann.Location = New System.Drawing.Point(458, 272)
        Me.btncolofbann.Name = "btncolofbann"
        Me.btncolofbann.Size = New System.Drawing.Size(51, 25)
        Me.btncolofbann.TabIndex = 419
        Me.btncolofbann.Text = "..."
        Me.btncolofbann.UseVisualStyleBackColor = True
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(450, 249)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(118, 17)
        Me.Label63.TabIndex = 418
        Me.Label63.Text = "Color de Titulares"
        '
        'lblespcolor
        '
        Me.lblespcolor.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.lblespcolor.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblespcolor.Location = New System.Drawing.Point(515, 272)
        Me.lblespcolor.Name = "lblespcolor"
        Me.lblespcolor.Size = New System.Drawing.Size(107, 23)
        Me.lblespcolor.TabIndex = 417
        '
        'lblcolorbanners
        '
        Me.lblcolorbanners.AutoSize = True
        Me.lblcolorbanners.Location = New System.Drawing.Point(569, 249)
        Me.lblcolorbanners.Name = "lblcolorbanners"
        Me.lblcolorbanners.Size = New System.Drawing.Size(51, 13)
        Me.lblcolorbanners.TabIndex = 416
        Me.lblcolorbanners.Text = "Label203"
        Me.lblcolorbanners.Visible = False
        '
        'Label179
        '
        Me.Label179.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.Label179.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label179.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label179.ForeColor = System.Drawing.Color.White
        Me.Label179.Location = New System.Drawing.Point(3, 3)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(736, 20)
        Me.Label179.TabIndex = 414
        Me.Label179.Text = "Imagenes y Apariencia Global"
        '
        'Pbsello
        '
        Me.Pbsello.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pbsello.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pbsello.Enabled = False
        Me.Pbsello.Location = New System.Drawing.Point(439, 59)
        Me.Pbsello.Name = "Pbsello"
        Me.Pbsello.Size = New System.Drawing.Size(217, 138)
        Me.Pbsello.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pbsello.TabIndex = 442
        Me.Pbsello.TabStop = False
        '
        'pbfondo
        '
        Me.pbfondo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pbfondo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbfondo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbfondo.Enabled = False
        Me.pbfondo.Location = New System.Drawing.Point(201, 59)
        Me.pbfondo.Name = "pbfondo"
        Me.pbfondo.Size = New System.Drawing.Size(202, 138)
        Me.pbfondo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbfondo.TabIndex = 440
        Me.pbfondo.TabStop = False
        '
        'pboxlogo
        '
        Me.pboxlogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pboxlogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pboxlogo.Enabled = False
        Me.pboxlogo.Location = New System.Drawing.Point(24, 59)
        Me.pboxlogo.Name = "pboxlogo"
        Me.pboxlogo.Size = New System.Drawing.Size(126, 112)
        Me.pboxlogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pboxlogo.TabIndex = 436
        Me.pboxlogo.TabStop = False
        '
        'TabPage19
        '
        Me.TabPage19.Controls.Add(Me.Label106)
        Me.TabPage19.Controls.Add(Me.Label138)
        Me.TabPage19.Controls.Add(Me.BtnCajas)
        Me.TabPage19.Controls.Add(Me.lblcuanto)
        Me.TabPage19.Controls.Add(Me.Label170)
        Me.TabPage19.Controls.Add(Me.Label178)
        Me.TabPage19.Controls.Add(Me.Label191)
        Me.TabPage19.Controls.Add(Me.nsobregiro1)
        Me.TabPage19.Controls.Add(Me.Label137)
        Me.TabPage19.Controls.Add(Me.Label169)
        Me.TabPage19.Controls.Add(Me.Label189)
        Me.TabPage19.Controls.Add(Me.txtmax2)
        Me.TabPage19.Controls.Add(Me.Label87)
        Me.TabPage19.Controls.Add(Me.txtmax1)
        Me.TabPage19.Controls.Add(Me.Label88)
        Me.TabPage19.Controls.Add(Me.Label190)
        Me.TabPage19.Controls.Add(Me.Label97)
        Me.TabPage19.Location = New System.Drawing.Point(4, 22)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage19.Size = New System.Drawing.Size(742, 444)
        Me.TabPage19.TabIndex = 15
        Me.TabPage19.Text = "Estaciones y Operadores"
        Me.TabPage19.UseVisualStyleBackColor = True
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.ForeColor = System.Drawing.Color.Maroon
        Me.Label106.Location = New System.Drawing.Point(29, 59)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(307, 17)
        Me.Label106.TabIndex = 483
        Me.Label106.Text = "Se requieren operadores para el control de Cajas"
        '
        'Label138
        '
        Me.Label138.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label138.ForeColor = System.Drawing.Color.DimGray
        Me.Label138.Location = New System.Drawing.Point(49, 83)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(314, 37)
        Me.Label138.TabIndex = 482
        Me.Label138.Text = "Debe existir al menos un operador y estación para el control de las Cajas y sus cu" & _
    "entas."
        '
        'BtnCajas
        '
        Me.BtnCajas.Enabled = False
        Me.BtnCajas.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCajas.Location = New System.Drawing.Point(52, 123)
        Me.BtnCajas.Name = "BtnCajas"
        Me.BtnCajas.Size = New System.Drawing.Size(195, 42)
        Me.BtnCajas.TabIndex = 481
        Me.BtnCajas.Text = "Crear o Editar Cajas"
        Me.BtnCajas.UseVisualStyleBackColor = True
        '
        'lblcuanto
        '
        Me.lblcuanto.AutoSize = True
        Me.lblcuanto.Location = New System.Drawing.Point(113, 233)
        Me.lblcuanto.Name = "lblcuanto"
        Me.lblcuanto.Size = New System.Drawing.Size(79, 13)
        Me.lblcuanto.TabIndex = 468
        Me.lblcuanto.Text = "Máximo 10.000"
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label170.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label170.Location = New System.Drawing.Point(15, 194)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(138, 17)
        Me.Label170.TabIndex = 466
        Me.Label170.Text = "Sobregiro en Vueltos"
        '
        'Label178
        '
        Me.Label178.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label178.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label178.Location = New System.Drawing.Point(29, 262)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(343, 85)
        Me.Label178.TabIndex = 467
        Me.Label178.Text = resources.GetString("Label178.Text")
        '
        'Label191
        '
        Me.Label191.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label191.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label191.Location = New System.Drawing.Point(425, 141)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(267, 19)
        Me.Label191.TabIndex = 471
        Me.Label191.Text = "Función disponible solo si utiliza operadores"
        '
        'nsobregiro1
        '
        Me.nsobregiro1.Enabled = False
        Me.nsobregiro1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.nsobregiro1.Location = New System.Drawing.Point(32, 233)
        Me.nsobregiro1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nsobregiro1.Name = "nsobregiro1"
        Me.nsobregiro1.Size = New System.Drawing.Size(75, 23)
        Me.nsobregiro1.TabIndex = 464
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label137.ForeColor = System.Drawing.Color.Gray
        Me.Label137.Location = New System.Drawing.Point(15, 37)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(213, 17)
        Me.Label137.TabIndex = 377
        Me.Label137.Text = "Vinculación de los saldos de Caja"
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.Location = New System.Drawing.Point(29, 213)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(213, 13)
        Me.Label169.TabIndex = 465
        Me.Label169.Text = "Permitir sobre giro en Cambio / Vuelto hasta"
        '
        'Label189
        '
        Me.Label189.AutoSize = True
        Me.Label189.Location = New System.Drawing.Point(534, 119)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(163, 13)
        Me.Label189.TabIndex = 470
        Me.Label189.Text = "Saldo Máximo en Otras Monedas"
        '
        'txtmax2
        '
        Me.txtmax2.Enabled = False
        Me.txtmax2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmax2.Location = New System.Drawing.Point(428, 113)
        Me.txtmax2.MaxLength = 8
        Me.txtmax2.Name = "txtmax2"
        Me.txtmax2.Size = New System.Drawing.Size(100, 25)
        Me.txtmax2.TabIndex = 469
        Me.txtmax2.Text = "0"
        Me.txtmax2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(534, 86)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(173, 13)
        Me.Label87.TabIndex = 468
        Me.Label87.Text = "Saldo Máximo en Moneda Principal"
        '
        'txtmax1
        '
        Me.txtmax1.Enabled = False
        Me.txtmax1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmax1.Location = New System.Drawing.Point(428, 80)
        Me.txtmax1.MaxLength = 8
        Me.txtmax1.Name = "txtmax1"
        Me.txtmax1.Size = New System.Drawing.Size(100, 25)
        Me.txtmax1.TabIndex = 467
        Me.txtmax1.Text = "0"
        Me.txtmax1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label88.Location = New System.Drawing.Point(410, 37)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(135, 17)
        Me.Label88.TabIndex = 466
        Me.Label88.Text = "Emitir Alerta en Caja"
        '
        'Label190
        '
        Me.Label190.AutoSize = True
        Me.Label190.Location = New System.Drawing.Point(425, 59)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(267, 13)
        Me.Label190.TabIndex = 465
        Me.Label190.Text = "Llamar al superisor al superar el saldo en caja (efectivo)"
        '
        'Label97
        '
        Me.Label97.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.Label97.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label97.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label97.ForeColor = System.Drawing.Color.White
        Me.Label97.Location = New System.Drawing.Point(3, 3)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(736, 20)
        Me.Label97.TabIndex = 317
        Me.Label97.Text = "Opciones de Estaciones y Operadores"
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.chkExigeRefPaysAll)
        Me.TabPage17.Controls.Add(Me.Label109)
        Me.TabPage17.Controls.Add(Me.Label95)
        Me.TabPage17.Controls.Add(Me.Label264)
        Me.TabPage17.Controls.Add(Me.Label263)
        Me.TabPage17.Controls.Add(Me.Label262)
        Me.TabPage17.Controls.Add(Me.Label260)
        Me.TabPage17.Controls.Add(Me.Label258)
        Me.TabPage17.Controls.Add(Me.Label255)
        Me.TabPage17.Controls.Add(Me.Label254)
        Me.TabPage17.Controls.Add(Me.Label252)
        Me.TabPage17.Controls.Add(Me.Label253)
        Me.TabPage17.Controls.Add(Me.Label257)
        Me.TabPage17.Controls.Add(Me.BtnMakeMedios)
        Me.TabPage17.Controls.Add(Me.Label259)
        Me.TabPage17.Controls.Add(Me.Label261)
        Me.TabPage17.Location = New System.Drawing.Point(4, 22)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage17.Size = New System.Drawing.Size(742, 444)
        Me.TabPage17.TabIndex = 16
        Me.TabPage17.Text = "Medios de Pago"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'chkExigeRefPaysAll
        '
        Me.chkExigeRefPaysAll.AutoSize = True
        Me.chkExigeRefPaysAll.Enabled = False
        Me.chkExigeRefPaysAll.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkExigeRefPaysAll.Location = New System.Drawing.Point(303, 240)
        Me.chkExigeRefPaysAll.Name = "chkExigeRefPaysAll"
        Me.chkExigeRefPaysAll.Size = New System.Drawing.Size(289, 19)
        Me.chkExigeRefPaysAll.TabIndex = 451
        Me.chkExigeRefPaysAll.Text = "Exigir Números de Referencias en Medios de Pago"
        Me.chkExigeRefPaysAll.UseVisualStyleBackColor = True
        '
        'Label109
        '
        Me.Label109.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label109.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label109.Location = New System.Drawing.Point(32, 318)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(214, 23)
        Me.Label109.TabIndex = 450
        Me.Label109.Text = "Saldo a Favor"
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label95.Location = New System.Drawing.Point(21, 274)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(336, 17)
        Me.Label95.TabIndex = 449
        Me.Label95.Text = "Categorías de Medios de Pagos - Propios del Sistema"
        '
        'Label264
        '
        Me.Label264.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label264.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label264.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label264.Location = New System.Drawing.Point(32, 240)
        Me.Label264.Name = "Label264"
        Me.Label264.Size = New System.Drawing.Size(214, 23)
        Me.Label264.TabIndex = 448
        Me.Label264.Text = "Apps"
        Me.Label264.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label263
        '
        Me.Label263.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label263.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label263.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label263.Location = New System.Drawing.Point(32, 291)
        Me.Label263.Name = "Label263"
        Me.Label263.Size = New System.Drawing.Size(214, 23)
        Me.Label263.TabIndex = 447
        Me.Label263.Text = "Crédito - Por cobrar"
        Me.Label263.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label262
        '
        Me.Label262.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label262.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label262.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label262.Location = New System.Drawing.Point(32, 215)
        Me.Label262.Name = "Label262"
        Me.Label262.Size = New System.Drawing.Size(214, 23)
        Me.Label262.TabIndex = 446
        Me.Label262.Text = "Pasarela de Pago Integrada"
        Me.Label262.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label260
        '
        Me.Label260.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label260.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label260.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label260.Location = New System.Drawing.Point(32, 190)
        Me.Label260.Name = "Label260"
        Me.Label260.Size = New System.Drawing.Size(214, 23)
        Me.Label260.TabIndex = 445
        Me.Label260.Text = "Documentos"
        Me.Label260.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label258
        '
        Me.Label258.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label258.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label258.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label258.Location = New System.Drawing.Point(32, 165)
        Me.Label258.Name = "Label258"
        Me.Label258.Size = New System.Drawing.Size(214, 23)
        Me.Label258.TabIndex = 444
        Me.Label258.Text = "Criptomonedas"
        Me.Label258.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label255
        '
        Me.Label255.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label255.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label255.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label255.Location = New System.Drawing.Point(32, 139)
        Me.Label255.Name = "Label255"
        Me.Label255.Size = New System.Drawing.Size(214, 23)
        Me.Label255.TabIndex = 443
        Me.Label255.Text = "Tarjetas Crédito"
        Me.Label255.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label254
        '
        Me.Label254.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label254.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label254.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label254.Location = New System.Drawing.Point(32, 114)
        Me.Label254.Name = "Label254"
        Me.Label254.Size = New System.Drawing.Size(214, 23)
        Me.Label254.TabIndex = 442
        Me.Label254.Text = "Tarjetas Debito"
        Me.Label254.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label252
        '
        Me.Label252.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label252.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label252.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label252.Location = New System.Drawing.Point(32, 89)
        Me.Label252.Name = "Label252"
        Me.Label252.Size = New System.Drawing.Size(214, 23)
        Me.Label252.TabIndex = 441
        Me.Label252.Text = "Bancos"
        Me.Label252.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label253
        '
        Me.Label253.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label253.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label253.Location = New System.Drawing.Point(300, 195)
        Me.Label253.Name = "Label253"
        Me.Label253.Size = New System.Drawing.Size(366, 42)
        Me.Label253.TabIndex = 440
        Me.Label253.Text = "Módulo de configuración y personalziación de medios de pagos globales con funcion" & _
    "es unicas por cada tipo y sección."
        '
        'Label257
        '
        Me.Label257.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label257.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label257.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label257.Location = New System.Drawing.Point(32, 64)
        Me.Label257.Name = "Label257"
        Me.Label257.Size = New System.Drawing.Size(214, 23)
        Me.Label257.TabIndex = 439
        Me.Label257.Text = "Efectivo"
        Me.Label257.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnMakeMedios
        '
        Me.BtnMakeMedios.Enabled = False
        Me.BtnMakeMedios.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnMakeMedios.Location = New System.Drawing.Point(303, 64)
        Me.BtnMakeMedios.Name = "BtnMakeMedios"
        Me.BtnMakeMedios.Size = New System.Drawing.Size(273, 123)
        Me.BtnMakeMedios.TabIndex = 426
        Me.BtnMakeMedios.Text = "Crear o Editar Medios de Pagos"
        Me.BtnMakeMedios.UseVisualStyleBackColor = True
        '
        'Label259
        '
        Me.Label259.AutoSize = True
        Me.Label259.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label259.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label259.Location = New System.Drawing.Point(21, 41)
        Me.Label259.Name = "Label259"
        Me.Label259.Size = New System.Drawing.Size(270, 17)
        Me.Label259.TabIndex = 418
        Me.Label259.Text = "Categorías de Medios de Pagos - Editables"
        '
        'Label261
        '
        Me.Label261.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.Label261.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label261.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label261.ForeColor = System.Drawing.Color.White
        Me.Label261.Location = New System.Drawing.Point(3, 3)
        Me.Label261.Name = "Label261"
        Me.Label261.Size = New System.Drawing.Size(736, 20)
        Me.Label261.TabIndex = 406
        Me.Label261.Text = "Medios de Cobro y Pago"
        '
        'chkfacturaraqui
        '
        Me.chkfacturaraqui.AutoSize = True
        Me.chkfacturaraqui.Checked = True
        Me.chkfacturaraqui.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkfacturaraqui.Enabled = False
        Me.chkfacturaraqui.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkfacturaraqui.Location = New System.Drawing.Point(30, 72)
        Me.chkfacturaraqui.Name = "chkfacturaraqui"
        Me.chkfacturaraqui.Size = New System.Drawing.Size(115, 19)
        Me.chkfacturaraqui.TabIndex = 321
        Me.chkfacturaraqui.Text = "Permitir facturar "
        Me.chkfacturaraqui.UseVisualStyleBackColor = True
        '
        'chkstartday
        '
        Me.chkstartday.AutoSize = True
        Me.chkstartday.Checked = True
        Me.chkstartday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkstartday.Enabled = False
        Me.chkstartday.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkstartday.Location = New System.Drawing.Point(30, 50)
        Me.chkstartday.Name = "chkstartday"
        Me.chkstartday.Size = New System.Drawing.Size(181, 19)
        Me.chkstartday.TabIndex = 320
        Me.chkstartday.Text = "Permitir Finalizar o Iniciar día "
        Me.chkstartday.UseVisualStyleBackColor = True
        '
        'chkyesf2
        '
        Me.chkyesf2.AutoSize = True
        Me.chkyesf2.Checked = True
        Me.chkyesf2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkyesf2.Enabled = False
        Me.chkyesf2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkyesf2.Location = New System.Drawing.Point(30, 225)
        Me.chkyesf2.Name = "chkyesf2"
        Me.chkyesf2.Size = New System.Drawing.Size(276, 19)
        Me.chkyesf2.TabIndex = 319
        Me.chkyesf2.Text = "Permitir Seleccionar Cantidad (F2) desde Ventas"
        Me.chkyesf2.UseVisualStyleBackColor = True
        '
        'chkYesF4
        '
        Me.chkYesF4.AutoSize = True
        Me.chkYesF4.Checked = True
        Me.chkYesF4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkYesF4.Enabled = False
        Me.chkYesF4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkYesF4.Location = New System.Drawing.Point(30, 203)
        Me.chkYesF4.Name = "chkYesF4"
        Me.chkYesF4.Size = New System.Drawing.Size(279, 19)
        Me.chkYesF4.TabIndex = 318
        Me.chkYesF4.Text = "Permitir Busqueda por Listado (F4) desde Ventas"
        Me.chkYesF4.UseVisualStyleBackColor = True
        '
        'chkeste1
        '
        Me.chkeste1.AutoSize = True
        Me.chkeste1.Enabled = False
        Me.chkeste1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkeste1.Location = New System.Drawing.Point(30, 94)
        Me.chkeste1.Name = "chkeste1"
        Me.chkeste1.Size = New System.Drawing.Size(181, 19)
        Me.chkeste1.TabIndex = 297
        Me.chkeste1.Text = "Seleccionar Empresa al Inicio "
        Me.chkeste1.UseVisualStyleBackColor = True
        '
        'PRT1
        '
        Me.PRT1.UseEXDialog = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlmodif, Me.ToolStripSeparator11, Me.TlSoporte, Me.ToolStripSeparator5, Me.tlsave, Me.ToolStripSeparator2, Me.tlexit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(764, 39)
        Me.ToolStrip1.TabIndex = 51
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tlmodif
        '
        Me.tlmodif.Image = CType(resources.GetObject("tlmodif.Image"), System.Drawing.Image)
        Me.tlmodif.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlmodif.Name = "tlmodif"
        Me.tlmodif.Size = New System.Drawing.Size(134, 36)
        Me.tlmodif.Text = "Modificar Valores"
        Me.tlmodif.ToolTipText = "Modificar Valores"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 39)
        '
        'TlSoporte
        '
        Me.TlSoporte.Image = My.Resources.Resources.cog_error
        Me.TlSoporte.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlSoporte.Name = "TlSoporte"
        Me.TlSoporte.Size = New System.Drawing.Size(125, 36)
        Me.TlSoporte.Text = "Soporte Partner"
        Me.TlSoporte.ToolTipText = "Soporte del Producto"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 39)
        '
        'tlsave
        '
        Me.tlsave.Enabled = False
        Me.tlsave.Image = CType(resources.GetObject("tlsave.Image"), System.Drawing.Image)
        Me.tlsave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsave.Name = "tlsave"
        Me.tlsave.Size = New System.Drawing.Size(190, 36)
        Me.tlsave.Text = "Guardar los Cambios  y Salir"
        Me.tlsave.ToolTipText = "Salir y Guardar los Cambios"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'tlexit
        '
        Me.tlexit.Image = CType(resources.GetObject("tlexit.Image"), System.Drawing.Image)
        Me.tlexit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlexit.Name = "tlexit"
        Me.tlexit.Size = New System.Drawing.Size(65, 36)
        Me.tlexit.Text = "Salir"
        Me.tlexit.ToolTipText = "Salir sin Guardar los cambios"
        '
        'TabMain
        '
        Me.TabMain.Controls.Add(Me.TabPage16)
        Me.TabMain.Controls.Add(Me.TabPage24)
        Me.TabMain.Controls.Add(Me.TabPage3)
        Me.TabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabMain.Location = New System.Drawing.Point(0, 39)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(764, 502)
        Me.TabMain.TabIndex = 54
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.TabGlobal)
        Me.TabPage16.Location = New System.Drawing.Point(4, 22)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage16.Size = New System.Drawing.Size(756, 476)
        Me.TabPage16.TabIndex = 0
        Me.TabPage16.Text = "Configuración Global - Todos los equipos"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'TabPage24
        '
        Me.TabPage24.Controls.Add(Me.TabLocal)
        Me.TabPage24.Location = New System.Drawing.Point(4, 22)
        Me.TabPage24.Name = "TabPage24"
        Me.TabPage24.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage24.Size = New System.Drawing.Size(756, 476)
        Me.TabPage24.TabIndex = 1
        Me.TabPage24.Text = "Configuración Local - Este equipo"
        Me.TabPage24.UseVisualStyleBackColor = True
        '
        'TabLocal
        '
        Me.TabLocal.Controls.Add(Me.TabPage25)
        Me.TabLocal.Controls.Add(Me.TabPage26)
        Me.TabLocal.Controls.Add(Me.TabPage30)
        Me.TabLocal.Controls.Add(Me.TabPage20)
        Me.TabLocal.Controls.Add(Me.TabPage14)
        Me.TabLocal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabLocal.Location = New System.Drawing.Point(3, 3)
        Me.TabLocal.Name = "TabLocal"
        Me.TabLocal.SelectedIndex = 0
        Me.TabLocal.Size = New System.Drawing.Size(750, 470)
        Me.TabLocal.TabIndex = 0
        '
        'TabPage25
        '
        Me.TabPage25.Controls.Add(Me.Label273)
        Me.TabPage25.Controls.Add(Me.cmbEquipoDefault)
        Me.TabPage25.Controls.Add(Me.Label112)
        Me.TabPage25.Controls.Add(Me.ChkBiometricoNo)
        Me.TabPage25.Controls.Add(Me.LinkLabel4)
        Me.TabPage25.Controls.Add(Me.Label91)
        Me.TabPage25.Controls.Add(Me.TxtCajaLocal)
        Me.TabPage25.Controls.Add(Me.BtnNombreLocal)
        Me.TabPage25.Controls.Add(Me.Label62)
        Me.TabPage25.Controls.Add(Me.Label90)
        Me.TabPage25.Controls.Add(Me.chkmnotifica)
        Me.TabPage25.Controls.Add(Me.Btninterc)
        Me.TabPage25.Controls.Add(Me.Label35)
        Me.TabPage25.Controls.Add(Me.Label176)
        Me.TabPage25.Controls.Add(Me.cmbmodulointer)
        Me.TabPage25.Controls.Add(Me.Label177)
        Me.TabPage25.Controls.Add(Me.Label37)
        Me.TabPage25.Controls.Add(Me.Label103)
        Me.TabPage25.Controls.Add(Me.Label108)
        Me.TabPage25.Controls.Add(Me.Label304)
        Me.TabPage25.Controls.Add(Me.btnsetvpos)
        Me.TabPage25.Controls.Add(Me.cmbmercanht)
        Me.TabPage25.Controls.Add(Me.chkpreciof7)
        Me.TabPage25.Controls.Add(Me.chkfacturaraqui)
        Me.TabPage25.Controls.Add(Me.chkstartday)
        Me.TabPage25.Controls.Add(Me.chkyesf2)
        Me.TabPage25.Controls.Add(Me.chkeste1)
        Me.TabPage25.Controls.Add(Me.chknomasclave)
        Me.TabPage25.Controls.Add(Me.chkYesF4)
        Me.TabPage25.Controls.Add(Me.Label301)
        Me.TabPage25.Controls.Add(Me.Label302)
        Me.TabPage25.Controls.Add(Me.Label303)
        Me.TabPage25.Controls.Add(Me.chkvacio3)
        Me.TabPage25.Location = New System.Drawing.Point(4, 22)
        Me.TabPage25.Name = "TabPage25"
        Me.TabPage25.Size = New System.Drawing.Size(742, 444)
        Me.TabPage25.TabIndex = 9
        Me.TabPage25.Text = "Opciones Locales"
        Me.TabPage25.UseVisualStyleBackColor = True
        '
        'Label273
        '
        Me.Label273.AutoSize = True
        Me.Label273.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label273.ForeColor = System.Drawing.Color.Gray
        Me.Label273.Location = New System.Drawing.Point(385, 339)
        Me.Label273.Name = "Label273"
        Me.Label273.Size = New System.Drawing.Size(199, 17)
        Me.Label273.TabIndex = 478
        Me.Label273.Text = "Nombre de Equipo por defecto"
        '
        'cmbEquipoDefault
        '
        Me.cmbEquipoDefault.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEquipoDefault.Enabled = False
        Me.cmbEquipoDefault.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmbEquipoDefault.FormattingEnabled = True
        Me.cmbEquipoDefault.Location = New System.Drawing.Point(400, 362)
        Me.cmbEquipoDefault.Name = "cmbEquipoDefault"
        Me.cmbEquipoDefault.Size = New System.Drawing.Size(261, 25)
        Me.cmbEquipoDefault.TabIndex = 477
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label112.ForeColor = System.Drawing.Color.Maroon
        Me.Label112.Location = New System.Drawing.Point(207, 72)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(131, 15)
        Me.Label112.TabIndex = 476
        Me.Label112.Text = "*** Limitado por el Plan"
        Me.Label112.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkBiometricoNo
        '
        Me.ChkBiometricoNo.AutoSize = True
        Me.ChkBiometricoNo.Enabled = False
        Me.ChkBiometricoNo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBiometricoNo.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ChkBiometricoNo.Location = New System.Drawing.Point(30, 141)
        Me.ChkBiometricoNo.Name = "ChkBiometricoNo"
        Me.ChkBiometricoNo.Size = New System.Drawing.Size(308, 19)
        Me.ChkBiometricoNo.TabIndex = 475
        Me.ChkBiometricoNo.Text = "No solicitar Biometrico para funciones en este Equipo"
        Me.ChkBiometricoNo.UseVisualStyleBackColor = True
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel4.Location = New System.Drawing.Point(25, 408)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(189, 17)
        Me.LinkLabel4.TabIndex = 474
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "Restaurar valores por defecto"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label91.Location = New System.Drawing.Point(220, 410)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(369, 15)
        Me.Label91.TabIndex = 473
        Me.Label91.Text = "NOTA: Las configuraciones realizadas aqui solo afectan a este equipo"
        '
        'TxtCajaLocal
        '
        Me.TxtCajaLocal.Enabled = False
        Me.TxtCajaLocal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCajaLocal.Location = New System.Drawing.Point(398, 49)
        Me.TxtCajaLocal.MaxLength = 30
        Me.TxtCajaLocal.Name = "TxtCajaLocal"
        Me.TxtCajaLocal.ReadOnly = True
        Me.TxtCajaLocal.Size = New System.Drawing.Size(237, 25)
        Me.TxtCajaLocal.TabIndex = 472
        '
        'BtnNombreLocal
        '
        Me.BtnNombreLocal.Enabled = False
        Me.BtnNombreLocal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnNombreLocal.Location = New System.Drawing.Point(638, 49)
        Me.BtnNombreLocal.Name = "BtnNombreLocal"
        Me.BtnNombreLocal.Size = New System.Drawing.Size(40, 27)
        Me.BtnNombreLocal.TabIndex = 471
        Me.BtnNombreLocal.Text = "..."
        Me.BtnNombreLocal.UseVisualStyleBackColor = True
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Gray
        Me.Label62.Location = New System.Drawing.Point(385, 30)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(172, 17)
        Me.Label62.TabIndex = 470
        Me.Label62.Text = "Predefinir Nombre de Caja"
        '
        'Label90
        '
        Me.Label90.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label90.Location = New System.Drawing.Point(395, 81)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(313, 32)
        Me.Label90.TabIndex = 469
        Me.Label90.Text = "Define el nombre Caja de este equipo con respecto a los demas."
        '
        'chkmnotifica
        '
        Me.chkmnotifica.AutoSize = True
        Me.chkmnotifica.Enabled = False
        Me.chkmnotifica.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkmnotifica.Location = New System.Drawing.Point(398, 133)
        Me.chkmnotifica.Name = "chkmnotifica"
        Me.chkmnotifica.Size = New System.Drawing.Size(241, 19)
        Me.chkmnotifica.TabIndex = 346
        Me.chkmnotifica.Text = "Mostrar Notificaciones y Alertas al Iniciar"
        Me.chkmnotifica.UseVisualStyleBackColor = True
        '
        'Btninterc
        '
        Me.Btninterc.Enabled = False
        Me.Btninterc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btninterc.Location = New System.Drawing.Point(678, 306)
        Me.Btninterc.Name = "Btninterc"
        Me.Btninterc.Size = New System.Drawing.Size(40, 27)
        Me.Btninterc.TabIndex = 345
        Me.Btninterc.Text = "..."
        Me.Btninterc.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.DimGray
        Me.Label35.Location = New System.Drawing.Point(395, 273)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(257, 30)
        Me.Label35.TabIndex = 344
        Me.Label35.Text = "Permite utilizar otro medio para generar un proceso distinto al proceso de ventas " & _
    "normal"
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label176.Location = New System.Drawing.Point(412, 311)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(49, 15)
        Me.Label176.TabIndex = 343
        Me.Label176.Text = "Módulo"
        '
        'cmbmodulointer
        '
        Me.cmbmodulointer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbmodulointer.Enabled = False
        Me.cmbmodulointer.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmbmodulointer.FormattingEnabled = True
        Me.cmbmodulointer.Location = New System.Drawing.Point(467, 306)
        Me.cmbmodulointer.Name = "cmbmodulointer"
        Me.cmbmodulointer.Size = New System.Drawing.Size(209, 25)
        Me.cmbmodulointer.TabIndex = 342
        '
        'Label177
        '
        Me.Label177.AutoSize = True
        Me.Label177.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label177.ForeColor = System.Drawing.Color.Gray
        Me.Label177.Location = New System.Drawing.Point(385, 253)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(164, 17)
        Me.Label177.TabIndex = 341
        Me.Label177.Text = "Módulos Intercambiables"
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.DimGray
        Me.Label37.Location = New System.Drawing.Point(395, 186)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(257, 30)
        Me.Label37.TabIndex = 339
        Me.Label37.Text = "Permite el Enlace Merchant Server (Sistema de Cobro en Linea) "
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.Location = New System.Drawing.Point(395, 222)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(66, 15)
        Me.Label103.TabIndex = 338
        Me.Label103.Text = "Proveedor"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.ForeColor = System.Drawing.Color.Gray
        Me.Label108.Location = New System.Drawing.Point(385, 166)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(107, 17)
        Me.Label108.TabIndex = 336
        Me.Label108.Text = "Otras Funciones"
        '
        'Label304
        '
        Me.Label304.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.Label304.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label304.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label304.ForeColor = System.Drawing.Color.White
        Me.Label304.Location = New System.Drawing.Point(0, 0)
        Me.Label304.Name = "Label304"
        Me.Label304.Size = New System.Drawing.Size(742, 18)
        Me.Label304.TabIndex = 335
        Me.Label304.Text = "Opciones de Configuración Local (Afecta Solo a este Equipo)"
        '
        'btnsetvpos
        '
        Me.btnsetvpos.Enabled = False
        Me.btnsetvpos.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnsetvpos.Location = New System.Drawing.Point(678, 216)
        Me.btnsetvpos.Name = "btnsetvpos"
        Me.btnsetvpos.Size = New System.Drawing.Size(40, 27)
        Me.btnsetvpos.TabIndex = 334
        Me.btnsetvpos.Text = "..."
        Me.btnsetvpos.UseVisualStyleBackColor = True
        '
        'cmbmercanht
        '
        Me.cmbmercanht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbmercanht.Enabled = False
        Me.cmbmercanht.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmbmercanht.FormattingEnabled = True
        Me.cmbmercanht.Location = New System.Drawing.Point(467, 218)
        Me.cmbmercanht.Name = "cmbmercanht"
        Me.cmbmercanht.Size = New System.Drawing.Size(209, 25)
        Me.cmbmercanht.TabIndex = 331
        '
        'chkpreciof7
        '
        Me.chkpreciof7.AutoSize = True
        Me.chkpreciof7.Enabled = False
        Me.chkpreciof7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkpreciof7.Location = New System.Drawing.Point(30, 248)
        Me.chkpreciof7.Name = "chkpreciof7"
        Me.chkpreciof7.Size = New System.Drawing.Size(251, 19)
        Me.chkpreciof7.TabIndex = 329
        Me.chkpreciof7.Text = "Permitir Cambiar Precios (F7) desde Ventas"
        Me.chkpreciof7.UseVisualStyleBackColor = True
        '
        'chknomasclave
        '
        Me.chknomasclave.AutoSize = True
        Me.chknomasclave.Enabled = False
    End Sub
End Class
