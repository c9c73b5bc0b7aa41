' Handles the payment-entry form. On load it shows only the payment-method panels the current
' profile allows, zeroes every amount and detail label, and recomputes the totals. Each method
' button goes through InformarPago, which primes and shows a modal dialog for that method and then
' calls SumaPagos, so the labels that act as shared state (per-method amounts, detail strings and
' Tags) are summed again after every dialog. SumaPagos captions the payment as a single method,
' mixed or undefined, and writes the paid total. CobrarConTarjetas sends the card and mobile
' details through MchSePotocols, and MakePagoProtocolsNew packs amounts and details into
' index-aligned arrays for saving.
Partial Public Class PagoCtrl
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True when every attempted charge succeeded, or when at least one failed and the user
    ''' answers Yes; it returns False only on No. A method is attempted only if its amount is above
    ''' zero and its detail label holds more than five characters, so an empty detail skips that
    ''' charge without counting as a failure.
    ''' </summary>
    Private Function CobrarConTarjetas(ByVal rifcliente As String) As Boolean
        ' Counts failed charges; below, only whether it is above zero matters.
        Dim errorcobro As Integer = 0
        Dim nprotocolos As New MchSePotocols

        ' Precondition: lbltdebit must hold numeric text, because CDbl converts it and And
        ' evaluates both operands.
        If CDbl(lbltdebit.Text) > 0 And lbldet_tdebit.Text.Length > 5 Then
            ' The third argument selects the card kind: 0 for debit here, 1 for credit below. The
            ' last argument joins document type and number with a space, so type "X" and number
            ' "12" give "X 12".
            If Not nprotocolos.LeerCardsVposN(YesVpos, lbldet_tdebit, 0, rifcliente, 0.0, LBLTIPO.Text & " " & txtndoc.Text) Then
                errorcobro += 1
            End If
        End If
        If CDbl(lbltcredit.Text) > 0 And lbldet_tcredit.Text.Length > 5 Then
            If Not nprotocolos.LeerCardsVposN(YesVpos, lbldet_tcredit, 1, rifcliente, 0.0, LBLTIPO.Text & " " & txtndoc.Text) Then
                errorcobro += 1
            End If
        End If

        If CDbl(lblpmovil.Text) > 0 And lbldet_pmovil.Text.Length > 5 Then
            If Not nprotocolos.LeerPagoMovil(YesVpos, lbldet_pmovil, rifcliente, LBLTIPO.Text & " " & txtndoc.Text) Then
                errorcobro += 1
            End If
        End If

        ' For example, a failed debit and a successful credit give errorcobro = 1, which brings up
        ' the Yes/No prompt.
        If errorcobro > 0 Then
            Dim Tecla As Int16 = MsgBox("No todas las operaciones se efectuaron correctamente" & vbCrLf & "¿Desea continuar con el proceso a pesar del inconveniente?",
                                        MsgBoxStyle.Question + vbYesNo, "Fallo en los Cobros por Tarjetas")
            If Tecla = vbYes Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If


    End Function

    ''' <summary>
    ''' ClearPagos must zero the amount labels before SumaPagos runs, because SumaPagos converts
    ''' each of them with CDbl.
    ''' </summary>
    Private Sub PagoCtrl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LBLTIPO.BackColor = MyColorD3xD
        lblpgo.BackColor = MyColorD3xD
        Label14.BackColor = MyColorD3xD

        RellenarBotonesText()

        ' The last four characters of this cash-date text are also used by MakePagoProtocolsNew as
        ' a path segment.
        txtemite.Text = Main.LblFecaja.Text
        lblpagado.Text = 0
        ' The profile name is read from lblpagoperfil, so that label must be filled before the
        ' form loads.
        CargarProfilePagos(lblpagoperfil.Text)
        ClearPagos()
        ClearParametros()
        ' lblsienlaceVpos becomes 1 only when YesVpos is positive; otherwise it keeps its current
        ' text. The dialogs later read it through Val.
        If YesVpos > 0 Then lblsienlaceVpos.Text = 1
        Call SumaPagos()
        InformaCambioOtrasMonedas()
    End Sub
    ''' <summary>
    ''' Each panel's visibility comes from DevuelveParametroCobroyPago with a numeric code and the
    ''' profile. These codes differ from the DevMedioPagoSTR indexes used for the button captions:
    ''' cheques use 8 here but 6 for their caption, and transfers use 9 here but 4 there.
    ''' </summary>
    Public Sub CargarProfilePagos(ByVal Elperfil As String)
        pnlcash.Visible = DevuelveParametroCobroyPago(1, Elperfil)
        pnlotrmon.Visible = DevuelveParametroCobroyPago(12, Elperfil)
        pnltrans.Visible = DevuelveParametroCobroyPago(9, Elperfil)
        pnlpmovil.Visible = DevuelveParametroCobroyPago(11, Elperfil)
        pnltdebit.Visible = DevuelveParametroCobroyPago(2, Elperfil)
        pnltcredit.Visible = DevuelveParametroCobroyPago(3, Elperfil)
        pnlcheques.Visible = DevuelveParametroCobroyPago(8, Elperfil)
        pnlsaldoafav.Visible = DevuelveParametroCobroyPago(7, Elperfil)
        pnlretenciones.Visible = DevuelveParametroCobroyPago(10, Elperfil)
        pnlinternacional.Visible = DevuelveParametroCobroyPago(5, Elperfil)
    End Sub
    ''' <summary>
    ''' The &amp; prefix makes the caption's first letter the button's Alt-key mnemonic.
    ''' </summary>
    Public Sub RellenarBotonesText()
        btncash.Text = "&" & esther.DevMedioPagoSTR(1) '"Efectivo"
        btndebit.Text = "&" & esther.DevMedioPagoSTR(2) ' "T.Débito"
        btnvisa.Text = "&" & esther.DevMedioPagoSTR(3) ' "T.Crédito"
        btnothers.Text = "&" & esther.DevMedioPagoSTR(4) ' "Transferencia"
        btnespecial.Text = "&" & esther.DevMedioPagoSTR(5) '"Efectivo+"
        btncheque.Text = "&" & esther.DevMedioPagoSTR(6) ' "Cheque"
        btnsaldo.Text = "&" & esther.DevMedioPagoSTR(7) '"Saldo a Favor"
        btnrettax.Text = "&" & esther.DevMedioPagoSTR(8)
        btnpmovil.Text = "&" & esther.DevMedioPagoSTR(9) '"Pagomovil"
        btninternacional.Text = "&" & esther.DevMedioPagoSTR(12) 'Internacional
    End Sub

    ''' <summary>
    ''' Focus is set in Shown because the form is visible by then; a Focus call during Load would
    ''' not take effect.
    ''' </summary>
    Private Sub PagoCtrl_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        btncash.Focus()
    End Sub
    ''' <summary>
    ''' ilo is a dispatch code supplied by the buttons: 0 cash, 1 debit, 2 credit, 6 balance, 7
    ''' cheques, 8 transfers, 9 retention, 10 mobile, 11 btnespecial, 12 international. Any other
    ''' value opens no dialog but still re-sums. Each branch passes the invoice total (lblfinal) and
    ''' the amount already paid (lblpagado) and shows its dialog modally, so SumaPagos runs only
    ''' after the dialog closes.
    ''' </summary>
    Private Sub InformarPago(ByVal ilo As Int16)
        If ilo = 0 Then
            checkpaid.GetInfoPaid(ilo, 1, False, "", CDbl(lblcash.Text), esther.DevMedioPagoSTR(1), 0)
            checkpaid.ShowDialog()
        ElseIf ilo = 1 Then
            ' Debit (0) and credit (1) share Tpay_CardsAll and are told apart by the first
            ' argument and by the detail label passed.
            Tpay_CardsAll.SerieAccionesLocales(0, 1, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_tdebit.Text, Val(lblentraosale.Text),
                                               Val(lblsienlaceVpos.Text), DevMonedaValorcambioDeCobroDBL(Monex1.ToString))
            Tpay_CardsAll.ShowDialog()
        ElseIf ilo = 2 Then
            Tpay_CardsAll.SerieAccionesLocales(1, 1, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_tcredit.Text, Val(lblentraosale.Text),
                                               Val(lblsienlaceVpos.Text), DevMonedaValorcambioDeCobroDBL(Monex1.ToString))
            Tpay_CardsAll.ShowDialog()
        ElseIf ilo = 6 Then
            ' Passes the three balances A, B and C. btnsaldo_Click reaches this branch only when
            ' their converted total is non-zero.
            SaldoaFavAll.GetInfoPaid(ilo, 1, False, "", CDbl(lblafavorA.Text), CDbl(lblafavorB.Text), CDbl(lblafavorC.Text), esther.DevMedioPagoSTR(7))
            SaldoaFavAll.ShowDialog()
        ElseIf ilo = 7 Then
            ' lblpgo shows this method's name while the dialog is open; SumaPagos overwrites it
            ' once the dialog closes.
            lblpgo.Text = esther.DevMedioPagoSTR(6)
            tpay_cheque.SerieAccionesLocales(2, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_cheques.Text)
            tpay_cheque.ShowDialog()
        ElseIf ilo = 8 Then
            lblpgo.Text = esther.DevMedioPagoSTR(4)
            ' Transfers and international (ilo 12) share tpay_others and are told apart by the
            ' second argument (0 here, 1 there) and by the amount and detail labels passed.
            ' Me.Name identifies the calling form.
            tpay_others.SerieAcciLocalDepTrans(Me.Name, 0, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), CDbl(lblotros.Text), lbldet_otrnacional.Text, LBLTIPO.Text, Val(lblsienlaceVpos.Text), DevMonedaValorcambioDeCobroDBL(Monex1.ToString))
            tpay_others.ShowDialog()
        ElseIf ilo = 9 Then
            ' Retention uses checkpaid like cash but passes lblreteniva.Tag as the detail text.
            ' ClearParametros resets that Tag to an empty string.
            checkpaid.GetInfoPaid(ilo, 1, False, CStr(lblreteniva.Tag), CDbl(lblreteniva.Text), esther.DevMedioPagoSTR(8), 0)
            checkpaid.ShowDialog()
        ElseIf ilo = 10 Then
            ' The mobile amount is pre-filled with the full invoice total before the dialog opens.
            lblpmovil.Text = lblfinal.Text
            lblpgo.Text = esther.DevMedioPagoSTR(9)
            Tpay_pmovil.SerieAccionesLocales(1, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_pmovil.Text, 0, Val(lblsienlaceVpos.Text), DevMonedaValorcambioDeCobroDBL(Monex1.ToString))
            Tpay_pmovil.ShowDialog()
        ElseIf ilo = 11 Then
            lblpgo.Text = esther.DevMedioPagoSTR(5)
            tpay_moneydif.SerieAcciLocalDepTrans(2, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_especial.Text, 0)
            tpay_moneydif.ShowDialog()
        ElseIf ilo = 12 Then
            lblpgo.Text = esther.DevMedioPagoSTR(4)
            tpay_others.SerieAcciLocalDepTrans(Me.Name, 1, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), CDbl(lblinternacional.Text), lbldet_internacional.Text, LBLTIPO.Text, Val(lblsienlaceVpos.Text), DevMonedaValorcambioDeCobroDBL(Monex1.ToString))
            tpay_others.ShowDialog()
        End If
        Call SumaPagos()
    End Sub
    ''' <summary>
    ''' Converts three balance labels to one total: A is taken as is, B is converted at the Monex1
    ''' rate and C at the Monex2 rate through PriceInDifMoneyUPS. The amounts already used
    ''' (lblafav1..3) are summed the same way into lblutilizado, which SumaPagos counts as a
    ''' payment. A label with non-numeric text contributes 0.
    ''' </summary>
    Public Sub SumaSaldosafav()
        Dim net1 As Double = 0
        Dim net2 As Double = 0
        Dim net3 As Double = 0
        ' The implicit string-to-Double conversion is reached only after IsNumeric passes.
        If IsNumeric(lblafavorA.Text) Then net1 = lblafavorA.Text
        If IsNumeric(lblafavorB.Text) Then net2 = PriceInDifMoneyUPS(lblafavorB.Text, DevMonedaValorcambioDeCobroDBL(Monex1.ToString))
        If IsNumeric(lblafavorC.Text) Then net3 = PriceInDifMoneyUPS(lblafavorC.Text, DevMonedaValorcambioDeCobroDBL(Monex2.ToString))
        lbltotalafavor.Text = My_Formati(net1 + net2 + net3, decTot, 1)

        net1 = 0
        net2 = 0
        net3 = 0
        If IsNumeric(lblafav1.Text) Then net1 = lblafav1.Text
        If IsNumeric(lblafav2.Text) Then net2 = PriceInDifMoneyUPS(lblafav2.Text, DevMonedaValorcambioDeCobroDBL(Monex1.ToString))
        If IsNumeric(lblafav3.Text) Then net3 = PriceInDifMoneyUPS(lblafav3.Text, DevMonedaValorcambioDeCobroDBL(Monex2.ToString))
        lblutilizado.Text = My_Formati(net1 + net2 + net3, decTot, 1)

    End Sub
    ''' <summary>
    ''' Each method with a positive amount overwrites lblpgo with its caption and increments lotc2.
    ''' With exactly one method, that caption stays; with none, index 20 on red is shown; with two
    ''' or more, index 10 is shown. For example, cash 50 and debit 30 give lotc2 = 2, the index-10
    ''' caption, and lblpagado 80.
    ''' </summary>
    Public Sub SumaPagos()
        Dim lotc2 As Int32 = 0
        ' Reset to gray on every call so a red undefined state clears once any method has an
        ' amount.
        lblpgo.BackColor = Color.Gray
        ' Must run first because it refreshes lblutilizado, which is both counted and summed
        ' below.
        SumaSaldosafav()
        If CDbl(lblcash.Text) > 0 Then
            lblpgo.Text = esther.DevMedioPagoSTR(1) '"Efectivo"
            lotc2 += 1
        End If
        If CDbl(lbltdebit.Text) > 0 Then
            lblpgo.Text = esther.DevMedioPagoSTR(2) ' "T.Débito"
            lotc2 += 1
        End If
        If CDbl(lbltcredit.Text) > 0 Then
            lblpgo.Text = esther.DevMedioPagoSTR(3) ' "T.Crédito"
            lotc2 += 1
        End If
        If CDbl(lblotros.Text) > 0 Then
            lblpgo.Text = esther.DevMedioPagoSTR(4)
            lotc2 += 1
        End If
        If CDbl(lblpmovil.Text) > 0 Then
            lblpgo.Text = esther.DevMedioPagoSTR(9)
            lotc2 += 1
        End If
        If CDbl(lblinternacional.Text) > 0 Then
            lblpgo.Text = esther.DevMedioPagoSTR(12)
            lotc2 += 1
        End If
        If CDbl(lblespecial.Text) > 0 Then
            lblpgo.Text = esther.DevMedioPagoSTR(5)
            lotc2 += 1
        End If
        If CDbl(lblcheque.Text) > 0 Then
            lblpgo.Text = esther.DevMedioPagoSTR(6) '"Cheques"
            lotc2 += 1
        End If
        If CDbl(lblutilizado.Text) > 0 Then
            lblpgo.Text = esther.DevMedioPagoSTR(7) ' "Saldo a Favor"
            lotc2 += 1
        End If
        If CDbl(lblreteniva.Text) > 0 Then
            lblpgo.Text = esther.DevMedioPagoSTR(8)
            lotc2 += 1
        End If
        If lotc2 = 0 Then
            lblpgo.Text = esther.DevMedioPagoSTR(20) 'SIN DEFINIR
            lblpgo.BackColor = Color.Red
        ElseIf lotc2 > 1 Then
            lblpgo.Text = esther.DevMedioPagoSTR(10) '"MIXTO"
        End If
        ' The numeric method code is derived back from the caption text, so the Tag follows
        ' whichever single, mixed or undefined caption was chosen.
        lblpgo.Tag = esther.DevMedioPagpINT(lblpgo.Text)
        ' Sums ten amount labels. For balances, only the used part lblutilizado counts, not
        ' lbltotalafavor. Each label must hold numeric text.
        Dim mecra As Double = CDbl(lblcash.Text) +
                                 CDbl(lbltdebit.Text) +
                                 CDbl(lbltcredit.Text) +
                                 CDbl(lblutilizado.Text) +
                                 CDbl(lblcheque.Text) +
                                 CDbl(lblotros.Text) +
                                 CDbl(lblreteniva.Text) +
                                 CDbl(lblespecial.Text) +
                                 CDbl(lblpmovil.Text) +
                                 CDbl(lblinternacional.Text)
        ' lblpagado feeds the dialogs' already-paid argument and the other-currency display.
        lblpagado.Text = My_Formati(mecra, decTot, 1)
        InformaCambioOtrasMonedas()
    End Sub
    ''' <summary>
    ''' Zeroes every amount label, including the per-card sub-amounts and Label6/Label10, using
    ''' My_Formati with decTot. The mobile sub-labels lblpm0..2 get a plain 0. This must run before
    ''' SumaPagos, which converts the summed labels with CDbl.
    ''' </summary>
    Public Sub ClearPagos()
        lblcash.Text = My_Formati(0, decTot, 1)         ' 1
        lbltdebit.Text = My_Formati(0, decTot, 1)       ' 2
        lbltdebit0.Text = My_Formati(0, decTot, 1)       ' 2
        lbltdebit1.Text = My_Formati(0, decTot, 1)       ' 2
        lbltdebit2.Text = My_Formati(0, decTot, 1)       ' 2
        lbltcredit.Text = My_Formati(0, decTot, 1)      ' 3
        lbltcredit0.Text = My_Formati(0, decTot, 1)       ' 3
        lbltcredit1.Text = My_Formati(0, decTot, 1)       ' 3
        lbltcredit2.Text = My_Formati(0, decTot, 1)       ' 3
        lblutilizado.Text = My_Formati(0, decTot, 1)    ' 7
        lblafav1.Text = My_Formati(0, decTot, 1)
        lblafav2.Text = My_Formati(0, decTot, 1)
        lblafav3.Text = My_Formati(0, decTot, 1)
        lblpmovil.Text = My_Formati(0, decTot, 1)
        lblpm1.Text = 0
        lblpm0.Text = 0
        lblpm2.Text = 0
        lblcheque.Text = My_Formati(0, decTot, 1)
        lblotros.Text = My_Formati(0, decTot, 1)         ' 4
        lblinternacional.Text = My_Formati(0, decTot, 1)
        lblotr1.Text = My_Formati(0, decTot, 1)
        lblotr2.Text = My_Formati(0, decTot, 1)
        lblreteniva.Text = My_Formati(0, decTot, 1)
        lblespecial.Text = My_Formati(0, decTot, 1)
        lblespecial1.Text = My_Formati(0, decTot, 1)
        lblespecial2.Text = My_Formati(0, decTot, 1)
        lblpagado.Text = My_Formati(0, decTot, 1)
        Label6.Text = My_Formati(0, decTot, 1)
        Label10.Text = My_Formati(0, decTot, 1)
    End Sub
    ''' <summary>
    ''' Clears detail strings and Tags. An empty detail then makes CobrarConTarjetas skip the debit,
    ''' credit and mobile charges, which need more than five characters.
    ''' </summary>
    Public Sub ClearParametros()

        lbldet_especial.Text = ""
        lbldet_otrnacional.Text = ""
        lbldet_internacional.Text = ""
        lbldet_cheques.Text = ""
        lbldet_tdebit.Text = ""
        lbldet_tcredit.Text = ""
        lbldet_pmovil.Text = ""

        lbltdebit.Tag = ""
        lbltcredit.Tag = ""
        lblcheque.Tag = ""
        lblotros.Tag = ""
        lblreteniva.Tag = ""
        lblespecial.Tag = ""
        lblpmovil.Tag = ""

    End Sub
    ''' <summary>
    ''' Both labels are cleared first so no stale value remains when PvpEnOtraMOneda is off. When it
    ''' is on, the invoice total and the paid amount are converted with the Monex1 rate through
    ''' PriceInDifMoneyDownS.
    ''' </summary>
    Private Sub InformaCambioOtrasMonedas()
        Label6.Text = ""
        Label10.Text = ""
        If PvpEnOtraMOneda Then
            Label6.Text = My_Formati(PriceInDifMoneyDownS(CDbl(lblfinal.Text), DevMonedaValorcambioDeCobroDBL(Monex1.ToString)), decTot, 1)
            Label10.Text = My_Formati(PriceInDifMoneyDownS(CDbl(lblpagado.Text), DevMonedaValorcambioDeCobroDBL(Monex1.ToString)), decTot, 1)
        End If
    End Sub
    ''' <summary>
    ''' Both arrays are index-aligned. Slots 1 to 8 follow the DevMedioPagoSTR indexes of their
    ''' captions: cash, debit, credit, transfers, especial, cheques, used balance, retention. Mobile
    ''' sits at 10 and international at 11, although their captions use 9 and 12. Slots 0, 9, 12 and
    ''' 13 stay zero or empty.
    ''' </summary>
    Private Sub MakePagoProtocolsNew(ByVal nway As Int16, ByVal nfilemon As String, ByVal NtipoDoc As String)
        Dim nprecios() As Double = {0, CDbl(lblcash.Text), CDbl(lbltdebit.Text), CDbl(lbltcredit.Text), CDbl(lblotros.Text), CDbl(lblespecial.Text), CDbl(lblcheque.Text), CDbl(lblutilizado.Text), CDbl(lblreteniva.Text), 0.0, CDbl(lblpmovil.Text), CDbl(lblinternacional.Text), 0.0, 0.0}
        ' Mobile detail comes from lblpmovil.Tag and retention detail from lblreteniva.Tag, not
        ' from their lbldet_ labels; cash and used balance carry no detail.
        Dim ndetallo() As String = {"", "", lbldet_tdebit.Text, lbldet_tcredit.Text, lbldet_otrnacional.Text, lbldet_especial.Text, lbldet_cheques.Text, "", CStr(lblreteniva.Tag), "", CStr(lblpmovil.Tag), lbldet_internacional.Text, "", ""}

        ' The last argument is the cash-date text's last four characters plus a backslash; a text
        ' ending in "2024" yields "2024\".
        PayProtocoloDetails_saved(nway, nprecios, ndetallo, nfilemon, NtipoDoc, Strings.Right(Main.LblFecaja.Text, 4) & "\")

    End Sub

    Private Sub btncash_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btncash.Click
        Call Me.InformarPago(0)
    End Sub

    Private Sub btndebit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btndebit.Click
        Call Me.InformarPago(1)
    End Sub

    Private Sub btnvisa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnvisa.Click
        Call Me.InformarPago(2)
    End Sub

    ''' <summary>
    ''' Ignores the click when the converted balance total is non-numeric or zero, so the balance
    ''' dialog opens only when there is something to apply.
    ''' </summary>
    Private Sub btnsaldo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnsaldo.Click
        If Not IsNumeric(lbltotalafavor.Text) Then Exit Sub
        If CDbl(lbltotalafavor.Text) = 0 Then Exit Sub
        Call Me.InformarPago(6)
    End Sub


    Private Sub btnpmovil_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnpmovil.Click
        Call Me.InformarPago(10)
    End Sub

    Private Sub btncheque_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btncheque.Click
        Call Me.InformarPago(7)
    End Sub

    Private Sub btnothers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnothers.Click
        Call Me.InformarPago(8)
    End Sub

    Private Sub btnrettax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnrettax.Click
        Call Me.InformarPago(9)
    End Sub

    Private Sub btnespecial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnespecial.Click
        Call Me.InformarPago(11)
    End Sub
    Private Sub btninternacional_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btninternacional.Click
        Call Me.InformarPago(12)
    End Sub

    ''' <summary>
    ''' Each method button has a GotFocus/LostFocus pair: the focused button turns maroon and goes
    ''' back to black when focus leaves, so keyboard users can see which button has focus.
    ''' </summary>
    Private Sub btncash_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btncash.GotFocus
        btncash.ForeColor = Color.Maroon
    End Sub

    Private Sub btndebit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btndebit.GotFocus
        btndebit.ForeColor = Color.Maroon
    End Sub

    Private Sub btnvisa_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnvisa.GotFocus
        btnvisa.ForeColor = Color.Maroon
    End Sub

    Private Sub btnsaldo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnsaldo.GotFocus
        btnsaldo.ForeColor = Color.Maroon
    End Sub

    Private Sub btncheque_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btncheque.GotFocus
        btncheque.ForeColor = Color.Maroon
    End Sub

    Private Sub btnothers_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnothers.GotFocus
        btnothers.ForeColor = Color.Maroon
    End Sub

    Private Sub btnrettax_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnrettax.GotFocus
        btnrettax.ForeColor = Color.Maroon
    End Sub

    Private Sub btnespecial_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnespecial.GotFocus
        btnespecial.ForeColor = Color.Maroon
    End Sub

    Private Sub btnpmovil_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnpmovil.GotFocus
        btnpmovil.ForeColor = Color.Maroon
    End Sub
    Private Sub btninternacional_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btninternacional.GotFocus
        btninternacional.ForeColor = Color.Maroon
    End Sub
    ''' <summary>
    ''' Restores the default color set by the matching GotFocus handler.
    ''' </summary>
    Private Sub btncash_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btncash.LostFocus
        btncash.ForeColor = Color.Black
    End Sub

    Private Sub btndebit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btndebit.LostFocus
        btndebit.ForeColor = Color.Black
    End Sub

    Private Sub btnvisa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnvisa.LostFocus
        btnvisa.ForeColor = Color.Black
    End Sub

    Private Sub btnsaldo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnsaldo.LostFocus
        btnsaldo.ForeColor = Color.Black
    End Sub

    Private Sub btncheque_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btncheque.LostFocus
        btncheque.ForeColor = Color.Black
    End Sub

    Private Sub btnothers_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnothers.LostFocus
        btnothers.ForeColor = Color.Black
    End Sub

    Private Sub btnrettax_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnrettax.LostFocus
        btnrettax.ForeColor = Color.Black
    End Sub

    Private Sub btnespecial_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnespecial.LostFocus
        btnespecial.ForeColor = Color.Black
    End Sub

    Private Sub btnpmovil_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnpmovil.LostFocus
        btnpmovil.ForeColor = Color.Black
    End Sub
    Private Sub btninternacional_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btninternacional.LostFocus
        btninternacional.ForeColor = Color.Black
    End Sub


End Class
