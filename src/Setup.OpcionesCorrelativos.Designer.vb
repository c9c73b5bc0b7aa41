Partial Class Setup
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.nmaxdocs.Name = "nmaxdocs"
        Me.nmaxdocs.Size = New System.Drawing.Size(51, 25)
        Me.nmaxdocs.TabIndex = 465
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label192.Location = New System.Drawing.Point(433, 238)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(213, 17)
        Me.Label192.TabIndex = 464
        Me.Label192.Text = "Bloquear facturación al contabilizar"
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Location = New System.Drawing.Point(371, 216)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(264, 17)
        Me.Label193.TabIndex = 463
        Me.Label193.Text = "Documentos permitidos a Crédito sin avisar"
        '
        'lblbasic
        '
        Me.lblbasic.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.lblbasic.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblbasic.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblbasic.ForeColor = System.Drawing.Color.White
        Me.lblbasic.Location = New System.Drawing.Point(3, 3)
        Me.lblbasic.Name = "lblbasic"
        Me.lblbasic.Size = New System.Drawing.Size(736, 18)
        Me.lblbasic.TabIndex = 313
        Me.lblbasic.Text = "Configuración de Opciones"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label29.Location = New System.Drawing.Point(18, 226)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(63, 17)
        Me.Label29.TabIndex = 302
        Me.Label29.Text = "Recargos"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label54.Location = New System.Drawing.Point(18, 87)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(159, 17)
        Me.Label54.TabIndex = 301
        Me.Label54.Text = "Opciones de Descuentos"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label53.Location = New System.Drawing.Point(18, 30)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(129, 17)
        Me.Label53.TabIndex = 300
        Me.Label53.Text = "Opcion de Reportes"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label85.Location = New System.Drawing.Point(357, 30)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(80, 17)
        Me.Label85.TabIndex = 299
        Me.Label85.Text = "Vendedores"
        '
        'txtdescuento
        '
        Me.txtdescuento.Enabled = False
        Me.txtdescuento.Location = New System.Drawing.Point(31, 130)
        Me.txtdescuento.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtdescuento.Name = "txtdescuento"
        Me.txtdescuento.Size = New System.Drawing.Size(51, 25)
        Me.txtdescuento.TabIndex = 295
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label55.Location = New System.Drawing.Point(90, 132)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(69, 17)
        Me.Label55.TabIndex = 292
        Me.Label55.Text = "Porcentaje"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(28, 110)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(204, 17)
        Me.Label45.TabIndex = 288
        Me.Label45.Text = "Maximo porcentaje de descuento"
        '
        'chkempty1
        '
        Me.chkempty1.AutoSize = True
        Me.chkempty1.Enabled = False
        Me.chkempty1.Location = New System.Drawing.Point(31, 246)
        Me.chkempty1.Name = "chkempty1"
        Me.chkempty1.Size = New System.Drawing.Size(179, 21)
        Me.chkempty1.TabIndex = 284
        Me.chkempty1.Text = "Permitir Asignar Recargos"
        Me.chkempty1.UseVisualStyleBackColor = True
        '
        'chkimprimealfinal
        '
        Me.chkimprimealfinal.AutoSize = True
        Me.chkimprimealfinal.Enabled = False
        Me.chkimprimealfinal.Location = New System.Drawing.Point(31, 50)
        Me.chkimprimealfinal.Name = "chkimprimealfinal"
        Me.chkimprimealfinal.Size = New System.Drawing.Size(286, 21)
        Me.chkimprimealfinal.TabIndex = 283
        Me.chkimprimealfinal.Text = "Imprimir Reporte de ventas al finalizar el día"
        Me.chkimprimealfinal.UseVisualStyleBackColor = True
        '
        'chkexigevende
        '
        Me.chkexigevende.AutoSize = True
        Me.chkexigevende.Enabled = False
        Me.chkexigevende.Location = New System.Drawing.Point(374, 50)
        Me.chkexigevende.Name = "chkexigevende"
        Me.chkexigevende.Size = New System.Drawing.Size(213, 21)
        Me.chkexigevende.TabIndex = 281
        Me.chkexigevende.Text = "Exigir Vendedores para facturar"
        Me.chkexigevende.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.chkexigirpiezasinproducts)
        Me.TabPage8.Controls.Add(Me.ChKCuentasenDivisas)
        Me.TabPage8.Controls.Add(Me.chktasacambioprod)
        Me.TabPage8.Controls.Add(Me.chklotesinsecuencia)
        Me.TabPage8.Controls.Add(Me.chkaplicarbloqueocompras)
        Me.TabPage8.Controls.Add(Me.Label151)
        Me.TabPage8.Controls.Add(Me.chknte)
        Me.TabPage8.Controls.Add(Me.chkagrupados)
        Me.TabPage8.Controls.Add(Me.chkfacturaaterceros)
        Me.TabPage8.Controls.Add(Me.chkduplicatecode)
        Me.TabPage8.Controls.Add(Me.Label83)
        Me.TabPage8.Controls.Add(Me.Label119)
        Me.TabPage8.Controls.Add(Me.Label117)
        Me.TabPage8.Controls.Add(Me.Label114)
        Me.TabPage8.Controls.Add(Me.nblimitar)
        Me.TabPage8.Controls.Add(Me.Label113)
        Me.TabPage8.Controls.Add(Me.Label104)
        Me.TabPage8.Controls.Add(Me.chkservicios)
        Me.TabPage8.Controls.Add(Me.chkventasbajocosto)
        Me.TabPage8.Controls.Add(Me.chkimpuesto)
        Me.TabPage8.Controls.Add(Me.chkexigirseriales)
        Me.TabPage8.Controls.Add(Me.chkpreciossiniva)
        Me.TabPage8.Controls.Add(Me.chkUnabledInfo)
        Me.TabPage8.Controls.Add(Me.chkrefeshow)
        Me.TabPage8.Controls.Add(Me.chkmarcashow)
        Me.TabPage8.Controls.Add(Me.chkmenos)
        Me.TabPage8.Controls.Add(Me.chkpvp2)
        Me.TabPage8.Controls.Add(Me.chkexigecliente)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(742, 444)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Opciones"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'chkexigirpiezasinproducts
        '
        Me.chkexigirpiezasinproducts.AutoSize = True
        Me.chkexigirpiezasinproducts.Enabled = False
        Me.chkexigirpiezasinproducts.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkexigirpiezasinproducts.Location = New System.Drawing.Point(402, 343)
        Me.chkexigirpiezasinproducts.Name = "chkexigirpiezasinproducts"
        Me.chkexigirpiezasinproducts.Size = New System.Drawing.Size(276, 19)
        Me.chkexigirpiezasinproducts.TabIndex = 383
        Me.chkexigirpiezasinproducts.Text = "Exigir la Cantidad de Piezas al Vender productos"
        Me.chkexigirpiezasinproducts.UseVisualStyleBackColor = True
        '
        'ChKCuentasenDivisas
        '
        Me.ChKCuentasenDivisas.AutoSize = True
        Me.ChKCuentasenDivisas.Enabled = False
        Me.ChKCuentasenDivisas.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ChKCuentasenDivisas.Location = New System.Drawing.Point(402, 322)
        Me.ChKCuentasenDivisas.Name = "ChKCuentasenDivisas"
        Me.ChKCuentasenDivisas.Size = New System.Drawing.Size(287, 19)
        Me.ChKCuentasenDivisas.TabIndex = 382
        Me.ChKCuentasenDivisas.Text = "Manejar cuentas por cobrar y pagar en Moneda A"
        Me.ChKCuentasenDivisas.UseVisualStyleBackColor = True
        '
        'chktasacambioprod
        '
        Me.chktasacambioprod.AutoSize = True
        Me.chktasacambioprod.Cursor = System.Windows.Forms.Cursors.Default
        Me.chktasacambioprod.Enabled = False
        Me.chktasacambioprod.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktasacambioprod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chktasacambioprod.Location = New System.Drawing.Point(30, 155)
        Me.chktasacambioprod.Name = "chktasacambioprod"
        Me.chktasacambioprod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chktasacambioprod.Size = New System.Drawing.Size(249, 21)
        Me.chktasacambioprod.TabIndex = 381
        Me.chktasacambioprod.Text = "Manejar tasa de cambio del producto"
        Me.chktasacambioprod.UseVisualStyleBackColor = False
        '
        'chklotesinsecuencia
        '
        Me.chklotesinsecuencia.AutoSize = True
        Me.chklotesinsecuencia.Enabled = False
        Me.chklotesinsecuencia.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chklotesinsecuencia.Location = New System.Drawing.Point(402, 278)
        Me.chklotesinsecuencia.Name = "chklotesinsecuencia"
        Me.chklotesinsecuencia.Size = New System.Drawing.Size(249, 19)
        Me.chklotesinsecuencia.TabIndex = 380
        Me.chklotesinsecuencia.Text = "Vender Lotes en secuencia de vencimiento"
        Me.chklotesinsecuencia.UseVisualStyleBackColor = True
        '
        'chkaplicarbloqueocompras
        '
        Me.chkaplicarbloqueocompras.AutoSize = True
        Me.chkaplicarbloqueocompras.Enabled = False
        Me.chkaplicarbloqueocompras.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkaplicarbloqueocompras.Location = New System.Drawing.Point(402, 256)
        Me.chkaplicarbloqueocompras.Name = "chkaplicarbloqueocompras"
        Me.chkaplicarbloqueocompras.Size = New System.Drawing.Size(246, 19)
        Me.chkaplicarbloqueocompras.TabIndex = 379
        Me.chkaplicarbloqueocompras.Text = "Aplicar compras luego de finalizado el día"
        Me.chkaplicarbloqueocompras.UseVisualStyleBackColor = True
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label151.ForeColor = System.Drawing.Color.Gray
        Me.Label151.Location = New System.Drawing.Point(389, 192)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(102, 17)
        Me.Label151.TabIndex = 378
        Me.Label151.Text = "Otras Opciones"
        '
        'chknte
        '
        Me.chknte.AutoSize = True
        Me.chknte.Enabled = False
        Me.chknte.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chknte.Location = New System.Drawing.Point(30, 343)
        Me.chknte.Name = "chknte"
        Me.chknte.Size = New System.Drawing.Size(312, 19)
        Me.chknte.TabIndex = 377
        Me.chknte.Text = "Permitir Ordenes de Entrega (Facturar Posteriormente)"
        Me.chknte.UseVisualStyleBackColor = True
        '
        'chkagrupados
        '
        Me.chkagrupados.AutoSize = True
        Me.chkagrupados.Enabled = False
        Me.chkagrupados.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkagrupados.Location = New System.Drawing.Point(402, 234)
        Me.chkagrupados.Name = "chkagrupados"
        Me.chkagrupados.Size = New System.Drawing.Size(253, 19)
        Me.chkagrupados.TabIndex = 376
        Me.chkagrupados.Text = "Permitir Agrupar conceptos en Facturación"
        Me.chkagrupados.UseVisualStyleBackColor = True
        '
        'chkfacturaaterceros
        '
        Me.chkfacturaaterceros.AutoSize = True
        Me.chkfacturaaterceros.Enabled = False
        Me.chkfacturaaterceros.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkfacturaaterceros.Location = New System.Drawing.Point(402, 212)
        Me.chkfacturaaterceros.Name = "chkfacturaaterceros"
        Me.chkfacturaaterceros.Size = New System.Drawing.Size(258, 19)
        Me.chkfacturaaterceros.TabIndex = 375
        Me.chkfacturaaterceros.Text = "Permitir Facturación por Cuenta de Terceros"
        Me.chkfacturaaterceros.UseVisualStyleBackColor = True
        '
        'chkduplicatecode
        '
        Me.chkduplicatecode.AutoSize = True
        Me.chkduplicatecode.Enabled = False
        Me.chkduplicatecode.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkduplicatecode.Location = New System.Drawing.Point(30, 322)
        Me.chkduplicatecode.Name = "chkduplicatecode"
        Me.chkduplicatecode.Size = New System.Drawing.Size(236, 19)
        Me.chkduplicatecode.TabIndex = 374
        Me.chkduplicatecode.Text = "No permitir código duplicado en ventas"
        Me.chkduplicatecode.UseVisualStyleBackColor = True
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.ForeColor = System.Drawing.Color.Gray
        Me.Label83.Location = New System.Drawing.Point(389, 30)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(155, 17)
        Me.Label83.TabIndex = 373
        Me.Label83.Text = "Opciones de Restricción"
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.ForeColor = System.Drawing.Color.Gray
        Me.Label119.Location = New System.Drawing.Point(19, 192)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(209, 17)
        Me.Label119.TabIndex = 372
        Me.Label119.Text = "Opciones que Afectan las Ventas"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label117.ForeColor = System.Drawing.Color.Gray
        Me.Label117.Location = New System.Drawing.Point(19, 30)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(225, 17)
        Me.Label117.TabIndex = 371
        Me.Label117.Text = "Opciones que Afectan el Inventario"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.Location = New System.Drawing.Point(675, 82)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(28, 15)
        Me.Label114.TabIndex = 369
        Me.Label114.Text = "dias"
        '
        'nblimitar
        '
        Me.nblimitar.Enabled = False
        Me.nblimitar.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nblimitar.Location = New System.Drawing.Point(621, 80)
        Me.nblimitar.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.nblimitar.Name = "nblimitar"
        Me.nblimitar.Size = New System.Drawing.Size(48, 23)
        Me.nblimitar.TabIndex = 368
        '
        'Label113
        '
        Me.Label113.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label113.Location = New System.Drawing.Point(399, 72)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(227, 35)
        Me.Label113.TabIndex = 367
        Me.Label113.Text = "Restringir la facturación a Clientes (por productos restringidos) a cada"
        Me.Label113.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label104
        '
        Me.Label104.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.Label104.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label104.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label104.ForeColor = System.Drawing.Color.White
        Me.Label104.Location = New System.Drawing.Point(0, 0)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(742, 18)
        Me.Label104.TabIndex = 365
        Me.Label104.Text = "Opciones Permitidas en el desempeño del producto"
        '
        'chkservicios
        '
        Me.chkservicios.AutoSize = True
        Me.chkservicios.Enabled = False
        Me.chkservicios.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkservicios.Location = New System.Drawing.Point(402, 50)
        Me.chkservicios.Name = "chkservicios"
        Me.chkservicios.Size = New System.Drawing.Size(308, 19)
        Me.chkservicios.TabIndex = 364
        Me.chkservicios.Text = "Desactivar la Función de Servicios en Ventas (CRTS+S)"
        Me.chkservicios.UseVisualStyleBackColor = True
        '
        'chkventasbajocosto
        '
        Me.chkventasbajocosto.AutoSize = True
        Me.chkventasbajocosto.Enabled = False
        Me.chkventasbajocosto.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkventasbajocosto.Location = New System.Drawing.Point(30, 278)
        Me.chkventasbajocosto.Name = "chkventasbajocosto"
        Me.chkventasbajocosto.Size = New System.Drawing.Size(316, 19)
        Me.chkventasbajocosto.TabIndex = 363
        Me.chkventasbajocosto.Text = "Vender Productos con Precios de Venta inferior al costo"
        Me.chkventasbajocosto.UseVisualStyleBackColor = True
        '
        'chkimpuesto
        '
        Me.chkimpuesto.AutoSize = True
        Me.chkimpuesto.Enabled = False
        Me.chkimpuesto.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkimpuesto.ForeColor = System.Drawing.Color.Blue
        Me.chkimpuesto.Location = New System.Drawing.Point(30, 300)
        Me.chkimpuesto.Name = "chkimpuesto"
        Me.chkimpuesto.Size = New System.Drawing.Size(316, 19)
        Me.chkimpuesto.TabIndex = 362
        Me.chkimpuesto.Text = "No Incluir Impuestos al facturar (Hacer ventas Exentas) "
        Me.chkimpuesto.UseVisualStyleBackColor = True
        '
        'chkexigirseriales
        '
        Me.chkexigirseriales.AutoSize = True
        Me.chkexigirseriales.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkexigirseriales.Enabled = False
        Me.chkexigirseriales.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkexigirseriales.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkexigirseriales.Location = New System.Drawing.Point(30, 134)
        Me.chkexigirseriales.Name = "chkexigirseriales"
        Me.chkexigirseriales.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkexigirseriales.Size = New System.Drawing.Size(273, 19)
        Me.chkexigirseriales.TabIndex = 361
        Me.chkexigirseriales.Text = "Exigir Seriales al Ingresar Producto al Inventario"
        Me.chkexigirseriales.UseVisualStyleBackColor = False
        '
        'chkpreciossiniva
        '
        Me.chkpreciossiniva.AutoSize = True
        Me.chkpreciossiniva.Enabled = False
        Me.chkpreciossiniva.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkpreciossiniva.Location = New System.Drawing.Point(30, 50)
        Me.chkpreciossiniva.Name = "chkpreciossiniva"
        Me.chkpreciossiniva.Size = New System.Drawing.Size(210, 19)
        Me.chkpreciossiniva.TabIndex = 360
        Me.chkpreciossiniva.Text = "Precios de Venta con  Iva incluido"
        Me.chkpreciossiniva.UseVisualStyleBackColor = True
        '
        'chkUnabledInfo
        '
        Me.chkUnabledInfo.AutoSize = True
        Me.chkUnabledInfo.Enabled = False
        Me.chkUnabledInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUnabledInfo.Location = New System.Drawing.Point(30, 113)
        Me.chkUnabledInfo.Name = "chkUnabledInfo"
        Me.chkUnabledInfo.Size = New System.Drawing.Size(289, 19)
        Me.chkUnabledInfo.TabIndex = 359
        Me.chkUnabledInfo.Text = "No Manejar Detalles de Movimientos de producto"
        Me.chkUnabledInfo.UseVisualStyleBackColor = True
        '
        'chkrefeshow
        '
        Me.chkrefeshow.AutoSize = True
        Me.chkrefeshow.Enabled = False
        Me.chkrefeshow.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkrefeshow.Location = New System.Drawing.Point(30, 234)
        Me.chkrefeshow.Name = "chkrefeshow"
        Me.chkrefeshow.Size = New System.Drawing.Size(289, 19)
        Me.chkrefeshow.TabIndex = 358
        Me.chkrefeshow.Text = "Permitir Facturar en Moneda distinta a la Principal"
        Me.chkrefeshow.UseVisualStyleBackColor = True
        '
        'chkmarcashow
        '
        Me.chkmarcashow.AutoSize = True
        Me.chkmarcashow.Enabled = False
        Me.chkmarcashow.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkmarcashow.Location = New System.Drawing.Point(30, 212)
        Me.chkmarcashow.Name = "chkmarcashow"
        Me.chkmarcashow.Size = New System.Drawing.Size(276, 19)
        Me.chkmarcashow.TabIndex = 357
        Me.chkmarcashow.Text = "Exigir Seriales al Vender (Productos con seriales)"
        Me.chkmarcashow.UseVisualStyleBackColor = True
        '
        'chkmenos
        '
        Me.chkmenos.AutoSize = True
        Me.chkmenos.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkmenos.Enabled = False
        Me.chkmenos.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkmenos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkmenos.Location = New System.Drawing.Point(30, 71)
        Me.chkmenos.Name = "chkmenos"
        Me.chkmenos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkmenos.Size = New System.Drawing.Size(311, 19)
        Me.chkmenos.TabIndex = 354
        Me.chkmenos.Text = "Permitir vender Productos sin existencia (en Negativo)"
        Me.chkmenos.UseVisualStyleBackColor = False
        '
        'chkpvp2
        '
        Me.chkpvp2.AutoSize = True
        Me.chkpvp2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkpvp2.Enabled = False
        Me.chkpvp2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkpvp2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkpvp2.Location = New System.Drawing.Point(30, 92)
        Me.chkpvp2.Name = "chkpvp2"
        Me.chkpvp2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkpvp2.Size = New System.Drawing.Size(292, 19)
        Me.chkpvp2.TabIndex = 355
        Me.chkpvp2.Text = "Definir el Precio 2  (Como Precio predeterminado) "
        Me.chkpvp2.UseVisualStyleBackColor = False
        '
        'chkexigecliente
        '
        Me.chkexigecliente.AutoSize = True
        Me.chkexigecliente.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkexigecliente.Enabled = False
        Me.chkexigecliente.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkexigecliente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkexigecliente.Location = New System.Drawing.Point(30, 256)
        Me.chkexigecliente.Name = "chkexigecliente"
        Me.chkexigecliente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkexigecliente.Size = New System.Drawing.Size(298, 19)
        Me.chkexigecliente.TabIndex = 356
        Me.chkexigecliente.Text = "Exigir Cliente Antes de Agregar Productos en Ventas"
        Me.chkexigecliente.UseVisualStyleBackColor = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lblTitSec7)
        Me.TabPage5.Controls.Add(Me.TxtSecuencia7)
        Me.TabPage5.Controls.Add(Me.lblTitSec6)
        Me.TabPage5.Controls.Add(Me.TxtSecuencia6)
        Me.TabPage5.Controls.Add(Me.lblTitSec5)
        Me.TabPage5.Controls.Add(Me.TxtSecuencia5)
        Me.TabPage5.Controls.Add(Me.lblTitSec4)
        Me.TabPage5.Controls.Add(Me.TxtSecuencia4)
        Me.TabPage5.Controls.Add(Me.lblTitSec3)
        Me.TabPage5.Controls.Add(Me.TxtSecuencia3)
        Me.TabPage5.Controls.Add(Me.lblTitSec2)
        Me.TabPage5.Controls.Add(Me.TxtSecuencia2)
        Me.TabPage5.Controls.Add(Me.lblTitSec1)
        Me.TabPage5.Controls.Add(Me.TxtSecuencia1)
        Me.TabPage5.Controls.Add(Me.Label175)
        Me.TabPage5.Controls.Add(Me.Label127)
        Me.TabPage5.Controls.Add(Me.txtrecepcionmercancia)
        Me.TabPage5.Controls.Add(Me.txtcongnaciones)
        Me.TabPage5.Controls.Add(Me.Label8)
        Me.TabPage5.Controls.Add(Me.txtguiadespacho)
        Me.TabPage5.Controls.Add(Me.btncancel)
        Me.TabPage5.Controls.Add(Me.butsavec)
        Me.TabPage5.Controls.Add(Me.Label116)
        Me.TabPage5.Controls.Add(Me.Label10)
        Me.TabPage5.Controls.Add(Me.txtinternofn)
        Me.TabPage5.Controls.Add(Me.lblcorrela)
        Me.TabPage5.Controls.Add(Me.Label56)
        Me.TabPage5.Controls.Add(Me.txtlistadespfn)
        Me.TabPage5.Controls.Add(Me.Label57)
        Me.TabPage5.Controls.Add(Me.txthojaserfn)
        Me.TabPage5.Controls.Add(Me.Label58)
        Me.TabPage5.Controls.Add(Me.txtordencfn)
        Me.TabPage5.Controls.Add(Me.Label18)
        Me.TabPage5.Controls.Add(Me.txtajustafn)
        Me.TabPage5.Controls.Add(Me.Label17)
        Me.TabPage5.Controls.Add(Me.txttrasfn)
        Me.TabPage5.Controls.Add(Me.Label15)
        Me.TabPage5.Controls.Add(Me.txttiquetepos)
        Me.TabPage5.Controls.Add(Me.Label20)
        Me.TabPage5.Controls.Add(Me.txtventafn)
        Me.TabPage5.Controls.Add(Me.Label19)
        Me.TabPage5.Controls.Add(Me.txtpedidos)
        Me.TabPage5.Controls.Add(Me.Label16)
        Me.TabPage5.Controls.Add(Me.txtpresfn)
        Me.TabPage5.Controls.Add(Me.Label14)
        Me.TabPage5.Controls.Add(Me.txtrecibefn)
        Me.TabPage5.Controls.Add(Me.Label13)
        Me.TabPage5.Controls.Add(Me.TxtNumcompras)
        Me.TabPage5.Controls.Add(Me.Label12)
        Me.TabPage5.Controls.Add(Me.txtformafn)
        Me.TabPage5.Controls.Add(Me.Label32)
        Me.TabPage5.Controls.Add(Me.TxtNotadeentrega)
        Me.TabPage5.Controls.Add(Me.Label64)
        Me.TabPage5.Controls.Add(Me.txtdebfn)
        Me.TabPage5.Controls.Add(Me.Label68)
        Me.TabPage5.Controls.Add(Me.txtnotafn)
        Me.TabPage5.Controls.Add(Me.Label73)
        Me.TabPage5.Controls.Add(Me.txtfacn)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(742, 444)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Correlativos"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lblTitSec7
        '
        Me.lblTitSec7.BackColor = System.Drawing.Color.Transparent
        Me.lblTitSec7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblTitSec7.ForeColor = System.Drawing.Color.Black
        Me.lblTitSec7.Location = New System.Drawing.Point(495, 191)
        Me.lblTitSec7.Name = "lblTitSec7"
        Me.lblTitSec7.Size = New System.Drawing.Size(116, 25)
        Me.lblTitSec7.TabIndex = 397
        Me.lblTitSec7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSecuencia7
        '
        Me.TxtSecuencia7.Enabled = False
        Me.TxtSecuencia7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSecuencia7.Location = New System.Drawing.Point(617, 191)
        Me.TxtSecuencia7.Name = "TxtSecuencia7"
        Me.TxtSecuencia7.Size = New System.Drawing.Size(98, 25)
        Me.TxtSecuencia7.TabIndex = 396
        Me.TxtSecuencia7.Text = "0"
        Me.TxtSecuencia7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTitSec6
        '
        Me.lblTitSec6.BackColor = System.Drawing.Color.Transparent
        Me.lblTitSec6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblTitSec6.ForeColor = System.Drawing.Color.Black
        Me.lblTitSec6.Location = New System.Drawing.Point(495, 165)
        Me.lblTitSec6.Name = "lblTitSec6"
        Me.lblTitSec6.Size = New System.Drawing.Size(116, 25)
        Me.lblTitSec6.TabIndex = 395
        Me.lblTitSec6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSecuencia6
        '
        Me.TxtSecuencia6.Enabled = False
        Me.TxtSecuencia6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSecuencia6.Location = New System.Drawing.Point(617, 165)
        Me.TxtSecuencia6.Name = "TxtSecuencia6"
        Me.TxtSecuencia6.Size = New System.Drawing.Size(98, 25)
        Me.TxtSecuencia6.TabIndex = 394
        Me.TxtSecuencia6.Text = "0"
        Me.TxtSecuencia6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTitSec5
        '
        Me.lblTitSec5.BackColor = System.Drawing.Color.Transparent
        Me.lblTitSec5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblTitSec5.ForeColor = System.Drawing.Color.Black
        Me.lblTitSec5.Location = New System.Drawing.Point(495, 139)
        Me.lblTitSec5.Name = "lblTitSec5"
        Me.lblTitSec5.Size = New System.Drawing.Size(116, 25)
        Me.lblTitSec5.TabIndex = 393
        Me.lblTitSec5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSecuencia5
        '
        Me.TxtSecuencia5.Enabled = False
        Me.TxtSecuencia5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSecuencia5.Location = New System.Drawing.Point(617, 139)
        Me.TxtSecuencia5.Name = "TxtSecuencia5"
        Me.TxtSecuencia5.Size = New System.Drawing.Size(98, 25)
        Me.TxtSecuencia5.TabIndex = 392
        Me.TxtSecuencia5.Text = "0"
        Me.TxtSecuencia5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTitSec4
        '
        Me.lblTitSec4.BackColor = System.Drawing.Color.Transparent
        Me.lblTitSec4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblTitSec4.ForeColor = System.Drawing.Color.Black
        Me.lblTitSec4.Location = New System.Drawing.Point(495, 113)
        Me.lblTitSec4.Name = "lblTitSec4"
        Me.lblTitSec4.Size = New System.Drawing.Size(116, 25)
        Me.lblTitSec4.TabIndex = 391
        Me.lblTitSec4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSecuencia4
        '
        Me.TxtSecuencia4.Enabled = False
        Me.TxtSecuencia4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSecuencia4.Location = New System.Drawing.Point(617, 113)
        Me.TxtSecuencia4.Name = "TxtSecuencia4"
        Me.TxtSecuencia4.Size = New System.Drawing.Size(98, 25)
        Me.TxtSecuencia4.TabIndex = 390
        Me.TxtSecuencia4.Text = "0"
        Me.TxtSecuencia4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTitSec3
        '
        Me.lblTitSec3.BackColor = System.Drawing.Color.Transparent
        Me.lblTitSec3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblTitSec3.ForeColor = System.Drawing.Color.Black
        Me.lblTitSec3.Location = New System.Drawing.Point(495, 87)
        Me.lblTitSec3.Name = "lblTitSec3"
        Me.lblTitSec3.Size = New System.Drawing.Size(116, 25)
        Me.lblTitSec3.TabIndex = 389
        Me.lblTitSec3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSecuencia3
        '
        Me.TxtSecuencia3.Enabled = False
        Me.TxtSecuencia3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSecuencia3.Location = New System.Drawing.Point(617, 87)
        Me.TxtSecuencia3.Name = "TxtSecuencia3"
        Me.TxtSecuencia3.Size = New System.Drawing.Size(98, 25)
        Me.TxtSecuencia3.TabIndex = 388
        Me.TxtSecuencia3.Text = "0"
        Me.TxtSecuencia3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTitSec2
        '
        Me.lblTitSec2.BackColor = System.Drawing.Color.Transparent
        Me.lblTitSec2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblTitSec2.ForeColor = System.Drawing.Color.Black
        Me.lblTitSec2.Location = New System.Drawing.Point(495, 61)
        Me.lblTitSec2.Name = "lblTitSec2"
        Me.lblTitSec2.Size = New System.Drawing.Size(116, 25)
        Me.lblTitSec2.TabIndex = 387
        Me.lblTitSec2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSecuencia2
        '
        Me.TxtSecuencia2.Enabled = False
        Me.TxtSecuencia2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSecuencia2.Location = New System.Drawing.Point(617, 61)
        Me.TxtSecuencia2.Name = "TxtSecuencia2"
        Me.TxtSecuencia2.Size = New System.Drawing.Size(98, 25)
        Me.TxtSecuencia2.TabIndex = 386
        Me.TxtSecuencia2.Text = "0"
        Me.TxtSecuencia2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTitSec1
        '
        Me.lblTitSec1.BackColor = System.Drawing.Color.Transparent
        Me.lblTitSec1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblTitSec1.ForeColor = System.Drawing.Color.Black
        Me.lblTitSec1.Location = New System.Drawing.Point(495, 35)
        Me.lblTitSec1.Name = "lblTitSec1"
        Me.lblTitSec1.Size = New System.Drawing.Size(116, 25)
        Me.lblTitSec1.TabIndex = 385
        Me.lblTitSec1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSecuencia1
        '
        Me.TxtSecuencia1.Enabled = False
        Me.TxtSecuencia1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSecuencia1.Location = New System.Drawing.Point(617, 35)
        Me.TxtSecuencia1.Name = "TxtSecuencia1"
        Me.TxtSecuencia1.Size = New System.Drawing.Size(98, 25)
        Me.TxtSecuencia1.TabIndex = 384
        Me.TxtSecuencia1.Text = "0"
        Me.TxtSecuencia1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label175
        '
        Me.Label175.BackColor = System.Drawing.Color.Transparent
        Me.Label175.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label175.ForeColor = System.Drawing.Color.Black
        Me.Label175.Location = New System.Drawing.Point(18, 269)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(116, 25)
        Me.Label175.TabIndex = 383
        Me.Label175.Text = "Consignaciones"
        Me.Label175.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label127
        '
        Me.Label127.BackColor = System.Drawing.Color.Transparent
        Me.Label127.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label127.ForeColor = System.Drawing.Color.Black
        Me.Label127.Location = New System.Drawing.Point(258, 269)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(116, 25)
        Me.Label127.TabIndex = 382
        Me.Label127.Text = "Recepción mercancia"
        Me.Label127.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtrecepcionmercancia
        '
        Me.txtrecepcionmercancia.Enabled = False
        Me.txtrecepcionmercancia.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtrecepcionmercancia.Location = New System.Drawing.Point(380, 269)
        Me.txtrecepcionmercancia.Name = "txtrecepcionmercancia"
        Me.txtrecepcionmercancia.Size = New System.Drawing.Size(98, 25)
        Me.txtrecepcionmercancia.TabIndex = 381
        Me.txtrecepcionmercancia.Text = "0"
        Me.txtrecepcionmercancia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtcongnaciones
        '
        Me.txtcongnaciones.Enabled = False
        Me.txtcongnaciones.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcongnaciones.Location = New System.Drawing.Point(140, 269)
        Me.txtcongnaciones.Name = "txtcongnaciones"
        Me.txtcongnaciones.Size = New System.Drawing.Size(98, 25)
        Me.txtcongnaciones.TabIndex = 380
        Me.txtcongnaciones.Text = "0"
        Me.txtcongnaciones.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(258, 243)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(116, 25)
        Me.Label8.TabIndex = 379
        Me.Label8.Text = "Guía de Despacho"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtguiadespacho
        '
        Me.txtguiadespacho.Enabled = False
        Me.txtguiadespacho.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtguiadespacho.Location = New System.Drawing.Point(380, 243)
        Me.txtguiadespacho.Name = "txtguiadespacho"
        Me.txtguiadespacho.Size = New System.Drawing.Size(98, 25)
        Me.txtguiadespacho.TabIndex = 378
        Me.txtguiadespacho.Text = "0"
        Me.txtguiadespacho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btncancel
        '
        Me.btncancel.AutoSize = True
        Me.btncancel.Enabled = False
        Me.btncancel.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btncancel.Location = New System.Drawing.Point(523, 269)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(103, 15)
        Me.btncancel.TabIndex = 377
        Me.btncancel.TabStop = True
        Me.btncancel.Text = "Cancelar Cambios"
        '
        'butsavec
        '
        Me.butsavec.AutoSize = True
        Me.butsavec.Enabled = False
        Me.butsavec.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsavec.Location = New System.Drawing.Point(523, 243)
        Me.butsavec.Name = "butsavec"
        Me.butsavec.Size = New System.Drawing.Size(130, 17)
        Me.butsavec.TabIndex = 376
        Me.butsavec.TabStop = True
        Me.butsavec.Text = "Almacenar Cambios"
        '
        'Label116
        '
        Me.Label116.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label116.ForeColor = System.Drawing.Color.Gray
        Me.Label116.Location = New System.Drawing.Point(18, 316)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(676, 34)
        Me.Label116.TabIndex = 375
        Me.Label116.Text = "Para modificar estos numeros debe pulsar en el Botón: *Soporte* y luego desde all" & _
    "í seleccione la Opción: *Modificar Números Correlativos*"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(258, 217)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 25)
        Me.Label10.TabIndex = 374
        Me.Label10.Text = "Control Interno"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtinternofn
        '
        Me.txtinternofn.Enabled = False
        Me.txtinternofn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtinternofn.Location = New System.Drawing.Point(380, 217)
        Me.txtinternofn.Name = "txtinternofn"
        Me.txtinternofn.Size = New System.Drawing.Size(98, 25)
        Me.txtinternofn.TabIndex = 373
        Me.txtinternofn.Text = "0"
        Me.txtinternofn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblcorrela
        '
        Me.lblcorrela.BackColor = System.Drawing.Color.Transparent
        Me.lblcorrela.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblcorrela.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblcorrela.ForeColor = System.Drawing.Color.Black
        Me.lblcorrela.Location = New System.Drawing.Point(3, 3)
        Me.lblcorrela.Name = "lblcorrela"
        Me.lblcorrela.Size = New System.Drawing.Size(736, 20)
        Me.lblcorrela.TabIndex = 372
        Me.lblcorrela.Text = "Correlativos Generales"
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.Location = New System.Drawing.Point(258, 191)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(116, 25)
        Me.Label56.TabIndex = 371
        Me.Label56.Text = "Lista de Despachos"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtlistadespfn
        '
        Me.txtlistadespfn.Enabled = False
        Me.txtlistadespfn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtlistadespfn.Location = New System.Drawing.Point(380, 191)
        Me.txtlistadespfn.Name = "txtlistadespfn"
        Me.txtlistadespfn.Size = New System.Drawing.Size(98, 25)
        Me.txtlistadespfn.TabIndex = 370
        Me.txtlistadespfn.Text = "0"
        Me.txtlistadespfn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label57.ForeColor = System.Drawing.Color.Black
        Me.Label57.Location = New System.Drawing.Point(258, 165)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(116, 25)
        Me.Label57.TabIndex = 369
        Me.Label57.Text = "Orden de Servicios"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txthojaserfn
        '
        Me.txthojaserfn.Enabled = False
        Me.txthojaserfn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txthojaserfn.Location = New System.Drawing.Point(380, 165)
        Me.txthojaserfn.Name = "txthojaserfn"
        Me.txthojaserfn.Size = New System.Drawing.Size(98, 25)
        Me.txthojaserfn.TabIndex = 368
        Me.txthojaserfn.Text = "0"
        Me.txthojaserfn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Location = New System.Drawing.Point(258, 139)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(116, 25)
        Me.Label58.TabIndex = 367
        Me.Label58.Text = "Orden de Compra"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtordencfn
        '
        Me.txtordencfn.Enabled = False
        Me.txtordencfn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtordencfn.Location = New System.Drawing.Point(380, 139)
        Me.txtordencfn.Name = "txtordencfn"
        Me.txtordencfn.Size = New System.Drawing.Size(98, 25)
        Me.txtordencfn.TabIndex = 366
        Me.txtordencfn.Text = "0"
        Me.txtordencfn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(258, 113)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(116, 25)
        Me.Label18.TabIndex = 365
        Me.Label18.Text = "Ajustes y Consumos"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtajustafn
        '
        Me.txtajustafn.Enabled = False
        Me.txtajustafn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtajustafn.Location = New System.Drawing.Point(380, 113)
        Me.txtajustafn.Name = "txtajustafn"
        Me.txtajustafn.Size = New System.Drawing.Size(98, 25)
        Me.txtajustafn.TabIndex = 364
        Me.txtajustafn.Text = "0"
        Me.txtajustafn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(258, 87)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(116, 25)
        Me.Label17.TabIndex = 363
        Me.Label17.Text = "Traslado control"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txttrasfn
        '
        Me.txttrasfn.Enabled = False
        Me.txttrasfn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttrasfn.Location = New System.Drawing.Point(380, 87)
        Me.txttrasfn.Name = "txttrasfn"
        Me.txttrasfn.Size = New System.Drawing.Size(98, 25)
        Me.txttrasfn.TabIndex = 362
        Me.txttrasfn.Text = "0"
        Me.txttrasfn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(258, 61)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(116, 25)
        Me.Label15.TabIndex = 361
        Me.Label15.Text = "Ticket POS Merchant"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txttiquetepos
        '
        Me.txttiquetepos.Enabled = False
        Me.txttiquetepos.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttiquetepos.Location = New System.Drawing.Point(380, 61)
        Me.txttiquetepos.Name = "txttiquetepos"
        Me.txttiquetepos.Size = New System.Drawing.Size(98, 25)
        Me.txttiquetepos.TabIndex = 360
        Me.txttiquetepos.Text = "0"
        Me.txttiquetepos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(258, 35)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(116, 25)
        Me.Label20.TabIndex = 359
        Me.Label20.Text = "Ventas Guardadas"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtventafn
        '
        Me.txtventafn.Enabled = False
        Me.txtventafn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtventafn.Location = New System.Drawing.Point(380, 35)
        Me.txtventafn.Name = "txtventafn"
        Me.txtventafn.Size = New System.Drawing.Size(98, 25)
        Me.txtventafn.TabIndex = 358
        Me.txtventafn.Text = "0"
        Me.txtventafn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(18, 243)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(116, 25)
        Me.Label19.TabIndex = 357
        Me.Label19.Text = "Pedidos"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtpedidos
        '
        Me.txtpedidos.Enabled = False
        Me.txtpedidos.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpedidos.Location = New System.Drawing.Point(140, 243)
        Me.txtpedidos.Name = "txtpedidos"
        Me.txtpedidos.Size = New System.Drawing.Size(98, 25)
        Me.txtpedidos.TabIndex = 356
        Me.txtpedidos.Text = "0"
        Me.txtpedidos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(18, 217)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(116, 25)
        Me.Label16.TabIndex = 355
        Me.Label16.Text = "Presupuestos"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtpresfn
        '
        Me.txtpresfn.Enabled = False
        Me.txtpresfn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpresfn.Location = New System.Drawing.Point(140, 217)
        Me.txtpresfn.Name = "txtpresfn"
        Me.txtpresfn.Size = New System.Drawing.Size(98, 25)
        Me.txtpresfn.TabIndex = 354
        Me.txtpresfn.Text = "0"
        Me.txtpresfn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(18, 191)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(116, 25)
        Me.Label14.TabIndex = 353
        Me.Label14.Text = "Recibos"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtrecibefn
        '
        Me.txtrecibefn.Enabled = False
        Me.txtrecibefn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtrecibefn.Location = New System.Drawing.Point(140, 191)
        Me.txtrecibefn.Name = "txtrecibefn"
        Me.txtrecibefn.Size = New System.Drawing.Size(98, 25)
        Me.txtrecibefn.TabIndex = 352
        Me.txtrecibefn.Text = "0"
        Me.txtrecibefn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(18, 165)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(116, 25)
        Me.Label13.TabIndex = 351
        Me.Label13.Text = "Control de Compras"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtNumcompras
        '
        Me.TxtNumcompras.Enabled = False
        Me.TxtNumcompras.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNumcompras.Location = New System.Drawing.Point(140, 165)
        Me.TxtNumcompras.Name = "TxtNumcompras"
        Me.TxtNumcompras.Size = New System.Drawing.Size(98, 25)
        Me.TxtNumcompras.TabIndex = 350
        Me.TxtNumcompras.Text = "0"
        Me.TxtNumcompras.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(18, 139)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(116, 25)
        Me.Label12.TabIndex = 349
        Me.Label12.Text = "Forma Libre"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtformafn
        '
        Me.txtformafn.Enabled = False
        Me.txtformafn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtformafn.Location = New System.Drawing.Point(140, 139)
        Me.txtformafn.Name = "txtformafn"
        Me.txtformafn.Size = New System.Drawing.Size(98, 25)
        Me.txtformafn.TabIndex = 348
        Me.txtformafn.Text = "0"
        Me.txtformafn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(18, 113)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(116, 25)
        Me.Label32.TabIndex = 347
        Me.Label32.Text = "Orden de entrega"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtNotadeentrega
        '
        Me.TxtNotadeentrega.Enabled = False
        Me.TxtNotadeentrega.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNotadeentrega.Location = New System.Drawing.Point(140, 113)
        Me.TxtNotadeentrega.Name = "TxtNotadeentrega"
        Me.TxtNotadeentrega.Size = New System.Drawing.Size(98, 25)
        Me.TxtNotadeentrega.TabIndex = 346
        Me.TxtNotadeentrega.Text = "0"
        Me.TxtNotadeentrega.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.Black
        Me.Label64.Location = New System.Drawing.Point(18, 87)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(116, 25)
        Me.Label64.TabIndex = 345
        Me.Label64.Text = "Nota de Debito"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdebfn
        '
        Me.txtdebfn.Enabled = False
        Me.txtdebfn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdebfn.Location = New System.Drawing.Point(140, 87)
        Me.txtdebfn.Name = "txtdebfn"
        Me.txtdebfn.Size = New System.Drawing.Size(98, 25)
        Me.txtdebfn.TabIndex = 344
        Me.txtdebfn.Text = "0"
        Me.txtdebfn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Location = New System.Drawing.Point(18, 61)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(116, 25)
        Me.Label68.TabIndex = 343
        Me.Label68.Text = "Nota de Credito"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtnotafn
        '
        Me.txtnotafn.Enabled = False
        Me.txtnotafn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnotafn.Location = New System.Drawing.Point(140, 61)
        Me.txtnotafn.Name = "txtnotafn"
        Me.txtnotafn.Size = New System.Drawing.Size(98, 25)
        Me.txtnotafn.TabIndex = 342
        Me.txtnotafn.Text = "0"
        Me.txtnotafn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label73
        '
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.Color.Black
        Me.Label73.Location = New System.Drawing.Point(18, 35)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(116, 25)
        Me.Label73.TabIndex = 341
        Me.Label73.Text = "Factura"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtfacn
        '
        Me.txtfacn.Enabled = False
        Me.txtfacn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfacn.Location = New System.Drawing.Point(140, 35)
        Me.txtfacn.Name = "txtfacn"
        Me.txtfacn.Size = New System.Drawing.Size(98, 25)
        Me.txtfacn.TabIndex = 340
        Me.txtfacn.Text = "0"
        Me.txtfacn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbseparadordecimal
        '
        Me.cmbseparadordecimal.Controls.Add(Me.Label153)
        Me.cmbseparadordecimal.Controls.Add(Me.TxtUnidadTributaria)
        Me.cmbseparadordecimal.Controls.Add(Me.lblmonedab)
        Me.cmbseparadordecimal.Controls.Add(Me.lblmonedaa)
        Me.cmbseparadordecimal.Controls.Add(Me.Label49)
        Me.cmbseparadordecimal.Controls.Add(Me.btnmoneychangue)
        Me.cmbseparadordecimal.Controls.Add(Me.Label213)
        Me.cmbseparadordecimal.Controls.Add(Me.Label7)
        Me.cmbseparadordecimal.Controls.Add(Me.Label38)
        Me.cmbseparadordecimal.Controls.Add(Me.Label215)
        Me.cmbseparadordecimal.Controls.Add(Me.cmbmoneda)
        Me.cmbseparadordecimal.Controls.Add(Me.chkSiPvpOtra)
        Me.cmbseparadordecimal.Controls.Add(Me.Label39)
        Me.cmbseparadordecimal.Controls.Add(Me.Nutotales)
        Me.cmbseparadordecimal.Controls.Add(Me.Label60)
        Me.cmbseparadordecimal.Controls.Add(Me.Label50)
        Me.cmbseparadordecimal.Controls.Add(Me.lblidcontribuye)
        Me.cmbseparadordecimal.Controls.Add(Me.Label41)
        Me.cmbseparadordecimal.Controls.Add(Me.Label40)
        Me.cmbseparadordecimal.Controls.Add(Me.Label43)
        Me.cmbseparadordecimal.Controls.Add(Me.Label174)
        Me.cmbseparadordecimal.Controls.Add(Me.Label173)
        Me.cmbseparadordecimal.Controls.Add(Me.Label172)
    End Sub

End Class
