' Validates what the operator typed, runs the payment-terminal operation named by the lblfuncion
' caption, and reports the outcome. Megasoft_Validaciones picks a branch by exact text match on
' lblfuncion.Text. Most branches first check that txtmontovalor1 is numeric and positive, then
' pass NroPosPlat, the amount and txtotroparametro to a method on amores. Each reply is a
' pipe-delimited string whose first field is a status code. The branch then calls Anssino with
' True or False, sends any receipt text to ReciboAllPos, and shows DevolverRespuestasAnsw's
' rendering of the split reply in txtanswer, always in that order.
Imports System.Data.OleDb
Imports System.IO.File
Imports System.Data.SqlClient
Imports System.Windows.Forms

Imports System.Drawing.Printing
Imports System

Imports System.Net.Sockets


Imports System.Text.ASCIIEncoding
Imports System.IO.Ports




Partial Public Class MerchantOtp
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the one operation selected by lblfuncion.Text. A caption that matches no branch falls
    ''' through the If chain and nothing happens, with no message. A validation failure shows a
    ''' MsgBox and returns without calling amores or touching txtanswer, so the previous answer
    ''' stays on screen.
    ''' </summary>
    Private Sub Megasoft_Validaciones()

        ' Captions are compared exactly, case and accents included, so any change to the caption
        ' text must be mirrored here or the branch becomes unreachable.
        If lblfuncion.Text = "Compra con Tarjetas" Then

            ' IsNumeric must run before the <= 0 comparison below. That comparison converts the
            ' text to a number implicitly, and doing so on text such as "abc" would throw instead
            ' of showing the message.
            If Not IsNumeric(txtmontovalor1.Text) Then
                ' Rejects an amount that is not numeric; Mone's text is inserted into the message.
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                ' Reached for numeric amounts of zero or less, e.g. "0" or "-5"; "1" continues to
                ' the terminal call.
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' Arguments are passed to amores by position: terminal number, amount text, the
                ' extra parameter field, then fixed values that include the operator on shift. The
                ' reply is split on "|". Split of an empty reply still yields one element, so
                ' index 0 can always be read.
                Dim resultadoprocesado_Split() As String = Split(amores.Compra_TarjetasN(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, 0, "Pago - Compra desde consola", OperadorDiariodeTurno, 0), "|")
                ' "200" in the first field means approved for this operation. Any other code,
                ' including an empty first field, is treated as a failure.
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)
                    ' On success the receipt text is read from the third field, so an approved
                    ' reply must carry at least three pipe-separated fields, e.g.
                    ' "200|msg|ticket".
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    ' An approved reply with an empty third field prints nothing but still counts
                    ' as success.
                    If imprimirticket <> "" Then
                        ' In every branch, the ticket is wrapped in a "****" prefix and a trailing
                        ' "|" before it is handed to ReciboAllPos.
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                Else
                    ' A failed purchase prints no receipt here, unlike the mobile-payment and
                    ' "Cambio" branches.
                    Anssino(False)
                End If

                ' The whole split reply goes to DevolverRespuestasAnsw, not just the status, so
                ' the displayed answer is built from every field whether the call succeeded or
                ' failed.
                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If

        ElseIf lblfuncion.Text = "Compra con Tarjetas Wifi" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' Same flow and argument order as the card purchase above, but through the method
                ' used for the Wifi caption.
                Dim resultadoprocesado_Split() As String = Split(amores.Compra_TarjetasNW(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, 0, "Pago - Compra desde consola", OperadorDiariodeTurno, 0), "|")
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                Else
                    Anssino(False)
                End If

                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If

        ElseIf lblfuncion.Text = "Validar Pago Movil" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' Validar_PagoMovil takes the operator in fourth position, ahead of the fixed zero
                ' and description, and ends with two empty strings. This order differs from the
                ' card purchase calls.
                Dim resultadoprocesado_Split() As String = Split(amores.Validar_PagoMovil(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, OperadorDiariodeTurno, 0, "Pago - Compra desde consola", 0, "", ""), "|")
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                Else
                    Anssino(False)
                    ' For this operation the third field is printed even when the status is not
                    ' "200", so a declined validation can still produce a receipt. A failed reply
                    ' must therefore also have at least three fields.
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                End If
                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If

        ElseIf lblfuncion.Text = "Cambio" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' The final literal "0021" is passed unchanged to Cambio_Cliente; no operator is
                ' sent for this operation.
                Dim resultadoprocesado_Split() As String = Split(amores.Cambio_Cliente(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, 0, "0021"), "|")
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                Else
                    Anssino(False)
                    ' As with mobile payment, a receipt is printed on failure too whenever the
                    ' third field is non-empty.
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                End If
                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If

        ElseIf lblfuncion.Text = "Compra TDC por Teclado Abierto" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' Sends only the terminal, amount, extra parameter and a zero.
                Dim resultadoprocesado_Split() As String = Split(amores.Compra_TDC_TecladoAbiertoN(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, 0), "|")
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                Else
                    Anssino(False)
                End If
                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If

        ElseIf lblfuncion.Text = "Conformación de Cheques" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' The cheque branch never reads the third field and never prints a receipt. It
                ' only updates the success indicator and answer text, so a reply with fewer than
                ' three fields is enough here.
                Dim resultadoprocesado_Split() As String = Split(amores.Conformar_ChequesN(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text), "|")
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)
                Else
                    Anssino(False)
                End If

                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If


        ElseIf lblfuncion.Text = "Anulación" Then

            ' Cancellation checks the extra parameter field as the approval number instead of the
            ' amount. Values like "0" or "-3" pass, because only IsNumeric is tested.
            If Not IsNumeric(txtotroparametro.Text) Then
                MsgBox("Número de aprobación incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' The approval number is the second argument here; the amount field is not used at
                ' all for this operation.
                Dim resultadoprocesado_Split() As String = Split(amores.Anulacion_CompraN(NroPosPlat, txtotroparametro.Text, 0, "", 0), "|")
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                Else
                    Anssino(False)
                End If
                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If


        ElseIf lblfuncion.Text = "Preautorización y Completitud" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' Preauthorization sends only three arguments and no operator.
                Dim resultadoprocesado_Split() As String = Split(amores.Preautorizar_TDCN(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text), "|")
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                Else
                    Anssino(False)
                End If

                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If

        ElseIf lblfuncion.Text = "Avance de Efectivo" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' For cash advance the amount is the third argument, after a fixed zero, whereas
                ' purchases pass it second.
                Dim resultadoprocesado_Split() As String = Split(amores.Avance_EfectivoN(NroPosPlat, 0, txtmontovalor1.Text, txtotroparametro.Text, 0), "|")
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                Else
                    Anssino(False)
                End If

                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If

        ElseIf lblfuncion.Text = "Retiro de Efectivo" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else

                ' This nested check raises the minimum to 1. An amount between 0 and 1 passes the
                ' outer "<= 0" test but is rejected here with the same message, so withdrawals
                ' below one unit never reach the terminal.
                If Not IsNumeric(txtmontovalor1.Text) Then
                    MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                ElseIf txtmontovalor1.Text < 1 Then
                    MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Else
                    ' Uses the same argument layout as cash advance: terminal, zero, amount, extra
                    ' parameter, zero.
                    Dim resultadoprocesado_Split() As String = Split(amores.Retiro_EfectivoN(NroPosPlat, 0, txtmontovalor1.Text, txtotroparametro.Text, 0), "|")
                    If resultadoprocesado_Split(0) = "200" Then
                        Anssino(True)
                        Dim imprimirticket As String = resultadoprocesado_Split(2)
                        If imprimirticket <> "" Then
                            ReciboAllPos("****" & imprimirticket & "|")
                        End If
                    Else
                        Anssino(False)
                    End If

                    txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

                End If

            End If

        ElseIf lblfuncion.Text = "Consumo y Ajuste" Then


            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' Sends the terminal, amount and extra parameter only.
                Dim resultadoprocesado_Split() As String = Split(amores.ConsumoAjuste_TDCN(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text), "|")
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                Else
                    Anssino(False)
                End If

                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If




        ElseIf lblfuncion.Text = "Compras con Otros Medios" Then


            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' Passes the operator and the fixed literal "0001" as the last two arguments.
                Dim resultadoprocesado_Split() As String = Split(amores.Compra_OtrosMedios(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, OperadorDiariodeTurno, "0001"), "|")
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                Else
                    Anssino(False)
                End If

                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If


        ElseIf lblfuncion.Text = "Cards" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' Follows the card purchase argument layout exactly, through Compra_CardsM.
                Dim resultadoprocesado_Split() As String = Split(amores.Compra_CardsM(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, 0, "Pago - Compra desde consola", OperadorDiariodeTurno, 0), "|")
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)

                    Dim imprimirticket As String = resultadoprocesado_Split(2)

                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If

                Else
                    Anssino(False)
                End If

                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If

        ElseIf lblfuncion.Text = "Cashea" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else

                ' The last argument joins a random integer from GenerarNumeroAleatorioEntre(1,
                ' 1000) with "011" and converts the result with Val. For example, 57 gives
                ' "57011", which Val turns into 57011, so the value varies between calls.
                Dim resultadoprocesado_Split() As String = Split(amores.Compra_Cashea(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, Val(GenerarNumeroAleatorioEntre(1, 1000) & "011")), "|")
                ' This branch alone treats "201" as success, so a "200" reply here is reported as
                ' a failure.
                If resultadoprocesado_Split(0) = "201" Then
                    Anssino(True)
                    ' The receipt comes from the second field here, not the third, so a success
                    ' reply needs only two fields, e.g. "201|ticket".
                    Dim imprimirticket As String = resultadoprocesado_Split(1)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                Else
                    Anssino(False)
                End If

                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If


        ElseIf lblfuncion.Text = "Compra Más Servicios" Then

            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' Sends the terminal, amount, extra parameter and a zero.
                Dim resultadoprocesado_Split() As String = Split(amores.Compra_mas_ServicioN(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, 0), "|")
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                Else
                    Anssino(False)
                End If

                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If


        ElseIf lblfuncion.Text = "Pago o Recarga de Servicios" Then


            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            Else
                ' Uses the same four-argument shape as the branch above.
                Dim resultadoprocesado_Split() As String = Split(amores.Pago_ServicioN(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, 0), "|")
                If resultadoprocesado_Split(0) = "200" Then
                    Anssino(True)
                    Dim imprimirticket As String = resultadoprocesado_Split(2)
                    If imprimirticket <> "" Then
                        ReciboAllPos("****" & imprimirticket & "|")
                    End If
                Else
                    Anssino(False)
                End If

                txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

            End If


        ElseIf lblfuncion.Text = "Cierre de Lote" Then

            ' "Cierre de Lote" is the only operation that asks for confirmation, and it skips
            ' input validation entirely. The MsgBox result is stored in a 16-bit integer and
            ' compared with vbNo.
            Dim result As Int16 = MsgBox("¿Desea Cerrar las operaciones del Lote?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar petición")
            ' Answering No returns without calling the terminal and without changing txtanswer or
            ' the success indicator.
            If result = vbNo Then Exit Sub

            ' Sends only the terminal number and a zero; the typed amount and extra parameter are
            ' ignored.
            Dim resultadoprocesado_Split() As String = Split(amores.Cierre_CajaN(NroPosPlat, 0), "|")
            If resultadoprocesado_Split(0) = "200" Then
                Anssino(True)
                Dim imprimirticket As String = resultadoprocesado_Split(2)
                If imprimirticket <> "" Then
                    ReciboAllPos("****" & imprimirticket & "|")
                End If

            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)


        ElseIf lblfuncion.Text = "Precierre de Lote" Then

            ' Runs at once, with no confirmation and no input checks, and sends only the terminal
            ' number.
            Dim resultadoprocesado_Split() As String = Split(amores.PreCierre_CajaN(NroPosPlat), "|")

            If resultadoprocesado_Split(0) = "200" Then
                Anssino(True)
                Dim imprimirticket As String = resultadoprocesado_Split(2)
                If imprimirticket <> "" Then
                    ReciboAllPos("****" & imprimirticket & "|")
                End If
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)

        ElseIf lblfuncion.Text = "Imprimir Ultimo Voucher Aprobado" Then
            ' Needs no input. The third field of a successful reply holds the voucher to print
            ' again.
            Dim resultadoprocesado_Split() As String = Split(amores.Imprime_UltimoVoucher_AprobadoN(NroPosPlat, 0), "|")
            If resultadoprocesado_Split(0) = "200" Then
                Anssino(True)

                Dim imprimirticket As String = resultadoprocesado_Split(2)
                If imprimirticket <> "" Then
                    ReciboAllPos("****" & imprimirticket & "|")
                End If

            Else
                Anssino(False)
            End If


            txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)


        ElseIf lblfuncion.Text = "Imprimir Ultimo Voucher Procesado" Then

            ' Handled like the last approved voucher, but this call sends only the terminal
            ' number.
            Dim resultadoprocesado_Split() As String = Split(amores.Imprime_UltimoVoucher_ProcesadoN(NroPosPlat), "|")

            If resultadoprocesado_Split(0) = "200" Then
                Anssino(True)

                Dim imprimirticket As String = resultadoprocesado_Split(2)
                If imprimirticket <> "" Then
                    ReciboAllPos("****" & imprimirticket & "|")
                End If

            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)


        ElseIf lblfuncion.Text = "Imprimir Ultimo Cierre" Then

            ' As with the other reprints, a non-"200" reply prints nothing.
            Dim resultadoprocesado_Split() As String = Split(amores.Imprime_UltimoCierreN(NroPosPlat), "|")
            If resultadoprocesado_Split(0) = "200" Then
                Anssino(True)

                Dim imprimirticket As String = resultadoprocesado_Split(2)
                If imprimirticket <> "" Then
                    ReciboAllPos("****" & imprimirticket & "|")
                End If

            Else
                Anssino(False)
            End If

            ' As in every branch that reaches the terminal, the answer box is refreshed from the
            ' reply on both success and failure.
            txtanswer.Text = DevolverRespuestasAnsw(resultadoprocesado_Split)


        End If

    End Sub


End Class
