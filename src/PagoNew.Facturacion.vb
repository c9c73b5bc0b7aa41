' Validates a finished sale on the payment form and issues it as a legal invoice or a delivery
' note, then returns control to the sales form. FacturarLegal first runs a long chain of guard
' checks; each failing check shows a message and exits before any document is produced. Some
' checks need supervisor approval through Seguro, whose outcome is read back from the shared
' HrespA flag. Once the checks pass, it reads amounts from the sales form (ventas), locks the
' screen and calls StarOrdenEntregaService or StarInvoiceService. After that it can send a remote
' copy, save customer and letter data, credit any balance in favour and call ventas.ListoII before
' closing.
Imports Clinicas.ModMain
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Threading
Imports System.Text.Encoding

Partial Public Class PagoNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nofacturo selects the document: 0 is an invoice whose printer is checked first, 1 opens the
    ''' manual-document dialog, 2 is a delivery note, and any other value takes the invoice path
    ''' without the printer check.
    ''' </summary>
    Private Sub FacturarLegal(ByVal Nofacturo As Short)
        ' These first guards exit when no payment lines exist or the final total is zero; nothing
        ' has been written at this point.
        If DbPagos.RowCount = 0 Then
            MsgBox("¡No ha determinado ningún pago!", MsgBoxStyle.Exclamation, "Hey, escoge los pagos") : Exit Sub
        ElseIf LblFinal.Text = 0 Then
            MsgBox("¡No se puede facturar en CERO!", MsgBoxStyle.Exclamation, "Imposible continuar") : Exit Sub
        End If
        ' This runs before the later checks that convert label text to numbers.
        RepararValoresNumericos() : CerrarTeclado()

        ' The document type stays "FCT" unless the delivery-note branch switches it to "NTE". It
        ' is passed to ventas.ListoII at the end.
        Dim tipoDocumento As String = "FCT"
        ' A value of zero in SoyFacturadorPOSCaja means this station is not licensed as a cash
        ' POS, so nothing can be issued from it.
        If SoyFacturadorPOSCaja = 0 Then
            MsgBox("¡Equipo No autorizado como CAJA - POS según el plan adquirido de Renovación!", MsgBoxStyle.Critical, "Función no permitida para este Equipos") : Exit Sub
        End If
        ' When prohibirfact is False, the sale is not invoiced; clicking the menu item saves it as
        ' an order instead.
        If prohibirfact = False Then
            MsgBox("¡La Facturación desde este equipo esta Deshabilitada!", MsgBoxStyle.Exclamation, "Revise la Configuración del Programa (Este Equipo)")
            Me.GuardarPedidoToolStripMenuItem.PerformClick() : Exit Sub
        End If
        ' Unless ventasEnPerdida allows it, the cost total must stay strictly below the sale
        ' total. For example, a cost of 100 with a final total of 100 is blocked.
        If ventasEnPerdida = False Then
            If CDbl(ventas.lbltotcosto.Text) >= CDbl(Me.LblFinal.Text) Then
                MsgBox("¡Esta venta presenta una posible perdida, Total de precios de venta inferiores al total de costos!", MsgBoxStyle.Exclamation, "Margen de ganancia en perdida con esta venta") : Exit Sub
            End If
        End If
        ' Only the selected document's printer is checked: the invoice printer for 0 and the
        ' delivery-note printer for 2. Option 1 is not checked here.
        If Nofacturo = 0 Then
            If ImpFact.ToString = Nothing Then
                MsgBox("¡No se ha definido desde configuración ninguna Impresora para facturar!", MsgBoxStyle.Critical, "Sim impresora para Facturación") : Exit Sub
            End If
        ElseIf Nofacturo = 2 Then
            If ImpOrde.ToString = Nothing Then
                MsgBox("¡No se ha definido desde configuración ninguna Impresora para Notas de entrega!", MsgBoxStyle.Critical, "Sim impresora para Notas de entrega") : Exit Sub
            End If
        End If

        ' A preprinted control number is required only for invoices on a non-fiscal setup. Single
        ' quotes are stripped and spaces trimmed, and the number must not have been used by an
        ' earlier document.
        If exigecontrolN And Nofacturo = 0 Then
            If Pfiscal = False Then
                If Me.cmbcontrol.Text = "" Then
                    MsgBox("¡Debe especificar el Numero de Control de la Forma Libre!" + vbCrLf + "Ejemplo: (00-000123)", MsgBoxStyle.Exclamation, "Numero de control Preimpreso")
                    Me.cmbcontrol.Focus() : Exit Sub
                End If
                NControlft = Replace(Trim(Me.cmbcontrol.Text), "'", "")
                If CheckNroControlNoRepeat(NControlft.Trim) Then
                    MsgBox("¡El Numero de Control " + NControlft + " ya fue utilizado, determine un numero de control correcto!", MsgBoxStyle.Exclamation, "Validación delNumero de control Preimpreso") : Me.cmbcontrol.Focus() : Exit Sub
                End If
            End If
        End If
        ' In an unlicensed demo the method only delays: it shows a warning, waits 15 seconds and
        ' shows a second warning, then carries on.
        If Ltrue = False And LdemoX <> 2 Then
            MsgBox("¡Esta es una Versión DEMOSTRATIVA No Licenciada!", MsgBoxStyle.Exclamation, "Versión Demostrativa") : Thread.Sleep(15000)
            MsgBox("¡Hey, Esta es una Versión DEMOSTRATIVA No Licenciada!", MsgBoxStyle.Exclamation, "Estamos en Versión de Pruebas")
        End If
        ' Status checks apply only to a registered customer (id greater than 0) and compare the
        ' status label text exactly.
        If Val(lblidcl.Text) > 0 Then
            If LblStatus.Text = "¡Cliente Inactivo!" Then
                MsgBox("Cliente deshabilitado", MsgBoxStyle.Exclamation, "Cliente") : TxtSearch.Focus()
                Exit Sub
            End If
            If LblStatus.Text = "¡Cliente con DOC Vencidos!" Then
                ' If the customer has overdue documents, the user must confirm and then pass
                ' supervisor authorization 104. HrespA is cleared first, so the method continues
                ' only if Seguro sets it.
                Dim cantidadDev As Integer = BuscarDocumentosVencidosClientesNew(Val(lblidcl.Text), False)
                If cantidadDev > 0 Then
                    MsgBox("¡Este cliente presenta un bloqueo por " & cantidadDev & " Documentos Vencidos por Pagar!", MsgBoxStyle.Exclamation, "Cliente con Deuda vencida")
                    Dim respuesta = MsgBox("¿Desea continuar con la facturación a pesar de la advertencia?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Advertencia de Supervisor")
                    If respuesta = vbNo Then Exit Sub
                    HrespA = False
                    Seguro(104, TxtRif.Text + " " + LblNcliente.Text)
                    If HrespA = False Then Exit Sub
                End If
            End If
        End If

        ' The consignment label is compared to zero through implicit conversion. A positive debt
        ' needs confirmation plus authorization 100.
        If lblconsigna.Text > 0 Then
            MsgBox("Cliente Bloqueado por deuda de Consignación", MsgBoxStyle.Exclamation, "Cliente bloqueado por deuda")
            Dim res As Short = MsgBox("¿Desea facturar de todos modos a pesar del bloqueo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Cliente con Bloqueo por Consignación previa")
            If res = vbNo Then : Exit Sub : End If
            Seguro(100, "Facturado ingnorando Consignación previa a " + TxtRif.Text + " " + LblNcliente.Text)
            If HrespA = False Then : Exit Sub : End If
        End If

        If TxtRif.Text <> "" Then
            ' NoVenderhastaxdias returning True blocks the sale for this customer's block date.
            If NoVenderhastaxdias(lblfechabloq.Text) = True Then Exit Sub
        End If

        ' A credit sale needs a registered customer. When a credit limit applies, the final total
        ' may equal the limit but not exceed it: a limit of 500 with a total of 600 stops the
        ' sale.
        If deContadoOaCRedito = True Then
            If Val(lblidcl.Text) = 0 Then
                MsgBox("¡Debe existir un cliente con un limite de credito asignado!", MsgBoxStyle.Exclamation, "Clientes") : Exit Sub
            End If
            If IlimiteCredit > 0 Then
                Dim rcredit As Double = 0
                If IsNumeric(Me.lbllimite.Text) Then rcredit = Me.lbllimite.Text
                If rcredit < Me.LblFinal.Text Then MsgBox("¡El total supera el limite de credito!", MsgBoxStyle.Exclamation, "Clientes") : Exit Sub
            End If
            Dim DocumentCredit As Boolean = False
            ' The number of pending documents is compared with nMaxdocsaCrdit. For example, a
            ' maximum of 3 with 4 pending needs authorization. DocumentCredit records that
            ' approval so the credit-key check below does not ask again.
            If nMaxdocsaCrdit > 0 Then
                Dim cantidadDev As Integer = BuscarDocumentosVencidosClientesNew(Val(lblidcl.Text), True)
                If cantidadDev > nMaxdocsaCrdit Then
                    MsgBox("¡Este cliente presenta un bloqueo por mantener " & cantidadDev & " Documentos pendientes por Pagar!", MsgBoxStyle.Exclamation, "El Cliente supera el maximo de Documentos a Crédito")
                    Dim respuesta = MsgBox("¿Desea continuar con la facturación a pesar de la advertencia?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Advertencia de Supervisor")
                    If respuesta = vbNo Then Exit Sub
                    HrespA = False : DocumentCredit = True
                    Seguro(104, "Autorizar Facturación " + TxtRif.Text + " " + LblNcliente.Text)
                    If HrespA = False Then Exit Sub
                End If
            End If
            ' When KeyToFactaCredit is set, every credit sale needs authorization 104, unless the
            ' pending-documents step already obtained it.
            If KeyToFactaCredit = True Then
                If DocumentCredit = False Then
                    MsgBox("¡Debe introducir su clave autorizada para Facturar a Crédito", MsgBoxStyle.Exclamation, "Validación para Facturar a Crédito")
                    Seguro(104, "Autorizar Facturación a Crédito " + TxtRif.Text + " " + LblNcliente.Text)
                    If HrespA = False Then Exit Sub
                End If
            End If
        Else
            ' On a cash sale, an enabled change button and an amount still above zero mean change
            ' is owed; it must be handed out before the sale can be issued.
            Dim Restante As Double = LblFalta.Text
            If BtnVuelto.Enabled = True And Restante > 0 Then
                MsgBox("¡Debe dar el cambio o vuelto antes de facturar!", MsgBoxStyle.Exclamation, "Falta dar el Vuelto o Cambio")
                Exit Sub
            End If
        End If
        ' For digital invoicing a missing email is only a warning; the user may continue without
        ' it.
        If UsingDigInvoice = True And LblEmail.Text = "" Then
            MsgBox("¡No se ha designado un correo válido para la facturación Digital!", MsgBoxStyle.Exclamation, "Sin correo especificado")
            Dim Respuesta As Byte = MsgBox("¿Desea continuar con el proceso de facturación sin definir el correo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Cliente sin correo")
            If Respuesta = vbNo Then Exit Sub
        End If
        ' Customer data rules depend on the country code. Code 32 needs an address and a
        ' contributor letter once an id and name exist. Code 170 needs a numeric id. Venezuela
        ' without a fiscal printer needs both id and name.
        If MyCodeCountry = 32 Then
            If TxtRif.Text.Length > 1 And LblNcliente.Text.Length > 1 Then
                If TxtDirv.Text.Length < 2 Then
                    MsgBox("¡Debe Especificar la dirección de Cliente para facturar!", MsgBoxStyle.Exclamation, "Datos incompletos Tipo B") : Exit Sub
                End If
                If LblContribuyente.Text = "" Then
                    MsgBox("¡Debe seleccionar la Letra de Contribuyente para facturar!", MsgBoxStyle.Exclamation, "Datos incompletos Tipo B") : Exit Sub
                End If
            End If
        ElseIf MyCodeCountry = 170 Then
            If Not IsNumeric(Me.TxtRif.Text) Then : MsgBox("¡El Numero de " + DevIdentificaSTR(Val(Me.LblIdentifica.Text)) + " tiene un formato incorrecto!", MsgBoxStyle.Exclamation, "Datos incorrectos") : Exit Sub : End If
        ElseIf MyCodeCountry = CodigosPaises.Vzla Then
            If Pfiscal = False Then
                If TxtRif.Text.Length < 1 Or LblNcliente.Text.Length < 1 Then
                    MsgBox("¡Debe colocar el Nombre y " & IDpais.ToString & " del cliente para facturar!", MsgBoxStyle.Exclamation, "Datos incompletos") : Exit Sub
                End If
            End If
        End If
        ' When a seller is mandatory (LovenDen), an empty seller box stops the sale.
        If LovenDen = True And Me.cmbvende.Text = "" Then
            MsgBox("¡Debe seleccionar un vendedor!", MsgBoxStyle.Exclamation, "Vendedores")
            If Me.cmbvende.Enabled = True Then Me.cmbvende.Focus()
            Exit Sub
        End If
        ' Setup values are reloaded from the database; if the connection fails, nothing is issued.
        If CargarSetupValues() = False Then MsgBox("¡No se puede conectar al servidor de Datos de MySql Server, verifique el servicio en el Servidor o las conexiones de Red al mismo!", MsgBoxStyle.Exclamation, "Imposible conectar con Base de datos") : Exit Sub
        Dim total As Double = LblFinal.Text
        Dim pagado As Double = LblPagado.Text
        ' SobreGiroMax lets the payment fall short by up to that amount. For example, a total of
        ' 100, a payment of 98 and a tolerance of 5 passes (103 is not below 100), while a
        ' tolerance of 0 blocks.
        If pagado + SobreGiroMax < total Then MsgBox("¡El pago es inferior al Total, debe pagar la totalidad antes de continuar!", MsgBoxStyle.Exclamation, "Pago incompleto para procesar") : Exit Sub
        EsquemadePagoFacturar()
        ' The screen stays locked from here on. Only the failure paths below unlock it; on success
        ' the form closes.
        BloquearPantalla(True)
        Dim enviocopia As Boolean = False, facturoguia As Boolean = False
        If Me.chkremota.Visible = True And Me.chkremota.Checked = True Then enviocopia = True
        If Me.chkguia.Visible = True And Me.chkguia.Checked = True Then facturoguia = True
        ' The four arrays copy the sales form's breakdown labels into numbers. They are passed
        ' unchanged to whichever document service runs.
        Dim Predb1() As Double = New Double() {ventas.lblb1.Text, ventas.lblb2.Text, ventas.lblb3.Text, ventas.lblb4.Text, ventas.lblex.Text}
        '-------------------------------------------------------------------
        Dim Predb2() As Double = New Double() {ventas.lbli1.Text, ventas.lbli2.Text, ventas.lbli3.Text}
        '-------------------------------------------------------------------
        Dim Predb3() As Double = New Double() {ventas.lblB1T.Text, ventas.lblb2T.Text, ventas.lblb3T.Text, ventas.lblb4T.Text, ventas.lblexT.Text}
        '-------------------------------------------------------------------
        Dim Predb4() As Double = New Double() {ventas.lbli1T.Text, ventas.lbli2T.Text, ventas.lbli3T.Text}

        ' The exchange rate of the sale currency is used; when it is zero, the rate of Monex1 is
        ' used instead.
        Dim cambiocobro As Double = DevMonedaValorcambioDeCobroDBL(ventas.lblmoneda.Text)
        If cambiocobro = 0 Then cambiocobro = DevMonedaValorcambioDeCobroDBL(Monex1.ToString)
        ' Letter and patient fields are cleared when their linking label is empty, so no stale
        ' text reaches PreAplicaCartaAval.
        If lblLineCarta.Text = "" Then txtcarta.Clear() : Me.txtinterv.Text = ""
        If txtCedulaPaciente.Text = "" Then txtCedulaPaciente.Clear() : TxtPnombre.Clear() : lblhistoria.Text = ""
        ' The order of these six values (letter, letter line, patient id, patient name, record,
        ' intervention) is the order the invoice service receives them in.
        Dim PreAplicaCartaAval() As String = {txtcarta.Text, lblLineCarta.Text, txtCedulaPaciente.Text, TxtPnombre.Text, lblhistoria.Text, txtinterv.Text}
        If Nofacturo = 1 Then
            fmanual.cmbdocumento.Enabled = True : fmanual.ShowDialog()
        ElseIf Nofacturo = 2 Then
            ' The delivery-note dialog is prepared with the currency id before it is shown; the
            ' note is then issued to the delivery-note printer.
            tipoDocumento = "NTE" : nteplace.setPrepara(0, DevMonedaID(lblmonedaNTE.Text)) : nteplace.ShowDialog()
            If StarOrdenEntregaService(ImpOrde.ToString, 0, tipoOrde.ToString, lblpgo.Text, "", ventas.db1, lblsub.Text, LblFinal.Text, ventas.lblTotalTerceros.Text, ventas.lbldpor.Text, ventas.lbldesc.Text, ventas.lblprr.Text, ventas.lblrecarga.Text, deContadoOaCRedito,
                                        LblNcliente.Text.ToUpper, TxtRif.Text.ToUpper, TxtDirv.Text.ToUpper, TxtTelV.Text.ToUpper, LblEmail.Text.ToLower, DevContribuyeSTR(Val(LblContribuyente.Text)), DevJuridicoSTR(Val(LblJuridico.Text)), DevIdentificaSTR(Val(LblIdentifica.Text)), lblmonedaNTE.Tag, lblfechae.Text, lblfechavence.Text, PrepararFormatoTimeFree(Main.lblhora.Text), cmbvende.Text.ToUpper, "", "",
                                        ElValorMontosDBL, ElValorPagoDetallesSTR, pagado, "", Val(ventas.lblpedido.Text), Predb1, Predb2, Predb3, Predb4, ventas.lblmoneda.Text, cambiocobro, 0, 0, "", lbladjuntar.Text, "", lblcaligtf.Text, False) Then
                ' The delivery-note number becomes the general document number, which the remote
                ' copy below also uses.
                NFacturaGeneral = NNotadeEntrega
                ' The seller box holds "id-name"; for example, "12-ANA" yields id 12 and name
                ' "ANA".
                Dim idvende As String = 0, nomvende As String = ""
                If cmbvende.Text <> "" Then
                    Dim Vector() As String = New String(2) {}
                    Vector = Split(cmbvende.Text, "-")
                    idvende = Val(Vector(0))
                    nomvende = Vector(1)
                End If
                ' Updates the originating order with status 1 and the issued document's customer
                ' and seller data.
                ActualizarPedidosTodos(Val(ventas.lblpedido.Text), 1, Main.LblFecaja.Text, ventas.Lbltotalventa.Text, YoSoy.ToUpper, Val(lblidcl.Text), TxtRif.Text, LblNcliente.Text.ToUpper,
                                       TxtDirv.Text, TxtTelV.Text, "", idvende, ventas.lbldpor.Text, ventas.lblprr.Text, "", "", lblmonedaNTE.Text, "", LblEmail.Text, "", "", "", 0)
                ' The cash drawer is opened with argument 1 after a delivery note, and with 0
                ' after an invoice.
                GavetaOpenIt(1)
            Else
                MsgBox("¡No se pudo realizar el Documento!", MsgBoxStyle.Exclamation, "Error al procesar") : BloquearPantalla(False) : Exit Sub
            End If
        Else
            Dim validador As Boolean = False
            ' Serial validation is requested only when both PREPARAsERIAL and Serfact are set.
            If PREPARAsERIAL = True And Serfact = True Then validador = True

            Dim metodoemitido As String = tipoFact.ToString
            Dim printmetobe As String = ImpFact.ToString
            Dim seriyanroII As String = SerieNroUniqueA
            ' When MetodoFacturaUNooDos is 1, the alternative method, printer and series are used
            ' instead of the primary ones.
            If MetodoFacturaUNooDos = 1 Then : metodoemitido = tipoFactAlternative.ToString : printmetobe = ImpFactAlternative.ToString : seriyanroII = SerieNroUniqueB : End If

            If StarInvoiceService(0, validador, printmetobe, 0, metodoemitido, lblpgo.Text, seriyanroII, ventas.db1, lblsub.Text, LblFinal.Text, ventas.lblTotalTerceros.Text, ventas.lbldpor.Text, ventas.lbldesc.Text, ventas.lblprr.Text, ventas.lblrecarga.Text, deContadoOaCRedito, LblNcliente.Text.ToUpper, TxtRif.Text.ToUpper, TxtDirv.Text.ToUpper, TxtTelV.Text.ToUpper, LblEmail.Text.ToLower, Val(lblidcl.Text), LblNombreTerceros.Text, LblRifTerceros.Text,
                                  DevContribuyeSTR(Val(LblContribuyente.Text)), DevJuridicoSTR(Val(LblJuridico.Text)), DevIdentificaSTR(Val(LblIdentifica.Text)), lblextradatos.Text, lblfechae.Text, lblfechavence.Text, PrepararFormatoTimeFree(Main.lblhora.Text), cmbvende.Text.ToUpper,
                                  PreAplicaCartaAval, "", ElValorMontosDBL, ElValorPagoDetallesSTR, pagado, "", Val(ventas.lblpedido.Text), Predb1, Predb2, Predb3, Predb4, ventas.lblmoneda.Text, cambiocobro, 0, 0, "", lbladjuntar.Text, "", "", "", "", "", lagrupa, 0, lblcaligtf.Text, ventas.lblQtyPiezas.Text, False) = False Then
                MsgBox("¡No se pudo realizar la factura!", MsgBoxStyle.Exclamation, "Error al facturar") : BloquearPantalla(False)
                ' A failed invoice is appended to a daily log file in the company's Errores
                ' folder, named with the date in dd-MM-yyyy format.
                Dim guardarLog As Boolean = True
                If guardarLog Then
                    Dim rutaLog As String = RutaMain.ToString & EmpFolder & "Errores\InvoiceService_Log" & Today.Date.ToString("dd-MM-yyyy") & ".txt"
                    Dim datosLog As String = "Medio Print: " & ImpFact.ToString & "; Metodo:" & tipoFact.ToString & "; Total Invoice:" & CStr(CDbl(LblFinal.Text)) & "; Forma:" & CStr(deContadoOaCRedito) & "; Cliente:" & LblNcliente.Text.ToUpper & "; " & IDpais.ToString & ": " & TxtRif.Text.ToUpper & "; Dirección; " & TxtDirv.Text.ToUpper & "; Telef:" & TxtTelV.Text.ToUpper & "; Fecha: " & lblfechae.Text & " - " & lblfechavence.Text & " - Hora:" & PrepararFormatoTimeFree(Main.lblhora.Text)
                    GuardarCualquierDato_Append(rutaLog, datosLog)
                End If
                Exit Sub
            Else
                GavetaOpenIt(0)
            End If
        End If
        ' The remote copy reuses the same sale data but sends the issued document number and the
        ' remote type and printer. It runs only after the main document succeeded.
        If enviocopia = True Then
            StarInvoiceService(0, False, LTipoFactuRemoto.ToString, NFacturaGeneral, Limpreremota.ToString, lblpgo.Text, "", ventas.db1, lblsub.Text, LblFinal.Text, ventas.lblTotalTerceros.Text, ventas.lbldpor.Text, ventas.lbldesc.Text, ventas.lblprr.Text, ventas.lblrecarga.Text, deContadoOaCRedito, LblNcliente.Text.ToUpper, TxtRif.Text.ToUpper, TxtDirv.Text.ToUpper, TxtTelV.Text.ToUpper, LblEmail.Text.ToLower, Val(lblidcl.Text), LblNombreTerceros.Text, LblRifTerceros.Text,
                               DevContribuyeSTR(Val(LblContribuyente.Text)), DevJuridicoSTR(Val(LblJuridico.Text)), DevIdentificaSTR(Val(LblIdentifica.Text)), lblextradatos.Text, lblfechae.Text, lblfechavence.Text, PrepararFormatoTimeFree(Main.lblhora.Text), cmbvende.Text.ToUpper,
                               PreAplicaCartaAval, "", ElValorMontosDBL, ElValorPagoDetallesSTR, pagado, "", Val(ventas.lblpedido.Text), Predb1, Predb2, Predb3, Predb4, ventas.lblmoneda.Text, cambiocobro, 0, 0, "", lbladjuntar.Text, "", "", "", "", "", lagrupa, 0, lblcaligtf.Text, ventas.lblQtyPiezas.Text, False)
        End If

        ' Seller id and name reach ListoII only when a seller is mandatory and the parsed id is
        ' positive; otherwise they stay 0 and empty.
        Dim idvende2 As Integer = 0, nomvende2 As String = ""
        If Trim(cmbvende.Text) <> "" Then
            Dim VectorJ() As String = Split(cmbvende.Text, "-")
            If LovenDen = True And Val(VectorJ(0)) > 0 Then
                idvende2 = Val(VectorJ(0))
                nomvende2 = VectorJ(1)
            End If
        End If
        ' The customer is looked up or created when already registered, or when id, name, address
        ' and phone are all filled in.
        If Val(lblidcl.Text) > 0 Or (TxtRif.Text <> "" And LblNcliente.Text <> "" And TxtDirv.Text <> "" And TxtTelV.Text <> "") Then
            BuscaroCrearCustomer(Trim(TxtRif.Text))
        End If

        ' The guarantee letter is created only when one is entered for a known patient and is not
        ' already stored.
        If txtcarta.Text <> "" And Val(lblidPciente.Text) > 0 Then
            If ExisteCartaFind(txtcarta.Text, Val(lblidPciente.Text)) = False Then Inst_CreaEditaCartaAval(txtcarta.Text, Val(lblidPciente.Text), txtcarta.Text, Val(lblidPciente.Text), txtCartaEmite.Text, txtCartaVence.Text, txtinterv.Text, lblSeguro.Text)
        End If
        ' A positive IGTF total is copied to the sales form and its totals are re-summed before
        ' ListoII runs.
        If Me.lbltotigtf.Text > 0 Then : ventas.lbligtf.Text = lbltotigtf.Text : ventas.AutosumaFac() : End If

        ' ListoII receives the final total as the credit amount for credit sales and 0 for cash
        ' sales; cash sales also update the customer display.
        Dim opcionaxiliar As Double = LblFinal.Text
        If deContadoOaCRedito = False Then : opcionaxiliar = 0
            DisplayLCD(Me.Label21.Text & " " & LblPagadoE.Text, Me.Label4.Text & " " & LblFaltaE.Text)
            EscribeInVisorPublicity(False, "", "", "")
        End If

        ' The change left as balance in favour (Tpay_asigSaldoFavor) is credited once the document is issued.
        If LblLineaSaldoaFavor.Text <> "" Then Saldo_AfavorClientes(TxtRif.Text, CDbl(Split(LblLineaSaldoaFavor.Text, "|")(2)), 0, "+", 0)
        ' The sales form closes out the sale with the document type, sale type, credit amount, due
        ' date and seller.
        ventas.ListoII(tipoDocumento, lbltipodevenTa.Text.ToUpper, opcionaxiliar, lblfechavence.Text, idvende2, nomvende2, lblcaligtf.Text, MetValCredit)
        ' The done flag is set before closing; control then returns to the sales form with focus
        ' on its search box.
        PlugDoneExit = True : Me.Close() : ventas.txtsearch.Focus() : ventas.Show()
    End Sub


End Class
