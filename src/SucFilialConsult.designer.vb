<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SucFilialConsult
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SucFilialConsult))
        Me.ImprimirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuseerep2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuseerep1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerColoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerTallasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerLotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerImagenDeProductoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmstr = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Pb1 = New System.Windows.Forms.ProgressBar()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.LblProductoConsulta = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.LblResultadoL = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.LblMoneda = New System.Windows.Forms.ToolStripLabel()
        Me.LblFiltro = New System.Windows.Forms.ToolStripLabel()
        Me.Db1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dbfilialessucursales = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1.SuspendLayout()
        Me.cmstr.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.Db1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dbfilialessucursales, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImprimirToolStripMenuItem
        '
        Me.ImprimirToolStripMenuItem.Name = "ImprimirToolStripMenuItem"
        Me.ImprimirToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.ImprimirToolStripMenuItem.Text = "&Imprimir"
        '
        'ExportarToolStripMenuItem
        '
        Me.ExportarToolStripMenuItem.Name = "ExportarToolStripMenuItem"
        Me.ExportarToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.ExportarToolStripMenuItem.Text = "&Exportar"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(117, 6)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(683, 24)
        Me.MenuStrip1.TabIndex = 17
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarToolStripMenuItem, Me.ImprimirToolStripMenuItem, Me.ToolStripSeparator1, Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.SalirToolStripMenuItem.Text = "&Salir"
        '
        'mnuseerep2
        '
        Me.mnuseerep2.Name = "mnuseerep2"
        Me.mnuseerep2.Size = New System.Drawing.Size(305, 22)
        Me.mnuseerep2.Text = "Ver Movimiento de Producto (Año Anterior)"
        '
        'mnuseerep1
        '
        Me.mnuseerep1.Name = "mnuseerep1"
        Me.mnuseerep1.Size = New System.Drawing.Size(305, 22)
        Me.mnuseerep1.Text = "Ver Movimiento de Producto (Año Actual)"
        '
        'VerColoresToolStripMenuItem
        '
        Me.VerColoresToolStripMenuItem.Name = "VerColoresToolStripMenuItem"
        Me.VerColoresToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
        Me.VerColoresToolStripMenuItem.Text = "Ver Colores"
        Me.VerColoresToolStripMenuItem.Visible = False
        '
        'VerTallasToolStripMenuItem
        '
        Me.VerTallasToolStripMenuItem.Name = "VerTallasToolStripMenuItem"
        Me.VerTallasToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
        Me.VerTallasToolStripMenuItem.Text = "Ver Tallas"
        Me.VerTallasToolStripMenuItem.Visible = False
        '
        'VerLotesToolStripMenuItem
        '
        Me.VerLotesToolStripMenuItem.Name = "VerLotesToolStripMenuItem"
        Me.VerLotesToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
        Me.VerLotesToolStripMenuItem.Text = "Ver Lotes"
        Me.VerLotesToolStripMenuItem.Visible = False
        '
        'VerImagenDeProductoToolStripMenuItem
        '
        Me.VerImagenDeProductoToolStripMenuItem.Name = "VerImagenDeProductoToolStripMenuItem"
        Me.VerImagenDeProductoToolStripMenuItem.Size = New System.Drawing.Size(305, 22)
        Me.VerImagenDeProductoToolStripMenuItem.Text = "Ver Imagen de Producto"
        '
        'cmstr
        '
        Me.cmstr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerImagenDeProductoToolStripMenuItem, Me.VerLotesToolStripMenuItem, Me.VerTallasToolStripMenuItem, Me.VerColoresToolStripMenuItem, Me.mnuseerep1, Me.mnuseerep2})
        Me.cmstr.Name = "cmstr"
        Me.cmstr.Size = New System.Drawing.Size(306, 136)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Pb1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Db1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 24)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(683, 462)
        Me.TableLayoutPanel1.TabIndex = 21
        '
        'Pb1
        '
        Me.Pb1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pb1.Location = New System.Drawing.Point(3, 434)
        Me.Pb1.Name = "Pb1"
        Me.Pb1.Size = New System.Drawing.Size(677, 25)
        Me.Pb1.TabIndex = 210
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.LblProductoConsulta, Me.ToolStripSeparator3, Me.LblResultadoL, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripSeparator7, Me.ToolStripSeparator2, Me.ToolStripButton8, Me.LblMoneda, Me.LblFiltro})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(683, 41)
        Me.ToolStrip1.TabIndex = 209
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.Gray
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(71, 38)
        Me.ToolStripLabel1.Text = "Producto"
        Me.ToolStripLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblProductoConsulta
        '
        Me.LblProductoConsulta.BackColor = System.Drawing.Color.Transparent
        Me.LblProductoConsulta.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LblProductoConsulta.ForeColor = System.Drawing.Color.Maroon
        Me.LblProductoConsulta.Name = "LblProductoConsulta"
        Me.LblProductoConsulta.Size = New System.Drawing.Size(101, 38)
        Me.LblProductoConsulta.Text = "Producto XXT"
        Me.LblProductoConsulta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 41)
        '
        'LblResultadoL
        '
        Me.LblResultadoL.BackColor = System.Drawing.Color.Transparent
        Me.LblResultadoL.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LblResultadoL.ForeColor = System.Drawing.Color.Maroon
        Me.LblResultadoL.Name = "LblResultadoL"
        Me.LblResultadoL.Size = New System.Drawing.Size(103, 38)
        Me.LblResultadoL.Text = "Encontrado=0"
        Me.LblResultadoL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Image = My.Resources.Resources.arrow_switch
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(36, 38)
        Me.ToolStripButton5.ToolTipText = "Exporta listado"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Image = My.Resources.Resources.printer_empty
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(36, 38)
        Me.ToolStripButton6.ToolTipText = "Imprime listado"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 41)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 41)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Image = My.Resources.Resources.door_out
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(65, 38)
        Me.ToolStripButton8.Text = "Salir"
        '
        'LblMoneda
        '
        Me.LblMoneda.BackColor = System.Drawing.Color.Transparent
        Me.LblMoneda.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LblMoneda.ForeColor = System.Drawing.Color.Gray
        Me.LblMoneda.Name = "LblMoneda"
        Me.LblMoneda.Size = New System.Drawing.Size(17, 38)
        Me.LblMoneda.Text = "0"
        Me.LblMoneda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblMoneda.Visible = False
        '
        'LblFiltro
        '
        Me.LblFiltro.BackColor = System.Drawing.Color.Transparent
        Me.LblFiltro.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LblFiltro.ForeColor = System.Drawing.Color.Gray
        Me.LblFiltro.Name = "LblFiltro"
        Me.LblFiltro.Size = New System.Drawing.Size(17, 38)
        Me.LblFiltro.Text = "0"
        Me.LblFiltro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblFiltro.Visible = False
        '
        'Db1
        '
        Me.Db1.AllowUserToAddRows = False
        Me.Db1.AllowUserToDeleteRows = False
        Me.Db1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.Db1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Db1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        Me.Db1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Db1.GridColor = System.Drawing.SystemColors.Control
        Me.Db1.Location = New System.Drawing.Point(3, 44)
        Me.Db1.Name = "Db1"
        Me.Db1.ReadOnly = True
        Me.Db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Db1.Size = New System.Drawing.Size(677, 384)
        Me.Db1.TabIndex = 2
        '
        'Column1
        '
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column1.HeaderText = "Codigo"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'dbfilialessucursales
        '
        Me.dbfilialessucursales.AllowUserToAddRows = False
        Me.dbfilialessucursales.AllowUserToDeleteRows = False
        Me.dbfilialessucursales.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dbfilialessucursales.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dbfilialessucursales.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        Me.dbfilialessucursales.GridColor = System.Drawing.SystemColors.Control
        Me.dbfilialessucursales.Location = New System.Drawing.Point(607, 313)
        Me.dbfilialessucursales.Name = "dbfilialessucursales"
        Me.dbfilialessucursales.ReadOnly = True
        Me.dbfilialessucursales.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dbfilialessucursales.Size = New System.Drawing.Size(78, 75)
        Me.dbfilialessucursales.TabIndex = 22
        Me.dbfilialessucursales.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn1.HeaderText = "Codigo"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'SucFilialConsult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(683, 486)
        Me.Controls.Add(Me.dbfilialessucursales)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SucFilialConsult"
        Me.Text = "Busqueda de Producto en Sucursales y Filiales"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.cmstr.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.Db1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dbfilialessucursales, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImprimirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ArchivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuseerep2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuseerep1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerColoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerTallasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerLotesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerImagenDeProductoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmstr As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Db1 As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents LblProductoConsulta As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Pb1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents dbfilialessucursales As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LblFiltro As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LblMoneda As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LblResultadoL As System.Windows.Forms.ToolStripLabel
End Class
