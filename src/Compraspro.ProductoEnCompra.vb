' Handles entry of product lines in a purchase. Key handlers on the control-number, discount and
' surcharge boxes move focus along a fixed chain: txtcontrol goes to txtna or txtnvinculotne, and
' txtdesc1, txtdesc2, txtdesc3 and txtrec lead on to cmbtipomenda. PulsarBotondeAgregar checks the
' loaded product and its prices and appends one row to db3. It then either stores a new purchase,
' for the first line, or saves the existing one, and clears the fields for the next search.
' Pressing Enter in txtsearch looks up a code or reference and can open the invent form to create
' a missing product.
Imports MySql.Data.MySqlClient
Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    Private Sub txtcontrol_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcontrol.KeyPress
        ' Only Enter moves focus. txtna is skipped while it is disabled.
        If e.KeyChar = ChrW(Keys.Enter) Then
            If txtna.Enabled = True Then
                txtna.Focus()
            Else
                txtnvinculotne.Focus()
            End If
        End If
    End Sub


    Private Sub txtdesc1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesc1.KeyPress
        ' The separator is converted first, so the Select below tests the converted character. Any
        ' key that is not a digit, separator, Backspace or Enter is overwritten with the empty
        ' value.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(Keys.Back), Chr(Keys.Enter), ",", ".", "0" To "9"
            Case Else : e.KeyChar = ""
        End Select

        ' This runs after the filter, which lets Enter through, so Enter still advances focus to
        ' the next discount box.
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtdesc2.Focus()
        End If
    End Sub
    Private Sub txtdesc1_LostFocus(sender As Object, e As EventArgs) Handles txtdesc1.LostFocus
        ' Leaving the box with text that IsNumeric rejects, including empty text, stores "0".
        ' Later code can then convert it without a check.
        If Not IsNumeric(txtdesc1.Text) Then txtdesc1.Text = Val("0")
    End Sub


    Private Sub txtdesc2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesc2.KeyPress
        ' Same filter as txtdesc1. Here Enter leads on to txtdesc3.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(Keys.Back), Chr(Keys.Enter), ",", ".", "0" To "9"
            Case Else : e.KeyChar = ""
        End Select

        If e.KeyChar = ChrW(Keys.Enter) Then
            txtdesc3.Focus()
        End If
    End Sub
    Private Sub txtdesc2_LostFocus(sender As Object, e As EventArgs) Handles txtdesc2.LostFocus
        If Not IsNumeric(txtdesc2.Text) Then txtdesc2.Text = Val("0")
    End Sub
    ''' <summary>
    ''' Same filter again. Enter goes to the surcharge box txtrec.
    ''' </summary>
    Private Sub txtdesc3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesc3.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(Keys.Back), Chr(Keys.Enter), ",", ".", "0" To "9"
            Case Else : e.KeyChar = ""
        End Select

        If e.KeyChar = ChrW(Keys.Enter) Then
            txtrec.Focus()
        End If
    End Sub
    Private Sub txtdesc3_LostFocus(sender As Object, e As EventArgs) Handles txtdesc3.LostFocus
        If Not IsNumeric(txtdesc3.Text) Then txtdesc3.Text = Val("0")
    End Sub
    Private Sub txtrec_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtrec.KeyPress
        ' The last field of the chain. Enter hands focus to the currency combo.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(Keys.Back), Chr(Keys.Enter), ",", ".", "0" To "9"
            Case Else : e.KeyChar = ""
        End Select

        If e.KeyChar = ChrW(Keys.Enter) Then

            cmbtipomenda.Focus()
        End If
    End Sub
    Private Sub txtrec_LostFocus(sender As Object, e As EventArgs) Handles txtrec.LostFocus
        If Not IsNumeric(txtrec.Text) Then txtrec.Text = Val("0")
    End Sub
    ''' <summary>
    ''' Validates in a fixed order and stops at the first failure. On success it adds the line,
    ''' persists the purchase and resets the entry area.
    ''' </summary>
    Public Sub PulsarBotondeAgregar()
        ' An empty lblcompran means no purchase has been stored yet. Only then is the supplier id
        ' plus trimmed invoice and control number checked for an existing purchase.
        If lblcompran.Text = "" Then
            If VerificarSiExisteoNoCompra(Val(txtidprov.Text), Trim(txtnumfac.Text), Trim(txtcontrol.Text)) Then
                MsgBox("¡Ya existe una compra previa con estos mismos datos!", MsgBoxStyle.Exclamation, "Existe una posible dualidad con esta compra")
                Exit Sub
            End If
        End If
        ' lbloldcode holds the code of the product loaded by the search. Empty means nothing is
        ' loaded, so focus returns to the search box.
        If lbloldcode.Text = Nothing Then MsgBox("¡No hay Ningun Producto especificado!", MsgBoxStyle.Exclamation, "Compras") : txtsearch.Focus() : Exit Sub
        ' A txttipo of 1 blocks the product outright, with no way to override.
        If Val(txttipo.Text) = 1 Then MsgBox("¡No puede agregar un producto compuesto a esta compra!", MsgBoxStyle.Exclamation, "Producto Compuesto") : Exit Sub
        If Not IsNumeric(txtcosto.Text) Then MsgBox("¡Debe especificar un precio de costo válido!", MsgBoxStyle.Exclamation, "Compras") : txtcosto.Focus() : Exit Sub
        If Not IsNumeric(txtprecio1.Text) Then MsgBox("¡Debe especificar un precio de venta válido!", MsgBoxStyle.Exclamation, "Compras") : txtprecio1.Focus() : Exit Sub
        ' Cost and price 1 are required above. Prices 2 to 5, the lot price and the five
        ' percentage boxes default to 0, so the CDbl calls in the row below cannot fail on them.
        If Not IsNumeric(txtprecio2.Text) Then txtprecio2.Text = 0
        If Not IsNumeric(txtprecio3.Text) Then txtprecio3.Text = 0
        If Not IsNumeric(txtprecio4.Text) Then txtprecio4.Text = 0
        If Not IsNumeric(txtprecio5.Text) Then txtprecio5.Text = 0
        If Not IsNumeric(lblpreciolote.Text) Then lblpreciolote.Text = 0
        If Not IsNumeric(txtpr1.Text) Then txtpr1.Text = 0
        If Not IsNumeric(txtpr2.Text) Then txtpr2.Text = 0
        If Not IsNumeric(txtpr3.Text) Then txtpr3.Text = 0
        If Not IsNumeric(txtpr4.Text) Then txtpr4.Text = 0
        If Not IsNumeric(txtpr5.Text) Then txtpr5.Text = 0
        ' Price 1 warns even when it equals the full cost. Prices 2 to 4 warn only when set above
        ' 0 and strictly below cost, so a 0 price level is treated as unused. No sends focus back
        ' to that price.
        If CDbl(lblpreciop1.Text) <= CDbl(lblcostofullMain.Text) Then
            Dim btnclick As Short
            btnclick = MsgBox("¡El precio de venta (1) es menor O Igual al precio de costo!" & Chr(13) & Chr(10) & "¿Desea Permitir esta exepción en Precio(1)?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Compras")
            If btnclick = vbNo Then txtprecio1.Focus() : Exit Sub
        End If
        If CDbl(lblpreciop2.Text) > 0 And CDbl(lblpreciop2.Text) < CDbl(lblcostofullMain.Text) Then
            Dim btnclick As Short
            btnclick = MsgBox("¡El precio de venta (2) es menor que el precio de costo!" & Chr(13) & Chr(10) & "¿Desea Permitir esta exepción en Precio(2)?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Compras")
            If btnclick = vbNo Then txtprecio2.Focus() : Exit Sub
        End If
        If CDbl(lblpreciop3.Text) > 0 And CDbl(lblpreciop3.Text) < CDbl(lblcostofullMain.Text) Then
            Dim btnclick As Short
            btnclick = MsgBox("¡El precio de venta (3) es menor que el precio de costo!" & Chr(13) & Chr(10) & "¿Desea Permitir esta exepción en Precio(3)?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Compras")
            If btnclick = vbNo Then txtprecio3.Focus() : Exit Sub
        End If
        If CDbl(lblpreciop4.Text) > 0 And CDbl(lblpreciop4.Text) < CDbl(lblcostofullMain.Text) Then
            Dim btnclick As Short
            btnclick = MsgBox("¡El precio de venta (4) es menor que el precio de costo!" & Chr(13) & Chr(10) & "¿Desea Permitir esta exepción en Precio(4)?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Compras")
            If btnclick = vbNo Then txtprecio4.Focus() : Exit Sub
        End If
        ' Price 5 is a package price and is checked per unit, without a Yes/No override. For
        ' example, 120 over 12 units is 10 per unit, which blocks the add when the full cost is
        ' 11.
        If CDbl(lblpreciop5.Text) > 0 Then
            Dim preciounitario As Double = CDbl(My_Formati(CDbl(lblpreciop5.Text) / CDbl(lblqtyempaque.Text), decTot, 0))
            If preciounitario < CDbl(lblcostofullMain.Text) Then
                MsgBox("¡El precio de venta (5) Precio por Empaque de (" & lblqtyempaque.Text & " Unidades) esta incorrecto!", MsgBoxStyle.Exclamation, "Precio calculado por producto=" & preciounitario)
                Exit Sub
            End If
        End If
        ' The cost tax must match one of the five names DevTaxNameSTR returns for indexes 0 to 4.
        If cmbivacompra.Text = DevTaxNameSTR(1) Or cmbivacompra.Text = DevTaxNameSTR(2) Or cmbivacompra.Text = DevTaxNameSTR(3) Or cmbivacompra.Text = DevTaxNameSTR(4) Or cmbivacompra.Text = DevTaxNameSTR(0) Then
        Else
            MsgBox("¡Debe seleccionar un impuesto valido para (Precios de Costo)!", MsgBoxStyle.Exclamation, "Compras") : Exit Sub
        End If
        ' These three run before lbltotexis is read, so the quantity check and the row use the
        ' values they leave in the labels.
        sumarexis()
        AplicarFormula()
        CalculoPreciosVenta()
        Dim exis As Double = CDbl(lbltotexis.Text)
        ' Zero total quantity stops the add and sends focus to txtexistencia.
        If exis = 0 Then MsgBox("¡No hay cantidades especificadas!", MsgBoxStyle.Exclamation, "Compras") : txtexistencia.Focus() : Exit Sub
        ' A False result means the code is already in the list. The user may still add it again as
        ' a separate row.
        If comprobarCodigO(lbloldcode.Text) = False Then
            MsgBox("¡Ya existe este producto (" & lbloldcode.Text & ") en la lista de Compras!", MsgBoxStyle.Exclamation, "Producto ya existente en la Compra")
            Dim btnclick As Short
            btnclick = MsgBox("¿Desea agregarlo nuevamente en el mismo documento?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Producto ya existente en la Compra")
            If btnclick = vbNo Then Exit Sub
        End If
        Dim lote As String = ""
        Dim lotevence As String = ""
        Dim loteregistr As String = ""
        Dim loteserial As String = ""
        Dim lotepr As Double = 0
        ' With the lot box ticked, a lot number is required.
        If chklote.CheckState = 1 And txtlote.Text = "" Then
            MsgBox("¡Debe especificar el Numero de Lote de Producto!", MsgBoxStyle.Exclamation, "Datos de Lote")
            txtlote.Focus() : Exit Sub
        Else
            ' Lot data is filled only when a lot number was typed: the number in upper case, the
            ' expiry as text and the lot price. loteregistr and loteserial are always added empty.
            If Not txtlote.Text = "" Then lote = txtlote.Text.ToUpper : lotevence = CStr(datelote.Value) : lotepr = CDbl(lblpreciolote.Text)
            If chktyc.CheckState = 1 Then
            End If
            If Chkcolores.CheckState = 1 Then
            End If
            ' The unit cost normally comes from lblpcosto1. When the selected currency equals
            ' Mone, the cost typed in txtcosto is used instead.
            Dim precioactual As Double = CDbl(lblpcosto1.Text)
            If (cmbtipomenda.Text = Mone.ToString) Then precioactual = CDbl(txtcosto.Text)
            ' The argument order must follow the db3 column order. Amounts are formatted with
            ' decTot decimals, and the line total is unit cost times quantity. For example, 2.5 ×
            ' 4 gives 10.
            db3.Rows.Add("*", exis, lbloldcode.Text, txtdescribe.Text, My_Formati(precioactual, decTot, 1), My_Formati(precioactual * exis, decTot, 1), My_Formati(CDbl(lblcostofullMain.Text), decTot, 1), My_Formati(CDbl(lblcostofacttrans.Text), decTot, 1), My_Formati(CDbl(lblcostofacttrans.Text) * exis, decTot, 1), My_Formati(CDbl(lblCostoOtrMoney.Text), decTot, 1), My_Formati(CDbl(txtprecio1.Text), decTot, 1), My_Formati(CDbl(txtpr1.Text), decTot, 1), My_Formati(CDbl(txtprecio2.Text), decTot, 1), My_Formati(CDbl(txtpr2.Text), decTot, 1), My_Formati(CDbl(txtprecio3.Text), decTot, 1), My_Formati(CDbl(txtpr3.Text), decTot, 1), My_Formati(CDbl(txtprecio4.Text), decTot, 1), My_Formati(CDbl(txtpr4.Text), decTot, 1), My_Formati(CDbl(txtprecio5.Text), decTot, 1), My_Formati(CDbl(txtpr5.Text), decTot, 1), lblmoneoficial.Text, My_Formati(CDbl(lbltscambio.Text), decTot, 1), CDbl(lbldesa.Text), cmbivacompra.Text, txtdateemite.Text, txtnumfac.Text, txtidprov.Text, "", CDbl(txtexistencia.Text), CDbl(txtdeposito1.Text), CDbl(txtdeposito2.Text), CDbl(txtdeposito3.Text), 0, lblivapventa.Text, cmbunidas.Text, lblderiva.Text, Val(chktipoprod.CheckState), lote, lotevence, loteregistr, loteserial, My_Formati(lotepr, decTot, 1), lbldeparta.Text, lblsubdeparta.Text, CDbl(lbldesb.Text), CDbl(lbldesc.Text), CDbl(lbldesd.Text), lblref.Text, CDbl(txtdeposito4.Text), CDbl(txtdeposito5.Text), CDbl(txtdeposito6.Text), CDbl(txtdeposito7.Text), CDbl(txtdeposito8.Text), CDbl(txtdeposito9.Text), CDbl(txtdeposito10.Text))
            ' Totals are recomputed after every added row.
            SumarCompra()
            ' First line of a new purchase: copies the header into the summary labels, stores the
            ' purchase and enables the toolbar actions.
            If lblcompran.Text = Nothing Then
                lblfact1.Text = txtnumfac.Text
                lblfecha1.Text = txtdateemite.Text
                lblprov1.Text = txtprov.Text
                ' The exchange rate is copied to txtnaci only when it is numeric and positive.
                If IsNumeric(lbltscambio.Text) Then If CDbl(lbltscambio.Text) > 0 Then txtnaci.Text = lbltscambio.Text
                AlmacenarCompra(lblcompran.Text, True)
                tlsalvar.Enabled = True : tlcancel.Enabled = True : tlaplicar.Enabled = True : tlbaseajuste.Enabled = True
                ' The payments button is enabled only when the condition code is 0.
                If LoDevConditionINT(cmbcondicion.Text) = 0 Then btnpagos.Enabled = True
            Else
                ' For a purchase that already exists, the data is saved under its current number.
                GuardaCompraDatos(lblcompran.Text)
            End If
            ' After clearing, sumarexis runs again so the quantity total reflects the emptied
            ' fields before the next search.
            LIMPIAR_tODOS(True, False)
            LimpiarAbajo()
            sumarexis()
            txtsearch.Text = ""
            txtsearch.Focus()
            ' When lblpaneloc is 1, the counter advances and the next item is prepared. For
            ' example, a lblvoypor of 3 becomes 4, and PrepararImportadelotrolado receives 4.
            If Val(lblpaneloc.Text) = 1 Then
                lblvoypor.Text = Val(lblvoypor.Text) + 1
                PrepararImportadelotrolado(Val(lblvoypor.Text))
            End If
        End If
    End Sub
    Private Sub btnagregaprod_Click(sender As Object, e As EventArgs) Handles btnagregaprod.Click
        PulsarBotondeAgregar()
    End Sub
    ''' <summary>
    ''' Resets the price, discount, quantity, lot and cost fields after each add. It sets numeric
    ''' labels to "0" and lblderiva to "1", so the next row's CDbl conversions have valid text.
    ''' </summary>
    Public Sub LimpiarAbajo()
        lbldesa.Text = Val("0") : lbldesb.Text = Val("0") : lbldesc.Text = "0" : lbldesd.Text = Val("0") : lblmtpledcto.Text = "Sin Descuentos en Costo"
        txtprecio1.Text = "" : txtprecio2.Text = "" : txtprecio3.Text = "" : txtprecio4.Text = "" : txtprecio5.Text = "" : lblpreciop1.Text = 0 : lblpreciop2.Text = 0 : lblpreciop3.Text = 0 : lblpreciop4.Text = 0 : lblpreciop5.Text = 0
        txtexistencia.Text = Val("0") : txtdeposito1.Text = Val("0") : txtdeposito2.Text = Val("0") : txtdeposito3.Text = Val("0") : txtdeposito4.Text = Val("0") : txtdeposito5.Text = Val("0") : txtdeposito6.Text = Val("0") : txtdeposito7.Text = Val("0") : txtdeposito8.Text = Val("0") : txtdeposito9.Text = Val("0") : txtdeposito10.Text = Val("0")
        ' The lot expiry resets to the date shown in Main.LblFecaja.
        txtlote.Text = "" : datelote.Value = Main.LblFecaja.Text : lblpreciolote.Text = "0" : cmbpricelote.Text = "No Especificar" : lbltalla.Text = "0" : lblcolor.Text = "0"
        lblderiva.Text = "1" : lblcostofullMain.Text = "0" : lblCostoOtrMoney.Text = "0" : txtcosto.Text = ""
    End Sub

    Private Sub txtsearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtsearch.KeyPress
        ' With the box empty, every key returns here before the Enter check, so an empty Enter
        ' does nothing.
        If txtsearch.Text = Nothing Then Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Single quotes are removed from the visible text before the lookup, and the cleaned
            ' text is also used in the message and for creation.
            txtsearch.Text = Replace(txtsearch.Text, "'", "")
            Dim existe As Boolean = False
            ' The caption of Label6 picks the lookup mode: 1 when it reads "Ref...", otherwise 0.
            If Label6.Text = "Ref..." Then
                existe = Buscar_producto_enCompras(txtsearch.Text, 1)
            Else
                existe = Buscar_producto_enCompras(txtsearch.Text, 0)
            End If
            If existe = False Then
                MsgBox("¡El Código " & txtsearch.Text & ",solicitado no existe!", MsgBoxStyle.Exclamation, "Producto No existente")
                ' Creation is offered only when KeepLock is False.
                If KeepLock = False Then
                    Dim btnclick As Integer
                    btnclick = MsgBox("¿Desea crear este producto?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Crear Producto Nuevo")
                    ' The product form is prefilled with the supplier id and name in the Tags, and
                    ' its Button1 and search box are disabled. It is then shown as an MDI child of
                    ' Main.
                    If btnclick = vbYes Then
                        invent.lblcrearaqui.Text = 1
                        invent.txtidprovee.Tag = txtidprov.Text
                        invent.txtprovee.Tag = txtprov.Text.ToUpper
                        invent.Button1.Enabled = False
                        invent.txtsearch.Enabled = False
                        invent.TabControl1.SelectTab(0)
                        invent.crearFromCompras(txtsearch.Text.ToUpper)
                        invent.MdiParent = Main
                        invent.Show()
                    End If
                End If
            End If
        End If
    End Sub
End Class
