' Records how a sale is paid. InformarPago takes a method code and either writes the amount due
' into that method's label or opens the matching payment dialog. SumaPagos then totals the amount
' labels, works out change or shortfall and names the method in lblpgo. All amounts live as
' formatted text in labels and are read back with CDbl, so each label must hold a number CDbl can
' parse. ClearPagos and ClearParametros zero amounts and details; InformarPago calls them when
' exact mode moves to a different method, keyed on the code kept in LblUltimoPago.Tag.
Partial Friend Class Pagos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Helper that turns method codes into display names (DevMedioPagoSTR) and names back into
    ''' codes (DevMedioPagpINT). Its codes differ from the ilo codes of InformarPago; for example,
    ''' ilo 1 uses name code 2 and ilo 8 uses code 4.
    ''' </summary>
    Dim bralania As New Prod_listados
    ''' <summary>
    ''' ilo picks the method: 0 fills lblcash, then 1 debit, 2 credit, 6 balance in favour, 7
    ''' cheques, 8 national accounts, 9 VAT withholding, 10 mobile payment, 11 special and 12 other
    ''' accounts. Other values only run the final totals. With rbexacto checked the whole amount due
    ''' goes to one method; otherwise the dialogs open in their non-exact mode.
    ''' </summary>
    Private Sub InformarPago(ByVal ilo As Short)
        If rbexacto.Checked = True Then
            '---------------
            If LblUltimoPago.Tag <> ilo Then
                ClearPagos()
                ClearParametros()
            End If
            ' IGTF and totals are refreshed before lblfinal is copied, so each branch below
            ' assigns the current amount due.
            CheckIGTF()
            SumaPagos()

            If ilo = 0 Then
                FuncionesEspecialesByCountry()
                lblcash.Text = lblfinal.Text
                ' Cash opens no dialog in exact mode; the amount due is booked in full.
                lblpgo.Text = bralania.DevMedioPagoSTR(1)
            ElseIf ilo = 1 Then
                'tarjeta de debito
                FuncionesEspecialesByCountry()
                lbltdebit.Text = lblfinal.Text
                lblpgo.Text = bralania.DevMedioPagoSTR(2)
                ' First argument 0 means debit and credit passes 1. The third argument is 1 in
                ' exact mode and 0 in the non-exact branch.
                Tpay_CardsAll.SerieAccionesLocales(0, 0, 1, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_tdebit.Text, 0, CInt(Val(lblsienlaceVpos.Text)), DevMonedaValorcambioDeCobroDBL(Monex1.ToString()))
                Tpay_CardsAll.ShowDialog()
            ElseIf ilo = 2 Then
                'tarjeta de credito
                FuncionesEspecialesByCountry()
                lbltcredit.Text = lblfinal.Text
                lblpgo.Text = bralania.DevMedioPagoSTR(3)
                Tpay_CardsAll.SerieAccionesLocales(1, 0, 1, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_tcredit.Text, 0, CInt(Val(lblsienlaceVpos.Text)), DevMonedaValorcambioDeCobroDBL(Monex1.ToString()))
                Tpay_CardsAll.ShowDialog()
            ElseIf ilo = 6 Then
                'saldo a favor
                FuncionesEspecialesByCountry()
                ' Example: with lbltotalafavor 110, lblafavorA 60 and 100 due, the dialog opens to
                ' draw on balances A, B and C. With lblafavorA 120, the 100 goes straight into
                ' lblafav1.
                If CDbl(lbltotalafavor.Text) >= CDbl(lblfinal.Text) Then
                    If CDbl(lblafavorA.Text) >= CDbl(lblfinal.Text) Then
                        lblafav1.Text = lblfinal.Text
                    Else
                        SaldoaFavAll.GetInfoPaid(ilo, 0, False, "", CDbl(lblafavorA.Text), CDbl(lblafavorB.Text), CDbl(lblafavorC.Text), bralania.DevMedioPagoSTR(7))
                        SaldoaFavAll.ShowDialog()
                    End If
                    lblpgo.Text = bralania.DevMedioPagoSTR(7)
                Else
                    ' When the balance falls short, nothing is assigned, lblpgo keeps its text and
                    ' the totals below run as usual.
                    MsgBox("¡No hay suficiente saldo a Favor para cubrir todo el pago!", MsgBoxStyle.Exclamation, "Saldo a Favor inferior al total en " & Mone.ToString)
                End If
            ElseIf ilo = 7 Then
                '***CHEQUES***
                FuncionesEspecialesByCountry()
                lblcheque.Text = lblfinal.Text
                lblpgo.Text = bralania.DevMedioPagoSTR(6)
                ' Second argument 1 here, against 0 in the non-exact branch.
                tpay_cheque.SerieAccionesLocales(0, 1, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_cheques.Text)
                tpay_cheque.ShowDialog()
            ElseIf ilo = 8 Then
                'Otras Cuentas a Nivel Nacional
                FuncionesEspecialesByCountry()
                lblpgo.Text = bralania.DevMedioPagoSTR(4)
                lblotros.Text = lblfinal.Text
                ' Second argument 0 selects national accounts, while ilo 12 passes 1. The sixth
                ' argument is 0 here, whereas the non-exact branch passes the current lblotros
                ' amount.
                tpay_others.SerieAcciLocalDepTrans(Me.Name, 0, 1, CDbl(lblfinal.Text), CDbl(lblpagado.Text), 0, lbldet_otrnacional.Text, "", CInt(Val(lblsienlaceVpos.Text)), DevMonedaValorcambioDeCobroDBL(Monex1.ToString()))
                tpay_others.ShowDialog()
            ElseIf ilo = 9 Then
                'retencion de iva
                FuncionesEspecialesByCountry()
                lblpgo.Text = bralania.DevMedioPagoSTR(8)
                ' Withholding opens no dialog in exact mode; the amount is simply booked.
                lblreteniva.Text = lblfinal.Text
            ElseIf ilo = 10 Then
                'pago movil
                FuncionesEspecialesByCountry()
                lblpmovil.Text = lblfinal.Text
                lblpgo.Text = bralania.DevMedioPagoSTR(9)
                Tpay_pmovil.SerieAccionesLocales(0, 1, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_pmovil.Text, 0, CInt(Val(lblsienlaceVpos.Text)), DevMonedaValorcambioDeCobroDBL(Monex1.ToString()))
                Tpay_pmovil.ShowDialog()
            ElseIf ilo = 11 Then 'especial
                FuncionesEspecialesByCountry()
                lblpgo.Text = bralania.DevMedioPagoSTR(5)
                lblespecial.Text = lblfinal.Text
                ' IGTF is checked again after the amount is set, and totals are summed once the
                ' dialog closes. The special and other-accounts paths therefore refresh IGTF and
                ' totals on both sides of the dialog.
                CheckIGTF()
                tpay_moneydif.SerieAcciLocalDepTrans(0, 1, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_especial.Text, 0)
                tpay_moneydif.ShowDialog()
                SumaPagos()
            ElseIf ilo = 12 Then 'Otras cuentas
                FuncionesEspecialesByCountry()
                lblpgo.Text = bralania.DevMedioPagoSTR(12)
                lblinternacional.Text = lblfinal.Text
                CheckIGTF()
                tpay_others.SerieAcciLocalDepTrans(Me.Name, 1, 1, CDbl(lblfinal.Text), CDbl(lblpagado.Text), 0, lbldet_internacional.Text, "", CInt(Val(lblsienlaceVpos.Text)), DevMonedaValorcambioDeCobroDBL(Monex1.ToString()))
                tpay_others.ShowDialog()
                SumaPagos()
            End If
        Else
            ' Non-exact mode starts from name code 10, the same name SumaPagos shows when more
            ' than one method is non-zero. Several branches below overwrite it.
            lblpgo.Text = bralania.DevMedioPagoSTR(10)
            If ilo = 0 Then
                ' Cash and withholding use checkpaid, which receives the amount already in the
                ' label rather than the amount due. Withholding also passes its stored Tag.
                checkpaid.GetInfoPaid(ilo, 0, False, "", CDbl(lblcash.Text), bralania.DevMedioPagoSTR(1), 0)
                checkpaid.ShowDialog()
            ElseIf ilo = 1 Then
                'tarjeta de debito
                Tpay_CardsAll.SerieAccionesLocales(0, 0, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_tdebit.Text, 0, CInt(Val(lblsienlaceVpos.Text)), DevMonedaValorcambioDeCobroDBL(Monex1.ToString()))
                Tpay_CardsAll.ShowDialog()
            ElseIf ilo = 2 Then
                'tarjeta de credito
                Tpay_CardsAll.SerieAccionesLocales(1, 0, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_tcredit.Text, 0, CInt(Val(lblsienlaceVpos.Text)), DevMonedaValorcambioDeCobroDBL(Monex1.ToString()))
                Tpay_CardsAll.ShowDialog()
            ElseIf ilo = 6 Then
                'saldo a favor
                SaldoaFavAll.GetInfoPaid(ilo, 0, False, "", CDbl(lblafavorA.Text), CDbl(lblafavorB.Text), CDbl(lblafavorC.Text), bralania.DevMedioPagoSTR(7))
                SaldoaFavAll.ShowDialog()
            ElseIf ilo = 7 Then
                '***CHEQUES***
                lblpgo.Text = bralania.DevMedioPagoSTR(6)
                tpay_cheque.SerieAccionesLocales(0, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_cheques.Text)
                tpay_cheque.ShowDialog()
            ElseIf ilo = 8 Then
                'Otras Cuentas a Nivel Nacional
                lblpgo.Text = bralania.DevMedioPagoSTR(4)
                ' Non-exact mode passes the amount already on lblotros instead of 0.
                tpay_others.SerieAcciLocalDepTrans(Me.Name, 0, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), CDbl(lblotros.Text), lbldet_otrnacional.Text, "", CInt(Val(lblsienlaceVpos.Text)), DevMonedaValorcambioDeCobroDBL(Monex1.ToString()))
                tpay_others.ShowDialog()
            ElseIf ilo = 9 Then
                'retencion de iva
                checkpaid.GetInfoPaid(ilo, 0, False, lblreteniva.Tag, CDbl(lblreteniva.Text), bralania.DevMedioPagoSTR(8), 0)
                checkpaid.ShowDialog()
            ElseIf ilo = 10 Then
                'pago movil
                Tpay_pmovil.SerieAccionesLocales(0, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_pmovil.Text, 0, CInt(Val(lblsienlaceVpos.Text)), DevMonedaValorcambioDeCobroDBL(Monex1.ToString()))
                Tpay_pmovil.ShowDialog()
            ElseIf ilo = 11 Then 'especial
                lblpgo.Text = bralania.DevMedioPagoSTR(5)
                tpay_moneydif.SerieAcciLocalDepTrans(0, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_especial.Text, 0)
                tpay_moneydif.ShowDialog()
                CheckIGTF()
                SumaPagos()
            ElseIf ilo = 12 Then 'Otras cuentas
                lblpgo.Text = bralania.DevMedioPagoSTR(12)
                tpay_others.SerieAcciLocalDepTrans(Me.Name, 1, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), CDbl(lblinternacional.Text), lbldet_internacional.Text, "", CInt(Val(lblsienlaceVpos.Text)), DevMonedaValorcambioDeCobroDBL(Monex1.ToString()))
                tpay_others.ShowDialog()
                CheckIGTF()
                SumaPagos()
            End If
        End If
        ' The code saved in Tag is what the next exact-mode call compares against to decide
        ' whether to clear.
        LblUltimoPago.Text = "Pago: " & lblpgo.Text
        LblUltimoPago.Tag = ilo
        '---------------
        SumaPagos()
        ' Totals, then IGTF, then totals again: the second SumaPagos recomputes paid and change
        ' after whatever CheckIGTF updates.
        CheckIGTF()

        SumaPagos()
        ' Once the paid total reaches the amount due, focus moves to txtrifcaja.
        If CDbl(lblpagado.Text) >= CDbl(lblfinal.Text) Then txtrifcaja.Focus()
    End Sub
    ''' <summary>
    ''' Resets the amount labels to zero formatted with decTot decimals, unchecks IGTF and reloads
    ''' the amount due from the sales form's total. lblpm0-2 get a plain 0 rather than formatted
    ''' text. lblpayprev is not reset, so it still counts in SumaPagos after a clear.
    ''' </summary>
    Public Sub ClearPagos()
        lblcash.Text = My_Formati(0, decTot, 1)
        lbltdebit.Text = My_Formati(0, decTot, 1)
        lbltdebit0.Text = My_Formati(0, decTot, 1)
        lbltdebit1.Text = My_Formati(0, decTot, 1)
        lbltdebit2.Text = My_Formati(0, decTot, 1)
        lbltcredit.Text = My_Formati(0, decTot, 1)
        lbltcredit0.Text = My_Formati(0, decTot, 1)
        lbltcredit1.Text = My_Formati(0, decTot, 1)
        lbltcredit2.Text = My_Formati(0, decTot, 1)
        lblutilizado.Text = My_Formati(0, decTot, 1)
        lblafav1.Text = My_Formati(0, decTot, 1)
        lblafav2.Text = My_Formati(0, decTot, 1)
        lblafav3.Text = My_Formati(0, decTot, 1)
        lblpmovil.Text = My_Formati(0, decTot, 1)
        lblpm1.Text = 0
        lblpm0.Text = 0
        lblpm2.Text = 0
        lblcheque.Text = My_Formati(0, decTot, 1)
        lblotros.Text = My_Formati(0, decTot, 1)
        lblinternacional.Text = My_Formati(0, decTot, 1)
        lblotro1.Text = My_Formati(0, decTot, 1)
        lblotro2.Text = My_Formati(0, decTot, 1)
        lblreteniva.Text = My_Formati(0, decTot, 1)
        lblespecial.Text = My_Formati(0, decTot, 1)
        lblespecial1.Text = My_Formati(0, decTot, 1)
        lblespecial2.Text = My_Formati(0, decTot, 1)
        lblpagado.Text = My_Formati(0, decTot, 1)
        lblcambio.Text = My_Formati(0, decTot, 1)
        lblcaligtf.Text = My_Formati(0, decTot, 1)
        lbltotigtf.Text = My_Formati(0, decTot, 1)
        ' Setting CheckState raises CheckedChanged, but that handler only acts when the box has
        ' focus, so this reset normally does not recompute IGTF.
        chkcalcularigt.CheckState = CheckState.Unchecked
        lblfinal.Text = ventas.lbltotalventa.Text
        InformaCambioOtrasMonedas()
    End Sub
    ''' <summary>
    ''' Clears the detail texts and Tags handed to the payment dialogs and marks that no method was
    ''' chosen. Tag 0 is also the cash code.
    ''' </summary>
    Public Sub ClearParametros()
        lbldet_tdebit.Text = ""
        lbldet_tcredit.Text = ""
        lbldet_especial.Text = ""
        lbldet_otrnacional.Text = ""
        lbldet_internacional.Text = ""
        lbldet_cheques.Text = ""
        lbldet_pmovil.Text = ""

        lbltdebit.Tag = ""
        lbltcredit.Tag = ""
        lblespecial.Tag = ""
        lblotros.Tag = ""
        lblinternacional.Tag = ""
        lblcheque.Tag = ""
        lblpmovil.Tag = ""
        lblreteniva.Tag = ""

        LblUltimoPago.Text = "Sin pago seleccionado"
        LblUltimoPago.Tag = 0
    End Sub
    ''' <summary>
    ''' Works only from label values. For a cash sale it counts the non-zero methods and names the
    ''' method in lblpgo. It then totals eleven amount labels into lblpagado and compares that with
    ''' lblfinal.
    ''' </summary>
    Public Sub SumaPagos()
        lblpgo.BackColor = Color.Gray
        ' Counts methods with a positive amount. lblutilizado and lblpayprev both count, each
        ' under name code 7.
        Dim contis As Integer = 0
        pict1.Image = My.Resources._error
        '---
        SumaSaldosafav()
        '---
        If lbltipodevenTa.Text = "Venta de Contado" Then
            If CDbl(lblcash.Text) > 0 Then
                lblpgo.Text = bralania.DevMedioPagoSTR(1)
                contis += 1
            End If
            If CDbl(lbltdebit.Text) > 0 Then
                lblpgo.Text = bralania.DevMedioPagoSTR(2)
                contis += 1
            End If
            If CDbl(lbltcredit.Text) > 0 Then
                lblpgo.Text = bralania.DevMedioPagoSTR(3)
                contis += 1
            End If
            If CDbl(lblotros.Text) > 0 Then
                lblpgo.Text = bralania.DevMedioPagoSTR(4)
                contis += 1
            End If
            If CDbl(lblinternacional.Text) > 0 Then
                lblpgo.Text = bralania.DevMedioPagoSTR(12)
                contis += 1
            End If
            If CDbl(lblespecial.Text) > 0 Then '"Efectivo Divisas"
                lblpgo.Text = bralania.DevMedioPagoSTR(5)
                contis += 1
            End If
            If CDbl(lblcheque.Text) > 0 Then
                lblpgo.Text = bralania.DevMedioPagoSTR(6)
                contis += 1
            End If
            If CDbl(lblutilizado.Text) > 0 Then
                lblpgo.Text = bralania.DevMedioPagoSTR(7)
                contis += 1
            End If
            If CDbl(lblpmovil.Text) > 0 Then
                lblpgo.Text = bralania.DevMedioPagoSTR(9)
                contis += 1
            End If
            If CDbl(lblpayprev.Text) > 0 Then
                lblpgo.Text = bralania.DevMedioPagoSTR(7)
                contis += 1
            End If
            If CDbl(lblreteniva.Text) > 0 Then
                lblpgo.Text = bralania.DevMedioPagoSTR(8)
                contis += 1
            End If
            ' Example: cash 50 and debit 50 give contis 2 and the mixed name (code 10). Debit
            ' alone shows its own name (code 2). No amount at all gives code 20 on a red
            ' background.
            If contis = 0 Then
                lblpgo.Text = bralania.DevMedioPagoSTR(20)
                lblpgo.BackColor = Color.Red
            ElseIf contis > 1 Then
                lblpgo.Text = bralania.DevMedioPagoSTR(10)
            End If
        Else
            ' Any sale type other than "Venta de Contado" wipes the entered amounts and shows name
            ' code 0 with the accept icon. The sum below then only picks up lblpayprev.
            ClearPagos()
            lblpgo.Text = bralania.DevMedioPagoSTR(0)
            pict1.Image = My.Resources.accept
        End If
        ' The code is recovered from the displayed name, so lblpgo.Tag follows whichever branch
        ' above set the text last.
        lblpgo.Tag = bralania.DevMedioPagpINT(lblpgo.Text)

        ' Adds the same eleven labels counted above. Sub-labels such as lblafav1-3 and
        ' lbltdebit0-2 are not part of the sum.
        Dim sumi As Double = CDbl(lblcash.Text) + CDbl(lbltdebit.Text) + CDbl(lbltcredit.Text) + CDbl(lblutilizado.Text) + CDbl(lblpayprev.Text) + _
        CDbl(lblcheque.Text) + CDbl(lblotros.Text) + CDbl(lblreteniva.Text) + CDbl(lblespecial.Text) + CDbl(lblpmovil.Text) + _
        CDbl(lblinternacional.Text)
        lblpagado.Text = My_Formati(sumi, decTot, 1)
        '----VUELTO O CAMBIO
        lblcambio.Text = My_Formati(CDbl(lblpagado.Text) - CDbl(lblfinal.Text), decTot, 1)

        ' Example: lblfinal 100 with 80 paid gives lblcambio -20, shown as 20 under "Falta" in
        ' red. Paying 120 shows 20 of change in green, and an exact match shows no change. pict1
        ' ends with the accept icon whenever the payment is not short.
        If CDbl(lblpagado.Text) < CDbl(lblfinal.Text) Then
            lbldetcambio.Text = "Falta " & Mone.ToString
            lblcambio.Text = My_Formati(Math.Abs(CDbl(lblcambio.Text)), decTot, 1)
            lblcambio.BackColor = Color.Red
            lblcambio.ForeColor = Color.White
            pict1.Image = My.Resources._error
        ElseIf CDbl(lblpagado.Text) > CDbl(lblfinal.Text) Then
            lbldetcambio.Text = "Cambio " & Mone.ToString
            pict1.Image = My.Resources.accept
            lblcambio.BackColor = Color.Green
            lblcambio.ForeColor = Color.White
        Else
            lbldetcambio.Text = "Sin Cambio " & Mone.ToString
            pict1.Image = My.Resources.accept
            lblcambio.BackColor = Color.Gainsboro
            lblcambio.ForeColor = Color.Maroon
        End If
        '---imagenes de validacion de descuento y recargo/igtf
        ValidarImagesdescRecIgtf()

        InformaCambioOtrasMonedas()
    End Sub
    ''' <summary>
    ''' Each icon starts cleared, so a discount, surcharge or IGTF that returns to zero loses its
    ''' accept icon.
    ''' </summary>
    Public Sub ValidarImagesdescRecIgtf()
        pidcto.Image = Nothing
        pirecargo.Image = Nothing
        piigtf.Image = Nothing

        If CDbl(lbldesc1.Text) > 0 Then pidcto.Image = My.Resources.accept

        If CDbl(lblrecar.Text) > 0 Then pirecargo.Image = My.Resources.accept

        If CDbl(lbltotigtf.Text) > 0 Then piigtf.Image = My.Resources.accept
    End Sub

    Private Sub chkcalcularigt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkcalcularigt.CheckedChanged
        ' Only focused, user-driven changes recompute IGTF. A programmatic change, such as
        ' ClearPagos unchecking the box, is skipped unless the box holds focus.
        If chkcalcularigt.Focused = True Then
            CheckIGTF()
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Sends the button press to the menu item's Click handler so both run the same code.
        ToolStripMenuItem1.PerformClick()
    End Sub

End Class
