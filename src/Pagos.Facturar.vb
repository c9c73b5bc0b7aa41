Partial Friend Class Pagos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Issues the sale paid on this screen: Nofacturo 0 the invoice, 1 an invoice made by other
    ''' means (fmanual), 2 a delivery note. The amounts of each payment means go to the document in
    ''' the positions of VistaPreviaF; then the customer is kept and ventas saves the sale.
    ''' </summary>
    Private Sub FacturarLegal(ByVal Nofacturo As Short)
        ' Payment totals are recomputed first, so every check below reads current values of
        ' lblfinal and lblpagado.
        SumaPagos()
        If CDbl(lblfinal.Text) = 0 Then
            MsgBox("¡No se puede facturar en CERO!", MsgBoxStyle.Exclamation, "Imposible continuar") : Exit Sub
        End If
        ' The sale counts as credit only when the label text is exactly "Venta a Credito". Any
        ' other text is treated as cash.
        Dim Credito As Boolean = (lbltipodevenTa.Text = "Venta a Credito")
        If Credito And Val(lblidcl.Text) = 0 Then
            MsgBox("¡Debe existir un cliente con un limite de credito asignado!", MsgBoxStyle.Exclamation, "Clientes") : Exit Sub
        End If
        ' For cash, the amount paid plus the SobreGiroMax tolerance must reach the total. With a
        ' total of 100, 99.50 paid and a tolerance of 0.50, the sum is 100, which is not below
        ' 100, so the sale passes.
        If Not Credito And CDbl(lblpagado.Text) + SobreGiroMax < CDbl(lblfinal.Text) Then
            MsgBox("¡El pago es inferior al Total, debe pagar la totalidad antes de continuar!", MsgBoxStyle.Exclamation, "Pago incompleto para procesar") : Exit Sub
        End If
        If LovenDen And cmbvende.Text = "" Then
            MsgBox("¡Debe seleccionar un vendedor!", MsgBoxStyle.Exclamation, "Vendedores") : Exit Sub
        End If
        ' The pre-printed control number is required only for a real invoice (Nofacturo 0), when
        ' exigecontrolN is set and Pfiscal is not.
        If exigecontrolN And Nofacturo = 0 And Not Pfiscal Then
            If cmbcontrol.Text = "" Then
                MsgBox("¡Debe especificar el Numero de Control de la Forma Libre!", MsgBoxStyle.Exclamation, "Numero de control Preimpreso") : cmbcontrol.Focus() : Exit Sub
            End If
            ' Trimmed text with single quotes removed is kept in NControlft and is the value
            ' checked for reuse.
            NControlft = Replace(Trim(cmbcontrol.Text), "'", "")
            If CheckNroControlNoRepeat(NControlft) Then
                MsgBox("¡El Numero de Control " & NControlft & " ya fue utilizado!", MsgBoxStyle.Exclamation, "Numero de control Preimpreso") : cmbcontrol.Focus() : Exit Sub
            End If
        End If
        ' The block-date check runs only when a RIF is entered. If NoVenderhastaxdias returns
        ' True, issuing stops with the screen still unlocked.
        If txtrifcaja.Text <> "" AndAlso NoVenderhastaxdias(lblfechabloq.Text) Then Exit Sub

        ' Montos positions 8 and 11 to 14 are always zero here. Position 6 carries the balance
        ' used and 7 the tax withheld.
        Dim Montos() As Double = {CDbl(lblcash.Text), CDbl(lbltdebit.Text), CDbl(lbltcredit.Text), CDbl(lblotros.Text), CDbl(lblespecial.Text), CDbl(lblcheque.Text),
                                  CDbl(lblutilizado.Text), CDbl(lblreteniva.Text), 0, CDbl(lblpmovil.Text), CDbl(lblinternacional.Text), 0, 0, 0, 0}
        Dim Detalles() As String = {"", lbldet_tdebit.Text, lbldet_tcredit.Text, lbldet_otrnacional.Text, lbldet_especial.Text, lbldet_cheques.Text, "", CStr(lblreteniva.Tag),
                                    "", lbldet_pmovil.Text, lbldet_internacional.Text, "", "", "", "", ""}
        ' These arrays convert label text to Double implicitly, so non-numeric text throws before
        ' the screen is locked.
        Dim Bases() As Double = New Double() {ventas.lblb1.Text, ventas.lblb2.Text, ventas.lblb3.Text, ventas.lblb4.Text, ventas.lblex.Text}
        Dim Impuestos() As Double = New Double() {ventas.lbli1.Text, ventas.lbli2.Text, ventas.lbli3.Text}
        Dim BasesTerceros() As Double = New Double() {ventas.lblB1T.Text, ventas.lblb2T.Text, ventas.lblb3T.Text, ventas.lblb4T.Text, ventas.lblexT.Text}
        Dim ImpuestosTerceros() As Double = New Double() {ventas.lbli1T.Text, ventas.lbli2T.Text, ventas.lbli3T.Text}
        Dim Paciente() As String = {txtcarta.Text, txtcartaemite.Text, txtcipaciente.Text, txtpnombre.Text, txtphistoria.Text, txtinterv.Text}
        Dim Tasa As Double = DevMonedaValorcambioDeCobroDBL(ventas.lblmoneda.Text)
        Dim TipoDocumento As String = "FCT"
        ' From here on, each failure exit calls BloquearPantalla(False) before Exit Sub, so the
        ' screen never stays locked.
        BloquearPantalla(True)
        ' Nofacturo 1 only shows the fmanual dialog and calls no service. It then saves with type
        ' "FCT" like an invoice.
        If Nofacturo = 1 Then
            fmanual.cmbdocumento.Enabled = True : fmanual.ShowDialog()
        ElseIf Nofacturo = 2 Then
            ' The delivery note dialog is prepared with the currency id taken from lblmonedaNTE
            ' before it is shown.
            TipoDocumento = "NTE" : nteplace.setPrepara(1, DevMonedaID(lblmonedaNTE.Text)) : nteplace.ShowDialog()
            If Not StarOrdenEntregaService(ImpOrde.ToString, 0, tipoOrde.ToString, lblpgo.Text, "", ventas.db1, lblsub.Text, lblfinal.Text, ventas.lblTotalTerceros.Text,
                                           ventas.lbldpor.Text, ventas.lbldesc.Text, ventas.lblprr.Text, ventas.lblrecarga.Text, Credito, txtnombrecaja.Text.ToUpper, txtrifcaja.Text.ToUpper,
                                           txtdircaja.Text.ToUpper, txttelcaja.Text.ToUpper, txtemail.Text.ToLower, cmbcontribuye.Text, cmbjuridica.Text, cmbidentifica.Text, lblmonedaNTE.Tag,
                                           lblfechae.Text, lblfechavence.Text, PrepararFormatoTimeFree(Main.lblhora.Text), cmbvende.Text.ToUpper, "", "", Montos, Detalles,
                                           CDbl(lblpagado.Text), "", Val(ventas.lblpedido.Text), Bases, Impuestos, BasesTerceros, ImpuestosTerceros, ventas.lblmoneda.Text, Tasa,
                                           0, 0, "", lbladjuntar.Text, "", lblcaligtf.Text, False) Then
                MsgBox("¡No se pudo realizar el Documento!", MsgBoxStyle.Exclamation, "Error al procesar") : BloquearPantalla(False) : Exit Sub
            End If
            ' After a successful note, its number replaces NFacturaGeneral for the rest of the
            ' flow.
            NFacturaGeneral = NNotadeEntrega
        Else
            ' Every Nofacturo value other than 1 and 2 issues an invoice. lagrupa is passed as
            ' PrepareAgrupa last left it.
            If Not StarInvoiceService(0, PREPARAsERIAL And Serfact, ImpFact.ToString, 0, tipoFact.ToString, lblpgo.Text, SerieNroUniqueA, ventas.db1, lblsub.Text, lblfinal.Text,
                                      ventas.lblTotalTerceros.Text, ventas.lbldpor.Text, ventas.lbldesc.Text, ventas.lblprr.Text, ventas.lblrecarga.Text, Credito,
                                      txtnombrecaja.Text.ToUpper, txtrifcaja.Text.ToUpper, txtdircaja.Text.ToUpper, txttelcaja.Text.ToUpper, txtemail.Text.ToLower, Val(lblidcl.Text), "", "",
                                      cmbcontribuye.Text, cmbjuridica.Text, cmbidentifica.Text, lblextradatos.Text, lblfechae.Text, lblfechavence.Text, PrepararFormatoTimeFree(Main.lblhora.Text),
                                      cmbvende.Text.ToUpper, Paciente, "", Montos, Detalles, CDbl(lblpagado.Text), "", Val(ventas.lblpedido.Text), Bases, Impuestos, BasesTerceros,
                                      ImpuestosTerceros, ventas.lblmoneda.Text, Tasa, 0, 0, "", lbladjuntar.Text, "", "", "", "", "", lagrupa, 0, lblcaligtf.Text, ventas.lblQtyPiezas.Text, False) Then
                MsgBox("¡No se pudo realizar la factura!", MsgBoxStyle.Exclamation, "Error al facturar") : BloquearPantalla(False) : Exit Sub
            End If
        End If
        ' The drawer opens only after the document succeeded.
        GavetaOpenIt(0)
        If txtrifcaja.Text <> "" Then BuscaroCrearCustomer(Trim(txtrifcaja.Text))
        ' Appending "-" guarantees Vendedor(1) exists. "7-ANA" gives id 7 and name ANA, and an
        ' empty combo gives "" and "", so Val yields 0.
        Dim Vendedor() As String = Split(cmbvende.Text & "-", "-")
        ' Only a credit sale passes lblfinal as the amount owed. A cash sale passes 0.
        ventas.ListoII(TipoDocumento, If(Credito, "CREDITO", "CONTADO"), If(Credito, CDbl(lblfinal.Text), 0), lblfechavence.Text, Val(Vendedor(0)), Vendedor(1), lblcaligtf.Text, False)
        ' The screen is unlocked before Close, after ventas has saved the sale.
        BloquearPantalla(False)
        Close()
    End Sub
End Class
