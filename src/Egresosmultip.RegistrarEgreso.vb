' Records the money leaving the business, or moving between cash funds, when the user confirms
' this form, choosing the case by the number in LBLTIPO.Tag. Each case checks the entered amount
' against the amount due and applies its own balance or table change through module helpers. It
' also sets a shared group of locals: the sign, the reference text, the transaction type, report
' codes and flags. After the Select, every row of the db1 grid is packed into one delimited
' string. That string, with the locals, goes either to PosteriorPayProtocolMain or, for the
' credit-note, purchase and expense cases, to the Emisiones, Compraspro or gastos form. When the
' handler runs to its end, it opens the cash drawer and closes the form.
Imports Clinicas.ModMain

Partial Public Class Egresosmultip
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles every backslash and then every single quote, so that a value can sit between quotes
    ''' in the SQL text built below. For example, O'Ne\l becomes O''Ne\\l. Neither replacement adds
    ''' the character the other one looks for, so the result is the same in either order.
    ''' </summary>
    Private Shared Function EscaparTextoSql(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Every case writes into the locals declared below, and the common tail of the handler reads
    ''' them. A case that leaves RegistrarT False and aInstanciaPay at 0 posts nothing and hands
    ''' nothing to another form, but the drawer still opens and the form still closes.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' Reference text for the final posting. Several cases set it twice: first for their own
        ' balance move, then for the opposite movement that PosteriorPayProtocolMain records.
        Dim TextoRefe As String = ""
        ' The sign for the final posting. It starts as "+", and case 3 passes that starting value
        ' to Saldo_Proveedores before it changes it.
        Dim operador As String = "+"
        ' When True, PosteriorPayProtocolMain is called at the end. When False, the grid string
        ' may instead be passed to another form, chosen by aInstanciaPay.
        Dim RegistrarT As Boolean = False
        ' Payment number passed on to the final posting. It comes from AumentarNumbers in case 0
        ' and from Reportar_Pagos_Proveedores in cases 2, 3 and 4, and stays 0 in every other
        ' case.
        Dim ultP1 As Integer = 0
        ' Transaction type passed on at the end. Only case 4 sets it back to 1; the outflow cases
        ' set 2.
        Dim TipTra As Integer = 1
        ' Only the supplier-document payment path (case 2) sets this to True.
        Dim Chequesconfirmados As Boolean = False
        ' Short code for the final posting: SAL, PPR, PIP or PES, depending on the case. It stays
        ' empty in the other cases.
        Dim referenciarPA As String = ""
        Dim avisarCheques As Boolean = False
        Dim aInstanciaPay As Int16 = 0 ' 0 de Caja Principal, 1 de emisiones, 2 de compraspro y 3 de gastos
        ' Nothing happens unless the paid amount is above zero. The label text is turned into a
        ' number for this comparison.
        If lblpagado.Text <= 0 Then Exit Sub
        Dim aDecimales As Int16 = 0
        ' Five spaces. This method never changes it; it appears in the receipt text, with any
        ' quotes removed.
        Dim simbol As String = "     "
        ' Passed to the final posting: case 0 keeps 1, and supplier cases 2, 3 and 4 set 2.
        Dim talterar_para_cont As Int16 = 1

        '************************MANDO***************************************
        Dim quecontrolo As Double = Val(LBLTIPO.Tag)
        ' Cases 9 to 19 use UbicacioneX, Label3, cmborigenaldo and the saldoschange values instead
        ' of a client, supplier or employee.
        Select Case quecontrolo
            Case 0 'pagos de documentos
                '******************************
                '******************************
                '******************************
                If CDbl(lblpagado.Text) > CDbl(lblfinal.Text) Then
                    MsgBox("¡El pago no puede ser mayor que la deuda!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '******************************
                '******************************
                '******************************
                If lblambito.Text = "Varios Documentos" And CDbl(lblpagado.Text) < CDbl(lblfinal.Text) Then
                    MsgBox("¡No puede hacer abonos si hay varios documentos!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                ' Takes the amount off the client's credit balance after converting it with the
                ' rate of the currency held in lblregistarenmoneda. Everything else in this case
                ' depends on this call returning True; if it fails, nothing is posted, but the
                ' form still closes.
                If Saldo_AfavorClientes(Val(lbllocalid.Text), PriceInDifMoneyDownS(CDbl(lblpagado.Text), DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(Val(lblregistarenmoneda.Text)))), Val(lblregistarenmoneda.Text), "-", 1) Then
                    ' Takes the next number from the "p" sequence. It is used as the id of the SAL
                    ' record and later passed on as ultP1.
                    ultP1 = AumentarNumbers("p")
                    ' Inserts a SAL movement whose amount is the negative of the paid amount, in
                    ' two amount positions, with the client data taken from the Clientes form. The
                    ' rest of the case runs only if this insert returns True.
                    If Inst_int_Ventas(ultP1, 0, 0, "", Main.LblFecaja.Text, "SAL", PrepararFormatoTimeFree(Main.lblhora.Text), Val(lbllocalid.Text), Clientes.txtnombre.Text, _
                                Clientes.txtrif.Text, Clientes.txtdir.Text, Clientes.txttel.Text, "Disminución de Saldo a Favor Cliente", 0, (-CDbl(lblpagado.Text)), 0, 0, 0, 0, 0, 0, _
                                0, 0, 0, 0, 0, 0, Iva1, Iva2, Iva3, Iva4, 0, 0, 0, 0, 0, DevMonedaValorcambioDeCobroDBL(Monex1.ToString), DevMonedaValorcambioDeCobroDBL(Monex2.ToString), _
                                "CONTADO", Main.LblFecaja.Text, "", 0, "", "", "", "", (-CDbl(lblpagado.Text)), 0, 0, simbol, Val(lblpgo.Tag), 0, _
                                "", 0, Mone.ToString, "", 0, 0, 0) Then

                        MsgBox("¡Egreso Registrado correctamente!", MsgBoxStyle.Information, "Pagos realizados")
                        referenciarPA = "SAL"
                        avisarCheques = False
                        talterar_para_cont = 1
                        operador = "-"
                        ' Only the first seven characters of the client name are kept, followed by
                        ' an ellipsis.
                        TextoRefe = "Salida por Devolución de Saldo a Favor de: " & Clientes.txtrif.Text & "-" & Microsoft.VisualBasic.Left(Clientes.txtnombre.Text, 7) & "..."
                        TipTra = 2
                        RegistrarT = True
                        '************REPORTAR************
                        If chkrecibo.CheckState = 1 Then
                            ' The receipt line is a tab-separated list of fields, ending with the
                            ' payment method and the symbol with its quotes removed.
                            RecibosTodos("EGRESO" & vbTab & lbllocalid.Text & vbTab & Clientes.txtnombre.Text & vbTab & Clientes.txtrif.Text & vbTab & txtndoc.Text & vbTab & txtdeudainicia.Text & vbTab & txtfecha.Text & vbTab & lblfinal.Text & vbTab & lblpagado.Text & vbTab & lblpgo.Text & " (" & Replace(simbol, "'", "") & ")", 0)
                        End If
                        '**Actualizar la grilla********
                        Clientes.FindCliente(lbllocalid.Text, 0)
                        '**Actualizar la grilla********
                    End If
                End If
            Case 1 ' deposito
            Case 2 'pagos de proveedores
                '******************************
                '******************************
                '******************************
                If CDbl(lblpagado.Text) > CDbl(lblfinal.Text) Then
                    MsgBox("¡El pago no puede ser mayor que la deuda!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '******************************
                '******************************
                '******************************
                If lblambito.Text = "Varios Documentos" And CDbl(lblpagado.Text) < CDbl(lblfinal.Text) Then
                    MsgBox("¡No puede hacer abonos si hay varios documentos!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '*********************************************
                '*********************************************
                'AJUSTE PARA EMITIR UN SOLO Doc si hay varios
                Dim avaloresDos As Integer = 0
                ' A payment equal to the total marks each document as settled. A smaller payment
                ' goes to the branch below, which adds it to a single document.
                If CDbl(lblpagado.Text) = CDbl(lblfinal.Text) Then
                    If lblambito.Text = "Varios Documentos" Then
                        Dim hsv As String()
                        ' lblcodigoclass holds entries separated by "~", and each entry is
                        ' "code***kind". The loop stops one element before UBound, which drops the
                        ' empty piece left by a trailing "~". For example,
                        ' "A1***Gasto~B2***Compra~" splits into 3 pieces; avaloresDos becomes 1,
                        ' so only indices 0 and 1 are processed.
                        hsv = Split(lblcodigoclass.Text, "~")
                        avaloresDos = UBound(hsv) - 1
                        'CONTADOR DE PAGOS
                        Dim Pagoecho001 As Integer = 0
                        For Lx As Integer = LBound(hsv) To avaloresDos
                            Dim hsv2 As String()
                            hsv2 = Split(hsv(Lx), "***")
                            ' Entries with an empty code are skipped. The kind "Gasto" updates the
                            ' expense table; any other kind updates the purchase table.
                            If hsv2(0) <> "" Then
                                If hsv2(1) = "Gasto" Then
                                    ' Settling sets the paid column equal to the adjusted balance
                                    ' column in the same row. No amount is sent from here.
                                    If CrearVarios("UPDATE lista_gastos SET gpagado=gotrsaldoajustado WHERE gref='" & EscaparTextoSql(hsv2(0)) & "';", 0) Then Pagoecho001 += 1
                                Else
                                    If CrearVarios("UPDATE lista_compras SET buy_pagado=buy_otrsaldoajustado WHERE buy_codigo='" & EscaparTextoSql(hsv2(0)) & "';", 0) Then Pagoecho001 += 1
                                End If
                            End If
                        Next
                    Else
                        Dim hsv2 As String()
                        ' With a single document, the "~" separators are removed before splitting,
                        ' so only the first code and kind are used.
                        hsv2 = Split(Replace(lblcodigoclass.Text, "~", ""), "***")
                        If hsv2(0) <> "" Then
                            If hsv2(1) = "Gasto" Then
                                Call CrearVarios("UPDATE lista_gastos SET gpagado=gotrsaldoajustado WHERE gref='" & EscaparTextoSql(hsv2(0)) & "';", 0)
                            Else
                                Call CrearVarios("UPDATE lista_compras SET buy_pagado=buy_otrsaldoajustado WHERE buy_codigo='" & EscaparTextoSql(hsv2(0)) & "';", 0)
                            End If
                        End If
                    End If
                Else
                    '******************************
                    'AFECTAR EL SALDO EN GASTOS O COMPRAS
                    'PAGOS A UN SOLO DOCUMENTO
                    '******************************
                    Dim hsv2 As String()
                    ' Partial payment on one document: the amount is turned back into the
                    ' document's original currency and added to what has already been paid.
                    hsv2 = Split(Replace(lblcodigoclass.Text, "~", ""), "***")
                    If hsv2(0) <> "" Then
                        Dim TotalBase As Double = CDbl(lblpagado.Text)
                        If hsv2(1) = "Gasto" Then
                            ' The first argument picks the source: 1 for an expense, 0 for a
                            ' purchase (the other branch).
                            Dim TasaDeOrigen As Double = ObtenerTasaDeGastoOCompra(1, hsv2(0))
                            Dim TotalAplicar As Double = TotalBase
                            ' When no positive rate is found, the amount is added unchanged.
                            ' Otherwise it is divided by the rate and rounded to decTot places.
                            ' For example, 500 at a rate of 25 adds 20.
                            If TasaDeOrigen > 0 Then
                                TotalAplicar = My_Formati(TotalBase / TasaDeOrigen, decTot)
                            End If
                            ' Turns the number into text suitable for the SQL statement before it
                            ' is put into the UPDATE.
                            Dim TotalAplicar_s As String = PrepararMontosDBLparaDB(TotalAplicar)
                            Call CrearVarios("UPDATE lista_gastos SET gpagado=gpagado+" & TotalAplicar_s & " WHERE gref='" & EscaparTextoSql(hsv2(0)) & "';", 0)
                        Else
                            Dim TasaDeOrigen As Double = ObtenerTasaDeGastoOCompra(0, hsv2(0))
                            Dim TotalAplicar As Double = TotalBase
                            If TasaDeOrigen > 0 Then
                                TotalAplicar = My_Formati(TotalBase / TasaDeOrigen, decTot)
                            End If
                            Dim TotalAplicar_s As String = PrepararMontosDBLparaDB(TotalAplicar)
                            Call CrearVarios("UPDATE lista_compras SET buy_pagado=buy_pagado+" & TotalAplicar_s & " WHERE buy_codigo='" & EscaparTextoSql(hsv2(0)) & "';", 0)
                        End If
                    End If
                End If

                ' This line is reached whether or not the UPDATE calls above succeeded, because
                ' their results are not checked on this path.
                Chequesconfirmados = True
                MsgBox("¡Pago procesado satisfactoriamente!", MsgBoxStyle.Information, "Proveedor")
                'aplicar pago y demas procedimientos
                Dim refis As String = "Pago sobre documento # " & txtndoc.Text
                ' Val keeps only the leading number of the code text. It is cleared when several
                ' documents were settled.
                Dim docorigen As String = Val(lblcodigoclass.Text)
                ' avaloresDos is above zero only on the full-payment, multi-document path, and
                ' only when at least two pieces come before the last one. A single "A1***Gasto~"
                ' gives 0 and keeps the single-document wording.
                If avaloresDos > 0 Then
                    refis = "Pago sobre varios documentos (" & txtndoc.Text & ")"
                    docorigen = ""
                End If
                referenciarPA = "PPR"
                avisarCheques = True
                talterar_para_cont = 2
                operador = "-"
                TextoRefe = "Pago Proveedor: " & refis & Proveedor.txtrif.Text & "-" & Microsoft.VisualBasic.Left(Proveedor.txtproveedor.Text, 7) & "..."
                TipTra = 2
                RegistrarT = True
                ' Records the supplier payment report. Its returned number becomes ultP1 for the
                ' final posting.
                ultP1 = Reportar_Pagos_Proveedores(lbllocalid.Text, Main.LblFecaja.Text, "Pagado en: " & lblpgo.Text & " (" & simbol & ")", CDbl(lblpagado.Text), txtndoc.Text, txtfecha.Text, "Procesado", lblcodigoclass.Text, lblambito.Text)

                '*****************************************************************
                '**Actualizar la grilla********
                If Not Proveedor.FindProvee(lbllocalid.Text, 0) Then
                    Proveedor.FindProvee(lbllocalid.Text, 0)
                End If
                '**Actualizar la grilla********
                If chkrecibo.CheckState = 1 Then
                    ' Receipt for the supplier payment, with the document number at the front of
                    ' the title.
                    RecibosTodos("PAGO DE DOCUMENTO # " & txtndoc.Text & vbTab & lbllocalid.Text & vbTab & Proveedor.txtproveedor.Text & vbTab & Proveedor.txtrif.Text & vbTab & txtndoc.Text & vbTab & txtdeudainicia.Text & vbTab & txtfecha.Text & vbTab & lblfinal.Text & vbTab & lblpagado.Text & vbTab & lblpgo.Text & " (" & Replace(simbol, "'", "") & ")", 0)
                End If

            Case 3
                'abono adelantado de provvedores
                If Saldo_Proveedores(Val(lbllocalid.Text), PriceInDifMoneyDownS(CDbl(lblpagado.Text), DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(Val(lblregistarenmoneda.Text)))), Val(lblregistarenmoneda.Text), operador, 1) Then
                    MsgBox("¡Pago Adelantado a Prooveedor Registrado correctamente!", MsgBoxStyle.Information, "Pagos realizados")
                    operador = "-"
                    TextoRefe = "Pago a Proveedor Doc # (" & Val(txtndoc.Text) & ") Proveedor: " & Proveedor.txtrif.Text & "-" & Microsoft.VisualBasic.Left(Proveedor.txtproveedor.Text, 7) & "..."
                    TipTra = 2
                    RegistrarT = True
                    referenciarPA = "PIP"
                    avisarCheques = True
                    talterar_para_cont = 2
                    ' The report is sent with no document code and the scope "Documento Unico",
                    ' because an advance is not tied to a document.
                    ultP1 = Reportar_Pagos_Proveedores(lbllocalid.Text, Main.LblFecaja.Text, "Ingreso en: " & lblpgo.Text & " (" & simbol & ")", CDbl(lblpagado.Text), txtndoc.Text, txtfecha.Text, "Procesado", "", "Documento Unico")
                    '*****************************************************************
                    '**Actualizar la grilla********
                    If Not Proveedor.FindProvee(lbllocalid.Text, 0) Then
                        Proveedor.FindProvee(lbllocalid.Text, 0)
                    End If
                    '**Actualizar la grilla********
                    If chkrecibo.CheckState = 1 Then
                        RecibosTodos("ANTICIPO Pago Adelantado (Aumento de Saldo a Favor Proveedor)" & vbTab & lbllocalid.Text & vbTab & Proveedor.txtproveedor.Text & vbTab & Proveedor.txtrif.Text & vbTab & txtndoc.Text & vbTab & txtdeudainicia.Text & vbTab & txtfecha.Text & vbTab & lblfinal.Text & vbTab & lblpagado.Text & vbTab & lblpgo.Text & " (" & Replace(simbol, "'", "") & ")", 0)
                    End If
                End If
            Case 4 'reembolso de saldo a favor de proveedores
                ' Refund from a supplier: the supplier's balance goes down, and the cash movement
                ' is an inflow ("+", TipTra 1).
                If Saldo_Proveedores(Val(lbllocalid.Text), PriceInDifMoneyDownS(CDbl(lblpagado.Text), DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(Val(lblregistarenmoneda.Text)))), Val(lblregistarenmoneda.Text), "-", 1) Then
                    MsgBox("¡Devolver Saldo o Pago Adelantado a Prooveedor Registrado correctamente!", MsgBoxStyle.Information, "Pagos realizados")
                    operador = "+"
                    TextoRefe = "Reintegro por Pago a Proveedor Doc # (" & Val(txtndoc.Text) & ") Proveedor: " & Proveedor.txtrif.Text & "-" & Microsoft.VisualBasic.Left(Proveedor.txtproveedor.Text, 7) & "..."
                    TipTra = 1
                    RegistrarT = True
                    referenciarPA = "PES"
                    avisarCheques = True
                    talterar_para_cont = 2
                    ultP1 = Reportar_Pagos_Proveedores(lbllocalid.Text, Main.LblFecaja.Text, "Reintegro en: " & lblpgo.Text & " (" & simbol & ")", CDbl(lblpagado.Text), txtndoc.Text, txtfecha.Text, "Procesado", "", "Documento Unico")
                    '*****************************************************************
                    '**Actualizar la grilla********
                    If Not Proveedor.FindProvee(lbllocalid.Text, 0) Then
                        Proveedor.FindProvee(lbllocalid.Text, 0)
                    End If
                    '**Actualizar la grilla********
                    If chkrecibo.CheckState = 1 Then
                        RecibosTodos("REINTEGRO por Pago Adelantado (Devolución de Saldo a Favor - Proveedores)" & vbTab & lbllocalid.Text & vbTab & Proveedor.txtproveedor.Text & vbTab & Proveedor.txtrif.Text & vbTab & txtndoc.Text & vbTab & txtdeudainicia.Text & vbTab & txtfecha.Text & vbTab & lblfinal.Text & vbTab & lblpagado.Text & vbTab & lblpgo.Text & " (" & Replace(simbol, "'", "") & ")", 0)
                    End If
                End If


            Case 5 'PRESTAMO A EMPLEADO
                ' Adds the amount, rounded to decTot places with its decimal comma changed to a
                ' point, to the employee's debt. The same statement sets emfechafalta to the cash
                ' date. The employee is found by the rif shown on the empleados form.
                If CrearVarios("Update employes Set emdeudaactual = emdeudaactual + " & Replace(My_Formati(CDbl(lblpagado.Text), decTot), ",", ".") & ", emfechafalta ='" & EscaparTextoSql(Main.LblFecaja.Text) & "' where emrif ='" & EscaparTextoSql(empleados.txtrif.Text) & "';", 0) Then
                    MsgBox("¡Deuda aumentada Satisfactoriamente!", MsgBoxStyle.Information, "Vales y Prestamos")
                    operador = "-"
                    TextoRefe = "Prestamo a Empleado " & empleados.txtrif.Text & "-" & Microsoft.VisualBasic.Left(empleados.txtnombre.Text, 7) & "..."
                    TipTra = 2
                    RegistrarT = True
                    '**Actualizar la grilla********
                    empleados.FindEmploy(empleados.txtrif.Text)
                    '****************************
                    If chkrecibo.CheckState = 1 Then
                        RecibosTodos("Prestamo o Vale a Empleado " & vbTab & lbllocalid.Text & vbTab & empleados.txtnombre.Text & vbTab & empleados.txtrif.Text & vbTab & txtndoc.Text & vbTab & txtdeudainicia.Text & vbTab & txtfecha.Text & vbTab & lblfinal.Text & vbTab & lblpagado.Text & vbTab & lblpgo.Text & " (" & Replace(simbol, "'", "") & ")", 0)
                    End If
                End If
            Case 6 'NOTA DE CRÉDITO
                '******************************
                '******************************
                '******************************
                If CDbl(lblpagado.Text) > CDbl(lblfinal.Text) Then
                    MsgBox("¡El pago no puede ser mayor que el total del documento!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '******************************
                '******************************
                '******************************
                If CDbl(lblpagado.Text) < CDbl(lblfinal.Text) Then
                    MsgBox("¡No puede hacer abonos en Documento de Contado!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '******************************
                '******************************
                '******************************
                If lblambito.Text = "Varios Documentos" And CDbl(lblpagado.Text) < CDbl(lblfinal.Text) Then
                    MsgBox("¡No puede hacer abonos si hay varios documentos!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                ' The credit note is not posted here. The payment details are copied to the
                ' Emisiones form, and the grid string is handed to it at the end (aInstanciaPay =
                ' 1).
                RegistrarT = False
                '****************************
                Emisiones.lblpgoNC.Text = lblpgo.Text
                Emisiones.lblpgoNC.Tag = lblpgo.Tag
                Emisiones.lblmainubica.Text = Val(lblexplico.Tag)
                aInstanciaPay = 1
                ' Runs before any saldoschange or DetalleSaldos value is read below, and the
                ' copied values depend on it.
                ObtenerValoresRellenos()
                '**************************************
                Emisiones.lbldet_otrnacionalNC.Text = DetalleSaldos(2)
                Emisiones.lbldet_especialNC.Text = DetalleSaldos(3)
                Emisiones.lbldet_chequesNC.Text = DetalleSaldos(4)
                Emisiones.lbldet_tdebitNC.Text = DetalleSaldos(0)
                Emisiones.lbldet_tcreditNC.Text = DetalleSaldos(1)
                Emisiones.lbldet_pmovilnc.Text = DetalleSaldos(5)
                Emisiones.lblcashNC.Text = saldoschange(0)
                Emisiones.lblespecialNC.Text = saldoschange(15)
                ' Each summary label adds two saldoschange slots together. For example, the
                ' "others" total is slot 10 plus slot 18. The labels after it copy single slots
                ' one by one.
                Emisiones.lblotrosnc.Text = saldoschange(10) + saldoschange(18)
                Emisiones.lbltdebitNC.Text = saldoschange(4) + saldoschange(16)
                Emisiones.lbltcreditNC.Text = saldoschange(7) + saldoschange(17)
                Emisiones.lblpmovilnc.Text = saldoschange(22) + saldoschange(25)

                Emisiones.lblsaldofavNC.Text = saldoschange(19)
                Emisiones.lblchequeNC.Text = saldoschange(3)
                Emisiones.lblretenidoNC.Text = saldoschange(13)

                Emisiones.lblcas1nc.Text = saldoschange(1)
                Emisiones.lblcash2nc.Text = saldoschange(2)
                Emisiones.lblcash2nc.Text = saldoschange(2)
                Emisiones.lblotr0NC.Text = saldoschange(10)
                Emisiones.lblotr1nc.Text = saldoschange(11)
                Emisiones.lblotr2nc.Text = saldoschange(12)


                Emisiones.lbltdebit0nc.Text = saldoschange(4)
                Emisiones.lbltdebit1nc.Text = saldoschange(5)
                Emisiones.lbltdebit2nc.Text = saldoschange(6)
                Emisiones.lbltcredit0nc.Text = saldoschange(7)
                Emisiones.lbltcredit1nc.Text = saldoschange(8)
                Emisiones.lbltcredit2nc.Text = saldoschange(9)

                Emisiones.lblpm0nc.Text = saldoschange(22)
                Emisiones.lblpm1nc.Text = saldoschange(23)
                Emisiones.lblpm2nc.Text = saldoschange(24)
            Case 7 'pago de compras
                '******************************
                '******************************
                '******************************
                If CDbl(lblpagado.Text) > CDbl(lblfinal.Text) Then
                    MsgBox("¡El pago no puede ser mayor que el total del documento!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '******************************
                '******************************
                '******************************
                If CDbl(lblpagado.Text) < CDbl(lblfinal.Text) Then
                    MsgBox("¡No puede hacer abonos en Documento de Contado!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '******************************
                '******************************
                '******************************
                If lblambito.Text = "Varios Documentos" And CDbl(lblpagado.Text) < CDbl(lblfinal.Text) Then
                    MsgBox("¡No puede hacer abonos si hay varios documentos!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                RegistrarT = False
                Compraspro.lblpagado.Text = My_Formati(CDbl(lblpagado.Text), decTot, 1)
                Compraspro.lblpgonc.Text = lblpgo.Text
                Compraspro.lblpgonc.Tag = lblpgo.Tag
                Compraspro.lblmainubica.Text = Val(lblexplico.Tag)
                aInstanciaPay = 2
            Case 8
                '******************************
                '******************************
                '******************************
                If CDbl(lblpagado.Text) > CDbl(lblfinal.Text) Then
                    MsgBox("¡El pago no puede ser mayor que el total del documento!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '******************************
                '******************************
                '******************************
                If CDbl(lblpagado.Text) < CDbl(lblfinal.Text) Then
                    MsgBox("¡No puede hacer abonos en Documento de Contado!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '******************************
                '******************************
                '******************************
                If lblambito.Text = "Varios Documentos" And CDbl(lblpagado.Text) < CDbl(lblfinal.Text) Then
                    MsgBox("¡No puede hacer abonos si hay varios documentos!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                RegistrarT = False
                gastos.lblpagado.Text = My_Formati(CDbl(lblpagado.Text), decTot, 1)
                gastos.lblpgonc.Text = lblpgo.Text
                gastos.lblpgonc.Tag = lblpgo.Tag
                gastos.lblmainubica.Text = Val(lblexplico.Tag)
                aInstanciaPay = 3
            Case 9
                '******************************
                '******************************
                '******************************
                If CDbl(lblpagado.Text) > CDbl(lblfinal.Text) Then
                    MsgBox("¡El pago no puede ser mayor al total pagado!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '******************************
                '******************************
                '******************************
                If CDbl(lblpagado.Text) < CDbl(lblfinal.Text) Then
                    MsgBox("¡El pago debe ser igual al total pagado!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '******************************
                '******************************
                '******************************
                If lblambito.Text = "Varios Documentos" And CDbl(lblpagado.Text) < CDbl(lblfinal.Text) Then
                    MsgBox("¡No puede hacer abonos si hay varios documentos!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If

                RegistrarT = True
                operador = "-"
                TextoRefe = "Retiro desde " & UbicacioneX & " por cambio Vuelto " & lblcodigoclass.Text & "-" & txtndoc.Text
            Case 10
                ' Increase of the cash fund: first the amounts are added to the operator's cash.
                ' The operator is Label3 unless OperaOEquipocc is 2, in which case it is Yosoy.
                ' Only if that succeeds is the matching "-" withdrawal from this location posted
                ' at the end.
                ObtenerValoresRellenos()
                '******************************
                'AUMENTAMOS SALDOS LA CAJA
                operador = "+"
                TextoRefe = "Aumento de fondo de Caja desde " & UbicacioneX
                Dim ofas As String = Label3.Text
                If OperaOEquipocc = 2 Then ofas = Yosoy
                If AddMontosaCaja(ofas, operador, (saldoschange(0)), (saldoschange(1)), (saldoschange(2)), saldoschange(0), saldoschange(1), saldoschange(2), _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, TextoRefe, True) Then
                    '******************************
                    RegistrarT = True
                    operador = "-"
                    TextoRefe = "Retiro desde " & UbicacioneX & " para aumento de fondo de Caja " & lblcodigoclass.Text & "-" & txtndoc.Text
                End If
            Case 11
                ' Moves cash into accumulated values: it subtracts from the operator's cash, then
                ' adds to AddFondoValor. Setting RegistrarT to False after success means no final
                ' posting is made, and aInstanciaPay stays 0, so the grid string is not passed
                ' anywhere.
                ObtenerValoresRellenos()
                '******************************
                'AUMENTAMOS SALDOS VALORES
                operador = "-"
                TextoRefe = "Disminución de fondo de Caja en " & UbicacioneX & " y enviado a Valores  Acumulados"
                Dim ofaste As String = Label3.Text
                If OperaOEquipocc = 2 Then ofaste = Yosoy
                If AddMontosaCaja(ofaste, operador, (saldoschange(0)), (saldoschange(1)), (saldoschange(2)), saldoschange(0), saldoschange(1), saldoschange(2), _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, TextoRefe, True) Then
                    '******************************
                    operador = "+"
                    '******************************TEXTO REFERENCIA
                    TextoRefe = "Aumento desde " & UbicacioneX & " por disminución de fondo de Caja " & lblcodigoclass.Text & "-" & txtndoc.Text
                    If AddFondoValor(operador, 0, 0, 0, saldoschange(0), (saldoschange(1)), (saldoschange(2)), 0, 0, 0, 0, 0, 0, 0, TextoRefe) Then RegistrarT = False
                End If
            Case 12
                ' Same move as the case before, but AddMontosaCaja gets zeros in its first three
                ' amount positions and the slots 0 to 2 only in the next three.
                ObtenerValoresRellenos()
                '******************************
                'AUMENTAMOS SALDOS VALORES
                operador = "-"
                TextoRefe = "Disminución de Saldo de Caja desde " & UbicacioneX & " Por Traslado a Valores Acumulados"
                Dim ofastet As String = Label3.Text
                If OperaOEquipocc = 2 Then ofastet = Yosoy
                If AddMontosaCaja(ofastet, operador, 0, 0, 0, saldoschange(0), (saldoschange(1)), (saldoschange(2)), _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, TextoRefe, True) Then
                    '******************************
                    operador = "+"
                    '******************************TEXTO REFERENCIA
                    TextoRefe = "Aumento desde " & UbicacioneX & " por RETIRO de Saldo de Caja " & lblcodigoclass.Text & "-" & txtndoc.Text
                    If AddFondoValor(operador, 0, 0, 0, saldoschange(0), (saldoschange(1)), (saldoschange(2)), 0, 0, 0, 0, 0, 0, 0, TextoRefe) Then RegistrarT = False
                End If
            Case 13
                ' Transfer between operators: the destination code comes from the combo's Tag, and
                ' an empty Tag stops the transfer.
                Dim origenoaldocod As String = cmborigenaldo.Tag
                If origenoaldocod = "" Then
                    MsgBox("¡No se encuentra el Nombre de Operador destino!", MsgBoxStyle.Exclamation, "No se ha defindo el Equipo destino")
                    Exit Sub
                End If

                ' Rejected only when both the origin code and txtndoc equal the destination.
                If lblcodigoclass.Text = origenoaldocod And txtndoc.Text = origenoaldocod Then
                    MsgBox("¡El Equipo de origen de fondos y el Equipo destino es el mismo!", MsgBoxStyle.Exclamation, "No se ha defindo un Equipo diferente a " & lblcodigoclass.Text)
                    Exit Sub
                End If
                ObtenerValoresRellenos()
                '******************************
                operador = "-"
                TextoRefe = "Traslado de Saldo de Caja desde " & UbicacioneX & " a " & cmborigenaldo.Tag
                ' Subtracts from the origin named in txtndoc. The destination is credited only if
                ' that subtraction succeeded, and nothing is posted at the end (RegistrarT False).
                If AddMontosaCaja(txtndoc.Text, operador, 0, 0, 0, saldoschange(0), (saldoschange(1)), (saldoschange(2)), _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, TextoRefe, True) Then
                    operador = "+"
                    '******************************TEXTO REFERENCIA
                    TextoRefe = "Saldo RECIBIDO desde " & UbicacioneX
                    If AddMontosaCaja(origenoaldocod, operador, (saldoschange(0)), (saldoschange(1)), (saldoschange(2)), saldoschange(0), saldoschange(1), saldoschange(2), _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, TextoRefe, True) Then
                        RegistrarT = False
                    End If
                End If
            Case 14
                '******************************
                operador = "-"
                ' Withdrawal with no destination: no balance helper is called, and only the final
                ' "-" posting records it.
                TextoRefe = "RETIRO de Saldo efectivo desde " & UbicacioneX & " Sin definir destino"
                RegistrarT = True
            Case 15
                ObtenerValoresRellenos()
                '******************************
                'AUMENTAMOS SALDOS LA CAJA
                operador = "+"
                TextoRefe = "AUMENTO de fondo de Caja Chica desde " & UbicacioneX
                ' Increase of petty cash: it adds slots 0 to 2 to the first three AddFondoValor
                ' positions. On success the matching withdrawal is posted at the end.
                If AddFondoValor(operador, (saldoschange(0)), (saldoschange(1)), (saldoschange(2)), 0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, TextoRefe) Then
                    '******************************
                    RegistrarT = True
                    operador = "-"
                    TextoRefe = "RETIRO desde " & UbicacioneX & " para aumento de fondo de Caja Chica" & lblcodigoclass.Text & "-" & txtndoc.Text
                End If
            Case 16
                ObtenerValoresRellenos()
                '******************************
                'AUMENTAMOS SALDOS VALORES
                operador = "-"
                TextoRefe = "RETIRO de Fondo de Caja Chica y Traslado a Valores Acumulados"
                ' Moves slots 0 to 2 out of the first three AddFondoValor positions and into the
                ' next three, and posts nothing at the end.
                If AddFondoValor(operador, (saldoschange(0)), (saldoschange(1)), (saldoschange(2)), 0, 0, 0, _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, TextoRefe) Then
                    operador = "+"
                    '******************************TEXTO REFERENCIA
                    TextoRefe = "AUMENTO de saldo por RETIRO de fondo de Caja Chica"
                    If AddFondoValor(operador, 0, 0, 0, (saldoschange(0)), (saldoschange(1)), (saldoschange(2)), _
                                        0, 0, 0, _
                                        0, 0, 0, _
                                        0, TextoRefe) Then RegistrarT = False
                End If
            Case 17
                '******************************
                operador = "-"
                ' Petty-cash withdrawal with no destination: as in case 14, only the final posting
                ' records it.
                TextoRefe = "RETIRO de Fondo de Caja Chica Sin definir destino"
                RegistrarT = True
            Case 18
                ObtenerValoresRellenos()
                '******************************
                'AUMENTAMOS SALDOS LA CAJA
                operador = "+"
                TextoRefe = "AUMENTO de fondo de Valores Acumulados desde " & UbicacioneX
                ' Increase of accumulated values: each of the three cash positions receives a pair
                ' of slots added together. For example, the first one gets slot 0 plus slot 10.
                ' The card positions take slots 4 to 9 and the cheque position takes slot 3.
                If AddFondoValor(operador, 0, 0, 0, saldoschange(0) + saldoschange(10), (saldoschange(1)) + saldoschange(11), (saldoschange(2)) + saldoschange(12), _
                                        saldoschange(4), saldoschange(5), saldoschange(6), _
                                        saldoschange(7), saldoschange(8), saldoschange(9), _
                                        saldoschange(3), TextoRefe) Then
                    '******************************
                    RegistrarT = True
                    operador = "-"
                    TextoRefe = "RETIRO desde " & UbicacioneX & " para aumento de fondo de Valores Acumulados" & lblcodigoclass.Text & "-" & txtndoc.Text
                End If
            Case 19
                ' Same exact-amount rules and change-withdrawal posting as case 9.
                If CDbl(lblpagado.Text) > CDbl(lblfinal.Text) Then
                    MsgBox("¡El pago no puede ser mayor al total pagado!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '******************************
                '******************************
                '******************************
                If CDbl(lblpagado.Text) < CDbl(lblfinal.Text) Then
                    MsgBox("¡El pago debe ser igual al total pagado!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '******************************
                '******************************
                '******************************
                If lblambito.Text = "Varios Documentos" And CDbl(lblpagado.Text) < CDbl(lblfinal.Text) Then
                    MsgBox("¡No puede hacer abonos si hay varios documentos!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                '******************************
                RegistrarT = True
                operador = "-"
                TextoRefe = "Retiro desde " & UbicacioneX & " por cambio Vuelto " & lblcodigoclass.Text & "-" & txtndoc.Text
        End Select
        '********************************************************
        '********************************************************
        '********************************************************
        '********************************************************
        '********************************************************
        Dim nrofilas As Integer = 0
        ' Each grid cell is followed by "|Dá|" and each row by "/Ñi/". For example, a row with
        ' cells "a" and "b" gives "a|Dá|b|Dá|/Ñi/". An empty grid gives an empty string.
        Dim acumuladopcio3 As String = ""
        For nrofilas = 0 To db1.Rows.Count - 1
            Dim c0 As Integer
            Dim concatena1 As String = ""
            For c0 = 0 To db1.ColumnCount - 1
                concatena1 &= db1.Item(c0, nrofilas).Value & "|Dá|"
            Next
            acumuladopcio3 += concatena1 & "/Ñi/"
        Next
        '********************************************************
        '********************************************************
        '********************************************************
        If RegistrarT Then
            ' Passes the grid string and all the locals set by the case to the shared posting
            ' routine. The client, supplier or employee id comes from lbllocalid.
            PosteriorPayProtocolMain(acumuladopcio3, TextoRefe, operador, Val(lbllocalid.Text), Chequesconfirmados, TipTra, ultP1, avisarCheques, talterar_para_cont, referenciarPA)
        Else
            ' Handoff path: the receiving form gets the transaction type and the grid string and
            ' finishes the operation itself. When aInstanciaPay is 0, nothing is handed over.
            If aInstanciaPay = 1 Then
                Emisiones.lblchequestyle.Text = TipTra
                Emisiones.lblfulprot.Text = acumuladopcio3
            ElseIf aInstanciaPay = 2 Then
                Compraspro.lblchequestyle.Text = TipTra
                Compraspro.lblfulprot.Text = acumuladopcio3
            ElseIf aInstanciaPay = 3 Then
                gastos.lblchequestyle.Text = TipTra
                gastos.lblfulprot.Text = acumuladopcio3
            End If
        End If
        ' Every path that gets past the Select reaches the drawer opening, even when the case's
        ' helper returned False. The checks that exit early skip it.
        GavetaOpenIt(0)
        ' Closes the form and then disposes it, so the grid and labels cannot be read after this
        ' point.
        Me.Close()
        MyBase.Dispose()
    End Sub
End Class
