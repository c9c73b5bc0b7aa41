' Recalculates up to five sale prices for a purchased item and deletes the selected purchase,
' using the form's controls as shared state. CalculoPreciosVenta works in one of two directions,
' chosen by the text of cmbmelocambia: from a margin percentage to a VAT-inclusive price, or from
' an entered price back to a percentage. In both directions it also fills a second-currency label
' for each tier. Deletecompras checks the purchase state shown in lblestaaplicada, asks for
' confirmation, calls Seguro and continues only if HrespA is then True. On success it removes the
' purchase and its dependent records and resets the form.
Imports MySql.Data.MySqlClient
Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns without changing anything unless the cost label holds a positive number and both
    ''' lblivapventa and cmbmelocambia are non-empty. Tiers 1 to 4 are priced from the unit cost;
    ''' tier 5 is priced from the cost of a whole package.
    ''' </summary>
    Sub CalculoPreciosVenta()
        If Not IsNumeric(Me.lblCostoOtrMoney.Text) Then Exit Sub
        If Not (CDbl(lblCostoOtrMoney.Text) > 0) Then Exit Sub
        If lblivapventa.Text = "" Then Exit Sub
        If cmbmelocambia.Text = "" Then Exit Sub
        ' The package quantity falls back to 1 when the label is not numeric or is zero. In that
        ' case tier 5 is priced like the other tiers.
        Dim qtyxempaque As Double = 0
        If IsNumeric(lblqtyempaque.Text) Then
            qtyxempaque = CDbl(lblqtyempaque.Text)
        End If
        If qtyxempaque = 0 Then qtyxempaque = 1
        Dim ivapventa As Double = 0
        ' When yesIva is False the VAT stays 0, so the multiplier and divisor below are both 1.00
        ' and prices carry no VAT.
        If yesIva = True Then ivapventa = CDbl(txteiva1.Text)
        ' Only this exact text selects percentage-to-price. Any other non-empty text runs the
        ' price-to-percentage branch.
        If cmbmelocambia.Text = "Definiendo el Porcentaje de Ganancia" Then
            ' A non-numeric percentage resets the tier's percentage, price and converted price to
            ' 0. The following CDbl then reads 0 and takes the Else path.
            If Not IsNumeric(txtpr1.Text) Then txtpr1.Text = 0 : txtprecio1.Text = 0 : lblpreciop1.Text = 0
            If CDbl(txtpr1.Text) > 0 Then
                ' The VAT multiplier is built as text. With 16% VAT, Format gives "16.00" or
                ' "16,00". After the separator is removed and "1." is put in front, Val reads 1.16.
                ' Zero VAT gives 1.00.
                txtprecio1.Text = My_Formati(DevPrecioVal(CDbl(lblCostoOtrMoney.Text), CDbl(txtpr1.Text), "+"c) * Val("1." & Replace(Replace(Format(ivapventa, "00.00"), ",", ""), ".", "")), decTot, 0)
                ' The converted price comes from the just-formatted txtprecio1 text, using the
                ' exchange rate that DevMonedaSTR and DevMonedaValorcambioInternaDBL return for
                ' the value in lblmonedasem.
                lblpreciop1.Text = My_Formati(PriceInDifMoneyUPS(CDbl(txtprecio1.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)
            Else
                ' A percentage of 0 or less zeroes the price but leaves lblpreciop1 holding its
                ' previous value.
                txtprecio1.Text = 0
            End If
            If Not IsNumeric(txtpr2.Text) Then txtpr2.Text = 0 : txtprecio2.Text = 0 : lblpreciop2.Text = 0
            If CDbl(txtpr2.Text) > 0 Then
                txtprecio2.Text = My_Formati(DevPrecioVal(CDbl(lblCostoOtrMoney.Text), CDbl(txtpr2.Text), "+"c) * Val("1." & Replace(Replace(Format(ivapventa, "00.00"), ",", ""), ".", "")), decTot, 0)
                lblpreciop2.Text = My_Formati(PriceInDifMoneyUPS(CDbl(txtprecio2.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)
            Else
                txtprecio2.Text = 0
            End If
            If Not IsNumeric(txtpr3.Text) Then txtpr3.Text = 0 : txtprecio3.Text = 0 : lblpreciop3.Text = 0
            If CDbl(txtpr3.Text) > 0 Then
                txtprecio3.Text = My_Formati(DevPrecioVal(CDbl(lblCostoOtrMoney.Text), CDbl(txtpr3.Text), "+"c) * Val("1." & Replace(Replace(Format(ivapventa, "00.00"), ",", ""), ".", "")), decTot, 0)
                lblpreciop3.Text = My_Formati(PriceInDifMoneyUPS(CDbl(txtprecio3.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)
            Else
                txtprecio3.Text = 0
            End If
            If Not IsNumeric(txtpr4.Text) Then txtpr4.Text = 0 : txtprecio4.Text = 0 : lblpreciop4.Text = 0
            If CDbl(txtpr4.Text) > 0 Then
                txtprecio4.Text = My_Formati(DevPrecioVal(CDbl(lblCostoOtrMoney.Text), CDbl(txtpr4.Text), "+"c) * Val("1." & Replace(Replace(Format(ivapventa, "00.00"), ",", ""), ".", "")), decTot, 0)
                lblpreciop4.Text = My_Formati(PriceInDifMoneyUPS(CDbl(txtprecio4.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)
            Else
                txtprecio4.Text = 0
            End If
            If Not IsNumeric(txtpr5.Text) Then txtpr5.Text = 0 : txtprecio5.Text = 0 : lblpreciop5.Text = 0
            If CDbl(txtpr5.Text) > 0 Then
                ' Tier 5 applies the margin to cost times package quantity. For example, a cost of
                ' 2.50 and a package of 12 give a base of 30 before margin and VAT.
                txtprecio5.Text = My_Formati(DevPrecioVal(CDbl(lblCostoOtrMoney.Text) * qtyxempaque, CDbl(txtpr5.Text), "+"c) * Val("1." & Replace(Replace(Format(ivapventa, "00.00"), ",", ""), ".", "")), decTot, 0)
                lblpreciop5.Text = My_Formati(PriceInDifMoneyUPS(CDbl(txtprecio5.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)
            Else
                txtprecio5.Text = 0
            End If
        Else
            ' Price-driven branch: each entered price is converted to the other currency, and its
            ' percentage is recomputed from the price with VAT taken out.
            If Not IsNumeric(txtprecio1.Text) Then txtprecio1.Text = 0 : txtpr1.Text = 0 : lblpreciop1.Text = 0
            ' The conversion runs before the positivity check, so the label is refreshed even when
            ' the price is 0.
            lblpreciop1.Text = My_Formati(PriceInDifMoneyUPS(CDbl(txtprecio1.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)
            If CDbl(txtprecio1.Text) > 0 Then
                ' VAT is removed with the same built multiplier. With 16% VAT, a price of 116
                ' gives X = 116 / 1.16 = 100, which DevPorcent compares with the cost.
                Dim X As Double = CDbl(txtprecio1.Text) / Val("1." & Replace(Replace(Format(ivapventa, "00.00"), ",", ""), ".", ""))
                txtpr1.Text = DevPorcent(CDbl(lblCostoOtrMoney.Text), X)
            Else
                ' A zero or negative price gives a percentage of 0.
                txtpr1.Text = 0
            End If
            If Not IsNumeric(txtprecio2.Text) Then txtprecio2.Text = 0 : txtpr2.Text = 0 : lblpreciop2.Text = 0
            lblpreciop2.Text = My_Formati(PriceInDifMoneyUPS(CDbl(txtprecio2.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)
            If CDbl(txtprecio2.Text) > 0 Then
                Dim X As Double = CDbl(txtprecio2.Text) / Val("1." & Replace(Replace(Format(ivapventa, "00.00"), ",", ""), ".", ""))
                txtpr2.Text = DevPorcent(CDbl(lblCostoOtrMoney.Text), X)
            Else
                txtpr2.Text = 0
            End If
            If Not IsNumeric(txtprecio3.Text) Then txtprecio3.Text = 0 : txtpr3.Text = 0 : lblpreciop3.Text = 0
            lblpreciop3.Text = My_Formati(PriceInDifMoneyUPS(CDbl(txtprecio3.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)
            If CDbl(txtprecio3.Text) > 0 Then
                Dim X As Double = CDbl(txtprecio3.Text) / Val("1." & Replace(Replace(Format(ivapventa, "00.00"), ",", ""), ".", ""))
                txtpr3.Text = DevPorcent(CDbl(lblCostoOtrMoney.Text), X)
            Else
                txtpr3.Text = 0
            End If
            If Not IsNumeric(txtprecio4.Text) Then txtprecio4.Text = 0 : txtpr4.Text = 0 : lblpreciop4.Text = 0
            lblpreciop4.Text = My_Formati(PriceInDifMoneyUPS(CDbl(txtprecio4.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)
            If CDbl(txtprecio4.Text) > 0 Then
                Dim X As Double = CDbl(txtprecio4.Text) / Val("1." & Replace(Replace(Format(ivapventa, "00.00"), ",", ""), ".", ""))
                txtpr4.Text = DevPorcent(CDbl(lblCostoOtrMoney.Text), X)
            Else
                txtpr4.Text = 0
            End If
            If Not IsNumeric(txtprecio5.Text) Then txtprecio5.Text = 0 : txtpr5.Text = 0 : lblpreciop5.Text = 0
            lblpreciop5.Text = My_Formati(PriceInDifMoneyUPS(CDbl(txtprecio5.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)
            If CDbl(txtprecio5.Text) > 0 Then
                Dim X As Double = CDbl(txtprecio5.Text) / Val("1." & Replace(Replace(Format(ivapventa, "00.00"), ",", ""), ".", ""))
                ' As in the other branch, tier 5 is compared against the package cost rather than
                ' the unit cost.
                txtpr5.Text = DevPorcent(CDbl(lblCostoOtrMoney.Text) * qtyxempaque, X)
            Else
                txtpr5.Text = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' A choper of 2 deletes a purchase that has not been applied. Any other value deletes an
    ''' applied purchase: 0 first reverses its stock through Des_aplicarTe, and other values delete
    ''' without that step. Returns True only after the rows are deleted and the form is reset.
    ''' </summary>
    Function Deletecompras(ByVal choper As Integer) As Boolean
        ' An empty purchase number means no saved purchase is selected, so nothing can be targeted
        ' by buy_codigo.
        If lblcompran.Text = "" Then
            MsgBox("¡No hay seleccionada ninguna compra válida o no esta guardada!", vbExclamation, "Compra sin número de referencia")
            Return False
        End If
        Dim eliminado As Boolean = False
        Dim AnulQ As Boolean = False
        If choper = 2 Then 'Si esta preaplicada
            If lblestaaplicada.Text = "Aplicada" Or lblestaaplicada.Text = "Aplicada parcialmente" Then
                MsgBox("¡Esta compra está Aplicada,No se puede Eliminar por esta función!", vbExclamation, "Compra Aplicada")
                Return False
            End If
            Dim Gg As Int16 = MsgBox("¿Confirme que desea eliminar esta compra Nro. " & lblcompran.Text & " Sin Aplicar?", vbQuestion + vbYesNo, "Eliminar compra sin Aplicar")
            If Gg = vbNo Then Return False
            ' HrespA is cleared before Seguro, so a True left over from an earlier call cannot let
            ' this deletion through.
            HrespA = False
            Seguro(55, "Elimina compra #" & lblcompran.Text)
            If HrespA = False Then
                Return False
            End If
            ' Val turns the label into the number used in the SQL. The deletion counts as done
            ' only when CrearVarios reports success.
            If CrearVarios("delete from lista_compras where buy_codigo=" & Val(lblcompran.Text), 0) Then
                eliminado = True
            End If
        Else
            If lblestaaplicada.Text = "Sin Aplicar" Then
                MsgBox("¡Esta compra No está Aplicada, No se puede Eliminar por esta función!", vbExclamation, "Compra sin Aplicar")
                Return False
            ElseIf tlsalvar.Enabled = True Or btnfinpaso1.Enabled = True Then
                MsgBox("¡Se esta ejecutando una compra en este momento,Si desea eliminar esta compra,cancele primero los cambios e intente eliminar de nuevo!", vbExclamation, "La compra esta en edición o EN USO")
                Return False
            Else
                Dim Gg As Int16 = MsgBox("¿Confirme que desea eliminar esta compra previamente Aplicada?", vbQuestion + vbYesNo, "Eliminar Compra Aplicada")
                If Gg = vbNo Then Return False
                ' Linked retentions are checked before payments. Either one blocks deletion before
                ' the Seguro check is reached.
                If VerificarSiHayRetencionesVinculadosaReferencia(Val(lblcompran.Text)) Then
                    MsgBox("¡Este documento tiene Retenciones vinculadas, para editar el mismo primero debe eliminar todas las retenciones vinculadas!", vbExclamation, "Documento con Pagos Realizados")
                    Return False
                End If
                If VerificarSiHayPagosVinculadosaReferencia(Val(lblcompran.Text)) Then
                    MsgBox("¡Este documento tiene Pagos realizados, para editar el mismo primero debe eliminar los pagos realizados!", vbExclamation, "Documento con Pagos Realizados")
                    Return False
                End If
                Seguro(55, "Eliminar compra aplicada Nro " & lblcompran.Text & " " + txtprov.Text)
                If HrespA = False Then
                    Return False
                End If
                ' When edondition is set, the rows are deleted directly, without needing the
                ' products loaded and without reversing stock.
                If edondition Then
                    If CrearVarios("delete from lista_compras where buy_codigo=" & Val(lblcompran.Text), 0) Then eliminado = True
                Else
                    ' Otherwise the purchase's product grid must be loaded. Exit Function here
                    ' returns the Boolean default, False.
                    If DbProductos.Rows.Count < 1 Then
                        MsgBox("¡Debe abrir esta compra para poder eliminarla!", vbExclamation, "Compra Aplicada")
                        Exit Function
                    ElseIf lblcompran.Text = "" Then
                        MsgBox("¡Compra Dañada, No puede eliminarse!", vbExclamation, "Error en registro")
                        Return False
                    End If
                    Dim Qtyseratsta As Int16 = 0
                    ' Qtyseratsta is 1 only when the document type maps to 1, and it is passed to
                    ' Des_aplicarTe.
                    If TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then Qtyseratsta = 1
                    ' A partially applied purchase is forced to choper 1, so no stock reversal is
                    ' attempted for it.
                    If lblestaaplicada.Text = "Aplicada parcialmente" Then choper = 1
                    If choper = 0 Then AnulQ = Des_aplicarTe(Qtyseratsta)
                    ' Rows are deleted when reversal was skipped or when it succeeded. If
                    ' Des_aplicarTe fails with choper 0, nothing is deleted and the failure
                    ' message below is shown.
                    If (choper <> 0 OrElse AnulQ) AndAlso CrearVarios("delete from lista_compras where buy_codigo=" & Val(lblcompran.Text), 0) Then eliminado = True
                End If
            End If
        End If
        ' After the purchase rows are gone, the dependent data is removed: the lbcompras rows, the
        ' purchase's .dat file in the company's Servicios folder, and any supplier debt.
        If eliminado Then
            CrearVarios("delete from lbcompras where lbref=" & Val(lblcompran.Text), 1)
            If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\" & lblcompran.Text & ".dat") Then My.Computer.FileSystem.DeleteFile(RutaMain.ToString & EmpFolder & "Servicios\" & lblcompran.Text & ".dat")
            Dim reg = DevIDCreditoSupplierAndMoneda(Val(txtidprov.Text), Val(lblcompran.Text))
            ' The lookup must return at least two values, the credit id and the currency, before
            ' the debt is removed.
            If reg.Length > 1 Then
                Dim idcredito As Integer = reg(0)
                Dim idmoneda As Byte = reg(1)
                If BorraDeudaSupplier(idcredito) Then
                    MsgBox("¡Deuda pediente eliminada satisfactoriamente!", vbInformation, "Cuentas por pagar")
                End If
            End If
            ' The form is cleared, locked and its toolbar disabled, so no save, apply or cancel
            ' acts on the deleted purchase.
            LIMPIAR_tODOS(True, True)
            TabControl1.SelectTab(0)
            LockPanelPPal(True)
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
            ' lblcompran is cleared only after its last use in the deletions and the file path
            ' above.
            lblcompran.Text = ""
            txtsearch.Clear()
            cmbmoving.Text = "MES ACTUAL"
            ' The purchase list is reloaded for the current month, using the date pickers and
            ' lbl26.
            CargarCompras(date1.Value, date2.Value, cmbmoving.Text, Val(lbl26.Text), False)
            edondition = False
            ' This message appears only when stock was actually reversed, which means the choper 0
            ' path was taken.
            If AnulQ = True And choper = 0 Then MsgBox("¡Fueron eliminadas todas las existencias aplicadas por esta compra sobre el inventario!", vbInformation, "Existencias Eliminadas")
            ' All three delete menu items are disabled, because the form no longer holds a
            ' purchase.
            EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = False
            EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = False
            EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1.Enabled = False

            Return True
        Else
            MsgBox("¡Imposible Eliminar la Compra Solicitada!", vbExclamation, "No se puede Eliminar Compra")
            Return False
        End If
    End Function

End Class
