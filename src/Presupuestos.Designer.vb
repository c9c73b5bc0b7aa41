<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Presupuestos
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtrif As System.Windows.Forms.TextBox
    Friend WithEvents l3 As System.Windows.Forms.Label
    Friend WithEvents txtcliente As System.Windows.Forms.TextBox
    Friend WithEvents l4 As System.Windows.Forms.Label
    Friend WithEvents txtdir As System.Windows.Forms.TextBox
    Friend WithEvents l5 As System.Windows.Forms.Label
    Friend WithEvents txttel As System.Windows.Forms.TextBox
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents txtcodigo As System.Windows.Forms.TextBox
    Friend WithEvents btnquitar As System.Windows.Forms.Button
    Friend WithEvents btnguardar As System.Windows.Forms.Button
    Friend WithEvents btnimprimir As System.Windows.Forms.Button
    Friend WithEvents db1 As System.Windows.Forms.DataGridView
    Friend WithEvents lbltotal As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtrif = New System.Windows.Forms.TextBox()
        Me.l3 = New System.Windows.Forms.Label()
        Me.txtcliente = New System.Windows.Forms.TextBox()
        Me.l4 = New System.Windows.Forms.Label()
        Me.txtdir = New System.Windows.Forms.TextBox()
        Me.l5 = New System.Windows.Forms.Label()
        Me.txttel = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.txtcodigo = New System.Windows.Forms.TextBox()
        Me.btnquitar = New System.Windows.Forms.Button()
        Me.btnguardar = New System.Windows.Forms.Button()
        Me.btnimprimir = New System.Windows.Forms.Button()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.lbltotal = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 13)
        Me.l1.Size = New System.Drawing.Size(60, 23)
        Me.l1.Text = "RIF"
        Me.txtrif.Name = "txtrif"
        Me.txtrif.Location = New System.Drawing.Point(70, 10)
        Me.txtrif.Size = New System.Drawing.Size(130, 23)
        Me.l3.Name = "l3"
        Me.l3.Location = New System.Drawing.Point(210, 13)
        Me.l3.Size = New System.Drawing.Size(60, 23)
        Me.l3.Text = "Cliente"
        Me.txtcliente.Name = "txtcliente"
        Me.txtcliente.Location = New System.Drawing.Point(270, 10)
        Me.txtcliente.Size = New System.Drawing.Size(300, 23)
        Me.l4.Name = "l4"
        Me.l4.Location = New System.Drawing.Point(10, 43)
        Me.l4.Size = New System.Drawing.Size(60, 23)
        Me.l4.Text = "Dirección"
        Me.txtdir.Name = "txtdir"
        Me.txtdir.Location = New System.Drawing.Point(70, 40)
        Me.txtdir.Size = New System.Drawing.Size(500, 23)
        Me.l5.Name = "l5"
        Me.l5.Location = New System.Drawing.Point(580, 43)
        Me.l5.Size = New System.Drawing.Size(60, 23)
        Me.l5.Text = "Teléfono"
        Me.txttel.Name = "txttel"
        Me.txttel.Location = New System.Drawing.Point(640, 40)
        Me.txttel.Size = New System.Drawing.Size(140, 23)
        Me.l2.Name = "l2"
        Me.l2.Location = New System.Drawing.Point(10, 73)
        Me.l2.Size = New System.Drawing.Size(60, 23)
        Me.l2.Text = "Código"
        Me.txtcodigo.Name = "txtcodigo"
        Me.txtcodigo.Location = New System.Drawing.Point(70, 70)
        Me.txtcodigo.Size = New System.Drawing.Size(130, 23)
        Me.btnquitar.Name = "btnquitar"
        Me.btnquitar.Location = New System.Drawing.Point(210, 69)
        Me.btnquitar.Size = New System.Drawing.Size(120, 25)
        Me.btnquitar.Text = "Quitar línea"
        Me.btnguardar.Name = "btnguardar"
        Me.btnguardar.Location = New System.Drawing.Point(340, 69)
        Me.btnguardar.Size = New System.Drawing.Size(120, 25)
        Me.btnguardar.Text = "Guardar"
        Me.btnimprimir.Name = "btnimprimir"
        Me.btnimprimir.Location = New System.Drawing.Point(470, 69)
        Me.btnimprimir.Size = New System.Drawing.Size(120, 25)
        Me.btnimprimir.Text = "Imprimir"
        Me.db1.Name = "db1"
        Me.db1.Location = New System.Drawing.Point(10, 103)
        Me.db1.Size = New System.Drawing.Size(770, 280)
        Me.lbltotal.Name = "lbltotal"
        Me.lbltotal.Location = New System.Drawing.Point(10, 390)
        Me.lbltotal.Size = New System.Drawing.Size(770, 23)
        Me.lbltotal.Text = ""
        Me.db1.AllowUserToAddRows = False
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtrif)
        Me.Controls.Add(Me.l3)
        Me.Controls.Add(Me.txtcliente)
        Me.Controls.Add(Me.l4)
        Me.Controls.Add(Me.txtdir)
        Me.Controls.Add(Me.l5)
        Me.Controls.Add(Me.txttel)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.txtcodigo)
        Me.Controls.Add(Me.btnquitar)
        Me.Controls.Add(Me.btnguardar)
        Me.Controls.Add(Me.btnimprimir)
        Me.Controls.Add(Me.db1)
        Me.Controls.Add(Me.lbltotal)
        Me.ClientSize = New System.Drawing.Size(790, 420)
        Me.Name = "Presupuestos"
        Me.Text = "Cotizaciones y Presupuestos"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
