' Recalculates the five sale-price tiers of a purchase form and deletes a stored purchase.
' CalculoPreciosVenta reads the cost, the tax rate and the pack quantity from the form's controls.
' Depending on the mode chosen in cmbmelocambia, it either derives each tier's taxed price from
' its profit percentage or derives the percentage from a typed price. It also shows each price
' converted through the exchange value picked by lblmonedasem. deletecompras checks the purchase's
' applied and editing state, asks for confirmation and passes through Seguro, which must leave
' HrespA True, before running SQL deletes through CrearVarios. After a successful delete it
' removes the related records and file, resets the form and reloads the current month's purchase
' list.
Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exits without changes unless the cost is a positive number and both the tax label and the
    ''' mode combo hold text. The five tiers are handled independently, each in the same pattern;
    ''' tier five is the pack price, whose cost is the unit cost times the pack quantity.
    ''' </summary>
    Public Sub CalculoPreciosVenta()
        If IsNumeric(lblCostoOtrMoney.Text) = False Then Exit Sub
        If lblCostoOtrMoney.Text <= 0 Then Exit Sub
        If lblivapventa.Text = "" Then Exit Sub
        If cmbmelocambia.Text = "" Then Exit Sub
        ' Pack quantity used only by tier five; if lblqtyempaque is not numeric it stays 0, which
        ' makes the cost passed for tier five zero.
        Dim qtmpaque As Double = 0
        If IsNumeric(lblqtyempaque.Text) = True Then
            qtmpaque = lblqtyempaque.Text
        End If

        ' Tax rate in percent; it stays 0 when yesIva is False, so the multiplier below becomes 1
        ' and prices carry no tax.
        Dim ivituu As Double = 0
        If yesIva = True Then
            ivituu = txteiva1.Text
        End If
        ' In this mode the percentages are inputs and the prices are outputs; the Else branch runs
        ' the reverse calculation.
        If cmbmelocambia.Text = "Definiendo el Porcentaje de Ganancia" Then

            ' Decimal separators are normalized by Reemplazardecimales before the numeric check. A
            ' non-numeric percentage resets the percentage, the price and the converted price to
            ' 0, so the comparison below always has a number.
            txtpr1.Text = Reemplazardecimales(txtpr1.Text)
            If IsNumeric(txtpr1.Text) = False Then
                txtpr1.Text = 0
                txtprecio1.Text = 0
                lblpreciop1.Text = 0
            End If


            ' Only a positive percentage produces a price; zero or a negative value leaves the
            ' price at 0.
            If txtpr1.Text > 0 Then
                ' The tax multiplier is built as text: a rate of 16 formats as "16.00" or
                ' "16,00", the separator is dropped, and Val reads "1.1600" as 1.16; 12.5 gives
                ' 1.125 and no tax gives 1. This holds only for rates below 100.
                txtprecio1.Text = My_Formati(DevPrecioVal(lblCostoOtrMoney.Text, txtpr1.Text, "+"c) * Val("1." & Replace(Replace(Format(ivituu, "00.00"), ",", ""), ".", "")), decTot, 0)

                ' The converted price is computed from the text just written to txtprecio1, so it
                ' uses the value already formatted with decTot decimals. The exchange value comes
                ' from the currency selected by the number in lblmonedasem.
                lblpreciop1.Text = My_Formati(PriceInDifMoneyUPS(txtprecio1.Text, DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)

            Else
                txtprecio1.Text = 0
            End If


            txtpr2.Text = Reemplazardecimales(txtpr2.Text)
            If IsNumeric(txtpr2.Text) = False Then
                txtpr2.Text = 0
                txtprecio2.Text = 0
                lblpreciop2.Text = 0
            End If
            ' Tiers two to four repeat tier one with their own controls and the same tax
            ' multiplier.
            If txtpr2.Text > 0 Then
                txtprecio2.Text = My_Formati(DevPrecioVal(lblCostoOtrMoney.Text, txtpr2.Text, "+"c) * Val("1." & Replace(Replace(Format(ivituu, "00.00"), ",", ""), ".", "")), decTot, 0)
                lblpreciop2.Text = My_Formati(PriceInDifMoneyUPS(txtprecio2.Text, DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)

            Else
                txtprecio2.Text = 0
            End If


            txtpr3.Text = Reemplazardecimales(txtpr3.Text)
            If IsNumeric(txtpr3.Text) = False Then
                txtpr3.Text = 0
                txtprecio3.Text = 0
                lblpreciop3.Text = 0
            End If
            If txtpr3.Text > 0 Then
                txtprecio3.Text = My_Formati(DevPrecioVal(lblCostoOtrMoney.Text, txtpr3.Text, "+"c) * Val("1." & Replace(Replace(Format(ivituu, "00.00"), ",", ""), ".", "")), decTot, 0)
                lblpreciop3.Text = My_Formati(PriceInDifMoneyUPS(txtprecio3.Text, DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)

            Else
                txtprecio3.Text = 0
            End If


            txtpr4.Text = Reemplazardecimales(txtpr4.Text)
            If IsNumeric(txtpr4.Text) = False Then
                txtpr4.Text = 0
                txtprecio4.Text = 0
                lblpreciop4.Text = 0
            End If
            If txtpr4.Text > 0 Then
                txtprecio4.Text = My_Formati(DevPrecioVal(lblCostoOtrMoney.Text, txtpr4.Text, "+"c) * Val("1." & Replace(Replace(Format(ivituu, "00.00"), ",", ""), ".", "")), decTot, 0)
                lblpreciop4.Text = My_Formati(PriceInDifMoneyUPS(txtprecio4.Text, DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)

            Else
                txtprecio4.Text = 0
            End If

            txtpr5.Text = Reemplazardecimales(txtpr5.Text)
            If IsNumeric(txtpr5.Text) = False Then
                txtpr5.Text = 0
                txtprecio5.Text = 0
                lblpreciop5.Text = 0
            End If
            If txtpr5.Text > 0 Then
                ' Tier five prices a whole pack: a cost of 2.50 with qtmpaque 12 gives a base of
                ' 30 before the percentage and tax are applied.
                txtprecio5.Text = My_Formati(DevPrecioVal(lblCostoOtrMoney.Text * qtmpaque, txtpr5.Text, "+"c) * Val("1." & Replace(Replace(Format(ivituu, "00.00"), ",", ""), ".", "")), decTot, 0)
                lblpreciop5.Text = My_Formati(PriceInDifMoneyUPS(txtprecio5.Text, DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)

            Else
                txtprecio5.Text = 0
            End If


        Else 'si hay que calcular Aqui el porcentaje de ganancia puesto que se definió el precio de venta

            ' Reverse mode: the typed taxed price is normalized and validated the same way the
            ' percentages were above.
            txtprecio1.Text = Reemplazardecimales(txtprecio1.Text)
            If IsNumeric(txtprecio1.Text) = False Then
                txtprecio1.Text = 0
                txtpr1.Text = 0
                lblpreciop1.Text = 0
            End If

            ' The converted price is refreshed whether or not the price is positive, replacing the
            ' zero set just above for invalid input.
            lblpreciop1.Text = My_Formati(PriceInDifMoneyUPS(txtprecio1.Text, DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)

            If txtprecio1.Text > 0 Then

                ' Removes tax with the same text-built multiplier used in the other mode. A price
                ' of 116 with a rate of 16 gives 100 before tax, which DevPorcent then relates to
                ' the cost to produce the percentage.
                Dim preciojj As Double = txtprecio1.Text / Val("1." & Replace(Replace(Format(ivituu, "00.00"), ",", ""), ".", ""))

                txtpr1.Text = DevPorcent(lblCostoOtrMoney.Text, preciojj)
            Else
                txtpr1.Text = 0
            End If


            txtprecio2.Text = Reemplazardecimales(txtprecio2.Text)
            If IsNumeric(txtprecio2.Text) = False Then
                txtprecio2.Text = 0
                txtpr2.Text = 0
                lblpreciop2.Text = 0
            End If

            lblpreciop2.Text = My_Formati(PriceInDifMoneyUPS(txtprecio2.Text, DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)

            If txtprecio2.Text > 0 Then


                Dim preciojj As Double = txtprecio2.Text / Val("1." & Replace(Replace(Format(ivituu, "00.00"), ",", ""), ".", ""))

                txtpr2.Text = DevPorcent(lblCostoOtrMoney.Text, preciojj)
            Else
                txtpr2.Text = 0
            End If


            txtprecio3.Text = Reemplazardecimales(txtprecio3.Text)
            If IsNumeric(txtprecio3.Text) = False Then
                txtprecio3.Text = 0
                txtpr3.Text = 0
                lblpreciop3.Text = 0
            End If

            lblpreciop3.Text = My_Formati(PriceInDifMoneyUPS(txtprecio3.Text, DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)

            If txtprecio3.Text > 0 Then


                Dim preciojj As Double = txtprecio3.Text / Val("1." & Replace(Replace(Format(ivituu, "00.00"), ",", ""), ".", ""))

                txtpr3.Text = DevPorcent(lblCostoOtrMoney.Text, preciojj)
            Else
                txtpr3.Text = 0
            End If


            txtprecio4.Text = Reemplazardecimales(txtprecio4.Text)
            If IsNumeric(txtprecio4.Text) = False Then
                txtprecio4.Text = 0
                txtpr4.Text = 0
                lblpreciop4.Text = 0
            End If

            lblpreciop4.Text = My_Formati(PriceInDifMoneyUPS(txtprecio4.Text, DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)

            If txtprecio4.Text > 0 Then

                Dim preciojj As Double = txtprecio4.Text / Val("1." & Replace(Replace(Format(ivituu, "00.00"), ",", ""), ".", ""))

                txtpr4.Text = DevPorcent(lblCostoOtrMoney.Text, preciojj)
            Else
                txtpr4.Text = 0
            End If

            txtprecio5.Text = Reemplazardecimales(txtprecio5.Text)
            If IsNumeric(txtprecio5.Text) = False Then
                txtprecio5.Text = 0
                txtpr5.Text = 0
                lblpreciop5.Text = 0
            End If

            lblpreciop5.Text = My_Formati(PriceInDifMoneyUPS(txtprecio5.Text, DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)

            If txtprecio5.Text > 0 Then


                Dim preciojj As Double = txtprecio5.Text / Val("1." & Replace(Replace(Format(ivituu, "00.00"), ",", ""), ".", ""))

                ' Tier five relates the pre-tax pack price to the pack cost, cost times qtmpaque,
                ' matching how the other mode built it.
                txtpr5.Text = DevPorcent(lblCostoOtrMoney.Text * qtmpaque, preciojj)
            Else
                txtpr5.Text = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' choper 2 deletes a purchase that is not applied. Any other value deletes an applied one,
    ''' with 0 also reversing its stock through Des_aplicarTe and 1 leaving stock alone. Returns
    ''' True only when the lista_compras row was deleted; every refusal, cancel or failure returns
    ''' False.
    ''' </summary>
    Public Function deletecompras(choper As Integer) As Boolean


        ' A purchase with no number in lblcompran has not been saved, so there is no row to
        ' delete.
        If lblcompran.Text = "" Then
            MsgBox("¡No hay seleccionada ninguna compra válida o no esta guardada!", vbExclamation, "Compra sin número de referencia")
            Return False
        End If
        'seguro
        Dim eliminadojej As Boolean = False
        Dim elimexist As Boolean = False
        If choper = 2 Then
            If lblestaaplicada.Text = "Aplicada" Or lblestaaplicada.Text = "Aplicada parcialmente" Then
                MsgBox("¡Esta compra está Aplicada,No se puede Eliminar por esta función!", vbExclamation, "Compra Aplicada")
                Return False
            End If
            Dim psj As Short = MsgBox("¿Confirme que desea eliminar esta compra Nro. " & lblcompran.Text & " Sin Aplicar?", vbQuestion + vbYesNo, "Eliminar compra sin Aplicar")
            If psj = vbNo Then
                Return False
            End If
            ' HrespA is cleared before Seguro so that only a True set during this check lets the
            ' delete go on.
            HrespA = False
            Seguro(55, "Elimina compra #" & lblcompran.Text)
            If HrespA = False Then
                Return False
            End If
            ' Single quotes in the purchase number are doubled so it stays inside the SQL string
            ' literal. eliminadojej is set only when CrearVarios reports success.
            If CrearVarios("delete from lista_compras where buy_codigo='" & Replace(lblcompran.Text, "'", "''") & "';", 0) Then
                eliminadojej = True
            End If

        Else 'eliminar una que esta apliacda

            If lblestaaplicada.Text = "Sin Aplicar" Then
                MsgBox("¡Esta compra No está Aplicada, No se puede Eliminar por esta función!", vbExclamation, "Compra sin Aplicar")
                Return False
            End If

            ' An enabled save or step-one button means the purchase is open for editing, so
            ' deletion is refused until those changes are cancelled.
            If tlsalvar.Enabled = True Or btnfinpaso1.Enabled = True Then
                MsgBox("¡Se esta ejecutando una compra en este momento,Si desea eliminar esta compra,cancele primero los cambios e intente eliminar de nuevo!", vbExclamation, "La compra esta en edición o EN USO")
                Return False
            End If


            Dim psj As Short = MsgBox("¿Confirme que desea eliminar esta compra previamente Aplicada?", vbQuestion + vbYesNo, "Eliminar Compra Aplicada")
            If psj = vbNo Then
                Return False
            End If

            ' A positive paid amount only triggers an extra warning, because payments and
            ' movements are not deleted along with the purchase.
            If lblpagadodeuda.Text > 0 Then 'entonces tiene pagos
                psj = MsgBox("Las compras de Contado o Credito pudiesen tener pagos y abonos previos,si elimina esta compra no se eliminaran los pagos o movimientos de la misma,¿desea continuar a pesar de la advertencia?", vbQuestion + vbYesNo, "Compra a eliminar con posible pago previo")
                If psj = vbNo Then
                    Return False
                End If
            End If

            Seguro(55, "")
            If HrespA = False Then
                Return False
            End If

            ' When edondition is True, only the lista_compras row is removed, without the stock
            ' reversal or the checks of the other path.
            If edondition = True Then
                If CrearVarios("delete from lista_compras where buy_codigo='" & Replace(lblcompran.Text, "'", "''") & "';", 0) Then
                    eliminadojej = True
                End If
            Else
                ' Needs the purchase's loaded detail in db3; Exit Function returns the default
                ' False.
                If db3.Rows.Count < 1 Then
                    MsgBox("¡Debe abrir esta compra para poder eliminarla!", vbExclamation, "Compra Aplicada")
                    Exit Function
                End If

                If lblcompran.Text = "" Then
                    MsgBox("¡Compra Dañada, No puede eliminarse!", vbExclamation, "Error en registro")
                    Return False
                End If

                Dim tipodecompraa As Short = 0
                ' Des_aplicarTe receives 1 only for document types that TipoDocCompraGastosINT
                ' maps to 1, and 0 otherwise.
                If TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then 'solo los que son 1
                    tipodecompraa = 1

                End If
                ' A partially applied purchase is forced to choper 1, so its stock is never
                ' reversed here even if the caller asked for it.
                If lblestaaplicada.Text = "Aplicada parcialmente" Then
                    choper = 1
                End If

                If choper = 0 Then 'tengo que eliminar existencias
                    elimexist = Des_aplicarTe(tipodecompraa)
                End If

                If CrearVarios("delete from lista_compras where buy_codigo='" & Replace(lblcompran.Text, "'", "''") & "';", 0) Then
                    eliminadojej = True
                End If
            End If
        End If

        ' Follow-up work runs only after the main row is gone. The lbcompras rows and the
        ' Servicios .dat file are keyed by the purchase number, so they must be removed before
        ' lblcompran is cleared below.
        If eliminadojej = True Then
            CrearVarios("delete from lbcompras where lbref='" & Replace(lblcompran.Text, "'", "''") & "';", 1)
            If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\" & lblcompran.Text & ".dat") Then
                My.Computer.FileSystem.DeleteFile(RutaMain.ToString & EmpFolder & "Servicios\" & lblcompran.Text & ".dat")
            End If
            ' Resets the form to its empty state: controls cleared, first tab selected, panels
            ' locked, tax fields blank and the currency set back to Mone.
            LIMPIAR_tODOS(True, True)
            TabControl1.SelectTab(0)
            lockPanelPPal(True)
            LockProdts(True)
            cmbivacompra.Text = ""
            lblivapventa.Text = ""
            cmbtipomenda.Text = Mone.ToString
            Button10.Enabled = False

            sumarexis()
            tlaplicar.Enabled = False
            tlsalvar.Enabled = False

            tlcancel.Enabled = False
            TipTon = False
            lblcompran.Text = Nothing


            txtsearch.Clear()

            cmbmoving.Text = "MES ACTUAL"
            ' Reloads the purchase list for the current month so the deleted purchase no longer
            ' appears, passing date1, date2 and the value in lbl26.
            CargarCompras(date1.Value, date2.Value, cmbmoving.Text, Val(lbl26.Text), False)
            edondition = False
            ' choper is checked after its possible reset to 1, so a partially applied purchase
            ' never reports stock removal.
            If elimexist = True And choper = 0 Then
                MsgBox("¡Fueron eliminadas todas las existencias aplicadas por esta compra sobre el inventario!", vbInformation, "Existencias Eliminadas")
            End If

            ' The delete commands and the payments button are disabled because no purchase is
            ' selected any more.
            EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = False
            EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = False
            EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1.Enabled = False
            btnpagos.Enabled = False
            Return True
        Else
            MsgBox("¡Imposible Eliminar la Compra Solicitada!", vbExclamation, "No se puede Eliminar Compra")
            Return False
        End If

    End Function
End Class
