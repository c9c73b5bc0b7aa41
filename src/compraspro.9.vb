Imports Clinicas.ModMain

Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the header of a purchase from the form's fields into lista_compras and returns True
    ''' when the database write succeeds. A record id of zero or less means a new purchase: a fresh
    ''' id is drawn and a row is inserted. Any positive id means the existing row is updated in
    ''' place. Both paths pick local or import column values from cmbambito, and both share the
    ''' status, exchange rate, converted total and flag string worked out first. After a successful
    ''' write, the id is passed to GuardaCompraDatos for a second save, whose failure only raises a
    ''' warning.
    ''' </summary>
    Function AlmacenarDatosCompra(nudatosId As Integer, nstatus As Boolean) As Boolean
        Dim corecto As Boolean = False
        Dim LocNew As Boolean = True
        ' Any id that is not positive, including negatives, is treated as a new record.
        If nudatosId > 0 Then LocNew = False
        Dim retorno As Boolean = False
        ' The status text chosen here goes through DevSatusCompraINT when the SQL is built, so
        ' both helpers must return text it recognises.
        Dim locestatoCompra As String = DevSatusCompraSTR(0)
        If nstatus = True Then
            locestatoCompra = DevStatusPedidoSTR(1)
        End If

        Dim locNumFAC As Integer = Val(txtnrordene.Text)
        Dim locMoneOperation As Byte = DevMonedaID(cmbtipomenda.Text)
        ' Condition code 1 requires a provider. Val gives 0 for an empty or non-numeric id box, so
        ' the check also catches a blank field. Exit Function returns the default False before
        ' anything is written.
        If LoDevConditionINT(cmbcondicion.Text) = 1 Then
            If Val(txtidprov.Text) = 0 Then
                MsgBox("¡Debe seleccionar un proveedor para agregar una compra a credito!", vbExclamation, "Compras")
                Exit Function
            End If
        End If


        ' Both values start as the displayed total. CDbl throws if the label is empty or not
        ' numeric. Only locentredos may be converted below.
        Dim loctotalmenda As Double = CDbl(lbltotalfinal.Text)
        Dim locentredos As Double = CDbl(lbltotalfinal.Text)
        ' The rate falls back to the stored collection rate for CuentasEnDivisasShort when the box
        ' is not numeric or is zero. This keeps the division below from producing a
        ' division-by-zero result.
        If Not IsNumeric(txttasacambio.Text) Then
            txttasacambio.Text = DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(CuentasEnDivisasShort))
        End If
        If txttasacambio.Text = 0 Then
            txttasacambio.Text = DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(CuentasEnDivisasShort))
        End If
        ' The total is divided by the rate only when the currency has a non-zero id and matches
        ' Mone. For example, a total of 1000 at a rate of 40 stores 25, rounded by My_Formati with
        ' decTot. Otherwise locentredos stays equal to the total.
        If locMoneOperation > 0 Then
            If cmbtipomenda.Text = Mone.ToString Then
                locentredos = My_Formati(locentredos / txttasacambio.Text, decTot, 0)
            End If
        End If
        'nueva modalidad de Pedido descontado,ajustar un paso mas
        'la pperacion entre dos buscando la conversion a Dolares
        Dim locRecepcionPrevia As Int16 = 0
        If cmbprotocolo.Text = "Recepción previa" Then
            locRecepcionPrevia = 1
        End If
        ' A pipe-delimited flag string of ten fields, saved in buy_enterprise. The first field is
        ' the prior-reception flag and the rest are zeros. With "Recepción previa" it reads
        ' "1|0|0|0|0|0|0|0|0|0".
        Dim locentepri As String = locRecepcionPrevia & "|0|0|0|0|0|0|0|0|0"

        If LocNew Then
            ' The parameter is overwritten with the new id, so the label, the second save and the
            ' UPDATE-free path all use the number just drawn.
            nudatosId = AumentarNumbers("f"c)

            ' In the local variant, buy_basea1 and Buy_flete1–8 come from local cost fields.
            ' Buy_desc5–9, the buyb and buyiva columns, and the payment amount are inserted as
            ' zeros. Free text passes through LimpiarINjection and amounts through
            ' PrepararMontosDBLparaDB. The order number from txtnrordene goes into buy_calcul.
            Dim cotz1 As String = "INSERT INTO lista_compras(buy_codigo,buy_fecha,buy_fechaa,buy_numerof,buy_ncontrol,buy_idprov,buy_provnombre,buy_provrif,buy_fechavence,Buy_moneda,Buy_desc1,Buy_desc2,Buy_desc3,Buy_desc4,Buy_desc5,buy_desc6,buy_desc7,buy_desc8,buy_desc9,buy_basea1,Buy_flete1,Buy_flete2,Buy_flete3,Buy_flete4,Buy_flete5,Buy_flete6,Buy_flete7,Buy_flete8,Buy_status,Buy_cif,Buy_tot1,Buy_baseimport,Buy_baseivaimport,buy_enterprise,buy_define,Buy_conforma,buy_calcul,Buy_total,buy_usuario,buy_equipo,buy_pagado,buy_doc,buy_ambito,buy_tipo,buy_numeroafec,buy_numerovinculo,Buy_indirects,buy_tasacambio,buy_otrsaldoajustado,buypagoscode,buyb1,buyb2,buyb3,buyb4,buybex,buyiva1,buyiva2,buyiva3) VALUES('" & nudatosId & "','" & FechaFormatedYMD(txtdateemite.Text) & "','" & FechaFormatedYMD(txtdateaplica.Text) & "','" & LimpiarINjection(txtnumfac.Text) & "','" & LimpiarINjection(txtcontrol.Text) & "'," & Val(txtidprov.Text) & ",'" & LimpiarINjection(txtprov.Text.ToUpper) & "','" & LimpiarINjection(txtrifprov.Text) & "','" & FechaFormatedYMD(txtdatevence.Text) & "'," & DevMonedaID(cmbtipomenda.Text) & "," & PrepararMontosDBLparaDB(CDbl(txtdesc1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtdesc2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtdesc3.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtrec.Text)) & ",0,0,0,0,0," & PrepararMontosDBLparaDB(CDbl(txtprobase.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtflt.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtotr.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtfl1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtfl2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtfletei.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtnaci.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtajusti.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtotri.Text)) & "," & DevSatusCompraINT(locestatoCompra) & ",0,0," & PrepararMontosDBLparaDB(CDbl(Txtigtf.Text)) & ",0,'" & locentepri & "'," & DevMonedaID(cmbDefinitionDeuda.Text) & ",0," & locNumFAC & "," & PrepararMontosDBLparaDB(CStr(loctotalmenda)) & ",'" & UsuarioEnMemoriaTemporal & "','" & YoSoy & "'," & PrepararMontosDBLparaDB(CStr(0)) & "," & TipoDocCompraGastosINT(cmbtipodoc.Text) & "," & LoDevAmbitoINT(cmbambito.Text) & "," & LoDevConditionINT(cmbcondicion.Text) & ",'" & LimpiarINjection(txtna.Text) & "','" & LimpiarINjection(txtnvinculotne.Text) & "'," & PrepararMontosDBLparaDB(CDbl(txtindirec.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txttasacambio.Text)) & "," & PrepararMontosDBLparaDB(locentredos) & ",0,0,0,0,0,0,0,0,0);"

            If LoDevAmbitoINT(cmbambito.Text) = 1 Then
                ' The import variant (ambito 1) fills the same cost columns from the FOB, freight,
                ' insurance, duty and adjustment fields. It also puts txtotr1/txtotr2 into
                ' Buy_cif/Buy_tot1 and adds the buyplanilla and buyexpediente columns. This keeps
                ' the column and value lists the same length.
                cotz1 = "INSERT INTO lista_compras(buy_codigo,buy_fecha,buy_fechaa,buy_numerof,buy_ncontrol,buy_idprov,buy_provnombre,buy_provrif,buy_fechavence,Buy_moneda,Buy_desc1,Buy_desc2,Buy_desc3,Buy_desc4,Buy_desc5,buy_desc6,buy_desc7,buy_desc8,buy_desc9,buy_basea1,Buy_flete1,Buy_flete2,Buy_flete3,Buy_flete4,Buy_flete5,Buy_flete6,Buy_flete7,Buy_flete8,Buy_status,Buy_cif,Buy_tot1,Buy_baseimport,Buy_baseivaimport,buy_enterprise,buy_define,Buy_conforma,buy_calcul,Buy_total,buy_usuario,buy_equipo,buy_pagado,buy_doc,buy_ambito,buy_tipo,buy_numeroafec,buy_numerovinculo,Buy_indirects,buy_tasacambio,buy_otrsaldoajustado,buypagoscode,buyplanilla,buyexpediente,buyb1,buyb2,buyb3,buyb4,buybex,buyiva1,buyiva2,buyiva3) VALUES('" & nudatosId & "','" & FechaFormatedYMD(txtdateemite.Text) & "','" & FechaFormatedYMD(txtdateaplica.Text) & "','" & LimpiarINjection(txtnumfac.Text) & "','" & LimpiarINjection(txtcontrol.Text) & "'," & Val(txtidprov.Text) & ",'" & LimpiarINjection(txtprov.Text.ToUpper) & "','" & LimpiarINjection(txtrifprov.Text) & "','" & FechaFormatedYMD(txtdatevence.Text) & "'," & DevMonedaID(cmbtipomenda.Text) & "," & PrepararMontosDBLparaDB(CDbl(txtdesc1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtdesc2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtdesc3.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtrec.Text)) & ",0,0,0,0,0," & PrepararMontosDBLparaDB(CDbl(txtfobi.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtfletei.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtseguroi.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtajusti.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtotri.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtderi.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtnaci.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtajus2i.Text)) & "," & PrepararMontosDBLparaDB(CDbl(TextBox4.Text)) & "," & DevSatusCompraINT(locestatoCompra) & "," & PrepararMontosDBLparaDB(CDbl(txtotr1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtotr2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(Txtigtf.Text)) & ",0,'" & locentepri & "'," & DevMonedaID(cmbDefinitionDeuda.Text) & ",0," & locNumFAC & "," & PrepararMontosDBLparaDB(CStr(loctotalmenda)) & ",'" & UsuarioEnMemoriaTemporal & "','" & YoSoy & "'," & PrepararMontosDBLparaDB(CStr(0)) & "," & TipoDocCompraGastosINT(cmbtipodoc.Text) & "," & LoDevAmbitoINT(cmbambito.Text) & "," & LoDevConditionINT(cmbcondicion.Text) & ",'" & LimpiarINjection(txtna.Text) & "','" & LimpiarINjection(txtnvinculotne.Text) & "'," & PrepararMontosDBLparaDB(CDbl(txtindirec.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txttasacambio.Text)) & "," & PrepararMontosDBLparaDB(locentredos) & ",0,'" & LimpiarINjection(txtPLanillaImport.Text) & "','" & LimpiarINjection(txtExpediente.Text) & "',0,0,0,0,0,0,0,0);"
            End If
            ' retorno turns True only when CrearVarios reports success, so a failed insert leaves
            ' the function returning False.
            If CrearVarios(cotz1, 0) Then retorno = True

        Else

            ' Unlike the insert, the update writes the computed base, exempt and tax totals shown
            ' in these labels. Each must hold a number or CDbl throws.
            Dim varzoX As Double = CDbl(lblex.Text)
            Dim locBase1 As Double = CDbl(lbl1.Text)
            Dim locBase2 As Double = CDbl(lbl2.Text)
            Dim locBase3 As Double = CDbl(lbl3.Text)
            Dim locBase4 As Double = CDbl(lbl4.Text)
            Dim locIva1 As Double = CDbl(lbli1.Text)
            Dim locIva2 As Double = CDbl(lbli2.Text)
            Dim locIva3 As Double = CDbl(lbli3.Text)

            ' The shared SET list truncates the provider name to 140 characters and the RIF to 22
            ' before escaping. It takes buy_conforma from the application-state label and resets
            ' buypagoscode to 0. It leaves buy_pagado untouched.
            Dim cotz1 As String = "UPDATE lista_compras SET buy_fecha='" & FechaFormatedYMD(txtdateemite.Text) & "',buy_fechaa='" & FechaFormatedYMD(txtdateaplica.Text) & "',buy_numerof='" & LimpiarINjection(txtnumfac.Text) & "',buy_ncontrol='" & LimpiarINjection(txtcontrol.Text) & "',buy_idprov=" & Val(txtidprov.Text) & ",buy_conforma=" & DevSatusAplicationINT(lblestaaplicada.Text) & ",buy_provnombre='" & LimpiarINjection(Strings.Left(txtprov.Text.ToUpper, 140)) & "',buy_provrif='" & LimpiarINjection(Strings.Left(txtrifprov.Text.ToUpper, 22)) & "',buy_fechavence='" & FechaFormatedYMD(txtdatevence.Text) & "',Buy_moneda=" & DevMonedaID(cmbtipomenda.Text) & ",Buy_desc1=" & PrepararMontosDBLparaDB(CDbl(txtdesc1.Text)) & ",Buy_desc2=" & CDbl(txtdesc2.Text) & ",Buy_desc3=" & CDbl(txtdesc3.Text) & ",Buy_desc4=" & CDbl(txtrec.Text) & ",Buy_desc5=" & PrepararMontosDBLparaDB(CDbl(txtdescuentog1.Text)) & ",buy_desc6=" & PrepararMontosDBLparaDB(CDbl(txtdescuentog2.Text)) & ",buy_desc7=" & PrepararMontosDBLparaDB(CDbl(txtdescuentog3.Text)) & ",buy_desc8=" & PrepararMontosDBLparaDB(CDbl(txtdescuentog4.Text)) & ",buy_desc9=" & PrepararMontosDBLparaDB(CDbl(txtdescuentogex.Text)) & ",Buy_total=" & PrepararMontosDBLparaDB(CStr(loctotalmenda)) & ",buy_usuario='" & UsuarioEnMemoriaTemporal & "',buy_equipo='" & YoSoy & "',buy_doc=" & TipoDocCompraGastosINT(cmbtipodoc.Text) & ",buy_ambito=" & LoDevAmbitoINT(cmbambito.Text) & ",buy_tipo=" & LoDevConditionINT(cmbcondicion.Text) & ",buy_numeroafec='" & LimpiarINjection(txtna.Text) & "',buy_numerovinculo='" & LimpiarINjection(txtnvinculotne.Text) & "',Buy_indirects=" & PrepararMontosDBLparaDB(CDbl(txtindirec.Text)) & ",buy_tasacambio=" & PrepararMontosDBLparaDB(CDbl(txttasacambio.Text)) & ",buy_otrsaldoajustado=" & PrepararMontosDBLparaDB(locentredos) & ",buy_baseimport=" & PrepararMontosDBLparaDB(CDbl(Txtigtf.Text)) & ",buy_enterprise='" & locentepri & "',buy_define=" & DevMonedaID(cmbDefinitionDeuda.Text) & ",buy_calcul=" & locNumFAC & ",Buy_status=" & DevSatusCompraINT(locestatoCompra) & ",buypagoscode=0"

            ' The leading comma lets this fragment be appended directly after cotz1. For a local
            ' purchase, the import-only columns Buy_flete5–8, Buy_cif and Buy_tot1 are zeroed so
            ' values from a former import record do not remain.
            Dim cotz2 As String = ",buy_basea1=" & PrepararMontosDBLparaDB(CDbl(txtprobase.Text)) & ",Buy_flete1=" & PrepararMontosDBLparaDB(CDbl(txtflt.Text)) & ",Buy_flete2=" & PrepararMontosDBLparaDB(CDbl(txtotr.Text)) & ",Buy_flete3=" & PrepararMontosDBLparaDB(CDbl(txtfl1.Text)) & ",Buy_flete4=" & PrepararMontosDBLparaDB(CDbl(txtfl2.Text)) & ",Buy_flete5=0,Buy_flete6=0,Buy_flete7=0,Buy_flete8=0,Buy_cif=0,Buy_tot1=0,Buy_baseivaimport=0,buyb1=" & PrepararMontosDBLparaDB(CStr(locBase1)) & ",buyb2=" & PrepararMontosDBLparaDB(CStr(locBase2)) & ",buyb3=" & PrepararMontosDBLparaDB(CStr(locBase3)) & ",buyb4=" & PrepararMontosDBLparaDB(CStr(locBase4)) & ",buybex=" & PrepararMontosDBLparaDB(CStr(varzoX)) & ",buyiva1=" & PrepararMontosDBLparaDB(CStr(locIva1)) & ",buyiva2=" & PrepararMontosDBLparaDB(CStr(locIva2)) & ",buyiva3=" & PrepararMontosDBLparaDB(CStr(locIva3))

            If LoDevAmbitoINT(cmbambito.Text) = 1 Then
                ' Same import column mapping as the INSERT, plus the customs form and file
                ' numbers. The base and tax totals are identical in both variants.
                cotz2 = ",buy_basea1=" & PrepararMontosDBLparaDB(CDbl(txtfobi.Text)) & ",Buy_flete1=" & PrepararMontosDBLparaDB(CDbl(txtfletei.Text)) & ",Buy_flete2=" & PrepararMontosDBLparaDB(CDbl(txtseguroi.Text)) & ",Buy_flete3=" & PrepararMontosDBLparaDB(CDbl(txtajusti.Text)) & ",Buy_flete4=" & PrepararMontosDBLparaDB(CDbl(txtotri.Text)) & ",Buy_flete5=" & PrepararMontosDBLparaDB(CDbl(txtderi.Text)) & ",Buy_flete6=" & PrepararMontosDBLparaDB(CDbl(txtnaci.Text)) & ",Buy_flete7=" & PrepararMontosDBLparaDB(CDbl(txtajus2i.Text)) & ",Buy_flete8=" & PrepararMontosDBLparaDB(CDbl(TextBox4.Text)) & ",Buy_cif=" & PrepararMontosDBLparaDB(CDbl(txtotr1.Text)) & ",Buy_tot1=" & PrepararMontosDBLparaDB(CDbl(txtotr2.Text)) & ",Buy_baseivaimport=0,buyplanilla='" & LimpiarINjection(txtPLanillaImport.Text) & "',buyexpediente='" & LimpiarINjection(txtExpediente.Text) & "',buyb1=" & PrepararMontosDBLparaDB(CStr(locBase1)) & ",buyb2=" & PrepararMontosDBLparaDB(CStr(locBase2)) & ",buyb3=" & PrepararMontosDBLparaDB(CStr(locBase3)) & ",buyb4=" & PrepararMontosDBLparaDB(CStr(locBase4)) & ",buybex=" & PrepararMontosDBLparaDB(CStr(varzoX)) & ",buyiva1=" & PrepararMontosDBLparaDB(CStr(locIva1)) & ",buyiva2=" & PrepararMontosDBLparaDB(CStr(locIva2)) & ",buyiva3=" & PrepararMontosDBLparaDB(CStr(locIva3))
            End If

            ' The two fragments and the WHERE clause are joined in that order. The id is not
            ' quoted because buy_codigo is compared as a number here.
            If CrearVarios(cotz1 & cotz2 & " where buy_codigo=" & nudatosId, 0) Then retorno = True

        End If

        ' The label receives the id even when the write failed, so for a new record it shows the
        ' number already drawn.
        lblcompran.Text = nudatosId


        If retorno Then
            ' The second save runs only after a successful database write. Its failure shows a
            ' message but does not change the returned value.
            If Not GuardaCompraDatos(CStr(nudatosId)) Then
                MsgBox("¡No se puede almacenar esta compra en la Ruta Principal!", vbExclamation, "Error de Ruta Principal")
            End If
        End If
        Return retorno
    End Function

End Class
