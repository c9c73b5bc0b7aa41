<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EmiteRecibos
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Lbltiporecibo As System.Windows.Forms.Label
    Friend WithEvents LblNroDoc As System.Windows.Forms.Label
    Friend WithEvents LblFechaEmite As System.Windows.Forms.Label
    Friend WithEvents LblHora As System.Windows.Forms.Label
    Friend WithEvents LblIdCliente As System.Windows.Forms.Label
    Friend WithEvents LblNClientes As System.Windows.Forms.Label
    Friend WithEvents LblRifCliente As System.Windows.Forms.Label
    Friend WithEvents lblconcepto As System.Windows.Forms.Label
    Friend WithEvents LblMoneda As System.Windows.Forms.Label
    Friend WithEvents LblTasaCambio As System.Windows.Forms.Label
    Friend WithEvents LblTotalRecibo As System.Windows.Forms.Label
    Friend WithEvents LblUsuario As System.Windows.Forms.Label
    Friend WithEvents LblEquipo As System.Windows.Forms.Label
    Friend WithEvents lblPedidoInterno As System.Windows.Forms.Label
    Friend WithEvents btncerrar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Lbltiporecibo = New System.Windows.Forms.Label()
        Me.LblNroDoc = New System.Windows.Forms.Label()
        Me.LblFechaEmite = New System.Windows.Forms.Label()
        Me.LblHora = New System.Windows.Forms.Label()
        Me.LblIdCliente = New System.Windows.Forms.Label()
        Me.LblNClientes = New System.Windows.Forms.Label()
        Me.LblRifCliente = New System.Windows.Forms.Label()
        Me.lblconcepto = New System.Windows.Forms.Label()
        Me.LblMoneda = New System.Windows.Forms.Label()
        Me.LblTasaCambio = New System.Windows.Forms.Label()
        Me.LblTotalRecibo = New System.Windows.Forms.Label()
        Me.LblUsuario = New System.Windows.Forms.Label()
        Me.LblEquipo = New System.Windows.Forms.Label()
        Me.lblPedidoInterno = New System.Windows.Forms.Label()
        Me.btncerrar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Lbltiporecibo.Name = "Lbltiporecibo"
        Me.Lbltiporecibo.Location = New System.Drawing.Point(10, 8)
        Me.Lbltiporecibo.Size = New System.Drawing.Size(380, 23)
        Me.Lbltiporecibo.Text = ""
        Me.LblNroDoc.Name = "LblNroDoc"
        Me.LblNroDoc.Location = New System.Drawing.Point(400, 8)
        Me.LblNroDoc.Size = New System.Drawing.Size(380, 23)
        Me.LblNroDoc.Text = ""
        Me.LblFechaEmite.Name = "LblFechaEmite"
        Me.LblFechaEmite.Location = New System.Drawing.Point(10, 38)
        Me.LblFechaEmite.Size = New System.Drawing.Size(380, 23)
        Me.LblFechaEmite.Text = ""
        Me.LblHora.Name = "LblHora"
        Me.LblHora.Location = New System.Drawing.Point(400, 38)
        Me.LblHora.Size = New System.Drawing.Size(380, 23)
        Me.LblHora.Text = ""
        Me.LblIdCliente.Name = "LblIdCliente"
        Me.LblIdCliente.Location = New System.Drawing.Point(10, 68)
        Me.LblIdCliente.Size = New System.Drawing.Size(380, 23)
        Me.LblIdCliente.Text = ""
        Me.LblNClientes.Name = "LblNClientes"
        Me.LblNClientes.Location = New System.Drawing.Point(400, 68)
        Me.LblNClientes.Size = New System.Drawing.Size(380, 23)
        Me.LblNClientes.Text = ""
        Me.LblRifCliente.Name = "LblRifCliente"
        Me.LblRifCliente.Location = New System.Drawing.Point(10, 98)
        Me.LblRifCliente.Size = New System.Drawing.Size(380, 23)
        Me.LblRifCliente.Text = ""
        Me.lblconcepto.Name = "lblconcepto"
        Me.lblconcepto.Location = New System.Drawing.Point(400, 98)
        Me.lblconcepto.Size = New System.Drawing.Size(380, 23)
        Me.lblconcepto.Text = ""
        Me.LblMoneda.Name = "LblMoneda"
        Me.LblMoneda.Location = New System.Drawing.Point(10, 128)
        Me.LblMoneda.Size = New System.Drawing.Size(380, 23)
        Me.LblMoneda.Text = ""
        Me.LblTasaCambio.Name = "LblTasaCambio"
        Me.LblTasaCambio.Location = New System.Drawing.Point(400, 128)
        Me.LblTasaCambio.Size = New System.Drawing.Size(380, 23)
        Me.LblTasaCambio.Text = ""
        Me.LblTotalRecibo.Name = "LblTotalRecibo"
        Me.LblTotalRecibo.Location = New System.Drawing.Point(10, 158)
        Me.LblTotalRecibo.Size = New System.Drawing.Size(380, 23)
        Me.LblTotalRecibo.Text = ""
        Me.LblUsuario.Name = "LblUsuario"
        Me.LblUsuario.Location = New System.Drawing.Point(400, 158)
        Me.LblUsuario.Size = New System.Drawing.Size(380, 23)
        Me.LblUsuario.Text = ""
        Me.LblEquipo.Name = "LblEquipo"
        Me.LblEquipo.Location = New System.Drawing.Point(10, 188)
        Me.LblEquipo.Size = New System.Drawing.Size(380, 23)
        Me.LblEquipo.Text = ""
        Me.lblPedidoInterno.Name = "lblPedidoInterno"
        Me.lblPedidoInterno.Location = New System.Drawing.Point(400, 188)
        Me.lblPedidoInterno.Size = New System.Drawing.Size(380, 23)
        Me.lblPedidoInterno.Text = ""
        Me.btncerrar.Name = "btncerrar"
        Me.btncerrar.Location = New System.Drawing.Point(10, 218)
        Me.btncerrar.Size = New System.Drawing.Size(380, 23)
        Me.btncerrar.Text = "Cerrar"
        Me.Controls.Add(Me.Lbltiporecibo)
        Me.Controls.Add(Me.LblNroDoc)
        Me.Controls.Add(Me.LblFechaEmite)
        Me.Controls.Add(Me.LblHora)
        Me.Controls.Add(Me.LblIdCliente)
        Me.Controls.Add(Me.LblNClientes)
        Me.Controls.Add(Me.LblRifCliente)
        Me.Controls.Add(Me.lblconcepto)
        Me.Controls.Add(Me.LblMoneda)
        Me.Controls.Add(Me.LblTasaCambio)
        Me.Controls.Add(Me.LblTotalRecibo)
        Me.Controls.Add(Me.LblUsuario)
        Me.Controls.Add(Me.LblEquipo)
        Me.Controls.Add(Me.lblPedidoInterno)
        Me.Controls.Add(Me.btncerrar)
        Me.ClientSize = New System.Drawing.Size(790, 263)
        Me.Name = "EmiteRecibos"
        Me.Text = "Recibo"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
