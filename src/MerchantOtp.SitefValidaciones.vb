' Runs the merchant operation whose name is shown in lblfuncion.Text by calling the matching
' method on amores, and reports the outcome on the form. Branches that take an amount first check
' that txtmontovalor1 is numeric and above zero; if it is not, they show a warning and return
' before any call is made. Most branches split the pipe-delimited reply and call Anssino(True)
' only when the first field is "201". Purchase, validation and void branches also send a non-empty
' second field to ReciboAllPos, and the reply array is then rendered into txtanswer through
' DevolverRespuestasAnsw. The pinpad check, initialization and pinpad-configuration branches
' instead get a Boolean result and write fixed text into txtanswer.
Imports System.IO.Ports
Partial Public Class MerchantOtp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs exactly one branch per call, picked by an exact match on the label text, including case
    ''' and accents. If the label holds text that no branch lists, the method does nothing and
    ''' leaves txtanswer and the Anssino state unchanged.
    ''' </summary>
    Private Sub Sitef_Validaciones()

        If lblfuncion.Text = "Compra con Tarjeta Débito" Then

            ' IsNumeric has to come before CDbl, because CDbl throws on non-numeric text. Empty or
            ' blank text fails here, so only numeric text reaches the conversion.
            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            ' Zero and negative amounts are rejected here. For example, "-5" passes IsNumeric but
            ' stops at this check, and "0,00" or "0.00" converts to 0 and is also rejected.
            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            Dim respuestas As String()
#Disable Warning BC42016 ' Conversión de "Double" a "String".
            ' The debit purchase passes the amount as the raw text box string, not as CDbl(...)
            ' like the other purchase branches, so the conversion is left implicit and its warning
            ' is suppressed around this line. It also passes 0 and "1" where the credit branch
            ' passes 1 and a description text.
            respuestas = Split(amores.Compra_TarjetasN(NroPosPlat, (txtmontovalor1.Text), txtotroparametro.Text, 0, "1", OperadorDiariodeTurno, 0), "|")
#Enable Warning BC42016 ' Conversión de "Double" a "String".

            ' A "201" reply must carry a second field, because index 1 is read as soon as the
            ' first field matches. A reply with no "|" splits into a single element.
            If respuestas(0) = "201" Then
                Anssino(True)
                Dim ReciboAprob As String = respuestas(1)
                If ReciboAprob <> "" Then
                    ' The receipt text gets a "****" prefix and a "|" suffix before it goes to
                    ' ReciboAllPos. For example, a second field of "ABC" is sent as "****ABC|". An
                    ' empty second field sends nothing.
                    ReciboAllPos("****" & ReciboAprob & "|")
                End If
            Else
                Anssino(False)
            End If

            ' This runs on success and on failure alike, so the operator always sees the reply as
            ' DevolverRespuestasAnsw formats it.
            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Compra con Tarjeta Crédito" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            Dim respuestas As String()
            ' Same flow as the debit branch, but the amount is converted with CDbl and the fourth
            ' argument is 1 instead of 0.
            respuestas = Split(amores.Compra_TarjetasN(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, 1, "Pago - Compra desde consola", OperadorDiariodeTurno, 0), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
                Dim ReciboAprob As String = respuestas(1)
                If ReciboAprob <> "" Then
                    ReciboAllPos("****" & ReciboAprob & "|")
                End If
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Validar Pago Movil" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            Dim respuestas As String()
            ' The mobile payment, transfer and Zelle validations share one argument layout:
            ' amount, the other-parameter text, operator, description and two empty strings.
            respuestas = Split(amores.Validar_PagoMovil(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, OperadorDiariodeTurno, 0, "Pago - Compra desde consola", 0, "", ""), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
                Dim ReciboAprob As String = respuestas(1)
                If ReciboAprob <> "" Then
                    ReciboAllPos("****" & ReciboAprob & "|")
                End If
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Validar Transferencia" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            Dim respuestas As String()
            ' Differs from the mobile payment branch only in the amores method it calls.
            respuestas = Split(amores.Validar_TransferenciaRecibida(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, OperadorDiariodeTurno, 0, "Pago - Compra desde consola", 0, "", ""), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
                Dim ReciboAprob As String = respuestas(1)
                If ReciboAprob <> "" Then
                    ReciboAllPos("****" & ReciboAprob & "|")
                End If
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Validar C2P" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            ' A new code is drawn from GenerarNumeroAleatorioEntre(1, 10000) on every call and
            ' converted to a string. It is passed as the last argument, where the Zelle and
            ' transfer branches pass an empty string.
            Dim CodigoAutoC2p As String = CStr(GenerarNumeroAleatorioEntre(1, 10000))

            Dim respuestas As String()
            respuestas = Split(amores.Validar_C2P(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, OperadorDiariodeTurno, 0, "Pago - Compra desde consola", 0, "", CodigoAutoC2p), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
                Dim ReciboAprob As String = respuestas(1)
                If ReciboAprob <> "" Then
                    ReciboAllPos("****" & ReciboAprob & "|")
                End If
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Validar Zelle" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            Dim respuestas As String()
            ' Zelle uses the same arguments as the transfer validation; only the method differs.
            respuestas = Split(amores.Validar_Zelle(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, OperadorDiariodeTurno, 0, "Pago - Compra desde consola", 0, "", ""), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
                Dim ReciboAprob As String = respuestas(1)
                If ReciboAprob <> "" Then
                    ReciboAllPos("****" & ReciboAprob & "|")
                End If
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Biopago" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            Dim respuestas As String()
            ' Biopago takes fewer arguments: a 0, then the operator, with no description text.
            respuestas = Split(amores.Compra_Biopago(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, 0, OperadorDiariodeTurno), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
                Dim ReciboAprob As String = respuestas(1)
                If ReciboAprob <> "" Then
                    ReciboAllPos("****" & ReciboAprob & "|")
                End If
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "T. Internacional" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            Dim respuestas As String()
            ' The international card purchase follows the credit purchase layout but passes 2 as
            ' the fourth argument.
            respuestas = Split(amores.Compra_TarjetaInternacional(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, 2, "Pago - Compra desde consola", OperadorDiariodeTurno, 0), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
                Dim ReciboAprob As String = respuestas(1)
                If ReciboAprob <> "" Then
                    ReciboAllPos("****" & ReciboAprob & "|")
                End If
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Cashea" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            ' The random number gets the digits "011" appended and goes through Val, and is then
            ' stored back as a string. For example, a draw of 57 gives "57011", then the number
            ' 57011, then "57011".
            Dim NumeroAutorrefCashea As String = Val(GenerarNumeroAleatorioEntre(1, 1000) & "011")
            Dim respuestas As String()
            respuestas = Split(amores.Compra_Cashea(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, NumeroAutorrefCashea), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
                Dim ReciboAprob As String = respuestas(1)
                If ReciboAprob <> "" Then
                    ReciboAllPos("****" & ReciboAprob & "|")
                End If
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Cambio" Then

            ' Built as "Cons" plus the time digits plus the caja date label with slashes removed.
            ' For example, 15:15:42 gives "151542" ("HH" is the 24-hour clock), so two changes
            ' share a value only within one second on the same date. This is built before the
            ' amount checks, but it is only sent once they pass.
            Dim ConsecutivoCambio As String = "Cons" & Replace(Format(TimeOfDay, "HH:mm:ss"), ":", "") & Replace(Main.LblFecaja.Text, "/", "")

            ' Both amount checks run after ConsecutivoCambio is built, so when they fail that
            ' value is simply discarded.
            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            Dim respuestas As String()
            ' Cambio_Cliente receives the time- and date-based sequence string built above as its
            ' last argument.
            respuestas = Split(amores.Cambio_Cliente(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, 0, ConsecutivoCambio), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
                Dim ReciboAprob As String = respuestas(1)
                If ReciboAprob <> "" Then
                    ReciboAllPos("****" & ReciboAprob & "|")
                End If
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Anulación Tarjeta Débito" Then

#Disable Warning BC42016 ' Conversión de "Double" a "String".
            ' The voids do not run the numeric and positive-amount checks, so whatever is in
            ' txtmontovalor1 is passed as text. The argument order also differs: the
            ' other-parameter text comes before the amount, and the last argument is 0 here and 1
            ' in the credit void.
            Dim respuestas As String() = Split(amores.Anulacion_CompraN(NroPosPlat, txtotroparametro.Text, txtmontovalor1.Text, "", 0), "|")
#Enable Warning BC42016 ' Conversión de "Double" a "String".

            If respuestas(0) = "201" Then
                Anssino(True)
                Dim ReciboAnul As String = respuestas(1)
                If ReciboAnul <> "" Then
                    ' A successful void forwards its receipt in the same "****…|" form that the
                    ' purchases use.
                    ReciboAllPos("****" & ReciboAnul & "|")
                End If
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)


        ElseIf lblfuncion.Text = "Anulación Tarjeta Crédito" Then


#Disable Warning BC42016 ' Conversión de "Double" a "String".
            Dim respuestas As String() = Split(amores.Anulacion_CompraN(NroPosPlat, txtotroparametro.Text, txtmontovalor1.Text, "", 1), "|")
#Enable Warning BC42016 ' Conversión de "Double" a "String".

            If respuestas(0) = "201" Then
                Anssino(True)
                Dim ReciboAnul As String = respuestas(1)
                If ReciboAnul <> "" Then
                    ReciboAllPos("****" & ReciboAnul & "|")
                End If
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Verificar PinPad" Then

            ' txtanswer is replaced first, and the result line is then appended after the line
            ' break, so both lines show.
            txtanswer.Text = "Verificando status" & vbNewLine

            ' ChecK_PinPad returns a Boolean, so there is no reply array to format. The text
            ' depends only on whether the check passed.
            If amores.ChecK_PinPad(NroPosPlat) Then
                Anssino(True)
                txtanswer.Text += "Respuesta Satisfactoria"
            Else
                Anssino(False)
                txtanswer.Text += "No especificada la respuesta o no responde"
            End If

        ElseIf lblfuncion.Text = "Imprimir Ultimo Voucher" Then

            ' Reprinting the last voucher sets only the Anssino state and txtanswer; no receipt is
            ' sent to ReciboAllPos.
            Dim respuestas As String() = Split(amores.Imprime_UltimoVoucher_AprobadoN(NroPosPlat, 0), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Inicialización forzada" Then

            ' The result of Iniciar_Configuraciones is not examined. Success is judged by the
            ' ChecK_Status_RunN call after it, so the two calls must stay in this order.
            amores.Iniciar_Configuraciones(NroPosPlat)

            If amores.ChecK_Status_RunN(NroPosPlat) Then
                Anssino(True)
                ' Unlike the pinpad branches, txtanswer is not cleared first, so this line is
                ' appended after whatever text it already holds.
                txtanswer.Text += "Conexión Satisfactoria con Plataforma Merchant"
            Else
                Anssino(False)
                txtanswer.Text += "Error al inicializar comunicación con Plataforma Merchant"
            End If

        ElseIf lblfuncion.Text = "Cierre de Lote Platco" Then

            ' The Platco and Consorcio closes call the same method and differ only in the code, 2
            ' here and 3 below. The forced closes use 4 and 5 with Cierre_CajaNForzed.
            Dim respuestas As String() = Split(amores.Cierre_CajaN(NroPosPlat, 2), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Cierre de Lote Consorcio" Then

            Dim respuestas As String() = Split(amores.Cierre_CajaN(NroPosPlat, 3), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)


        ElseIf lblfuncion.Text = "Cierre forzado de Lote Platco" Then

            Dim respuestas As String() = Split(amores.Cierre_CajaNForzed(NroPosPlat, 4), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Cierre forzado de Lote Consorcio" Then

            Dim respuestas As String() = Split(amores.Cierre_CajaNForzed(NroPosPlat, 5), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)


        ElseIf lblfuncion.Text = "Cierre de Lote Movil" Then

            ' The mobile batch close takes only the POS number, with no code.
            Dim respuestas As String() = Split(amores.Cierre_CajaMovil(NroPosPlat), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Reporte Detallado Platco" Then

            ' The four Platco and Consorcio reports share Reporte_TotalDetallado: the detailed
            ' reports pass 8 and 9 and the totals reports pass 6 and 7.
            Dim respuestas As String() = Split(amores.Reporte_TotalDetallado(NroPosPlat, 8), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Reporte Detallado Consorcio" Then

            Dim respuestas As String() = Split(amores.Reporte_TotalDetallado(NroPosPlat, 9), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Reporte de Totales Platco" Then

            Dim respuestas As String() = Split(amores.Reporte_TotalDetallado(NroPosPlat, 6), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Reporte de Totales Consorcio" Then

            Dim respuestas As String() = Split(amores.Reporte_TotalDetallado(NroPosPlat, 7), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Reporte Transacciones Moviles" Then

            ' Mobile transactions use a separate report method, with 1 as its second argument.
            Dim respuestas As String() = Split(amores.Reporte_TotalDetalladoMovil(NroPosPlat, 1), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Imprimir Voucher por Nro. D3xD" Then

            ' Val reads the leading numeric part of the text, so "12abc" is sent as 12 and text
            ' with no leading digits is sent as 0.
            Dim respuestas As String() = Split(amores.Imprime_Voucher_NRO(NroPosPlat, Val(txtotroparametro.Text)), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(respuestas)

        ElseIf lblfuncion.Text = "Mostrar Voucher por Nro. D3xD" Then

            ' Shows the voucher instead of printing it, and uses the same Val conversion of the
            ' voucher number.
            Dim respuestas As String() = Split(amores.Mostrar_Voucher_NRO(NroPosPlat, Val(txtotroparametro.Text)), "|")

            If respuestas(0) = "201" Then
                Anssino(True)
                ' On success the formatted reply is shown only inside this branch. On failure the
                ' reply is discarded and fixed "not found" text is shown instead.
                txtanswer.Text = DevolverRespuestasAnsw(respuestas)
            Else
                txtanswer.Text = "Resultado No encontrado"
                Anssino(False)
            End If

        ElseIf lblfuncion.Text = "Configurar Info del PinPad" Then

            ' Writes the fixed heading first, as the pinpad check does, then appends a line based
            ' on the Boolean result of SendParametros.
            txtanswer.Text = "Actualizando tablas del PinPad" & vbNewLine

            If amores.SendParametros(NroPosPlat) Then
                Anssino(True)
                txtanswer.Text += "Respuesta Satisfactoria"
            Else
                Anssino(False)
                txtanswer.Text += "No especificada la respuesta o no responde"
            End If

        End If

    End Sub

End Class
