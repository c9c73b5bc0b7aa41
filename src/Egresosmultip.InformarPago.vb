' Tallies the payment rows in the grid db1 into per-method, per-currency totals and reference
' text, opens the dialog for a chosen payment method, and checks whether an amount exceeds the
' available balance. ObtenerValoresRellenos clears saldoschange and DetalleSaldos before refilling
' them, so each call rebuilds the totals instead of adding to earlier ones. InformarPago reads
' amounts from labels, configures one dialog, shows it modally, and then calls SumaPagos.
' IsInsuficienteSaldo reads the same grid and compares the matched total with lblsaldoMain, unless
' cmborigenaldo holds one of two exempt values.
Partial Public Class Egresosmultip
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 1 of each row is matched against a method label from DevMedioPagoSTR, a space, and a
    ''' currency name. Only the first matching branch adds to the totals, and rows that match
    ''' nothing are ignored.
    ''' </summary>
    Public Sub ObtenerValoresRellenos()
        Dim tuts As Integer, tutsflo As Integer
        ' Every slot is zeroed first, so a slot whose method has no rows ends at 0 and not at a
        ' stale value.
        tutsflo = UBound(saldoschange, 1)
        For tuts = 0 To tutsflo
            saldoschange(tuts) = 0
        Next
        tutsflo = UBound(DetalleSaldos)
        For tuts = 0 To tutsflo
            DetalleSaldos(tuts) = ""
        Next
        tuts = 0
        For tuts = 0 To db1.Rows.Count - 1
            ' Cash in Mone sums column 4 only. For example, two rows with column 4 values 100 and
            ' 50 leave saldoschange(0) at 150, and no reference text is kept.
            If db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(1) + " " + Mone.ToString Then ' EFECTIVO MONEDA
                saldoschange(0) += CDbl(db1.Item(4, tuts).Value)
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(1) + " " + Monex1.ToString Then ' EFECTIVO $  
                saldoschange(1) = saldoschange(1) + CDbl(db1.Item(4, tuts).Value)
                ' Column 8 is appended with no separator, so the detail is one run-on string per
                ' method group.
                DetalleSaldos(3) = DetalleSaldos(3) & db1.Item(8, tuts).Value
                ' Slot 15 adds column 5 from both the Monex1 and the Monex2 cash rows.
                saldoschange(15) += CDbl(db1.Item(5, tuts).Value)
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(1) + " " + Monex2.ToString Then ' EFECTIVO Monex2  
                saldoschange(2) = saldoschange(2) + CDbl(db1.Item(4, tuts).Value)
                DetalleSaldos(3) = DetalleSaldos(3) & db1.Item(8, tuts).Value
                saldoschange(15) += CDbl(db1.Item(5, tuts).Value)

                '////CHEQUE MONEDA
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(6) + " " + Mone.ToString Then ' CHEQUE  
                saldoschange(3) = saldoschange(3) + CDbl(db1.Item(4, tuts).Value)
                DetalleSaldos(4) = DetalleSaldos(4) & db1.Item(8, tuts).Value
                '////CHEQUE MONEDA


                '////TARJETA DEBITO
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(2) + " " + Mone.ToString Then 'TARJETA DE DEBITO MONEDA
                ' Card, transfer and mobile-payment rows take the amount from column 9 for Mone,
                ' 10 for Monex1 and 11 for Monex2, while cash and cheque rows use column 4.
                saldoschange(4) = saldoschange(4) + CDbl(db1.Item(9, tuts).Value)
                DetalleSaldos(0) = DetalleSaldos(0) & db1.Item(8, tuts).Value
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(2) + " " + Monex1.ToString Then 'TARJETA DE DEBITO $
                saldoschange(5) = saldoschange(5) + CDbl(db1.Item(10, tuts).Value)
                DetalleSaldos(0) = DetalleSaldos(0) & db1.Item(8, tuts).Value
                ' Slot 16 adds column 5 for foreign-currency debit card rows only. Credit cards,
                ' transfers and mobile payments use slots 17, 18 and 25 in the same way.
                saldoschange(16) += CDbl(db1.Item(5, tuts).Value)
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(2) + " " + Monex2.ToString Then 'TARJETA DE DEBITO Monex2
                saldoschange(6) = saldoschange(6) + CDbl(db1.Item(11, tuts).Value)
                DetalleSaldos(0) = DetalleSaldos(0) & db1.Item(8, tuts).Value
                saldoschange(16) += CDbl(db1.Item(5, tuts).Value)

                '++++TARJetA DE CREDITO
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(3) + " " + Mone.ToString Then 'TARJETA DE CREDITO MONEDA
                saldoschange(7) = saldoschange(7) + CDbl(db1.Item(9, tuts).Value)
                DetalleSaldos(1) = DetalleSaldos(1) & db1.Item(8, tuts).Value
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(3) + " " + Monex1.ToString Then 'TARJETA DE CREDITO $
                saldoschange(8) = saldoschange(8) + CDbl(db1.Item(10, tuts).Value)
                DetalleSaldos(1) = DetalleSaldos(1) & db1.Item(8, tuts).Value
                saldoschange(17) += CDbl(db1.Item(5, tuts).Value)
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(3) + " " + Monex2.ToString Then 'TARJETA DE CREDITO Monex2
                saldoschange(9) = saldoschange(9) + CDbl(db1.Item(11, tuts).Value)
                DetalleSaldos(1) = DetalleSaldos(1) & db1.Item(8, tuts).Value
                saldoschange(17) += CDbl(db1.Item(5, tuts).Value)


                '///TRANSFERENCIA
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(4) + " " + Mone.ToString Then 'TRansferencia
                ' Transfers in all three currencies append their column 8 text to
                ' DetalleSaldos(2).
                saldoschange(10) = saldoschange(10) + CDbl(db1.Item(9, tuts).Value)
                DetalleSaldos(2) = DetalleSaldos(2) & db1.Item(8, tuts).Value
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(4) + " " + Monex1.ToString Then 'TRansferencia
                saldoschange(11) = saldoschange(11) + CDbl(db1.Item(10, tuts).Value)
                DetalleSaldos(2) = DetalleSaldos(2) & db1.Item(8, tuts).Value
                saldoschange(18) += CDbl(db1.Item(5, tuts).Value)
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(4) + " " + Monex2.ToString Then  'TRansferencia
                saldoschange(12) = saldoschange(12) + CDbl(db1.Item(11, tuts).Value)
                DetalleSaldos(2) = DetalleSaldos(2) & db1.Item(8, tuts).Value
                saldoschange(18) += CDbl(db1.Item(5, tuts).Value)

                '/// PAGO MOVIL 
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(9) + " " + Mone.ToString Then 'PAGO MOVIL MONEDA
                ' Mobile payments use slots 22 to 24 because slots 19 to 21 are already used by
                ' method 7 below.
                saldoschange(22) = saldoschange(22) + CDbl(db1.Item(9, tuts).Value)
                DetalleSaldos(5) = DetalleSaldos(5) & db1.Item(8, tuts).Value
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(9) + " " + Monex1.ToString Then 'PAGO MOVIl Monex1
                saldoschange(23) = saldoschange(23) + CDbl(db1.Item(10, tuts).Value)
                DetalleSaldos(5) = DetalleSaldos(5) & db1.Item(8, tuts).Value
                saldoschange(25) += CDbl(db1.Item(5, tuts).Value)
            ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(9) + " " + Monex2.ToString Then 'PAGO MOVIL Monex2
                saldoschange(24) = saldoschange(24) + CDbl(db1.Item(11, tuts).Value)
                DetalleSaldos(5) = DetalleSaldos(5) & db1.Item(8, tuts).Value
                saldoschange(25) += CDbl(db1.Item(5, tuts).Value)

            Else
                ' Retention labels are built from fixed text plus IVApais or "ISLR" and Mone. Both
                ' kinds add into slot 13, so that slot holds their combined total.
                If db1.Item(1, tuts).Value = "Retenciones de " + IVApais.ToString + " " + Mone.ToString Then
                    saldoschange(13) += CDbl(db1.Item(4, tuts).Value)
                ElseIf db1.Item(1, tuts).Value = "Retenciones de ISLR " + Mone.ToString _
                    Then

                    saldoschange(13) = saldoschange(13) + CDbl(db1.Item(4, tuts).Value)
                ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(7) + " " + Mone.ToString Then 'Banplus MONEDA
                    ' Method 7 takes column 4 in every currency, and column 5 from all three
                    ' currency rows, Mone included, adds into slot 19.
                    saldoschange(14) = saldoschange(14) + CDbl(db1.Item(4, tuts).Value)
                    saldoschange(19) = saldoschange(19) + CDbl(db1.Item(5, tuts).Value)
                ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(7) + " " + Monex1.ToString Then ' BANPLUS $  
                    saldoschange(20) = saldoschange(20) + CDbl(db1.Item(4, tuts).Value)
                    saldoschange(19) = saldoschange(19) + CDbl(db1.Item(5, tuts).Value)
                ElseIf db1.Item(1, tuts).Value = Esther.DevMedioPagoSTR(7) + " " + Monex2.ToString Then ' BANPLUS Monex2  
                    saldoschange(21) = saldoschange(21) + CDbl(db1.Item(4, tuts).Value)
                    saldoschange(19) = saldoschange(19) + CDbl(db1.Item(5, tuts).Value)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' ilo selects the dialog. Values with no branch, such as 5 or 11, open nothing and go straight
    ''' to SumaPagos. CDbl throws on a non-numeric label, while Val turns one into 0.
    ''' </summary>
    Private Sub InformarPago(ilo As Short)
        If ilo = 0 Then 'efectivo moneda
            ' Cash in Mone passes lblfalta, the remaining amount, where the other checkpaid calls
            ' pass lblfinal.
            checkpaid.GetInfoPaid(ilo, 2, False, "", CDbl(lblfalta.Text), Esther.DevMedioPagoSTR(1), 0)
            checkpaid.ShowDialog()
        ElseIf ilo = 1 Then 'efectivo $
            ' The Monex1 and Monex2 cash calls differ only in the last argument, 1 or 2.
            tpay_moneydif.SerieAcciLocalDepTrans(3, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_todos.Text, 1)
            tpay_moneydif.ShowDialog()
        ElseIf ilo = 2 Then 'efectivo Monex2
            tpay_moneydif.SerieAcciLocalDepTrans(3, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_todos.Text, 2)
            tpay_moneydif.ShowDialog()
        ElseIf ilo = 3 Then '00 ID tarjetas de débito moneda
            ' The first argument, 0 or 1, is all that separates debit in Mone from debit in the
            ' foreign currency.
            Tpay_CardsAll.SerieAccionesLocales(0, 3, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_todos.Text, Val(lblentraosale.Text), Val(lblsienlaceVpos.Text), MaintasaA)
            Tpay_CardsAll.ShowDialog()
        ElseIf ilo = 4 Then '00ID tarjetas de débito $
            Tpay_CardsAll.SerieAccionesLocales(1, 3, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_todos.Text, Val(lblentraosale.Text), Val(lblsienlaceVpos.Text), MaintasaA)
            Tpay_CardsAll.ShowDialog()
        ElseIf ilo = 6 Then 'banplus moneda
            checkpaid.GetInfoPaid(ilo, 2, False, "", CDbl(lblfinal.Text), Esther.DevMedioPagoSTR(7), 0)
            checkpaid.ShowDialog()
        ElseIf ilo = 7 Then 'cheque moneda
            ' lblpgo is set before the dialog opens, so the dialog's work sees the method name
            ' already in place.
            lblpgo.Text = Esther.DevMedioPagoSTR(6)
            tpay_cheque.SerieAccionesLocales(3, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_todos.Text)
            tpay_cheque.ShowDialog()
        ElseIf ilo = 8 Then 'Transferencias moneda 
            lblpgo.Text = Esther.DevMedioPagoSTR(4)
            ' Transfers pass this form's Name and LBLTIPO, and the second argument, 0 or 1,
            ' separates ilo 8 from ilo 9.
            tpay_others.SerieAcciLocalDepTrans(Me.Name, 0, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), 0, lbldet_todos.Text, LBLTIPO.Text, Val(lblsienlaceVpos.Text), MaintasaA)
            tpay_others.ShowDialog()
        ElseIf ilo = 9 Then 'Transferencias moneda 
            lblpgo.Text = Esther.DevMedioPagoSTR(4)
            tpay_others.SerieAcciLocalDepTrans(Me.Name, 1, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), 0, lbldet_todos.Text, LBLTIPO.Text, Val(lblsienlaceVpos.Text), MaintasaA)
            tpay_others.ShowDialog()
        ElseIf ilo = 10 Then 'Pago Movil moneda 
            ' Mobile payment also passes the Monex1 exchange rate from
            ' DevMonedaValorcambioDeCobroDBL.
            Tpay_pmovil.SerieAccionesLocales(2, 0, CDbl(lblfinal.Text), CDbl(lblpagado.Text), lbldet_todos.Text, 0,
                                             Val(lblsienlaceVpos.Text), DevMonedaValorcambioDeCobroDBL(Monex1.ToString))
            Tpay_pmovil.ShowDialog()
        ElseIf ilo = 12 Then 'Pasarela de pagos
            ' ilo 6, 12 and 13 use the same method label and differ only in the last argument: 0,
            ' 1 or 2.
            checkpaid.GetInfoPaid(ilo, 2, False, "", CDbl(lblfinal.Text), Esther.DevMedioPagoSTR(7), 1)
            checkpaid.ShowDialog()
        ElseIf ilo = 13 Then 'mercantil moneda
            checkpaid.GetInfoPaid(ilo, 2, False, "", CDbl(lblfinal.Text), Esther.DevMedioPagoSTR(7), 2)
            checkpaid.ShowDialog()
        End If
        ' Because ShowDialog is modal, SumaPagos runs after the dialog closes, and it runs even
        ' when no branch matched.
        Call SumaPagos()
    End Sub
    ''' <summary>
    ''' Returns True when ecod is empty. Otherwise it adds column 4 of every row whose columns 0 and
    ''' 1 equal ecod and ecod1.
    ''' </summary>
    Private Function IsInsuficienteSaldo(ByVal ecod As String, ecod1 As String, emonto As Double) As Boolean
        IsInsuficienteSaldo = False
        If ecod = "" Then
            Return True
        End If
        Dim tuts As Integer = Nothing, saldotmp As Double = 0,
            saldo As Short = 0
        For tuts = 0 To db1.Rows.Count - 1
            If db1.Item(0, tuts).Value = ecod And db1.Item(1, tuts).Value = ecod1 Then
                saldotmp += CDbl(db1.Item(4, tuts).Value)
            End If
        Next
        '++++++++++++++++++++++ SE USA PARA QUE PERMITA PAGOS EN DOLAR DE LAS RETENCIONES DE IVA
        saldo = 0
        ' saldo counts the exempt origins. "No Determinado" or "Retenciones" make it nonzero and
        ' skip the balance test, so such payments return False.
        If cmborigenaldo.Text = "No Determinado" Then
            saldo += 1
        End If
        If cmborigenaldo.Text = "Retenciones" Then
            saldo += 1
        End If
        If saldo = 0 Then
            ' The label text is converted implicitly for the comparison. For example, with
            ' saldotmp 80, emonto 30 and the label "100", 110 > 100 gives True, and with emonto 20
            ' the result stays False.
            If saldotmp + emonto > lblsaldoMain.Text Then
                IsInsuficienteSaldo = True
            End If
        End If
    End Function
End Class
