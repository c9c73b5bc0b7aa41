<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CajaMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CajaMain))
        Me.gpmain = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtIdCaja = New System.Windows.Forms.TextBox()
        Me.TxtNombreCaja = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.opl1 = New System.Windows.Forms.OpenFileDialog()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Db1 = New System.Windows.Forms.DataGridView()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TxtSaldoC = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtSaldoB = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtSaldoA = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlnew = New System.Windows.Forms.ToolStripButton()
        Me.tledit = New System.Windows.Forms.ToolStripButton()
        Me.tlkill = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.LblIdCaja = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlcancel = New System.Windows.Forms.ToolStripButton()
        Me.tlsave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.gpParanetros = New System.Windows.Forms.GroupBox()
        Me.TxtTurnoFin = New System.Windows.Forms.TextBox()
        Me.TxtTurnoInicia = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtStatus = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtOperador = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.gpmain.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Db1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.gpParanetros.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpmain
        '
        Me.gpmain.Controls.Add(Me.Label4)
        Me.gpmain.Controls.Add(Me.TxtIdCaja)
        Me.gpmain.Controls.Add(Me.TxtNombreCaja)
        Me.gpmain.Controls.Add(Me.Label3)
        Me.gpmain.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gpmain.Location = New System.Drawing.Point(12, 42)
        Me.gpmain.Name = "gpmain"
        Me.gpmain.Size = New System.Drawing.Size(464, 84)
        Me.gpmain.TabIndex = 2
        Me.gpmain.TabStop = False
        Me.gpmain.Text = "Detalles de Estación"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(112, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 17)
        Me.Label4.TabIndex = 79
        Me.Label4.Text = "Id"
        '
        'TxtIdCaja
        '
        Me.TxtIdCaja.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.TxtIdCaja.Location = New System.Drawing.Point(141, 49)
        Me.TxtIdCaja.MaxLength = 2
        Me.TxtIdCaja.Name = "TxtIdCaja"
        Me.TxtIdCaja.ReadOnly = True
        Me.TxtIdCaja.Size = New System.Drawing.Size(66, 25)
        Me.TxtIdCaja.TabIndex = 78
        '
        'TxtNombreCaja
        '
        Me.TxtNombreCaja.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.TxtNombreCaja.Location = New System.Drawing.Point(141, 23)
        Me.TxtNombreCaja.MaxLength = 30
        Me.TxtNombreCaja.Name = "TxtNombreCaja"
        Me.TxtNombreCaja.ReadOnly = True
        Me.TxtNombreCaja.Size = New System.Drawing.Size(288, 25)
        Me.TxtNombreCaja.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(78, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 17)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "Nombre"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 492.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Db1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 24)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(771, 391)
        Me.TableLayoutPanel1.TabIndex = 226
        '
        'Db1
        '
        Me.Db1.AllowUserToAddRows = False
        Me.Db1.AllowUserToDeleteRows = False
        Me.Db1.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.Db1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Db1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6})
        Me.Db1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Db1.Location = New System.Drawing.Point(3, 3)
        Me.Db1.MultiSelect = False
        Me.Db1.Name = "Db1"
        Me.Db1.ReadOnly = True
        Me.Db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Db1.Size = New System.Drawing.Size(273, 385)
        Me.Db1.TabIndex = 1
        '
        'Column6
        '
        Me.Column6.HeaderText = "Cantidad"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Controls.Add(Me.gpParanetros)
        Me.Panel1.Controls.Add(Me.gpmain)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(282, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(486, 385)
        Me.Panel1.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtSaldoC)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TxtSaldoB)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TxtSaldoA)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 132)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(464, 117)
        Me.GroupBox1.TabIndex = 80
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Fondos de Estación"
        '
        'TxtSaldoC
        '
        Me.TxtSaldoC.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.TxtSaldoC.Location = New System.Drawing.Point(171, 86)
        Me.TxtSaldoC.MaxLength = 12
        Me.TxtSaldoC.Name = "TxtSaldoC"
        Me.TxtSaldoC.ReadOnly = True
        Me.TxtSaldoC.Size = New System.Drawing.Size(118, 25)
        Me.TxtSaldoC.TabIndex = 54
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label8.Location = New System.Drawing.Point(41, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(124, 23)
        Me.Label8.TabIndex = 55
        Me.Label8.Text = "Saldo A"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSaldoB
        '
        Me.TxtSaldoB.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.TxtSaldoB.Location = New System.Drawing.Point(171, 55)
        Me.TxtSaldoB.MaxLength = 12
        Me.TxtSaldoB.Name = "TxtSaldoB"
        Me.TxtSaldoB.ReadOnly = True
        Me.TxtSaldoB.Size = New System.Drawing.Size(118, 25)
        Me.TxtSaldoB.TabIndex = 52
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(41, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 23)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "Saldo A"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtSaldoA
        '
        Me.TxtSaldoA.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.TxtSaldoA.Location = New System.Drawing.Point(171, 24)
        Me.TxtSaldoA.MaxLength = 12
        Me.TxtSaldoA.Name = "TxtSaldoA"
        Me.TxtSaldoA.ReadOnly = True
        Me.TxtSaldoA.Size = New System.Drawing.Size(118, 25)
        Me.TxtSaldoA.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label7.Location = New System.Drawing.Point(41, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(124, 23)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "Saldo A"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlnew, Me.tledit, Me.tlkill, Me.ToolStripSeparator6, Me.ToolStripLabel1, Me.LblIdCaja, Me.ToolStripSeparator1, Me.tlcancel, Me.tlsave, Me.ToolStripSeparator4, Me.ToolStripButton7})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(486, 39)
        Me.ToolStrip1.TabIndex = 222
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tlnew
        '
        Me.tlnew.Image = My.Resources.Resources.page_white
        Me.tlnew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlnew.Name = "tlnew"
        Me.tlnew.Size = New System.Drawing.Size(36, 36)
        Me.tlnew.ToolTipText = "Nueva caja"
        '
        'tledit
        '
        Me.tledit.Enabled = False
        Me.tledit.Image = My.Resources.Resources.style_edit
        Me.tledit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tledit.Name = "tledit"
        Me.tledit.Size = New System.Drawing.Size(36, 36)
        Me.tledit.ToolTipText = "Editar caja"
        '
        'tlkill
        '
        Me.tlkill.Enabled = False
        Me.tlkill.Image = My.Resources.Resources.cross
        Me.tlkill.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlkill.Name = "tlkill"
        Me.tlkill.Size = New System.Drawing.Size(36, 36)
        Me.tlkill.ToolTipText = "Eliminar caja"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(65, 36)
        Me.ToolStripLabel1.Text = "ID Estación"
        '
        'LblIdCaja
        '
        Me.LblIdCaja.AutoSize = False
        Me.LblIdCaja.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LblIdCaja.ForeColor = System.Drawing.Color.Navy
        Me.LblIdCaja.Name = "LblIdCaja"
        Me.LblIdCaja.Size = New System.Drawing.Size(40, 36)
        Me.LblIdCaja.Text = "0"
        Me.LblIdCaja.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'tlcancel
        '
        Me.tlcancel.Enabled = False
        Me.tlcancel.Image = My.Resources.Resources.diskcancel
        Me.tlcancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlcancel.Name = "tlcancel"
        Me.tlcancel.Size = New System.Drawing.Size(89, 36)
        Me.tlcancel.Text = "Cancelar"
        Me.tlcancel.ToolTipText = "Cancelar cambios"
        '
        'tlsave
        '
        Me.tlsave.Enabled = False
        Me.tlsave.Image = My.Resources.Resources.disk
        Me.tlsave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsave.Name = "tlsave"
        Me.tlsave.Size = New System.Drawing.Size(100, 36)
        Me.tlsave.Text = "Almacenar"
        Me.tlsave.ToolTipText = "Almacenar cambios"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Image = My.Resources.Resources.door_out
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton7.ToolTipText = "Salir de este módulo"
        '
        'gpParanetros
        '
        Me.gpParanetros.Controls.Add(Me.TxtTurnoFin)
        Me.gpParanetros.Controls.Add(Me.TxtTurnoInicia)
        Me.gpParanetros.Controls.Add(Me.Label6)
        Me.gpParanetros.Controls.Add(Me.TxtStatus)
        Me.gpParanetros.Controls.Add(Me.Label5)
        Me.gpParanetros.Controls.Add(Me.TxtOperador)
        Me.gpParanetros.Controls.Add(Me.Label1)
        Me.gpParanetros.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gpParanetros.Location = New System.Drawing.Point(12, 255)
        Me.gpParanetros.Name = "gpParanetros"
        Me.gpParanetros.Size = New System.Drawing.Size(464, 122)
        Me.gpParanetros.TabIndex = 78
        Me.gpParanetros.TabStop = False
        Me.gpParanetros.Text = "Operador de turno"
        '
        'TxtTurnoFin
        '
        Me.TxtTurnoFin.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.TxtTurnoFin.Location = New System.Drawing.Point(294, 86)
        Me.TxtTurnoFin.MaxLength = 30
        Me.TxtTurnoFin.Name = "TxtTurnoFin"
        Me.TxtTurnoFin.ReadOnly = True
        Me.TxtTurnoFin.Size = New System.Drawing.Size(135, 25)
        Me.TxtTurnoFin.TabIndex = 86
        '
        'TxtTurnoInicia
        '
        Me.TxtTurnoInicia.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.TxtTurnoInicia.Location = New System.Drawing.Point(141, 86)
        Me.TxtTurnoInicia.MaxLength = 30
        Me.TxtTurnoInicia.Name = "TxtTurnoInicia"
        Me.TxtTurnoInicia.ReadOnly = True
        Me.TxtTurnoInicia.Size = New System.Drawing.Size(135, 25)
        Me.TxtTurnoInicia.TabIndex = 85
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label6.Location = New System.Drawing.Point(31, 89)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 17)
        Me.Label6.TabIndex = 84
        Me.Label6.Text = "Datos del Turno"
        '
        'TxtStatus
        '
        Me.TxtStatus.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.TxtStatus.Location = New System.Drawing.Point(141, 55)
        Me.TxtStatus.MaxLength = 30
        Me.TxtStatus.Name = "TxtStatus"
        Me.TxtStatus.ReadOnly = True
        Me.TxtStatus.Size = New System.Drawing.Size(288, 25)
        Me.TxtStatus.TabIndex = 83
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(14, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 17)
        Me.Label5.TabIndex = 82
        Me.Label5.Text = "Status de Operador"
        '
        'TxtOperador
        '
        Me.TxtOperador.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.TxtOperador.Location = New System.Drawing.Point(141, 24)
        Me.TxtOperador.MaxLength = 30
        Me.TxtOperador.Name = "TxtOperador"
        Me.TxtOperador.ReadOnly = True
        Me.TxtOperador.Size = New System.Drawing.Size(288, 25)
        Me.TxtOperador.TabIndex = 81
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(23, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 17)
        Me.Label1.TabIndex = 80
        Me.Label1.Text = "Usuario de Turno"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.SalirToolStripMenuItem.Text = "&Salir"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "Archivo"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(771, 24)
        Me.MenuStrip1.TabIndex = 225
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'CajaMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 415)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CajaMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edición de Estaciones"
        Me.gpmain.ResumeLayout(False)
        Me.gpmain.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.Db1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gpParanetros.ResumeLayout(False)
        Me.gpParanetros.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gpmain As System.Windows.Forms.GroupBox
    Friend WithEvents TxtNombreCaja As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents opl1 As OpenFileDialog
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Db1 As DataGridView
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tlnew As ToolStripButton
    Friend WithEvents tledit As ToolStripButton
    Friend WithEvents tlkill As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tlcancel As ToolStripButton
    Friend WithEvents tlsave As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents LblIdCaja As ToolStripLabel
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ArchivoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ToolStripButton7 As ToolStripButton
    Friend WithEvents Label4 As Label
    Friend WithEvents TxtIdCaja As TextBox
    Friend WithEvents TxtOperador As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents gpParanetros As GroupBox
    Friend WithEvents TxtStatus As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TxtTurnoInicia As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TxtSaldoA As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TxtSaldoC As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TxtSaldoB As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TxtTurnoFin As TextBox
End Class
