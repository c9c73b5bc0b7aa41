<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ventas
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ProcesarVentaFacturarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MonedaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnMonedaAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnMonedaBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtRif = New System.Windows.Forms.TextBox()
        Me.LblNcliente = New System.Windows.Forms.TextBox()
        Me.TxtDirv = New System.Windows.Forms.TextBox()
        Me.TxtTelV = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtsearch = New System.Windows.Forms.TextBox()
        Me.lstBuscar = New System.Windows.Forms.ListBox()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.lbltasa = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LBLSUBtotal = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbldpor = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbldesc = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblprr = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblrecarga = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblimpuestos = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lbligtf = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblTotalTerceros = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Lbltotalventa = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lbltotalatercerosmas = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblmoneda = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblpedido = New System.Windows.Forms.Label()
        Me.lblb1 = New System.Windows.Forms.Label()
        Me.lblb2 = New System.Windows.Forms.Label()
        Me.lblb3 = New System.Windows.Forms.Label()
        Me.lblb4 = New System.Windows.Forms.Label()
        Me.lblex = New System.Windows.Forms.Label()
        Me.lbli1 = New System.Windows.Forms.Label()
        Me.lbli2 = New System.Windows.Forms.Label()
        Me.lbli3 = New System.Windows.Forms.Label()
        Me.lblB1T = New System.Windows.Forms.Label()
        Me.lblb2T = New System.Windows.Forms.Label()
        Me.lblb3T = New System.Windows.Forms.Label()
        Me.lblb4T = New System.Windows.Forms.Label()
        Me.lblexT = New System.Windows.Forms.Label()
        Me.lbli1T = New System.Windows.Forms.Label()
        Me.lbli2T = New System.Windows.Forms.Label()
        Me.lbli3T = New System.Windows.Forms.Label()
        Me.lbltotAterceros = New System.Windows.Forms.Label()
        Me.lbldesproTot = New System.Windows.Forms.Label()
        Me.lblQtyPiezas = New System.Windows.Forms.Label()
        Me.lbltotcosto = New System.Windows.Forms.Label()
        Me.lblnlote = New System.Windows.Forms.Label()
        Me.lblfechalote = New System.Windows.Forms.Label()
        Me.lbliva = New System.Windows.Forms.Label()
        Me.lblislr = New System.Windows.Forms.Label()
        Me.lblivaret = New System.Windows.Forms.Label()
        Me.lblidcl = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.db1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcesarVentaFacturarToolStripMenuItem, Me.MonedaToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.ProcesarVentaFacturarToolStripMenuItem.Name = "ProcesarVentaFacturarToolStripMenuItem"
        Me.ProcesarVentaFacturarToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.ProcesarVentaFacturarToolStripMenuItem.Text = "Procesar venta (Facturar)"
        Me.MonedaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnMonedaAToolStripMenuItem, Me.EnMonedaBToolStripMenuItem})
        Me.MonedaToolStripMenuItem.Name = "MonedaToolStripMenuItem"
        Me.MonedaToolStripMenuItem.Text = "Moneda"
        Me.EnMonedaAToolStripMenuItem.Name = "EnMonedaAToolStripMenuItem"
        Me.EnMonedaBToolStripMenuItem.Name = "EnMonedaBToolStripMenuItem"
        '
        'Cliente
        '
        Me.Label1.Location = New System.Drawing.Point(10, 33)
        Me.Label1.Size = New System.Drawing.Size(60, 20)
        Me.Label1.Text = "Cliente"
        Me.TxtRif.Location = New System.Drawing.Point(70, 30)
        Me.TxtRif.Name = "TxtRif"
        Me.TxtRif.Size = New System.Drawing.Size(110, 20)
        Me.LblNcliente.Location = New System.Drawing.Point(190, 30)
        Me.LblNcliente.Name = "LblNcliente"
        Me.LblNcliente.Size = New System.Drawing.Size(250, 20)
        Me.TxtDirv.Location = New System.Drawing.Point(450, 30)
        Me.TxtDirv.Name = "TxtDirv"
        Me.TxtDirv.Size = New System.Drawing.Size(290, 20)
        Me.TxtTelV.Location = New System.Drawing.Point(750, 30)
        Me.TxtTelV.Name = "TxtTelV"
        Me.TxtTelV.Size = New System.Drawing.Size(130, 20)
        '
        'Articulos
        '
        Me.Label2.Location = New System.Drawing.Point(10, 63)
        Me.Label2.Size = New System.Drawing.Size(60, 20)
        Me.Label2.Text = "Código"
        Me.txtsearch.Location = New System.Drawing.Point(70, 60)
        Me.txtsearch.Name = "txtsearch"
        Me.txtsearch.Size = New System.Drawing.Size(370, 20)
        Me.lbltasa.Location = New System.Drawing.Point(450, 63)
        Me.lbltasa.Name = "lbltasa"
        Me.lbltasa.Size = New System.Drawing.Size(430, 20)
        Me.lstBuscar.Location = New System.Drawing.Point(70, 82)
        Me.lstBuscar.Name = "lstBuscar"
        Me.lstBuscar.Size = New System.Drawing.Size(500, 160)
        Me.lstBuscar.Visible = False
        Me.db1.AllowUserToAddRows = False
        Me.db1.AllowUserToDeleteRows = True
        Me.db1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.db1.Location = New System.Drawing.Point(10, 90)
        Me.db1.Name = "db1"
        Me.db1.Size = New System.Drawing.Size(870, 350)
        '
        'Totales
        '
        For Each Totales As System.Windows.Forms.Label In New System.Windows.Forms.Label() {Me.LBLSUBtotal, Me.lbldpor, Me.lbldesc, Me.lblprr, Me.lblrecarga, Me.lblimpuestos, Me.lbligtf, Me.lblTotalTerceros, Me.Lbltotalventa, Me.lbltotalatercerosmas, Me.lblmoneda, Me.lblpedido}
            Totales.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Totales.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Totales.Size = New System.Drawing.Size(130, 22)
            Totales.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            Totales.Text = "0"
        Next
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(10, 450)
        Me.Label3.Size = New System.Drawing.Size(130, 18)
        Me.Label3.Text = "Sub Total"
        Me.LBLSUBtotal.Location = New System.Drawing.Point(10, 468)
        Me.LBLSUBtotal.Name = "LBLSUBtotal"
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(150, 450)
        Me.Label4.Size = New System.Drawing.Size(130, 18)
        Me.Label4.Text = "Desc. %"
        Me.lbldpor.Location = New System.Drawing.Point(150, 468)
        Me.lbldpor.Name = "lbldpor"
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(290, 450)
        Me.Label5.Size = New System.Drawing.Size(130, 18)
        Me.Label5.Text = "Descuento"
        Me.lbldesc.Location = New System.Drawing.Point(290, 468)
        Me.lbldesc.Name = "lbldesc"
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(430, 450)
        Me.Label6.Size = New System.Drawing.Size(130, 18)
        Me.Label6.Text = "Recargo %"
        Me.lblprr.Location = New System.Drawing.Point(430, 468)
        Me.lblprr.Name = "lblprr"
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(570, 450)
        Me.Label7.Size = New System.Drawing.Size(130, 18)
        Me.Label7.Text = "Recargo"
        Me.lblrecarga.Location = New System.Drawing.Point(570, 468)
        Me.lblrecarga.Name = "lblrecarga"
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(710, 450)
        Me.Label8.Size = New System.Drawing.Size(130, 18)
        Me.Label8.Text = "Impuestos"
        Me.lblimpuestos.Location = New System.Drawing.Point(710, 468)
        Me.lblimpuestos.Name = "lblimpuestos"
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.Location = New System.Drawing.Point(10, 500)
        Me.Label9.Size = New System.Drawing.Size(130, 18)
        Me.Label9.Text = "IGTF"
        Me.lbligtf.Location = New System.Drawing.Point(10, 518)
        Me.lbligtf.Name = "lbligtf"
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(150, 500)
        Me.Label10.Size = New System.Drawing.Size(130, 18)
        Me.Label10.Text = "Terceros"
        Me.lblTotalTerceros.Location = New System.Drawing.Point(150, 518)
        Me.lblTotalTerceros.Name = "lblTotalTerceros"
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(290, 500)
        Me.Label11.Size = New System.Drawing.Size(130, 18)
        Me.Label11.Text = "Total"
        Me.Lbltotalventa.Location = New System.Drawing.Point(290, 518)
        Me.Lbltotalventa.Name = "Lbltotalventa"
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.Location = New System.Drawing.Point(430, 500)
        Me.Label12.Size = New System.Drawing.Size(130, 18)
        Me.Label12.Text = "Total General"
        Me.lbltotalatercerosmas.Location = New System.Drawing.Point(430, 518)
        Me.lbltotalatercerosmas.Name = "lbltotalatercerosmas"
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.Location = New System.Drawing.Point(570, 500)
        Me.Label13.Size = New System.Drawing.Size(130, 18)
        Me.Label13.Text = "Moneda"
        Me.lblmoneda.Location = New System.Drawing.Point(570, 518)
        Me.lblmoneda.Name = "lblmoneda"
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.Location = New System.Drawing.Point(710, 500)
        Me.Label14.Size = New System.Drawing.Size(130, 18)
        Me.Label14.Text = "Pedido"
        Me.lblpedido.Location = New System.Drawing.Point(710, 518)
        Me.lblpedido.Name = "lblpedido"
        For Each Oculto As System.Windows.Forms.Label In New System.Windows.Forms.Label() {Me.lblb1, Me.lblb2, Me.lblb3, Me.lblb4, Me.lblex, Me.lbli1, Me.lbli2, Me.lbli3, Me.lblB1T, Me.lblb2T, Me.lblb3T, Me.lblb4T, Me.lblexT, Me.lbli1T, Me.lbli2T, Me.lbli3T, Me.lbltotAterceros, Me.lbldesproTot, Me.lblQtyPiezas, Me.lbltotcosto, Me.lblnlote, Me.lblfechalote, Me.lbliva, Me.lblislr, Me.lblivaret, Me.lblidcl}
            Oculto.Text = "0"
            Oculto.Visible = False
            Me.Controls.Add(Oculto)
        Next
        '
        'ventas
        '
        Me.ClientSize = New System.Drawing.Size(890, 550)
        Me.Controls.Add(Me.lstBuscar)
        Me.Controls.Add(Me.db1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtRif)
        Me.Controls.Add(Me.LblNcliente)
        Me.Controls.Add(Me.TxtDirv)
        Me.Controls.Add(Me.TxtTelV)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtsearch)
        Me.Controls.Add(Me.lbltasa)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LBLSUBtotal)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lbldpor)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lbldesc)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblprr)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblrecarga)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblimpuestos)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lbligtf)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblTotalTerceros)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Lbltotalventa)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lbltotalatercerosmas)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblmoneda)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.lblpedido)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "ventas"
        Me.Text = "Ventas"
        Me.MenuStrip1.ResumeLayout(False)
        CType(Me.db1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ProcesarVentaFacturarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonedaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnMonedaAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnMonedaBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtRif As System.Windows.Forms.TextBox
    Friend WithEvents LblNcliente As System.Windows.Forms.TextBox
    Friend WithEvents TxtDirv As System.Windows.Forms.TextBox
    Friend WithEvents TxtTelV As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtsearch As System.Windows.Forms.TextBox
    Friend WithEvents lstBuscar As System.Windows.Forms.ListBox
    Friend WithEvents db1 As System.Windows.Forms.DataGridView
    Friend WithEvents lbltasa As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LBLSUBtotal As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbldpor As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbldesc As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblprr As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblrecarga As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblimpuestos As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbligtf As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblTotalTerceros As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Lbltotalventa As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lbltotalatercerosmas As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblmoneda As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblpedido As System.Windows.Forms.Label
    Friend WithEvents lblb1 As System.Windows.Forms.Label
    Friend WithEvents lblb2 As System.Windows.Forms.Label
    Friend WithEvents lblb3 As System.Windows.Forms.Label
    Friend WithEvents lblb4 As System.Windows.Forms.Label
    Friend WithEvents lblex As System.Windows.Forms.Label
    Friend WithEvents lbli1 As System.Windows.Forms.Label
    Friend WithEvents lbli2 As System.Windows.Forms.Label
    Friend WithEvents lbli3 As System.Windows.Forms.Label
    Friend WithEvents lblB1T As System.Windows.Forms.Label
    Friend WithEvents lblb2T As System.Windows.Forms.Label
    Friend WithEvents lblb3T As System.Windows.Forms.Label
    Friend WithEvents lblb4T As System.Windows.Forms.Label
    Friend WithEvents lblexT As System.Windows.Forms.Label
    Friend WithEvents lbli1T As System.Windows.Forms.Label
    Friend WithEvents lbli2T As System.Windows.Forms.Label
    Friend WithEvents lbli3T As System.Windows.Forms.Label
    Friend WithEvents lbltotAterceros As System.Windows.Forms.Label
    Friend WithEvents lbldesproTot As System.Windows.Forms.Label
    Friend WithEvents lblQtyPiezas As System.Windows.Forms.Label
    Friend WithEvents lbltotcosto As System.Windows.Forms.Label
    Friend WithEvents lblnlote As System.Windows.Forms.Label
    Friend WithEvents lblfechalote As System.Windows.Forms.Label
    Friend WithEvents lbliva As System.Windows.Forms.Label
    Friend WithEvents lblislr As System.Windows.Forms.Label
    Friend WithEvents lblivaret As System.Windows.Forms.Label
    Friend WithEvents lblidcl As System.Windows.Forms.Label
End Class
