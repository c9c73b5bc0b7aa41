Partial Class Setup
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Me.cmbseparadordecimal.Controls.Add(Me.Label98)
        Me.cmbseparadordecimal.Controls.Add(Me.Label171)
        Me.cmbseparadordecimal.Controls.Add(Me.lbltaxname)
        Me.cmbseparadordecimal.Controls.Add(Me.lblmonesimbol1)
        Me.cmbseparadordecimal.Controls.Add(Me.lblelifisc)
        Me.cmbseparadordecimal.Controls.Add(Me.lblidcountry)
        Me.cmbseparadordecimal.Controls.Add(Me.Label61)
        Me.cmbseparadordecimal.Controls.Add(Me.lblformatoseimp)
        Me.cmbseparadordecimal.Controls.Add(Me.Label93)
        Me.cmbseparadordecimal.Controls.Add(Me.Label102)
        Me.cmbseparadordecimal.Controls.Add(Me.rbt2)
        Me.cmbseparadordecimal.Controls.Add(Me.Label100)
        Me.cmbseparadordecimal.Controls.Add(Me.rbt1)
        Me.cmbseparadordecimal.Controls.Add(Me.Label129)
        Me.cmbseparadordecimal.Controls.Add(Me.Label126)
        Me.cmbseparadordecimal.Controls.Add(Me.txtmireten)
        Me.cmbseparadordecimal.Controls.Add(Me.cmbcountry)
        Me.cmbseparadordecimal.Controls.Add(Me.txtiva3)
        Me.cmbseparadordecimal.Controls.Add(Me.txtiva2)
        Me.cmbseparadordecimal.Controls.Add(Me.txtiva1)
        Me.cmbseparadordecimal.Controls.Add(Me.cmbuseriva)
        Me.cmbseparadordecimal.Location = New System.Drawing.Point(4, 22)
        Me.cmbseparadordecimal.Name = "cmbseparadordecimal"
        Me.cmbseparadordecimal.Padding = New System.Windows.Forms.Padding(3)
        Me.cmbseparadordecimal.Size = New System.Drawing.Size(742, 444)
        Me.cmbseparadordecimal.TabIndex = 5
        Me.cmbseparadordecimal.Text = "Formatos"
        Me.cmbseparadordecimal.UseVisualStyleBackColor = True
        '
        'Label153
        '
        Me.Label153.BackColor = System.Drawing.Color.DarkGray
        Me.Label153.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label153.ForeColor = System.Drawing.Color.White
        Me.Label153.Location = New System.Drawing.Point(351, 132)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(112, 19)
        Me.Label153.TabIndex = 450
        Me.Label153.Text = "Unidad tributaría"
        Me.Label153.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtUnidadTributaria
        '
        Me.TxtUnidadTributaria.Enabled = False
        Me.TxtUnidadTributaria.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUnidadTributaria.Location = New System.Drawing.Point(351, 152)
        Me.TxtUnidadTributaria.MaxLength = 8
        Me.TxtUnidadTributaria.Name = "TxtUnidadTributaria"
        Me.TxtUnidadTributaria.Size = New System.Drawing.Size(112, 25)
        Me.TxtUnidadTributaria.TabIndex = 449
        '
        'lblmonedab
        '
        Me.lblmonedab.BackColor = System.Drawing.Color.DimGray
        Me.lblmonedab.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedab.ForeColor = System.Drawing.Color.White
        Me.lblmonedab.Location = New System.Drawing.Point(195, 280)
        Me.lblmonedab.Name = "lblmonedab"
        Me.lblmonedab.Size = New System.Drawing.Size(163, 22)
        Me.lblmonedab.TabIndex = 448
        Me.lblmonedab.Text = "0"
        Me.lblmonedab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblmonedaa
        '
        Me.lblmonedaa.BackColor = System.Drawing.Color.DimGray
        Me.lblmonedaa.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedaa.ForeColor = System.Drawing.Color.White
        Me.lblmonedaa.Location = New System.Drawing.Point(195, 233)
        Me.lblmonedaa.Name = "lblmonedaa"
        Me.lblmonedaa.Size = New System.Drawing.Size(163, 22)
        Me.lblmonedaa.TabIndex = 447
        Me.lblmonedaa.Text = "0"
        Me.lblmonedaa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.DarkGray
        Me.Label49.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.White
        Me.Label49.Location = New System.Drawing.Point(195, 260)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(163, 19)
        Me.Label49.TabIndex = 446
        Me.Label49.Text = "Moneda B Pre-Definida"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnmoneychangue
        '
        Me.btnmoneychangue.Enabled = False
        Me.btnmoneychangue.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnmoneychangue.Location = New System.Drawing.Point(358, 212)
        Me.btnmoneychangue.Name = "btnmoneychangue"
        Me.btnmoneychangue.Size = New System.Drawing.Size(40, 91)
        Me.btnmoneychangue.TabIndex = 445
        Me.btnmoneychangue.Text = "..."
        Me.btnmoneychangue.UseVisualStyleBackColor = True
        '
        'Label213
        '
        Me.Label213.BackColor = System.Drawing.Color.DarkGray
        Me.Label213.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label213.ForeColor = System.Drawing.Color.White
        Me.Label213.Location = New System.Drawing.Point(195, 213)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(163, 19)
        Me.Label213.TabIndex = 444
        Me.Label213.Text = "Moneda A Pre-Definida"
        Me.Label213.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.DarkGray
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(24, 213)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(165, 19)
        Me.Label7.TabIndex = 443
        Me.Label7.Text = "Moneda Principal del País"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Label38.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label38.Location = New System.Drawing.Point(21, 261)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(168, 43)
        Me.Label38.TabIndex = 442
        Me.Label38.Text = "Las Monedas A y B deben tener un valor de cambio en relación con la Moneda princip" & _
    "al."
        '
        'Label215
        '
        Me.Label215.AutoSize = True
        Me.Label215.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label215.ForeColor = System.Drawing.Color.Gray
        Me.Label215.Location = New System.Drawing.Point(15, 193)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(137, 17)
        Me.Label215.TabIndex = 441
        Me.Label215.Text = "Formatos y Monedas"
        '
        'cmbmoneda
        '
        Me.cmbmoneda.Enabled = False
        Me.cmbmoneda.FormattingEnabled = True
        Me.cmbmoneda.Location = New System.Drawing.Point(24, 234)
        Me.cmbmoneda.MaxLength = 5
        Me.cmbmoneda.Name = "cmbmoneda"
        Me.cmbmoneda.Size = New System.Drawing.Size(165, 21)
        Me.cmbmoneda.TabIndex = 440
        '
        'chkSiPvpOtra
        '
        Me.chkSiPvpOtra.AutoSize = True
        Me.chkSiPvpOtra.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSiPvpOtra.ForeColor = System.Drawing.Color.Black
        Me.chkSiPvpOtra.Location = New System.Drawing.Point(18, 308)
        Me.chkSiPvpOtra.Name = "chkSiPvpOtra"
        Me.chkSiPvpOtra.Size = New System.Drawing.Size(249, 21)
        Me.chkSiPvpOtra.TabIndex = 439
        Me.chkSiPvpOtra.Text = "Permitir los precios en otra moneda"
        Me.chkSiPvpOtra.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.DarkGray
        Me.Label39.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(500, 132)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(144, 19)
        Me.Label39.TabIndex = 413
        Me.Label39.Text = "En Renglón y Totales"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Nutotales
        '
        Me.Nutotales.Enabled = False
        Me.Nutotales.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Nutotales.Location = New System.Drawing.Point(500, 152)
        Me.Nutotales.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Nutotales.Name = "Nutotales"
        Me.Nutotales.Size = New System.Drawing.Size(144, 25)
        Me.Nutotales.TabIndex = 412
        Me.Nutotales.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.Gray
        Me.Label60.Location = New System.Drawing.Point(500, 110)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(149, 17)
        Me.Label60.TabIndex = 411
        Me.Label60.Text = "Cantidad de Decimales"
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.DarkGray
        Me.Label50.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.White
        Me.Label50.Location = New System.Drawing.Point(351, 86)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(42, 19)
        Me.Label50.TabIndex = 399
        Me.Label50.Text = "ID"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblidcontribuye
        '
        Me.lblidcontribuye.BackColor = System.Drawing.Color.DimGray
        Me.lblidcontribuye.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblidcontribuye.ForeColor = System.Drawing.Color.White
        Me.lblidcontribuye.Location = New System.Drawing.Point(351, 105)
        Me.lblidcontribuye.Name = "lblidcontribuye"
        Me.lblidcontribuye.Size = New System.Drawing.Size(42, 22)
        Me.lblidcontribuye.TabIndex = 398
        Me.lblidcontribuye.Text = "0"
        Me.lblidcontribuye.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.DarkGray
        Me.Label41.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.White
        Me.Label41.Location = New System.Drawing.Point(239, 132)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(100, 19)
        Me.Label41.TabIndex = 396
        Me.Label41.Text = "Tasa Iva 1s"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.DarkGray
        Me.Label40.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.White
        Me.Label40.Location = New System.Drawing.Point(134, 132)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(100, 19)
        Me.Label40.TabIndex = 395
        Me.Label40.Text = "Tasa Iva 1s"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.DarkGray
        Me.Label43.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.White
        Me.Label43.Location = New System.Drawing.Point(28, 132)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(100, 19)
        Me.Label43.TabIndex = 394
        Me.Label43.Text = "Tasa Iva 1s"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label174
        '
        Me.Label174.BackColor = System.Drawing.Color.DarkGray
        Me.Label174.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label174.ForeColor = System.Drawing.Color.White
        Me.Label174.Location = New System.Drawing.Point(627, 30)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(101, 19)
        Me.Label174.TabIndex = 393
        Me.Label174.Text = "Impuesto"
        Me.Label174.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label173
        '
        Me.Label173.BackColor = System.Drawing.Color.DarkGray
        Me.Label173.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label173.ForeColor = System.Drawing.Color.White
        Me.Label173.Location = New System.Drawing.Point(534, 30)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(87, 19)
        Me.Label173.TabIndex = 392
        Me.Label173.Text = "Moneda"
        Me.Label173.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label172
        '
        Me.Label172.BackColor = System.Drawing.Color.DarkGray
        Me.Label172.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label172.ForeColor = System.Drawing.Color.White
        Me.Label172.Location = New System.Drawing.Point(456, 30)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(72, 19)
        Me.Label172.TabIndex = 391
        Me.Label172.Text = "ID Fiscal"
        Me.Label172.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label98
        '
        Me.Label98.BackColor = System.Drawing.Color.DarkGray
        Me.Label98.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.ForeColor = System.Drawing.Color.White
        Me.Label98.Location = New System.Drawing.Point(362, 30)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(89, 19)
        Me.Label98.TabIndex = 390
        Me.Label98.Text = "Código País"
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label171
        '
        Me.Label171.BackColor = System.Drawing.Color.DarkGray
        Me.Label171.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label171.ForeColor = System.Drawing.Color.White
        Me.Label171.Location = New System.Drawing.Point(28, 52)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(43, 25)
        Me.Label171.TabIndex = 389
        Me.Label171.Text = "País"
        Me.Label171.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbltaxname
        '
        Me.lbltaxname.BackColor = System.Drawing.Color.DimGray
        Me.lbltaxname.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltaxname.ForeColor = System.Drawing.Color.White
        Me.lbltaxname.Location = New System.Drawing.Point(627, 49)
        Me.lbltaxname.Name = "lbltaxname"
        Me.lbltaxname.Size = New System.Drawing.Size(101, 22)
        Me.lbltaxname.TabIndex = 388
        Me.lbltaxname.Text = "123456789"
        Me.lbltaxname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblmonesimbol1
        '
        Me.lblmonesimbol1.BackColor = System.Drawing.Color.DimGray
        Me.lblmonesimbol1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonesimbol1.ForeColor = System.Drawing.Color.White
        Me.lblmonesimbol1.Location = New System.Drawing.Point(534, 49)
        Me.lblmonesimbol1.Name = "lblmonesimbol1"
        Me.lblmonesimbol1.Size = New System.Drawing.Size(87, 22)
        Me.lblmonesimbol1.TabIndex = 387
        Me.lblmonesimbol1.Text = "123456789"
        Me.lblmonesimbol1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblelifisc
        '
        Me.lblelifisc.BackColor = System.Drawing.Color.DimGray
        Me.lblelifisc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblelifisc.ForeColor = System.Drawing.Color.White
        Me.lblelifisc.Location = New System.Drawing.Point(456, 49)
        Me.lblelifisc.Name = "lblelifisc"
        Me.lblelifisc.Size = New System.Drawing.Size(72, 22)
        Me.lblelifisc.TabIndex = 386
        Me.lblelifisc.Text = "123456789"
        Me.lblelifisc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblidcountry
        '
        Me.lblidcountry.BackColor = System.Drawing.Color.DimGray
        Me.lblidcountry.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblidcountry.ForeColor = System.Drawing.Color.White
        Me.lblidcountry.Location = New System.Drawing.Point(362, 49)
        Me.lblidcountry.Name = "lblidcountry"
        Me.lblidcountry.Size = New System.Drawing.Size(89, 22)
        Me.lblidcountry.TabIndex = 385
        Me.lblidcountry.Text = "0"
        Me.lblidcountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Gray
        Me.Label61.Location = New System.Drawing.Point(19, 30)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(246, 17)
        Me.Label61.TabIndex = 383
        Me.Label61.Text = "Configuración de Región  (Rif, ID, NIT)"
        '
        'lblformatoseimp
        '
        Me.lblformatoseimp.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.lblformatoseimp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblformatoseimp.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblformatoseimp.ForeColor = System.Drawing.Color.White
        Me.lblformatoseimp.Location = New System.Drawing.Point(3, 3)
        Me.lblformatoseimp.Name = "lblformatoseimp"
        Me.lblformatoseimp.Size = New System.Drawing.Size(736, 20)
        Me.lblformatoseimp.TabIndex = 382
        Me.lblformatoseimp.Text = "Contribuyentes, Impuestos, Monedas"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.ForeColor = System.Drawing.Color.Gray
        Me.Label93.Location = New System.Drawing.Point(15, 82)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(234, 17)
        Me.Label93.TabIndex = 381
        Me.Label93.Text = "Tipo de Contribuyente de Impuestos"
        '
        'Label102
        '
        Me.Label102.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label102.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label102.Location = New System.Drawing.Point(500, 299)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(231, 39)
        Me.Label102.TabIndex = 376
        Me.Label102.Text = "El formato de fecha se hereda de la configuración regional del equipo"
        '
        'rbt2
        '
        Me.rbt2.AutoSize = True
        Me.rbt2.Enabled = False
        Me.rbt2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbt2.Location = New System.Drawing.Point(617, 275)
        Me.rbt2.Name = "rbt2"
        Me.rbt2.Size = New System.Drawing.Size(98, 21)
        Me.rbt2.TabIndex = 375
        Me.rbt2.Text = "mm/dd/yyyy"
        Me.rbt2.UseVisualStyleBackColor = True
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label100.Location = New System.Drawing.Point(500, 255)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(118, 17)
        Me.Label100.TabIndex = 374
        Me.Label100.Text = "Formato de Fecha"
        '
        'rbt1
        '
        Me.rbt1.AutoSize = True
        Me.rbt1.Checked = True
        Me.rbt1.Enabled = False
        Me.rbt1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbt1.Location = New System.Drawing.Point(503, 275)
        Me.rbt1.Name = "rbt1"
        Me.rbt1.Size = New System.Drawing.Size(98, 21)
        Me.rbt1.TabIndex = 373
        Me.rbt1.TabStop = True
        Me.rbt1.Text = "dd/mm/yyyy"
        Me.rbt1.UseVisualStyleBackColor = True
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label129.Location = New System.Drawing.Point(579, 205)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(23, 17)
        Me.Label129.TabIndex = 360
        Me.Label129.Text = " %"
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label126.Location = New System.Drawing.Point(500, 182)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(118, 17)
        Me.Label126.TabIndex = 359
        Me.Label126.Text = "Retenerme en IVA"
        '
        'txtmireten
        '
        Me.txtmireten.Enabled = False
        Me.txtmireten.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmireten.Location = New System.Drawing.Point(503, 202)
        Me.txtmireten.MaxLength = 5
        Me.txtmireten.Name = "txtmireten"
        Me.txtmireten.Size = New System.Drawing.Size(70, 25)
        Me.txtmireten.TabIndex = 358
        '
        'cmbcountry
        '
        Me.cmbcountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbcountry.Enabled = False
        Me.cmbcountry.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbcountry.FormattingEnabled = True
        Me.cmbcountry.Location = New System.Drawing.Point(73, 53)
        Me.cmbcountry.MaxLength = 10
        Me.cmbcountry.Name = "cmbcountry"
        Me.cmbcountry.Size = New System.Drawing.Size(266, 25)
        Me.cmbcountry.TabIndex = 297
        '
        'txtiva3
        '
        Me.txtiva3.Enabled = False
        Me.txtiva3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtiva3.Location = New System.Drawing.Point(239, 154)
        Me.txtiva3.MaxLength = 8
        Me.txtiva3.Name = "txtiva3"
        Me.txtiva3.Size = New System.Drawing.Size(100, 25)
        Me.txtiva3.TabIndex = 6
        '
        'txtiva2
        '
        Me.txtiva2.Enabled = False
        Me.txtiva2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtiva2.Location = New System.Drawing.Point(133, 154)
        Me.txtiva2.MaxLength = 8
        Me.txtiva2.Name = "txtiva2"
        Me.txtiva2.Size = New System.Drawing.Size(100, 25)
        Me.txtiva2.TabIndex = 4
        '
        'txtiva1
        '
        Me.txtiva1.Enabled = False
        Me.txtiva1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtiva1.Location = New System.Drawing.Point(27, 154)
        Me.txtiva1.MaxLength = 8
        Me.txtiva1.Name = "txtiva1"
        Me.txtiva1.Size = New System.Drawing.Size(100, 25)
        Me.txtiva1.TabIndex = 2
        '
        'cmbuseriva
        '
        Me.cmbuseriva.Enabled = False
        Me.cmbuseriva.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbuseriva.FormattingEnabled = True
        Me.cmbuseriva.Location = New System.Drawing.Point(27, 102)
        Me.cmbuseriva.Name = "cmbuseriva"
        Me.cmbuseriva.Size = New System.Drawing.Size(312, 25)
        Me.cmbuseriva.TabIndex = 1
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.chkenviafinal)
        Me.TabPage9.Controls.Add(Me.chkenviainicio)
        Me.TabPage9.Controls.Add(Me.Label163)
        Me.TabPage9.Controls.Add(Me.Label110)
        Me.TabPage9.Controls.Add(Me.chkenviar)
        Me.TabPage9.Controls.Add(Me.GroupBox3)
        Me.TabPage9.Controls.Add(Me.GroupBox1)
        Me.TabPage9.Controls.Add(Me.lblinternet1)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(742, 444)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "Internet"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'chkenviafinal
        '
        Me.chkenviafinal.AutoSize = True
        Me.chkenviafinal.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkenviafinal.Enabled = False
        Me.chkenviafinal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkenviafinal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkenviafinal.Location = New System.Drawing.Point(140, 74)
        Me.chkenviafinal.Name = "chkenviafinal"
        Me.chkenviafinal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkenviafinal.Size = New System.Drawing.Size(123, 21)
        Me.chkenviafinal.TabIndex = 317
        Me.chkenviafinal.Text = "Al finalizar el día"
        Me.chkenviafinal.UseVisualStyleBackColor = False
        '
        'chkenviainicio
        '
        Me.chkenviainicio.AutoSize = True
        Me.chkenviainicio.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkenviainicio.Enabled = False
        Me.chkenviainicio.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkenviainicio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkenviainicio.Location = New System.Drawing.Point(18, 74)
        Me.chkenviainicio.Name = "chkenviainicio"
        Me.chkenviainicio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkenviainicio.Size = New System.Drawing.Size(112, 21)
        Me.chkenviainicio.TabIndex = 318
        Me.chkenviainicio.Text = "Al Iniciar el día"
        Me.chkenviainicio.UseVisualStyleBackColor = False
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label163.ForeColor = System.Drawing.Color.Gray
        Me.Label163.Location = New System.Drawing.Point(15, 27)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(95, 17)
        Me.Label163.TabIndex = 322
        Me.Label163.Text = "Configuración"
        '
        'Label110
        '
        Me.Label110.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label110.Location = New System.Drawing.Point(15, 272)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(261, 66)
        Me.Label110.TabIndex = 321
        Me.Label110.Text = "La Configuración de Correo depende del tipo de servidor de correo que esté utiliza" & _
    "ndo, para configurarlo estos datos debe conocer la Información de servidor y pr" & _
    "otocolos" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'chkenviar
        '
        Me.chkenviar.AutoSize = True
        Me.chkenviar.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkenviar.Enabled = False
        Me.chkenviar.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkenviar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkenviar.Location = New System.Drawing.Point(18, 47)
        Me.chkenviar.Name = "chkenviar"
        Me.chkenviar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkenviar.Size = New System.Drawing.Size(192, 21)
        Me.chkenviar.TabIndex = 316
        Me.chkenviar.Text = "Enviar Información al correo"
        Me.chkenviar.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chksend10)
        Me.GroupBox3.Controls.Add(Me.chksend8)
        Me.GroupBox3.Controls.Add(Me.chksend9)
        Me.GroupBox3.Controls.Add(Me.lbldatosenviasend)
        Me.GroupBox3.Controls.Add(Me.chksend6)
        Me.GroupBox3.Controls.Add(Me.chksend5)
        Me.GroupBox3.Controls.Add(Me.chksend4)
        Me.GroupBox3.Controls.Add(Me.chksend2)
        Me.GroupBox3.Controls.Add(Me.chksend7)
        Me.GroupBox3.Controls.Add(Me.chksend3)
        Me.GroupBox3.Controls.Add(Me.chksend1)
        Me.GroupBox3.Enabled = False
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(18, 102)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(260, 167)
        Me.GroupBox3.TabIndex = 320
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Información que Requiero"
        '
        'chksend10
        '
        Me.chksend10.AutoSize = True
        Me.chksend10.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksend10.Enabled = False
        Me.chksend10.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chksend10.ForeColor = System.Drawing.Color.MediumBlue
        Me.chksend10.Location = New System.Drawing.Point(198, 120)
        Me.chksend10.Name = "chksend10"
        Me.chksend10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksend10.Size = New System.Drawing.Size(90, 19)
        Me.chksend10.TabIndex = 326
        Me.chksend10.Text = "No Definido"
        Me.chksend10.UseVisualStyleBackColor = False
        Me.chksend10.Visible = False
        '
        'chksend8
        '
        Me.chksend8.AutoSize = True
        Me.chksend8.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksend8.Enabled = False
        Me.chksend8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chksend8.ForeColor = System.Drawing.Color.MediumBlue
        Me.chksend8.Location = New System.Drawing.Point(198, 140)
        Me.chksend8.Name = "chksend8"
        Me.chksend8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksend8.Size = New System.Drawing.Size(90, 19)
        Me.chksend8.TabIndex = 325
        Me.chksend8.Text = "No Definido"
        Me.chksend8.UseVisualStyleBackColor = False
        Me.chksend8.Visible = False
        '
        'chksend9
        '
        Me.chksend9.AutoSize = True
        Me.chksend9.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksend9.Enabled = False
        Me.chksend9.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chksend9.ForeColor = System.Drawing.Color.MediumBlue
        Me.chksend9.Location = New System.Drawing.Point(198, 106)
        Me.chksend9.Name = "chksend9"
        Me.chksend9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksend9.Size = New System.Drawing.Size(90, 19)
        Me.chksend9.TabIndex = 324
        Me.chksend9.Text = "No Definido"
        Me.chksend9.UseVisualStyleBackColor = False
        Me.chksend9.Visible = False
        '
        'lbldatosenviasend
        '
        Me.lbldatosenviasend.AutoSize = True
        Me.lbldatosenviasend.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldatosenviasend.Location = New System.Drawing.Point(183, 142)
        Me.lbldatosenviasend.Name = "lbldatosenviasend"
        Me.lbldatosenviasend.Size = New System.Drawing.Size(78, 17)
        Me.lbldatosenviasend.TabIndex = 323
        Me.lbldatosenviasend.Text = "1000000000"
        Me.lbldatosenviasend.Visible = False
        '
        'chksend6
        '
        Me.chksend6.AutoSize = True
        Me.chksend6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksend6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chksend6.ForeColor = System.Drawing.Color.MediumBlue
        Me.chksend6.Location = New System.Drawing.Point(20, 120)
        Me.chksend6.Name = "chksend6"
        Me.chksend6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksend6.Size = New System.Drawing.Size(129, 19)
        Me.chksend6.TabIndex = 322
        Me.chksend6.Text = "Cuentas por Cobrar"
        Me.chksend6.UseVisualStyleBackColor = False
        '
        'chksend5
        '
        Me.chksend5.AutoSize = True
        Me.chksend5.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksend5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chksend5.ForeColor = System.Drawing.Color.MediumBlue
        Me.chksend5.Location = New System.Drawing.Point(20, 100)
        Me.chksend5.Name = "chksend5"
        Me.chksend5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksend5.Size = New System.Drawing.Size(173, 19)
        Me.chksend5.TabIndex = 321
        Me.chksend5.Text = "Lista de Productos Vencidos"
        Me.chksend5.UseVisualStyleBackColor = False
        '
        'chksend4
        '
        Me.chksend4.AutoSize = True
        Me.chksend4.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksend4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chksend4.ForeColor = System.Drawing.Color.MediumBlue
        Me.chksend4.Location = New System.Drawing.Point(20, 80)
        Me.chksend4.Name = "chksend4"
        Me.chksend4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksend4.Size = New System.Drawing.Size(177, 19)
        Me.chksend4.TabIndex = 320
        Me.chksend4.Text = "Lista de Productos Agotados"
        Me.chksend4.UseVisualStyleBackColor = False
        '
        'chksend2
        '
        Me.chksend2.AutoSize = True
        Me.chksend2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksend2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chksend2.ForeColor = System.Drawing.Color.MediumBlue
        Me.chksend2.Location = New System.Drawing.Point(20, 40)
        Me.chksend2.Name = "chksend2"
        Me.chksend2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksend2.Size = New System.Drawing.Size(148, 19)
        Me.chksend2.TabIndex = 319
        Me.chksend2.Text = "Reporte Administrativo"
        Me.chksend2.UseVisualStyleBackColor = False
        '
        'chksend7
        '
        Me.chksend7.AutoSize = True
        Me.chksend7.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksend7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chksend7.ForeColor = System.Drawing.Color.MediumBlue
        Me.chksend7.Location = New System.Drawing.Point(20, 140)
        Me.chksend7.Name = "chksend7"
        Me.chksend7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksend7.Size = New System.Drawing.Size(140, 19)
        Me.chksend7.TabIndex = 318
        Me.chksend7.Text = "Informe de Seguridad"
        Me.chksend7.UseVisualStyleBackColor = False
        '
        'chksend3
        '
        Me.chksend3.AutoSize = True
        Me.chksend3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksend3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chksend3.ForeColor = System.Drawing.Color.MediumBlue
        Me.chksend3.Location = New System.Drawing.Point(20, 60)
        Me.chksend3.Name = "chksend3"
        Me.chksend3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksend3.Size = New System.Drawing.Size(219, 19)
        Me.chksend3.TabIndex = 317
        Me.chksend3.Text = "Reporte de Ventas por departamento"
        Me.chksend3.UseVisualStyleBackColor = False
        '
        'chksend1
        '
        Me.chksend1.AutoSize = True
        Me.chksend1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksend1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chksend1.ForeColor = System.Drawing.Color.MediumBlue
        Me.chksend1.Location = New System.Drawing.Point(20, 20)
        Me.chksend1.Name = "chksend1"
        Me.chksend1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksend1.Size = New System.Drawing.Size(169, 19)
        Me.chksend1.TabIndex = 316
        Me.chksend1.Text = "Resumen financiero del día"
        Me.chksend1.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label76)
        Me.GroupBox1.Controls.Add(Me.txtfrom)
        Me.GroupBox1.Controls.Add(Me.LinkLabel2)
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label77)
        Me.GroupBox1.Controls.Add(Me.txtrecip)
        Me.GroupBox1.Controls.Add(Me.Label74)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(293, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(368, 318)
        Me.GroupBox1.TabIndex = 319
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Configuración de Correo Electronico"
        '
        'Label76
        '
        Me.Label76.BackColor = System.Drawing.Color.DarkGray
        Me.Label76.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.ForeColor = System.Drawing.Color.White
        Me.Label76.Location = New System.Drawing.Point(19, 62)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(323, 19)
        Me.Label76.TabIndex = 365
        Me.Label76.Text = "Dirección de Correo que recibe"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtfrom
        '
        Me.txtfrom.AutoSize = True
        Me.txtfrom.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfrom.ForeColor = System.Drawing.Color.Green
        Me.txtfrom.Location = New System.Drawing.Point(16, 36)
        Me.txtfrom.Name = "txtfrom"
        Me.txtfrom.Size = New System.Drawing.Size(170, 17)
        Me.txtfrom.TabIndex = 9
        Me.txtfrom.Text = "programa@programa.com"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(25, 291)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(130, 17)
        Me.LinkLabel2.TabIndex = 7
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Almacenar Cambios"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(181, 291)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(168, 17)
        Me.LinkLabel1.TabIndex = 6
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Comprobar Configuración"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label80)
        Me.GroupBox2.Controls.Add(Me.Label79)
        Me.GroupBox2.Controls.Add(Me.Label82)
        Me.GroupBox2.Controls.Add(Me.Label123)
        Me.GroupBox2.Controls.Add(Me.chkssl)
        Me.GroupBox2.Controls.Add(Me.txtstmp)
        Me.GroupBox2.Controls.Add(Me.txthostpassword)
        Me.GroupBox2.Controls.Add(Me.txthostuser)
        Me.GroupBox2.Controls.Add(Me.txtmailport)
        Me.GroupBox2.Controls.Add(Me.Label78)
        Me.GroupBox2.Location = New System.Drawing.Point(19, 131)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(323, 157)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Avanzados"
        '
        'Label80
        '
        Me.Label80.BackColor = System.Drawing.Color.DarkGray
        Me.Label80.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.White
        Me.Label80.Location = New System.Drawing.Point(165, 85)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(150, 19)
        Me.Label80.TabIndex = 369
        Me.Label80.Text = "Password del HOST"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.Color.DarkGray
        Me.Label79.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.White
        Me.Label79.Location = New System.Drawing.Point(12, 85)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(147, 19)
        Me.Label79.TabIndex = 368
        Me.Label79.Text = "Usuario de HOST"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label82
        '
        Me.Label82.BackColor = System.Drawing.Color.DarkGray
        Me.Label82.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.ForeColor = System.Drawing.Color.White
        Me.Label82.Location = New System.Drawing.Point(12, 35)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(53, 19)
        Me.Label82.TabIndex = 367
        Me.Label82.Text = "Puerto"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label123
        '
        Me.Label123.BackColor = System.Drawing.Color.DarkGray
        Me.Label123.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label123.ForeColor = System.Drawing.Color.White
        Me.Label123.Location = New System.Drawing.Point(71, 35)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(244, 19)
        Me.Label123.TabIndex = 366
        Me.Label123.Text = "Servidor SMTP"
        Me.Label123.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkssl
        '
        Me.chkssl.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkssl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkssl.Location = New System.Drawing.Point(12, 135)
        Me.chkssl.Name = "chkssl"
        Me.chkssl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkssl.Size = New System.Drawing.Size(234, 22)
        Me.chkssl.TabIndex = 279
        Me.chkssl.Text = "Requiere Seguridad SSL"
        Me.chkssl.UseVisualStyleBackColor = False
        '
        'txtstmp
        '
        Me.txtstmp.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txtstmp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtstmp.Location = New System.Drawing.Point(71, 55)
        Me.txtstmp.MaxLength = 100
        Me.txtstmp.Name = "txtstmp"
        Me.txtstmp.Size = New System.Drawing.Size(244, 25)
        Me.txtstmp.TabIndex = 13
        Me.txtstmp.Text = "smtp.live.com"
        '
        'txthostpassword
        '
        Me.txthostpassword.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txthostpassword.Location = New System.Drawing.Point(165, 106)
        Me.txthostpassword.MaxLength = 100
        Me.txthostpassword.Name = "txthostpassword"
        Me.txthostpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txthostpassword.Size = New System.Drawing.Size(150, 25)
        Me.txthostpassword.TabIndex = 11
        Me.txthostpassword.Text = "Admin"
        '
        'txthostuser
        '
        Me.txthostuser.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txthostuser.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txthostuser.Location = New System.Drawing.Point(12, 106)
        Me.txthostuser.MaxLength = 100
        Me.txthostuser.Name = "txthostuser"
        Me.txthostuser.Size = New System.Drawing.Size(147, 25)
        Me.txthostuser.TabIndex = 9
        Me.txthostuser.Text = "tucorreo"
        '
        'txtmailport
        '
        Me.txtmailport.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmailport.Location = New System.Drawing.Point(12, 55)
        Me.txtmailport.MaxLength = 100
        Me.txtmailport.Name = "txtmailport"
        Me.txtmailport.Size = New System.Drawing.Size(53, 25)
        Me.txtmailport.TabIndex = 7
        Me.txtmailport.Text = "587"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label78.ForeColor = System.Drawing.Color.Green
        Me.Label78.Location = New System.Drawing.Point(6, 16)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(267, 15)
        Me.Label78.TabIndex = 5
        Me.Label78.Text = "¡Especifique los datos de su servidor de correo!"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label77.ForeColor = System.Drawing.Color.Maroon
        Me.Label77.Location = New System.Drawing.Point(19, 110)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(257, 15)
        Me.Label77.TabIndex = 4
        Me.Label77.Text = "Si es mas de un correo separar por una coma (,)"
        '
        'txtrecip
        '
        Me.txtrecip.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txtrecip.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtrecip.Location = New System.Drawing.Point(19, 82)
        Me.txtrecip.MaxLength = 100
        Me.txtrecip.Name = "txtrecip"
        Me.txtrecip.Size = New System.Drawing.Size(323, 25)
        Me.txtrecip.TabIndex = 3
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(16, 20)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(186, 17)
        Me.Label74.TabIndex = 0
        Me.Label74.Text = "Dirección de Correo que Envia"
        '
        'lblinternet1
        '
        Me.lblinternet1.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.lblinternet1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblinternet1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblinternet1.ForeColor = System.Drawing.Color.White
        Me.lblinternet1.Location = New System.Drawing.Point(0, 0)
        Me.lblinternet1.Name = "lblinternet1"
        Me.lblinternet1.Size = New System.Drawing.Size(742, 18)
        Me.lblinternet1.TabIndex = 313
        Me.lblinternet1.Text = "Opciones de Informes y Correo Electrónico"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Label111)
        Me.TabPage7.Controls.Add(Me.TxtApKey)
        Me.TabPage7.Controls.Add(Me.Label31)
        Me.TabPage7.Controls.Add(Me.chkCambioVuelto)
        Me.TabPage7.Controls.Add(Me.Label30)
        Me.TabPage7.Controls.Add(Me.lblnameU)
        Me.TabPage7.Controls.Add(Me.Label75)
        Me.TabPage7.Controls.Add(Me.lblmodifi)
        Me.TabPage7.Controls.Add(Me.Label70)
        Me.TabPage7.Controls.Add(Me.ChkCaptahuella)
        Me.TabPage7.Controls.Add(Me.Label89)
        Me.TabPage7.Controls.Add(Me.chkclavecompras)
        Me.TabPage7.Controls.Add(Me.cmbcontrasenaitems)
        Me.TabPage7.Controls.Add(Me.Label199)
        Me.TabPage7.Controls.Add(Me.chklockventped)
        Me.TabPage7.Controls.Add(Me.Label120)
        Me.TabPage7.Controls.Add(Me.chkenddays)
        Me.TabPage7.Controls.Add(Me.chkpediracc)
        Me.TabPage7.Controls.Add(Me.chkdescuentos)
        Me.TabPage7.Controls.Add(Me.Label101)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(742, 444)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Seguridad"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label111.Location = New System.Drawing.Point(30, 284)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(286, 15)
        Me.Label111.TabIndex = 389
        Me.Label111.Text = "Determina la clave de conexión de las app vinculadas"
        '
        'TxtApKey
        '
        Me.TxtApKey.Enabled = False
        Me.TxtApKey.Location = New System.Drawing.Point(33, 261)
        Me.TxtApKey.MaxLength = 100
        Me.TxtApKey.Name = "TxtApKey"
        Me.TxtApKey.Size = New System.Drawing.Size(295, 20)
        Me.TxtApKey.TabIndex = 388
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(17, 241)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(126, 17)
        Me.Label31.TabIndex = 387
        Me.Label31.Text = "Key de App remota"
        '
        'chkCambioVuelto
        '
        Me.chkCambioVuelto.AutoSize = True
        Me.chkCambioVuelto.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCambioVuelto.Enabled = False
        Me.chkCambioVuelto.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkCambioVuelto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCambioVuelto.Location = New System.Drawing.Point(31, 165)
        Me.chkCambioVuelto.Name = "chkCambioVuelto"
        Me.chkCambioVuelto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCambioVuelto.Size = New System.Drawing.Size(233, 19)
        Me.chkCambioVuelto.TabIndex = 386
        Me.chkCambioVuelto.Text = "Exigir Contraseña para Cambio / Vuelto"
        Me.chkCambioVuelto.UseVisualStyleBackColor = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label30.ForeColor = System.Drawing.Color.Gray
        Me.Label30.Location = New System.Drawing.Point(348, 241)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(168, 17)
        Me.Label30.TabIndex = 385
        Me.Label30.Text = "Ultimo acceso de cambios"
        '
        'lblnameU
        '
        Me.lblnameU.AutoSize = True
        Me.lblnameU.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnameU.Location = New System.Drawing.Point(512, 292)
        Me.lblnameU.Name = "lblnameU"
        Me.lblnameU.Size = New System.Drawing.Size(58, 17)
        Me.lblnameU.TabIndex = 384
        Me.lblnameU.Text = "Ninguno"
        '
        'Label75
        '
        Me.Label75.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.Gray
        Me.Label75.Location = New System.Drawing.Point(360, 289)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(150, 22)
        Me.Label75.TabIndex = 383
        Me.Label75.Text = "Usuario"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblmodifi
        '
        Me.lblmodifi.AutoSize = True
        Me.lblmodifi.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmodifi.Location = New System.Drawing.Point(512, 270)
        Me.lblmodifi.Name = "lblmodifi"
        Me.lblmodifi.Size = New System.Drawing.Size(31, 17)
        Me.lblmodifi.TabIndex = 382
        Me.lblmodifi.Text = "Hoy"
        '
        'Label70
        '
        Me.Label70.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.Gray
        Me.Label70.Location = New System.Drawing.Point(356, 267)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(150, 22)
        Me.Label70.TabIndex = 381
        Me.Label70.Text = "Ultima modificación"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkCaptahuella
        '
        Me.ChkCaptahuella.AutoSize = True
        Me.ChkCaptahuella.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkCaptahuella.Enabled = False
        Me.ChkCaptahuella.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ChkCaptahuella.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkCaptahuella.Location = New System.Drawing.Point(364, 121)
        Me.ChkCaptahuella.Name = "ChkCaptahuella"
        Me.ChkCaptahuella.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkCaptahuella.Size = New System.Drawing.Size(296, 19)
        Me.ChkCaptahuella.TabIndex = 380
        Me.ChkCaptahuella.Text = "Usar dispositivo capta huella en reemplazo de clave"
        Me.ChkCaptahuella.UseVisualStyleBackColor = False
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label89.ForeColor = System.Drawing.Color.Gray
        Me.Label89.Location = New System.Drawing.Point(348, 101)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(74, 17)
        Me.Label89.TabIndex = 379
        Me.Label89.Text = "Biometrica"
        '
        'chkclavecompras
        '
        Me.chkclavecompras.AutoSize = True
        Me.chkclavecompras.Enabled = False
        Me.chkclavecompras.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkclavecompras.Location = New System.Drawing.Point(31, 140)
        Me.chkclavecompras.Name = "chkclavecompras"
        Me.chkclavecompras.Size = New System.Drawing.Size(232, 19)
        Me.chkclavecompras.TabIndex = 378
        Me.chkclavecompras.Text = "Exigir Contraseña para aplicar Compras"
        Me.chkclavecompras.UseVisualStyleBackColor = True
        '
        'cmbcontrasenaitems
        '
        Me.cmbcontrasenaitems.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbcontrasenaitems.Enabled = False
        Me.cmbcontrasenaitems.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cmbcontrasenaitems.FormattingEnabled = True
        Me.cmbcontrasenaitems.Location = New System.Drawing.Point(364, 57)
        Me.cmbcontrasenaitems.Name = "cmbcontrasenaitems"
        Me.cmbcontrasenaitems.Size = New System.Drawing.Size(295, 23)
        Me.cmbcontrasenaitems.TabIndex = 377
        '
        'Label199
        '
        Me.Label199.AutoSize = True
        Me.Label199.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label199.ForeColor = System.Drawing.Color.Gray
        Me.Label199.Location = New System.Drawing.Point(348, 33)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(233, 17)
        Me.Label199.TabIndex = 376
        Me.Label199.Text = "Devoluciones de Items desde Ventas"
        '
        'chklockventped
        '
        Me.chklockventped.Enabled = False
        Me.chklockventped.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chklockventped.Location = New System.Drawing.Point(31, 190)
        Me.chklockventped.Name = "chklockventped"
        Me.chklockventped.Size = New System.Drawing.Size(295, 35)
        Me.chklockventped.TabIndex = 375
        Me.chklockventped.Text = "Bloquear y Exigir clave si ocurriese un error al agregar los productos en un pedi" & _
    "do de venta"
        Me.chklockventped.UseVisualStyleBackColor = True
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label120.ForeColor = System.Drawing.Color.Gray
        Me.Label120.Location = New System.Drawing.Point(17, 33)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(156, 17)
        Me.Label120.TabIndex = 374
        Me.Label120.Text = "Operadores y Seguridad"
        '
        'chkenddays
        '
        Me.chkenddays.AutoSize = True
        Me.chkenddays.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkenddays.Enabled = False
        Me.chkenddays.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkenddays.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkenddays.Location = New System.Drawing.Point(31, 87)
        Me.chkenddays.Name = "chkenddays"
        Me.chkenddays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkenddays.Size = New System.Drawing.Size(220, 19)
        Me.chkenddays.TabIndex = 370
        Me.chkenddays.Text = "Exigir Contraseña para Finalizar el día"
        Me.chkenddays.UseVisualStyleBackColor = False
        '
        'chkpediracc
        '
        Me.chkpediracc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkpediracc.Enabled = False
        Me.chkpediracc.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkpediracc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkpediracc.Location = New System.Drawing.Point(31, 114)
        Me.chkpediracc.Name = "chkpediracc"
        Me.chkpediracc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkpediracc.Size = New System.Drawing.Size(277, 20)
        Me.chkpediracc.TabIndex = 361
        Me.chkpediracc.Text = "Exigir Contraseña para almacenar Pedidos"
        Me.chkpediracc.UseVisualStyleBackColor = False
        '
        'chkdescuentos
        '
        Me.chkdescuentos.AutoSize = True
        Me.chkdescuentos.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkdescuentos.Enabled = False
        Me.chkdescuentos.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkdescuentos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdescuentos.Location = New System.Drawing.Point(31, 62)
        Me.chkdescuentos.Name = "chkdescuentos"
        Me.chkdescuentos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkdescuentos.Size = New System.Drawing.Size(246, 19)
        Me.chkdescuentos.TabIndex = 359
        Me.chkdescuentos.Text = "Exigir Contraseña para realizar descuentos"
        Me.chkdescuentos.UseVisualStyleBackColor = False
        '
        'Label101
        '
        Me.Label101.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.Label101.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label101.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label101.ForeColor = System.Drawing.Color.White
        Me.Label101.Location = New System.Drawing.Point(3, 3)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(736, 18)
        Me.Label101.TabIndex = 338
        Me.Label101.Text = "Opciones de Seguridad"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox13)
        Me.TabPage6.Controls.Add(Me.GroupBox10)
    End Sub

End Class
