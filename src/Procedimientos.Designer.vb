<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Procedimientos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Procedimientos))
        Me.lblIdPaciente = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TlIncluir = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolHead = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.TxtIntervencion = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtCliente = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txtci = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtCartaAval = New System.Windows.Forms.TextBox()
        Me.TxtSeguro = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtDateEmite = New System.Windows.Forms.DateTimePicker()
        Me.TxtDateVence = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblCartaAvalOriginal = New System.Windows.Forms.Label()
        Me.lblHistoriaNro = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ToolHead.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblIdPaciente
        '
        Me.lblIdPaciente.BackColor = System.Drawing.Color.Transparent
        Me.lblIdPaciente.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdPaciente.ForeColor = System.Drawing.Color.DimGray
        Me.lblIdPaciente.Location = New System.Drawing.Point(409, 56)
        Me.lblIdPaciente.Name = "lblIdPaciente"
        Me.lblIdPaciente.Size = New System.Drawing.Size(112, 29)
        Me.lblIdPaciente.TabIndex = 315
        Me.lblIdPaciente.Text = "0"
        Me.lblIdPaciente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(314, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 29)
        Me.Label3.TabIndex = 314
        Me.Label3.Text = "Id Paciente"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TlIncluir
        '
        Me.TlIncluir.ForeColor = System.Drawing.Color.White
        Me.TlIncluir.Image = Global.Clinicas.My.Resources.Resources.add
        Me.TlIncluir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlIncluir.Name = "TlIncluir"
        Me.TlIncluir.Size = New System.Drawing.Size(165, 36)
        Me.TlIncluir.Text = "Almacenar Datos"
        Me.TlIncluir.ToolTipText = "Almacena los datos del seguro"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(207, 36)
        Me.ToolStripLabel1.Text = "Ingrese los datos requeridos"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = Global.Clinicas.My.Resources.Resources.keyboard
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton1.ToolTipText = "Modificar Tasa de Cambio"
        '
        'ToolHead
        '
        Me.ToolHead.BackColor = System.Drawing.Color.SlateGray
        Me.ToolHead.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolHead.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolHead.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolHead.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripLabel1, Me.ToolStripSeparator1, Me.TlIncluir, Me.ToolStripSeparator3, Me.ToolStripButton2})
        Me.ToolHead.Location = New System.Drawing.Point(0, 0)
        Me.ToolHead.Name = "ToolHead"
        Me.ToolHead.Size = New System.Drawing.Size(764, 39)
        Me.ToolHead.TabIndex = 313
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton2.Image = Global.Clinicas.My.Resources.Resources.door_out
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(75, 36)
        Me.ToolStripButton2.Text = "Salir"
        Me.ToolStripButton2.ToolTipText = "Regresar"
        '
        'TxtIntervencion
        '
        Me.TxtIntervencion.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtIntervencion.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.TxtIntervencion.Location = New System.Drawing.Point(193, 161)
        Me.TxtIntervencion.MaxLength = 100
        Me.TxtIntervencion.Name = "TxtIntervencion"
        Me.TxtIntervencion.Size = New System.Drawing.Size(528, 29)
        Me.TxtIntervencion.TabIndex = 295
        Me.TxtIntervencion.Text = "CARACAS DISTRITO CAPITAL"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(69, 161)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 29)
        Me.Label2.TabIndex = 306
        Me.Label2.Text = "Intervención"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtCliente
        '
        Me.TxtCliente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCliente.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.TxtCliente.Location = New System.Drawing.Point(193, 91)
        Me.TxtCliente.MaxLength = 140
        Me.TxtCliente.Name = "TxtCliente"
        Me.TxtCliente.ReadOnly = True
        Me.TxtCliente.Size = New System.Drawing.Size(464, 29)
        Me.TxtCliente.TabIndex = 294
        Me.TxtCliente.Text = "PEDRO PEREZ"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(69, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 29)
        Me.Label1.TabIndex = 302
        Me.Label1.Text = "Nombre Paciente"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Txtci
        '
        Me.Txtci.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txtci.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Txtci.Location = New System.Drawing.Point(193, 56)
        Me.Txtci.MaxLength = 22
        Me.Txtci.Name = "Txtci"
        Me.Txtci.ReadOnly = True
        Me.Txtci.Size = New System.Drawing.Size(115, 29)
        Me.Txtci.TabIndex = 293
        Me.Txtci.Text = "J000000000"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DimGray
        Me.Label9.Location = New System.Drawing.Point(69, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(118, 29)
        Me.Label9.TabIndex = 317
        Me.Label9.Text = "Cedula Paciente"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(69, 126)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 29)
        Me.Label5.TabIndex = 319
        Me.Label5.Text = "Carta Aval"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtCartaAval
        '
        Me.TxtCartaAval.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCartaAval.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.TxtCartaAval.Location = New System.Drawing.Point(193, 126)
        Me.TxtCartaAval.MaxLength = 22
        Me.TxtCartaAval.Name = "TxtCartaAval"
        Me.TxtCartaAval.Size = New System.Drawing.Size(115, 29)
        Me.TxtCartaAval.TabIndex = 318
        Me.TxtCartaAval.Text = "J000000000"
        '
        'TxtSeguro
        '
        Me.TxtSeguro.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtSeguro.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.TxtSeguro.Location = New System.Drawing.Point(193, 196)
        Me.TxtSeguro.MaxLength = 100
        Me.TxtSeguro.Name = "TxtSeguro"
        Me.TxtSeguro.Size = New System.Drawing.Size(528, 29)
        Me.TxtSeguro.TabIndex = 320
        Me.TxtSeguro.Text = "CARACAS DISTRITO CAPITAL"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(69, 196)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(118, 29)
        Me.Label10.TabIndex = 321
        Me.Label10.Text = "Seguro"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(69, 231)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(118, 29)
        Me.Label11.TabIndex = 322
        Me.Label11.Text = "Fecha Emisión"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtDateEmite
        '
        Me.TxtDateEmite.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDateEmite.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.TxtDateEmite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TxtDateEmite.Location = New System.Drawing.Point(193, 231)
        Me.TxtDateEmite.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.TxtDateEmite.Name = "TxtDateEmite"
        Me.TxtDateEmite.Size = New System.Drawing.Size(143, 29)
        Me.TxtDateEmite.TabIndex = 323
        '
        'TxtDateVence
        '
        Me.TxtDateVence.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDateVence.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.TxtDateVence.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TxtDateVence.Location = New System.Drawing.Point(193, 266)
        Me.TxtDateVence.MinDate = New Date(2007, 12, 1, 0, 0, 0, 0)
        Me.TxtDateVence.Name = "TxtDateVence"
        Me.TxtDateVence.Size = New System.Drawing.Size(143, 29)
        Me.TxtDateVence.TabIndex = 325
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(33, 266)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(154, 29)
        Me.Label4.TabIndex = 324
        Me.Label4.Text = "Fecha de Vencimiento"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Bold)
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = Global.Clinicas.My.Resources.Resources.accept
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(152, 320)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(464, 66)
        Me.Button1.TabIndex = 301
        Me.Button1.Text = "Aceptar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblCartaAvalOriginal
        '
        Me.lblCartaAvalOriginal.BackColor = System.Drawing.Color.Transparent
        Me.lblCartaAvalOriginal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCartaAvalOriginal.ForeColor = System.Drawing.Color.DimGray
        Me.lblCartaAvalOriginal.Location = New System.Drawing.Point(640, 373)
        Me.lblCartaAvalOriginal.Name = "lblCartaAvalOriginal"
        Me.lblCartaAvalOriginal.Size = New System.Drawing.Size(112, 29)
        Me.lblCartaAvalOriginal.TabIndex = 326
        Me.lblCartaAvalOriginal.Text = "0"
        Me.lblCartaAvalOriginal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCartaAvalOriginal.Visible = False
        '
        'lblHistoriaNro
        '
        Me.lblHistoriaNro.BackColor = System.Drawing.Color.Transparent
        Me.lblHistoriaNro.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHistoriaNro.ForeColor = System.Drawing.Color.DimGray
        Me.lblHistoriaNro.Location = New System.Drawing.Point(640, 56)
        Me.lblHistoriaNro.Name = "lblHistoriaNro"
        Me.lblHistoriaNro.Size = New System.Drawing.Size(112, 29)
        Me.lblHistoriaNro.TabIndex = 328
        Me.lblHistoriaNro.Text = "0"
        Me.lblHistoriaNro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DimGray
        Me.Label7.Location = New System.Drawing.Point(521, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(107, 29)
        Me.Label7.TabIndex = 327
        Me.Label7.Text = "Historia Nro."
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Procedimientos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 411)
        Me.Controls.Add(Me.lblHistoriaNro)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblCartaAvalOriginal)
        Me.Controls.Add(Me.TxtDateVence)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TxtDateEmite)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TxtSeguro)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtCartaAval)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblIdPaciente)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ToolHead)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TxtIntervencion)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtCliente)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Txtci)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Procedimientos"
        Me.Text = "Procedimientos con Seguro"
        Me.ToolHead.ResumeLayout(False)
        Me.ToolHead.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblIdPaciente As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TlIncluir As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolHead As ToolStrip
    Friend WithEvents TxtIntervencion As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TxtCliente As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Txtci As TextBox
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents Label9 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TxtCartaAval As TextBox
    Friend WithEvents TxtSeguro As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents TxtDateEmite As DateTimePicker
    Friend WithEvents TxtDateVence As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents lblCartaAvalOriginal As Label
    Friend WithEvents lblHistoriaNro As Label
    Friend WithEvents Label7 As Label
End Class
