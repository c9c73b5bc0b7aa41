<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class muebles
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtdescribe As System.Windows.Forms.TextBox
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents txtubica As System.Windows.Forms.TextBox
    Friend WithEvents l3 As System.Windows.Forms.Label
    Friend WithEvents txtcosto As System.Windows.Forms.TextBox
    Friend WithEvents btnguardar As System.Windows.Forms.Button
    Friend WithEvents lblllamada As System.Windows.Forms.Label
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtdescribe = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.txtubica = New System.Windows.Forms.TextBox()
        Me.l3 = New System.Windows.Forms.Label()
        Me.txtcosto = New System.Windows.Forms.TextBox()
        Me.btnguardar = New System.Windows.Forms.Button()
        Me.lblllamada = New System.Windows.Forms.Label()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Descripción"
        Me.txtdescribe.Name = "txtdescribe"
        Me.txtdescribe.Location = New System.Drawing.Point(400, 8)
        Me.txtdescribe.Size = New System.Drawing.Size(380, 23)
        Me.l2.Name = "l2"
        Me.l2.Location = New System.Drawing.Point(10, 38)
        Me.l2.Size = New System.Drawing.Size(380, 23)
        Me.l2.Text = "Ubicación"
        Me.txtubica.Name = "txtubica"
        Me.txtubica.Location = New System.Drawing.Point(400, 38)
        Me.txtubica.Size = New System.Drawing.Size(380, 23)
        Me.l3.Name = "l3"
        Me.l3.Location = New System.Drawing.Point(10, 68)
        Me.l3.Size = New System.Drawing.Size(380, 23)
        Me.l3.Text = "Costo"
        Me.txtcosto.Name = "txtcosto"
        Me.txtcosto.Location = New System.Drawing.Point(400, 68)
        Me.txtcosto.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Name = "btnguardar"
        Me.btnguardar.Location = New System.Drawing.Point(10, 98)
        Me.btnguardar.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Text = "Agregar"
        Me.lblllamada.Name = "lblllamada"
        Me.lblllamada.Location = New System.Drawing.Point(400, 98)
        Me.lblllamada.Size = New System.Drawing.Size(380, 23)
        Me.lblllamada.Text = ""
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 133)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtdescribe)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.txtubica)
        Me.Controls.Add(Me.l3)
        Me.Controls.Add(Me.txtcosto)
        Me.Controls.Add(Me.btnguardar)
        Me.Controls.Add(Me.lblllamada)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 448)
        Me.Name = "muebles"
        Me.Text = "Inventario de Equipos y Mobiliario"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
