Partial Class Setup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Me.chknomasclave.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chknomasclave.ForeColor = System.Drawing.Color.MidnightBlue
        Me.chknomasclave.Location = New System.Drawing.Point(30, 116)
        Me.chknomasclave.Name = "chknomasclave"
        Me.chknomasclave.Size = New System.Drawing.Size(303, 19)
        Me.chknomasclave.TabIndex = 324
        Me.chknomasclave.Text = "No solicitar contraseñas en este Equipo (Uso Seguro)"
        Me.chknomasclave.UseVisualStyleBackColor = True
        '
        'Label301
        '
        Me.Label301.AutoSize = True
        Me.Label301.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label301.ForeColor = System.Drawing.Color.Gray
        Me.Label301.Location = New System.Drawing.Point(19, 183)
        Me.Label301.Name = "Label301"
        Me.Label301.Size = New System.Drawing.Size(128, 17)
        Me.Label301.TabIndex = 322
        Me.Label301.Text = "Opciones en ventas"
        '
        'Label302
        '
        Me.Label302.AutoSize = True
        Me.Label302.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label302.ForeColor = System.Drawing.Color.Gray
        Me.Label302.Location = New System.Drawing.Point(385, 113)
        Me.Label302.Name = "Label302"
        Me.Label302.Size = New System.Drawing.Size(188, 17)
        Me.Label302.TabIndex = 321
        Me.Label302.Text = "Opciones de Funcionamiento"
        '
        'Label303
        '
        Me.Label303.AutoSize = True
        Me.Label303.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label303.ForeColor = System.Drawing.Color.Gray
        Me.Label303.Location = New System.Drawing.Point(19, 30)
        Me.Label303.Name = "Label303"
        Me.Label303.Size = New System.Drawing.Size(153, 17)
        Me.Label303.TabIndex = 320
        Me.Label303.Text = "Opciones de Protección"
        '
        'chkvacio3
        '
        Me.chkvacio3.AutoSize = True
        Me.chkvacio3.Enabled = False
        Me.chkvacio3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkvacio3.Location = New System.Drawing.Point(678, 22)
        Me.chkvacio3.Name = "chkvacio3"
        Me.chkvacio3.Size = New System.Drawing.Size(57, 21)
        Me.chkvacio3.TabIndex = 316
        Me.chkvacio3.Text = "vacio"
        Me.chkvacio3.UseVisualStyleBackColor = True
        Me.chkvacio3.Visible = False
        '
        'TabPage26
        '
        Me.TabPage26.Controls.Add(Me.g11)
        Me.TabPage26.Controls.Add(Me.Label325)
        Me.TabPage26.Controls.Add(Me.Label326)
        Me.TabPage26.Controls.Add(Me.LinkLabel8)
        Me.TabPage26.Location = New System.Drawing.Point(4, 22)
        Me.TabPage26.Name = "TabPage26"
        Me.TabPage26.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage26.Size = New System.Drawing.Size(742, 444)
        Me.TabPage26.TabIndex = 2
        Me.TabPage26.Text = "Documentos"
        Me.TabPage26.UseVisualStyleBackColor = True
        '
        'g11
        '
        Me.g11.Controls.Add(Me.TabPage11)
        Me.g11.Controls.Add(Me.TabPage12)
        Me.g11.Controls.Add(Me.TabPage13)
        Me.g11.Enabled = False
        Me.g11.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.g11.Location = New System.Drawing.Point(2, 27)
        Me.g11.Name = "g11"
        Me.g11.SelectedIndex = 0
        Me.g11.Size = New System.Drawing.Size(738, 378)
        Me.g11.TabIndex = 317
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.TxtSerieNumberB)
        Me.TabPage11.Controls.Add(Me.Label272)
        Me.TabPage11.Controls.Add(Me.TxtSerieNumberA)
        Me.TabPage11.Controls.Add(Me.Label122)
        Me.TabPage11.Controls.Add(Me.nucopiafactAlterna)
        Me.TabPage11.Controls.Add(Me.Label144)
        Me.TabPage11.Controls.Add(Me.Label121)
        Me.TabPage11.Controls.Add(Me.Label142)
        Me.TabPage11.Controls.Add(Me.btnprinterfacturaAlterna)
        Me.TabPage11.Controls.Add(Me.Label143)
        Me.TabPage11.Controls.Add(Me.btnconfigfacturaAlterna)
        Me.TabPage11.Controls.Add(Me.txtimpresorafactAlterna)
        Me.TabPage11.Controls.Add(Me.cmfacturaaquiAlterna)
        Me.TabPage11.Controls.Add(Me.nucopiremote)
        Me.TabPage11.Controls.Add(Me.Label226)
        Me.TabPage11.Controls.Add(Me.Label159)
        Me.TabPage11.Controls.Add(Me.Label168)
        Me.TabPage11.Controls.Add(Me.Label28)
        Me.TabPage11.Controls.Add(Me.Label27)
        Me.TabPage11.Controls.Add(Me.btnconfigcopiafact)
        Me.TabPage11.Controls.Add(Me.Chkcbhojaser)
        Me.TabPage11.Controls.Add(Me.btnprintercopiafactura)
        Me.TabPage11.Controls.Add(Me.chkotros)
        Me.TabPage11.Controls.Add(Me.cmbremotafact)
        Me.TabPage11.Controls.Add(Me.Label155)
        Me.TabPage11.Controls.Add(Me.txtImpresoraRemota)
        Me.TabPage11.Controls.Add(Me.btnprinterfactura)
        Me.TabPage11.Controls.Add(Me.Label154)
        Me.TabPage11.Controls.Add(Me.btnconfigfactura)
        Me.TabPage11.Controls.Add(Me.nucopiafact)
        Me.TabPage11.Controls.Add(Me.txtimpresorafact)
        Me.TabPage11.Controls.Add(Me.cmfacturaaqui)
        Me.TabPage11.Controls.Add(Me.Label6)
        Me.TabPage11.Controls.Add(Me.chkexigectrl)
        Me.TabPage11.Location = New System.Drawing.Point(4, 24)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(730, 350)
        Me.TabPage11.TabIndex = 0
        Me.TabPage11.Text = "Facturación"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'TxtSerieNumberB
        '
        Me.TxtSerieNumberB.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtSerieNumberB.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSerieNumberB.Location = New System.Drawing.Point(161, 191)
        Me.TxtSerieNumberB.MaxLength = 2
        Me.TxtSerieNumberB.Name = "TxtSerieNumberB"
        Me.TxtSerieNumberB.Size = New System.Drawing.Size(73, 25)
        Me.TxtSerieNumberB.TabIndex = 446
        '
        'Label272
        '
        Me.Label272.BackColor = System.Drawing.Color.Transparent
        Me.Label272.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label272.ForeColor = System.Drawing.Color.Black
        Me.Label272.Location = New System.Drawing.Point(41, 191)
        Me.Label272.Name = "Label272"
        Me.Label272.Size = New System.Drawing.Size(119, 25)
        Me.Label272.TabIndex = 445
        Me.Label272.Text = "Numero de Serie"
        Me.Label272.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSerieNumberA
        '
        Me.TxtSerieNumberA.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtSerieNumberA.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSerieNumberA.Location = New System.Drawing.Point(161, 88)
        Me.TxtSerieNumberA.MaxLength = 2
        Me.TxtSerieNumberA.Name = "TxtSerieNumberA"
        Me.TxtSerieNumberA.Size = New System.Drawing.Size(73, 25)
        Me.TxtSerieNumberA.TabIndex = 444
        '
        'Label122
        '
        Me.Label122.BackColor = System.Drawing.Color.Transparent
        Me.Label122.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label122.ForeColor = System.Drawing.Color.Black
        Me.Label122.Location = New System.Drawing.Point(41, 88)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(119, 25)
        Me.Label122.TabIndex = 443
        Me.Label122.Text = "Numero de Serie"
        Me.Label122.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nucopiafactAlterna
        '
        Me.nucopiafactAlterna.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nucopiafactAlterna.Location = New System.Drawing.Point(538, 159)
        Me.nucopiafactAlterna.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nucopiafactAlterna.Name = "nucopiafactAlterna"
        Me.nucopiafactAlterna.Size = New System.Drawing.Size(51, 25)
        Me.nucopiafactAlterna.TabIndex = 441
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Enabled = False
        Me.Label144.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label144.Location = New System.Drawing.Point(535, 139)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(122, 17)
        Me.Label144.TabIndex = 442
        Me.Label144.Text = "Copias adicionales"
        '
        'Label121
        '
        Me.Label121.BackColor = System.Drawing.Color.Transparent
        Me.Label121.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label121.ForeColor = System.Drawing.Color.Black
        Me.Label121.Location = New System.Drawing.Point(41, 163)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(119, 25)
        Me.Label121.TabIndex = 440
        Me.Label121.Text = "Impresora"
        Me.Label121.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label142
        '
        Me.Label142.BackColor = System.Drawing.Color.Transparent
        Me.Label142.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label142.ForeColor = System.Drawing.Color.Black
        Me.Label142.Location = New System.Drawing.Point(41, 136)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(119, 25)
        Me.Label142.TabIndex = 439
        Me.Label142.Text = "Modelo Actual"
        Me.Label142.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnprinterfacturaAlterna
        '
        Me.btnprinterfacturaAlterna.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnprinterfacturaAlterna.Location = New System.Drawing.Point(481, 162)
        Me.btnprinterfacturaAlterna.Name = "btnprinterfacturaAlterna"
        Me.btnprinterfacturaAlterna.Size = New System.Drawing.Size(40, 27)
        Me.btnprinterfacturaAlterna.TabIndex = 437
        Me.btnprinterfacturaAlterna.Text = "..."
        Me.btnprinterfacturaAlterna.UseVisualStyleBackColor = True
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label143.ForeColor = System.Drawing.Color.Navy
        Me.Label143.Location = New System.Drawing.Point(21, 116)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(226, 17)
        Me.Label143.TabIndex = 438
        Me.Label143.Text = "Modelos de Facturación Secundaria"
        '
        'btnconfigfacturaAlterna
        '
        Me.btnconfigfacturaAlterna.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnconfigfacturaAlterna.Location = New System.Drawing.Point(481, 135)
        Me.btnconfigfacturaAlterna.Name = "btnconfigfacturaAlterna"
        Me.btnconfigfacturaAlterna.Size = New System.Drawing.Size(40, 27)
        Me.btnconfigfacturaAlterna.TabIndex = 434
        Me.btnconfigfacturaAlterna.Text = "..."
        Me.btnconfigfacturaAlterna.UseVisualStyleBackColor = True
        '
        'txtimpresorafactAlterna
        '
        Me.txtimpresorafactAlterna.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtimpresorafactAlterna.Location = New System.Drawing.Point(161, 163)
        Me.txtimpresorafactAlterna.Name = "txtimpresorafactAlterna"
        Me.txtimpresorafactAlterna.ReadOnly = True
        Me.txtimpresorafactAlterna.Size = New System.Drawing.Size(318, 25)
        Me.txtimpresorafactAlterna.TabIndex = 436
        '
        'cmfacturaaquiAlterna
        '
        Me.cmfacturaaquiAlterna.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmfacturaaquiAlterna.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmfacturaaquiAlterna.FormattingEnabled = True
        Me.cmfacturaaquiAlterna.Location = New System.Drawing.Point(161, 136)
        Me.cmfacturaaquiAlterna.Name = "cmfacturaaquiAlterna"
        Me.cmfacturaaquiAlterna.Size = New System.Drawing.Size(318, 25)
        Me.cmfacturaaquiAlterna.TabIndex = 435
        '
        'nucopiremote
        '
        Me.nucopiremote.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nucopiremote.Location = New System.Drawing.Point(539, 320)
        Me.nucopiremote.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nucopiremote.Name = "nucopiremote"
        Me.nucopiremote.Size = New System.Drawing.Size(51, 25)
        Me.nucopiremote.TabIndex = 432
        '
        'Label226
        '
        Me.Label226.AutoSize = True
        Me.Label226.Enabled = False
        Me.Label226.Font = New System.Drawing.Font("Segoe UI", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Label226.Location = New System.Drawing.Point(537, 305)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(89, 12)
        Me.Label226.TabIndex = 433
        Me.Label226.Text = "Copias adicionales"
        '
        'Label159
        '
        Me.Label159.BackColor = System.Drawing.Color.Transparent
        Me.Label159.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label159.ForeColor = System.Drawing.Color.Black
        Me.Label159.Location = New System.Drawing.Point(41, 308)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(119, 25)
        Me.Label159.TabIndex = 431
        Me.Label159.Text = "Impresora"
        Me.Label159.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label168
        '
        Me.Label168.BackColor = System.Drawing.Color.Transparent
        Me.Label168.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label168.ForeColor = System.Drawing.Color.Black
        Me.Label168.Location = New System.Drawing.Point(41, 281)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(119, 25)
        Me.Label168.TabIndex = 430
        Me.Label168.Text = "Modelo Actual"
        Me.Label168.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(41, 60)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(119, 25)
        Me.Label28.TabIndex = 429
        Me.Label28.Text = "Impresora"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(41, 33)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(119, 25)
        Me.Label27.TabIndex = 428
        Me.Label27.Text = "Modelo Actual"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnconfigcopiafact
        '
        Me.btnconfigcopiafact.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnconfigcopiafact.Location = New System.Drawing.Point(481, 281)
        Me.btnconfigcopiafact.Name = "btnconfigcopiafact"
        Me.btnconfigcopiafact.Size = New System.Drawing.Size(40, 27)
        Me.btnconfigcopiafact.TabIndex = 427
        Me.btnconfigcopiafact.Text = "..."
        Me.btnconfigcopiafact.UseVisualStyleBackColor = True
        '
        'Chkcbhojaser
        '
        Me.Chkcbhojaser.AutoSize = True
        Me.Chkcbhojaser.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Chkcbhojaser.Location = New System.Drawing.Point(28, 228)
        Me.Chkcbhojaser.Name = "Chkcbhojaser"
        Me.Chkcbhojaser.Size = New System.Drawing.Size(298, 19)
        Me.Chkcbhojaser.TabIndex = 420
        Me.Chkcbhojaser.Text = "Imprimir  Seriales al facturar (Documento No Fiscal)"
        Me.Chkcbhojaser.UseVisualStyleBackColor = True
        '
        'btnprintercopiafactura
        '
        Me.btnprintercopiafactura.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnprintercopiafactura.Location = New System.Drawing.Point(481, 308)
        Me.btnprintercopiafactura.Name = "btnprintercopiafactura"
        Me.btnprintercopiafactura.Size = New System.Drawing.Size(40, 27)
        Me.btnprintercopiafactura.TabIndex = 418
        Me.btnprintercopiafactura.Text = "..."
        Me.btnprintercopiafactura.UseVisualStyleBackColor = True
        '
        'chkotros
        '
        Me.chkotros.AutoSize = True
        Me.chkotros.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkotros.Location = New System.Drawing.Point(538, 281)
        Me.chkotros.Name = "chkotros"
        Me.chkotros.Size = New System.Drawing.Size(123, 21)
        Me.chkotros.TabIndex = 423
        Me.chkotros.Text = "Activar Función"
        Me.chkotros.UseVisualStyleBackColor = True
        '
        'cmbremotafact
        '
        Me.cmbremotafact.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbremotafact.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbremotafact.FormattingEnabled = True
        Me.cmbremotafact.Location = New System.Drawing.Point(161, 282)
        Me.cmbremotafact.Name = "cmbremotafact"
        Me.cmbremotafact.Size = New System.Drawing.Size(318, 25)
        Me.cmbremotafact.TabIndex = 424
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label155.ForeColor = System.Drawing.Color.Gray
        Me.Label155.Location = New System.Drawing.Point(21, 262)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(162, 17)
        Me.Label155.TabIndex = 426
        Me.Label155.Text = "Copia Remota de Factura"
        '
        'txtImpresoraRemota
        '
        Me.txtImpresoraRemota.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImpresoraRemota.Location = New System.Drawing.Point(161, 309)
        Me.txtImpresoraRemota.Name = "txtImpresoraRemota"
        Me.txtImpresoraRemota.ReadOnly = True
        Me.txtImpresoraRemota.Size = New System.Drawing.Size(318, 25)
        Me.txtImpresoraRemota.TabIndex = 417
        '
        'btnprinterfactura
        '
        Me.btnprinterfactura.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnprinterfactura.Location = New System.Drawing.Point(481, 59)
        Me.btnprinterfactura.Name = "btnprinterfactura"
        Me.btnprinterfactura.Size = New System.Drawing.Size(40, 27)
        Me.btnprinterfactura.TabIndex = 416
        Me.btnprinterfactura.Text = "..."
        Me.btnprinterfactura.UseVisualStyleBackColor = True
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label154.ForeColor = System.Drawing.Color.Navy
        Me.Label154.Location = New System.Drawing.Point(21, 14)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(213, 17)
        Me.Label154.TabIndex = 425
        Me.Label154.Text = "Modelos de Facturación Principal"
        '
        'btnconfigfactura
        '
        Me.btnconfigfactura.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnconfigfactura.Location = New System.Drawing.Point(481, 32)
        Me.btnconfigfactura.Name = "btnconfigfactura"
        Me.btnconfigfactura.Size = New System.Drawing.Size(40, 27)
        Me.btnconfigfactura.TabIndex = 413
        Me.btnconfigfactura.Text = "..."
        Me.btnconfigfactura.UseVisualStyleBackColor = True
        '
        'nucopiafact
        '
        Me.nucopiafact.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nucopiafact.Location = New System.Drawing.Point(538, 52)
        Me.nucopiafact.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nucopiafact.Name = "nucopiafact"
        Me.nucopiafact.Size = New System.Drawing.Size(51, 25)
        Me.nucopiafact.TabIndex = 421
        '
        'txtimpresorafact
        '
        Me.txtimpresorafact.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtimpresorafact.Location = New System.Drawing.Point(161, 60)
        Me.txtimpresorafact.Name = "txtimpresorafact"
        Me.txtimpresorafact.ReadOnly = True
        Me.txtimpresorafact.Size = New System.Drawing.Size(318, 25)
        Me.txtimpresorafact.TabIndex = 415
        '
        'cmfacturaaqui
        '
        Me.cmfacturaaqui.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmfacturaaqui.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmfacturaaqui.FormattingEnabled = True
        Me.cmfacturaaqui.Location = New System.Drawing.Point(161, 33)
        Me.cmfacturaaqui.Name = "cmfacturaaqui"
        Me.cmfacturaaqui.Size = New System.Drawing.Size(318, 25)
        Me.cmfacturaaqui.TabIndex = 414
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(535, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(122, 17)
        Me.Label6.TabIndex = 422
        Me.Label6.Text = "Copias adicionales"
        '
        'chkexigectrl
        '
        Me.chkexigectrl.AutoSize = True
        Me.chkexigectrl.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkexigectrl.Location = New System.Drawing.Point(405, 228)
        Me.chkexigectrl.Name = "chkexigectrl"
        Me.chkexigectrl.Size = New System.Drawing.Size(288, 19)
        Me.chkexigectrl.TabIndex = 419
        Me.chkexigectrl.Text = "Exigir el Numero de Control (Facturas forma libre)"
        Me.chkexigectrl.UseVisualStyleBackColor = True
        '
        'TabPage12
        '
        Me.TabPage12.AutoScroll = True
        Me.TabPage12.Controls.Add(Me.Label309)
        Me.TabPage12.Controls.Add(Me.CmbOrdenCompra)
        Me.TabPage12.Controls.Add(Me.BtnOrdenCompra)
        Me.TabPage12.Controls.Add(Me.Label310)
        Me.TabPage12.Controls.Add(Me.Label223)
        Me.TabPage12.Controls.Add(Me.Label224)
        Me.TabPage12.Controls.Add(Me.btnprinttraslado)
        Me.TabPage12.Controls.Add(Me.txtimpresoratraslado)
        Me.TabPage12.Controls.Add(Me.cmbguiatraslado)
        Me.TabPage12.Controls.Add(Me.btnconfiguratraslado)
        Me.TabPage12.Controls.Add(Me.Label225)
        Me.TabPage12.Controls.Add(Me.Label156)
        Me.TabPage12.Controls.Add(Me.Label157)
        Me.TabPage12.Controls.Add(Me.Button10)
        Me.TabPage12.Controls.Add(Me.txtimpresoraorden)
        Me.TabPage12.Controls.Add(Me.cmborden)
        Me.TabPage12.Controls.Add(Me.Button11)
        Me.TabPage12.Controls.Add(Me.Label9)
        Me.TabPage12.Controls.Add(Me.nuordene)
        Me.TabPage12.Controls.Add(Me.Label34)
        Me.TabPage12.Location = New System.Drawing.Point(4, 24)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(730, 350)
        Me.TabPage12.TabIndex = 1
        Me.TabPage12.Text = "Ordenes de Entrega y Traslados "
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'Label309
        '
        Me.Label309.BackColor = System.Drawing.Color.Gainsboro
        Me.Label309.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label309.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label309.Location = New System.Drawing.Point(24, 200)
        Me.Label309.Name = "Label309"
        Me.Label309.Size = New System.Drawing.Size(119, 25)
        Me.Label309.TabIndex = 435
        Me.Label309.Text = "Modelo Actual"
        Me.Label309.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbOrdenCompra
        '
        Me.CmbOrdenCompra.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbOrdenCompra.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.CmbOrdenCompra.FormattingEnabled = True
        Me.CmbOrdenCompra.Location = New System.Drawing.Point(144, 201)
        Me.CmbOrdenCompra.Name = "CmbOrdenCompra"
        Me.CmbOrdenCompra.Size = New System.Drawing.Size(318, 25)
        Me.CmbOrdenCompra.TabIndex = 434
        '
        'BtnOrdenCompra
        '
        Me.BtnOrdenCompra.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOrdenCompra.Location = New System.Drawing.Point(464, 199)
        Me.BtnOrdenCompra.Name = "BtnOrdenCompra"
        Me.BtnOrdenCompra.Size = New System.Drawing.Size(40, 27)
        Me.BtnOrdenCompra.TabIndex = 433
        Me.BtnOrdenCompra.Text = "..."
        Me.BtnOrdenCompra.UseVisualStyleBackColor = True
        '
        'Label310
        '
        Me.Label310.AutoSize = True
        Me.Label310.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label310.ForeColor = System.Drawing.Color.Gray
        Me.Label310.Location = New System.Drawing.Point(11, 183)
        Me.Label310.Name = "Label310"
        Me.Label310.Size = New System.Drawing.Size(130, 17)
        Me.Label310.TabIndex = 432
        Me.Label310.Text = "Ordenes de Compra"
        '
        'Label223
        '
        Me.Label223.BackColor = System.Drawing.Color.Gainsboro
        Me.Label223.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label223.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label223.Location = New System.Drawing.Point(24, 145)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(119, 25)
        Me.Label223.TabIndex = 408
        Me.Label223.Text = "Impresora"
        Me.Label223.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label224
        '
        Me.Label224.BackColor = System.Drawing.Color.Gainsboro
        Me.Label224.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label224.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label224.Location = New System.Drawing.Point(24, 118)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(119, 25)
        Me.Label224.TabIndex = 407
        Me.Label224.Text = "Modelo Actual"
        Me.Label224.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnprinttraslado
        '
        Me.btnprinttraslado.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnprinttraslado.Location = New System.Drawing.Point(464, 144)
        Me.btnprinttraslado.Name = "btnprinttraslado"
        Me.btnprinttraslado.Size = New System.Drawing.Size(40, 27)
        Me.btnprinttraslado.TabIndex = 406
        Me.btnprinttraslado.Text = "..."
        Me.btnprinttraslado.UseVisualStyleBackColor = True
        '
        'txtimpresoratraslado
        '
        Me.txtimpresoratraslado.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtimpresoratraslado.Location = New System.Drawing.Point(144, 145)
        Me.txtimpresoratraslado.Name = "txtimpresoratraslado"
        Me.txtimpresoratraslado.ReadOnly = True
        Me.txtimpresoratraslado.Size = New System.Drawing.Size(318, 25)
        Me.txtimpresoratraslado.TabIndex = 405
        '
        'cmbguiatraslado
        '
        Me.cmbguiatraslado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbguiatraslado.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmbguiatraslado.FormattingEnabled = True
        Me.cmbguiatraslado.Location = New System.Drawing.Point(144, 119)
        Me.cmbguiatraslado.Name = "cmbguiatraslado"
        Me.cmbguiatraslado.Size = New System.Drawing.Size(318, 25)
        Me.cmbguiatraslado.TabIndex = 404
        '
        'btnconfiguratraslado
        '
        Me.btnconfiguratraslado.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnconfiguratraslado.Location = New System.Drawing.Point(464, 118)
        Me.btnconfiguratraslado.Name = "btnconfiguratraslado"
        Me.btnconfiguratraslado.Size = New System.Drawing.Size(40, 27)
        Me.btnconfiguratraslado.TabIndex = 403
        Me.btnconfiguratraslado.Text = "..."
        Me.btnconfiguratraslado.UseVisualStyleBackColor = True
        '
        'Label225
        '
        Me.Label225.AutoSize = True
        Me.Label225.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label225.ForeColor = System.Drawing.Color.Gray
        Me.Label225.Location = New System.Drawing.Point(11, 101)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(111, 17)
        Me.Label225.TabIndex = 402
        Me.Label225.Text = "Guía de Traslado"
        '
        'Label156
        '
        Me.Label156.BackColor = System.Drawing.Color.Gainsboro
        Me.Label156.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label156.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label156.Location = New System.Drawing.Point(24, 56)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(119, 25)
        Me.Label156.TabIndex = 392
        Me.Label156.Text = "Impresora"
        Me.Label156.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label157
        '
        Me.Label157.BackColor = System.Drawing.Color.Gainsboro
        Me.Label157.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label157.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label157.Location = New System.Drawing.Point(24, 29)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(119, 25)
        Me.Label157.TabIndex = 391
        Me.Label157.Text = "Modelo Actual"
        Me.Label157.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(464, 55)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(40, 27)
        Me.Button10.TabIndex = 386
        Me.Button10.Text = "..."
        Me.Button10.UseVisualStyleBackColor = True
        '
        'txtimpresoraorden
        '
        Me.txtimpresoraorden.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtimpresoraorden.Location = New System.Drawing.Point(144, 56)
        Me.txtimpresoraorden.Name = "txtimpresoraorden"
        Me.txtimpresoraorden.ReadOnly = True
        Me.txtimpresoraorden.Size = New System.Drawing.Size(318, 25)
        Me.txtimpresoraorden.TabIndex = 385
        '
        'cmborden
        '
        Me.cmborden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmborden.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.cmborden.FormattingEnabled = True
        Me.cmborden.Location = New System.Drawing.Point(144, 30)
        Me.cmborden.Name = "cmborden"
        Me.cmborden.Size = New System.Drawing.Size(318, 25)
        Me.cmborden.TabIndex = 384
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(464, 29)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(40, 27)
        Me.Button11.TabIndex = 383
        Me.Button11.Text = "..."
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Gray
        Me.Label9.Location = New System.Drawing.Point(11, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(116, 17)
        Me.Label9.TabIndex = 382
        Me.Label9.Text = "Orden de Entrega"
        '
        'nuordene
        '
        Me.nuordene.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nuordene.Location = New System.Drawing.Point(520, 54)
        Me.nuordene.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nuordene.Name = "nuordene"
        Me.nuordene.Size = New System.Drawing.Size(51, 25)
        Me.nuordene.TabIndex = 27
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Enabled = False
        Me.Label34.Font = New System.Drawing.Font("Segoe UI", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Label34.Location = New System.Drawing.Point(519, 35)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(163, 12)
        Me.Label34.TabIndex = 28
        Me.Label34.Text = "Copias adicionales del Documento"
        '
        'TabPage13
        '
        Me.TabPage13.AutoScroll = True
        Me.TabPage13.Controls.Add(Me.Label240)
        Me.TabPage13.Controls.Add(Me.CmbOrdenesServicio)
        Me.TabPage13.Controls.Add(Me.TxtPrinterOrdenservicio)
        Me.TabPage13.Controls.Add(Me.BtnOrdenServicio)
        Me.TabPage13.Controls.Add(Me.BtnSelectprintordencser)
        Me.TabPage13.Controls.Add(Me.Label241)
        Me.TabPage13.Controls.Add(Me.Label242)
        Me.TabPage13.Controls.Add(Me.Label36)
        Me.TabPage13.Controls.Add(Me.CmbpresuModelo)
        Me.TabPage13.Controls.Add(Me.Label46)
        Me.TabPage13.Controls.Add(Me.impresorapres2)
        Me.TabPage13.Controls.Add(Me.cmbtiporecibos)
        Me.TabPage13.Controls.Add(Me.Button13)
        Me.TabPage13.Controls.Add(Me.Label94)
        Me.TabPage13.Controls.Add(Me.Button5)
        Me.TabPage13.Controls.Add(Me.Label11)
        Me.TabPage13.Controls.Add(Me.Label158)
        Me.TabPage13.Controls.Add(Me.Label33)
        Me.TabPage13.Controls.Add(Me.Label125)
        Me.TabPage13.Controls.Add(Me.Button14)
        Me.TabPage13.Controls.Add(Me.txtimpresorapedi)
        Me.TabPage13.Controls.Add(Me.cmbpedido)
        Me.TabPage13.Controls.Add(Me.Button15)
        Me.TabPage13.Controls.Add(Me.cmbrecip)
        Me.TabPage13.Controls.Add(Me.Label42)
        Me.TabPage13.Controls.Add(Me.Label92)
        Me.TabPage13.Location = New System.Drawing.Point(4, 24)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(730, 350)
        Me.TabPage13.TabIndex = 2
        Me.TabPage13.Text = "Presupuestos, Pedidos y Recibos"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'Label240
        '
        Me.Label240.AutoSize = True
        Me.Label240.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label240.ForeColor = System.Drawing.Color.Gray
        Me.Label240.Location = New System.Drawing.Point(11, 263)
        Me.Label240.Name = "Label240"
        Me.Label240.Size = New System.Drawing.Size(131, 17)
        Me.Label240.TabIndex = 409
        Me.Label240.Text = "Ordenes de Servicio"
        '
        'CmbOrdenesServicio
        '
        Me.CmbOrdenesServicio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbOrdenesServicio.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbOrdenesServicio.FormattingEnabled = True
        Me.CmbOrdenesServicio.Location = New System.Drawing.Point(151, 280)
        Me.CmbOrdenesServicio.Name = "CmbOrdenesServicio"
        Me.CmbOrdenesServicio.Size = New System.Drawing.Size(318, 25)
        Me.CmbOrdenesServicio.TabIndex = 411
        '
        'TxtPrinterOrdenservicio
        '
        Me.TxtPrinterOrdenservicio.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPrinterOrdenservicio.Location = New System.Drawing.Point(151, 307)
        Me.TxtPrinterOrdenservicio.Name = "TxtPrinterOrdenservicio"
        Me.TxtPrinterOrdenservicio.ReadOnly = True
        Me.TxtPrinterOrdenservicio.Size = New System.Drawing.Size(318, 25)
        Me.TxtPrinterOrdenservicio.TabIndex = 412
        '
        'BtnOrdenServicio
        '
        Me.BtnOrdenServicio.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOrdenServicio.Location = New System.Drawing.Point(471, 279)
        Me.BtnOrdenServicio.Name = "BtnOrdenServicio"
        Me.BtnOrdenServicio.Size = New System.Drawing.Size(40, 27)
        Me.BtnOrdenServicio.TabIndex = 410
        Me.BtnOrdenServicio.Text = "..."
        Me.BtnOrdenServicio.UseVisualStyleBackColor = True
        '
        'BtnSelectprintordencser
        '
        Me.BtnSelectprintordencser.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSelectprintordencser.Location = New System.Drawing.Point(471, 306)
        Me.BtnSelectprintordencser.Name = "BtnSelectprintordencser"
        Me.BtnSelectprintordencser.Size = New System.Drawing.Size(40, 27)
        Me.BtnSelectprintordencser.TabIndex = 413
        Me.BtnSelectprintordencser.Text = "..."
        Me.BtnSelectprintordencser.UseVisualStyleBackColor = True
        '
        'Label241
        '
        Me.Label241.BackColor = System.Drawing.Color.Gainsboro
        Me.Label241.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label241.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label241.Location = New System.Drawing.Point(31, 280)
        Me.Label241.Name = "Label241"
        Me.Label241.Size = New System.Drawing.Size(119, 25)
        Me.Label241.TabIndex = 414
        Me.Label241.Text = "Modelo Actual"
        Me.Label241.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label242
        '
        Me.Label242.BackColor = System.Drawing.Color.Gainsboro
        Me.Label242.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label242.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label242.Location = New System.Drawing.Point(31, 307)
        Me.Label242.Name = "Label242"
        Me.Label242.Size = New System.Drawing.Size(119, 25)
        Me.Label242.TabIndex = 415
        Me.Label242.Text = "Impresora"
        Me.Label242.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Gray
        Me.Label36.Location = New System.Drawing.Point(11, 12)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(182, 17)
        Me.Label36.TabIndex = 369
        Me.Label36.Text = "Presupuestos y Cotizaciones"
        '
        'CmbpresuModelo
        '
        Me.CmbpresuModelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbpresuModelo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbpresuModelo.FormattingEnabled = True
        Me.CmbpresuModelo.Location = New System.Drawing.Point(151, 29)
        Me.CmbpresuModelo.Name = "CmbpresuModelo"
        Me.CmbpresuModelo.Size = New System.Drawing.Size(318, 25)
        Me.CmbpresuModelo.TabIndex = 371
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Gainsboro
        Me.Label46.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Location = New System.Drawing.Point(31, 195)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(119, 25)
        Me.Label46.TabIndex = 401
        Me.Label46.Text = "Modelo Actual"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'impresorapres2
        '
        Me.impresorapres2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.impresorapres2.Location = New System.Drawing.Point(151, 56)
        Me.impresorapres2.Name = "impresorapres2"
        Me.impresorapres2.ReadOnly = True
        Me.impresorapres2.Size = New System.Drawing.Size(318, 25)
        Me.impresorapres2.TabIndex = 372
        '
        'cmbtiporecibos
        '
        Me.cmbtiporecibos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtiporecibos.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbtiporecibos.FormattingEnabled = True
        Me.cmbtiporecibos.Location = New System.Drawing.Point(152, 195)
        Me.cmbtiporecibos.Name = "cmbtiporecibos"
        Me.cmbtiporecibos.Size = New System.Drawing.Size(359, 25)
        Me.cmbtiporecibos.TabIndex = 400
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.Location = New System.Drawing.Point(471, 28)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(40, 27)
        Me.Button13.TabIndex = 370
        Me.Button13.Text = "..."
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Label94
        '
        Me.Label94.BackColor = System.Drawing.Color.Gainsboro
        Me.Label94.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.ForeColor = System.Drawing.Color.Maroon
        Me.Label94.Location = New System.Drawing.Point(31, 223)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(119, 25)
        Me.Label94.TabIndex = 398
        Me.Label94.Text = "Impresora"
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(471, 55)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(40, 27)
        Me.Button5.TabIndex = 375
        Me.Button5.Text = "..."
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Gainsboro
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Maroon
        Me.Label11.Location = New System.Drawing.Point(31, 140)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(119, 25)
        Me.Label11.TabIndex = 397
        Me.Label11.Text = "Impresora"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label158
        '
        Me.Label158.BackColor = System.Drawing.Color.Gainsboro
        Me.Label158.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label158.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label158.Location = New System.Drawing.Point(31, 29)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(119, 25)
        Me.Label158.TabIndex = 389
        Me.Label158.Text = "Modelo Actual"
        Me.Label158.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Gainsboro
        Me.Label33.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(31, 113)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(119, 25)
        Me.Label33.TabIndex = 396
        Me.Label33.Text = "Modelo Actual"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label125
        '
        Me.Label125.BackColor = System.Drawing.Color.Gainsboro
        Me.Label125.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label125.Location = New System.Drawing.Point(31, 56)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(119, 25)
        Me.Label125.TabIndex = 390
        Me.Label125.Text = "Impresora"
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.Location = New System.Drawing.Point(471, 139)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(40, 27)
        Me.Button14.TabIndex = 389
        Me.Button14.Text = "..."
        Me.Button14.UseVisualStyleBackColor = True
        '
        'txtimpresorapedi
        '
        Me.txtimpresorapedi.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtimpresorapedi.Location = New System.Drawing.Point(152, 140)
        Me.txtimpresorapedi.Name = "txtimpresorapedi"
        Me.txtimpresorapedi.ReadOnly = True
        Me.txtimpresorapedi.Size = New System.Drawing.Size(317, 25)
        Me.txtimpresorapedi.TabIndex = 388
        '
        'cmbpedido
        '
        Me.cmbpedido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbpedido.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbpedido.FormattingEnabled = True
        Me.cmbpedido.Location = New System.Drawing.Point(152, 113)
        Me.cmbpedido.Name = "cmbpedido"
        Me.cmbpedido.Size = New System.Drawing.Size(317, 25)
        Me.cmbpedido.TabIndex = 387
        '
        'Button15
        '
        Me.Button15.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.Location = New System.Drawing.Point(471, 112)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(40, 27)
        Me.Button15.TabIndex = 386
        Me.Button15.Text = "..."
        Me.Button15.UseVisualStyleBackColor = True
        '
        'cmbrecip
        '
        Me.cmbrecip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbrecip.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbrecip.FormattingEnabled = True
        Me.cmbrecip.Items.AddRange(New Object() {"Usar Impresora Fiscal", "Selección de Impresoras Instaladas"})
        Me.cmbrecip.Location = New System.Drawing.Point(152, 223)
        Me.cmbrecip.Name = "cmbrecip"
        Me.cmbrecip.Size = New System.Drawing.Size(359, 25)
        Me.cmbrecip.TabIndex = 383
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Gray
        Me.Label42.Location = New System.Drawing.Point(11, 178)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(97, 17)
        Me.Label42.TabIndex = 384
        Me.Label42.Text = "Recibos Varios"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.ForeColor = System.Drawing.Color.Gray
        Me.Label92.Location = New System.Drawing.Point(11, 96)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(57, 17)
        Me.Label92.TabIndex = 369
        Me.Label92.Text = "Pedidos"
        '
        'Label325
        '
        Me.Label325.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.Label325.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label325.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label325.ForeColor = System.Drawing.Color.White
        Me.Label325.Location = New System.Drawing.Point(3, 3)
        Me.Label325.Name = "Label325"
        Me.Label325.Size = New System.Drawing.Size(736, 18)
        Me.Label325.TabIndex = 315
        Me.Label325.Text = "Configuración de Documentos e Impresiones (Afecta solo a este equipo)"
        '
        'Label326
        '
        Me.Label326.AutoSize = True
        Me.Label326.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label326.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label326.Location = New System.Drawing.Point(214, 410)
        Me.Label326.Name = "Label326"
        Me.Label326.Size = New System.Drawing.Size(332, 15)
        Me.Label326.TabIndex = 302
        Me.Label326.Text = "Las configuraciones realizadas aqui solo afectan a este equipo"
        '
        'LinkLabel8
        '
        Me.LinkLabel8.AutoSize = True
        Me.LinkLabel8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel8.Location = New System.Drawing.Point(6, 408)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Size = New System.Drawing.Size(189, 17)
        Me.LinkLabel8.TabIndex = 293
        Me.LinkLabel8.TabStop = True
        Me.LinkLabel8.Text = "Restaurar valores por defecto"
        '
        'TabPage30
        '
        Me.TabPage30.Controls.Add(Me.GroupBox12)
        Me.TabPage30.Controls.Add(Me.Ghuella)
        Me.TabPage30.Controls.Add(Me.G4)
        Me.TabPage30.Controls.Add(Me.G3)
        Me.TabPage30.Controls.Add(Me.G1)
        Me.TabPage30.Controls.Add(Me.Label332)
        Me.TabPage30.Location = New System.Drawing.Point(4, 22)
        Me.TabPage30.Name = "TabPage30"
        Me.TabPage30.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage30.Size = New System.Drawing.Size(742, 444)
        Me.TabPage30.TabIndex = 3
        Me.TabPage30.Text = "Dispositivos"
        Me.TabPage30.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label145)
        Me.GroupBox12.Controls.Add(Me.TxtfiscalIPAlterna)
        Me.GroupBox12.Controls.Add(Me.Label152)
        Me.GroupBox12.Controls.Add(Me.chkstarptoprinterAlterna)
        Me.GroupBox12.Controls.Add(Me.BtnFiscalPortAddAlterna)
        Me.GroupBox12.Controls.Add(Me.TxtpuertoprinterAlterna)
        Me.GroupBox12.Enabled = False
        Me.GroupBox12.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox12.Location = New System.Drawing.Point(3, 257)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(368, 116)
        Me.GroupBox12.TabIndex = 278
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Impresora Fiscal Secundaria"
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label145.ForeColor = System.Drawing.Color.DimGray
        Me.Label145.Location = New System.Drawing.Point(37, 62)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(18, 15)
        Me.Label145.TabIndex = 275
        Me.Label145.Text = "IP"
        '
        'TxtfiscalIPAlterna
        '
        Me.TxtfiscalIPAlterna.Location = New System.Drawing.Point(61, 57)
        Me.TxtfiscalIPAlterna.MaxLength = 100
        Me.TxtfiscalIPAlterna.Name = "TxtfiscalIPAlterna"
        Me.TxtfiscalIPAlterna.ReadOnly = True
        Me.TxtfiscalIPAlterna.Size = New System.Drawing.Size(130, 25)
        Me.TxtfiscalIPAlterna.TabIndex = 273
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label152.ForeColor = System.Drawing.Color.DimGray
        Me.Label152.Location = New System.Drawing.Point(10, 31)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(45, 15)
        Me.Label152.TabIndex = 272
        Me.Label152.Text = "Puerto"
        '
        'chkstarptoprinterAlterna
        '
        Me.chkstarptoprinterAlterna.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkstarptoprinterAlterna.ForeColor = System.Drawing.Color.Maroon
        Me.chkstarptoprinterAlterna.Location = New System.Drawing.Point(220, 31)
        Me.chkstarptoprinterAlterna.Name = "chkstarptoprinterAlterna"
        Me.chkstarptoprinterAlterna.Size = New System.Drawing.Size(133, 40)
        Me.chkstarptoprinterAlterna.TabIndex = 266
        Me.chkstarptoprinterAlterna.Text = "Mantener el puerto Abierto"
        Me.chkstarptoprinterAlterna.UseVisualStyleBackColor = True
        '
        'BtnFiscalPortAddAlterna
        '
        Me.BtnFiscalPortAddAlterna.Location = New System.Drawing.Point(132, 25)
        Me.BtnFiscalPortAddAlterna.Name = "BtnFiscalPortAddAlterna"
        Me.BtnFiscalPortAddAlterna.Size = New System.Drawing.Size(32, 27)
        Me.BtnFiscalPortAddAlterna.TabIndex = 265
        Me.BtnFiscalPortAddAlterna.Text = "..."
        Me.BtnFiscalPortAddAlterna.UseVisualStyleBackColor = True
        '
        'TxtpuertoprinterAlterna
        '
        Me.TxtpuertoprinterAlterna.Location = New System.Drawing.Point(61, 26)
        Me.TxtpuertoprinterAlterna.Name = "TxtpuertoprinterAlterna"
        Me.TxtpuertoprinterAlterna.ReadOnly = True
        Me.TxtpuertoprinterAlterna.Size = New System.Drawing.Size(70, 25)
        Me.TxtpuertoprinterAlterna.TabIndex = 264
        Me.TxtpuertoprinterAlterna.Text = "COM1"
        '
        'Ghuella
        '
        Me.Ghuella.Controls.Add(Me.Label44)
        Me.Ghuella.Controls.Add(Me.Label47)
        Me.Ghuella.Controls.Add(Me.CmbLectorHuellas)
        Me.Ghuella.Controls.Add(Me.Button6)
        Me.Ghuella.Controls.Add(Me.TextBox1)
        Me.Ghuella.Enabled = False
        Me.Ghuella.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ghuella.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Ghuella.Location = New System.Drawing.Point(381, 25)
        Me.Ghuella.Name = "Ghuella"
        Me.Ghuella.Size = New System.Drawing.Size(179, 104)
        Me.Ghuella.TabIndex = 326
        Me.Ghuella.TabStop = False
        Me.Ghuella.Text = "Lector de Huellas"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label44.ForeColor = System.Drawing.Color.DimGray
        Me.Label44.Location = New System.Drawing.Point(6, 21)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(49, 15)
        Me.Label44.TabIndex = 270
        Me.Label44.Text = "Modelo"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label47.ForeColor = System.Drawing.Color.DimGray
        Me.Label47.Location = New System.Drawing.Point(6, 71)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(45, 15)
        Me.Label47.TabIndex = 269
        Me.Label47.Text = "Puerto"
        '
        'CmbLectorHuellas
        '
        Me.CmbLectorHuellas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbLectorHuellas.FormattingEnabled = True
        Me.CmbLectorHuellas.Location = New System.Drawing.Point(11, 40)
        Me.CmbLectorHuellas.Name = "CmbLectorHuellas"
        Me.CmbLectorHuellas.Size = New System.Drawing.Size(153, 25)
        Me.CmbLectorHuellas.TabIndex = 266
        '
        'Button6
        '
        Me.Button6.Enabled = False
        Me.Button6.Location = New System.Drawing.Point(132, 66)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(32, 26)
        Me.Button6.TabIndex = 265
        Me.Button6.Text = "..."
        Me.Button6.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(60, 67)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(71, 25)
        Me.TextBox1.TabIndex = 264
        Me.TextBox1.Text = "USB"
        '
        'G4
        '
        Me.G4.Controls.Add(Me.Label214)
        Me.G4.Controls.Add(Me.TxtfiscalIP)
        Me.G4.Controls.Add(Me.Label22)
        Me.G4.Controls.Add(Me.chkstarptoprinter)
        Me.G4.Controls.Add(Me.BtnFiscalPortAdd)
        Me.G4.Controls.Add(Me.Txtpuertoprinter)
        Me.G4.Enabled = False
        Me.G4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.G4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.G4.Location = New System.Drawing.Point(3, 135)
        Me.G4.Name = "G4"
        Me.G4.Size = New System.Drawing.Size(368, 116)
        Me.G4.TabIndex = 277
        Me.G4.TabStop = False
        Me.G4.Text = "Impresora Fiscal Principal"
        '
        'Label214
        '
        Me.Label214.AutoSize = True
        Me.Label214.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label214.ForeColor = System.Drawing.Color.DimGray
        Me.Label214.Location = New System.Drawing.Point(37, 62)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(18, 15)
        Me.Label214.TabIndex = 275
        Me.Label214.Text = "IP"
        '
        'TxtfiscalIP
        '
        Me.TxtfiscalIP.Location = New System.Drawing.Point(61, 57)
        Me.TxtfiscalIP.MaxLength = 100
        Me.TxtfiscalIP.Name = "TxtfiscalIP"
        Me.TxtfiscalIP.ReadOnly = True
        Me.TxtfiscalIP.Size = New System.Drawing.Size(130, 25)
        Me.TxtfiscalIP.TabIndex = 273
        '
        'Label22
        '
        Me.Label22.AutoSize = True
    End Sub

End Class
