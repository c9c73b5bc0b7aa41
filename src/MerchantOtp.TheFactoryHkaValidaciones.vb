' Runs payment-terminal operations chosen by the text of lblfuncion, and prepares the form's input
' fields for them. TheFactoryHKA_Validaciones matches that text against fixed Spanish labels and
' turns the label's trailing suffix into a code from 1 to 5. It then calls the matching method on
' amores with NroPosPlat, splits the pipe-delimited reply, and treats a leading "201" as success,
' passing True or False to Anssino. It also shows DevolverRespuestasAnsw's rendering of the reply
' in txtanswer. LatinPagos_parametros reads the same label to reset, lock or relabel
' txtmontovalor1, txtotroparametro and the requirement labels, so the two methods share those
' controls as the form's state.
Partial Public Class MerchantOtp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The branch is picked by exact string comparison, so a label that differs in accents, spacing
    ''' or case reaches no branch and the method does nothing.
    ''' </summary>
    Private Sub TheFactoryHKA_Validaciones()

        If lblfuncion.Text = "Compra con Tarjeta 1000 PAGOS" Or lblfuncion.Text = "Compra con Tarjeta LATINPAGO" Or lblfuncion.Text = "Compra con Tarjeta BNC" Or lblfuncion.Text = "Compra con Tarjeta BDT" Or lblfuncion.Text = "Compra con Tarjeta RAPIDPAGO" Then
            ' IsNumeric and CDbl both use the current culture, so text that passes here converts
            ' below without throwing; "abc" or an empty box stops here with a warning that names
            ' the currency from Mone.
            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString() & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            ' Zero and negative amounts are rejected before any request is sent, e.g. "0" or "-5"
            ' shows the warning and returns.
            If (CDbl(txtmontovalor1.Text) <= 0) Then
                MsgBox("Valor en  " & Mone.ToString() & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If

            ' The Case labels follow the same order as the alternatives in the enclosing If,
            ' giving codes 1 through 5. Because that If admits only these labels, PaymentWay never
            ' stays 0 in this branch.
            Dim PaymentWay As Byte = 0
            Select Case lblfuncion.Text
                Case "Compra con Tarjeta 1000 PAGOS"
                    PaymentWay = 1
                Case "Compra con Tarjeta LATINPAGO"
                    PaymentWay = 2
                Case "Compra con Tarjeta BNC"
                    PaymentWay = 3
                Case "Compra con Tarjeta BDT"
                    PaymentWay = 4
                Case "Compra con Tarjeta RAPIDPAGO"
                    PaymentWay = 5
            End Select
            ' The reply is split on "|"; e.g. "201|a|b" yields matrizresp(0) = "201", the only
            ' status treated as success below.
            Dim matrizresp() As String = Split(amores.Compra_TarjetasN(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, PaymentWay, CStr(1), OperadorDiariodeTurno, 0), "|")
            If matrizresp(0) = "201" Then
                Anssino(True)

                Select Case matrizresp(1)
                    Case ""
                End Select
            Else
                Anssino(False)

            End If

            ' This runs whether or not the status was "201", so txtanswer always reflects the
            ' reply for this operation.
            txtanswer.Text = DevolverRespuestasAnsw(matrizresp)
        ElseIf lblfuncion.Text = "Anulación Tarjeta 1000 PAGOS" Or lblfuncion.Text = "Anulación Tarjeta LATINPAGO" Or lblfuncion.Text = "Anulación Tarjeta BNC" Or lblfuncion.Text = "Anulación Tarjeta BDT" Or lblfuncion.Text = "Anulación Tarjeta RAPIDPAGO" Then
            If Not IsNumeric(txtmontovalor1.Text) Then
                MsgBox("Valor en " & Mone.ToString() & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            If (CDbl(txtmontovalor1.Text) <= 0) Then
                MsgBox("Valor en  " & Mone.ToString() & " incorrecto", MsgBoxStyle.Exclamation, "Valor incorrecto")
                Exit Sub
            End If
            Dim PaymentWay As Byte = 0
            Select Case lblfuncion.Text
                Case "Anulación Tarjeta 1000 PAGOS"
                    PaymentWay = 1
                Case "Anulación Tarjeta LATINPAGO"
                    PaymentWay = 2
                Case "Anulación Tarjeta BNC"
                    PaymentWay = 3
                Case "Anulación Tarjeta BDT"
                    PaymentWay = 4
                Case "Anulación Tarjeta RAPIDPAGO"
                    PaymentWay = 5
            End Select
            Dim matrizresp() As String = Split(amores.Anulacion_CompraN(NroPosPlat, "", CDbl(txtmontovalor1.Text), txtotroparametro.Text, PaymentWay), "|")
            If matrizresp(0) = "201" Then
                Anssino(True)

                Select Case matrizresp(1)
                    Case ""
                End Select
            Else
                Anssino(False)

            End If

            txtanswer.Text = DevolverRespuestasAnsw(matrizresp)
        ElseIf lblfuncion.Text = "Ultima Transacción Aprobada 1000 PAGOS" Or lblfuncion.Text = "Ultima Transacción Aprobada LATINPAGO" Or lblfuncion.Text = "Ultima Transacción Aprobada BNC" Or lblfuncion.Text = "Ultima Transacción Aprobada BDT" Or lblfuncion.Text = "Ultima Transacción Aprobada RAPIDPAGO" Then
            Dim PaymentWay As Byte = 0
            Select Case lblfuncion.Text
                Case "Ultima Transacción Aprobada 1000 PAGOS"
                    PaymentWay = 1
                Case "Ultima Transacción Aprobada LATINPAGO"
                    PaymentWay = 2
                Case "Ultima Transacción Aprobada BNC"
                    PaymentWay = 3
                Case "Ultima Transacción Aprobada BDT"
                    PaymentWay = 4
                Case "Ultima Transacción Aprobada RAPIDPAGO"
                    PaymentWay = 5
            End Select
            ' The status handling and display that follow are the same as in the purchase branch.
            Dim matrizresp() As String = Split(amores.Imprime_UltimoVoucher_AprobadoN(NroPosPlat, PaymentWay), "|")
            If matrizresp(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(matrizresp)
        ElseIf lblfuncion.Text = "Cierre de Lote 1000 PAGOS" Or lblfuncion.Text = "Cierre de Lote LATINPAGO" Or lblfuncion.Text = "Cierre de Lote BNC" Or lblfuncion.Text = "Cierre de Lote BDT" Or lblfuncion.Text = "Cierre de Lote RAPIDPAGO" Then
            Dim PaymentWay As Byte = 0
            Select Case lblfuncion.Text
                Case "Cierre de Lote 1000 PAGOS"
                    PaymentWay = 1
                Case "Cierre de Lote LATINPAGO"
                    PaymentWay = 2
                Case "Cierre de Lote BNC"
                    PaymentWay = 3
                Case "Cierre de Lote BDT"
                    PaymentWay = 4
                Case "Cierre de Lote RAPIDPAGO"
                    PaymentWay = 5
            End Select
            Dim matrizresp() As String = Split(amores.Cierre_CajaN(NroPosPlat, PaymentWay), "|")
            If matrizresp(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(matrizresp)
        ElseIf lblfuncion.Text = "Reporte Resumido de Operaciones 1000 PAGOS" Or lblfuncion.Text = "Reporte Resumido de Operaciones LATINPAGO" Or lblfuncion.Text = "Reporte Resumido de Operaciones BNC" Or lblfuncion.Text = "Reporte Resumido de Operaciones BDT" Or lblfuncion.Text = "Reporte Resumido de Operaciones RAPIDPAGO" Then
            Dim PaymentWay As Byte = 0
            Select Case lblfuncion.Text
                Case "Reporte Resumido de Operaciones 1000 PAGOS"
                    PaymentWay = 1
                Case "Reporte Resumido de Operaciones LATINPAGO"
                    PaymentWay = 2
                Case "Reporte Resumido de Operaciones BNC"
                    PaymentWay = 3
                Case "Reporte Resumido de Operaciones BDT"
                    PaymentWay = 4
                Case "Reporte Resumido de Operaciones RAPIDPAGO"
                    PaymentWay = 5
            End Select
            ' The summary report calls Reporte_TotalDetallado, and the reply goes through the same
            ' status check and display.
            Dim matrizresp() As String = Split(amores.Reporte_TotalDetallado(NroPosPlat, PaymentWay), "|")
            If matrizresp(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(matrizresp)
        ElseIf lblfuncion.Text = "Imprimir Voucher por Nro. D3xD" Then
            ' Val reads the leading number and ignores what follows, so "42abc" becomes 42 and an
            ' empty box becomes 0. CInt then rounds halves to even, e.g. "2.5" gives 2.
            Dim matrizresp() As String = Split(amores.Imprime_Voucher_NRO(NroPosPlat, CInt(Val(txtotroparametro.Text))), "|")
            If matrizresp(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(matrizresp)
        ElseIf lblfuncion.Text = "Cierre de Lote 1000 PAGOS" Or lblfuncion.Text = "Cierre de Lote LATINPAGO" Or lblfuncion.Text = "Cierre de Lote BNC" Or lblfuncion.Text = "Cierre de Lote BDT" Or lblfuncion.Text = "Cierre de Lote RAPIDPAGO" Then
            Dim PaymentWay As Byte = 0
            Select Case lblfuncion.Text
                Case "Cierre de Lote Tarjeta 1000 PAGOS"
                    PaymentWay = 1
                Case "Cierre de Lote Tarjeta LATINPAGO"
                    PaymentWay = 2
                Case "Cierre de Lote Tarjeta BNC"
                    PaymentWay = 3
                Case "Cierre de Lote Tarjeta BDT"
                    PaymentWay = 4
                Case "Cierre de Lote Tarjeta RAPIDPAGO"
                    PaymentWay = 5
            End Select
            Dim matrizresp() As String = Split(amores.Cierre_CajaN(NroPosPlat, PaymentWay), "|")
            If matrizresp(0) = "201" Then
                Anssino(True)
            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(matrizresp)
        ElseIf lblfuncion.Text = "Mostrar Voucher por Nro. D3xD" Then
            ' The voucher number is parsed from txtotroparametro in the same way as in the print
            ' branch above.
            Dim matrizresp() As String = Split(amores.Mostrar_Voucher_NRO(NroPosPlat, CInt(Val(txtotroparametro.Text))), "|")
            ' Unlike the other branches, the reply is shown only on "201". Any other status shows
            ' a fixed not-found message and drops the reply's remaining fields.
            If matrizresp(0) = "201" Then
                Anssino(True)
                txtanswer.Text = DevolverRespuestasAnsw(matrizresp)
            Else
                txtanswer.Text = "Resultado No encontrado"
                Anssino(False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each function label gets its own field setup. The four mobile-payment labels put "0" in the
    ''' amount and clear the other parameter, so values typed for an earlier operation are not
    ''' carried over.
    ''' </summary>
    Private Sub LatinPagos_parametros()

        If lblfuncion.Text = "Validar Pago Movil" Then
            txtmontovalor1.Text = CStr(0)
            txtotroparametro.Text = ""
            ' In these branches lblreq2 receives the IDpais text, while the voucher branches write
            ' requirement wording into it, so what it shows depends on the selected label.
            lblreq2.Text = IDpais.ToString
            ' Label2 shows the currency from Mone, the same value the amount warnings in
            ' TheFactoryHKA_Validaciones quote.
            Label2.Text = Mone.ToString
        ElseIf lblfuncion.Text = "Enviar Pago Movil P2P" Then
            txtmontovalor1.Text = CStr(0)
            lblreq2.Text = IDpais.ToString
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString

        ElseIf lblfuncion.Text = "Validar C2P" Then
            txtmontovalor1.Text = CStr(0)
            lblreq2.Text = IDpais.ToString
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Enviar Vuelto Digital P2P" Then
            txtmontovalor1.Text = CStr(0)
            lblreq2.Text = IDpais.ToString
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString

        ElseIf lblfuncion.Text = "Imprimir Voucher por Nro. D3xD" Then
            ' These two voucher labels are the ones TheFactoryHKA_Validaciones handles by number.
            ' The amount box is locked, and the second box, later parsed with Val as the voucher
            ' number, is marked required.
            Label3.Text = "D3xD Nro."
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "Requerido"
            lblreq1.Text = "No Requerido"
        ElseIf lblfuncion.Text = "Mostrar Voucher por Nro. D3xD" Then
            Label3.Text = "D3xD Nro."
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "Requerido"
            lblreq1.Text = "No Requerido"

        ElseIf lblfuncion.Text = "Imprimir Ultimo Voucher" Then
            ' Operations that take no input clear Label3, lock both boxes and mark both as not
            ' required.
            Label3.Text = ""
            txtmontovalor1.ReadOnly = True
            txtotroparametro.ReadOnly = True
            lblreq2.Text = "No Requerido"
            lblreq1.Text = "No Requerido"
        ElseIf lblfuncion.Text = "Consultar Balance de las Cuentas" Then
            Label3.Text = ""
            txtmontovalor1.ReadOnly = True
            txtotroparametro.ReadOnly = True
            lblreq2.Text = "No Requerido"
            lblreq1.Text = "No Requerido"
        ElseIf lblfuncion.Text = "Reporte Histórico de Operaciones" Then
            Label3.Text = ""
            txtmontovalor1.ReadOnly = True
            txtotroparametro.ReadOnly = True
            lblreq2.Text = "No Requerido"
            lblreq1.Text = "No Requerido"

        Else
            ' Any label not listed above also locks both boxes. This method only ever sets
            ' ReadOnly to True, so nothing here unlocks a box once an earlier call has locked it.
            txtmontovalor1.ReadOnly = True
            txtotroparametro.ReadOnly = True
            lblreq2.Text = "No Requerido"
            lblreq1.Text = "No Requerido"
        End If
    End Sub


End Class
