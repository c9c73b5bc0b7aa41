<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Emisiones
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LblNuevoFormato As System.Windows.Forms.Label
    Friend WithEvents lafec As System.Windows.Forms.Label
    Friend WithEvents lblPorcenDescGlogalFCT As System.Windows.Forms.Label
    Friend WithEvents lblbultos As System.Windows.Forms.Label
    Friend WithEvents lblcartaA As System.Windows.Forms.Label
    Friend WithEvents lblcas1nc As System.Windows.Forms.Label
    Friend WithEvents lblcash2nc As System.Windows.Forms.Label
    Friend WithEvents lblcashNC As System.Windows.Forms.Label
    Friend WithEvents lblcheckpos As System.Windows.Forms.Label
    Friend WithEvents lblchequeNC As System.Windows.Forms.Label
    Friend WithEvents lblchequestyle As System.Windows.Forms.Label
    Friend WithEvents lblcipaciente As System.Windows.Forms.Label
    Friend WithEvents lblcliente As System.Windows.Forms.Label
    Friend WithEvents lbldet_chequesNC As System.Windows.Forms.Label
    Friend WithEvents lbldet_especialNC As System.Windows.Forms.Label
    Friend WithEvents lbldet_otrnacionalNC As System.Windows.Forms.Label
    Friend WithEvents lbldet_pmovilnc As System.Windows.Forms.Label
    Friend WithEvents lbldet_tcreditNC As System.Windows.Forms.Label
    Friend WithEvents lbldet_tdebitNC As System.Windows.Forms.Label
    Friend WithEvents lbldir As System.Windows.Forms.Label
    Friend WithEvents lblespecialNC As System.Windows.Forms.Label
    Friend WithEvents lbleuuid As System.Windows.Forms.Label
    Friend WithEvents lblfechacarta As System.Windows.Forms.Label
    Friend WithEvents lblfulprot As System.Windows.Forms.Label
    Friend WithEvents lblhistoria As System.Windows.Forms.Label
    Friend WithEvents lblidcliente As System.Windows.Forms.Label
    Friend WithEvents lblidterceros As System.Windows.Forms.Label
    Friend WithEvents lblidvende As System.Windows.Forms.Label
    Friend WithEvents lbligtf As System.Windows.Forms.Label
    Friend WithEvents lblinterv As System.Windows.Forms.Label
    Friend WithEvents lblmainubica As System.Windows.Forms.Label
    Friend WithEvents lblmoneda As System.Windows.Forms.Label
    Friend WithEvents lblnpaciente As System.Windows.Forms.Label
    Friend WithEvents lblotr0NC As System.Windows.Forms.Label
    Friend WithEvents lblotr1nc As System.Windows.Forms.Label
    Friend WithEvents lblotr2nc As System.Windows.Forms.Label
    Friend WithEvents lblotrosnc As System.Windows.Forms.Label
    Friend WithEvents lblpedido As System.Windows.Forms.Label
    Friend WithEvents lblpgoNC As System.Windows.Forms.Label
    Friend WithEvents lblpm0nc As System.Windows.Forms.Label
    Friend WithEvents lblpm1nc As System.Windows.Forms.Label
    Friend WithEvents lblpm2nc As System.Windows.Forms.Label
    Friend WithEvents lblpmovilnc As System.Windows.Forms.Label
    Friend WithEvents lblprr As System.Windows.Forms.Label
    Friend WithEvents lblretenidoNC As System.Windows.Forms.Label
    Friend WithEvents lblrif As System.Windows.Forms.Label
    Friend WithEvents lblsaldofavNC As System.Windows.Forms.Label
    Friend WithEvents lbltasacambio1 As System.Windows.Forms.Label
    Friend WithEvents lbltcredit0nc As System.Windows.Forms.Label
    Friend WithEvents lbltcredit1nc As System.Windows.Forms.Label
    Friend WithEvents lbltcredit2nc As System.Windows.Forms.Label
    Friend WithEvents lbltcreditNC As System.Windows.Forms.Label
    Friend WithEvents lbltdebit0nc As System.Windows.Forms.Label
    Friend WithEvents lbltdebit1nc As System.Windows.Forms.Label
    Friend WithEvents lbltdebit2nc As System.Windows.Forms.Label
    Friend WithEvents lbltdebitNC As System.Windows.Forms.Label
    Friend WithEvents lbltel As System.Windows.Forms.Label
    Friend WithEvents lblvendedor As System.Windows.Forms.Label
    Friend WithEvents lblvtasaCambioX As System.Windows.Forms.Label
    Friend WithEvents lcondicion As System.Windows.Forms.Label
    Friend WithEvents lctrl As System.Windows.Forms.Label
    Friend WithEvents ldateafec As System.Windows.Forms.Label
    Friend WithEvents ldoc As System.Windows.Forms.Label
    Friend WithEvents lequipo As System.Windows.Forms.Label
    Friend WithEvents lfecha As System.Windows.Forms.Label
    Friend WithEvents lhora As System.Windows.Forms.Label
    Friend WithEvents lserial As System.Windows.Forms.Label
    Friend WithEvents ltipo As System.Windows.Forms.Label
    Friend WithEvents lusuario As System.Windows.Forms.Label
    Friend WithEvents lvence As System.Windows.Forms.Label
    Friend WithEvents lbltotal As System.Windows.Forms.Label
    Friend WithEvents cap1 As System.Windows.Forms.Label
    Friend WithEvents cap2 As System.Windows.Forms.Label
    Friend WithEvents cap3 As System.Windows.Forms.Label
    Friend WithEvents cap4 As System.Windows.Forms.Label
    Friend WithEvents cap5 As System.Windows.Forms.Label
    Friend WithEvents cap6 As System.Windows.Forms.Label
    Friend WithEvents cap7 As System.Windows.Forms.Label
    Friend WithEvents cap8 As System.Windows.Forms.Label
    Friend WithEvents cap9 As System.Windows.Forms.Label
    Friend WithEvents cap10 As System.Windows.Forms.Label
    Friend WithEvents cap11 As System.Windows.Forms.Label
    Friend WithEvents cap12 As System.Windows.Forms.Label
    Friend WithEvents cap13 As System.Windows.Forms.Label
    Friend WithEvents cap14 As System.Windows.Forms.Label
    Friend WithEvents cap15 As System.Windows.Forms.Label
    Friend WithEvents cap16 As System.Windows.Forms.Label
    Friend WithEvents cap17 As System.Windows.Forms.Label
    Friend WithEvents cap18 As System.Windows.Forms.Label
    Friend WithEvents cap19 As System.Windows.Forms.Label
    Friend WithEvents cap20 As System.Windows.Forms.Label
    Friend WithEvents cap21 As System.Windows.Forms.Label
    Friend WithEvents cap22 As System.Windows.Forms.Label
    Friend WithEvents cap23 As System.Windows.Forms.Label
    Friend WithEvents cap24 As System.Windows.Forms.Label
    Friend WithEvents cap25 As System.Windows.Forms.Label
    Friend WithEvents cap26 As System.Windows.Forms.Label
    Friend WithEvents cap27 As System.Windows.Forms.Label
    Friend WithEvents cap28 As System.Windows.Forms.Label
    Friend WithEvents cap29 As System.Windows.Forms.Label
    Friend WithEvents cap30 As System.Windows.Forms.Label
    Friend WithEvents cap31 As System.Windows.Forms.Label
    Friend WithEvents btncerrar As System.Windows.Forms.Button
    Friend WithEvents btnreimprimir As System.Windows.Forms.Button
    Friend WithEvents btnnotacredito As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents db1 As System.Windows.Forms.DataGridView
    Friend WithEvents Db2 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.LblNuevoFormato = New System.Windows.Forms.Label()
        Me.lafec = New System.Windows.Forms.Label()
        Me.lblPorcenDescGlogalFCT = New System.Windows.Forms.Label()
        Me.lblbultos = New System.Windows.Forms.Label()
        Me.lblcartaA = New System.Windows.Forms.Label()
        Me.lblcas1nc = New System.Windows.Forms.Label()
        Me.lblcash2nc = New System.Windows.Forms.Label()
        Me.lblcashNC = New System.Windows.Forms.Label()
        Me.lblcheckpos = New System.Windows.Forms.Label()
        Me.lblchequeNC = New System.Windows.Forms.Label()
        Me.lblchequestyle = New System.Windows.Forms.Label()
        Me.lblcipaciente = New System.Windows.Forms.Label()
        Me.lblcliente = New System.Windows.Forms.Label()
        Me.lbldet_chequesNC = New System.Windows.Forms.Label()
        Me.lbldet_especialNC = New System.Windows.Forms.Label()
        Me.lbldet_otrnacionalNC = New System.Windows.Forms.Label()
        Me.lbldet_pmovilnc = New System.Windows.Forms.Label()
        Me.lbldet_tcreditNC = New System.Windows.Forms.Label()
        Me.lbldet_tdebitNC = New System.Windows.Forms.Label()
        Me.lbldir = New System.Windows.Forms.Label()
        Me.lblespecialNC = New System.Windows.Forms.Label()
        Me.lbleuuid = New System.Windows.Forms.Label()
        Me.lblfechacarta = New System.Windows.Forms.Label()
        Me.lblfulprot = New System.Windows.Forms.Label()
        Me.lblhistoria = New System.Windows.Forms.Label()
        Me.lblidcliente = New System.Windows.Forms.Label()
        Me.lblidterceros = New System.Windows.Forms.Label()
        Me.lblidvende = New System.Windows.Forms.Label()
        Me.lbligtf = New System.Windows.Forms.Label()
        Me.lblinterv = New System.Windows.Forms.Label()
        Me.lblmainubica = New System.Windows.Forms.Label()
        Me.lblmoneda = New System.Windows.Forms.Label()
        Me.lblnpaciente = New System.Windows.Forms.Label()
        Me.lblotr0NC = New System.Windows.Forms.Label()
        Me.lblotr1nc = New System.Windows.Forms.Label()
        Me.lblotr2nc = New System.Windows.Forms.Label()
        Me.lblotrosnc = New System.Windows.Forms.Label()
        Me.lblpedido = New System.Windows.Forms.Label()
        Me.lblpgoNC = New System.Windows.Forms.Label()
        Me.lblpm0nc = New System.Windows.Forms.Label()
        Me.lblpm1nc = New System.Windows.Forms.Label()
        Me.lblpm2nc = New System.Windows.Forms.Label()
        Me.lblpmovilnc = New System.Windows.Forms.Label()
        Me.lblprr = New System.Windows.Forms.Label()
        Me.lblretenidoNC = New System.Windows.Forms.Label()
        Me.lblrif = New System.Windows.Forms.Label()
        Me.lblsaldofavNC = New System.Windows.Forms.Label()
        Me.lbltasacambio1 = New System.Windows.Forms.Label()
        Me.lbltcredit0nc = New System.Windows.Forms.Label()
        Me.lbltcredit1nc = New System.Windows.Forms.Label()
        Me.lbltcredit2nc = New System.Windows.Forms.Label()
        Me.lbltcreditNC = New System.Windows.Forms.Label()
        Me.lbltdebit0nc = New System.Windows.Forms.Label()
        Me.lbltdebit1nc = New System.Windows.Forms.Label()
        Me.lbltdebit2nc = New System.Windows.Forms.Label()
        Me.lbltdebitNC = New System.Windows.Forms.Label()
        Me.lbltel = New System.Windows.Forms.Label()
        Me.lblvendedor = New System.Windows.Forms.Label()
        Me.lblvtasaCambioX = New System.Windows.Forms.Label()
        Me.lcondicion = New System.Windows.Forms.Label()
        Me.lctrl = New System.Windows.Forms.Label()
        Me.ldateafec = New System.Windows.Forms.Label()
        Me.ldoc = New System.Windows.Forms.Label()
        Me.lequipo = New System.Windows.Forms.Label()
        Me.lfecha = New System.Windows.Forms.Label()
        Me.lhora = New System.Windows.Forms.Label()
        Me.lserial = New System.Windows.Forms.Label()
        Me.ltipo = New System.Windows.Forms.Label()
        Me.lusuario = New System.Windows.Forms.Label()
        Me.lvence = New System.Windows.Forms.Label()
        Me.lbltotal = New System.Windows.Forms.Label()
        Me.cap1 = New System.Windows.Forms.Label()
        Me.cap2 = New System.Windows.Forms.Label()
        Me.cap3 = New System.Windows.Forms.Label()
        Me.cap4 = New System.Windows.Forms.Label()
        Me.cap5 = New System.Windows.Forms.Label()
        Me.cap6 = New System.Windows.Forms.Label()
        Me.cap7 = New System.Windows.Forms.Label()
        Me.cap8 = New System.Windows.Forms.Label()
        Me.cap9 = New System.Windows.Forms.Label()
        Me.cap10 = New System.Windows.Forms.Label()
        Me.cap11 = New System.Windows.Forms.Label()
        Me.cap12 = New System.Windows.Forms.Label()
        Me.cap13 = New System.Windows.Forms.Label()
        Me.cap14 = New System.Windows.Forms.Label()
        Me.cap15 = New System.Windows.Forms.Label()
        Me.cap16 = New System.Windows.Forms.Label()
        Me.cap17 = New System.Windows.Forms.Label()
        Me.cap18 = New System.Windows.Forms.Label()
        Me.cap19 = New System.Windows.Forms.Label()
        Me.cap20 = New System.Windows.Forms.Label()
        Me.cap21 = New System.Windows.Forms.Label()
        Me.cap22 = New System.Windows.Forms.Label()
        Me.cap23 = New System.Windows.Forms.Label()
        Me.cap24 = New System.Windows.Forms.Label()
        Me.cap25 = New System.Windows.Forms.Label()
        Me.cap26 = New System.Windows.Forms.Label()
        Me.cap27 = New System.Windows.Forms.Label()
        Me.cap28 = New System.Windows.Forms.Label()
        Me.cap29 = New System.Windows.Forms.Label()
        Me.cap30 = New System.Windows.Forms.Label()
        Me.cap31 = New System.Windows.Forms.Label()
        Me.btncerrar = New System.Windows.Forms.Button()
        Me.btnreimprimir = New System.Windows.Forms.Button()
        Me.btnnotacredito = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.Db2 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        ' The document's fields, four to a row, each after its caption.
        Me.cap1.Name = "cap1"
        Me.cap1.Location = New System.Drawing.Point(10, 8)
        Me.cap1.Size = New System.Drawing.Size(80, 23)
        Me.cap1.Text = "Tipo"
        Me.ltipo.Name = "ltipo"
        Me.ltipo.Location = New System.Drawing.Point(90, 8)
        Me.ltipo.Size = New System.Drawing.Size(110, 23)
        Me.cap2.Name = "cap2"
        Me.cap2.Location = New System.Drawing.Point(205, 8)
        Me.cap2.Size = New System.Drawing.Size(80, 23)
        Me.cap2.Text = "Número"
        Me.ldoc.Name = "ldoc"
        Me.ldoc.Location = New System.Drawing.Point(285, 8)
        Me.ldoc.Size = New System.Drawing.Size(110, 23)
        Me.cap3.Name = "cap3"
        Me.cap3.Location = New System.Drawing.Point(400, 8)
        Me.cap3.Size = New System.Drawing.Size(80, 23)
        Me.cap3.Text = "Control"
        Me.lctrl.Name = "lctrl"
        Me.lctrl.Location = New System.Drawing.Point(480, 8)
        Me.lctrl.Size = New System.Drawing.Size(110, 23)
        Me.cap4.Name = "cap4"
        Me.cap4.Location = New System.Drawing.Point(595, 8)
        Me.cap4.Size = New System.Drawing.Size(80, 23)
        Me.cap4.Text = "Serial"
        Me.lserial.Name = "lserial"
        Me.lserial.Location = New System.Drawing.Point(675, 8)
        Me.lserial.Size = New System.Drawing.Size(110, 23)
        Me.cap5.Name = "cap5"
        Me.cap5.Location = New System.Drawing.Point(10, 33)
        Me.cap5.Size = New System.Drawing.Size(80, 23)
        Me.cap5.Text = "Fecha"
        Me.lfecha.Name = "lfecha"
        Me.lfecha.Location = New System.Drawing.Point(90, 33)
        Me.lfecha.Size = New System.Drawing.Size(110, 23)
        Me.cap6.Name = "cap6"
        Me.cap6.Location = New System.Drawing.Point(205, 33)
        Me.cap6.Size = New System.Drawing.Size(80, 23)
        Me.cap6.Text = "Hora"
        Me.lhora.Name = "lhora"
        Me.lhora.Location = New System.Drawing.Point(285, 33)
        Me.lhora.Size = New System.Drawing.Size(110, 23)
        Me.cap7.Name = "cap7"
        Me.cap7.Location = New System.Drawing.Point(400, 33)
        Me.cap7.Size = New System.Drawing.Size(80, 23)
        Me.cap7.Text = "Vence"
        Me.lvence.Name = "lvence"
        Me.lvence.Location = New System.Drawing.Point(480, 33)
        Me.lvence.Size = New System.Drawing.Size(110, 23)
        Me.cap8.Name = "cap8"
        Me.cap8.Location = New System.Drawing.Point(595, 33)
        Me.cap8.Size = New System.Drawing.Size(80, 23)
        Me.cap8.Text = "Condición"
        Me.lcondicion.Name = "lcondicion"
        Me.lcondicion.Location = New System.Drawing.Point(675, 33)
        Me.lcondicion.Size = New System.Drawing.Size(110, 23)
        Me.cap9.Name = "cap9"
        Me.cap9.Location = New System.Drawing.Point(10, 58)
        Me.cap9.Size = New System.Drawing.Size(80, 23)
        Me.cap9.Text = "Pedido"
        Me.lblpedido.Name = "lblpedido"
        Me.lblpedido.Location = New System.Drawing.Point(90, 58)
        Me.lblpedido.Size = New System.Drawing.Size(110, 23)
        Me.cap10.Name = "cap10"
        Me.cap10.Location = New System.Drawing.Point(205, 58)
        Me.cap10.Size = New System.Drawing.Size(80, 23)
        Me.cap10.Text = "Usuario"
        Me.lusuario.Name = "lusuario"
        Me.lusuario.Location = New System.Drawing.Point(285, 58)
        Me.lusuario.Size = New System.Drawing.Size(110, 23)
        Me.cap11.Name = "cap11"
        Me.cap11.Location = New System.Drawing.Point(400, 58)
        Me.cap11.Size = New System.Drawing.Size(80, 23)
        Me.cap11.Text = "Equipo"
        Me.lequipo.Name = "lequipo"
        Me.lequipo.Location = New System.Drawing.Point(480, 58)
        Me.lequipo.Size = New System.Drawing.Size(110, 23)
        Me.cap12.Name = "cap12"
        Me.cap12.Location = New System.Drawing.Point(595, 58)
        Me.cap12.Size = New System.Drawing.Size(80, 23)
        Me.cap12.Text = "Vendedor"
        Me.lblvendedor.Name = "lblvendedor"
        Me.lblvendedor.Location = New System.Drawing.Point(675, 58)
        Me.lblvendedor.Size = New System.Drawing.Size(110, 23)
        Me.cap13.Name = "cap13"
        Me.cap13.Location = New System.Drawing.Point(10, 83)
        Me.cap13.Size = New System.Drawing.Size(80, 23)
        Me.cap13.Text = "Cliente"
        Me.lblcliente.Name = "lblcliente"
        Me.lblcliente.Location = New System.Drawing.Point(90, 83)
        Me.lblcliente.Size = New System.Drawing.Size(110, 23)
        Me.cap14.Name = "cap14"
        Me.cap14.Location = New System.Drawing.Point(205, 83)
        Me.cap14.Size = New System.Drawing.Size(80, 23)
        Me.cap14.Text = "RIF"
        Me.lblrif.Name = "lblrif"
        Me.lblrif.Location = New System.Drawing.Point(285, 83)
        Me.lblrif.Size = New System.Drawing.Size(110, 23)
        Me.cap15.Name = "cap15"
        Me.cap15.Location = New System.Drawing.Point(400, 83)
        Me.cap15.Size = New System.Drawing.Size(80, 23)
        Me.cap15.Text = "Teléfono"
        Me.lbltel.Name = "lbltel"
        Me.lbltel.Location = New System.Drawing.Point(480, 83)
        Me.lbltel.Size = New System.Drawing.Size(110, 23)
        Me.cap16.Name = "cap16"
        Me.cap16.Location = New System.Drawing.Point(595, 83)
        Me.cap16.Size = New System.Drawing.Size(80, 23)
        Me.cap16.Text = "Dirección"
        Me.lbldir.Name = "lbldir"
        Me.lbldir.Location = New System.Drawing.Point(675, 83)
        Me.lbldir.Size = New System.Drawing.Size(110, 23)
        Me.cap17.Name = "cap17"
        Me.cap17.Location = New System.Drawing.Point(10, 108)
        Me.cap17.Size = New System.Drawing.Size(80, 23)
        Me.cap17.Text = "Doc. afectado"
        Me.lafec.Name = "lafec"
        Me.lafec.Location = New System.Drawing.Point(90, 108)
        Me.lafec.Size = New System.Drawing.Size(110, 23)
        Me.cap18.Name = "cap18"
        Me.cap18.Location = New System.Drawing.Point(205, 108)
        Me.cap18.Size = New System.Drawing.Size(80, 23)
        Me.cap18.Text = "Fecha afectado"
        Me.ldateafec.Name = "ldateafec"
        Me.ldateafec.Location = New System.Drawing.Point(285, 108)
        Me.ldateafec.Size = New System.Drawing.Size(110, 23)
        Me.cap19.Name = "cap19"
        Me.cap19.Location = New System.Drawing.Point(400, 108)
        Me.cap19.Size = New System.Drawing.Size(80, 23)
        Me.cap19.Text = "Moneda"
        Me.lblmoneda.Name = "lblmoneda"
        Me.lblmoneda.Location = New System.Drawing.Point(480, 108)
        Me.lblmoneda.Size = New System.Drawing.Size(110, 23)
        Me.cap20.Name = "cap20"
        Me.cap20.Location = New System.Drawing.Point(595, 108)
        Me.cap20.Size = New System.Drawing.Size(80, 23)
        Me.cap20.Text = "Tasa"
        Me.lbltasacambio1.Name = "lbltasacambio1"
        Me.lbltasacambio1.Location = New System.Drawing.Point(675, 108)
        Me.lbltasacambio1.Size = New System.Drawing.Size(110, 23)
        Me.cap21.Name = "cap21"
        Me.cap21.Location = New System.Drawing.Point(10, 133)
        Me.cap21.Size = New System.Drawing.Size(80, 23)
        Me.cap21.Text = "Desc. %"
        Me.lblPorcenDescGlogalFCT.Name = "lblPorcenDescGlogalFCT"
        Me.lblPorcenDescGlogalFCT.Location = New System.Drawing.Point(90, 133)
        Me.lblPorcenDescGlogalFCT.Size = New System.Drawing.Size(110, 23)
        Me.cap22.Name = "cap22"
        Me.cap22.Location = New System.Drawing.Point(205, 133)
        Me.cap22.Size = New System.Drawing.Size(80, 23)
        Me.cap22.Text = "Recargo %"
        Me.lblprr.Name = "lblprr"
        Me.lblprr.Location = New System.Drawing.Point(285, 133)
        Me.lblprr.Size = New System.Drawing.Size(110, 23)
        Me.cap23.Name = "cap23"
        Me.cap23.Location = New System.Drawing.Point(400, 133)
        Me.cap23.Size = New System.Drawing.Size(80, 23)
        Me.cap23.Text = "IGTF"
        Me.lbligtf.Name = "lbligtf"
        Me.lbligtf.Location = New System.Drawing.Point(480, 133)
        Me.lbligtf.Size = New System.Drawing.Size(110, 23)
        Me.cap24.Name = "cap24"
        Me.cap24.Location = New System.Drawing.Point(595, 133)
        Me.cap24.Size = New System.Drawing.Size(80, 23)
        Me.cap24.Text = "Bultos"
        Me.lblbultos.Name = "lblbultos"
        Me.lblbultos.Location = New System.Drawing.Point(675, 133)
        Me.lblbultos.Size = New System.Drawing.Size(110, 23)
        Me.cap25.Name = "cap25"
        Me.cap25.Location = New System.Drawing.Point(10, 158)
        Me.cap25.Size = New System.Drawing.Size(80, 23)
        Me.cap25.Text = "Cédula paciente"
        Me.lblcipaciente.Name = "lblcipaciente"
        Me.lblcipaciente.Location = New System.Drawing.Point(90, 158)
        Me.lblcipaciente.Size = New System.Drawing.Size(110, 23)
        Me.cap26.Name = "cap26"
        Me.cap26.Location = New System.Drawing.Point(205, 158)
        Me.cap26.Size = New System.Drawing.Size(80, 23)
        Me.cap26.Text = "Paciente"
        Me.lblnpaciente.Name = "lblnpaciente"
        Me.lblnpaciente.Location = New System.Drawing.Point(285, 158)
        Me.lblnpaciente.Size = New System.Drawing.Size(110, 23)
        Me.cap27.Name = "cap27"
        Me.cap27.Location = New System.Drawing.Point(400, 158)
        Me.cap27.Size = New System.Drawing.Size(80, 23)
        Me.cap27.Text = "Historia"
        Me.lblhistoria.Name = "lblhistoria"
        Me.lblhistoria.Location = New System.Drawing.Point(480, 158)
        Me.lblhistoria.Size = New System.Drawing.Size(110, 23)
        Me.cap28.Name = "cap28"
        Me.cap28.Location = New System.Drawing.Point(595, 158)
        Me.cap28.Size = New System.Drawing.Size(80, 23)
        Me.cap28.Text = "Intervención"
        Me.lblinterv.Name = "lblinterv"
        Me.lblinterv.Location = New System.Drawing.Point(675, 158)
        Me.lblinterv.Size = New System.Drawing.Size(110, 23)
        Me.cap29.Name = "cap29"
        Me.cap29.Location = New System.Drawing.Point(10, 183)
        Me.cap29.Size = New System.Drawing.Size(80, 23)
        Me.cap29.Text = "Carta aval"
        Me.lblcartaA.Name = "lblcartaA"
        Me.lblcartaA.Location = New System.Drawing.Point(90, 183)
        Me.lblcartaA.Size = New System.Drawing.Size(110, 23)
        Me.cap30.Name = "cap30"
        Me.cap30.Location = New System.Drawing.Point(205, 183)
        Me.cap30.Size = New System.Drawing.Size(80, 23)
        Me.cap30.Text = "Fecha carta"
        Me.lblfechacarta.Name = "lblfechacarta"
        Me.lblfechacarta.Location = New System.Drawing.Point(285, 183)
        Me.lblfechacarta.Size = New System.Drawing.Size(110, 23)
        Me.cap31.Name = "cap31"
        Me.cap31.Location = New System.Drawing.Point(400, 183)
        Me.cap31.Size = New System.Drawing.Size(80, 23)
        Me.cap31.Text = "Total"
        Me.lbltotal.Name = "lbltotal"
        Me.lbltotal.Location = New System.Drawing.Point(480, 183)
        Me.lbltotal.Size = New System.Drawing.Size(110, 23)
        ' Values the program keeps for the document and for a credit note's refund, not shown.
        Me.LblNuevoFormato.Name = "LblNuevoFormato"
        Me.LblNuevoFormato.Visible = False
        Me.lblcas1nc.Name = "lblcas1nc"
        Me.lblcas1nc.Visible = False
        Me.lblcash2nc.Name = "lblcash2nc"
        Me.lblcash2nc.Visible = False
        Me.lblcashNC.Name = "lblcashNC"
        Me.lblcashNC.Visible = False
        Me.lblcheckpos.Name = "lblcheckpos"
        Me.lblcheckpos.Visible = False
        Me.lblchequeNC.Name = "lblchequeNC"
        Me.lblchequeNC.Visible = False
        Me.lblchequestyle.Name = "lblchequestyle"
        Me.lblchequestyle.Visible = False
        Me.lbldet_chequesNC.Name = "lbldet_chequesNC"
        Me.lbldet_chequesNC.Visible = False
        Me.lbldet_especialNC.Name = "lbldet_especialNC"
        Me.lbldet_especialNC.Visible = False
        Me.lbldet_otrnacionalNC.Name = "lbldet_otrnacionalNC"
        Me.lbldet_otrnacionalNC.Visible = False
        Me.lbldet_pmovilnc.Name = "lbldet_pmovilnc"
        Me.lbldet_pmovilnc.Visible = False
        Me.lbldet_tcreditNC.Name = "lbldet_tcreditNC"
        Me.lbldet_tcreditNC.Visible = False
        Me.lbldet_tdebitNC.Name = "lbldet_tdebitNC"
        Me.lbldet_tdebitNC.Visible = False
        Me.lblespecialNC.Name = "lblespecialNC"
        Me.lblespecialNC.Visible = False
        Me.lbleuuid.Name = "lbleuuid"
        Me.lbleuuid.Visible = False
        Me.lblfulprot.Name = "lblfulprot"
        Me.lblfulprot.Visible = False
        Me.lblidcliente.Name = "lblidcliente"
        Me.lblidcliente.Visible = False
        Me.lblidterceros.Name = "lblidterceros"
        Me.lblidterceros.Visible = False
        Me.lblidvende.Name = "lblidvende"
        Me.lblidvende.Visible = False
        Me.lblmainubica.Name = "lblmainubica"
        Me.lblmainubica.Visible = False
        Me.lblotr0NC.Name = "lblotr0NC"
        Me.lblotr0NC.Visible = False
        Me.lblotr1nc.Name = "lblotr1nc"
        Me.lblotr1nc.Visible = False
        Me.lblotr2nc.Name = "lblotr2nc"
        Me.lblotr2nc.Visible = False
        Me.lblotrosnc.Name = "lblotrosnc"
        Me.lblotrosnc.Visible = False
        Me.lblpgoNC.Name = "lblpgoNC"
        Me.lblpgoNC.Visible = False
        Me.lblpm0nc.Name = "lblpm0nc"
        Me.lblpm0nc.Visible = False
        Me.lblpm1nc.Name = "lblpm1nc"
        Me.lblpm1nc.Visible = False
        Me.lblpm2nc.Name = "lblpm2nc"
        Me.lblpm2nc.Visible = False
        Me.lblpmovilnc.Name = "lblpmovilnc"
        Me.lblpmovilnc.Visible = False
        Me.lblretenidoNC.Name = "lblretenidoNC"
        Me.lblretenidoNC.Visible = False
        Me.lblsaldofavNC.Name = "lblsaldofavNC"
        Me.lblsaldofavNC.Visible = False
        Me.lbltcredit0nc.Name = "lbltcredit0nc"
        Me.lbltcredit0nc.Visible = False
        Me.lbltcredit1nc.Name = "lbltcredit1nc"
        Me.lbltcredit1nc.Visible = False
        Me.lbltcredit2nc.Name = "lbltcredit2nc"
        Me.lbltcredit2nc.Visible = False
        Me.lbltcreditNC.Name = "lbltcreditNC"
        Me.lbltcreditNC.Visible = False
        Me.lbltdebit0nc.Name = "lbltdebit0nc"
        Me.lbltdebit0nc.Visible = False
        Me.lbltdebit1nc.Name = "lbltdebit1nc"
        Me.lbltdebit1nc.Visible = False
        Me.lbltdebit2nc.Name = "lbltdebit2nc"
        Me.lbltdebit2nc.Visible = False
        Me.lbltdebitNC.Name = "lbltdebitNC"
        Me.lbltdebitNC.Visible = False
        Me.lblvtasaCambioX.Name = "lblvtasaCambioX"
        Me.lblvtasaCambioX.Visible = False
        Me.btnreimprimir.Name = "btnreimprimir"
        Me.btnreimprimir.Location = New System.Drawing.Point(10, 213)
        Me.btnreimprimir.Size = New System.Drawing.Size(185, 25)
        Me.btnreimprimir.Text = "Reimprimir"
        Me.btnnotacredito.Name = "btnnotacredito"
        Me.btnnotacredito.Location = New System.Drawing.Point(205, 213)
        Me.btnnotacredito.Size = New System.Drawing.Size(185, 25)
        Me.btnnotacredito.Text = "Nota de Crédito"
        Me.btncerrar.Name = "btncerrar"
        Me.btncerrar.Location = New System.Drawing.Point(595, 213)
        Me.btncerrar.Size = New System.Drawing.Size(185, 25)
        Me.btncerrar.Text = "Cerrar"
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Detalles"
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Pagos"
        Me.TabControl1.Location = New System.Drawing.Point(10, 248)
        Me.TabControl1.Size = New System.Drawing.Size(770, 360)
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Db2.Name = "Db2"
        Me.Db2.AllowUserToAddRows = False
        Me.Db2.ReadOnly = True
        Me.Db2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.LblNuevoFormato)
        Me.Controls.Add(Me.lafec)
        Me.Controls.Add(Me.lblPorcenDescGlogalFCT)
        Me.Controls.Add(Me.lblbultos)
        Me.Controls.Add(Me.lblcartaA)
        Me.Controls.Add(Me.lblcas1nc)
        Me.Controls.Add(Me.lblcash2nc)
        Me.Controls.Add(Me.lblcashNC)
        Me.Controls.Add(Me.lblcheckpos)
        Me.Controls.Add(Me.lblchequeNC)
        Me.Controls.Add(Me.lblchequestyle)
        Me.Controls.Add(Me.lblcipaciente)
        Me.Controls.Add(Me.lblcliente)
        Me.Controls.Add(Me.lbldet_chequesNC)
        Me.Controls.Add(Me.lbldet_especialNC)
        Me.Controls.Add(Me.lbldet_otrnacionalNC)
        Me.Controls.Add(Me.lbldet_pmovilnc)
        Me.Controls.Add(Me.lbldet_tcreditNC)
        Me.Controls.Add(Me.lbldet_tdebitNC)
        Me.Controls.Add(Me.lbldir)
        Me.Controls.Add(Me.lblespecialNC)
        Me.Controls.Add(Me.lbleuuid)
        Me.Controls.Add(Me.lblfechacarta)
        Me.Controls.Add(Me.lblfulprot)
        Me.Controls.Add(Me.lblhistoria)
        Me.Controls.Add(Me.lblidcliente)
        Me.Controls.Add(Me.lblidterceros)
        Me.Controls.Add(Me.lblidvende)
        Me.Controls.Add(Me.lbligtf)
        Me.Controls.Add(Me.lblinterv)
        Me.Controls.Add(Me.lblmainubica)
        Me.Controls.Add(Me.lblmoneda)
        Me.Controls.Add(Me.lblnpaciente)
        Me.Controls.Add(Me.lblotr0NC)
        Me.Controls.Add(Me.lblotr1nc)
        Me.Controls.Add(Me.lblotr2nc)
        Me.Controls.Add(Me.lblotrosnc)
        Me.Controls.Add(Me.lblpedido)
        Me.Controls.Add(Me.lblpgoNC)
        Me.Controls.Add(Me.lblpm0nc)
        Me.Controls.Add(Me.lblpm1nc)
        Me.Controls.Add(Me.lblpm2nc)
        Me.Controls.Add(Me.lblpmovilnc)
        Me.Controls.Add(Me.lblprr)
        Me.Controls.Add(Me.lblretenidoNC)
        Me.Controls.Add(Me.lblrif)
        Me.Controls.Add(Me.lblsaldofavNC)
        Me.Controls.Add(Me.lbltasacambio1)
        Me.Controls.Add(Me.lbltcredit0nc)
        Me.Controls.Add(Me.lbltcredit1nc)
        Me.Controls.Add(Me.lbltcredit2nc)
        Me.Controls.Add(Me.lbltcreditNC)
        Me.Controls.Add(Me.lbltdebit0nc)
        Me.Controls.Add(Me.lbltdebit1nc)
        Me.Controls.Add(Me.lbltdebit2nc)
        Me.Controls.Add(Me.lbltdebitNC)
        Me.Controls.Add(Me.lbltel)
        Me.Controls.Add(Me.lblvendedor)
        Me.Controls.Add(Me.lblvtasaCambioX)
        Me.Controls.Add(Me.lcondicion)
        Me.Controls.Add(Me.lctrl)
        Me.Controls.Add(Me.ldateafec)
        Me.Controls.Add(Me.ldoc)
        Me.Controls.Add(Me.lequipo)
        Me.Controls.Add(Me.lfecha)
        Me.Controls.Add(Me.lhora)
        Me.Controls.Add(Me.lserial)
        Me.Controls.Add(Me.ltipo)
        Me.Controls.Add(Me.lusuario)
        Me.Controls.Add(Me.lvence)
        Me.Controls.Add(Me.lbltotal)
        Me.Controls.Add(Me.cap1)
        Me.Controls.Add(Me.cap2)
        Me.Controls.Add(Me.cap3)
        Me.Controls.Add(Me.cap4)
        Me.Controls.Add(Me.cap5)
        Me.Controls.Add(Me.cap6)
        Me.Controls.Add(Me.cap7)
        Me.Controls.Add(Me.cap8)
        Me.Controls.Add(Me.cap9)
        Me.Controls.Add(Me.cap10)
        Me.Controls.Add(Me.cap11)
        Me.Controls.Add(Me.cap12)
        Me.Controls.Add(Me.cap13)
        Me.Controls.Add(Me.cap14)
        Me.Controls.Add(Me.cap15)
        Me.Controls.Add(Me.cap16)
        Me.Controls.Add(Me.cap17)
        Me.Controls.Add(Me.cap18)
        Me.Controls.Add(Me.cap19)
        Me.Controls.Add(Me.cap20)
        Me.Controls.Add(Me.cap21)
        Me.Controls.Add(Me.cap22)
        Me.Controls.Add(Me.cap23)
        Me.Controls.Add(Me.cap24)
        Me.Controls.Add(Me.cap25)
        Me.Controls.Add(Me.cap26)
        Me.Controls.Add(Me.cap27)
        Me.Controls.Add(Me.cap28)
        Me.Controls.Add(Me.cap29)
        Me.Controls.Add(Me.cap30)
        Me.Controls.Add(Me.cap31)
        Me.Controls.Add(Me.btnreimprimir)
        Me.Controls.Add(Me.btnnotacredito)
        Me.Controls.Add(Me.btncerrar)
        Me.TabControl1.TabPages.Add(Me.TabPage1)
        Me.TabControl1.TabPages.Add(Me.TabPage2)
        Me.Controls.Add(Me.TabControl1)
        Me.TabPage1.Controls.Add(Me.db1)
        Me.TabPage2.Controls.Add(Me.Db2)
        Me.ClientSize = New System.Drawing.Size(790, 618)
        Me.Name = "Emisiones"
        Me.Text = "Documento"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
