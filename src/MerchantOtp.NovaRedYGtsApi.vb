' Prepares and runs payment operations on this form for NovaRed and GtsApi, and prepares inputs
' for TheFactoryHka, always branching on the exact caption in lblfuncion. A *_parametros routine
' resets the amount and reference boxes, relabels the captions, marks each field as required or
' not, and sets ReadOnly. The matching *_Validaciones routine later reads those same controls,
' checks them, and calls the amores object. It then splits the pipe-delimited answer and reports
' the outcome through Anssino, ReciboAllPos and txtanswer. Both routines of a pair compare against
' the same literal strings, so a caption changed in one must be changed in the other.
Imports System.IO.Ports
Partial Public Class MerchantOtp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses a branch by the exact text of lblfuncion. The three "Validar Pago en" branches
    ''' differ only in the currency shown (Mone, Monex1 or Monex2) and in the index 0, 1 or 2 given
    ''' to LlenarComboList. NovaRed_Validaciones later passes that same index to Validar_PagoMovil.
    ''' No branch here sets ReadOnly back to False, so the payment branches keep whatever ReadOnly
    ''' state the boxes already had.
    ''' </summary>
    Private Sub Novared_parametros()
        If lblfuncion.Text = "Validar Pago en " & Mone.ToString Then
            ' The integer 0 becomes the text "0". The later "<= 0" check therefore rejects the
            ' form until the user types a positive amount.
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = "# REF"
            CMBTipopago.Enabled = True
            ' Index 0 pairs the payment-type list with the national currency. It must match the
            ' currency index sent in the first validation branch.
            LlenarComboList(NroPosPlat, 0)
        ElseIf lblfuncion.Text = "Validar Pago en " & Monex1.ToString Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Monex1.ToString
            Label3.Text = "# REF"
            ' Only the two foreign-currency branches set Label7. The Mone branch leaves Label7
            ' with whatever caption it already had.
            Label7.Text = "Tipo"
            CMBTipopago.Enabled = True
            LlenarComboList(NroPosPlat, 1)
        ElseIf lblfuncion.Text = "Validar Pago en " & Monex2.ToString Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Monex2.ToString
            Label3.Text = "# REF"
            Label7.Text = "Tipo"
            CMBTipopago.Enabled = True
            LlenarComboList(NroPosPlat, 2)
        ElseIf lblfuncion.Text = "Cambio" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            ' For "Cambio", Label3 shows IDpais. NovaRed_Validaciones reads txtotroparametro as
            ' the customer's cédula number.
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Imprimir Ultimo Voucher" Then
            ' Both inputs are read-only and marked not required because the matching validation
            ' branch sends only NroPosPlat and 0.
            Label3.Text = ""
            txtmontovalor1.ReadOnly = True
            txtotroparametro.ReadOnly = True
            lblreq2.Text = "No Requerido"
            lblreq1.Text = "No Requerido"
        ElseIf lblfuncion.Text = "Imprimir Voucher por Nro. D3xD" Then
            ' Only txtotroparametro stays editable here. Validation converts its text with Val
            ' before sending it.
            Label3.Text = "D3xD Nro."
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "Requerido"
            lblreq1.Text = "No Requerido"
        ElseIf lblfuncion.Text = "Mostrar Voucher por Nro. D3xD" Then
            Label3.Text = "D3xD Nro."
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "Requerido"
            lblreq1.Text = "No Requerido"
        Else
            txtmontovalor1.ReadOnly = True
            txtotroparametro.ReadOnly = True
            lblreq2.Text = "No Requerido"
            lblreq1.Text = "No Requerido"
        End If
    End Sub
    ''' <summary>
    ''' Each payment branch applies four checks in order: numeric amount, positive amount, payment
    ''' type chosen, reference present. The first failing check shows a MsgBox and nothing is sent.
    ''' When all pass, the amores call returns one string, which is split on "|". Element 0 equal to
    ''' "201" counts as success. Every other value, including a missing code, counts as failure.
    ''' </summary>
    Private Sub NovaRed_Validaciones()

        '###################################################################################################
        'SECCION DE FUNCIONES AQUI TODAS LAS EVALUACIONES Y SUS VALIDACIONES PARA HACER LAS TRANSACCIONES ##
        '###################################################################################################

        If lblfuncion.Text = "Validar Pago en " & Mone.ToString Then

            ' IsNumeric runs first so that the numeric comparison on the next check never meets
            ' text it cannot convert.
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf CMBTipopago.Text = "" Or CMBTipopago.Text = "No Aplica" Then
                MsgBox("Debe escoger el tipo de Pago o Metodo", MsgBoxStyle.Exclamation, "Falta el tipo de pago")
            ElseIf txtotroparametro.Text = "" Then
                MsgBox("¡Debe incluir el Número de Referencia!", MsgBoxStyle.Exclamation, "Falta el numero de referencia")
            Else
                Dim arrayrecepcion() As String
                ' Arguments passed: terminal NroPosPlat, amount text, reference, operator on
                ' shift, 0, a description, currency index 0, payment type, and an empty string.
                arrayrecepcion = Split(amores.Validar_PagoMovil(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, OperadorDiariodeTurno, 0, "Validar Pago Moneda Nacional desde consola", 0, CMBTipopago.Text, ""), "|")


                ' On "201", field 1 holds receipt text. It is wrapped as "****" + text + "|"
                ' before printing, so an answer "201|ABC" prints "****ABC|". This assumes a "201"
                ' answer carries at least two fields; a bare "201" would make index 1 throw.
                If arrayrecepcion(0) = "201" Then
                    Anssino(True)
                    Dim cadenafrippster As String = arrayrecepcion(1)
                    If cadenafrippster <> "" Then
                        Dim TramasalPaguete As String = "****" & cadenafrippster & "|"
                        ReciboAllPos(TramasalPaguete)
                    End If
                Else
                    Anssino(False)
                End If
                ' txtanswer is filled on both success and failure, from the whole split answer.
                txtanswer.Text = (DevolverRespuestasAnsw(arrayrecepcion))
            End If
        ElseIf lblfuncion.Text = "Validar Pago en " & Monex1.ToString Then
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Monex1.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Monex1.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf CMBTipopago.Text = "" Or CMBTipopago.Text = "No Aplica" Then
                MsgBox("Debe escoger el tipo de Pago o Metodo", MsgBoxStyle.Exclamation, "Falta el tipo de pago")
            ElseIf txtotroparametro.Text = "" Then
                MsgBox("¡Debe incluir el Número de Referencia!", MsgBoxStyle.Exclamation, "Falta el numero de referencia")
            Else
                Dim arrayrecepcion() As String
                ' Same call as the national branch, but with currency index 1 and a description
                ' built from Monex1.
                arrayrecepcion = Split(amores.Validar_PagoMovil(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, OperadorDiariodeTurno, 0, "Validar Pago en " & Monex1.ToString & " desde consola", 1, CMBTipopago.Text, ""), "|")


                If arrayrecepcion(0) = "201" Then
                    Anssino(True)
                    Dim cadenafrippster As String = arrayrecepcion(1)
                    If cadenafrippster <> "" Then
                        Dim TramasalPaguete As String = "****" & cadenafrippster & "|"
                        ReciboAllPos(TramasalPaguete)
                    End If
                Else
                    Anssino(False)
                End If
                txtanswer.Text = (DevolverRespuestasAnsw(arrayrecepcion))
            End If
        ElseIf lblfuncion.Text = "Validar Pago en " & Monex2.ToString Then
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Monex2.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Monex2.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf CMBTipopago.Text = "" Or CMBTipopago.Text = "No Aplica" Then
                MsgBox("Debe escoger el tipo de Pago o Metodo", MsgBoxStyle.Exclamation, "Falta el tipo de pago")
            ElseIf txtotroparametro.Text = "" Then
                MsgBox("¡Debe incluir el Número de Referencia!", MsgBoxStyle.Exclamation, "Falta el numero de referencia")
            Else
                Dim arrayrecepcion() As String
                ' Currency index 2 here matches LlenarComboList(NroPosPlat, 2) in
                ' Novared_parametros.
                arrayrecepcion = Split(amores.Validar_PagoMovil(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, OperadorDiariodeTurno, 0, "Validar Pago en " & Monex2.ToString & " desde consola", 2, CMBTipopago.Text, ""), "|")


                If arrayrecepcion(0) = "201" Then
                    Anssino(True)
                    Dim cadenafrippster As String = arrayrecepcion(1)
                    If cadenafrippster <> "" Then
                        Dim TramasalPaguete As String = "****" & cadenafrippster & "|"
                        ReciboAllPos(TramasalPaguete)
                    End If
                Else
                    Anssino(False)
                End If
                txtanswer.Text = (DevolverRespuestasAnsw(arrayrecepcion))
            End If

        ElseIf lblfuncion.Text = "Cambio" Then

            ' "Cambio" checks only the amount and the cédula. It does not check the payment type,
            ' since Cambio_Cliente is not given one.
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtotroparametro.Text = "" Then
                MsgBox("¡Debe incluir el Número de Cédula (V12345678)!", MsgBoxStyle.Exclamation, "Falta el numero de Cédula")
            Else
                Dim arrayrecepcion() As String

                ' Passes the terminal, amount, cédula, the national currency text and an empty
                ' string. The receipt again comes from field 1.
                arrayrecepcion = Split(amores.Cambio_Cliente(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, Mone.ToString, ""), "|")
                If arrayrecepcion(0) = "201" Then
                    Anssino(True)
                    Dim cadenafrippster As String = arrayrecepcion(1)
                    If cadenafrippster <> "" Then
                        Dim TramasalPaguete As String = "****" & cadenafrippster & "|"
                        ReciboAllPos(TramasalPaguete)
                    End If
                Else
                    Anssino(False)
                End If
                txtanswer.Text = (DevolverRespuestasAnsw(arrayrecepcion))
            End If

        ElseIf lblfuncion.Text = "Imprimir Ultimo Voucher" Then
            Dim arrayrecepcion() As String
            ' Needs no user input. Even on success, no receipt text is passed to ReciboAllPos
            ' here.
            arrayrecepcion = Split(amores.Imprime_UltimoVoucher_AprobadoN(NroPosPlat, 0), "|")
            If arrayrecepcion(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If
            txtanswer.Text = (DevolverRespuestasAnsw(arrayrecepcion))
        ElseIf lblfuncion.Text = "Imprimir Voucher por Nro. D3xD" Then
            Dim arrayrecepcion() As String
            ' Val reads leading digits and stops at the first non-numeric character. "12abc"
            ' becomes 12 and "abc" becomes 0, and that number is sent without any further check.
            arrayrecepcion = Split(amores.Imprime_Voucher_NRO(NroPosPlat, Val(txtotroparametro.Text)), "|")
            If arrayrecepcion(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If
            txtanswer.Text = (DevolverRespuestasAnsw(arrayrecepcion))
        ElseIf lblfuncion.Text = "Mostrar Voucher por Nro. D3xD" Then
            Dim arrayrecepcion() As String
            arrayrecepcion = Split(amores.Mostrar_Voucher_NRO(NroPosPlat, Val(txtotroparametro.Text)), "|")
            ' On success the full answer is shown. On failure a fixed "not found" text replaces
            ' it, so the failure answer itself is not shown.
            If arrayrecepcion(0) = "201" Then
                Anssino(True)
                txtanswer.Text = (DevolverRespuestasAnsw(arrayrecepcion))
            Else
                txtanswer.Text = ("Resultado No encontrado")
                Anssino(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The four payment captions reset the inputs the same way. Only "Realizar Cobro a Cliente C2P"
    ''' also marks both fields as required, although GtsApi_Validaciones checks only the amount for
    ''' every caption.
    ''' </summary>
    Private Sub GtsApi_parametros()

        'SECCION DE ASIGNACION DE PARAMETROS DEL COMBO FUNCION.

        If lblfuncion.Text = "Validar Pago Movil" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString

        ElseIf lblfuncion.Text = "Validar Transferencia Recibida" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString

        ElseIf lblfuncion.Text = "Emitir Pago Movil" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString

        ElseIf lblfuncion.Text = "Realizar Cobro a Cliente C2P" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
            lblreq1.Text = "Requerido"
            lblreq2.Text = "Requerido"
        ElseIf lblfuncion.Text = "Imprimir Ultimo Voucher" Then
            Label3.Text = ""
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "No Requerido"
            lblreq1.Text = "No Requerido"
        ElseIf lblfuncion.Text = "Imprimir Voucher por Nro. D3xD" Then
            Label3.Text = "D3xD Nro."
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "Requerido"
            lblreq1.Text = "No Requerido"
        ElseIf lblfuncion.Text = "Mostrar Voucher por Nro. D3xD" Then
            Label3.Text = "D3xD Nro."
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "Requerido"
            lblreq1.Text = "No Requerido"
        Else
            txtmontovalor1.ReadOnly = True
            txtotroparametro.ReadOnly = True
            lblreq2.Text = "No Requerido"
            lblreq1.Text = "No Requerido"
        End If

    End Sub
    ''' <summary>
    ''' Unlike NovaRed, these branches validate only the amount; an empty reference is still sent.
    ''' On "201" the receipt text is read from field 12, not field 1. The answer must therefore have
    ''' at least 13 pipe-separated fields, for example "201|…" with twelve more fields after the
    ''' code.
    ''' </summary>
    Private Sub GtsApi_Validaciones()

        '###################################################################################################
        'SECCION DE FUNCIONES AQUI TODAS LAS EVALUACIONES Y SUS VALIDACIONES PARA HACER LAS TRANSACCIONES ##
        '###################################################################################################


        If lblfuncion.Text = "Validar Pago Movil" Then

            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")

            Else

                Dim arrayrecepcion() As String

                ' Sends currency index 0 and empty strings for payment type and the last argument.
                ' No payment method is chosen in this flow.
                arrayrecepcion = Split(amores.Validar_PagoMovil(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, OperadorDiariodeTurno, 0, "Pago - Compra desde consola", 0, "", ""), "|")
                If arrayrecepcion(0) = "201" Then
                    Anssino(True)
                    ' Field 12 carries the receipt in GtsApi answers. NovaRed answers carry it in
                    ' field 1.
                    Dim cadenafrippster As String = arrayrecepcion(12)
                    If cadenafrippster <> "" Then
                        Dim TramasalPaguete As String = "****" & cadenafrippster & "|"
                        ReciboAllPos(TramasalPaguete)
                    End If
                Else
                    Anssino(False)
                End If

                txtanswer.Text = (DevolverRespuestasAnsw(arrayrecepcion))
            End If


        ElseIf lblfuncion.Text = "Validar Transferencia Recibida" Then

            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")

            Else

                Dim arrayrecepcion() As String

                ' Same argument order as Validar_PagoMovil above, sent to
                ' Validar_TransferenciaRecibida.
                arrayrecepcion = Split(amores.Validar_TransferenciaRecibida(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, OperadorDiariodeTurno, 0, "Pago - Compra desde consola", 0, "", ""), "|")
                If arrayrecepcion(0) = "201" Then
                    Anssino(True)
                    Dim cadenafrippster As String = arrayrecepcion(12)
                    If cadenafrippster <> "" Then
                        Dim TramasalPaguete As String = "****" & cadenafrippster & "|"
                        ReciboAllPos(TramasalPaguete)
                    End If
                Else
                    Anssino(False)
                End If

                txtanswer.Text = (DevolverRespuestasAnsw(arrayrecepcion))

            End If
        ElseIf lblfuncion.Text = "Emitir Pago Movil" Then


            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")

            Else

                Dim arrayrecepcion() As String

                ' Calls Cambio_Cliente with 0 and "0021" as the last two arguments, where the
                ' NovaRed "Cambio" branch passes the currency text and an empty string.
                arrayrecepcion = Split(amores.Cambio_Cliente(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, 0, "0021"), "|")
                If arrayrecepcion(0) = "201" Then
                    Anssino(True)
                    Dim cadenafrippster As String = arrayrecepcion(12)
                    If cadenafrippster <> "" Then
                        Dim TramasalPaguete As String = "****" & cadenafrippster & "|"
                        ReciboAllPos(TramasalPaguete)
                    End If
                Else
                    Anssino(False)
                End If

                txtanswer.Text = (DevolverRespuestasAnsw(arrayrecepcion))

            End If
        ElseIf lblfuncion.Text = "Realizar Cobro a Cliente C2P" Then


            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
            ElseIf txtmontovalor1.Text <= 0 Then
                MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")

            Else

                Dim arrayrecepcion() As String

                ' Realizar_Cobros takes the same argument shape as the Cambio_Cliente call above.
                ' The reference box, although marked required, is not checked before sending.
                arrayrecepcion = Split(amores.Realizar_Cobros(NroPosPlat, txtmontovalor1.Text, txtotroparametro.Text, 0, "0021"), "|")
                If arrayrecepcion(0) = "201" Then
                    Anssino(True)
                    Dim cadenafrippster As String = arrayrecepcion(12)
                    If cadenafrippster <> "" Then
                        Dim TramasalPaguete As String = "****" & cadenafrippster & "|"
                        ReciboAllPos(TramasalPaguete)
                    End If
                Else
                    Anssino(False)
                End If

                txtanswer.Text = (DevolverRespuestasAnsw(arrayrecepcion))

            End If

        ElseIf lblfuncion.Text = "Imprimir Ultimo Voucher" Then
            Dim arrayrecepcion() As String
            ' Same call as in NovaRed_Validaciones: no input is read and no receipt is passed to
            ' ReciboAllPos.
            arrayrecepcion = Split(amores.Imprime_UltimoVoucher_AprobadoN(NroPosPlat, 0), "|")
            If arrayrecepcion(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If
            txtanswer.Text = (DevolverRespuestasAnsw(arrayrecepcion))

        End If

    End Sub
    ''' <summary>
    ''' Captions are grouped by operation: the five card purchase captions share one branch and the
    ''' five void captions share another. Both groups reset the inputs identically. Any other
    ''' caption, including "Imprimir Ultimo Voucher", reaches the final Else and locks both boxes.
    ''' </summary>
    Private Sub TheFactoryHka_parametros()

        'SECCION DE ASIGNACION DE PARAMETROS DEL COMBO FUNCION.
        If lblfuncion.Text = "Compra con Tarjeta 1000 PAGOS" Or lblfuncion.Text = "Compra con Tarjeta LATINPAGO" Or lblfuncion.Text = "Compra con Tarjeta BNC" Or lblfuncion.Text = "Compra con Tarjeta BDT" Or lblfuncion.Text = "Compra con Tarjeta RAPIDPAGO" Then

            ' Same reset as the payment branches above: the amount becomes "0", the reference is
            ' cleared, and Label3 shows IDpais.
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString

        ElseIf lblfuncion.Text = "Anulación Tarjeta 1000 PAGOS" Or lblfuncion.Text = "Anulación Tarjeta LATINPAGO" Or lblfuncion.Text = "Anulación Tarjeta BNC" Or lblfuncion.Text = "Anulación Tarjeta BDT" Or lblfuncion.Text = "Anulación Tarjeta RAPIDPAGO" Then

            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString

        ElseIf lblfuncion.Text = "Imprimir Voucher por Nro. D3xD" Then
            ' The voucher-by-number captions keep txtotroparametro editable for the voucher number
            ' and lock the amount.
            Label3.Text = "D3xD Nro."
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "Requerido"
            lblreq1.Text = "No Requerido"
        ElseIf lblfuncion.Text = "Mostrar Voucher por Nro. D3xD" Then
            Label3.Text = "D3xD Nro."
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "Requerido"
            lblreq1.Text = "No Requerido"
        Else
            txtmontovalor1.ReadOnly = True
            txtotroparametro.ReadOnly = True
            lblreq2.Text = "No Requerido"
            lblreq1.Text = "No Requerido"
        End If
    End Sub

End Class
