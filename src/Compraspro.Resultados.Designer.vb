Partial Class Compraspro
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Compraspro))
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'chkdesll
        '
        Me.chkdesll.ForeColor = System.Drawing.Color.Gray
        Me.chkdesll.Location = New System.Drawing.Point(456, 207)
        Me.chkdesll.Name = "chkdesll"
        Me.chkdesll.Size = New System.Drawing.Size(94, 19)
        Me.chkdesll.TabIndex = 214
        Me.chkdesll.Text = "Descuentos"
        Me.chkdesll.UseVisualStyleBackColor = True
        '
        'txtsearch
        '
        Me.txtsearch.Location = New System.Drawing.Point(118, 24)
        Me.txtsearch.MaxLength = 15
        Me.txtsearch.Name = "txtsearch"
        Me.txtsearch.Size = New System.Drawing.Size(166, 25)
        Me.txtsearch.TabIndex = 64
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.Maroon
        Me.Label6.Location = New System.Drawing.Point(433, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 50)
        Me.Label6.TabIndex = 452
        Me.Label6.Text = "+"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label139
        '
        Me.Label139.BackColor = System.Drawing.Color.Transparent
        Me.Label139.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label139.ForeColor = System.Drawing.Color.Maroon
        Me.Label139.Location = New System.Drawing.Point(748, 192)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(17, 50)
        Me.Label139.TabIndex = 236
        Me.Label139.Text = "="
        Me.Label139.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label157
        '
        Me.Label157.BackColor = System.Drawing.Color.Transparent
        Me.Label157.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label157.ForeColor = System.Drawing.Color.Maroon
        Me.Label157.Location = New System.Drawing.Point(588, 192)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(17, 50)
        Me.Label157.TabIndex = 481
        Me.Label157.Text = "+"
        Me.Label157.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label101
        '
        Me.Label101.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label101.ForeColor = System.Drawing.Color.Maroon
        Me.Label101.Location = New System.Drawing.Point(526, 49)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(209, 53)
        Me.Label101.TabIndex = 507
        Me.Label101.Text = "Tambien puedes agregar Productos a la compra desde un archivo .CSV (Pulsando en e" &
    "l Menu Archivo...)"
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage6.Location = New System.Drawing.Point(4, 26)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(836, 396)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "Paso 3 (Resultados y Aplicación)"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel7, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.db3, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel7, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(830, 390)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'db3
        '
        Me.db3.AllowUserToAddRows = False
        Me.db3.AllowUserToDeleteRows = False
        Me.db3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.db3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6})
        Me.db3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.db3.Location = New System.Drawing.Point(3, 74)
        Me.db3.MultiSelect = False
        Me.db3.Name = "db3"
        Me.db3.ReadOnly = True
        Me.db3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db3.Size = New System.Drawing.Size(824, 204)
        Me.db3.TabIndex = 7
        '
        'Column6
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle17
        Me.Column6.HeaderText = "Cantidad"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.ToolStrip4)
        Me.Panel7.Controls.Add(Me.ToolStrip3)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(3, 3)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(824, 65)
        Me.Panel7.TabIndex = 211
        '
        'ToolStrip4
        '
        Me.ToolStrip4.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel4, Me.lblpagado, Me.ToolStripSeparator13, Me.lblprov1})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 39)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(824, 25)
        Me.ToolStrip4.TabIndex = 210
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(75, 22)
        Me.ToolStripLabel4.Text = "Total Pagado"
        '
        'lblpagado
        '
        Me.lblpagado.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpagado.ForeColor = System.Drawing.Color.Maroon
        Me.lblpagado.Name = "lblpagado"
        Me.lblpagado.Size = New System.Drawing.Size(14, 22)
        Me.lblpagado.Text = "0"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'lblprov1
        '
        Me.lblprov1.Name = "lblprov1"
        Me.lblprov1.Size = New System.Drawing.Size(76, 22)
        Me.lblprov1.Text = "Empresa XXX"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tledititem, Me.tlremoveitem, Me.tlremoveall, Me.ToolStripSeparator14, Me.ToolStripSeparator12, Me.ToolStripSeparator7, Me.label55, Me.lblfact1, Me.ToolStripSeparator10, Me.label58, Me.lblfecha1, Me.ToolStripSeparator9, Me.tlbaseajuste, Me.ToolStripSeparator15, Me.btnpagos, Me.lblpgonc, Me.ToolStripSeparator11, Me.tlaplicar, Me.ToolStripSeparator16, Me.ToolStripButton3, Me.ToolStripButton5})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(824, 39)
        Me.ToolStrip3.TabIndex = 209
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'tledititem
        '
        Me.tledititem.Enabled = False
        Me.tledititem.Image = My.Resources.Resources.style_edit
        Me.tledititem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tledititem.Name = "tledititem"
        Me.tledititem.Size = New System.Drawing.Size(36, 36)
        Me.tledititem.ToolTipText = "Editar Producto"
        '
        'tlremoveitem
        '
        Me.tlremoveitem.Enabled = False
        Me.tlremoveitem.Image = My.Resources.Resources.delete1
        Me.tlremoveitem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlremoveitem.Name = "tlremoveitem"
        Me.tlremoveitem.Size = New System.Drawing.Size(36, 36)
        Me.tlremoveitem.ToolTipText = "Quitar Producto Seleccionado"
        '
        'tlremoveall
        '
        Me.tlremoveall.Enabled = False
        Me.tlremoveall.Image = My.Resources.Resources.deleteii
        Me.tlremoveall.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlremoveall.Name = "tlremoveall"
        Me.tlremoveall.Size = New System.Drawing.Size(36, 36)
        Me.tlremoveall.ToolTipText = "Quitar Todos los Productos"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        '
        'label55
        '
        Me.label55.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.label55.Name = "label55"
        Me.label55.Size = New System.Drawing.Size(80, 36)
        Me.label55.Text = "Documento #"
        '
        'lblfact1
        '
        Me.lblfact1.BackColor = System.Drawing.Color.Transparent
        Me.lblfact1.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblfact1.Name = "lblfact1"
        Me.lblfact1.Size = New System.Drawing.Size(16, 36)
        Me.lblfact1.Text = "0"
        Me.lblfact1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 39)
        '
        'label58
        '
        Me.label58.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.label58.Name = "label58"
        Me.label58.Size = New System.Drawing.Size(55, 36)
        Me.label58.Text = "De Fecha"
        '
        'lblfecha1
        '
        Me.lblfecha1.BackColor = System.Drawing.Color.Transparent
        Me.lblfecha1.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblfecha1.Name = "lblfecha1"
        Me.lblfecha1.Size = New System.Drawing.Size(16, 36)
        Me.lblfecha1.Text = "0"
        Me.lblfecha1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 39)
        '
        'tlbaseajuste
        '
        Me.tlbaseajuste.Enabled = False
        Me.tlbaseajuste.Image = My.Resources.Resources._error
        Me.tlbaseajuste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbaseajuste.Name = "tlbaseajuste"
        Me.tlbaseajuste.Size = New System.Drawing.Size(36, 36)
        Me.tlbaseajuste.ToolTipText = "Ajustes de las Bases Imponibles"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 39)
        '
        'btnpagos
        '
        Me.btnpagos.Enabled = False
        Me.btnpagos.Image = My.Resources.Resources.cash
        Me.btnpagos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnpagos.Name = "btnpagos"
        Me.btnpagos.Size = New System.Drawing.Size(36, 36)
        Me.btnpagos.ToolTipText = "Establece los medios de pago"
        '
        'lblpgonc
        '
        Me.lblpgonc.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpgonc.Name = "lblpgonc"
        Me.lblpgonc.Size = New System.Drawing.Size(91, 36)
        Me.lblpgonc.Tag = "20"
        Me.lblpgonc.Text = "Saldo a Favor"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 39)
        '
        'tlaplicar
        '
        Me.tlaplicar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AplicarDeInmediatoAlInventarioToolStripMenuItem, Me.AplicarAutomaticamenteAlFinalizarElDíaToolStripMenuItem})
        Me.tlaplicar.Enabled = False
        Me.tlaplicar.Image = CType(resources.GetObject("tlaplicar.Image"), System.Drawing.Image)
        Me.tlaplicar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlaplicar.Name = "tlaplicar"
        Me.tlaplicar.Size = New System.Drawing.Size(135, 36)
        Me.tlaplicar.Text = "Aplicar Compra"
        Me.tlaplicar.ToolTipText = "Aplicar Compra sobre Inventario"
        '
        'AplicarDeInmediatoAlInventarioToolStripMenuItem
        '
        Me.AplicarDeInmediatoAlInventarioToolStripMenuItem.Name = "AplicarDeInmediatoAlInventarioToolStripMenuItem"
        Me.AplicarDeInmediatoAlInventarioToolStripMenuItem.Size = New System.Drawing.Size(457, 22)
        Me.AplicarDeInmediatoAlInventarioToolStripMenuItem.Text = "Aplicar de Inmediato al Inventario"
        '
        'AplicarAutomaticamenteAlFinalizarElDíaToolStripMenuItem
        '
        Me.AplicarAutomaticamenteAlFinalizarElDíaToolStripMenuItem.Name = "AplicarAutomaticamenteAlFinalizarElDíaToolStripMenuItem"
        Me.AplicarAutomaticamenteAlFinalizarElDíaToolStripMenuItem.Size = New System.Drawing.Size(457, 22)
        Me.AplicarAutomaticamenteAlFinalizarElDíaToolStripMenuItem.Text = "Aplicar parcialmente y complementar automaticamente al finalizar el día"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.printer_empty
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton3.ToolTipText = "Imprimir listado"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Image = My.Resources.Resources.arrow_switch
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton5.ToolTipText = "Exportar listado"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlnueva, Me.tledit, Me.tlkill, Me.ToolStripSeparator5, Me.tlcancel, Me.tlsalvar, Me.ToolStripSeparator3, Me.lblestaaplicada, Me.ToolStripSeparator4, Me.label48, Me.lbltotalcompra, Me.ToolStripLabel1, Me.lblcompran, Me.ToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(850, 42)
        Me.ToolStrip1.TabIndex = 208
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tlnueva
        '
        Me.tlnueva.Image = CType(resources.GetObject("tlnueva.Image"), System.Drawing.Image)
        Me.tlnueva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlnueva.Name = "tlnueva"
        Me.tlnueva.Size = New System.Drawing.Size(36, 39)
        Me.tlnueva.ToolTipText = "Nueva Compra"
        '
        'tledit
        '
        Me.tledit.Enabled = False
        Me.tledit.Image = My.Resources.Resources.style_edit
        Me.tledit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tledit.Name = "tledit"
        Me.tledit.Size = New System.Drawing.Size(36, 39)
        Me.tledit.ToolTipText = "Modificar Editar Proveedor"
        '
        'tlkill
        '
        Me.tlkill.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem, Me.EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem, Me.EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1})
        Me.tlkill.Enabled = False
        Me.tlkill.Image = My.Resources.Resources.cross
        Me.tlkill.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlkill.Name = "tlkill"
        Me.tlkill.Size = New System.Drawing.Size(45, 39)
        Me.tlkill.ToolTipText = "Eliminar Compra Compra"
        '
        'EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem
        '
        Me.EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Name = "EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem"
        Me.EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Size = New System.Drawing.Size(419, 22)
        Me.EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Text = "Eliminar Compra Aplicada y Quitar los Productos del Inventario"
        '
        'EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem
        '
        Me.EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem.Name = "EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem"
        Me.EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem.Size = New System.Drawing.Size(419, 22)
        Me.EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem.Text = "Eliminar Compra Aplicada SIN Quitar los Productos del Inventario"
        '
        'EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1
        '
        Me.EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1.Name = "EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1"
        Me.EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1.Size = New System.Drawing.Size(419, 22)
        Me.EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1.Text = "Eliminar Compra No Aplicada (Sin Aplicar)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 42)
        '
        'tlcancel
        '
        Me.tlcancel.Enabled = False
        Me.tlcancel.Image = My.Resources.Resources.diskcancel
        Me.tlcancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlcancel.Name = "tlcancel"
        Me.tlcancel.Size = New System.Drawing.Size(89, 39)
        Me.tlcancel.Text = "Cancelar"
        Me.tlcancel.ToolTipText = "Cancelar Creación e Edición"
        '
        'tlsalvar
        '
        Me.tlsalvar.Enabled = False
        Me.tlsalvar.Image = My.Resources.Resources.disk
        Me.tlsalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsalvar.Name = "tlsalvar"
        Me.tlsalvar.Size = New System.Drawing.Size(85, 39)
        Me.tlsalvar.Text = "Guardar"
        Me.tlsalvar.ToolTipText = "Guardar Compra"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 42)
        '
        'lblestaaplicada
        '
        Me.lblestaaplicada.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblestaaplicada.ForeColor = System.Drawing.Color.Red
        Me.lblestaaplicada.Name = "lblestaaplicada"
        Me.lblestaaplicada.Size = New System.Drawing.Size(66, 39)
        Me.lblestaaplicada.Text = "Sin Aplicar"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 42)
        '
        'label48
        '
        Me.label48.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.label48.Name = "label48"
        Me.label48.Size = New System.Drawing.Size(81, 39)
        Me.label48.Text = "Compra Total "
        '
        'lbltotalcompra
        '
        Me.lbltotalcompra.BackColor = System.Drawing.Color.Transparent
        Me.lbltotalcompra.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotalcompra.Name = "lbltotalcompra"
        Me.lbltotalcompra.Size = New System.Drawing.Size(18, 39)
        Me.lbltotalcompra.Text = "0"
        Me.lbltotalcompra.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(27, 39)
        Me.ToolStripLabel1.Text = "Ref:"
        '
        'lblcompran
        '
        Me.lblcompran.Name = "lblcompran"
        Me.lblcompran.Size = New System.Drawing.Size(73, 39)
        Me.lblcompran.Text = "xxxxxxxxxxx"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources.help_here
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 39)
        Me.ToolStripButton1.ToolTipText = "Ayuda sobre este modulo"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 42)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pb1, Me.tl1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 534)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(864, 22)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'pb1
        '
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(100, 16)
        '
        'tl1
        '
        Me.tl1.Name = "tl1"
        Me.tl1.Size = New System.Drawing.Size(0, 17)
        '
        'flp
        '
        Me.flp.Controls.Add(Me.Label63)
        Me.flp.Controls.Add(Me.Panel11)
        Me.flp.Controls.Add(Me.Button1)
        Me.flp.Location = New System.Drawing.Point(840, 201)
        Me.flp.Name = "flp"
        Me.flp.Size = New System.Drawing.Size(641, 222)
        Me.flp.TabIndex = 6
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label63.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.White
        Me.Label63.Location = New System.Drawing.Point(3, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(644, 18)
        Me.Label63.TabIndex = 7
        Me.Label63.Text = "Ajustar Bases Imponibles (Sin Afectar costos de Productos)"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.txtdescuentog5)
        Me.Panel11.Controls.Add(Me.Label197)
        Me.Panel11.Controls.Add(Me.txtfixbase5)
        Me.Panel11.Controls.Add(Me.Label65)
        Me.Panel11.Controls.Add(Me.lblnewajust)
        Me.Panel11.Controls.Add(Me.Label68)
        Me.Panel11.Controls.Add(Me.txtdescuentog1)
        Me.Panel11.Controls.Add(Me.txtdescuentog2)
        Me.Panel11.Controls.Add(Me.lblrp1)
        Me.Panel11.Controls.Add(Me.txtdescuentog3)
        Me.Panel11.Controls.Add(Me.lblrp2)
        Me.Panel11.Controls.Add(Me.txtdescuentog4)
        Me.Panel11.Controls.Add(Me.lblrp3)
        Me.Panel11.Controls.Add(Me.txtdescuentogex)
        Me.Panel11.Controls.Add(Me.Label77)
        Me.Panel11.Controls.Add(Me.lblrp4)
        Me.Panel11.Controls.Add(Me.Label190)
        Me.Panel11.Controls.Add(Me.Label191)
        Me.Panel11.Controls.Add(Me.Label80)
        Me.Panel11.Controls.Add(Me.Label88)
        Me.Panel11.Controls.Add(Me.Label192)
        Me.Panel11.Controls.Add(Me.Label140)
        Me.Panel11.Controls.Add(Me.Label167)
        Me.Panel11.Controls.Add(Me.Label174)
        Me.Panel11.Controls.Add(Me.Label193)
        Me.Panel11.Controls.Add(Me.Label194)
        Me.Panel11.Controls.Add(Me.txtfixexento)
        Me.Panel11.Controls.Add(Me.txtfixbase4)
        Me.Panel11.Controls.Add(Me.Label195)
        Me.Panel11.Controls.Add(Me.txtfixbase3)
        Me.Panel11.Controls.Add(Me.txtfixbase2)
        Me.Panel11.Controls.Add(Me.txtfixbase1)
        Me.Panel11.Controls.Add(Me.Label196)
        Me.Panel11.Controls.Add(Me.Label161)
        Me.Panel11.Location = New System.Drawing.Point(3, 21)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(635, 153)
        Me.Panel11.TabIndex = 479
        '
        'txtdescuentog5
        '
        Me.txtdescuentog5.BackColor = System.Drawing.Color.Maroon
        Me.txtdescuentog5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdescuentog5.Location = New System.Drawing.Point(511, 1)
        Me.txtdescuentog5.Name = "txtdescuentog5"
        Me.txtdescuentog5.Size = New System.Drawing.Size(23, 18)
        Me.txtdescuentog5.TabIndex = 481
        Me.txtdescuentog5.Text = "0"
        Me.txtdescuentog5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtdescuentog5.Visible = False
        '
        'Label197
        '
        Me.Label197.BackColor = System.Drawing.Color.Gainsboro
        Me.Label197.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label197.Location = New System.Drawing.Point(506, 1)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(125, 18)
        Me.Label197.TabIndex = 480
        Me.Label197.Text = "Base 5"
        Me.Label197.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtfixbase5
        '
        Me.txtfixbase5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtfixbase5.Location = New System.Drawing.Point(506, 21)
        Me.txtfixbase5.MaxLength = 100
        Me.txtfixbase5.Name = "txtfixbase5"
        Me.txtfixbase5.Size = New System.Drawing.Size(125, 23)
        Me.txtfixbase5.TabIndex = 479
        Me.txtfixbase5.Tag = "."
        Me.txtfixbase5.Text = "0"
        Me.txtfixbase5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.DimGray
        Me.Label65.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label65.ForeColor = System.Drawing.Color.White
        Me.Label65.Location = New System.Drawing.Point(390, 126)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(58, 20)
        Me.Label65.TabIndex = 478
        Me.Label65.Text = "Bs"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblnewajust
        '
        Me.lblnewajust.BackColor = System.Drawing.Color.DimGray
        Me.lblnewajust.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblnewajust.ForeColor = System.Drawing.Color.White
        Me.lblnewajust.Location = New System.Drawing.Point(449, 126)
        Me.lblnewajust.Name = "lblnewajust"
        Me.lblnewajust.Size = New System.Drawing.Size(182, 20)
        Me.lblnewajust.TabIndex = 477
        Me.lblnewajust.Text = "0"
        Me.lblnewajust.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label68
        '
        Me.Label68.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.Red
        Me.Label68.Location = New System.Drawing.Point(2, 123)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(382, 20)
        Me.Label68.TabIndex = 476
        Me.Label68.Text = "El monto Total debe coincidir con el Documento en fisico"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtdescuentog1
        '
        Me.txtdescuentog1.BackColor = System.Drawing.Color.Gainsboro
        Me.txtdescuentog1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdescuentog1.Location = New System.Drawing.Point(2, 105)
        Me.txtdescuentog1.Name = "txtdescuentog1"
        Me.txtdescuentog1.Size = New System.Drawing.Size(125, 18)
        Me.txtdescuentog1.TabIndex = 22
        Me.txtdescuentog1.Text = "0"
        Me.txtdescuentog1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdescuentog2
        '
        Me.txtdescuentog2.BackColor = System.Drawing.Color.Gainsboro
        Me.txtdescuentog2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdescuentog2.Location = New System.Drawing.Point(128, 105)
        Me.txtdescuentog2.Name = "txtdescuentog2"
        Me.txtdescuentog2.Size = New System.Drawing.Size(125, 18)
        Me.txtdescuentog2.TabIndex = 23
        Me.txtdescuentog2.Text = "0"
        Me.txtdescuentog2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblrp1
        '
        Me.lblrp1.BackColor = System.Drawing.Color.Gainsboro
        Me.lblrp1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrp1.Location = New System.Drawing.Point(2, 66)
        Me.lblrp1.Name = "lblrp1"
        Me.lblrp1.Size = New System.Drawing.Size(125, 18)
        Me.lblrp1.TabIndex = 14
        Me.lblrp1.Text = "0"
        Me.lblrp1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdescuentog3
        '
        Me.txtdescuentog3.BackColor = System.Drawing.Color.Gainsboro
        Me.txtdescuentog3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdescuentog3.Location = New System.Drawing.Point(254, 105)
        Me.txtdescuentog3.Name = "txtdescuentog3"
        Me.txtdescuentog3.Size = New System.Drawing.Size(125, 18)
        Me.txtdescuentog3.TabIndex = 24
        Me.txtdescuentog3.Text = "0"
        Me.txtdescuentog3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblrp2
        '
        Me.lblrp2.BackColor = System.Drawing.Color.Gainsboro
        Me.lblrp2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrp2.Location = New System.Drawing.Point(128, 66)
        Me.lblrp2.Name = "lblrp2"
        Me.lblrp2.Size = New System.Drawing.Size(125, 18)
        Me.lblrp2.TabIndex = 15
        Me.lblrp2.Text = "0"
        Me.lblrp2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdescuentog4
        '
        Me.txtdescuentog4.BackColor = System.Drawing.Color.Gainsboro
        Me.txtdescuentog4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdescuentog4.Location = New System.Drawing.Point(380, 105)
        Me.txtdescuentog4.Name = "txtdescuentog4"
        Me.txtdescuentog4.Size = New System.Drawing.Size(125, 18)
        Me.txtdescuentog4.TabIndex = 25
        Me.txtdescuentog4.Text = "0"
        Me.txtdescuentog4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblrp3
        '
        Me.lblrp3.BackColor = System.Drawing.Color.Gainsboro
        Me.lblrp3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrp3.Location = New System.Drawing.Point(254, 66)
        Me.lblrp3.Name = "lblrp3"
        Me.lblrp3.Size = New System.Drawing.Size(125, 18)
        Me.lblrp3.TabIndex = 16
        Me.lblrp3.Text = "0"
        Me.lblrp3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdescuentogex
        '
        Me.txtdescuentogex.BackColor = System.Drawing.Color.Gainsboro
        Me.txtdescuentogex.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdescuentogex.Location = New System.Drawing.Point(506, 105)
        Me.txtdescuentogex.Name = "txtdescuentogex"
        Me.txtdescuentogex.Size = New System.Drawing.Size(125, 18)
        Me.txtdescuentogex.TabIndex = 27
        Me.txtdescuentogex.Text = "0"
        Me.txtdescuentogex.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label77
        '
        Me.Label77.BackColor = System.Drawing.Color.DimGray
        Me.Label77.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label77.ForeColor = System.Drawing.Color.White
        Me.Label77.Location = New System.Drawing.Point(380, 47)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(125, 18)
        Me.Label77.TabIndex = 31
        Me.Label77.Text = "iva x"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblrp4
        '
        Me.lblrp4.BackColor = System.Drawing.Color.Gainsboro
        Me.lblrp4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblrp4.Location = New System.Drawing.Point(380, 66)
        Me.lblrp4.Name = "lblrp4"
        Me.lblrp4.Size = New System.Drawing.Size(125, 18)
        Me.lblrp4.TabIndex = 17
        Me.lblrp4.Text = "0"
        Me.lblrp4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label190
        '
        Me.Label190.BackColor = System.Drawing.Color.DimGray
        Me.Label190.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label190.ForeColor = System.Drawing.Color.White
        Me.Label190.Location = New System.Drawing.Point(254, 47)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(125, 18)
        Me.Label190.TabIndex = 30
        Me.Label190.Text = "iva x"
        Me.Label190.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label191
        '
        Me.Label191.BackColor = System.Drawing.Color.DimGray
        Me.Label191.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label191.ForeColor = System.Drawing.Color.White
        Me.Label191.Location = New System.Drawing.Point(128, 47)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(125, 18)
        Me.Label191.TabIndex = 29
        Me.Label191.Text = "iva x"
        Me.Label191.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label80
        '
        Me.Label80.BackColor = System.Drawing.Color.DimGray
        Me.Label80.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label80.ForeColor = System.Drawing.Color.White
        Me.Label80.Location = New System.Drawing.Point(2, 86)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(125, 18)
        Me.Label80.TabIndex = 18
        Me.Label80.Text = "Descuento sobre B.I."
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label88
        '
        Me.Label88.BackColor = System.Drawing.Color.DimGray
        Me.Label88.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label88.ForeColor = System.Drawing.Color.White
        Me.Label88.Location = New System.Drawing.Point(128, 86)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(125, 18)
        Me.Label88.TabIndex = 19
        Me.Label88.Text = "Descuento sobre B.I."
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label192
        '
        Me.Label192.BackColor = System.Drawing.Color.DimGray
        Me.Label192.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label192.ForeColor = System.Drawing.Color.White
        Me.Label192.Location = New System.Drawing.Point(2, 47)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(125, 18)
        Me.Label192.TabIndex = 28
        Me.Label192.Text = "iva x"
        Me.Label192.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label140
        '
        Me.Label140.BackColor = System.Drawing.Color.DimGray
        Me.Label140.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label140.ForeColor = System.Drawing.Color.White
        Me.Label140.Location = New System.Drawing.Point(254, 86)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(125, 18)
        Me.Label140.TabIndex = 20
        Me.Label140.Text = "Descuento sobre B.I."
        Me.Label140.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label167
        '
        Me.Label167.BackColor = System.Drawing.Color.DimGray
        Me.Label167.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label167.ForeColor = System.Drawing.Color.White
        Me.Label167.Location = New System.Drawing.Point(380, 86)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(125, 18)
        Me.Label167.TabIndex = 21
        Me.Label167.Text = "Descuento sobre B.I."
        Me.Label167.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label174
        '
        Me.Label174.BackColor = System.Drawing.Color.Gainsboro
        Me.Label174.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label174.Location = New System.Drawing.Point(380, 1)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(125, 18)
        Me.Label174.TabIndex = 12
        Me.Label174.Text = "Base 4"
        Me.Label174.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label193
        '
        Me.Label193.BackColor = System.Drawing.Color.Gainsboro
        Me.Label193.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label193.Location = New System.Drawing.Point(254, 1)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(125, 18)
        Me.Label193.TabIndex = 11
        Me.Label193.Text = "Base 3"
        Me.Label193.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label194
        '
        Me.Label194.BackColor = System.Drawing.Color.Gainsboro
        Me.Label194.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label194.Location = New System.Drawing.Point(128, 1)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(125, 18)
        Me.Label194.TabIndex = 10
        Me.Label194.Text = "Base 2"
        Me.Label194.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtfixexento
        '
        Me.txtfixexento.Font = New System.Drawing.Font("Segoe UI", 8.5!)
        Me.txtfixexento.Location = New System.Drawing.Point(506, 64)
        Me.txtfixexento.MaxLength = 100
        Me.txtfixexento.Name = "txtfixexento"
        Me.txtfixexento.Size = New System.Drawing.Size(125, 23)
        Me.txtfixexento.TabIndex = 5
        Me.txtfixexento.Tag = "."
        Me.txtfixexento.Text = "0"
        Me.txtfixexento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtfixbase4
        '
        Me.txtfixbase4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtfixbase4.Location = New System.Drawing.Point(380, 21)
        Me.txtfixbase4.MaxLength = 100
        Me.txtfixbase4.Name = "txtfixbase4"
        Me.txtfixbase4.Size = New System.Drawing.Size(125, 23)
        Me.txtfixbase4.TabIndex = 4
        Me.txtfixbase4.Tag = "."
        Me.txtfixbase4.Text = "0"
        Me.txtfixbase4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label195
        '
        Me.Label195.BackColor = System.Drawing.Color.DimGray
        Me.Label195.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label195.ForeColor = System.Drawing.Color.White
        Me.Label195.Location = New System.Drawing.Point(506, 86)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(125, 18)
        Me.Label195.TabIndex = 26
        Me.Label195.Text = "Dcto. sobre Exento"
        Me.Label195.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtfixbase3
        '
        Me.txtfixbase3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtfixbase3.Location = New System.Drawing.Point(254, 21)
        Me.txtfixbase3.MaxLength = 100
        Me.txtfixbase3.Name = "txtfixbase3"
        Me.txtfixbase3.Size = New System.Drawing.Size(125, 23)
        Me.txtfixbase3.TabIndex = 3
        Me.txtfixbase3.Tag = "."
        Me.txtfixbase3.Text = "0"
        Me.txtfixbase3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtfixbase2
        '
        Me.txtfixbase2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtfixbase2.Location = New System.Drawing.Point(128, 21)
        Me.txtfixbase2.MaxLength = 100
        Me.txtfixbase2.Name = "txtfixbase2"
        Me.txtfixbase2.Size = New System.Drawing.Size(125, 23)
        Me.txtfixbase2.TabIndex = 2
        Me.txtfixbase2.Tag = "."
        Me.txtfixbase2.Text = "0"
        Me.txtfixbase2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtfixbase1
        '
        Me.txtfixbase1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtfixbase1.Location = New System.Drawing.Point(2, 21)
        Me.txtfixbase1.MaxLength = 100
        Me.txtfixbase1.Name = "txtfixbase1"
        Me.txtfixbase1.Size = New System.Drawing.Size(125, 23)
        Me.txtfixbase1.TabIndex = 1
        Me.txtfixbase1.Tag = "."
        Me.txtfixbase1.Text = "0"
        Me.txtfixbase1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label196
        '
        Me.Label196.BackColor = System.Drawing.Color.Gainsboro
        Me.Label196.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label196.Location = New System.Drawing.Point(2, 1)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(125, 18)
        Me.Label196.TabIndex = 0
        Me.Label196.Text = "Base 1"
        Me.Label196.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label161
        '
        Me.Label161.BackColor = System.Drawing.Color.LightGray
        Me.Label161.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label161.Location = New System.Drawing.Point(506, 46)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(125, 16)
        Me.Label161.TabIndex = 13
        Me.Label161.Text = "T. Exento"
        Me.Label161.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Button1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Button1.Location = New System.Drawing.Point(3, 180)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(635, 37)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Aceptar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 9
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label220, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblAjustBases, 4, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LblRecGlobal, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label219, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label45, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lbls1, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label89, 8, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label210, 7, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lbltfletes, 8, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.lblfinaligtf, 7, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.lbltotalantes, 6, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label213, 6, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lbl5, 5, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label199, 5, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lbli4, 4, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label168, 4, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lbl4, 3, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label166, 3, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lbli3, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label53, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lbl3, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label64, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lbli2, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label67, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lbl2, 8, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label62, 8, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lbli1, 7, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label69, 7, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lbl1, 6, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label50, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label66, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblex, 5, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label212, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblDescxprod, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label52, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblDescGlobal, 2, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 284)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(824, 72)
        Me.TableLayoutPanel4.TabIndex = 212
        '
        'Label220
        '
        Me.Label220.BackColor = System.Drawing.Color.Gray
        Me.Label220.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label220.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label220.ForeColor = System.Drawing.Color.White
        Me.Label220.Location = New System.Drawing.Point(367, 0)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(85, 18)
        Me.Label220.TabIndex = 193
        Me.Label220.Text = "- Dcto Ajuste"
        Me.Label220.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblAjustBases
        '
        Me.LblAjustBases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAjustBases.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAjustBases.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblAjustBases.Location = New System.Drawing.Point(367, 18)
        Me.LblAjustBases.Name = "LblAjustBases"
        Me.LblAjustBases.Size = New System.Drawing.Size(85, 18)
        Me.LblAjustBases.TabIndex = 195
        Me.LblAjustBases.Text = "0"
        Me.LblAjustBases.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblRecGlobal
        '
        Me.LblRecGlobal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblRecGlobal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRecGlobal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblRecGlobal.Location = New System.Drawing.Point(276, 18)
        Me.LblRecGlobal.Name = "LblRecGlobal"
        Me.LblRecGlobal.Size = New System.Drawing.Size(85, 18)
        Me.LblRecGlobal.TabIndex = 194
        Me.LblRecGlobal.Text = "0"
        Me.LblRecGlobal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label219
        '
        Me.Label219.BackColor = System.Drawing.Color.Gray
        Me.Label219.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label219.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label219.ForeColor = System.Drawing.Color.White
        Me.Label219.Location = New System.Drawing.Point(276, 0)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(85, 18)
        Me.Label219.TabIndex = 193
        Me.Label219.Text = "+ Rec Global"
        Me.Label219.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Gray
        Me.Label45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label45.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.White
        Me.Label45.Location = New System.Drawing.Point(3, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(85, 18)
        Me.Label45.TabIndex = 180
        Me.Label45.Text = "Sub Total"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbls1
        '
        Me.lbls1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbls1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbls1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbls1.Location = New System.Drawing.Point(3, 18)
        Me.lbls1.Name = "lbls1"
        Me.lbls1.Size = New System.Drawing.Size(85, 18)
        Me.lbls1.TabIndex = 183
        Me.lbls1.Text = "0"
        Me.lbls1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label89
        '
        Me.Label89.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label89.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label89.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label89.ForeColor = System.Drawing.Color.White
        Me.Label89.Location = New System.Drawing.Point(731, 36)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(90, 18)
        Me.Label89.TabIndex = 201
        Me.Label89.Text = "+Flete/Otros"
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label210
        '
        Me.Label210.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label210.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label210.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label210.ForeColor = System.Drawing.Color.White
        Me.Label210.Location = New System.Drawing.Point(640, 36)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(85, 18)
        Me.Label210.TabIndex = 193
        Me.Label210.Text = "+IGTF"
        Me.Label210.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbltfletes
        '
        Me.lbltfletes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbltfletes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltfletes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbltfletes.Location = New System.Drawing.Point(731, 54)
        Me.lbltfletes.Name = "lbltfletes"
        Me.lbltfletes.Size = New System.Drawing.Size(90, 18)
        Me.lbltfletes.TabIndex = 201
        Me.lbltfletes.Text = "0"
        Me.lbltfletes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblfinaligtf
        '
        Me.lblfinaligtf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblfinaligtf.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfinaligtf.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblfinaligtf.Location = New System.Drawing.Point(640, 54)
        Me.lblfinaligtf.Name = "lblfinaligtf"
        Me.lblfinaligtf.Size = New System.Drawing.Size(85, 18)
        Me.lblfinaligtf.TabIndex = 194
        Me.lblfinaligtf.Text = "0"
        Me.lblfinaligtf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbltotalantes
        '
        Me.lbltotalantes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbltotalantes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbltotalantes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbltotalantes.Location = New System.Drawing.Point(549, 54)
        Me.lbltotalantes.Name = "lbltotalantes"
        Me.lbltotalantes.Size = New System.Drawing.Size(85, 18)
        Me.lbltotalantes.TabIndex = 184
        Me.lbltotalantes.Text = "0"
        Me.lbltotalantes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label213
        '
        Me.Label213.BackColor = System.Drawing.Color.Gray
        Me.Label213.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label213.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label213.ForeColor = System.Drawing.Color.White
        Me.Label213.Location = New System.Drawing.Point(549, 36)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(85, 18)
        Me.Label213.TabIndex = 183
        Me.Label213.Text = "Total Antes"
        Me.Label213.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl5
        '
        Me.lbl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl5.Location = New System.Drawing.Point(458, 54)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(85, 18)
        Me.lbl5.TabIndex = 493
        Me.lbl5.Text = "0"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label199
        '
        Me.Label199.BackColor = System.Drawing.Color.Gray
        Me.Label199.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label199.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label199.ForeColor = System.Drawing.Color.White
        Me.Label199.Location = New System.Drawing.Point(458, 36)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(85, 18)
        Me.Label199.TabIndex = 494
        Me.Label199.Text = "Base Imp"
        Me.Label199.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbli4
        '
        Me.lbli4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbli4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbli4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbli4.Location = New System.Drawing.Point(367, 54)
        Me.lbli4.Name = "lbli4"
        Me.lbli4.Size = New System.Drawing.Size(85, 18)
        Me.lbli4.TabIndex = 200
        Me.lbli4.Text = "0"
        Me.lbli4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label168
        '
        Me.Label168.BackColor = System.Drawing.Color.Gray
        Me.Label168.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label168.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label168.ForeColor = System.Drawing.Color.White
        Me.Label168.Location = New System.Drawing.Point(367, 36)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(85, 18)
        Me.Label168.TabIndex = 199
        Me.Label168.Text = "Iva"
        Me.Label168.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl4
        '
        Me.lbl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl4.Location = New System.Drawing.Point(276, 54)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(85, 18)
        Me.lbl4.TabIndex = 190
        Me.lbl4.Text = "0"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label166
        '
        Me.Label166.BackColor = System.Drawing.Color.Gray
        Me.Label166.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label166.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label166.ForeColor = System.Drawing.Color.White
        Me.Label166.Location = New System.Drawing.Point(276, 36)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(85, 18)
        Me.Label166.TabIndex = 189
        Me.Label166.Text = "Base Imp"
        Me.Label166.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbli3
        '
        Me.lbli3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbli3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbli3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbli3.Location = New System.Drawing.Point(185, 54)
        Me.lbli3.Name = "lbli3"
        Me.lbli3.Size = New System.Drawing.Size(85, 18)
        Me.lbli3.TabIndex = 199
    End Sub

End Class
