<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class splash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(splash))
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblexplica = New System.Windows.Forms.Label()
        Me.lbltitle = New System.Windows.Forms.Label()
        Me.lblstuck = New System.Windows.Forms.Label()
        Me.lblfecha = New System.Windows.Forms.Label()
        Me.lblSeniatAuth = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblCopyright
        '
        Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyright.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.ForeColor = System.Drawing.Color.White
        Me.lblCopyright.Location = New System.Drawing.Point(12, 402)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(474, 18)
        Me.lblCopyright.TabIndex = 2
        Me.lblCopyright.Text = "Copyright"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Calibri", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Black
        Me.lblVersion.Location = New System.Drawing.Point(45, 241)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(150, 23)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "Versión {0}.{1:00}"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(23, 300)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(422, 21)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Licencia Registrada a:"
        '
        'lblexplica
        '
        Me.lblexplica.BackColor = System.Drawing.Color.Transparent
        Me.lblexplica.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexplica.ForeColor = System.Drawing.Color.White
        Me.lblexplica.Location = New System.Drawing.Point(23, 379)
        Me.lblexplica.Name = "lblexplica"
        Me.lblexplica.Size = New System.Drawing.Size(372, 17)
        Me.lblexplica.TabIndex = 11
        Me.lblexplica.Text = "Sin Licencia Original"
        '
        'lbltitle
        '
        Me.lbltitle.BackColor = System.Drawing.Color.Transparent
        Me.lbltitle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltitle.ForeColor = System.Drawing.Color.Yellow
        Me.lbltitle.Location = New System.Drawing.Point(23, 358)
        Me.lbltitle.Name = "lbltitle"
        Me.lbltitle.Size = New System.Drawing.Size(414, 21)
        Me.lbltitle.TabIndex = 10
        Me.lbltitle.Text = "Sin Licencia Original"
        '
        'lblstuck
        '
        Me.lblstuck.BackColor = System.Drawing.Color.Transparent
        Me.lblstuck.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstuck.ForeColor = System.Drawing.Color.White
        Me.lblstuck.Location = New System.Drawing.Point(24, 321)
        Me.lblstuck.Name = "lblstuck"
        Me.lblstuck.Size = New System.Drawing.Size(421, 20)
        Me.lblstuck.TabIndex = 8
        Me.lblstuck.Text = "Buscando Licenciamiento"
        '
        'lblfecha
        '
        Me.lblfecha.BackColor = System.Drawing.Color.Transparent
        Me.lblfecha.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfecha.ForeColor = System.Drawing.Color.White
        Me.lblfecha.Location = New System.Drawing.Point(24, 341)
        Me.lblfecha.Name = "lblfecha"
        Me.lblfecha.Size = New System.Drawing.Size(372, 17)
        Me.lblfecha.TabIndex = 9
        Me.lblfecha.Text = "Verificando"
        '
        'lblSeniatAuth
        '
        Me.lblSeniatAuth.BackColor = System.Drawing.Color.Transparent
        Me.lblSeniatAuth.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeniatAuth.ForeColor = System.Drawing.Color.Brown
        Me.lblSeniatAuth.Location = New System.Drawing.Point(23, 93)
        Me.lblSeniatAuth.Name = "lblSeniatAuth"
        Me.lblSeniatAuth.Size = New System.Drawing.Size(456, 18)
        Me.lblSeniatAuth.TabIndex = 15
        Me.lblSeniatAuth.Text = "Autorización SENIAT 1216245 - 00000027 DEL 19-03-2025"
        Me.lblSeniatAuth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'splash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Maroon
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(498, 429)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblSeniatAuth)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblexplica)
        Me.Controls.Add(Me.lbltitle)
        Me.Controls.Add(Me.lblstuck)
        Me.Controls.Add(Me.lblfecha)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblCopyright)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "splash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.Color.Maroon
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents lblexplica As Label
    Friend WithEvents lbltitle As Label
    Friend WithEvents lblstuck As Label
    Friend WithEvents lblfecha As Label
    Friend WithEvents lblSeniatAuth As Label
End Class
