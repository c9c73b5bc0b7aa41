Partial Class Compraspro
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Compraspro))
        Me.lblcostoa.Location = New System.Drawing.Point(198, 336)
        Me.lblcostoa.Name = "lblcostoa"
        Me.lblcostoa.Size = New System.Drawing.Size(137, 12)
        Me.lblcostoa.TabIndex = 453
        Me.lblcostoa.Text = "0"
        Me.lblcostoa.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label54.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.Gray
        Me.Label54.Location = New System.Drawing.Point(3, 234)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(132, 13)
        Me.Label54.TabIndex = 451
        Me.Label54.Text = "Costo en Anterior"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label43.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label43.ForeColor = System.Drawing.Color.Gray
        Me.Label43.Location = New System.Drawing.Point(661, 24)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(37, 25)
        Me.Label43.TabIndex = 450
        Me.Label43.Text = "Qty"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblivapventa
        '
        Me.lblivapventa.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblivapventa.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.lblivapventa.ForeColor = System.Drawing.Color.Gray
        Me.lblivapventa.Location = New System.Drawing.Point(118, 76)
        Me.lblivapventa.Name = "lblivapventa"
        Me.lblivapventa.Size = New System.Drawing.Size(54, 25)
        Me.lblivapventa.TabIndex = 449
        Me.lblivapventa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label44.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label44.ForeColor = System.Drawing.Color.Gray
        Me.Label44.Location = New System.Drawing.Point(4, 76)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(113, 25)
        Me.Label44.TabIndex = 448
        Me.Label44.Text = "Iva para venta"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblqtyempaque
        '
        Me.lblqtyempaque.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblqtyempaque.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.lblqtyempaque.ForeColor = System.Drawing.Color.Gray
        Me.lblqtyempaque.Location = New System.Drawing.Point(700, 24)
        Me.lblqtyempaque.Name = "lblqtyempaque"
        Me.lblqtyempaque.Size = New System.Drawing.Size(104, 25)
        Me.lblqtyempaque.TabIndex = 447
        Me.lblqtyempaque.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.Label42.Location = New System.Drawing.Point(549, 819)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(180, 15)
        Me.Label42.TabIndex = 446
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.DimGray
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label41.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label41.ForeColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Label41.Location = New System.Drawing.Point(393, 720)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(198, 56)
        Me.Label41.TabIndex = 445
        Me.Label41.Text = "Total de Cantidades a Ingresar"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblalinvent
        '
        Me.lblalinvent.BackColor = System.Drawing.Color.Maroon
        Me.lblalinvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblalinvent.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblalinvent.ForeColor = System.Drawing.Color.White
        Me.lblalinvent.Location = New System.Drawing.Point(393, 777)
        Me.lblalinvent.Name = "lblalinvent"
        Me.lblalinvent.Size = New System.Drawing.Size(198, 38)
        Me.lblalinvent.TabIndex = 444
        Me.lblalinvent.Text = "0"
        Me.lblalinvent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnagregaprod
        '
        Me.btnagregaprod.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnagregaprod.ForeColor = System.Drawing.Color.Blue
        Me.btnagregaprod.Image = CType(resources.GetObject("btnagregaprod.Image"), System.Drawing.Image)
        Me.btnagregaprod.Location = New System.Drawing.Point(596, 720)
        Me.btnagregaprod.Name = "btnagregaprod"
        Me.btnagregaprod.Size = New System.Drawing.Size(180, 96)
        Me.btnagregaprod.TabIndex = 121
        Me.btnagregaprod.Text = "Agregar producto"
        Me.btnagregaprod.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnagregaprod.UseVisualStyleBackColor = True
        '
        'Label134
        '
        Me.Label134.BackColor = System.Drawing.Color.DimGray
        Me.Label134.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label134.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label134.ForeColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Label134.Location = New System.Drawing.Point(393, 657)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(198, 60)
        Me.Label134.TabIndex = 443
        Me.Label134.Text = "Cantidades Totales"
        Me.Label134.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.Label56.Location = New System.Drawing.Point(609, 685)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(102, 25)
        Me.Label56.TabIndex = 225
        Me.Label56.Text = "Total Producto"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblexantes
        '
        Me.lblexantes.BackColor = System.Drawing.Color.Transparent
        Me.lblexantes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblexantes.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexantes.ForeColor = System.Drawing.Color.Gray
        Me.lblexantes.Location = New System.Drawing.Point(282, 656)
        Me.lblexantes.Name = "lblexantes"
        Me.lblexantes.Size = New System.Drawing.Size(84, 25)
        Me.lblexantes.TabIndex = 441
        Me.lblexantes.Text = "0"
        Me.lblexantes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.Label7.Location = New System.Drawing.Point(587, 657)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 25)
        Me.Label7.TabIndex = 216
        Me.Label7.Text = "Unidad Derivada"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(711, 696)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(0, 17)
        Me.Label34.TabIndex = 124
        '
        'Label100
        '
        Me.Label100.BackColor = System.Drawing.Color.Transparent
        Me.Label100.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label100.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label100.ForeColor = System.Drawing.Color.Gray
        Me.Label100.Location = New System.Drawing.Point(124, 656)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(131, 25)
        Me.Label100.TabIndex = 440
        Me.Label100.Text = "Existencia Anterior"
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblderiva
        '
        Me.lblderiva.BackColor = System.Drawing.Color.Maroon
        Me.lblderiva.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblderiva.ForeColor = System.Drawing.Color.White
        Me.lblderiva.Location = New System.Drawing.Point(711, 657)
        Me.lblderiva.Name = "lblderiva"
        Me.lblderiva.Size = New System.Drawing.Size(62, 25)
        Me.lblderiva.TabIndex = 224
        Me.lblderiva.Text = "1"
        Me.lblderiva.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbltotexis
        '
        Me.lbltotexis.BackColor = System.Drawing.Color.Maroon
        Me.lbltotexis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotexis.ForeColor = System.Drawing.Color.White
        Me.lbltotexis.Location = New System.Drawing.Point(711, 684)
        Me.lbltotexis.Name = "lbltotexis"
        Me.lbltotexis.Size = New System.Drawing.Size(62, 25)
        Me.lbltotexis.TabIndex = 190
        Me.lbltotexis.Text = "0"
        Me.lbltotexis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblcostofullMain
        '
        Me.lblcostofullMain.BackColor = System.Drawing.Color.Maroon
        Me.lblcostofullMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcostofullMain.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcostofullMain.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.lblcostofullMain.Location = New System.Drawing.Point(3, 294)
        Me.lblcostofullMain.Name = "lblcostofullMain"
        Me.lblcostofullMain.Size = New System.Drawing.Size(143, 27)
        Me.lblcostofullMain.TabIndex = 431
        Me.lblcostofullMain.Text = "0"
        Me.lblcostofullMain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label36.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.DimGray
        Me.Label36.Location = New System.Drawing.Point(3, 268)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(407, 25)
        Me.Label36.TabIndex = 430
        Me.Label36.Text = "Final Precio Costo Full "
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(2, 184)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(184, 22)
        Me.Label37.TabIndex = 428
        Me.Label37.Text = "Costo en Factura real"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbivacompra
        '
        Me.cmbivacompra.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbivacompra.Enabled = False
        Me.cmbivacompra.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbivacompra.FormattingEnabled = True
        Me.cmbivacompra.Location = New System.Drawing.Point(188, 153)
        Me.cmbivacompra.MaxLength = 5
        Me.cmbivacompra.Name = "cmbivacompra"
        Me.cmbivacompra.Size = New System.Drawing.Size(82, 25)
        Me.cmbivacompra.TabIndex = 427
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Gainsboro
        Me.Label35.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(189, 125)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(81, 25)
        Me.Label35.TabIndex = 426
        Me.Label35.Text = "tasa de iva"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.DarkGray
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label32.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.Label32.Location = New System.Drawing.Point(162, 153)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(24, 25)
        Me.Label32.TabIndex = 425
        Me.Label32.Text = "%"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Gainsboro
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(110, 125)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(76, 25)
        Me.Label27.TabIndex = 424
        Me.Label27.Text = "Descuentos"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Gainsboro
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(3, 125)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 25)
        Me.Label1.TabIndex = 423
        Me.Label1.Text = "Presentación"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtotroscostos
        '
        Me.txtotroscostos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtotroscostos.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.txtotroscostos.ForeColor = System.Drawing.Color.Gray
        Me.txtotroscostos.Location = New System.Drawing.Point(297, 76)
        Me.txtotroscostos.Name = "txtotroscostos"
        Me.txtotroscostos.Size = New System.Drawing.Size(146, 25)
        Me.txtotroscostos.TabIndex = 422
        Me.txtotroscostos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblcostofact
        '
        Me.lblcostofact.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblcostofact.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblcostofact.ForeColor = System.Drawing.Color.Gray
        Me.lblcostofact.Location = New System.Drawing.Point(3, 247)
        Me.lblcostofact.Name = "lblcostofact"
        Me.lblcostofact.Size = New System.Drawing.Size(132, 12)
        Me.lblcostofact.TabIndex = 421
        Me.lblcostofact.Text = "0"
        Me.lblcostofact.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtdescribe
        '
        Me.txtdescribe.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtdescribe.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtdescribe.ForeColor = System.Drawing.Color.Maroon
        Me.txtdescribe.Location = New System.Drawing.Point(118, 50)
        Me.txtdescribe.Name = "txtdescribe"
        Me.txtdescribe.Size = New System.Drawing.Size(407, 25)
        Me.txtdescribe.TabIndex = 419
        Me.txtdescribe.Text = "QUESO MAYOR XXY"
        Me.txtdescribe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txttipo
        '
        Me.txttipo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txttipo.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.txttipo.ForeColor = System.Drawing.Color.Gray
        Me.txttipo.Location = New System.Drawing.Point(445, 76)
        Me.txttipo.Name = "txttipo"
        Me.txttipo.Size = New System.Drawing.Size(80, 25)
        Me.txttipo.TabIndex = 417
        Me.txttipo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtmide
        '
        Me.txtmide.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtmide.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.txtmide.ForeColor = System.Drawing.Color.Gray
        Me.txtmide.Location = New System.Drawing.Point(596, 24)
        Me.txtmide.Name = "txtmide"
        Me.txtmide.Size = New System.Drawing.Size(59, 25)
        Me.txtmide.TabIndex = 416
        Me.txtmide.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(528, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 25)
        Me.Label4.TabIndex = 415
        Me.Label4.Text = "Medida"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblref
        '
        Me.lblref.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblref.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.lblref.ForeColor = System.Drawing.Color.Gray
        Me.lblref.Location = New System.Drawing.Point(412, 24)
        Me.lblref.Name = "lblref"
        Me.lblref.Size = New System.Drawing.Size(113, 25)
        Me.lblref.TabIndex = 414
        Me.lblref.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbloldcode
        '
        Me.lbloldcode.BackColor = System.Drawing.Color.Transparent
        Me.lbloldcode.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbloldcode.ForeColor = System.Drawing.Color.DimGray
        Me.lbloldcode.Location = New System.Drawing.Point(276, 2)
        Me.lbloldcode.Name = "lbloldcode"
        Me.lbloldcode.Size = New System.Drawing.Size(125, 18)
        Me.lbloldcode.TabIndex = 413
        Me.lbloldcode.Text = "Calculos!!"
        Me.lbloldcode.Visible = False
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label30.ForeColor = System.Drawing.Color.Gray
        Me.Label30.Location = New System.Drawing.Point(323, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(87, 25)
        Me.Label30.TabIndex = 411
        Me.Label30.Text = "Referencia"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Gray
        Me.Label10.Location = New System.Drawing.Point(174, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(122, 25)
        Me.Label10.TabIndex = 410
        Me.Label10.Text = "Total otros costos"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Gainsboro
        Me.Label33.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Maroon
        Me.Label33.Location = New System.Drawing.Point(4, 24)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(113, 25)
        Me.Label33.TabIndex = 407
        Me.Label33.Text = "Código"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label60.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label60.ForeColor = System.Drawing.Color.Gray
        Me.Label60.Location = New System.Drawing.Point(4, 50)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(113, 25)
        Me.Label60.TabIndex = 408
        Me.Label60.Text = "Descripción"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblp5
        '
        Me.lblp5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblp5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblp5.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblp5.ForeColor = System.Drawing.Color.Maroon
        Me.lblp5.Location = New System.Drawing.Point(736, 533)
        Me.lblp5.Name = "lblp5"
        Me.lblp5.Size = New System.Drawing.Size(47, 25)
        Me.lblp5.TabIndex = 404
        Me.lblp5.Text = "0"
        Me.lblp5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblcv5
        '
        Me.lblcv5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblcv5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcv5.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblcv5.ForeColor = System.Drawing.Color.Maroon
        Me.lblcv5.Location = New System.Drawing.Point(646, 533)
        Me.lblcv5.Name = "lblcv5"
        Me.lblcv5.Size = New System.Drawing.Size(89, 25)
        Me.lblcv5.TabIndex = 403
        Me.lblcv5.Text = "0"
        Me.lblcv5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblp4
        '
        Me.lblp4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblp4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblp4.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblp4.ForeColor = System.Drawing.Color.Maroon
        Me.lblp4.Location = New System.Drawing.Point(736, 507)
        Me.lblp4.Name = "lblp4"
        Me.lblp4.Size = New System.Drawing.Size(47, 25)
        Me.lblp4.TabIndex = 402
        Me.lblp4.Text = "0"
        Me.lblp4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblcv4
        '
        Me.lblcv4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblcv4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcv4.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblcv4.ForeColor = System.Drawing.Color.Maroon
        Me.lblcv4.Location = New System.Drawing.Point(646, 507)
        Me.lblcv4.Name = "lblcv4"
        Me.lblcv4.Size = New System.Drawing.Size(89, 25)
        Me.lblcv4.TabIndex = 401
        Me.lblcv4.Text = "0"
        Me.lblcv4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblp3
        '
        Me.lblp3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblp3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblp3.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblp3.ForeColor = System.Drawing.Color.Maroon
        Me.lblp3.Location = New System.Drawing.Point(736, 481)
        Me.lblp3.Name = "lblp3"
        Me.lblp3.Size = New System.Drawing.Size(47, 25)
        Me.lblp3.TabIndex = 400
        Me.lblp3.Text = "0"
        Me.lblp3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblcv3
        '
        Me.lblcv3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblcv3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcv3.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblcv3.ForeColor = System.Drawing.Color.Maroon
        Me.lblcv3.Location = New System.Drawing.Point(646, 481)
        Me.lblcv3.Name = "lblcv3"
        Me.lblcv3.Size = New System.Drawing.Size(89, 25)
        Me.lblcv3.TabIndex = 399
        Me.lblcv3.Text = "0"
        Me.lblcv3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblp2
        '
        Me.lblp2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblp2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblp2.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblp2.ForeColor = System.Drawing.Color.Maroon
        Me.lblp2.Location = New System.Drawing.Point(736, 455)
        Me.lblp2.Name = "lblp2"
        Me.lblp2.Size = New System.Drawing.Size(47, 25)
        Me.lblp2.TabIndex = 398
        Me.lblp2.Text = "0"
        Me.lblp2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblcv2
        '
        Me.lblcv2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblcv2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcv2.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblcv2.ForeColor = System.Drawing.Color.Maroon
        Me.lblcv2.Location = New System.Drawing.Point(646, 455)
        Me.lblcv2.Name = "lblcv2"
        Me.lblcv2.Size = New System.Drawing.Size(89, 25)
        Me.lblcv2.TabIndex = 397
        Me.lblcv2.Text = "0"
        Me.lblcv2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtpr5
        '
        Me.txtpr5.Location = New System.Drawing.Point(534, 533)
        Me.txtpr5.MaxLength = 8
        Me.txtpr5.Name = "txtpr5"
        Me.txtpr5.Size = New System.Drawing.Size(56, 25)
        Me.txtpr5.TabIndex = 396
        Me.txtpr5.Tag = "."
        Me.txtpr5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(6, 454)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 25)
        Me.Label2.TabIndex = 378
        Me.Label2.Text = "Precio 2 (Mayor)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(6, 480)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(150, 25)
        Me.Label28.TabIndex = 379
        Me.Label28.Text = "Precio 3 (Oferta)"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(6, 506)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(150, 25)
        Me.Label40.TabIndex = 380
        Me.Label40.Text = "Precio 4 (Alterno)"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label99
        '
        Me.Label99.BackColor = System.Drawing.Color.Gray
        Me.Label99.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label99.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.Label99.Location = New System.Drawing.Point(290, 455)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(50, 25)
        Me.Label99.TabIndex = 384
        Me.Label99.Text = "Bs.$$$"
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label141
        '
        Me.Label141.BackColor = System.Drawing.Color.Gray
        Me.Label141.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label141.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label141.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.Label141.Location = New System.Drawing.Point(290, 481)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(50, 25)
        Me.Label141.TabIndex = 385
        Me.Label141.Text = "Bs.$$$"
        Me.Label141.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtprecio3
        '
        Me.txtprecio3.Location = New System.Drawing.Point(161, 480)
        Me.txtprecio3.MaxLength = 15
        Me.txtprecio3.Name = "txtprecio3"
        Me.txtprecio3.ReadOnly = True
        Me.txtprecio3.Size = New System.Drawing.Size(126, 25)
        Me.txtprecio3.TabIndex = 94
        Me.txtprecio3.Tag = "."
        Me.txtprecio3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtprecio4
        '
        Me.txtprecio4.Location = New System.Drawing.Point(161, 506)
        Me.txtprecio4.MaxLength = 15
        Me.txtprecio4.Name = "txtprecio4"
        Me.txtprecio4.ReadOnly = True
        Me.txtprecio4.Size = New System.Drawing.Size(126, 25)
        Me.txtprecio4.TabIndex = 97
        Me.txtprecio4.Tag = "."
        Me.txtprecio4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtpr3
        '
        Me.txtpr3.Location = New System.Drawing.Point(534, 481)
        Me.txtpr3.MaxLength = 8
        Me.txtpr3.Name = "txtpr3"
        Me.txtpr3.Size = New System.Drawing.Size(56, 25)
        Me.txtpr3.TabIndex = 96
        Me.txtpr3.Tag = "."
        Me.txtpr3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtpr4
        '
        Me.txtpr4.Location = New System.Drawing.Point(534, 507)
        Me.txtpr4.MaxLength = 8
        Me.txtpr4.Name = "txtpr4"
        Me.txtpr4.Size = New System.Drawing.Size(56, 25)
        Me.txtpr4.TabIndex = 98
        Me.txtpr4.Tag = "."
        Me.txtpr4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtprecio2
        '
        Me.txtprecio2.Location = New System.Drawing.Point(161, 454)
        Me.txtprecio2.MaxLength = 15
        Me.txtprecio2.Name = "txtprecio2"
        Me.txtprecio2.ReadOnly = True
        Me.txtprecio2.Size = New System.Drawing.Size(126, 25)
        Me.txtprecio2.TabIndex = 92
        Me.txtprecio2.Tag = "."
        Me.txtprecio2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label142
        '
        Me.Label142.BackColor = System.Drawing.Color.Gray
        Me.Label142.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label142.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label142.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.Label142.Location = New System.Drawing.Point(290, 507)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(50, 25)
        Me.Label142.TabIndex = 386
        Me.Label142.Text = "Bs.$$$"
        Me.Label142.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtpr2
        '
        Me.txtpr2.Location = New System.Drawing.Point(534, 455)
        Me.txtpr2.MaxLength = 8
        Me.txtpr2.Name = "txtpr2"
        Me.txtpr2.Size = New System.Drawing.Size(56, 25)
        Me.txtpr2.TabIndex = 93
        Me.txtpr2.Tag = "."
        Me.txtpr2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label169
        '
        Me.Label169.BackColor = System.Drawing.Color.Gray
        Me.Label169.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label169.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label169.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.Label169.Location = New System.Drawing.Point(290, 533)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(50, 25)
        Me.Label169.TabIndex = 387
        Me.Label169.Text = "Bs.$$$"
        Me.Label169.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label180
        '
        Me.Label180.BackColor = System.Drawing.Color.Transparent
        Me.Label180.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label180.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label180.ForeColor = System.Drawing.Color.Black
        Me.Label180.Location = New System.Drawing.Point(6, 532)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(150, 25)
        Me.Label180.TabIndex = 383
        Me.Label180.Text = "Precio 5 (Empaque)"
        Me.Label180.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpreciop2
        '
        Me.lblpreciop2.BackColor = System.Drawing.Color.Gainsboro
        Me.lblpreciop2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpreciop2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpreciop2.ForeColor = System.Drawing.Color.Maroon
        Me.lblpreciop2.Location = New System.Drawing.Point(346, 455)
        Me.lblpreciop2.Name = "lblpreciop2"
        Me.lblpreciop2.Size = New System.Drawing.Size(135, 25)
        Me.lblpreciop2.TabIndex = 388
        Me.lblpreciop2.Text = "0"
        Me.lblpreciop2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtprecio5
        '
        Me.txtprecio5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtprecio5.Location = New System.Drawing.Point(161, 532)
        Me.txtprecio5.MaxLength = 20
        Me.txtprecio5.Name = "txtprecio5"
        Me.txtprecio5.ReadOnly = True
        Me.txtprecio5.Size = New System.Drawing.Size(126, 25)
        Me.txtprecio5.TabIndex = 381
        Me.txtprecio5.Tag = "."
        Me.txtprecio5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblpreciop3
        '
        Me.lblpreciop3.BackColor = System.Drawing.Color.Gainsboro
        Me.lblpreciop3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpreciop3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpreciop3.ForeColor = System.Drawing.Color.Maroon
        Me.lblpreciop3.Location = New System.Drawing.Point(346, 481)
        Me.lblpreciop3.Name = "lblpreciop3"
        Me.lblpreciop3.Size = New System.Drawing.Size(135, 25)
        Me.lblpreciop3.TabIndex = 389
        Me.lblpreciop3.Text = "0"
        Me.lblpreciop3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label183
        '
        Me.Label183.BackColor = System.Drawing.Color.DarkGray
        Me.Label183.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label183.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label183.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.Label183.Location = New System.Drawing.Point(482, 533)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(50, 25)
        Me.Label183.TabIndex = 395
        Me.Label183.Text = "Bs.$$$"
        Me.Label183.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpreciop4
        '
        Me.lblpreciop4.BackColor = System.Drawing.Color.Gainsboro
        Me.lblpreciop4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpreciop4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpreciop4.ForeColor = System.Drawing.Color.Maroon
        Me.lblpreciop4.Location = New System.Drawing.Point(346, 507)
        Me.lblpreciop4.Name = "lblpreciop4"
        Me.lblpreciop4.Size = New System.Drawing.Size(135, 25)
        Me.lblpreciop4.TabIndex = 390
        Me.lblpreciop4.Text = "0"
        Me.lblpreciop4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label184
        '
        Me.Label184.BackColor = System.Drawing.Color.DarkGray
        Me.Label184.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label184.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label184.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.Label184.Location = New System.Drawing.Point(482, 507)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(50, 25)
        Me.Label184.TabIndex = 394
        Me.Label184.Text = "Bs.$$$"
        Me.Label184.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpreciop5
        '
        Me.lblpreciop5.BackColor = System.Drawing.Color.Gainsboro
        Me.lblpreciop5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpreciop5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpreciop5.ForeColor = System.Drawing.Color.Maroon
        Me.lblpreciop5.Location = New System.Drawing.Point(346, 533)
        Me.lblpreciop5.Name = "lblpreciop5"
        Me.lblpreciop5.Size = New System.Drawing.Size(135, 25)
        Me.lblpreciop5.TabIndex = 391
        Me.lblpreciop5.Text = "0"
        Me.lblpreciop5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label185
        '
        Me.Label185.BackColor = System.Drawing.Color.DarkGray
        Me.Label185.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label185.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label185.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.Label185.Location = New System.Drawing.Point(482, 481)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(50, 25)
        Me.Label185.TabIndex = 393
        Me.Label185.Text = "Bs.$$$"
        Me.Label185.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label186
        '
        Me.Label186.BackColor = System.Drawing.Color.DarkGray
        Me.Label186.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label186.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label186.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.Label186.Location = New System.Drawing.Point(482, 455)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(50, 25)
        Me.Label186.TabIndex = 392
        Me.Label186.Text = "Bs.$$$"
        Me.Label186.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblmonedasem
        '
        Me.lblmonedasem.AutoSize = True
        Me.lblmonedasem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonedasem.ForeColor = System.Drawing.Color.FromArgb(192, 0, 0)
        Me.lblmonedasem.Location = New System.Drawing.Point(518, 2)
        Me.lblmonedasem.Name = "lblmonedasem"
        Me.lblmonedasem.Size = New System.Drawing.Size(14, 13)
        Me.lblmonedasem.TabIndex = 371
        Me.lblmonedasem.Text = "0"
        Me.lblmonedasem.Visible = False
        '
        'lblp1
        '
        Me.lblp1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblp1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblp1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblp1.ForeColor = System.Drawing.Color.Maroon
        Me.lblp1.Location = New System.Drawing.Point(736, 429)
        Me.lblp1.Name = "lblp1"
        Me.lblp1.Size = New System.Drawing.Size(47, 25)
        Me.lblp1.TabIndex = 369
        Me.lblp1.Text = "0"
        Me.lblp1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblcv1
        '
        Me.lblcv1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblcv1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcv1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblcv1.ForeColor = System.Drawing.Color.Maroon
        Me.lblcv1.Location = New System.Drawing.Point(646, 429)
        Me.lblcv1.Name = "lblcv1"
        Me.lblcv1.Size = New System.Drawing.Size(89, 25)
        Me.lblcv1.TabIndex = 368
        Me.lblcv1.Text = "0"
        Me.lblcv1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label182
        '
        Me.Label182.BackColor = System.Drawing.Color.DimGray
        Me.Label182.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label182.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label182.ForeColor = System.Drawing.Color.PeachPuff
        Me.Label182.Location = New System.Drawing.Point(646, 414)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(137, 14)
        Me.Label182.TabIndex = 367
        Me.Label182.Text = "Precio Anterior"
        Me.Label182.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtpr1
        '
        Me.txtpr1.Location = New System.Drawing.Point(534, 429)
        Me.txtpr1.MaxLength = 8
        Me.txtpr1.Name = "txtpr1"
        Me.txtpr1.Size = New System.Drawing.Size(56, 25)
        Me.txtpr1.TabIndex = 91
        Me.txtpr1.Tag = "."
        Me.txtpr1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label148
        '
        Me.Label148.BackColor = System.Drawing.Color.Transparent
        Me.Label148.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label148.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label148.ForeColor = System.Drawing.Color.Black
        Me.Label148.Location = New System.Drawing.Point(6, 414)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(150, 39)
        Me.Label148.TabIndex = 358
        Me.Label148.Text = "Precio 1 (PVP)"
        Me.Label148.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label151
        '
        Me.Label151.BackColor = System.Drawing.Color.DimGray
        Me.Label151.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label151.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label151.ForeColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Label151.Location = New System.Drawing.Point(161, 414)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(179, 13)
        Me.Label151.TabIndex = 366
        Me.Label151.Text = "Precio definido como principal"
        Me.Label151.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label175
        '
        Me.Label175.BackColor = System.Drawing.Color.DimGray
        Me.Label175.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label175.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label175.ForeColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Label175.Location = New System.Drawing.Point(346, 415)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(186, 13)
        Me.Label175.TabIndex = 365
        Me.Label175.Text = "Precio calculado al Cambio"
        Me.Label175.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label176
        '
        Me.Label176.BackColor = System.Drawing.Color.DimGray
        Me.Label176.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label176.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label176.ForeColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Label176.Location = New System.Drawing.Point(591, 414)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(51, 14)
        Me.Label176.TabIndex = 364
        Me.Label176.Text = "% Impuesto"
        Me.Label176.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label177
        '
        Me.Label177.BackColor = System.Drawing.Color.DimGray
        Me.Label177.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label177.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label177.ForeColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Label177.Location = New System.Drawing.Point(534, 414)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(56, 14)
        Me.Label177.TabIndex = 363
        Me.Label177.Text = "% Ganancia"
        Me.Label177.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label179
        '
        Me.Label179.BackColor = System.Drawing.Color.Gray
        Me.Label179.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label179.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label179.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.Label179.Location = New System.Drawing.Point(290, 429)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(50, 25)
        Me.Label179.TabIndex = 359
        Me.Label179.Text = "Bs.$$$"
        Me.Label179.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtprecio1
        '
        Me.txtprecio1.Location = New System.Drawing.Point(161, 428)
        Me.txtprecio1.MaxLength = 15
        Me.txtprecio1.Name = "txtprecio1"
        Me.txtprecio1.ReadOnly = True
        Me.txtprecio1.Size = New System.Drawing.Size(126, 25)
        Me.txtprecio1.TabIndex = 90
        Me.txtprecio1.Tag = "."
        Me.txtprecio1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblpreciop1
        '
        Me.lblpreciop1.BackColor = System.Drawing.Color.Gainsboro
        Me.lblpreciop1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpreciop1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpreciop1.ForeColor = System.Drawing.Color.Maroon
        Me.lblpreciop1.Location = New System.Drawing.Point(346, 429)
        Me.lblpreciop1.Name = "lblpreciop1"
        Me.lblpreciop1.Size = New System.Drawing.Size(135, 25)
        Me.lblpreciop1.TabIndex = 360
        Me.lblpreciop1.Text = "0"
        Me.lblpreciop1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txteiva1
        '
        Me.txteiva1.BackColor = System.Drawing.Color.DarkGray
        Me.txteiva1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.txteiva1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txteiva1.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.txteiva1.Location = New System.Drawing.Point(592, 429)
        Me.txteiva1.Name = "txteiva1"
        Me.txteiva1.Size = New System.Drawing.Size(50, 129)
        Me.txteiva1.TabIndex = 362
        Me.txteiva1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label181
        '
        Me.Label181.BackColor = System.Drawing.Color.DarkGray
        Me.Label181.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label181.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label181.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.Label181.Location = New System.Drawing.Point(482, 429)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(50, 25)
        Me.Label181.TabIndex = 361
        Me.Label181.Text = "Bs.$$$"
        Me.Label181.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbmelocambia
        '
        Me.cmbmelocambia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbmelocambia.Enabled = False
        Me.cmbmelocambia.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbmelocambia.FormattingEnabled = True
        Me.cmbmelocambia.Location = New System.Drawing.Point(206, 385)
        Me.cmbmelocambia.MaxLength = 5
        Me.cmbmelocambia.Name = "cmbmelocambia"
        Me.cmbmelocambia.Size = New System.Drawing.Size(224, 25)
        Me.cmbmelocambia.TabIndex = 328
        '
        'lblpciva
        '
        Me.lblpciva.AutoSize = True
        Me.lblpciva.BackColor = System.Drawing.Color.Transparent
        Me.lblpciva.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpciva.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.lblpciva.Location = New System.Drawing.Point(310, 357)
        Me.lblpciva.Name = "lblpciva"
        Me.lblpciva.Size = New System.Drawing.Size(80, 17)
        Me.lblpciva.TabIndex = 216
        Me.lblpciva.Text = "Iva Inlcuido"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(5, 385)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(197, 25)
        Me.Label15.TabIndex = 327
        Me.Label15.Text = "Metodo de Cálculo de Precio"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Chkcolores
        '
        Me.Chkcolores.AutoSize = True
        Me.Chkcolores.Checked = True
        Me.Chkcolores.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chkcolores.Enabled = False
        Me.Chkcolores.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chkcolores.ForeColor = System.Drawing.Color.Gray
        Me.Chkcolores.Location = New System.Drawing.Point(644, 105)
        Me.Chkcolores.Name = "Chkcolores"
        Me.Chkcolores.Size = New System.Drawing.Size(34, 19)
        Me.Chkcolores.TabIndex = 261
        Me.Chkcolores.Text = "C"
        Me.Chkcolores.UseVisualStyleBackColor = True
        Me.Chkcolores.Visible = False
        '
        'grplote
        '
        Me.grplote.Controls.Add(Me.cmbpricelote)
        Me.grplote.Controls.Add(Me.lblpreciolote)
        Me.grplote.Controls.Add(Me.lblmonelote)
        Me.grplote.Controls.Add(Me.Label96)
        Me.grplote.Controls.Add(Me.Label92)
        Me.grplote.Controls.Add(Me.Label31)
        Me.grplote.Controls.Add(Me.datelote)
        Me.grplote.Controls.Add(Me.Label178)
        Me.grplote.Controls.Add(Me.txtlote)
        Me.grplote.Enabled = False
        Me.grplote.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grplote.Location = New System.Drawing.Point(8, 705)
        Me.grplote.Name = "grplote"
        Me.grplote.Size = New System.Drawing.Size(357, 112)
        Me.grplote.TabIndex = 249
        Me.grplote.TabStop = False
        Me.grplote.Text = "Lotes"
        '
        'cmbpricelote
        '
        Me.cmbpricelote.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbpricelote.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbpricelote.FormattingEnabled = True
        Me.cmbpricelote.Items.AddRange(New Object() {"No Especificar", "Precio 1", "Precio 2", "Precio 3", "Precio 4"})
        Me.cmbpricelote.Location = New System.Drawing.Point(59, 47)
        Me.cmbpricelote.MaxLength = 5
        Me.cmbpricelote.Name = "cmbpricelote"
        Me.cmbpricelote.Size = New System.Drawing.Size(155, 25)
        Me.cmbpricelote.TabIndex = 485
        '
        'lblpreciolote
        '
        Me.lblpreciolote.BackColor = System.Drawing.Color.DarkGray
        Me.lblpreciolote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpreciolote.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpreciolote.ForeColor = System.Drawing.Color.White
        Me.lblpreciolote.Location = New System.Drawing.Point(59, 75)
        Me.lblpreciolote.Name = "lblpreciolote"
        Me.lblpreciolote.Size = New System.Drawing.Size(135, 25)
        Me.lblpreciolote.TabIndex = 484
        Me.lblpreciolote.Text = "0"
        Me.lblpreciolote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblmonelote
        '
        Me.lblmonelote.BackColor = System.Drawing.Color.Gray
        Me.lblmonelote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblmonelote.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmonelote.ForeColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.lblmonelote.Location = New System.Drawing.Point(196, 75)
        Me.lblmonelote.Name = "lblmonelote"
        Me.lblmonelote.Size = New System.Drawing.Size(56, 25)
        Me.lblmonelote.TabIndex = 483
        Me.lblmonelote.Text = "Bs.$$$"
        Me.lblmonelote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label96
        '
        Me.Label96.BackColor = System.Drawing.Color.Transparent
        Me.Label96.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.Location = New System.Drawing.Point(5, 52)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(48, 52)
        Me.Label96.TabIndex = 264
        Me.Label96.Text = "Precio"
        Me.Label96.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label92
        '
        Me.Label92.BackColor = System.Drawing.Color.Transparent
        Me.Label92.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(166, 22)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(48, 22)
        Me.Label92.TabIndex = 263
        Me.Label92.Text = "Fecha"
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(8, 21)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(45, 22)
        Me.Label31.TabIndex = 262
        Me.Label31.Text = "Nro."
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'datelote
        '
        Me.datelote.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.datelote.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.datelote.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.datelote.Location = New System.Drawing.Point(220, 22)
        Me.datelote.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.datelote.Name = "datelote"
        Me.datelote.Size = New System.Drawing.Size(102, 23)
        Me.datelote.TabIndex = 258
        '
        'Label178
        '
        Me.Label178.AutoSize = True
        Me.Label178.BackColor = System.Drawing.Color.Transparent
        Me.Label178.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label178.Location = New System.Drawing.Point(2, 40)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(0, 17)
        Me.Label178.TabIndex = 100
        '
        'txtlote
        '
        Me.txtlote.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtlote.Location = New System.Drawing.Point(59, 22)
        Me.txtlote.MaxLength = 20
        Me.txtlote.Name = "txtlote"
        Me.txtlote.Size = New System.Drawing.Size(102, 23)
        Me.txtlote.TabIndex = 244
        Me.txtlote.Tag = "."
        '
        'chktyc
        '
        Me.chktyc.AutoSize = True
        Me.chktyc.Checked = True
        Me.chktyc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chktyc.Enabled = False
        Me.chktyc.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktyc.ForeColor = System.Drawing.Color.Gray
        Me.chktyc.Location = New System.Drawing.Point(717, 104)
        Me.chktyc.Name = "chktyc"
        Me.chktyc.Size = New System.Drawing.Size(33, 19)
        Me.chktyc.TabIndex = 246
        Me.chktyc.Text = "T"
        Me.chktyc.UseVisualStyleBackColor = True
        Me.chktyc.Visible = False
        '
        'chktipoprod
        '
        Me.chktipoprod.AutoSize = True
        Me.chktipoprod.Checked = True
        Me.chktipoprod.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chktipoprod.Enabled = False
        Me.chktipoprod.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktipoprod.ForeColor = System.Drawing.Color.Gray
        Me.chktipoprod.Location = New System.Drawing.Point(470, 105)
        Me.chktipoprod.Name = "chktipoprod"
        Me.chktipoprod.Size = New System.Drawing.Size(154, 19)
        Me.chktipoprod.TabIndex = 225
        Me.chktipoprod.Text = "Producto de Inventario"
        Me.chktipoprod.UseVisualStyleBackColor = True
        Me.chktipoprod.Visible = False
        '
        'chklote
        '
        Me.chklote.AutoSize = True
        Me.chklote.Checked = True
        Me.chklote.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chklote.Enabled = False
        Me.chklote.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chklote.ForeColor = System.Drawing.Color.Gray
        Me.chklote.Location = New System.Drawing.Point(685, 105)
        Me.chklote.Name = "chklote"
        Me.chklote.Size = New System.Drawing.Size(33, 19)
        Me.chklote.TabIndex = 245
        Me.chklote.Text = "L"
        Me.chklote.UseVisualStyleBackColor = True
        Me.chklote.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(260, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(368, 16)
        Me.Label3.TabIndex = 244
        Me.Label3.Text = "Calculos!!"
        '
        'txtcosto
        '
        Me.txtcosto.Location = New System.Drawing.Point(3, 208)
        Me.txtcosto.MaxLength = 15
        Me.txtcosto.Name = "txtcosto"
        Me.txtcosto.Size = New System.Drawing.Size(131, 25)
        Me.txtcosto.TabIndex = 89
        Me.txtcosto.Tag = "."
        Me.txtcosto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkindirectos
        '
        Me.chkindirectos.AutoSize = True
        Me.chkindirectos.Enabled = False
        Me.chkindirectos.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkindirectos.ForeColor = System.Drawing.Color.Gray
        Me.chkindirectos.Location = New System.Drawing.Point(611, 207)
        Me.chkindirectos.Name = "chkindirectos"
        Me.chkindirectos.Size = New System.Drawing.Size(126, 19)
        Me.chkindirectos.TabIndex = 215
        Me.chkindirectos.Text = "Costos Indirectos"
        Me.chkindirectos.UseVisualStyleBackColor = True
        '
        'chkdirectos
        '
        Me.chkdirectos.AutoSize = True
        Me.chkdirectos.Enabled = False
        Me.chkdirectos.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkdirectos.ForeColor = System.Drawing.Color.Gray
        Me.chkdirectos.Location = New System.Drawing.Point(456, 223)
        Me.chkdirectos.Name = "chkdirectos"
        Me.chkdirectos.Size = New System.Drawing.Size(117, 19)
        Me.chkdirectos.TabIndex = 213
        Me.chkdirectos.Text = "Costos Directos"
        Me.chkdirectos.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(284, 23)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(39, 27)
        Me.Button2.TabIndex = 70
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmbunidas
        '
        Me.cmbunidas.FormattingEnabled = True
        Me.cmbunidas.Location = New System.Drawing.Point(3, 153)
        Me.cmbunidas.MaxLength = 5
        Me.cmbunidas.Name = "cmbunidas"
        Me.cmbunidas.Size = New System.Drawing.Size(105, 25)
        Me.cmbunidas.TabIndex = 222
        Me.cmbunidas.Text = "UNIDAD"
        '
        'chkdesll
        '
        Me.chkdesll.AutoSize = True
        Me.chkdesll.Enabled = False
        Me.chkdesll.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

    Public WithEvents Label142 As Label
    Public WithEvents Label169 As Label
    Public WithEvents Label183 As Label
    Public WithEvents Label184 As Label
    Public WithEvents Label185 As Label
    Public WithEvents Label186 As Label
End Class
