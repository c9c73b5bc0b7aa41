' Recalculates the payment panel of a sale and loads the customer it is charged to. SumaPagos
' walks the payment grid: it totals the amounts, marks the sale as cash or credit, rebuilds the
' IGTF-applicable amount and shows change or the remaining balance in the base currency and in
' Monex1. The discount and surcharge buttons open FrmDesc, then make the sales form re-sum and
' call SumaPagos again so both forms agree. AdjudicarCredito replaces all payment lines with one
' credit line due a number of days after the cash-register date. The customer search fills the
' customer labels from a pipe-separated record or opens the ClienteSet dialog, and LocalCliente
' reruns SumaPagos when it finishes without error.
Partial Public Class PagoNew
    Inherits Form
#Region "IMETODOS DE LA CAJA PARA COMMPLEMNTAR CON MAIN"


    ''' <summary>
    ''' Resets the sale to cash and unlocks customer changes first; the loop below switches back to
    ''' credit and re-locks only if a current row calls for it, so removing such a row undoes its
    ''' effect on the next call.
    ''' </summary>
    Friend Sub SumaPagos()
        deContadoOaCRedito = False
        lbltipodevenTa.Text = "CONTADO"
        BloquearAlCambiarClienteAqui(False)
        ' With rows present, or with the IGTF label not "Total", the IGTF flag and amount are
        ' cleared so the loop rebuilds them from the rows; with no rows and the label "Total", the
        ' previous values are kept.
        If DbPagos.RowCount > 0 Or LblIgtfMUestra.Text <> "Total" Then
            siAplicaIGTFenpagos = False
            MOntoAplicanteIGTF = 0
        End If
        MetValCredit = False
        lblpgo.Text = ""
        Dim I As Integer
        Dim montpo As Double
        MontPo = 0
        Dim MontodelaMontoporaplicarIGTF As Double = 0

        For I = 0 To DbPagos.RowCount - 1
            Dim unmontoformat As Double = 0
            ' A non-numeric amount cell counts as zero; negative amounts still lower the total and
            ' their row is coloured.
            If IsNumeric(DbPagos.Item(4, I).Value) Then unmontoformat = DbPagos.Item(4, I).Value
            montpo += unmontoformat
            If unmontoformat < 0 Then ColorearUnaLinea(DbPagos, I, Color.LightCoral)

            Dim CATEA As Byte = DevCategoriaMedioPagoBYTE(DbPagos.Item(9, I).Value)
            ' Rows in a currency other than Mone add up here; after the loop this sum decides the
            ' payment label when a single row covers the net total.
            If DbPagos.Item(2, I).Value <> Mone.ToString Then MontodelaMontoporaplicarIGTF += unmontoformat
            'NUEVA ZONA DE VALIDACION 23/02/2025
            If CATEA = 0 Then
                deContadoOaCRedito = True
                lbltipodevenTa.Text = "CREDITO"
            End If 'FIN DE LA VALIDACION CREDITO O CONTADO FIN 23/02/2025 
            If CATEA = 5 Then
                If TxtRif.Text <> "" Then BloquearAlCambiarClienteAqui(True)
            End If
            ' Val gives 0 for empty or non-numeric text, so only a positive value in column 26
            ' sets MetValCredit and locks the customer.
            If Val(DbPagos.Item(26, I).Value) > 0 Then
                MetValCredit = True
                BloquearAlCambiarClienteAqui(True)
            End If

            If Val(DbPagos.Item(21, I).Value) > 0 Then
                siAplicaIGTFenpagos = True
                MOntoAplicanteIGTF += unmontoformat
            End If

            ' Leaves the category of the last row in lblpgo; the block after the loop replaces it
            ' when there are several rows.
            lblpgo.Text = DbPagos.Item(9, I).Value
        Next
        ' CheckIGTFNew runs after the loop so it sees the rebuilt IGTF flag and amount.
        If siAplicaIGTFenpagos = False And DbPagos.RowCount > 0 Then LblIgtfMUestra.Text = "Auto"
        CheckIGTFNew()

        ' The label text is converted implicitly, so a non-numeric LblFinal throws here;
        ' RepararValoresNumericos puts 0 in such labels.
        Dim neto As Double = LblFinal.Text
        Dim pagado As Double = montpo
        Dim falta As Double = 0
        Dim Vuelto As Double = 0
        LblPagado.Text = My_Formati(pagado, decTot, 1)
        LblCambioEDIV.Text = ""
        BtnVuelto.Enabled = False
        BtnAfavorCliente.Enabled = False
        ' More than one row gives the mixed category (11). A single row whose foreign-currency
        ' amount reaches the net total gives category 10. Otherwise the last row's category stays.
        If DbPagos.RowCount > 1 Then
            lblpgo.Text = DevCategoriaMedioPagoSTR(11) 'mixto
        Else
            If MontodelaMontoporaplicarIGTF >= neto Then
                lblpgo.Text = DevCategoriaMedioPagoSTR(10)
            End If
        End If


        ' Exact comparison of the two totals. Net 100 and paid 120 give change 20, enable
        ' BtnVuelto, and enable BtnAfavorCliente only when a customer id is loaded. Paid 80 gives
        ' "Falta" 20.
        If pagado > neto Then
            Vuelto = pagado - neto
            LblFalta.Text = My_Formati(Vuelto, decTot, 1)
            BtnVuelto.Enabled = True
            If Val(lblidcl.Text) > 0 Then BtnAfavorCliente.Enabled = True
            Label4.Text = "Vuelto o Cambio"
            Label4.ForeColor = Color.Blue
            LblFaltaE.ForeColor = Color.Blue
            LblFaltaEDIV.ForeColor = Color.Blue
        ElseIf pagado < neto Then
            falta = neto - pagado
            LblFalta.Text = My_Formati(falta, decTot, 1)
            Label4.Text = "Falta"
            Label4.ForeColor = Color.Maroon
            LblFaltaE.ForeColor = Color.Maroon
            LblFaltaEDIV.ForeColor = Color.Maroon
        Else
            LblFalta.Text = My_Formati(0, decTot, 1)
            Label4.Text = "Pago Exacto"
            Label4.ForeColor = Color.Black
            LblFaltaE.ForeColor = Color.Black
            LblFaltaEDIV.ForeColor = Color.Black
        End If

        LblfinalE.Text = Mone.ToString + " " + LblFinal.Text
        LblfinalEDIV.Text = ""
        LblPagadoE.Text = Mone.ToString + " " + LblPagado.Text
        LblPagadoEDIV.Text = ""
        LblFaltaE.Text = Mone.ToString + " " + LblFalta.Text
        LblFaltaEDIV.Text = ""
        ' ValidarDatosINfo reads Label4 and LblFalta, so it has to run after they are set above.
        ValidarDatosINfo()
        ' The Monex1 column converts the already formatted labels with the Monex1 collection rate.
        If PvpEnOtraMOneda Then
            LblfinalEDIV.Text = Monex1.ToString + " " + My_Formati(PriceInDifMoneyDownS(LblFinal.Text, DevMonedaValorcambioDeCobroDBL(Monex1.ToString)), decTot, 1)
            LblPagadoEDIV.Text = Monex1.ToString + " " + My_Formati(PriceInDifMoneyDownS(LblPagado.Text, DevMonedaValorcambioDeCobroDBL(Monex1.ToString)), decTot, 1)
            LblFaltaEDIV.Text = Monex1.ToString + " " + My_Formati(PriceInDifMoneyDownS(LblFalta.Text, DevMonedaValorcambioDeCobroDBL(Monex1.ToString)), decTot, 1)
        End If
    End Sub
    ''' <summary>
    ''' Clears the alternate-currency column and its status icons, then fills and ticks discount,
    ''' surcharge and IGTF when their label is above zero. CDbl throws if any of those labels is not
    ''' numeric.
    ''' </summary>
    Public Sub ValidarDatosINfo()
        LblDctoEDIV.Text = ""
        LblRecargoEDIV.Text = ""
        LblPropinaEDIV.Text = ""
        LblCambioEDIV.Text = ""
        pidcto.Image = Nothing
        pirecargo.Image = Nothing
        pipropinas.Image = Nothing
        piVuelto.Image = Nothing
        piIgtf.Image = Nothing
        If CDbl(lbldesc1.Text) > 0 Then
            LblDctoEDIV.Text = lbldesc1.Text
            pidcto.Image = My.Resources.accept
        End If
        If CDbl(lblrecar.Text) > 0 Then
            LblRecargoEDIV.Text = lblrecar.Text
            pirecargo.Image = My.Resources.accept
        End If
        If CDbl(lbltotigtf.Text) > 0 Then
            piIgtf.Image = My.Resources.accept
        End If
        ' Change is shown only when SumaPagos set this exact caption, so renaming the caption
        ' there breaks this check.
        If Label4.Text = "Vuelto o Cambio" Then
            If CDbl(LblFalta.Text) > 0 Then
                LblCambioEDIV.Text = LblFalta.Text
                piVuelto.Image = My.Resources.accept
            End If
        End If
    End Sub
    ''' <summary>
    ''' Surcharge button, gated by Max_ReC. It opens FrmDesc in mode 0 with a cap of 99, then
    ''' re-sums the sale, copies its values back with IClonInf and recalculates payments.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If Max_ReC = False Then Exit Sub
        SumaPagos()
        ' The surcharge base is the sales subtotal minus its discount and its current surcharge:
        ' subtotal 200, discount 20 and surcharge 0 give 180.
        Dim esto As Double = My_Formati(CDbl(ventas.LBLSUBtotal.Text) - CDbl(ventas.lbldesc.Text) - CDbl(ventas.lblrecarga.Text), decTot, 0)
        FrmDesc.PrepareDescRecarg(0, 99, CDbl(lblrper.Text), DevMonedaID(Mone.ToString), esto, CDbl(lblrecar.Text))
        FrmDesc.ShowDialog()
        ventas.AutosumaFac()
        IClonInf()

        SumaPagos()
    End Sub
    ''' <summary>
    ''' Discount button. A discount is refused once a surcharge exists, and also on top of product
    ''' discounts unless SiDctoGlobalSobreDcTOUni allows it.
    ''' </summary>
    Private Sub BtnDescuento_Click(sender As Object, e As EventArgs) Handles BtnDescuento.Click
        If CDbl(lblrecar.Text) > 0 Then
            MsgBox("¡El descuento debe ir antes del recargo!", vbExclamation + vbOKOnly, "Descuento antes del recargo")
            Exit Sub
        End If

        If SiDctoGlobalSobreDcTOUni = False Then
            If CDbl(ventas.lbldesproTot.Text) > 0 Then
                MsgBox("¡No esta permitido aplicar un descuento Global sobre una venta con descuento por productos ya aplicado!", vbExclamation + vbOKOnly, "Ya existe un descuento por productos en la venta")
                Exit Sub
            End If
        End If
        ' HrespA is set to False first, so only a True set during Seguro(41) lets the discount go
        ' on.
        If MdescU = True Then
            HrespA = False
            Seguro(41, "")
            If HrespA = False Then Exit Sub
        End If
        ' Max_des is passed as the dialog's cap, and a value of 0 or less turns discounts off.
        If Max_des > 0 Then
            SumaPagos()
            FrmDesc.PrepareDescRecarg(1, Max_des, CDbl(lblprd.Text), DevMonedaID(Mone.ToString), CDbl(ventas.LBLSUBtotal.Text), CDbl(lbldesc1.Text))
            FrmDesc.ShowDialog()
            ventas.AutosumaFac()
            IClonInf()
            SumaPagos()
        Else
            MsgBox("¡Los descuentos han sido deshabilitados!", vbExclamation + vbOKOnly, "Porcentaje de descuento = 0")
        End If

        SumaPagos()
    End Sub

    ''' <summary>
    ''' Sets the credit days and due date, then replaces the payments with one credit line. The IGTF
    ''' flag is forced to 1 when the current payments had it, and it is read before
    ''' CargarLineadeCredito clears the grid.
    ''' </summary>
    Friend Sub AdjudicarCredito(nifo As Short, siigtf As Byte)
        LblDaysCredit.Text = nifo
        ' The due date is the cash-register date plus nifo days: 30 days gives a date 30 days
        ' after the register's date.
        lblfechavence.Text = DateAdd(DateInterval.Day, nifo, CDate(eformatTime(Main.LblFecaja.Text)))
        If siAplicaIGTFenpagos Then siigtf = 1
        CargarLineadeCredito(LblFinal.Text, Mone.ToString, siigtf, lblfechavence.Text)
        SumaPagos()
    End Sub
    ''' <summary>
    ''' Clears the grid and adds one row of 27 cells for the full amount. Column 9 gets category 0,
    ''' so SumaPagos treats the sale as credit; column 21 carries siigtf; column 26 is 0, so
    ''' MetValCredit stays off.
    ''' </summary>
    Private Sub CargarLineadeCredito(nMontoPay As Double, nMonedaStr As String, siigtf As Byte, VencimientoStr As String) 'THIS IS A NEW PAGOS
        DbPagos.Rows.Clear()
        Dim unmedioP As Byte = 0
        Dim Mpaystr As String = DevCategoriaMedioPagoSTR(0)
        Dim tasa As Double = DevMonedaValorcambioDeCobroDBL(Monex1.ToString)
        Dim CtaBanco As String = ""
        Dim CatPayid As Byte = 0
        Dim FechaRC As String = Main.LblFecaja.Text
        Dim Hora As String = PrepararFormatoTimeFree(Main.lblhora.Text)
        Dim fechacobradoStr As String = Main.LblFecaja.Text
        Dim EstaChequeado As Boolean = False
        Dim Negativo As String = ""
        If EstaChequeado Then Negativo = "-"
        DbPagos.Rows.Add(Nothing, Mpaystr, nMonedaStr, Negativo + My_Formati(nMontoPay, decTot, 1), Negativo + My_Formati(nMontoPay, decTot, 1), CtaBanco,
                         unmedioP, 0, Val(LblPedidoE.Tag), DevCategoriaMedioPagoSTR(CatPayid), My_Formati(tasa, decTot, 1), FechaRC, Hora,
                         0, EstaChequeado, False, False, fechacobradoStr, 0, "", VencimientoStr, siigtf, 0, False, 0, 0, 0)
        DbPagos.Rows(DbPagos.RowCount - 1).Height = 60

        ' Uses the payment-type icon from the company folder, falls back to the default image, and
        ' leaves the cell empty if loading the image throws.
        Dim pls As String = RutaMain.ToString + EmpFolder + "Servicios\ppayp" + CStr(unmedioP) + ".png"
        Dim plsdefcto As String = RutaLocal.ToString + "Others\xidefault.png"
        Try
            If My.Computer.FileSystem.FileExists(pls) = False Then pls = plsdefcto
            DbPagos.Rows(DbPagos.RowCount - 1).Cells(0).Value = Image.FromFile(pls)
        Catch ex As Exception
            DbPagos.Rows(DbPagos.RowCount - 1).Cells(0).Value = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Delivery-note option. MsgBox returns 7 (vbNo) when the user declines; otherwise
    ''' FacturarLegal runs with mode 2.
    ''' </summary>
    Private Sub Mnuntesi_Click(sender As Object, e As EventArgs) Handles mnuntesi.Click
        If PermiteNTE = False Then Exit Sub
        Dim segu As Short = MsgBox("¿Desea Emitir una nota de Entrega y postergar la facturación?", vbYesNo + vbQuestion, "Facturación Postergada")
        If segu = 7 Then Exit Sub
        FacturarLegal(2)
    End Sub
    ''' <summary>
    ''' Writes 0 into any of these labels whose text is not numeric, so later CDbl and implicit
    ''' conversions on them do not throw.
    ''' </summary>
    Public Sub RepararValoresNumericos()
        If IsNumeric(lblsub.Text) = False Then lblsub.Text = 0
        If IsNumeric(LblFinal.Text) = False Then LblFinal.Text = 0
        If IsNumeric(ventas.lbldpor.Text) = False Then ventas.lbldpor.Text = 0
        If IsNumeric(ventas.lbldesc.Text) = False Then ventas.lbldesc.Text = 0
        If IsNumeric(ventas.lblprr.Text) = False Then ventas.lblprr.Text = 0
        If IsNumeric(ventas.lblrecarga.Text) = False Then ventas.lblrecarga.Text = 0
        If IsNumeric(ventas.lblb1.Text) = False Then ventas.lblb1.Text = 0
        If IsNumeric(ventas.lblb2.Text) = False Then ventas.lblb2.Text = 0
        If IsNumeric(ventas.lblb3.Text) = False Then ventas.lblb3.Text = 0
        If IsNumeric(ventas.lblb4.Text) = False Then ventas.lblb4.Text = 0
        If IsNumeric(ventas.lblex.Text) = False Then ventas.lblex.Text = 0
        If IsNumeric(ventas.lbli1.Text) = False Then ventas.lbli1.Text = 0
        If IsNumeric(ventas.lbli2.Text) = False Then ventas.lbli2.Text = 0
        If IsNumeric(ventas.lbli3.Text) = False Then ventas.lbli3.Text = 0

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        RegresarAVentasToolStripMenuItem.PerformClick()
    End Sub
#End Region
#Region "Buscador de cliente local y remoto"
    Private Sub TxtSearch_TextChanged(sender As Object, e As EventArgs) Handles TxtSearch.TextChanged
    End Sub
    ''' <summary>
    ''' Lets through only digits, ASCII letters, hyphen, Backspace and Enter, and blanks out any
    ''' other key; Enter starts the search.
    ''' </summary>
    Private Sub TxtSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtSearch.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c, ChrW(Keys.Back), ChrW(Keys.Enter), "-"c 'Validando números y signos.
            Case "a"c To "z"c, "A"c To "Z"c 'validando y permitiendo letras de la "a" a la "z" y de la "A" a la "Z".
            Case Else
                e.KeyChar = Nothing 'eliminando el caracter 
        End Select
        If e.KeyChar = Chr(Keys.Enter) Then TxtSEarchKeyPressRemote()
    End Sub
    Private Sub TxtSEarchKeyPressRemote()
        If TxtSearch.Text = "" Then Exit Sub
        ' Skips the search when the text matches the last one resolved through the dialog and a
        ' customer name is already loaded.
        If TxtSearch.Text = TxtSearch.Tag And LblNcliente.Text <> "" Then Exit Sub
        Dim tipoBuscquedaMEtodo As Short = 1
        ' Search method 2 is used when the search mode reads "Membresía", method 1 otherwise.
        If LblPordonde.Text = "Membresía" Then tipoBuscquedaMEtodo = 2
        If LocalCliente(TxtSearch.Text, tipoBuscquedaMEtodo) Then
            ClonarCliente()
            Button1.Focus()
            Exit Sub
        End If
        ' When no local match is found, the dialog opens in mode 2 with the current customer
        ' fields. Afterwards a non-empty name means a customer was loaded, and its text is kept in
        ' Tag.
        ClienteSet.PreparoEntorno(2, TxtSearch.Text, CInt(Val(lblidcl.Text)), LblNcliente.Text, TxtDirv.Text, TxtTelV.Text, LblEmail.Text, Val(LblIdentifica.Text), Val(LblContribuyente.Text), Val(LblJuridico.Text), lblextradatos.Text)
        ClienteSet.ShowDialog()
        'si el cliente existe, pone el foco en el botón
        If LblNcliente.Text <> "" Then
            TxtSearch.Tag = TxtSearch.Text
            Button1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when ObtenerDatosdeClientes returns a record and every field is parsed.
    ''' Empty search text returns False before anything is cleared.
    ''' </summary>
    Friend Function LocalCliente(Bfind As String, Op As Short) As Boolean 'FUNCION DEL LOCAL
        If Bfind = "" Then Return False
        Try
            Dim submito As Boolean = False
            Dim cadena1 As String = ObtenerDatosdeClientes(Bfind, Op)
            ' The customer is cleared before parsing, so an empty result leaves no earlier
            ' customer behind.
            LImpiarCliente()
            If cadena1 <> "" Then
                ' Fields up to index 26 are read, so a record with fewer than 27 fields throws;
                ' the Catch then clears the customer and returns False.
                Dim SplitSTR() As String = Split(cadena1, "|")
                lblidcl.Text = Val(SplitSTR(0))
                LblNcliente.Text = SplitSTR(1)
                TxtRif.Text = SplitSTR(2)
                TxtDirv.Text = SplitSTR(3)
                TxtTelV.Text = SplitSTR(4)
                LblEmail.Text = SplitSTR(5)
                LblIdMembresia.Text = SplitSTR(26)

                Dim deudaos As Double = 0
                Dim afavorA As Double = 0
                Dim afavorB As Double = 0
                Dim afavorC As Double = 0
                Dim limite As Double = 0
                Dim consigna As Double = 0
                ' Balance fields that are not numeric stay at 0.
                If IsNumeric(SplitSTR(6)) Then deudaos = SplitSTR(6)
                If IsNumeric(SplitSTR(7)) Then afavorA = SplitSTR(7)
                If IsNumeric(SplitSTR(8)) Then limite = SplitSTR(8)
                If IsNumeric(SplitSTR(16)) Then consigna = SplitSTR(16)
                If IsNumeric(SplitSTR(24)) Then afavorB = SplitSTR(24)
                If IsNumeric(SplitSTR(25)) Then afavorC = SplitSTR(25)

                lbldeuda1.Text = deudaos
                lblafavorA.Text = afavorA
                lblafavorB.Text = afavorB
                lblafavorC.Text = afavorC
                lblconsigna.Text = consigna
                SumaSaldosafav()

                lblultimafecha.Text = SplitSTR(17)
                lblagente.Text = Val(SplitSTR(18))
                lblsiniva.Text = Val(SplitSTR(13))
                lblfechabloq.Text = SplitSTR(14)
                If lblfechabloq.Text = "Vacio Total" Then lblfechabloq.Text = ""
                lbldespacho.Text = SplitSTR(15)

                ' IlimiteCredit 2 or 3 converts the limit with the Monex1 or Monex2 rate. The
                ' label shows limit minus debt: limit 500 and debt 120 show 380, and with no limit
                ' a debt of 120 shows -120.
                If limite > 0 Then
                    If IlimiteCredit = 2 Then
                        limite = PriceInDifMoneyUPS(limite, DevMonedaValorcambioDeCobroDBL(Monex1.ToString))
                    ElseIf IlimiteCredit = 3 Then
                        limite = PriceInDifMoneyUPS(limite, DevMonedaValorcambioDeCobroDBL(Monex2.ToString))
                    End If
                End If
                lbllimite.Text = My_Formati(limite - deudaos, decTot, 0)
                Dim Activo As Integer = Val(SplitSTR(12))
                ' An inactive customer disables the menu, Button1 and the discount button and
                ' starts Timer1. An active one re-enables them; a positive field 22 only changes
                ' the status text to the expired-documents warning.
                If Activo = 0 Then
                    LblStatus.Text = "¡Cliente Inactivo!"
                    MenuStrip1.Enabled = False
                    Button1.Enabled = False
                    BtnDescuento.Enabled = False
                    Timer1.Enabled = True
                    LblStatus.ForeColor = Color.Red
                Else
                    LblStatus.Text = "Cliente OK"
                    MenuStrip1.Enabled = True
                    Button1.Enabled = True
                    BtnDescuento.Enabled = True
                    Timer1.Enabled = False
                    LblStatus.ForeColor = Color.YellowGreen
                    If Val(SplitSTR(22)) > 0 Then
                        LblStatus.Text = "¡Cliente con DOC Vencidos!"
                        LblStatus.ForeColor = Color.Red
                    End If
                End If
                lblextradatos.Text = SplitSTR(23)
                LblJuridico.Text = Val(SplitSTR(9))
                LblIdentifica.Text = Val(SplitSTR(10))
                LblContribuyente.Text = Val(SplitSTR(11))
                lblvendId.Text = 0
                ' The salesperson id comes from field 19 only when field 21 is exactly 1, and
                ' salesperson settings are re-evaluated only for a positive id.
                If Val(SplitSTR(21)) = 1 Then lblvendId.Text = Val(SplitSTR(19))
                If Val(lblvendId.Text) > 0 Then ReevaluarCosasdeVendedores()
                LblIdMembresia.Text = SplitSTR(26)
                submito = True
            End If
            ' Recalculates payments whether or not a record was found, so the customer lock and
            ' totals follow the loaded customer.
            SumaPagos()
            Return submito
        Catch ex As Exception
            LImpiarCliente()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns every customer field to 0 or empty and recomputes the credit-in-favour total after
    ''' the balances are zeroed.
    ''' </summary>
    Public Sub LImpiarCliente()
        lblidcl.Text = 0
        LblNcliente.Text = ""
        TxtDirv.Text = ""
        TxtTelV.Text = ""
        LblEmail.Text = ""
        LblIdentifica.Text = 0
        LblJuridico.Text = 0
        LblContribuyente.Text = 0
        TxtRif.Text = ""
        TxtRif.Tag = ""
        lblultimafecha.Text = ""
        lblagente.Text = 0
        lbllimitarprecio.Text = 0
        lblsiniva.Text = 0
        lblextradatos.Text = ""
        LblStatus.Text = "Ningún Cliente"
        LblIdMembresia.Text = 0
        lbldeuda1.Text = 0
        lblafavorA.Text = 0
        lblafavorB.Text = 0
        lblafavorC.Text = 0
        lblconsigna.Text = 0
        SumaSaldosafav()
        lblfechabloq.Text = ""
        lbldespacho.Text = ""
        lblvendId.Text = 0
        lbllimite.Text = 0
        lbllimitarprecio.Text = 0
    End Sub

#End Region

End Class
