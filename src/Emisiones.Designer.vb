<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Emisiones
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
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
    Friend WithEvents btncerrar As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents db1 As System.Windows.Forms.DataGridView
    Friend WithEvents Db2 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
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
        Me.btncerrar = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.Db2 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.LblNuevoFormato.Name = "LblNuevoFormato"
        Me.LblNuevoFormato.Location = New System.Drawing.Point(10, 8)
        Me.LblNuevoFormato.Size = New System.Drawing.Size(185, 23)
        Me.LblNuevoFormato.Text = ""
        Me.lafec.Name = "lafec"
        Me.lafec.Location = New System.Drawing.Point(205, 8)
        Me.lafec.Size = New System.Drawing.Size(185, 23)
        Me.lafec.Text = ""
        Me.lblPorcenDescGlogalFCT.Name = "lblPorcenDescGlogalFCT"
        Me.lblPorcenDescGlogalFCT.Location = New System.Drawing.Point(400, 8)
        Me.lblPorcenDescGlogalFCT.Size = New System.Drawing.Size(185, 23)
        Me.lblPorcenDescGlogalFCT.Text = ""
        Me.lblbultos.Name = "lblbultos"
        Me.lblbultos.Location = New System.Drawing.Point(595, 8)
        Me.lblbultos.Size = New System.Drawing.Size(185, 23)
        Me.lblbultos.Text = ""
        Me.lblcartaA.Name = "lblcartaA"
        Me.lblcartaA.Location = New System.Drawing.Point(10, 38)
        Me.lblcartaA.Size = New System.Drawing.Size(185, 23)
        Me.lblcartaA.Text = ""
        Me.lblcas1nc.Name = "lblcas1nc"
        Me.lblcas1nc.Location = New System.Drawing.Point(205, 38)
        Me.lblcas1nc.Size = New System.Drawing.Size(185, 23)
        Me.lblcas1nc.Text = ""
        Me.lblcash2nc.Name = "lblcash2nc"
        Me.lblcash2nc.Location = New System.Drawing.Point(400, 38)
        Me.lblcash2nc.Size = New System.Drawing.Size(185, 23)
        Me.lblcash2nc.Text = ""
        Me.lblcashNC.Name = "lblcashNC"
        Me.lblcashNC.Location = New System.Drawing.Point(595, 38)
        Me.lblcashNC.Size = New System.Drawing.Size(185, 23)
        Me.lblcashNC.Text = ""
        Me.lblcheckpos.Name = "lblcheckpos"
        Me.lblcheckpos.Location = New System.Drawing.Point(10, 68)
        Me.lblcheckpos.Size = New System.Drawing.Size(185, 23)
        Me.lblcheckpos.Text = ""
        Me.lblchequeNC.Name = "lblchequeNC"
        Me.lblchequeNC.Location = New System.Drawing.Point(205, 68)
        Me.lblchequeNC.Size = New System.Drawing.Size(185, 23)
        Me.lblchequeNC.Text = ""
        Me.lblchequestyle.Name = "lblchequestyle"
        Me.lblchequestyle.Location = New System.Drawing.Point(400, 68)
        Me.lblchequestyle.Size = New System.Drawing.Size(185, 23)
        Me.lblchequestyle.Text = ""
        Me.lblcipaciente.Name = "lblcipaciente"
        Me.lblcipaciente.Location = New System.Drawing.Point(595, 68)
        Me.lblcipaciente.Size = New System.Drawing.Size(185, 23)
        Me.lblcipaciente.Text = ""
        Me.lblcliente.Name = "lblcliente"
        Me.lblcliente.Location = New System.Drawing.Point(10, 98)
        Me.lblcliente.Size = New System.Drawing.Size(185, 23)
        Me.lblcliente.Text = ""
        Me.lbldet_chequesNC.Name = "lbldet_chequesNC"
        Me.lbldet_chequesNC.Location = New System.Drawing.Point(205, 98)
        Me.lbldet_chequesNC.Size = New System.Drawing.Size(185, 23)
        Me.lbldet_chequesNC.Text = ""
        Me.lbldet_especialNC.Name = "lbldet_especialNC"
        Me.lbldet_especialNC.Location = New System.Drawing.Point(400, 98)
        Me.lbldet_especialNC.Size = New System.Drawing.Size(185, 23)
        Me.lbldet_especialNC.Text = ""
        Me.lbldet_otrnacionalNC.Name = "lbldet_otrnacionalNC"
        Me.lbldet_otrnacionalNC.Location = New System.Drawing.Point(595, 98)
        Me.lbldet_otrnacionalNC.Size = New System.Drawing.Size(185, 23)
        Me.lbldet_otrnacionalNC.Text = ""
        Me.lbldet_pmovilnc.Name = "lbldet_pmovilnc"
        Me.lbldet_pmovilnc.Location = New System.Drawing.Point(10, 128)
        Me.lbldet_pmovilnc.Size = New System.Drawing.Size(185, 23)
        Me.lbldet_pmovilnc.Text = ""
        Me.lbldet_tcreditNC.Name = "lbldet_tcreditNC"
        Me.lbldet_tcreditNC.Location = New System.Drawing.Point(205, 128)
        Me.lbldet_tcreditNC.Size = New System.Drawing.Size(185, 23)
        Me.lbldet_tcreditNC.Text = ""
        Me.lbldet_tdebitNC.Name = "lbldet_tdebitNC"
        Me.lbldet_tdebitNC.Location = New System.Drawing.Point(400, 128)
        Me.lbldet_tdebitNC.Size = New System.Drawing.Size(185, 23)
        Me.lbldet_tdebitNC.Text = ""
        Me.lbldir.Name = "lbldir"
        Me.lbldir.Location = New System.Drawing.Point(595, 128)
        Me.lbldir.Size = New System.Drawing.Size(185, 23)
        Me.lbldir.Text = ""
        Me.lblespecialNC.Name = "lblespecialNC"
        Me.lblespecialNC.Location = New System.Drawing.Point(10, 158)
        Me.lblespecialNC.Size = New System.Drawing.Size(185, 23)
        Me.lblespecialNC.Text = ""
        Me.lbleuuid.Name = "lbleuuid"
        Me.lbleuuid.Location = New System.Drawing.Point(205, 158)
        Me.lbleuuid.Size = New System.Drawing.Size(185, 23)
        Me.lbleuuid.Text = ""
        Me.lblfechacarta.Name = "lblfechacarta"
        Me.lblfechacarta.Location = New System.Drawing.Point(400, 158)
        Me.lblfechacarta.Size = New System.Drawing.Size(185, 23)
        Me.lblfechacarta.Text = ""
        Me.lblfulprot.Name = "lblfulprot"
        Me.lblfulprot.Location = New System.Drawing.Point(595, 158)
        Me.lblfulprot.Size = New System.Drawing.Size(185, 23)
        Me.lblfulprot.Text = ""
        Me.lblhistoria.Name = "lblhistoria"
        Me.lblhistoria.Location = New System.Drawing.Point(10, 188)
        Me.lblhistoria.Size = New System.Drawing.Size(185, 23)
        Me.lblhistoria.Text = ""
        Me.lblidcliente.Name = "lblidcliente"
        Me.lblidcliente.Location = New System.Drawing.Point(205, 188)
        Me.lblidcliente.Size = New System.Drawing.Size(185, 23)
        Me.lblidcliente.Text = ""
        Me.lblidterceros.Name = "lblidterceros"
        Me.lblidterceros.Location = New System.Drawing.Point(400, 188)
        Me.lblidterceros.Size = New System.Drawing.Size(185, 23)
        Me.lblidterceros.Text = ""
        Me.lblidvende.Name = "lblidvende"
        Me.lblidvende.Location = New System.Drawing.Point(595, 188)
        Me.lblidvende.Size = New System.Drawing.Size(185, 23)
        Me.lblidvende.Text = ""
        Me.lbligtf.Name = "lbligtf"
        Me.lbligtf.Location = New System.Drawing.Point(10, 218)
        Me.lbligtf.Size = New System.Drawing.Size(185, 23)
        Me.lbligtf.Text = ""
        Me.lblinterv.Name = "lblinterv"
        Me.lblinterv.Location = New System.Drawing.Point(205, 218)
        Me.lblinterv.Size = New System.Drawing.Size(185, 23)
        Me.lblinterv.Text = ""
        Me.lblmainubica.Name = "lblmainubica"
        Me.lblmainubica.Location = New System.Drawing.Point(400, 218)
        Me.lblmainubica.Size = New System.Drawing.Size(185, 23)
        Me.lblmainubica.Text = ""
        Me.lblmoneda.Name = "lblmoneda"
        Me.lblmoneda.Location = New System.Drawing.Point(595, 218)
        Me.lblmoneda.Size = New System.Drawing.Size(185, 23)
        Me.lblmoneda.Text = ""
        Me.lblnpaciente.Name = "lblnpaciente"
        Me.lblnpaciente.Location = New System.Drawing.Point(10, 248)
        Me.lblnpaciente.Size = New System.Drawing.Size(185, 23)
        Me.lblnpaciente.Text = ""
        Me.lblotr0NC.Name = "lblotr0NC"
        Me.lblotr0NC.Location = New System.Drawing.Point(205, 248)
        Me.lblotr0NC.Size = New System.Drawing.Size(185, 23)
        Me.lblotr0NC.Text = ""
        Me.lblotr1nc.Name = "lblotr1nc"
        Me.lblotr1nc.Location = New System.Drawing.Point(400, 248)
        Me.lblotr1nc.Size = New System.Drawing.Size(185, 23)
        Me.lblotr1nc.Text = ""
        Me.lblotr2nc.Name = "lblotr2nc"
        Me.lblotr2nc.Location = New System.Drawing.Point(595, 248)
        Me.lblotr2nc.Size = New System.Drawing.Size(185, 23)
        Me.lblotr2nc.Text = ""
        Me.lblotrosnc.Name = "lblotrosnc"
        Me.lblotrosnc.Location = New System.Drawing.Point(10, 278)
        Me.lblotrosnc.Size = New System.Drawing.Size(185, 23)
        Me.lblotrosnc.Text = ""
        Me.lblpedido.Name = "lblpedido"
        Me.lblpedido.Location = New System.Drawing.Point(205, 278)
        Me.lblpedido.Size = New System.Drawing.Size(185, 23)
        Me.lblpedido.Text = ""
        Me.lblpgoNC.Name = "lblpgoNC"
        Me.lblpgoNC.Location = New System.Drawing.Point(400, 278)
        Me.lblpgoNC.Size = New System.Drawing.Size(185, 23)
        Me.lblpgoNC.Text = ""
        Me.lblpm0nc.Name = "lblpm0nc"
        Me.lblpm0nc.Location = New System.Drawing.Point(595, 278)
        Me.lblpm0nc.Size = New System.Drawing.Size(185, 23)
        Me.lblpm0nc.Text = ""
        Me.lblpm1nc.Name = "lblpm1nc"
        Me.lblpm1nc.Location = New System.Drawing.Point(10, 308)
        Me.lblpm1nc.Size = New System.Drawing.Size(185, 23)
        Me.lblpm1nc.Text = ""
        Me.lblpm2nc.Name = "lblpm2nc"
        Me.lblpm2nc.Location = New System.Drawing.Point(205, 308)
        Me.lblpm2nc.Size = New System.Drawing.Size(185, 23)
        Me.lblpm2nc.Text = ""
        Me.lblpmovilnc.Name = "lblpmovilnc"
        Me.lblpmovilnc.Location = New System.Drawing.Point(400, 308)
        Me.lblpmovilnc.Size = New System.Drawing.Size(185, 23)
        Me.lblpmovilnc.Text = ""
        Me.lblprr.Name = "lblprr"
        Me.lblprr.Location = New System.Drawing.Point(595, 308)
        Me.lblprr.Size = New System.Drawing.Size(185, 23)
        Me.lblprr.Text = ""
        Me.lblretenidoNC.Name = "lblretenidoNC"
        Me.lblretenidoNC.Location = New System.Drawing.Point(10, 338)
        Me.lblretenidoNC.Size = New System.Drawing.Size(185, 23)
        Me.lblretenidoNC.Text = ""
        Me.lblrif.Name = "lblrif"
        Me.lblrif.Location = New System.Drawing.Point(205, 338)
        Me.lblrif.Size = New System.Drawing.Size(185, 23)
        Me.lblrif.Text = ""
        Me.lblsaldofavNC.Name = "lblsaldofavNC"
        Me.lblsaldofavNC.Location = New System.Drawing.Point(400, 338)
        Me.lblsaldofavNC.Size = New System.Drawing.Size(185, 23)
        Me.lblsaldofavNC.Text = ""
        Me.lbltasacambio1.Name = "lbltasacambio1"
        Me.lbltasacambio1.Location = New System.Drawing.Point(595, 338)
        Me.lbltasacambio1.Size = New System.Drawing.Size(185, 23)
        Me.lbltasacambio1.Text = ""
        Me.lbltcredit0nc.Name = "lbltcredit0nc"
        Me.lbltcredit0nc.Location = New System.Drawing.Point(10, 368)
        Me.lbltcredit0nc.Size = New System.Drawing.Size(185, 23)
        Me.lbltcredit0nc.Text = ""
        Me.lbltcredit1nc.Name = "lbltcredit1nc"
        Me.lbltcredit1nc.Location = New System.Drawing.Point(205, 368)
        Me.lbltcredit1nc.Size = New System.Drawing.Size(185, 23)
        Me.lbltcredit1nc.Text = ""
        Me.lbltcredit2nc.Name = "lbltcredit2nc"
        Me.lbltcredit2nc.Location = New System.Drawing.Point(400, 368)
        Me.lbltcredit2nc.Size = New System.Drawing.Size(185, 23)
        Me.lbltcredit2nc.Text = ""
        Me.lbltcreditNC.Name = "lbltcreditNC"
        Me.lbltcreditNC.Location = New System.Drawing.Point(595, 368)
        Me.lbltcreditNC.Size = New System.Drawing.Size(185, 23)
        Me.lbltcreditNC.Text = ""
        Me.lbltdebit0nc.Name = "lbltdebit0nc"
        Me.lbltdebit0nc.Location = New System.Drawing.Point(10, 398)
        Me.lbltdebit0nc.Size = New System.Drawing.Size(185, 23)
        Me.lbltdebit0nc.Text = ""
        Me.lbltdebit1nc.Name = "lbltdebit1nc"
        Me.lbltdebit1nc.Location = New System.Drawing.Point(205, 398)
        Me.lbltdebit1nc.Size = New System.Drawing.Size(185, 23)
        Me.lbltdebit1nc.Text = ""
        Me.lbltdebit2nc.Name = "lbltdebit2nc"
        Me.lbltdebit2nc.Location = New System.Drawing.Point(400, 398)
        Me.lbltdebit2nc.Size = New System.Drawing.Size(185, 23)
        Me.lbltdebit2nc.Text = ""
        Me.lbltdebitNC.Name = "lbltdebitNC"
        Me.lbltdebitNC.Location = New System.Drawing.Point(595, 398)
        Me.lbltdebitNC.Size = New System.Drawing.Size(185, 23)
        Me.lbltdebitNC.Text = ""
        Me.lbltel.Name = "lbltel"
        Me.lbltel.Location = New System.Drawing.Point(10, 428)
        Me.lbltel.Size = New System.Drawing.Size(185, 23)
        Me.lbltel.Text = ""
        Me.lblvendedor.Name = "lblvendedor"
        Me.lblvendedor.Location = New System.Drawing.Point(205, 428)
        Me.lblvendedor.Size = New System.Drawing.Size(185, 23)
        Me.lblvendedor.Text = ""
        Me.lblvtasaCambioX.Name = "lblvtasaCambioX"
        Me.lblvtasaCambioX.Location = New System.Drawing.Point(400, 428)
        Me.lblvtasaCambioX.Size = New System.Drawing.Size(185, 23)
        Me.lblvtasaCambioX.Text = ""
        Me.lcondicion.Name = "lcondicion"
        Me.lcondicion.Location = New System.Drawing.Point(595, 428)
        Me.lcondicion.Size = New System.Drawing.Size(185, 23)
        Me.lcondicion.Text = ""
        Me.lctrl.Name = "lctrl"
        Me.lctrl.Location = New System.Drawing.Point(10, 458)
        Me.lctrl.Size = New System.Drawing.Size(185, 23)
        Me.lctrl.Text = ""
        Me.ldateafec.Name = "ldateafec"
        Me.ldateafec.Location = New System.Drawing.Point(205, 458)
        Me.ldateafec.Size = New System.Drawing.Size(185, 23)
        Me.ldateafec.Text = ""
        Me.ldoc.Name = "ldoc"
        Me.ldoc.Location = New System.Drawing.Point(400, 458)
        Me.ldoc.Size = New System.Drawing.Size(185, 23)
        Me.ldoc.Text = ""
        Me.lequipo.Name = "lequipo"
        Me.lequipo.Location = New System.Drawing.Point(595, 458)
        Me.lequipo.Size = New System.Drawing.Size(185, 23)
        Me.lequipo.Text = ""
        Me.lfecha.Name = "lfecha"
        Me.lfecha.Location = New System.Drawing.Point(10, 488)
        Me.lfecha.Size = New System.Drawing.Size(185, 23)
        Me.lfecha.Text = ""
        Me.lhora.Name = "lhora"
        Me.lhora.Location = New System.Drawing.Point(205, 488)
        Me.lhora.Size = New System.Drawing.Size(185, 23)
        Me.lhora.Text = ""
        Me.lserial.Name = "lserial"
        Me.lserial.Location = New System.Drawing.Point(400, 488)
        Me.lserial.Size = New System.Drawing.Size(185, 23)
        Me.lserial.Text = ""
        Me.ltipo.Name = "ltipo"
        Me.ltipo.Location = New System.Drawing.Point(595, 488)
        Me.ltipo.Size = New System.Drawing.Size(185, 23)
        Me.ltipo.Text = ""
        Me.lusuario.Name = "lusuario"
        Me.lusuario.Location = New System.Drawing.Point(10, 518)
        Me.lusuario.Size = New System.Drawing.Size(185, 23)
        Me.lusuario.Text = ""
        Me.lvence.Name = "lvence"
        Me.lvence.Location = New System.Drawing.Point(205, 518)
        Me.lvence.Size = New System.Drawing.Size(185, 23)
        Me.lvence.Text = ""
        Me.lbltotal.Name = "lbltotal"
        Me.lbltotal.Location = New System.Drawing.Point(400, 518)
        Me.lbltotal.Size = New System.Drawing.Size(185, 23)
        Me.lbltotal.Text = ""
        Me.btncerrar.Name = "btncerrar"
        Me.btncerrar.Location = New System.Drawing.Point(595, 518)
        Me.btncerrar.Size = New System.Drawing.Size(185, 23)
        Me.btncerrar.Text = "Cerrar"
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Detalles"
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Pagos"
        Me.TabControl1.Location = New System.Drawing.Point(10, 553)
        Me.TabControl1.Size = New System.Drawing.Size(770, 300)
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Db2.Name = "Db2"
        Me.Db2.AllowUserToAddRows = False
        Me.Db2.ReadOnly = True
        Me.Db2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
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
        Me.Controls.Add(Me.btncerrar)
        Me.TabControl1.TabPages.Add(Me.TabPage1)
        Me.TabControl1.TabPages.Add(Me.TabPage2)
        Me.Controls.Add(Me.TabControl1)
        Me.TabPage1.Controls.Add(Me.db1)
        Me.TabPage2.Controls.Add(Me.Db2)
        Me.ClientSize = New System.Drawing.Size(790, 868)
        Me.Name = "Emisiones"
        Me.Text = "Documento"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
