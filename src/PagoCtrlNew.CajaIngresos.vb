' Applies a payment or income entered on this form to the right ledger, chosen by Nparametro:
' customer debt documents, customer advance credit, employee debt, petty-cash fund or a supplier
' advance refund. Each branch works out amounts from the form labels, posts them through the
' helper routines and reports the income document. When the checkbox asks for one, it also builds
' a receipt. A shared Grabado flag decides whether the pending payment rows are marked and
' cleared. The FormClosing handler depends on this, because it refuses to close while DbPagos
' still holds rows, so a failed save keeps the form open.
Imports MySql.Data.MySqlClient
Partial Public Class PagoCtrlNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nparametro picks the branch, and the values 0, 2, 3, 5 and 6 are handled. Any other value
    ''' saves nothing but still reaches the retention prompt and the close attempt. CtrlInterno is
    ''' the internal control number passed to every report and to the temp file name.
    ''' </summary>
    Private Sub ProcesarIngresos(ByVal Nparametro As Byte, ByVal CtrlInterno As Integer)
        ' Set to True only by a branch whose main posting succeeded. It gates marking the payments
        ' and clearing DbPagos.
        Dim Grabado As Boolean = False
        Dim TipoDoc As String = LblTipoDoc.Text

        Select Case Nparametro
            Case 0  'pagos
                Dim sfm As Byte = 0
                ' A positive result means the amount paid exceeds the debt total. Example: paid
                ' 120, debt 100 gives 20, which is offered as customer credit. Zero or negative
                ' means no surplus.
                Dim deuda As Double = My_Formati(CDbl(LblPagado.Text) - CDbl(LblFinal.Text), decTot, 0)
                If deuda > 0.0 Then
                    MsgBox("¡El Total a pagar " & LblPagado.Text & " es superior al total de la deuda " & LblFinal.Text & "!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    ' MsgBox returns 7 for No, so declining the credit cancels the whole operation
                    ' before anything is posted.
                    Dim BPA As Byte = CByte(MsgBox("¿Desea dejar la diferencia de " & My_Formati(deuda, decTot, 1) & " como saldo a favor?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Determinar Saldo a Favor"))
                    If BPA = 7 Then
                        Return
                    Else
                        ' Yes keeps sfm 0 and the base currency. No sets sfm 1 and converts the
                        ' surplus with LocalTasaCambio, so the stored credit is in the second
                        ' currency's units.
                        BPA = CByte(MsgBox("¿El saldo a favor se registrará en Moneda " & Mone.ToString & " o en Moneda " & Monex1.ToString & "?" & vbCrLf & "Para " & Mone.ToString & " Pulse Si" & vbCrLf & "Para " & Monex1.ToString & " Pulse No", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Determinar Saldo a Favor en tipo Moneda"))
                        If BPA = 7 Then : sfm = 1
                            deuda = PriceInDifMoneyDownS(deuda, LocalTasaCambio)
                        Else : sfm = 0
                        End If
                        ' Asks for authorization through Seguro. The flow goes on only when HrespA
                        ' comes back True.
                        Seguro(13, "Ingresar saldo a favor a: " & Clientes.txtnombre.Text & "," & Clientes.txtrif.Text)
                        If HrespA = False Then Return
                    End If
                End If
                ' Running balance of the payment still to distribute. The loop reduces it document
                ' by document.
                Dim monto As Double = CDbl(LblPagado.Text)

                Dim Matriz() As Object
                ' Each "~"-separated record holds eight "|*|" fields: control, debt, currency,
                ' rate, document number, type, amount to pay and a control flag. A trailing "~"
                ' yields an empty record, which the check below skips.
                Matriz = Strings.Split(lblcodigoclass.Text, "~")
                Dim limhasta As Integer = UBound(Matriz)
                ' Ends up holding the document number of the last non-empty record read. It is
                ' reset to "0" later when more than one document was paid.
                Dim CtrlDoC As String = "0"
                ' Counts documents whose payment posted successfully. It drives the report wording
                ' and Grabado.
                Dim cartn As Integer = 0
                For i As Integer = 0 To limhasta
                    Dim vs() As Object = Strings.Split(Matriz(i), "|*|")
                    If Matriz(i) <> "" Then
                        Dim control As Integer = Val(vs(0))
                        Dim deudai As Double = vs(1)
                        Dim monedai As Integer = Val(vs(2))
                        Dim valorcambio As Double = vs(3)
                        Dim lnumdoc As Object = vs(4)
                        Dim tipo As Object = vs(5)
                        Dim montopg As Double = vs(6)
                        Dim esctrl As Object = Val(vs(7))

                        CtrlDoC = lnumdoc
                        ' A zero amount to pay means "settle the full debt" for that document.
                        If montopg = 0 Then : montopg = deudai : End If
                        Dim pagarn As Double = monto
                        ' For documents in a foreign currency, the remaining base-currency payment
                        ' is converted with LblTasaCambio so it can be compared with the
                        ' document's debt.
                        If monedai > 0 Then 'cambiando
                            If monedai = 0 Then
                                deudai = PriceInDifMoneyDownS(deudai, CDbl(LblTasaCambio.Text))
                                montopg = PriceInDifMoneyDownS(montopg, CDbl(LblTasaCambio.Text))
                            End If
                            pagarn = PriceInDifMoneyDownS(monto, CDbl(LblTasaCambio.Text))
                        End If
                        ' Once the payment is used up, later documents are skipped.
                        If pagarn > 0 Then
                            ' Partial payment: if what remains is smaller than the debt, only what
                            ' remains is applied. Example: 100 paid against debts of 60 and 50
                            ' pays 60 in full, then 40 of the second, leaving 0 for any third
                            ' document.
                            If pagarn < deudai Then
                                montopg = pagarn
                            End If
                            If montopg > 0 Then
                                ' Posts the payment against the document's debt on the cash date.
                                ' Only on success is the document counted, logged and deducted
                                ' from the running balance.
                                If Inst_AbonarDevolverDeudaClientexDocs(control, montopg, Main.LblFecaja.Text, True) = True Then
                                    cartn = cartn + 1
                                    ' Appends the record to the temp file cx<CtrlInterno>.tmp in
                                    ' the company's Cuentas folder. It keeps the same field
                                    ' layout, but with the current rate and the amount actually
                                    ' applied.
                                    Dim pa As String = RutaMain.ToString & EmpFolder & "Cuentas\cx" & CtrlInterno & ".tmp"
                                    Dim pc As String = control.ToString & "|*|" & deudai & "|*|" & monedai & "|*|" & CDbl(LblTasaCambio.Text) & "|*|" & lnumdoc & "|*|" & tipo & "|*|" & montopg & "|*|" & esctrl & "~"
                                    GuardarCualquierDato_Append(pa, pc)
                                    Dim Resta As Double = montopg
                                    ' The applied amount is converted back to base currency before
                                    ' it is subtracted, so the running balance stays in the unit
                                    ' it started in.
                                    If monedai > 0 Then
                                        Resta = PriceInDifMoneyUPS(montopg, CDbl(LblTasaCambio.Text))
                                    End If
                                    monto = monto - Resta
                                End If
                            End If
                        End If
                    End If
                Next

                Dim dethm As String = ""
                If deuda > 0.0 Then
                    dethm = " mas Saldo a Favor"
                End If
                Dim Doc As String = "Pago Documento" & dethm
                ' With several documents there is no single document number, so "0" is reported
                ' and the concept states the count.
                If cartn > 1 Then
                    CtrlDoC = "0" : Doc = "Pago " & cartn & " Documentos" & dethm
                End If
                ' The document number is cut to 20 characters. The receipt and Grabado depend on
                ' this report succeeding.
                If ReportarDocumentoIngreso(CtrlInterno, TipoDoc, Strings.Left(CtrlDoC, 20), Val(lbllocalid.Text), Clientes.txtnombre.Text, Clientes.txtrif.Text, Clientes.txtdir.Text, Clientes.txttel.Text, Doc) = True Then
                    MsgBox("¡Pago Registrado correctamente!", MsgBoxStyle.Information, "Pagos realizados")
                    ' A report with no document actually paid still leaves Grabado False.
                    Grabado = (cartn > 0)
                    Dim accion As String = " Cobro Documento (" & CtrlDoC & ") Cliente: " & Clientes.txtrif.Text & "-" & Strings.Left(Clientes.txtnombre.Text, 7) & "..."
                    If chkrecibo.CheckState = CheckState.Checked Then
                        Dim tasacambioint As Double = LocalTasaCambio

                        Dim deudaT As Double = 0.0
                        If IsNumeric(LblDeudaInicial.Text) Then : deudaT = CDbl(LblDeudaInicial.Text) : End If
                        Dim pagosP As Double = 0.0
                        If IsNumeric(LblPagosPrevios.Text) Then : pagosP = CDbl(LblPagosPrevios.Text) : End If
                        Dim pagadaT As Double = 0.0
                        If IsNumeric(LblPagado.Text) Then : pagadaT = CDbl(LblPagado.Text) : End If
                        ' Pending balance shown on the receipt: initial debt minus earlier
                        ' payments and this payment, kept at zero when overpaid. Non-numeric
                        ' labels count as 0.
                        Dim Diferencia2 As Double = deudaT - (pagosP + pagadaT)
                        If Diferencia2 < 0.0 Then
                            Diferencia2 = 0.0
                        End If
                        Dim conceptot As String = "INGRESO por Pago " & Doc
                        Dim nomb As String = Clientes.txtnombre.Text
                        Dim rif As String = Clientes.txtrif.Text
                        Dim tipoperson As Byte = 0
                        Dim reciboin1 As ReciboDatosInlude = New ReciboDatosInlude(tipoperson, conceptot, nomb, rif, lbllocalid.Text, Main.LblFecaja.Text, LblFechaInicio.Text, PrepararFormatoTimeFree(Main.lblhora.Text), CtrlDoC, LblEstation.Text, LblOperador.Text, My_Formati(deudaT, decTot, 1), My_Formati(pagosP, decTot, 1), My_Formati(Diferencia2, decTot, 1), CStr(tasacambioint), DevMonedaSTR(Val(LblRegistarenMOneda.Text)), My_Formati(pagadaT, decTot, 1), LblAmbito.Text, "", LineaPagoStandar)
                        RecibosGenerales(0, reciboin1)
                        reciboin1 = Nothing
                    End If
                End If
                ' The credit is stored in currency sfm with the possibly converted surplus. This
                ' step does not depend on the report above having succeeded.
                If deuda > 0.0 Then
                    If Saldo_AfavorClientes(Clientes.txtrif.Text, deuda, sfm, "+", 0) = True Then
                        MsgBox("¡Se incluyó un saldo a favor del cliente por " & DevMonedaSTR(sfm) & " " & My_Formati(deuda, decTot, 1) & "!", MsgBoxStyle.Information, "Saldo a favor Satisfactorio")
                    End If
                End If
                ' Reloads the customer so the form shows the updated debt and credit.
                Clientes.FindCliente(lbllocalid.Text, 0)
            Case 2  'pagos adelantados
                ' The amount paid is converted with the collection rate of the chosen currency
                ' before it is added to the customer's credit. The report, receipt, refresh and
                ' Grabado all follow only if this posting succeeds.
                If Saldo_AfavorClientes(Val(lbllocalid.Text), PriceInDifMoneyDownS(CDbl(LblPagado.Text), DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(Val(LblRegistarenMOneda.Text)))), Val(LblRegistarenMOneda.Text), "+", 1) = True Then
                    Dim concepto As String = "Aumento Saldo a Favor Cliente"
                    If ReportarDocumentoIngreso(CtrlInterno, TipoDoc, Strings.Left(LblNrodoc.Text, 20), Val(lbllocalid.Text), Clientes.txtnombre.Text, Clientes.txtrif.Text, Clientes.txtdir.Text, Clientes.txttel.Text, concepto) = True Then
                        MsgBox("¡Pago Adelantado Registrado correctamente!", MsgBoxStyle.Information, "Pagos realizados")
                        If chkrecibo.CheckState = CheckState.Checked Then
                            Dim tasacambioint As Double = LocalTasaCambio
                            Dim deudaT As Double = 0.0
                            If IsNumeric(LblDeudaInicial.Text) Then : deudaT = CDbl(LblDeudaInicial.Text) : End If
                            Dim pagosP As Double = 0.0
                            If IsNumeric(LblPagosPrevios.Text) Then : pagosP = CDbl(LblPagosPrevios.Text) : End If
                            Dim pagadaT As Double = 0.0
                            If IsNumeric(LblPagado.Text) Then : pagadaT = CDbl(LblPagado.Text) : End If
                            Dim Diferencia2 As Double = deudaT - (pagosP + pagadaT)
                            If Diferencia2 < 0.0 Then
                                Diferencia2 = 0.0
                            End If
                            Dim conceptot As String = "INGRESO Por Pago Adelantado (Aumento de Saldo a Favor)"
                            Dim nomb As String = Clientes.txtnombre.Text
                            Dim rif As String = Clientes.txtrif.Text
                            Dim tipoperson As Byte = 0
                            Dim reciboin1 As ReciboDatosInlude = New ReciboDatosInlude(tipoperson, conceptot, nomb, rif, lbllocalid.Text, Main.LblFecaja.Text, LblFechaInicio.Text, PrepararFormatoTimeFree(Main.lblhora.Text), LblNrodoc.Text, LblEstation.Text, LblOperador.Text, My_Formati(deudaT, decTot, 1), My_Formati(pagosP, decTot, 1), My_Formati(Diferencia2, decTot, 1), CStr(tasacambioint), DevMonedaSTR(Val(LblRegistarenMOneda.Text)), My_Formati(pagadaT, decTot, 1), LblAmbito.Text, "", LineaPagoStandar)
                            RecibosGenerales(0, reciboin1)
                            reciboin1 = Nothing
                        End If
                        Clientes.FindCliente(lbllocalid.Text, 0)
                        Grabado = True
                    End If
                End If

            Case 3  'pagos a empleados
                ' Employee payments cannot exceed the debt. Unlike customer payments, no credit
                ' option is offered and the routine leaves at once without closing the form.
                If CDbl(LblPagado.Text) > CDbl(LblFinal.Text) Then
                    MsgBox("¡El pago no puede ser mayor que la deuda!", MsgBoxStyle.Exclamation, "Pagos y Cobros")
                    Exit Sub
                End If
                ' Lowers the employee's current debt directly in SQL. The amount is formatted for
                ' the database and the RIF is escaped before being placed in the statement.
                If CrearVarios("Update employes Set emdeudaactual=emdeudaactual-" & PrepararMontosDBLparaDB(CDbl(LblPagado.Text)) & " where emrif='" & MySqlHelper.EscapeString(empleados.txtrif.Text) & "';", 0) = True Then
                    MsgBox("¡Pago o Abono Registrado Satisfactoriamente!", MsgBoxStyle.Information, "Abono a Vales y Prestamos")
                    ' Refreshes the employee form so it shows the reduced debt before the receipt
                    ' reads its name and RIF.
                    empleados.FindEmploy(empleados.txtrif.Text)
                    Dim detalle As String = "Pago deuda Empleados " & empleados.txtnombre.Text & vbTab & empleados.txtrif.Text
                    If chkrecibo.CheckState = CheckState.Checked Then
                        Dim tasacambioint As Double = LocalTasaCambio

                        Dim deudaT As Double = 0.0
                        If IsNumeric(LblDeudaInicial.Text) Then : deudaT = CDbl(LblDeudaInicial.Text) : End If
                        Dim pagosP As Double = 0.0
                        If IsNumeric(LblPagosPrevios.Text) Then : pagosP = CDbl(LblPagosPrevios.Text) : End If
                        Dim pagadaT As Double = 0.0
                        If IsNumeric(LblPagado.Text) Then : pagadaT = CDbl(LblPagado.Text) : End If
                        Dim Diferencia2 As Double = deudaT - (pagosP + pagadaT)
                        If Diferencia2 < 0.0 Then
                            Diferencia2 = 0.0
                        End If
                        Dim conceptot2 As String = "INGRESO Por Pago Deuda - Empleados"
                        Dim nomb2 As String = empleados.txtnombre.Text
                        Dim rif2 As String = empleados.txtrif.Text
                        Dim tipoperson2 As Byte = 0
                        Dim reciboin3 As ReciboDatosInlude = New ReciboDatosInlude(tipoperson2, conceptot2, nomb2, rif2, lbllocalid.Text, Main.LblFecaja.Text, LblFechaInicio.Text, PrepararFormatoTimeFree(Main.lblhora.Text), LblNrodoc.Text, LblEstation.Text, LblOperador.Text, My_Formati(deudaT, decTot, 1), My_Formati(pagosP, decTot, 1), My_Formati(Diferencia2, decTot, 1), CStr(tasacambioint), DevMonedaSTR(Val(LblRegistarenMOneda.Text)), My_Formati(pagadaT, decTot, 1), LblAmbito.Text, "", LineaPagoStandar)
                        RecibosGenerales(0, reciboin3)
                        reciboin3 = Nothing
                    End If
                    ' The report's result is not checked, so Grabado is set once the SQL update
                    ' succeeded.
                    ReportarDocumentoIngreso(CtrlInterno, TipoDoc, Strings.Left(LblNrodoc.Text, 20), Val(lbllocalid.Text), "ADM - PAGO DEUDA EMPLEADO", "", "", "", detalle)
                    Grabado = True
                End If
            Case 5 'fondo de caja
                Dim Detalle As String = LblOperador.Text
                Dim mExtraD As Double = 0.0
                Dim mExtraB As Double = 0.0
                Dim mExtraE As Double = 0.0
                ' 1 and 2 select the two foreign currencies, and any other value is treated as
                ' base currency. Exactly one of the three extra amounts gets the payment.
                Dim MonedaVal As Byte = CByte(Val(LblRegistarenMOneda.Text))
                If MonedaVal = 1 Then
                    ' Foreign amounts are converted with that currency's collection rate. The base
                    ' amount is used as entered.
                    mExtraB = PriceInDifMoneyDownS(CDbl(LblPagado.Text), DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(MonedaVal)))
                ElseIf MonedaVal = 2 Then
                    mExtraE = PriceInDifMoneyDownS(CDbl(LblPagado.Text), DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(MonedaVal)))
                Else
                    mExtraD = CDbl(LblPagado.Text)
                End If
                Dim Opp As String = "+"
                Dim Concpt As String = "Aumento de fondo de Caja Chica en " & DevMonedaSTR(MonedaVal)
                ' Adds the single non-zero amount to the petty-cash fund. The report is only
                ' issued when this succeeds.
                If AddFondoValor(Opp, mExtraD, mExtraB, mExtraE, 0.0, Concpt, 0) = True Then
                    ReportarDocumentoIngreso(CtrlInterno, TipoDoc, Strings.Left(LblNrodoc.Text, 20), Val(lbllocalid.Text), "ADM - AUMENTO FONDO CAJA CHICA", "", "", "", Concpt)

                    Grabado = True
                End If
            Case 6  'Devolucion de Pago Adelantado Proveedor
                ' Subtracts the converted amount from the supplier's advance balance. A refund
                ' from the supplier is income for the till.
                If Saldo_Proveedores(Val(lbllocalid.Text), PriceInDifMoneyDownS(CDbl(LblPagado.Text), DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(Val(LblRegistarenMOneda.Text)))), Val(LblRegistarenMOneda.Text), "-", 1) = True Then
                    MsgBox("¡Devolver Saldo o Pago Adelantado a Prooveedor Registrado correctamente!", MsgBoxStyle.Information, "Pagos realizados")

                    ReportarDocumentoIngreso(CtrlInterno, TipoDoc, Strings.Left(LblNrodoc.Text, 20), Val(lbllocalid.Text), proveedor.txtproveedor.Text, proveedor.txtrif.Text, "", "", "ADM - DEVOLUCION SALDO PROVEEDOR")
                    ' Reloads the supplier so its form reflects the reduced balance.
                    If proveedor.FindProvee(lbllocalid.Text, 0) = False Then
                        proveedor.FindProvee(lbllocalid.Text, 0)
                    End If
                    If chkrecibo.CheckState = CheckState.Checked Then
                        Dim tasacambioint As Double = LocalTasaCambio
                        Dim deudaT As Double = 0.0
                        If IsNumeric(LblDeudaInicial.Text) Then : deudaT = CDbl(LblDeudaInicial.Text) : End If
                        Dim pagosP As Double = 0.0
                        If IsNumeric(LblPagosPrevios.Text) Then : pagosP = CDbl(LblPagosPrevios.Text) : End If
                        Dim pagadaT As Double = 0.0
                        If IsNumeric(LblPagado.Text) Then : pagadaT = CDbl(LblPagado.Text) : End If
                        Dim Diferencia2 As Double = deudaT - (pagosP + pagadaT)
                        If Diferencia2 < 0.0 Then
                            Diferencia2 = 0.0
                        End If
                        Dim conceptot As String = "REINTEGRO por Pago Adelantado (Devolución de Saldo a Favor - Proveedores)"
                        Dim nomb As String = proveedor.txtproveedor.Text
                        Dim rif As String = proveedor.txtrif.Text
                        Dim tipoperson As Byte = 0
                        Dim reciboin1 As ReciboDatosInlude = New ReciboDatosInlude(tipoperson, conceptot, nomb, rif, lbllocalid.Text, Main.LblFecaja.Text, LblFechaInicio.Text, PrepararFormatoTimeFree(Main.lblhora.Text), LblNrodoc.Text, LblEstation.Text, LblOperador.Text, My_Formati(deudaT, decTot, 1), My_Formati(pagosP, decTot, 1), My_Formati(Diferencia2, decTot, 1), CStr(tasacambioint), DevMonedaSTR(Val(LblRegistarenMOneda.Text)), My_Formati(pagadaT, decTot, 1), LblAmbito.Text, "", LineaPagoStandar)
                        RecibosGenerales(0, reciboin1)
                        reciboin1 = Nothing
                    End If
                    Grabado = True
                End If
        End Select
        ' Runs only for a case that saved.
        If Grabado = True Then
            ' Marks the payments of this control number as applied on the cash date, using the
            ' document type's byte code.
            Inst_Marcar_PagosPorPedidos(CtrlInterno, Main.LblFecaja.Text, True, DevTipoDocumentoSoloPagosByte(LblTipoDoc.Text))
            ' Opens the cash drawer.
            GavetaOpenIt(0)
            LiberaIconos()
            ' Clearing the grid is what lets the Close calls below succeed. Otherwise FormClosing
            ' cancels while rows remain.
            DbPagos.Rows.Clear()
        End If
        ' Retention handling only applies when the country code is Venezuela and RetencionTipo is
        ' set.
        If MyCodeCountry = CodigosPaises.Vzla Then
            If RetencionTipo = True Then
                MsgBox("Hay documentos que vinculados por aplicar", MsgBoxStyle.Information, "Aplicación de Documentos")
                Dim msR As Short = CShort(MsgBox("¿Desea aplicar esta retención de " & IVApais.ToString & " sobre el libro de Ventas?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Registrar Retenciones de " & IVApais.ToString))
                ' 6 is the MsgBox value for Yes. The retention form is prefilled with this
                ' document number and a zero amount.
                If msR = 6 Then
                    RetenidoIVA.txtnum.Text = LblNrodoc.Text
                    RetenidoIVA.txtmonto.Text = CStr(0)
                    ' Closes this form before showing the retention dialog modally. The IsDisposed
                    ' check avoids a second Dispose, since the FormClosing handler may already
                    ' have disposed it.
                    Close() : If IsDisposed = False AndAlso DbPagos.RowCount = 0 Then Dispose()
                    RetenidoIVA.ShowDialog()
                End If

            End If
        End If
        ' The final close runs for every branch. It is cancelled by FormClosing when DbPagos still
        ' has rows, for example after a failed save, and then the form stays open.
        Close() : If IsDisposed = False AndAlso DbPagos.RowCount = 0 Then Dispose()
    End Sub

    ''' <summary>
    ''' Blocks closing while payment rows are pending. Once the grid is empty it allows the close
    ''' and disposes the form itself, which is why callers check IsDisposed before disposing.
    ''' </summary>
    Private Sub PagoCtrlNew_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If DbPagos.RowCount > 0 Then
            MsgBox("¡No puede cerrar mientras tenga pagos en proceso!", MsgBoxStyle.Exclamation, "Salir del Programa")
            e.Cancel = True
        Else
            e.Cancel = False : Dispose()
        End If
    End Sub
End Class
