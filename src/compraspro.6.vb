' Validates one purchased product line, appends it to the DbProductos grid and resets the entry
' fields for the next product; it also handles product lookup from the search box.
' PulsarBotondeAgregar runs a chain of checks: duplicate invoice, selected product, product type,
' prices against cost, tax and quantity. Any failure shows a message and leaves without touching
' the grid. On success the row is added and SumarCompra runs. The first line of a new purchase
' fills the header labels and calls AlmacenarDatosCompra; later lines call GuardaCompraDatos. The
' Enter-key search can open the invent form to create a code that was not found.
Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public so code other than the button can trigger the same add. Each failed check ends the
    ''' call early, often after focusing the field to correct, so nothing is added or saved.
    ''' </summary>
    Public Sub PulsarBotondeAgregar()
        'verifica si existe documento duplicado
        If lblcompran.Text = "" Then
            If VerificarSiExisteoNoCompra(Val(txtidprov.Text), Trim(txtnumfac.Text), Trim(txtcontrol.Text)) = True Then
                MsgBox("¡Ya existe una compra previa con estos mismos datos!", MsgBoxStyle.Exclamation, "Existe una posible dualidad con esta compra")
                Exit Sub
            End If
        End If
        ''verificamos si hay un producto seleccionado
        If lbloldcode.Text = "" Then
            MsgBox("¡No hay Ningun Producto especificado!", MsgBoxStyle.Exclamation, "Compras")
            txtsearch.Focus()
        Else
            ' A txttipo value of 1 is refused, and the message calls it a composite product.
            If Val(txttipo.Text) = 1 Then
                MsgBox("¡No puede agregar un producto compuesto a esta compra!", MsgBoxStyle.Exclamation, "Producto Compuesto")

            Else
                ' Only cost and sale price 1 must be numeric. The other price fields are defaulted
                ' below instead of rejected.
                If IsNumeric(txtcosto.Text) = False Then
                    MsgBox("¡Debe especificar un precio de costo válido!", MsgBoxStyle.Exclamation, "Compras")
                    txtcosto.Focus()

                Else
                    If IsNumeric(txtprecio1.Text) = False Then
                        MsgBox("¡Debe especificar un precio de venta válido!", MsgBoxStyle.Exclamation, "Compras")
                        txtprecio1.Focus()
                    Else
                        '' poner precios vacios 2,3,4 en zeros
                        If IsNumeric(txtprecio2.Text) = False Then
                            txtprecio2.Text = 0
                        End If
                        If IsNumeric(txtprecio3.Text) = False Then
                            txtprecio3.Text = 0
                        End If
                        If IsNumeric(txtprecio4.Text) = False Then
                            txtprecio4.Text = 0
                        End If

                        If IsNumeric(txtprecio5.Text) = False Then
                            txtprecio5.Text = 0
                        End If

                        If IsNumeric(lblpreciolote.Text) = False Then
                            lblpreciolote.Text = 0
                        End If
                        If IsNumeric(txtpr1.Text) = False Then
                            txtpr1.Text = 0
                        End If
                        If IsNumeric(txtpr2.Text) = False Then
                            txtpr2.Text = 0
                        End If
                        If IsNumeric(txtpr3.Text) = False Then
                            txtpr3.Text = 0
                        End If
                        If IsNumeric(txtpr4.Text) = False Then
                            txtpr4.Text = 0
                        End If
                        If IsNumeric(txtpr5.Text) = False Then
                            txtpr5.Text = 0
                        End If


                        '''chequeo preciovta menos precio de costos.
                        If CDbl(lblpreciop1.Text) <= CDbl(lblcostofullMain.Text) And ExpePreciomenor = False Then
                            ' Price 1 is flagged when it is less than or equal to full cost.
                            ' Answering Yes sets ExpePreciomenor. This method never clears that
                            ' flag, so once one exception is accepted the checks for prices 1 to 4
                            ' are skipped.
                            Dim CALLam As Short = MsgBox("¡El precio de venta (1) es menor O Igual al precio de costo!" & vbNewLine & "¿Desea Permitir esta exepción en Precio(1)?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Compras")
                            ' Answering No returns focus to the price field, and the product is
                            ' not added.
                            If CALLam = vbNo Then
                                txtprecio1.Focus()
                                Exit Sub
                            End If
                            ExpePreciomenor = True
                        End If

                        '''''''''''preciovta2''''''
                        If lblpreciop2.Text > 0 And CDbl(lblpreciop2.Text) < CDbl(lblcostofullMain.Text) And ExpePreciomenor = False Then
                            ' Prices 2 to 4 are checked only when non-zero and only when strictly
                            ' below cost, unlike the less-or-equal test on price 1.
                            Dim CALLam As Short = MsgBox("¡El precio de venta (2) es menor que el precio de costo!" & vbNewLine & "¿Desea Permitir esta exepción en Precio(2)?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Compras")
                            If CALLam = vbNo Then
                                txtprecio2.Focus()
                                Exit Sub
                            End If
                            ExpePreciomenor = True
                        End If

                        '''''''' preciovta3'''''''''''
                        If lblpreciop3.Text > 0 And CDbl(lblpreciop3.Text) < CDbl(lblcostofullMain.Text) And ExpePreciomenor = False Then
                            Dim CALLam As Short = MsgBox("¡El precio de venta (3) es menor que el precio de costo!" & vbNewLine & "¿Desea Permitir esta exepción en Precio(3)?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Compras")
                            If CALLam = vbNo Then
                                txtprecio3.Focus()
                                Exit Sub
                            End If
                            ExpePreciomenor = True
                        End If

                        '''''''''''''''''preciovta4'''''''''

                        If lblpreciop4.Text > 0 And CDbl(lblpreciop4.Text) < CDbl(lblcostofullMain.Text) And ExpePreciomenor = False Then
                            Dim CALLam As Short = MsgBox("¡El precio de venta (4) es menor que el precio de costo!" & vbNewLine & "¿Desea Permitir esta exepción en Precio(4)?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Compras")
                            If CALLam = vbNo Then
                                txtprecio4.Focus()
                                Exit Sub
                            End If
                            ExpePreciomenor = True
                        End If

                        '''''''''' preciovta5 empaque
                        If lblpreciop5.Text > 0 Then
                            ' Price 5 is the package price. It is divided by the package quantity
                            ' in lblqtyempaque to get a per-unit figure, passed through My_Formati
                            ' with decTot. For example, 120 for 12 units gives 10, which is
                            ' rejected if full cost is 11. No exception can be accepted here.
                            Dim costoporempacke As Double = My_Formati(lblpreciop5.Text / lblqtyempaque.Text, decTot, 0)


                            If costoporempacke < lblcostofullMain.Text Then
                                MsgBox("¡El precio de venta (5) Precio por Empaque de (" & lblqtyempaque.Text & " Unidades) esta incorrecto!", MsgBoxStyle.Exclamation, "Precio calculado por producto=" & costoporempacke)
                                Exit Sub
                            End If
                        End If
                        ''''''''' caching iva ompra(aca el cambio 

                        If cmbivacompra.Text = DevTaxNameSTR(1) Or cmbivacompra.Text = DevTaxNameSTR(2) Or cmbivacompra.Text = DevTaxNameSTR(3) Or cmbivacompra.Text = DevTaxNameSTR(0) Then
                            ' good go forward
                        Else
                            ' The purchase tax must equal one of DevTaxNameSTR(0) to
                            ' DevTaxNameSTR(3); any other text in the combo aborts the add.
                            MsgBox("¡Debe seleccionar un impuesto valido para (Precios de Costo)!", MsgBoxStyle.Exclamation, "Compras")
                            Exit Sub
                        End If
                        ' These three calls run only after every price and tax check passes, and
                        ' before the total quantity is read from lbltotexis.
                        sumarexis()
                        'aplicar formulas global
                        AplicarFormula()
                        Call CalculoPreciosVenta()
                        'comprobar que exista cantidades a comprar
                        Dim cantfinalchek As Double = lbltotexis.Text
                        ' A total of zero aborts and sends focus to the main stock field.
                        If cantfinalchek = 0 Then
                            MsgBox("¡No hay cantidades especificadas!", MsgBoxStyle.Exclamation, "Compras")
                            txtexistencia.Focus()
                            Exit Sub
                        Else

                            'comprobar si ese producto ya fue incluido
                            If comprobarCodigO(lbloldcode.Text) = False Then
                                ' comprobarCodigO returning False is treated as the code already
                                ' being in the grid. The user can still add a second line for the
                                ' same product by answering Yes.
                                MsgBox("¡Ya existe este producto (" & lbloldcode.Text & ") en la lista de Compras!", MsgBoxStyle.Exclamation, "Producto ya existente en la Compra")
                                Dim callact As Short = MsgBox("¿Desea agregarlo nuevamente en el mismo documento?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Producto ya existente en la Compra")
                                If callact = vbNo Then
                                    Exit Sub
                                End If
                            End If

                            ' Size and color stay empty strings in this method. The lot fields are
                            ' filled only when a lot number was typed.
                            Dim Lotee As String = ""
                            Dim Fechae As String = ""
                            Dim Tallae As String = ""
                            Dim Colore As String = ""
                            Dim priceLotee As Double = 0

                            ' When the lot checkbox is checked a lot number is required. When it
                            ' is unchecked, a typed lot number is still stored.
                            If chklote.CheckState = CheckState.Checked And txtlote.Text = "" Then
                                MsgBox("¡Debe especificar el Numero de Lote de Producto!", MsgBoxStyle.Exclamation, "Datos de Lote")
                                txtlote.Focus()
                                Exit Sub
                            End If
                            If txtlote.Text <> "" Then
                                Lotee = txtlote.Text.ToUpper
                                ' The picker's date is stored as a string in the row.
                                Fechae = datelote.Value
                                priceLotee = lblpreciolote.Text
                            End If
                            ''''''''''''
                            Dim COsmoneda As Double = lblpcosto1.Text
                            ' The cost column normally takes lblpcosto1. When the selected
                            ' currency equals Mone, the typed txtcosto is used as is.
                            If cmbtipomenda.Text = Mone.ToString Then
                                COsmoneda = txtcosto.Text
                            End If

                            '''''''MAIN PREGRID CARGGA
                            'COSTO MONEDA lblCostoOtrMoney.Text
                            DbProductos.Rows.Add("*", cantfinalchek, lbloldcode.Text, txtdescribe.Text, My_Formati(COsmoneda, decTot, 1), My_Formati(COsmoneda * cantfinalchek, decTot, 1), My_Formati(lblcostofullMain.Text, decTot, 1), My_Formati(lblcostofacttrans.Text, decTot, 1), My_Formati(lblcostofacttrans.Text * cantfinalchek, decTot, 1), My_Formati(lblCostoOtrMoney.Text, decTot, 1), My_Formati(txtprecio1.Text, decTot, 1), My_Formati(txtpr1.Text, decTot, 1), My_Formati(txtprecio2.Text, decTot, 1), My_Formati(txtpr2.Text, decTot, 1), My_Formati(txtprecio3.Text, decTot, 1), My_Formati(txtpr3.Text, decTot, 1), My_Formati(txtprecio4.Text, decTot, 1), My_Formati(txtpr4.Text, decTot, 1), My_Formati(txtprecio5.Text, decTot, 1), My_Formati(txtpr5.Text, decTot, 1), lblmoneoficial.Text, CDbl(lbltscambio.Text), CDbl(lbldesa.Text), cmbivacompra.Text, txtdateemite.Text, txtnumfac.Text, txtidprov.Text, "", CDbl(txtexistencia.Text), CDbl(txtdeposito1.Text), CDbl(txtdeposito2.Text), CDbl(txtdeposito3.Text), 0, lblivapventa.Text, cmbunidas.Text, lblderiva.Text, Val(chktipoprod.CheckState), Lotee, Fechae, Tallae, Colore, My_Formati(priceLotee, decTot, 1), lbldeparta.Text, lblsubdeparta.Text, CDbl(lbldesb.Text), CDbl(lbldesc.Text), CDbl(lbldesd.Text), lblref.Text, CDbl(txtdeposito4.Text), CDbl(txtdeposito5.Text), CDbl(txtdeposito6.Text), CDbl(txtdeposito7.Text), CDbl(txtdeposito8.Text), CDbl(txtdeposito9.Text), CDbl(txtdeposito10.Text), CDbl(txtcosto.Text))
                            ' The row above is positional, so its value order must match the
                            ' grid's column order. That order runs: marker "*", quantity, code,
                            ' description, unit and line cost, full cost, cost values, prices 1 to
                            ' 5 each with its txtpr value, currency, exchange rate, discounts,
                            ' tax, invoice data, deposits, lot data, departments, and finally the
                            ' raw txtcosto. SumarCompra runs once the row exists.
                            Call SumarCompra()
                            '''''''''
                            If lblcompran.Text = "" Then
                                ' For the first line of a new purchase, invoice, date and provider
                                ' are copied into the header labels. The exchange rate goes into
                                ' txtnaci only when it is numeric and positive.
                                lblfact1.Text = txtnumfac.Text
                                lblfecha1.Text = txtdateemite.Text
                                lblprov1.Text = txtprov.Text
                                If IsNumeric(lbltscambio.Text) = True Then
                                    If lbltscambio.Text > 0 Then
                                        txtnaci.Text = lbltscambio.Text
                                    End If
                                End If


                                ' lblcompran is empty in this branch, so Val passes 0. The toolbar
                                ' save, cancel, apply and adjust buttons become usable only after
                                ' this first store.
                                Call AlmacenarDatosCompra(Val(lblcompran.Text), True)
                                tlsalvar.Enabled = True
                                tlcancel.Enabled = True
                                tlaplicar.Enabled = True
                                tlbaseajuste.Enabled = True
                            Else
                                ' A purchase that already has a number is saved under that number
                                ' instead.
                                Call GuardaCompraDatos(lblcompran.Text)
                            End If
                            ' The entry fields are cleared and sumarexis runs again on the zeroed
                            ' deposits. Focus returns to the search box for the next code.
                            Call LIMPIAR_tODOS(True, False)
                            LimpiarAbajo()
                            Call sumarexis()
                            txtsearch.Text = ""
                            txtsearch.Focus()
                            ''' cambio 
                            If Val(lblpaneloc.Text) = 1 Then
                                ' contador++ Enviar informacion
                                lblvoypor.Text = Val(lblvoypor.Text) + 1
                                ' When lblpaneloc is 1, the lblvoypor counter is advanced before
                                ' the call and passed as the new value. For example, 3 becomes 4
                                ' and 4 is sent.
                                Call PrepararImportadelotrolado(Val(lblvoypor.Text))

                            End If

                        End If


                    End If


                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The button only delegates, so every add goes through the same checks.
    ''' </summary>
    Private Sub btnagregaprod_Click(sender As Object, e As EventArgs) Handles btnagregaprod.Click
        PulsarBotondeAgregar()
    End Sub

    ''' <summary>
    ''' Restores the per-product fields to their starting state: discounts and computed prices to 0,
    ''' typed prices and cost to blank, deposits to 0 and the lot data reset. The blank txtprecio2
    ''' to txtprecio5 fields become 0 on the next add, while txtprecio1 must be typed again.
    ''' </summary>
    Public Sub LimpiarAbajo()
        'reiniciar precios
        lbldesa.Text = 0
        lbldesb.Text = 0
        lbldesc.Text = 0
        lbldesd.Text = 0
        lblmtpledcto.Text = "Sin Descuentos en Costo"
        txtprecio1.Text = ""
        txtprecio2.Text = ""
        txtprecio3.Text = ""
        txtprecio4.Text = ""
        txtprecio5.Text = ""
        lblpreciop1.Text = 0
        lblpreciop2.Text = 0
        lblpreciop3.Text = 0
        lblpreciop4.Text = 0
        lblpreciop5.Text = 0

        'inicializar y limpiar depositos
        txtexistencia.Text = 0
        txtdeposito1.Text = 0
        txtdeposito2.Text = 0
        txtdeposito3.Text = 0
        txtdeposito4.Text = 0
        txtdeposito5.Text = 0
        txtdeposito6.Text = 0
        txtdeposito7.Text = 0
        txtdeposito8.Text = 0
        txtdeposito9.Text = 0
        txtdeposito10.Text = 0

        'datos lote
        txtlote.Text = ""
        ' The lot date is taken from the text of Main.LblFecaja and converted implicitly, so that
        ' label must hold a parseable date.
        datelote.Value = Main.LblFecaja.Text
        lblpreciolote.Text = 0

        cmbpricelote.Text = "No Especificar"
        lbltalla.Text = 0
        lblcolor.Text = 0
        lblderiva.Text = "1"
        lblcostofullMain.Text = 0
        lblCostoOtrMoney.Text = 0
        txtcosto.Text = ""
    End Sub


    ''' <summary>
    ''' Runs the product lookup when Enter is pressed in the search box.
    ''' </summary>
    Private Sub Txtsearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtsearch.KeyPress
        ' With empty search text every key, Enter included, is ignored.
        If txtsearch.Text = "" Then Exit Sub
        If AscW(e.KeyChar) = Keys.Return Then
            ' Apostrophes are removed from the search text before the lookup, and the box shows
            ' the cleaned text.
            txtsearch.Text = Replace(txtsearch.Text, "'", "")
            Dim existe As Boolean = False
            ' A Label6 caption of "Ref..." selects lookup mode 1, searching by reference. Any
            ' other caption uses mode 0.
            If Label6.Text = "Ref..." Then
                'busqueda por referencia
                existe = Buscar_producto_enCompras(txtsearch.Text, 1)
            Else
                existe = Buscar_producto_enCompras(txtsearch.Text, 0)
            End If

            If existe = False Then
                MsgBox("¡El Código " & txtsearch.Text & ",solicitado no existe!", MsgBoxStyle.Exclamation, "Producto No existente")

                ''invencion de prod
                If KeepLock = False Then
                    ' Offered only when KeepLock is False. Answering Yes passes the provider id,
                    ' the upper-cased provider name and the upper-cased code to the invent form.
                    ' Its Button1 and search box are disabled and its first tab is selected, then
                    ' it is shown as an MDI child of Main.
                    Dim querrerCrear As Integer = MsgBox("¿Desea crear este producto?", MsgBoxStyle.Question + vbYesNo, "Crear Producto Nuevo")
                    If querrerCrear = vbYes Then
                        invent.lblcrearaqui.Text = 1
                        invent.txtidprovee.Tag = txtidprov.Text
                        invent.txtprovee.Tag = txtprov.Text.ToUpper
                        '' incrusto send information
                        invent.Button1.Enabled = False
                        invent.txtsearch.Enabled = False
                        invent.TabControl1.SelectTab(0)
                        invent.CrearFromCompras(txtsearch.Text.ToUpper)
                        invent.MdiParent = Main
                        invent.Show()
                    End If
                End If

            End If
        End If
    End Sub

End Class
