' Runs the merchant payment operations of the form and handles its input keys and gateway
' selection. LatinPagos_Validaciones picks a branch from the text of lblfuncion, checks the amount
' where one is needed, and calls the matching method on amores. Each reply is a pipe-delimited
' string whose first field "201" marks success. Anssino then shows the outcome, and
' DevolverRespuestasAnsw fills txtanswer. Every call is addressed with NroPosPlat, which
' CmbPasarella_SelectedIndexChanged sets from the chosen gateway. The KeyPress handlers filter
' typed characters and move focus along amount, other parameter, payment type and toolbar.
Partial Public Class MerchantOtp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A branch is run only when lblfuncion.Text matches one of the captions exactly; any other
    ''' text does nothing.
    ''' </summary>
    Private Sub LatinPagos_Validaciones()

        If lblfuncion.Text = "Validar Pago Movil" Then
            ' The amount must be numeric and above zero before any call is made; an empty box
            ' fails IsNumeric and stops here.
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Valor incorrecto")
                Exit Sub
            Else
                ' This comparison converts the text to a number, and it is reached only after
                ' IsNumeric succeeded, so "0" and "-5" are rejected here.
                If txtmontovalor1.Text <= 0 Then
                    MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Valor incorrecto")
                    Exit Sub
                End If
            End If

            Dim myarr() As String
            ' Only this branch passes OperadorDiariodeTurno and a fixed description; the C2P call
            ' below passes an empty string and the generated transaction id instead.
            myarr = Split(amores.Validar_PagoMovil(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, OperadorDiariodeTurno, 0, "Pago - Compra desde consola", 0, "", ""), "|")
            ' On a "201" reply, myarr(1) is read without a length check, so such a reply must
            ' carry a second field.
            If myarr(0) = "201" Then
                Anssino(True)
                Dim otro As String = myarr(1)
                If otro <> "" Then
                    ' The second field is wrapped as "****" + text + "|" before printing, so a
                    ' reply "201|ABC" sends "****ABC|" to ReciboAllPos.
                    ReciboAllPos("****" + otro + "|")
                End If
            Else
                Anssino(False)
            End If
            ' The full reply array is shown whether or not the operation succeeded.
            txtanswer.Text = DevolverRespuestasAnsw(myarr)
        ElseIf lblfuncion.Text = "Validar C2P" Then



            ' The transaction id is "Cons", then the time with colons removed, then the cash date
            ' with slashes removed. "HH" is the 24-hour clock, so at 14:05:09 the time part is
            ' "140509".
            Dim idtrans As String = "Cons" & Replace(Format(CDate(TimeOfDay), "HH:mm:ss"), ":", "") & Replace(Main.LblFecaja.Text, "/", "")

            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Valor incorrecto")
                Exit Sub
            Else
                If txtmontovalor1.Text <= 0 Then
                    MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Valor incorrecto")
                    Exit Sub
                End If
            End If


            Dim myarr() As String
            ' The transaction id built above is passed here and in the two P2P branches, so each
            ' id depends on the second of the clock and the cash date.
            myarr = Split(amores.Validar_C2P(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, "", 0, idtrans, 0, "", ""), "|")

            If myarr(0) = "201" Then
                Anssino(True)
                '===========
                Dim otro As String = myarr(1)
                If otro <> "" Then
                    ReciboAllPos("****" + otro + "|")
                End If

            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(myarr)

        ElseIf lblfuncion.Text = "Enviar Pago Movil P2P" Then

            ' The id uses the same format as in the C2P branch, so two sends within the same
            ' second get the same id.
            Dim idtrans As String = "Cons" & Replace(Format(CDate(TimeOfDay), "HH:mm:ss"), ":", "") & Replace(Main.LblFecaja.Text, "/", "")
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Valor incorrecto")
                Exit Sub
            Else
                If txtmontovalor1.Text <= 0 Then
                    MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Valor incorrecto")
                    Exit Sub
                End If
            End If


            Dim myarr() As String
            ' Both P2P branches make the same Cambio_Cliente call with the same arguments; only
            ' the caption differs.
            myarr = Split(amores.Cambio_Cliente(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, 0, idtrans), "|")

            If myarr(0) = "201" Then
                Anssino(True)
                '===========
                Dim otro As String = myarr(1)
                If otro <> "" Then
                    ReciboAllPos("****" + otro + "|")
                End If

            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(myarr)


        ElseIf lblfuncion.Text = "Enviar Vuelto Digital P2P" Then
            Dim idtrans As String = "Cons" & Replace(Format(CDate(TimeOfDay), "HH:mm:ss"), ":", "") & Replace(Main.LblFecaja.Text, "/", "")
            If IsNumeric(txtmontovalor1.Text) = False Then
                MsgBox("Valor en " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Valor incorrecto")
                Exit Sub
            Else
                If txtmontovalor1.Text <= 0 Then
                    MsgBox("Valor en  " & Mone.ToString & " incorrecto", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Valor incorrecto")
                    Exit Sub
                End If
            End If


            Dim myarr() As String
            ' The arguments match the mobile payment send above, so a change to one P2P call must
            ' be copied to the other to keep them in step.
            myarr = Split(amores.Cambio_Cliente(NroPosPlat, CDbl(txtmontovalor1.Text), txtotroparametro.Text, 0, idtrans), "|")

            If myarr(0) = "201" Then
                Anssino(True)
                '===========
                Dim otro As String = myarr(1)
                If otro <> "" Then
                    ReciboAllPos("****" + otro + "|")
                End If
            Else
                Anssino(False)
            End If

            txtanswer.Text = DevolverRespuestasAnsw(myarr)


        ElseIf lblfuncion.Text = "Imprimir Ultimo Voucher" Then

            Dim myarr() As String
            ' This branch and the report branches below take no amount, so no amount check runs
            ' before them.
            myarr = Split(amores.Imprime_UltimoVoucher_AprobadoN(NroPosPlat, 0), "|")

            If myarr(0) = "201" Then
                Anssino(True)

            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(myarr)

        ElseIf lblfuncion.Text = "Consultar Balance de las Cuentas" Then

            Dim myarr() As String
            ' The balance query and the history report call the same method; only the second
            ' argument differs, 8 here and 9 below.
            myarr = Split(amores.Reporte_TotalDetallado(NroPosPlat, 8), "|")

            If myarr(0) = "201" Then
                Anssino(True)

            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(myarr)

        ElseIf lblfuncion.Text = "Reporte Histórico de Operaciones" Then

            Dim myarr() As String
            myarr = Split(amores.Reporte_TotalDetallado(NroPosPlat, 9), "|")

            If myarr(0) = "201" Then
                Anssino(True)

            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(myarr)


        ElseIf lblfuncion.Text = "Imprimir Voucher por Nro. D3xD" Then

            Dim myarr() As String
            ' Val reads only the leading digits, so "12abc" gives 12 and an empty box gives 0
            ' before CInt.
            myarr = Split(amores.Imprime_Voucher_NRO(NroPosPlat, CInt(Val(txtotroparametro.Text))), "|")

            If myarr(0) = "201" Then
                Anssino(True)

            Else
                Anssino(False)
            End If
            txtanswer.Text = DevolverRespuestasAnsw(myarr)


        ElseIf lblfuncion.Text = "Mostrar Voucher por Nro. D3xD" Then

            Dim myarr() As String
            myarr = Split(amores.Mostrar_Voucher_NRO(NroPosPlat, CInt(Val(txtotroparametro.Text))), "|")

            ' Unlike the other branches, the reply is shown only on success; a failure replaces it
            ' with a fixed message.
            If myarr(0) = "201" Then
                Anssino(True)
                txtanswer.Text = DevolverRespuestasAnsw(myarr)
            Else
                txtanswer.Text = "Resultado No encontrado"
                Anssino(False)
            End If


        End If


    End Sub

    Private Sub Tlconfig_Click(sender As Object, e As EventArgs) Handles tlconfig.Click
        ' Both tests check the same text, so the only effect is to stop when no gateway is
        ' selected.
        If CmbPasarella.Text = "" Or CmbPasarella.Text = "" Then
            Exit Sub
        Else


            Seguro(1, "Configuración de Merchant server ID " & NroPosPlat)
            ' Configuration continues only when HrespA is True once Seguro returns.
            If HrespA = False Then Exit Sub

            MerchantSettings.PrepararEspConf(NroPosPlat)
            ' ShowDialog blocks until the settings form closes, so Iniciar_Configuraciones below
            ' reloads for the same NroPosPlat only after editing ends.
            MerchantSettings.ShowDialog()
            Dim recar As New MchSePotocols
            recar.Iniciar_Configuraciones(NroPosPlat)

        End If


    End Sub

    ''' <summary>
    ''' Sets the result icon and label: True shows the accept image with "Satisfactoria", False the
    ''' cross image with "Fallida".
    ''' </summary>
    Private Sub Anssino(ilo As Boolean)
        If ilo = True Then
            pbanswer.BackgroundImage = My.Resources.Resources.accept
            Me.Label4.Text = "Satisfactoria"
        Else

            pbanswer.BackgroundImage = My.Resources.Resources.cross
            Me.Label4.Text = "Fallida"

        End If
    End Sub

    Private Sub Txtmontovalor1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtmontovalor1.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            ' A typed separator is replaced by the character code that Cambiadecimales returns, so
            ' either "." or "," can be typed.
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        ' Digits, Backspace, Enter and both separators pass; any other key becomes Chr(0), which
        ' the box does not insert.
        If e.KeyChar Like "[0-9]" Or e.KeyChar = vbBack Or e.KeyChar = vbCr Or e.KeyChar = "." Or e.KeyChar = "," Then
        Else

            e.KeyChar = Chr(0)

        End If

        ' Enter moves to the other parameter box when it is editable, or else goes straight to the
        ' toolbar.
        If e.KeyChar = vbCr Then
            If Not txtotroparametro.ReadOnly Then
                txtotroparametro.Focus()
            Else
                ToolStrip1.Focus()
            End If

        End If
    End Sub

    Private Sub Txtotroparametro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtotroparametro.KeyPress
        ' With the "# REF" caption the filter below is skipped and any key is accepted, while
        ' Enter still moves focus.
        If Me.Label3.Text = "# REF" Then
            GoTo etio
        End If

        ' Otherwise only digits, Backspace, Enter and the letters V, J, G and P are accepted, the
        ' characters an identity-type prefix plus number needs.
        If e.KeyChar Like "[0-9]" Or e.KeyChar = vbBack Or e.KeyChar = vbCr Or e.KeyChar = "V" Or e.KeyChar = "J" Or e.KeyChar = "G" Or e.KeyChar = "P" Then
        Else

            e.KeyChar = Chr(0)

        End If

etio:
        If e.KeyChar = vbCr Then
            ' Enter goes to the payment type box when it is enabled, or else to the toolbar.
            If CMBTipopago.Enabled Then

                CMBTipopago.Focus()
            Else
                ToolStrip1.Focus()
            End If

        End If
    End Sub

    Private Sub CMBTipopago_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CMBTipopago.KeyPress
        ' Only digits, Backspace and Enter pass, and Enter ends the input chain at the toolbar.
        If e.KeyChar Like "[0-9]" Or e.KeyChar = vbBack Or e.KeyChar = vbCr Then
        Else

            e.KeyChar = Chr(0)

        End If
        If e.KeyChar = vbCr Then
            ToolStrip1.Focus()

        End If
    End Sub

    Private Sub CmbPasarella_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPasarella.SelectedIndexChanged
        ' Changes made while the combo lacks focus are ignored, so only a choice made by the user
        ' remaps the gateway.
        If CmbPasarella.Focused = False Then Exit Sub
        If Me.CmbPasarella.Text <> "" Then
            ' The gateway name is turned into the NroPosPlat number used by every call above, then
            ' OrdenarAqui runs with the new value.
            NroPosPlat = Esther.DevMerchanProvidersINT(Me.CmbPasarella.Text)
            OrdenarAqui()
        End If

    End Sub



End Class
