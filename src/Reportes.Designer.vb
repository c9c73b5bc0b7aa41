Partial Class Reportes
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Reportes))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LvReportes = New System.Windows.Forms.ListView()
        Me.im1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmbramgo = New System.Windows.Forms.ComboBox()
        Me.lblinformate = New System.Windows.Forms.Label()
        Me.lblloubica = New System.Windows.Forms.Label()
        Me.lblprivilegio = New System.Windows.Forms.Label()
        Me.lbldetalla = New System.Windows.Forms.Label()
        Me.date2 = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.date1 = New System.Windows.Forms.DateTimePicker()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlexportar = New System.Windows.Forms.ToolStripDropDownButton()
        Me.VToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VistaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IconosPequeñosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlrestar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbltitulo = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbldondel = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(744, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "&Archivo"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SalirToolStripMenuItem.Text = "&Salir"
        '
        'LvReportes
        '
        Me.LvReportes.BackColor = System.Drawing.SystemColors.Window
        Me.LvReportes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LvReportes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LvReportes.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LvReportes.ForeColor = System.Drawing.Color.Black
        Me.LvReportes.LargeImageList = Me.im1
        Me.LvReportes.Location = New System.Drawing.Point(3, 111)
        Me.LvReportes.Name = "LvReportes"
        Me.LvReportes.Size = New System.Drawing.Size(738, 303)
        Me.LvReportes.SmallImageList = Me.im1
        Me.LvReportes.TabIndex = 2
        Me.LvReportes.UseCompatibleStateImageBehavior = False
        Me.LvReportes.View = System.Windows.Forms.View.Details
        '
        'im1
        '
        Me.im1.ImageStream = CType(resources.GetObject("im1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.im1.TransparentColor = System.Drawing.Color.Transparent
        Me.im1.Images.SetKeyName(0, "report.png")
        Me.im1.Images.SetKeyName(1, "cash.png")
        Me.im1.Images.SetKeyName(2, "editcomp.png")
        Me.im1.Images.SetKeyName(3, "package.png")
        Me.im1.Images.SetKeyName(4, "page_key.png")
        Me.im1.Images.SetKeyName(5, "preview.png")
        Me.im1.Images.SetKeyName(6, "table.png")
        Me.im1.Images.SetKeyName(7, "report_user.png")
        '
        'cmbramgo
        '
        Me.cmbramgo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbramgo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbramgo.FormattingEnabled = True
        Me.cmbramgo.Location = New System.Drawing.Point(100, 0)
        Me.cmbramgo.Name = "cmbramgo"
        Me.cmbramgo.Size = New System.Drawing.Size(201, 25)
        Me.cmbramgo.TabIndex = 53
        '
        'lblinformate
        '
        Me.lblinformate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblinformate.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblinformate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblinformate.Location = New System.Drawing.Point(133, 0)
        Me.lblinformate.Name = "lblinformate"
        Me.lblinformate.Size = New System.Drawing.Size(602, 25)
        Me.lblinformate.TabIndex = 52
        Me.lblinformate.Text = "Para abrir algún reporte; seleccionelo, y luego pulse Doble Click sobre el mismo."
        Me.lblinformate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblloubica
        '
        Me.lblloubica.AutoSize = True
        Me.lblloubica.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblloubica.ForeColor = System.Drawing.Color.Maroon
        Me.lblloubica.Location = New System.Drawing.Point(685, 0)
        Me.lblloubica.Name = "lblloubica"
        Me.lblloubica.Size = New System.Drawing.Size(15, 17)
        Me.lblloubica.TabIndex = 50
        Me.lblloubica.Text = "0"
        Me.lblloubica.Visible = False
        '
        'lblprivilegio
        '
        Me.lblprivilegio.AutoSize = True
        Me.lblprivilegio.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblprivilegio.ForeColor = System.Drawing.Color.Maroon
        Me.lblprivilegio.Location = New System.Drawing.Point(661, 0)
        Me.lblprivilegio.Name = "lblprivilegio"
        Me.lblprivilegio.Size = New System.Drawing.Size(15, 17)
        Me.lblprivilegio.TabIndex = 49
        Me.lblprivilegio.Text = "0"
        Me.lblprivilegio.Visible = False
        '
        'lbldetalla
        '
        Me.lbldetalla.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbldetalla.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lbldetalla.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbldetalla.Location = New System.Drawing.Point(3, 417)
        Me.lbldetalla.Name = "lbldetalla"
        Me.lbldetalla.Size = New System.Drawing.Size(738, 20)
        Me.lbldetalla.TabIndex = 45
        Me.lbldetalla.Text = "Algunos reportes no estan disponibles en los rangos especificos"
        '
        'date2
        '
        Me.date2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.date2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.date2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.date2.Location = New System.Drawing.Point(551, 0)
        Me.date2.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.date2.Name = "date2"
        Me.date2.Size = New System.Drawing.Size(104, 25)
        Me.date2.TabIndex = 43
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.DarkGray
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label19.Location = New System.Drawing.Point(479, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(71, 25)
        Me.Label19.TabIndex = 41
        Me.Label19.Text = "Hasta"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'date1
        '
        Me.date1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.date1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.date1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.date1.Location = New System.Drawing.Point(374, 0)
        Me.date1.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.date1.Name = "date1"
        Me.date1.Size = New System.Drawing.Size(104, 25)
        Me.date1.TabIndex = 42
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.DarkGray
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label38.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label38.Location = New System.Drawing.Point(302, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(71, 25)
        Me.Label38.TabIndex = 40
        Me.Label38.Text = "Desde"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlexportar, Me.tlrestar, Me.ToolStripSeparator7, Me.ToolStripSeparator6, Me.ToolStripButton9})
        Me.ToolStrip1.Location = New System.Drawing.Point(519, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(219, 39)
        Me.ToolStrip1.TabIndex = 214
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tlexportar
        '
        Me.tlexportar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VToolStripMenuItem, Me.VistaToolStripMenuItem, Me.IconosPequeñosToolStripMenuItem, Me.ListaToolStripMenuItem, Me.TileToolStripMenuItem})
        Me.tlexportar.Image = My.Resources.Resources.report_user
        Me.tlexportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlexportar.Name = "tlexportar"
        Me.tlexportar.Size = New System.Drawing.Size(77, 36)
        Me.tlexportar.Text = "Vista"
        Me.tlexportar.ToolTipText = "Exportar el Listado"
        '
        'VToolStripMenuItem
        '
        Me.VToolStripMenuItem.Name = "VToolStripMenuItem"
        Me.VToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.VToolStripMenuItem.Text = "Detalles"
        '
        'VistaToolStripMenuItem
        '
        Me.VistaToolStripMenuItem.Name = "VistaToolStripMenuItem"
        Me.VistaToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.VistaToolStripMenuItem.Text = "Iconos Grandes"
        '
        'IconosPequeñosToolStripMenuItem
        '
        Me.IconosPequeñosToolStripMenuItem.Name = "IconosPequeñosToolStripMenuItem"
        Me.IconosPequeñosToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.IconosPequeñosToolStripMenuItem.Text = "Iconos Pequeños"
        '
        'ListaToolStripMenuItem
        '
        Me.ListaToolStripMenuItem.Name = "ListaToolStripMenuItem"
        Me.ListaToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ListaToolStripMenuItem.Text = "Lista"
        '
        'TileToolStripMenuItem
        '
        Me.TileToolStripMenuItem.Name = "TileToolStripMenuItem"
        Me.TileToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.TileToolStripMenuItem.Text = "Tile"
        '
        'tlrestar
        '
        Me.tlrestar.Enabled = False
        Me.tlrestar.Image = My.Resources.Resources.ffirst
        Me.tlrestar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlrestar.Name = "tlrestar"
        Me.tlrestar.Size = New System.Drawing.Size(36, 36)
        Me.tlrestar.ToolTipText = "Regresa a la vista inicial"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.Image = My.Resources.Resources.door_out
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton9.ToolTipText = "Cerrar esta Ventana"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkGray
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.cmbramgo)
        Me.Panel3.Controls.Add(Me.lblloubica)
        Me.Panel3.Controls.Add(Me.Label38)
        Me.Panel3.Controls.Add(Me.lblprivilegio)
        Me.Panel3.Controls.Add(Me.date1)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.date2)
        Me.Panel3.Location = New System.Drawing.Point(3, 48)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(738, 26)
        Me.Panel3.TabIndex = 215
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.DarkGray
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 25)
        Me.Label5.TabIndex = 54
        Me.Label5.Text = "Periodo"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lbldetalla, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LvReportes, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 24)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(744, 437)
        Me.TableLayoutPanel3.TabIndex = 216
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 219.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lbltitulo, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ToolStrip1, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(738, 39)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'lbltitulo
        '
        Me.lbltitulo.BackColor = System.Drawing.Color.Transparent
        Me.lbltitulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbltitulo.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lbltitulo.ForeColor = System.Drawing.Color.Maroon
        Me.lbltitulo.Location = New System.Drawing.Point(3, 0)
        Me.lbltitulo.Name = "lbltitulo"
        Me.lbltitulo.Size = New System.Drawing.Size(513, 39)
        Me.lbltitulo.TabIndex = 314
        Me.lbltitulo.Text = "Datos de la Empresa"
        Me.lbltitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lbldondel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblinformate, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 80)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(738, 25)
        Me.TableLayoutPanel1.TabIndex = 216
        '
        'lbldondel
        '
        Me.lbldondel.BackColor = System.Drawing.Color.Transparent
        Me.lbldondel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbldondel.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lbldondel.ForeColor = System.Drawing.Color.Maroon
        Me.lbldondel.Location = New System.Drawing.Point(3, 0)
        Me.lbldondel.Name = "lbldondel"
        Me.lbldondel.Size = New System.Drawing.Size(124, 25)
        Me.lbldondel.TabIndex = 55
        Me.lbldondel.Text = "Main"
        Me.lbldondel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Reportes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 461)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Reportes"
        Me.Text = "Reportes Historicos"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ArchivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents LvReportes As System.Windows.Forms.ListView
    Friend WithEvents im1 As System.Windows.Forms.ImageList
    Friend WithEvents date2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents date1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents lbldetalla As System.Windows.Forms.Label
    Friend WithEvents lblprivilegio As System.Windows.Forms.Label
    Friend WithEvents lblloubica As System.Windows.Forms.Label
    Friend WithEvents lblinformate As System.Windows.Forms.Label
    Friend WithEvents cmbramgo As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
End Class
