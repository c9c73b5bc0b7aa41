' Records an outgoing cash movement from the payment form, choosing one of seven routes by a
' numeric selector: lowering a client's credit balance, returning a layaway deposit, paying one or
' more supplier documents, adding a supplier advance, lending to an employee, an extraordinary
' expense, or lowering the petty-cash fund. Amounts, the currency code, the document number and
' the party id are read from labels on this form, while names and tax ids come from the open
' Clientes, proveedor or empleados forms. Most routes first write their balance or ledger change,
' then report the egress through ReportarDocumentoEgreso, optionally hand a ReciboDatosInlude to
' RecibosGenerales when the receipt box is checked, and refresh the party form. A shared tail then
' marks the internal control as paid, opens the cash drawer, clears the DbPagos grid and closes
' the form.
Partial Public Class PagoCtrlNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nparametro selects the route from 0 to 6, and any other value skips every branch and goes
    ''' straight to closing the form. CtrlInterno is passed to every ReportarDocumentoEgreso call
    ''' and names the temporary file written by route 2. When it is above zero, it enables the
    ''' shared tail that marks the payment and clears the grid. Validation failures leave through
    ''' Exit Sub before Close, so the form stays open for correction.
    ''' </summary>
    Private Sub ProcesarEgreso(Nparametro As Byte, CtrlInterno As Integer)
        ' These three totals are filled only by route 6, where they act as per-currency slots for
        ' AddFondoValor rather than as subtotal and tax figures; every other route leaves them at
        ' zero.
        Dim Tipodoc As String, SubTotalNeto As Double, TaxGNeto As Double, TaxRedNeto As Double
        Dim TotalNeto As Double, DeudasPrevias As Double, PagosPrevios As Double
        Dim Procesado As Boolean = False, ResultadosFinales As String

        ' The document type for the report comes from the label, and route 5 overwrites it with
        ' ADM before reporting.
        Tipodoc = LblTipoDoc.Text
        SubTotalNeto = 0
        TaxGNeto = 0
        TaxRedNeto = 0
        TotalNeto = 0
        DeudasPrevias = 0
        PagosPrevios = 0
        ResultadosFinales = ""

        Select Case Nparametro
            Case 0
                ' Overpayment is rejected before anything is written. Together with the next
                ' check, a Varios Documentos payment passes only when it equals the final amount
                ' exactly, such as 100 against 100, while a single document also accepts a partial
                ' payment such as 60 against 100.
                If CDbl(LblPagado.Text) > CDbl(LblFinal.Text) Then
                    MsgBox("¡El pago no puede ser mayor que la deuda!", vbExclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                If LblAmbito.Text = "Varios Documentos" And CDbl(LblPagado.Text) < CDbl(LblFinal.Text) Then
                    MsgBox("¡No puede hacer abonos si hay varios documentos!", vbExclamation, "Pagos y Cobros")
                    Exit Sub
                Else
                    ' The paid amount is in the currency coded in LblRegistarenMOneda. It is
                    ' converted by PriceInDifMoneyDownS with the rate
                    ' DevMonedaValorcambioDeCobroDBL returns for that currency, then subtracted
                    ' with the - operator from the client's credit balance. Nothing is reported or
                    ' printed unless that call returns True.
                    If Saldo_AfavorClientes(Val(lbllocalid.Text), PriceInDifMoneyDownS(CDbl(LblPagado.Text), DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(CInt(Val(LblRegistarenMOneda.Text))))), Val(LblRegistarenMOneda.Text), "-", 1) Then
                        ' The document number is cut to its first 20 characters for the report,
                        ' and shorter numbers pass unchanged.
                        ReportarDocumentoEgreso(CtrlInterno, Tipodoc, Microsoft.VisualBasic.Left(LblNrodoc.Text, 20), CInt(Val(lbllocalid.Text)), Clientes.txtnombre.Text, Clientes.txtrif.Text, Clientes.txtdir.Text, Clientes.txttel.Text, "Disminución de Saldo a Favor Cliente")
                        MsgBox("¡Egreso Registrado correctamente!", vbInformation + vbOKOnly, "Pagos realizados")
                        If chkrecibo.CheckState = CheckState.Checked Then
                            ' The receipt rate is LocalTasaCambio, and each figure label that is
                            ' not numeric counts as 0 instead of raising a conversion error.
                            Dim TasaDelDocumento As Double = LocalTasaCambio
                            Dim DocsAnteriores As Double = 0
                            If IsNumeric(LblDeudaInicial.Text) = True Then
                                DocsAnteriores = LblDeudaInicial.Text
                            End If
                            Dim PagosNow As Double = 0
                            If IsNumeric(LblPagosPrevios.Text) = True Then
                                PagosNow = LblPagosPrevios.Text
                            End If
                            Dim MontoNowPagado As Double = 0
                            If IsNumeric(LblPagado.Text) = True Then
                                MontoNowPagado = LblPagado.Text
                            End If
                            ' The balance after this payment is the initial debt minus the earlier
                            ' payments and this payment, floored at zero. With 500, 200 and 150 it
                            ' is 150; with 500, 200 and 400 it is -100, which is shown as 0. The
                            ' later receipt blocks repeat this computation.
                            Dim DevoDespues = DocsAnteriores - (PagosNow + MontoNowPagado)
                            If DevoDespues < 0 Then
                                DevoDespues = 0
                            End If
                            Dim ReciboTitulo As String = "EGRESO"
                            Dim ReciboPersonaTitulo As String = Clientes.txtnombre.Text
                            Dim ReciboPersonaRif As String = Clientes.txtrif.Text
                            ' ReciboDatosInlude bundles the title, party, dates, formatted amounts
                            ' and currency name, with the string 0 as its first argument here and
                            ' in the other receipt blocks. The object is released once
                            ' RecibosGenerales has used it.
                            Dim ControlRecibo As New ReciboDatosInlude(
                             CStr(0),
                             ReciboTitulo,
                             ReciboPersonaTitulo, ReciboPersonaRif, lbllocalid.Text, Main.LblFecaja.Text, LblFechaInicio.Text, PrepararFormatoTimeFree(Main.lblhora.Text), LblNrodoc.Text,
                             LblEstation.Text, LblOperador.Text, My_Formati(DocsAnteriores, decTot, 1), My_Formati(PagosNow, decTot, 1), My_Formati(DevoDespues, decTot, 1),
                             CStr(TasaDelDocumento), DevMonedaSTR(CInt(Val(LblRegistarenMOneda.Text))), My_Formati(MontoNowPagado, decTot, 1), LblAmbito.Text, "",
                             LineaPagoStandar)
                            RecibosGenerales(0, ControlRecibo)
                            ControlRecibo = Nothing
                        End If
                        ' Reloads the client on the Clientes form so its balance fields show the
                        ' change, and Procesado then lets the shared tail run.
                        Clientes.FindCliente(lbllocalid.Text, 0)
                        Procesado = True
                    End If
                End If
            Case 1
                If CDbl(LblPagado.Text) > CDbl(LblFinal.Text) Then
                    MsgBox("¡El pago no puede ser mayor que la deuda!", vbExclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                If LblAmbito.Text = "Varios Documentos" And CDbl(LblPagado.Text) < CDbl(LblFinal.Text) Then
                    MsgBox("¡No puede hacer abonos si hay varios documentos!", vbExclamation, "Pagos y Cobros")
                    Exit Sub
                Else
                    ' The layaway refund is one UPDATE on the clientes row that matches both the
                    ' client id and the document number. It stores the amount as the last payment
                    ' with the cash date, lowers catotalpago and raises catotaldeuda by the same
                    ' amount. Amounts go through My_Formati mode 0 and every comma becomes a dot,
                    ' so 12,50 reaches the SQL as 12.50. Backslashes and single quotes in the
                    ' document number are doubled for the string literal.
                    If CrearVarios("Update clientes Set caultimopago =" & Replace(My_Formati(CDbl(LblPagado.Text), decTot, 0), ",", ".") & _
                               ", cadefecha='" & FechaFormatedYMD(Main.LblFecaja.Text) &
                               "', catotalpago = catotalpago - " & Replace(My_Formati(CDbl(LblPagado.Text), decTot, 0), ",", ".") &
                               ", catotaldeuda = catotaldeuda + " & Replace(My_Formati(CDbl(LblPagado.Text), decTot, 0), ",", ".") &
                               "  where cid ='" & (Val(lbllocalid.Text)) & "' and caaparte ='" & LblNrodoc.Text.Replace("\", "\\").Replace("'", "''") & "';", 0) = True Then
                        ' Reported with the client's address and phone and a fixed layaway-refund
                        ' description, and only after the UPDATE returned True.
                        ReportarDocumentoEgreso(CtrlInterno, Tipodoc, Microsoft.VisualBasic.Left(LblNrodoc.Text, 20), CInt(Val(lbllocalid.Text)), Clientes.txtnombre.Text, Clientes.txtrif.Text, Clientes.txtdir.Text, Clientes.txttel.Text, "Devolucion de abono por apartado")
                        MsgBox("¡Egreso Registrado correctamente!", vbInformation + vbOKOnly, "Pagos realizados")
                        If chkrecibo.CheckState = CheckState.Checked Then
                            Dim TasaDelDocumento As Double = LocalTasaCambio
                            Dim DocsAnteriores As Double = 0
                            If IsNumeric(LblDeudaInicial.Text) = True Then
                                DocsAnteriores = LblDeudaInicial.Text
                            End If
                            Dim PagosNow As Double = 0
                            If IsNumeric(LblPagosPrevios.Text) = True Then
                                PagosNow = LblPagosPrevios.Text
                            End If
                            Dim MontoNowPagado As Double = 0
                            If IsNumeric(LblPagado.Text) = True Then
                                MontoNowPagado = LblPagado.Text
                            End If
                            Dim DevoDespues = DocsAnteriores - (PagosNow + MontoNowPagado)
                            If DevoDespues < 0 Then
                                DevoDespues = 0
                            End If
                            ' This receipt matches the route 0 receipt except for its title.
                            Dim ReciboTitulo As String = "EGRESO APARTADO"
                            Dim ReciboPersonaTitulo As String = Clientes.txtnombre.Text
                            Dim ReciboPersonaRif As String = Clientes.txtrif.Text
                            Dim ControlRecibo As New ReciboDatosInlude(
                             CStr(0),
                             ReciboTitulo,
                             ReciboPersonaTitulo, ReciboPersonaRif, lbllocalid.Text, Main.LblFecaja.Text, LblFechaInicio.Text, PrepararFormatoTimeFree(Main.lblhora.Text), LblNrodoc.Text,
                             LblEstation.Text, LblOperador.Text, My_Formati(DocsAnteriores, decTot, 1), My_Formati(PagosNow, decTot, 1), My_Formati(DevoDespues, decTot, 1),
                             CStr(TasaDelDocumento), DevMonedaSTR(CInt(Val(LblRegistarenMOneda.Text))), My_Formati(MontoNowPagado, decTot, 1), LblAmbito.Text, "",
                             LineaPagoStandar)
                            RecibosGenerales(0, ControlRecibo)
                            ControlRecibo = Nothing
                        End If
                        Clientes.FindCliente(Val(lbllocalid.Text), 0)
                        Procesado = True
                    End If
                End If
            Case 2
                ' FueAnticipo is the currency code stored with any leftover advance: 0 when the
                ' user picks Mone and 1 when the user picks Monex1.
                Dim FueAnticipo As Byte = 0
                ' This is the excess over the debt, formatted by My_Formati with decTot decimals,
                ' and the label subtraction relies on implicit string-to-number conversion. Paying
                ' 120 against 100 gives 20 and opens the advance dialogs below. Paying 100 or less
                ' gives zero or a negative value, so no advance is made.
                Dim MontoAdel As Double = My_Formati(LblPagado.Text - LblFinal.Text, decTot, 0)
                If MontoAdel > 0 Then
                    MsgBox("¡El Total a pagar " & LblPagado.Text & " es superior al total de la deuda " & LblFinal.Text & "!", vbExclamation, "Pagos y Cobros")
                    ' MsgBoxResult values fit in a Byte (Yes is 6, No is 7), so the answer is kept
                    ' in a Byte. Declining cancels the whole payment before any document is
                    ' touched.
                    Dim AplicaControl As Byte = MsgBox("¿Desea dejar la diferencia de " & My_Formati(MontoAdel, decTot, 1) & " como anticipo de pago al Proveedor?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Determinar Saldo a Favor")
                    If AplicaControl = MsgBoxResult.No Then
                        Exit Sub
                    End If
                    AplicaControl = MsgBox("¿El anticipo se registrará en Moneda " & Mone.ToString & " o en Moneda " & Monex1.ToString & "?" &
                                      vbNewLine & "Para " & Mone.ToString & " Pulse Si" &
                                      vbNewLine & "Para " & Monex1.ToString & " Pulse No", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Determinar anticipo proveedor en tipo Moneda")
                    ' Choosing No records the advance in Monex1, so MontoAdel is converted with
                    ' LocalTasaCambio; choosing Yes keeps it unconverted in Mone.
                    If AplicaControl = MsgBoxResult.No Then
                        FueAnticipo = 1
                        MontoAdel = PriceInDifMoneyDownS(MontoAdel, LocalTasaCambio)
                    Else
                        FueAnticipo = 0
                    End If

                End If
                ' ResNxM is the money still to distribute. It starts at the whole paid amount,
                ' including any excess, so the documents are settled first and only the remainder
                ' becomes the advance.
                Dim ResNxM As Double = LblPagado.Text
                ' lblcodigoclass holds entries separated by ~, and each entry has fields separated
                ' by |*|: control number, debt, currency code, rate, tax id, name, invoice number,
                ' amount paid and a percentage. A trailing ~ leaves an empty last entry, which the
                ' emptiness check skips. Splitting before that check does no harm because no field
                ' is read outside it.
                Dim DocumentosSeparados() = Split(lblcodigoclass.Text, "~")
                Dim nroDocs As Integer = UBound(DocumentosSeparados)
                Dim SoloUnNumeroDeFactura As String = "0"
                Dim ContadorDeDocumentos As Integer = 0
                ' As an example, take a payment of 150 and two documents owing 100 and 80, each
                ' with 0 in field 7. The first document is paid 100, which leaves 50. The second
                ' owes more than 50, so it receives 50 and ResNxM drops to -30. Any later document
                ' is then skipped by the ResNxM > 0 test.
                For z = 0 To nroDocs
                    Dim derunDoc() = Split(DocumentosSeparados(z), "|*|")
                    If DocumentosSeparados(z) <> "" Then
                        Dim NxDocCtrl As Integer = Val(derunDoc(0))
                        Dim NxDocDeuda As Double = derunDoc(1)
                        Dim NxDocMoneda As Integer = Val(derunDoc(2))
                        Dim NxDocTasacambio As Double = derunDoc(3)
                        Dim RifLocalOProveedor As Object = derunDoc(4)
                        Dim NombreLocalOProveedor As Object = derunDoc(5)
                        Dim NumeroFacturaDoc As Object = derunDoc(6)
                        Dim NxDocPagado As Double = derunDoc(7)
                        Dim PorcentDesc As Object = Val(derunDoc(8))

                        ' This takes field 6 of every non-empty entry, so it ends up holding the
                        ' last entry's value. It is reset to "0" when more than one document was
                        ' paid.
                        SoloUnNumeroDeFactura = NumeroFacturaDoc
                        ' A zero in the amount-paid field means the full debt is to be paid.
                        If NxDocPagado = 0 Then NxDocPagado = NxDocDeuda
                        'Undo TasaCambio
                        If NxDocMoneda > 0 Then
                            ' Documents with a non-zero currency code are converted with the
                            ' form's LblTasaCambio rather than their own field 3, so the
                            ' comparisons with ResNxM use the converted values.
                            NxDocDeuda = PriceInDifMoneyUPS(NxDocDeuda, LblTasaCambio.Text)
                            NxDocPagado = PriceInDifMoneyUPS(NxDocPagado, LblTasaCambio.Text)
                        End If

                        If ResNxM > 0 Then

                            'documento completo o por abono?
                            If ResNxM < NxDocDeuda Then NxDocPagado = ResNxM

                            If NxDocPagado > 0 Then
                                Dim UpNxDocPagado As Double = NxDocPagado
                                Dim UpNxDocDeuda As Double = NxDocDeuda

                                ' The amounts sent to the database and to the temp file are the
                                ' converted values taken back through PriceInDifMoneyDownS at the
                                ' same rate, while ResNxM stays in converted units.
                                If NxDocMoneda > 0 Then
                                    UpNxDocDeuda = PriceInDifMoneyDownS(NxDocDeuda, LblTasaCambio.Text)
                                    UpNxDocPagado = PriceInDifMoneyDownS(NxDocPagado, LblTasaCambio.Text)
                                End If

                                ' A document is counted, logged and subtracted only when its
                                ' payment call returns True. When the call fails, ResNxM is kept
                                ' as it was, so the next document can take that money.
                                If Inst_AbonarDevolverDeudaSupplierDocs(NxDocCtrl, UpNxDocPagado, Main.LblFecaja.Text, True) Then
                                    ContadorDeDocumentos += 1
                                    'guardar lo realizado en archivo temporal para su uso posterior
                                    Dim rutacuentasZ As String = RutaMain.ToString & EmpFolder & "Cuentas\" & "cxpp" & CtrlInterno & ".tmp"
                                    Dim DataEscribeZ As String = NxDocCtrl & "|*|" & UpNxDocDeuda & "|*|" & NxDocMoneda & "|*|" & CDbl(LblTasaCambio.Text) & "|*|" &
                                        RifLocalOProveedor & "|*|" & NombreLocalOProveedor & "|*|" & NumeroFacturaDoc & "|*|" & UpNxDocPagado & "|*|" & PorcentDesc & "~"

                                    GuardarCualquierDato_Append(rutacuentasZ, DataEscribeZ)
                                    'restar el valor de una deuda
                                    ResNxM = ResNxM - NxDocDeuda
                                End If
                            End If
                        End If
                    End If
                Next
                Dim LabelingSaldoAfavor As String = ""
                ' The report text mentions the credit balance only when an excess was accepted.
                ' One document gives Pago Documento, and three documents with an excess give Pago
                ' 3 Documentos mas Saldo a Favor.
                If MontoAdel > 0 Then LabelingSaldoAfavor = " mas Saldo a Favor"
                Dim LabelingResult As String = "Pago Documento" & LabelingSaldoAfavor
                If ContadorDeDocumentos > 1 Then
                    'No esta determinado para llenar el campo de No factura porque oeran muchas
                    SoloUnNumeroDeFactura = "0"
                    LabelingResult = "Pago " & ContadorDeDocumentos & " Documentos" & LabelingSaldoAfavor
                End If
                'Reportar la realizacion del abono ya que en los anteriores se hace internamente
                If ReportarDocumentoEgreso(CtrlInterno, Tipodoc, Microsoft.VisualBasic.Left(SoloUnNumeroDeFactura, 20), CInt(Val(lbllocalid.Text)),
                                              proveedor.txtproveedor.Text, proveedor.txtrif.Text, proveedor.txtdir.Text, proveedor.txttel.Text, LabelingResult) = True Then
                    ' The confirmation and the receipt depend on the report succeeding. The
                    ' receipt names the supplier from the proveedor form and carries
                    ' SoloUnNumeroDeFactura as its document number.
                    MsgBox("¡Pago Registrado correctamente!", vbInformation + vbOKOnly, "Pagos realizados")
                    Dim TextoPaSumar As String = " Pago Documento (" & SoloUnNumeroDeFactura & ") Proveedor: " & proveedor.txtrif.Text & "-" & Microsoft.VisualBasic.Left(proveedor.txtproveedor.Text, 7) & "..."
                    If chkrecibo.CheckState = CheckState.Checked Then
                        Dim TasaDelDocumento As Double = LocalTasaCambio
                        Dim DocsAnteriores As Double = 0
                        If IsNumeric(LblDeudaInicial.Text) = True Then
                            DocsAnteriores = LblDeudaInicial.Text
                        End If
                        Dim PagosNow As Double = 0
                        If IsNumeric(LblPagosPrevios.Text) = True Then
                            PagosNow = LblPagosPrevios.Text
                        End If
                        Dim MontoNowPagado As Double = 0
                        If IsNumeric(LblPagado.Text) = True Then
                            MontoNowPagado = LblPagado.Text
                        End If
                        Dim DevoDespues = DocsAnteriores - (PagosNow + MontoNowPagado)
                        If DevoDespues < 0 Then
                            DevoDespues = 0
                        End If
                        Dim ReciboTitulo As String =
                            "EGRESO por Pago " & LabelingResult
                        Dim ReciboPersonaTitulo As String = proveedor.txtproveedor.Text
                        Dim ReciboPersonaRif As String = proveedor.txtrif.Text
                        Dim ControlRecibo As New ReciboDatosInlude(
                        CStr(0),
                        ReciboTitulo, ReciboPersonaTitulo, ReciboPersonaRif, lbllocalid.Text, Main.LblFecaja.Text, LblFechaInicio.Text, PrepararFormatoTimeFree(Main.lblhora.Text), SoloUnNumeroDeFactura,
                        LblEstation.Text, LblOperador.Text, My_Formati(DocsAnteriores, decTot, 1), My_Formati(PagosNow, decTot, 1), My_Formati(DevoDespues, decTot, 1),
                        CStr(TasaDelDocumento), DevMonedaSTR(CInt(Val(LblRegistarenMOneda.Text))), My_Formati(MontoNowPagado, decTot, 1), LblAmbito.Text, "",
                        LineaPagoStandar)
                        RecibosGenerales(0, ControlRecibo)
                        ControlRecibo = Nothing
                    End If
                End If
                ' The advance is credited after the documents, using FueAnticipo as its currency
                ' code and MontoAdel, which may have been converted. The message names that
                ' currency through DevMonedaSTR.
                If MontoAdel > 0 Then
                    If Saldo_Proveedores(Val(lbllocalid.Text), MontoAdel, FueAnticipo, "+", 1) = True Then MsgBox("¡Se incluyó adelanto a favor del Proveedor por " & DevMonedaSTR(FueAnticipo) & " " & My_Formati(MontoAdel, decTot, 1) & "!", vbInformation, "Adelanto Satisfactorio")
                End If
                ' Refreshes the supplier form and marks the route processed, whatever number of
                ' documents was paid.
                proveedor.FindProvee(lbllocalid.Text, 0)
                Procesado = True
            Case 3
                ' A supplier advance is converted with the rate DevMonedaValorcambioDeCobroDBL
                ' returns for the registration currency, then added with + to the supplier's
                ' balance under that currency code. The report, refresh and receipt follow only
                ' when this call returns True.
                If Saldo_Proveedores(Val(lbllocalid.Text), PriceInDifMoneyDownS(CDbl(LblPagado.Text), DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(CInt(Val(LblRegistarenMOneda.Text))))), Val(LblRegistarenMOneda.Text), "+", 1) = True Then
                    MsgBox("¡Pago Adelantado a Prooveedor Registrado correctamente!", vbInformation + vbOKOnly, "Pagos realizados")
                    ' Reported with an empty address and phone, and the description includes the
                    ' lblpgo text.
                    ReportarDocumentoEgreso(CtrlInterno, Tipodoc, Microsoft.VisualBasic.Left(LblNrodoc.Text, 20), CInt(Val(lbllocalid.Text)), proveedor.txtproveedor.Text, proveedor.txtrif.Text, "", "", "Ingreso Saldo proveedor: " & lblpgo.Text)
                    proveedor.FindProvee(lbllocalid.Text, 0)
                    If chkrecibo.CheckState = CheckState.Checked Then
                        Dim TasaDelDocumento As Double = LocalTasaCambio
                        Dim DocsAnteriores As Double = 0
                        If IsNumeric(LblDeudaInicial.Text) = True Then
                            DocsAnteriores = LblDeudaInicial.Text
                        End If
                        Dim PagosNow As Double = 0
                        If IsNumeric(LblPagosPrevios.Text) = True Then
                            PagosNow = LblPagosPrevios.Text
                        End If
                        Dim MontoNowPagado As Double = 0
                        If IsNumeric(LblPagado.Text) = True Then
                            MontoNowPagado = LblPagado.Text
                        End If
                        Dim DevoDespues = DocsAnteriores - (PagosNow + MontoNowPagado)
                        If DevoDespues < 0 Then
                            DevoDespues = 0
                        End If
                        Dim ReciboTitulo As String = "ANTICIPO Pago Adelantado (Aumento de Saldo a Favor Proveedor)"
                        Dim ReciboPersonaTitulo As String = proveedor.txtproveedor.Text
                        Dim ReciboPersonaRif As String = proveedor.txtrif.Text
                        Dim ControlRecibo As New ReciboDatosInlude(
                        CStr(0),
                        ReciboTitulo, ReciboPersonaTitulo, ReciboPersonaRif, lbllocalid.Text, Main.LblFecaja.Text, LblFechaInicio.Text, PrepararFormatoTimeFree(Main.lblhora.Text), LblNrodoc.Text,
                        LblEstation.Text, LblOperador.Text, My_Formati(DocsAnteriores, decTot, 1), My_Formati(PagosNow, decTot, 1), My_Formati(DevoDespues, decTot, 1),
                        CStr(TasaDelDocumento), DevMonedaSTR(CInt(Val(LblRegistarenMOneda.Text))), My_Formati(MontoNowPagado, decTot, 1), LblAmbito.Text, "",
                        LineaPagoStandar)
                        RecibosGenerales(0, ControlRecibo)
                        ControlRecibo = Nothing
                    End If
                    Procesado = True
                End If
            Case 4
                ' The loan raises the employee's current debt by the paid amount and sets
                ' emfechafalta to the cash date. The row is matched on the tax id, with
                ' backslashes and quotes doubled, and PrepararMontosDBLparaDB prepares the number
                ' for the SQL text.
                If CrearVarios("Update employes Set emdeudaactual=emdeudaactual + " & PrepararMontosDBLparaDB(CDbl(LblPagado.Text)) & ",emfechafalta='" & FechaFormatedYMD(Main.LblFecaja.Text) & "' where emrif ='" & empleados.txtrif.Text.Replace("\", "\\").Replace("'", "''") & "'", 0) = True Then
                    MsgBox("¡Deuda aumentada Satisfactoriamente!", vbInformation + vbOKOnly, "Vales y Prestamos")
                    ' Employee egresses are reported with party id 0, together with the employee's
                    ' name and tax id taken from the empleados form.
                    ReportarDocumentoEgreso(CtrlInterno, Tipodoc, Microsoft.VisualBasic.Left(LblNrodoc.Text, 20), 0, empleados.txtnombre.Text, empleados.txtrif.Text, "", "", "Prestamo a Empleado")
                    MsgBox("¡Egreso Registrado correctamente!", vbInformation + vbOKOnly, "Pagos realizados")
                    empleados.FindEmploy(empleados.txtrif.Text)
                    If chkrecibo.CheckState = CheckState.Checked Then
                        ' This receipt takes the rate of the registration currency. Its remaining
                        ' amount is the initial debt minus this payment, floored at zero, so 300 -
                        ' 100 gives 200, and LblPagosPrevios is passed on as unchanged text.
                        Dim TasaDelDocumento As Double = DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(CInt(Val(LblRegistarenMOneda.Text))))
                        Dim TotalFinal As Double = LblDeudaInicial.Text - LblPagado.Text
                        If TotalFinal < 0 Then
                            TotalFinal = 0
                        End If
                        Dim ControlRecibo As New ReciboDatosInlude(
                        CStr(0), "Prestamo o Vale a Empleado", empleados.txtnombre.Text, empleados.txtrif.Text, lbllocalid.Text, Main.LblFecaja.Text, LblFechaInicio.Text, PrepararFormatoTimeFree(Main.lblhora.Text), LblNrodoc.Text, LblEstation.Text, LblOperador.Text, LblDeudaInicial.Text, LblPagosPrevios.Text, My_Formati(TotalFinal, decTot, 1), CStr(TasaDelDocumento), DevMonedaSTR(CInt(Val(LblRegistarenMOneda.Text))), LblPagado.Text, LblAmbito.Text, "",
                        LineaPagoStandar)
                        RecibosGenerales(0, ControlRecibo)
                        ControlRecibo = Nothing
                    End If
                    If chkrecibo.CheckState = CheckState.Checked Then
                        Dim TasaDelDocumento As Double = LocalTasaCambio
                        Dim DocsAnteriores As Double = 0
                        If IsNumeric(LblDeudaInicial.Text) = True Then
                            DocsAnteriores = LblDeudaInicial.Text
                        End If
                        Dim PagosNow As Double = 0
                        If IsNumeric(LblPagosPrevios.Text) = True Then
                            PagosNow = LblPagosPrevios.Text
                        End If
                        Dim MontoNowPagado As Double = 0
                        If IsNumeric(LblPagado.Text) = True Then
                            MontoNowPagado = LblPagado.Text
                        End If
                        Dim DevoDespues = DocsAnteriores - (PagosNow + MontoNowPagado)
                        If DevoDespues < 0 Then
                            DevoDespues = 0
                        End If
                        Dim ReciboTitulo As String = "Prestamo o Vale a Empleado"
                        Dim ReciboPersonaTitulo As String = empleados.txtnombre.Text
                        Dim ReciboPersonaRif As String = empleados.txtrif.Text
                        Dim ControlRecibo As New ReciboDatosInlude(
                        CStr(0),
                        ReciboTitulo, ReciboPersonaTitulo, ReciboPersonaRif, lbllocalid.Text, Main.LblFecaja.Text, LblFechaInicio.Text, PrepararFormatoTimeFree(Main.lblhora.Text), LblNrodoc.Text,
                        LblEstation.Text, LblOperador.Text, My_Formati(DocsAnteriores, decTot, 1), My_Formati(PagosNow, decTot, 1), My_Formati(DevoDespues, decTot, 1),
                        CStr(TasaDelDocumento), DevMonedaSTR(CInt(Val(LblRegistarenMOneda.Text))), My_Formati(MontoNowPagado, decTot, 1), LblAmbito.Text, "",
                        LineaPagoStandar)
                        RecibosGenerales(0, ControlRecibo)
                        ControlRecibo = Nothing
                    End If
                    Procesado = True
                End If
            Case 5
                If CDbl(LblPagado.Text) > CDbl(LblFinal.Text) Then
                    MsgBox("¡El Monto no puede ser mayor al determinado!", vbExclamation, "Monto inválido")
                    Exit Sub
                End If
                ' Route 5 reports under ADM with party id 0, and single quotes are stripped from
                ' the concept text read from lblcodigoclass.
                Tipodoc = "ADM"
                Dim Concepto As String = lblcodigoclass.Text.Replace("'", "")
                If ReportarDocumentoEgreso(CtrlInterno, Tipodoc, Microsoft.VisualBasic.Left(LblNrodoc.Text, 20), 0, "Egreso Extraordinario", "", "", "", Concepto) = True Then
                    ' A station and operator movement is recorded only when both labels are
                    ' filled. The amount goes out with -, and when the registration currency name
                    ' differs from Mone, it is first converted with the rate
                    ' DevMonedaValorcambioDeCobroDBL returns for that currency.
                    If LblEstation.Text <> "" And LblOperador.Text <> "" Then
                        Dim Monto As Double = LblPagado.Text
                        Dim TipodeMoneda As String = DevMonedaSTR(CInt(Val(LblRegistarenMOneda.Text)))
                        If TipodeMoneda <> Mone.ToString Then
                            Monto = PriceInDifMoneyDownS(Monto, DevMonedaValorcambioDeCobroDBL(TipodeMoneda))
                        End If
                        ReportarMovimientoEstationOperador(LblOperador.Text, LblEstation.Text, "-", Monto, TipodeMoneda, Concepto)
                    End If
                    MsgBox("¡Egreso procesado satisfactoriamente!", vbInformation + vbOKOnly, "Proceso Satisfactorio")
                End If
                If chkrecibo.CheckState = CheckState.Checked Then
                    Dim TasaDelDocumento As Double = DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(CInt(Val(LblRegistarenMOneda.Text))))
                    Dim TotalFinal As Double = LblDeudaInicial.Text - LblPagado.Text
                    If TotalFinal < 0 Then
                        TotalFinal = 0
                    End If
                    Dim ControlRecibo As New ReciboDatosInlude(
                    CStr(0), "Comprobante de Egreso", "Egreso Extraordinario", "", lbllocalid.Text, Main.LblFecaja.Text, LblFechaInicio.Text, PrepararFormatoTimeFree(Main.lblhora.Text), LblNrodoc.Text, LblEstation.Text, LblOperador.Text, LblDeudaInicial.Text, LblPagosPrevios.Text, My_Formati(TotalFinal, decTot, 1), CStr(TasaDelDocumento), DevMonedaSTR(CInt(Val(LblRegistarenMOneda.Text))), LblPagado.Text, LblAmbito.Text, "",
                    LineaPagoStandar)
                    RecibosGenerales(0, ControlRecibo)
                    ControlRecibo = Nothing
                End If
                If chkrecibo.CheckState = CheckState.Checked Then
                    Dim TasaDelDocumento As Double = LocalTasaCambio
                    Dim DocsAnteriores As Double = 0
                    If IsNumeric(LblDeudaInicial.Text) = True Then
                        DocsAnteriores = LblDeudaInicial.Text
                    End If
                    Dim PagosNow As Double = 0
                    If IsNumeric(LblPagosPrevios.Text) = True Then
                        PagosNow = LblPagosPrevios.Text
                    End If
                    Dim MontoNowPagado As Double = 0
                    If IsNumeric(LblPagado.Text) = True Then
                        MontoNowPagado = LblPagado.Text
                    End If
                    Dim DevoDespues = DocsAnteriores - (PagosNow + MontoNowPagado)
                    If DevoDespues < 0 Then
                        DevoDespues = 0
                    End If
                    Dim ReciboTitulo As String = "Comprobante de Egreso"
                    Dim ReciboPersonaTitulo As String = "Egreso Extraordinario"
                    Dim ReciboPersonaRif As String = ""
                    Dim ControlRecibo As New ReciboDatosInlude(
                                 CStr(0),
                                 ReciboTitulo,
                                 ReciboPersonaTitulo, ReciboPersonaRif, lbllocalid.Text, Main.LblFecaja.Text, LblFechaInicio.Text, PrepararFormatoTimeFree(Main.lblhora.Text), LblNrodoc.Text,
                                 LblEstation.Text, LblOperador.Text, My_Formati(DocsAnteriores, decTot, 1), My_Formati(PagosNow, decTot, 1), My_Formati(DevoDespues, decTot, 1),
                                 CStr(TasaDelDocumento), DevMonedaSTR(CInt(Val(LblRegistarenMOneda.Text))), My_Formati(MontoNowPagado, decTot, 1), LblAmbito.Text, "",
                                 LineaPagoStandar)
                    RecibosGenerales(0, ControlRecibo)
                    ControlRecibo = Nothing
                End If
                Procesado = True
            Case 6
                Dim OpE As String = LblOperador.Text
                SubTotalNeto = 0
                TaxGNeto = 0
                TaxRedNeto = 0
                ' Val of an empty or non-numeric label gives 0, which falls into the SubTotalNeto
                ' slot.
                Dim MonedaPrestamo As Byte = CByte(Val(LblRegistarenMOneda.Text))
                ' The amount lands in exactly one of three AddFondoValor slots, chosen by currency
                ' code. Code 1 fills TaxGNeto and code 2 fills TaxRedNeto, each converted with its
                ' own rate, while any other code fills SubTotalNeto unconverted. For example, code
                ' 1 with 50 paid sends 0, the converted 50 and 0.
                If MonedaPrestamo = 1 Then
                    TaxGNeto = PriceInDifMoneyDownS(LblPagado.Text, DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(MonedaPrestamo)))
                ElseIf MonedaPrestamo = 2 Then
                    TaxRedNeto = PriceInDifMoneyDownS(LblPagado.Text, DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(MonedaPrestamo)))
                Else
                    SubTotalNeto = LblPagado.Text
                End If
                Dim grupoOpcpitulo As String = "-"
                Dim Prestamo As String = "Disminución de fondo de Caja Chica en " & DevMonedaSTR(MonedaPrestamo)
                ' The fund is lowered with the - group. The report and Procesado follow only when
                ' AddFondoValor returns True, and this route issues no receipt.
                If AddFondoValor(grupoOpcpitulo, SubTotalNeto, TaxGNeto, TaxRedNeto, 0, Prestamo, 1) = True Then
                    ReportarDocumentoEgreso(CtrlInterno, Tipodoc, Microsoft.VisualBasic.Left(LblNrodoc.Text, 20), 0, "ADM - DISMINUCION FONDO CAJA CHICA", "", "", "", Prestamo)
                    Procesado = True
                End If
        End Select
        ' When there is no internal control number (0), or the route did not finish, the payment
        ' marking, drawer opening and grid clearing are skipped, and only the close below runs.
        If CtrlInterno > 0 And Procesado = True Then
            ' The document type byte is taken from the label again, so route 5's ADM override does
            ' not reach this call.
            Inst_Marcar_PagosPorPedidos(CtrlInterno, Main.LblFecaja.Text, True, DevTipoDocumentoSoloPagosByte(LblTipoDoc.Text))
            GavetaOpenIt(0)
            LiberaIconos()
            DbPagos.Rows.Clear()
        End If
        ' Every path that reaches here closes the form. FormClosing refuses while rows remain, so
        ' after a failed save the form stays open, as it does on the Exit Sub paths above.
        Me.Close()
        ' After Close, the form is disposed explicitly only if it is still alive and the grid is
        ' empty. When the tail above did not run, this depends on the grid already having no rows.
        If IsDisposed = False AndAlso DbPagos.RowCount = 0 Then MyBase.Dispose()
    End Sub
End Class
