' Handles the operator console's card and mobile-payment actions, dispatching on the caption in
' lblfuncion. Instapago_Validaciones matches that caption to a call on amores, splits the
' pipe-delimited reply, and reports it through Anssino, ReciboAllPos and txtanswer.
' Megasoft_parametros uses the same caption to reset the amount and reference boxes and to relabel
' the form. The captions compared here must match lblfuncion.Text exactly, accents and case
' included, or no branch runs. Any caption that matches nothing in Instapago_Validaciones leaves
' the form untouched.
Imports System.Drawing.Printing
Imports System.Windows
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports System.Threading.Thread


Partial Public Class MerchantOtp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the operation chosen in lblfuncion using txtmontovalor1 as the amount and
    ''' txtotroparametro as the reference or extra parameter. Most branches follow one pattern. A
    ''' reply whose first field is "201" counts as approved and sends Anssino(True). Any other reply
    ''' sends Anssino(False). Branches that return a receipt read field 1, so an approved reply must
    ''' carry at least two fields.
    ''' </summary>
    Private Sub Instapago_Validaciones()

        If lblfuncion.Text = "Compra con Tarjeta Débito" Then
            ' IsNumeric is checked before CDbl so that text such as "abc" is rejected with a
            ' message instead of making CDbl throw.
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            ' "0" and "-5" pass IsNumeric but stop here, so only positive amounts reach the card
            ' call. For example, "150,50" or "150.50" goes on, depending on how the culture parses
            ' decimals.
            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            ' The fourth argument selects the card type, 0 for debit and 1 for credit in the
            ' matching credit branch. A reply of "201|text" splits into ICwork(0) = "201" and
            ' ICwork(1) = "text".
            Dim ICwork As String() = Split(amores.Compra_TarjetasN(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, 0, "Pago - Compra desde consola", OperadorDiariodeTurno, 0), "|")
            If ICwork(0) = "201" Then
                Anssino(True)
                Dim ICrecibo As String = ICwork(1)
                If ICrecibo <> "" Then
                    ' The receipt text is wrapped as "****" + receipt + "|" before printing, so
                    ' "ABC" becomes "****ABC|". An empty second field skips printing but still
                    ' counts as approved.
                    ReciboAllPos("****" & ICrecibo & "|")
                End If
            Else
                Anssino(False)
            End If
            ' The whole split reply is passed on, not just the code, so the displayed answer is
            ' built by DevolverRespuestasAnsw from every field.
            txtanswer.Text = DevolverRespuestasAnsw(ICwork)
        ElseIf lblfuncion.Text = "Compra con Tarjeta Crédito" Then
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            ' Same flow as the debit branch, but 1 in the fourth argument asks for credit.
            Dim ICwork As String() = Split(amores.Compra_TarjetasN(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, 1, "Pago - Compra desde consola", OperadorDiariodeTurno, 0), "|")
            If ICwork(0) = "201" Then
                Anssino(True)
                Dim ICrecibo As String = ICwork(1)
                If ICrecibo <> "" Then
                    ReciboAllPos("****" & ICrecibo & "|")
                End If
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(ICwork)

        ElseIf lblfuncion.Text = "Compra con Tarjeta Débito Wifi" Then
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            ' The Wifi variants call Compra_TarjetasNW instead of Compra_TarjetasN and otherwise
            ' take the same arguments, with 0 for debit.
            Dim ICwork As String() = Split(amores.Compra_TarjetasNW(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, 0, "Pago - Compra desde consola", OperadorDiariodeTurno, 0), "|")
            If ICwork(0) = "201" Then
                Anssino(True)
                Dim ICrecibo As String = ICwork(1)
                If ICrecibo <> "" Then
                    ReciboAllPos("****" & ICrecibo & "|")
                End If
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(ICwork)

        ElseIf lblfuncion.Text = "Compra con Tarjeta Crédito Wifi" Then
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            ' Wifi credit purchase: Compra_TarjetasNW with 1 as the card-type argument.
            Dim ICwork As String() = Split(amores.Compra_TarjetasNW(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, 1, "Pago - Compra desde consola", OperadorDiariodeTurno, 0), "|")
            If ICwork(0) = "201" Then
                Anssino(True)
                Dim ICrecibo As String = ICwork(1)
                If ICrecibo <> "" Then
                    ReciboAllPos("****" & ICrecibo & "|")
                End If
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(ICwork)
        ElseIf lblfuncion.Text = "Consultar Pago Movil" Then
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            ' Consultar_PagoMovil takes the operator before the description, unlike the card
            ' purchases. The trailing 0, "" and "" are passed as fixed values. The amount must
            ' pass the same positive-number checks as a purchase.
            Dim ICwork As String() = Split(amores.Consultar_PagoMovil(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, OperadorDiariodeTurno, 0, "Pago - Compra desde consola", 0, "", ""), "|")
            If ICwork(0) = "201" Then
                Anssino(True)
                Dim ICrecibo As String = ICwork(1)
                If ICrecibo <> "" Then
                    ReciboAllPos("****" & ICrecibo & "|")
                End If
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(ICwork)

        ElseIf lblfuncion.Text = "Consultar Transferencia Recibida" Then
            MsgBox("Función no disponible - por certificar ", MsgBoxStyle.Exclamation, "Función en desarrollo")

        ElseIf lblfuncion.Text = "Validar Pago Movil" Then
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            ' Validar_PagoMovil receives exactly the same argument list as the consultation call
            ' above. Only the method differs.
            Dim ICwork As String() = Split(amores.Validar_PagoMovil(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, OperadorDiariodeTurno, 0, "Pago - Compra desde consola", 0, "", ""), "|")
            If ICwork(0) = "201" Then
                Anssino(True)
                Dim ICrecibo As String = ICwork(1)
                If ICrecibo <> "" Then
                    ReciboAllPos("****" & ICrecibo & "|")
                End If
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(ICwork)

        ElseIf lblfuncion.Text = "Validar Transferencia Recibida" Then
            MsgBox("Función no disponible - por certificar ", MsgBoxStyle.Exclamation, "Función en desarrollo")
        ElseIf lblfuncion.Text = "Enviar Cambio" Then
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            If CDbl(txtmontovalor1.Text) <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            ' Cambio_Cliente gets a five-argument list ending in 0 and the literal "empty". Unlike
            ' the purchases, it receives neither the operator nor a description.
            Dim ICwork As String() = Split(amores.Cambio_Cliente(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, 0, "empty"), "|")
            If ICwork(0) = "201" Then
                Anssino(True)
                Dim ICrecibo As String = ICwork(1)
                If ICrecibo <> "" Then
                    ReciboAllPos("****" & ICrecibo & "|")
                End If
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(ICwork)
        ElseIf lblfuncion.Text = "Enviar Transferencia" Then
            MsgBox("Función no disponible - por certificar ", MsgBoxStyle.Exclamation, "Función en desarrollo")
        ElseIf lblfuncion.Text = "Validar Transferencia emitida" Then
            MsgBox("Función no disponible - por certificar ", MsgBoxStyle.Exclamation, "Función en desarrollo")
        ElseIf lblfuncion.Text = "Realizar Cobro" Then
            MsgBox("Función no disponible - por certificar ", MsgBoxStyle.Exclamation, "Función en desarrollo")


        ElseIf lblfuncion.Text = "Anulación Tarjeta Débito" Then
            ' Voids pass the reference from txtotroparametro before the amount, the reverse of the
            ' purchase calls. The last argument again picks debit (0) or credit (1). This branch
            ' converts the amount with CDbl directly, without the IsNumeric and positive checks
            ' used by purchases.
            Dim ANULwork As String() = Split(amores.Anulacion_CompraN(NroPosPlat, txtotroparametro.Text, CDbl(txtmontovalor1.Text), "", 0), "|")
            If ANULwork(0) = "201" Then
                Anssino(True)
                ' An approved void is printed with the same "****…|" wrapping as a purchase
                ' receipt.
                Dim ANULrecibo As String = ANULwork(1)
                If ANULrecibo <> "" Then
                    ReciboAllPos("****" & ANULrecibo & "|")
                End If
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(ANULwork)
        ElseIf lblfuncion.Text = "Anulación Tarjeta Crédito" Then
            ' Credit void: same call with 1 as the card-type argument.
            Dim ANULwork As String() = Split(amores.Anulacion_CompraN(NroPosPlat, txtotroparametro.Text, CDbl(txtmontovalor1.Text), "", 1), "|")
            If ANULwork(0) = "201" Then
                Anssino(True)
                Dim ANULrecibo As String = ANULwork(1)
                If ANULrecibo <> "" Then
                    ReciboAllPos("****" & ANULrecibo & "|")
                End If
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(ANULwork)
        ElseIf lblfuncion.Text = "Anulación Tarjeta Débito Wifi" Then
            ' Wifi voids go through Anulacion_CompraNW, here with 0 for debit.
            Dim ANULwork As String() = Split(amores.Anulacion_CompraNW(NroPosPlat, txtotroparametro.Text, CDbl(txtmontovalor1.Text), "", 0), "|")
            If ANULwork(0) = "201" Then
                Anssino(True)
                Dim ANULrecibo As String = ANULwork(1)
                If ANULrecibo <> "" Then
                    ReciboAllPos("****" & ANULrecibo & "|")
                End If
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(ANULwork)
        ElseIf lblfuncion.Text = "Anulación Tarjeta Crédito Wifi" Then
            ' Wifi credit void: Anulacion_CompraNW with 1.
            Dim ANULwork As String() = Split(amores.Anulacion_CompraNW(NroPosPlat, txtotroparametro.Text, CDbl(txtmontovalor1.Text), "", 1), "|")
            If ANULwork(0) = "201" Then
                Anssino(True)
                Dim ANULrecibo As String = ANULwork(1)
                If ANULrecibo <> "" Then
                    ReciboAllPos("****" & ANULrecibo & "|")
                End If
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(ANULwork)

        ElseIf lblfuncion.Text = "Verificar PinPad" Then
            ' The pinpad check returns a Boolean rather than a pipe-delimited reply, so the answer
            ' text is built locally. A header line is written first, then the outcome is appended
            ' on the next line.
            Dim RespuestaInstapago As String = ""
            txtanswer.Text = "Verificando status" & vbCrLf
            ' True appends "Respuesta Satisfactoria". False covers both a negative answer and no
            ' answer, and both get the same message.
            If amores.ChecK_PinPad(NroPosPlat) Then
                Anssino(True)
                RespuestaInstapago = "Respuesta Satisfactoria"
                txtanswer.Text &= RespuestaInstapago
            Else
                Anssino(False)
                RespuestaInstapago = "No especificada la respuesta o no responde"
                txtanswer.Text &= RespuestaInstapago
            End If
        ElseIf lblfuncion.Text = "Obtener Serial del PinPad" Then
            Dim RespuestaInstapago As String = ""
            txtanswer.Text = "Solicitando serial" & vbCrLf
            ' The serial comes back as a plain string. An empty string is the only case treated as
            ' failure.
            RespuestaInstapago = amores.Devolver_SerialPinPad(NroPosPlat)
            If RespuestaInstapago <> "" Then
                Anssino(True)
                txtanswer.Text &= RespuestaInstapago
            Else
                Anssino(False)
                ' On failure the empty string is appended, so txtanswer shows only the
                ' "Solicitando serial" line.
                txtanswer.Text &= RespuestaInstapago
            End If

        ElseIf lblfuncion.Text = "Imprimir Ultimo Voucher" Then
            ' Reprints the last approved voucher using a fixed 0 as the second argument. No
            ' receipt is printed locally here: only the code decides Anssino and the split reply
            ' goes to txtanswer.
            Dim PrintVoucher1 As String() = Split(amores.Imprime_UltimoVoucher_AprobadoN(NroPosPlat, 0), "|")
            If PrintVoucher1(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(PrintVoucher1)
        ElseIf lblfuncion.Text = "Imprimir Voucher por Nro. D3xD" Then
            ' Val reads leading digits and stops at the first non-numeric character, then CInt
            ' rounds. For example, "12abc" becomes 12, and empty or non-numeric text becomes 0,
            ' which is still sent as the voucher number.
            Dim PrintVoucher1 As String() = Split(amores.Imprime_Voucher_NRO(NroPosPlat, CInt(Val(txtotroparametro.Text))), "|")
            If PrintVoucher1(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(PrintVoucher1)
        ElseIf lblfuncion.Text = "Mostrar Voucher por Nro. D3xD" Then
            ' Unlike printing, a reply without "201" replaces the answer with a fixed "not found"
            ' text instead of the formatted reply. This branch sets txtanswer before calling
            ' Anssino.
            Dim PrintVoucher1 As String() = Split(amores.Mostrar_Voucher_NRO(NroPosPlat, CInt(Val(txtotroparametro.Text))), "|")
            If PrintVoucher1(0) = "201" Then
                Anssino(True)
                txtanswer.Text = DevolverRespuestasAnsw(PrintVoucher1)
            Else
                txtanswer.Text = "Resultado No encontrado"
                Anssino(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares the input boxes and labels for the function named in lblfuncion, before the
    ''' operator enters values. Most branches reset the amount to 0, clear the reference, show Mone
    ''' in Label2 and show IDpais in Label3. The others change which fields are required or
    ''' editable. Apart from "Validar Pago Movil", the captions tested here are not the ones
    ''' Instapago_Validaciones tests.
    ''' </summary>
    Private Sub Megasoft_parametros()
        ' Or does not short-circuit, so all four comparisons are evaluated. The result is the same
        ' as OrElse because each operand is a plain string comparison.
        If lblfuncion.Text = "Compra con Tarjetas" Or lblfuncion.Text = "Compra TDC por Teclado Abierto" Or lblfuncion.Text = "Compra con Tarjetas Wifi" Or lblfuncion.Text = "Validar Pago Movil" Then
            ' The Integer 0 is converted implicitly to the text "0". That text passes IsNumeric
            ' but fails the positive-amount check, so an untouched amount is rejected by the
            ' purchase branches.
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString


        ElseIf lblfuncion.Text = "Cambio" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString


        ElseIf lblfuncion.Text = "Conformación de Cheques" Then
            ' Cheque confirmation is the only branch that marks both lblreq1 and lblreq2 as
            ' required.
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
            lblreq1.Text = "Requerido"
            lblreq2.Text = "Requerido"

        ElseIf lblfuncion.Text = "Anulación" Then
            ' For voids, Label3 is relabelled as the sequence prompt and the amount box is locked
            ' without being reset. Any amount already in the box stays, and the voids in
            ' Instapago_Validaciones read it.
            Label3.Text = "Secuencia"
            ' No branch in this method sets ReadOnly back to False. Once a void or the fallback
            ' branch locks a box, it stays locked when another caption is chosen later, unless it
            ' is unlocked elsewhere.
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "Requerido"
            lblreq1.Text = "No Requerido"
        ElseIf lblfuncion.Text = "Preautorización y Completitud" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString

        ElseIf lblfuncion.Text = "Avance de Efectivo" Or lblfuncion.Text = "Retiro de Efectivo" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString

        ElseIf lblfuncion.Text = "Consumo y Ajuste" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString

        ElseIf lblfuncion.Text = "Pago con Otros Medios" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Pago o Recarga de Servicios" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
            ' Service payments and top-ups reset like a purchase, and mark the second field as not
            ' required.
            lblreq2.Text = "No Requerido"

        ElseIf lblfuncion.Text = "Cards" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString

        ElseIf lblfuncion.Text = "Compras con Otros Medios" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Cashea" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            ' Cashea is the only branch that labels the amount with Monex1 instead of Mone.
            Label2.Text = Monex1.ToString
            Label3.Text = IDpais.ToString
        Else
            ' Any caption not listed locks both input boxes and marks both as not required. Their
            ' current text is left as it was.
            txtmontovalor1.ReadOnly = True
            txtotroparametro.ReadOnly = True
            lblreq2.Text = "No Requerido"
            lblreq1.Text = "No Requerido"

        End If
    End Sub
End Class
