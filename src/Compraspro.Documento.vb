' Handles the header step of a purchase or expense document on the purchase form, and feeds items
' from a prior purchase order into the item entry area. LIMPIAR_tODOS resets the item area, the
' header area, or both. Small paired functions turn combo texts into integer codes and back for
' payment condition, order status and scope. btnfinpaso1_Click checks and cleans the header, then
' either confirms an edit, reloads a saved purchase, or opens a new one. For a new one it may set
' siloimporta, which makes SiImportadelotrolado and PrepararImportadelotrolado load dbocitems rows
' one at a time, keeping the position in lblvoypor and the total in lbltermina.
Imports System.Windows.Forms
Imports TfhkaNet
Imports TfhkaNet.IF.VE
Imports itextsharp.text
Imports itextsharp.text.pdf

Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' a1 resets the product entry area: text to empty, amounts and prices to 0, unit to "UNIDAD",
    ''' derivation to "1", purchase tax to DevTaxNameSTR(1). a2 resets the document header,
    ''' discounts, import and payment data and the db3 grid. Both flags may be true in one call, and
    ''' the item area is always cleared first.
    ''' </summary>
    Private Sub LIMPIAR_tODOS(a1 As Boolean, a2 As Boolean)
        If a1 = True Then
            lbloldcode.Text = ""
            lblref.Text = ""
            txtdescribe.Text = ""
            txttipo.Text = ""
            txtmide.Text = ""
            ' Numeric literals assigned to Text become the string "0", so later IsNumeric and Val
            ' checks on these fields see a valid zero.
            lblcostoa.Text = 0
            lblcostob.Text = 0
            Label152.Text = 0
            lblcostofact.Text = 0
            lblivapventa.Text = ""
            lblpcosto1.Text = 0
            lblcostofacttrans.Text = 0
            txtpr1.Text = 0
            txtpr2.Text = 0
            txtpr3.Text = 0
            txtpr4.Text = 0
            txtpr5.Text = 0
            txteiva1.Text = 0
            lblconquemon.Text = "Precios de venta definidos " & Devlacostos(0)
            lblconquecosto.Text = "Costos definidos " & Devlacostos(0)
            lblqtyempaque.Text = 1
            LimpiarAbajo()
            lblexantes.Text = 0
            lblp1.Text = 0   'label de precio en cuadro titulo
            lblcv1.Text = 0
            lblp2.Text = 0
            lblcv2.Text = 0
            lblp3.Text = 0
            lblcv3.Text = 0
            lblp4.Text = 0
            lblcv4.Text = 0
            lblp5.Text = 0
            lblcv5.Text = 0
            cmbunidas.Text = "UNIDAD"
            lblderiva.Text = "1"
            Label3.Text = ""
            cmbivacompra.Text = DevTaxNameSTR(1)
            chktipoprod.CheckState = CheckState.Checked
            ' Runs only after every price and cost field above is zeroed, so it works on the
            ' cleared values.
            CalcularVmonedas()
            limpiarRecargosX()
        End If
        If a2 = True Then
            lblfact1.Text = Nothing
            lblfecha1.Text = Nothing
            lblprov1.Text = Nothing
            txtdesc1.Text = 0
            txtdesc2.Text = 0
            txtdesc3.Text = 0
            txtrec.Text = 0
            txtprov.Text = Nothing
            cmbprotocolo.Text = "Orden de Compra"
            txtidprov.Text = Nothing
            txtdir.Clear()
            txttelef.Clear()
            txtmail.Clear()

            txtcontrol.Text = Nothing
            txtnumfac.Text = Nothing
            txtna.Text = Nothing
            txtnvinculotne.Text = ""
            ' All three document dates go back to the cashier date in Main.LblFecaja, parsed by
            ' eformatTime, so the date checks in btnfinpaso1_Click start from today's date.
            txtdateemite.Value = eformatTime(Main.LblFecaja.Text)
            txtdatevence.Value = eformatTime(Main.LblFecaja.Text)
            txtdateaplica.Value = eformatTime(Main.LblFecaja.Text)
            txtdescuentog1.Text = 0
            txtdescuentog2.Text = 0
            txtdescuentog3.Text = 0
            txtdescuentogex.Text = 0
            cmbdeudadefine.Text = DevolverDeudadefineSTR(0)
            cmbtipodoc.Text = TipoDocCompraGastosSTR(0)
            cmbcondicion.Text = LoDevConditionSTR(0)
            cmbambito.Text = LoDevAmbitoSTR(0)
            txttasacambio.Text = 0
            limpiarOrdenesdeCompraPrev()
            lblestaaplicada.Text = "Sin Aplicar"
            ' The grid is emptied before sumarexis so the existence total is computed over no
            ' rows.
            db3.Rows.Clear()
            sumarexis()

            lblfact1.Text = Nothing
            lblfecha1.Text = Nothing
            lblprov1.Text = Nothing

            txtprobase.Text = 0
            txtindirec.Text = 0
            txtotr.Text = 0
            txtflt.Text = 0
            txtfl1.Text = 0
            txtfl2.Text = 0
            txtigtf.Text = 0
            txtindirec.Text = 0
            lblpagadodeuda.Text = 0

            ' Import fields are cleared before SumarCompra and SumarValorLocal, so the
            ' recalculated totals include none of the old import amounts.
            clearImport()
            SumarCompra()
            SumarValorLocal()

            ClearPagosNC()
            lblpgonc.Text = "No Definido"
            ' Text "No Definido" and Tag 20 are set together here and again in btnfinpaso1_Click
            ' for cash purchases.
            lblpgonc.Tag = 20
            tlremoveall.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only the exact text "Contado" gives 0. Any other text, including empty or misspelled, gives
    ''' 1 and is handled as credit.
    ''' </summary>
    Public Function LoDevConditionINT(alu1 As String) As Integer
        If alu1 = "Contado" Then
            Return 0
        Else
            Return 1
        End If
    End Function
    ''' <summary>
    ''' Inverse of LoDevConditionINT: 0 gives "Contado" and any other number gives "Crédito", so
    ''' each code 0 or 1 survives a round trip.
    ''' </summary>
    Public Function LoDevConditionSTR(alu1 As Integer) As String
        If alu1 = 0 Then
            Return "Contado"
        Else
            Return "Crédito"
        End If
    End Function
    ''' <summary>
    ''' Maps the four status texts to 1 to 4. Unknown text gives 0, which btnfinpaso1_Click treats
    ''' as having no order linked.
    ''' </summary>
    Public Function LoStatusOrdenCompraINT(alu1 As String) As Integer
        If alu1 = "Sin Aplicar" Then
            Return 1
        ElseIf alu1 = "Ya Aplicada" Then
            Return 2
        ElseIf alu1 = "Aplicada parcialmente" Then
            Return 3
        ElseIf alu1 = "Incluida Existencia, Documento sin Aplicar" Then
            Return 4
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Any value outside 1 to 4, including 0, gives "En Proceso". So "En Proceso" becomes 0 and
    ''' comes back as "En Proceso", but other unknown texts do not survive the round trip.
    ''' </summary>
    Public Function LoStatusOrdenCompraSTR(alu1 As Integer) As String
        If alu1 = 1 Then
            Return "Sin Aplicar"
        ElseIf alu1 = 2 Then
            Return "Ya Aplicada"
        ElseIf alu1 = 3 Then
            Return "Aplicada parcialmente"
        ElseIf alu1 = 4 Then
            Return "Incluida Existencia, Documento sin Aplicar"
        Else
            Return "En Proceso"
        End If
    End Function
    ''' <summary>
    ''' Only "Nacional" gives 0. Everything else gives 1, which turns on the F.O.B./C.I.F. checks in
    ''' btnfinpaso1_Click.
    ''' </summary>
    Public Function LoDevAmbitoINT(alu1 As String) As Integer
        If alu1 = "Nacional" Then
            Return 0
        Else
            Return 1
        End If
    End Function
    ''' <summary>
    ''' 0 gives "Nacional" and any other code gives "Importación".
    ''' </summary>
    Public Function LoDevAmbitoSTR(alu1 As Integer) As String
        If alu1 = 0 Then
            Return "Nacional"
        Else
            Return "Importación"
        End If
    End Function

    ''' <summary>
    ''' Runs the header checks in a fixed order, showing one message and stopping at the first
    ''' failure. After passing, it cleans the inputs and moves to the item tab, either by opening a
    ''' new purchase or by saving an existing one.
    ''' </summary>
    Private Sub btnfinpaso1_Click(sender As Object, e As EventArgs) Handles btnfinpaso1.Click
        ' VB treats Nothing and "" as equal, so an empty text box fails here. Or evaluates both
        ' sides.
        If txtprov.Text = Nothing Or txtrifprov.Text = Nothing Then
            MsgBox("¡Debe seleccionar un proveedor!", MsgBoxStyle.Exclamation, "Compras")
        ElseIf Val(txtidprov.Text) = 0 Then
            MsgBox("¡Debe seleccionar un proveedor existente!", MsgBoxStyle.Exclamation, "Proveedores")
        ElseIf txtnumfac.Text = Nothing Then
            MsgBox("¡Debe especificar el numero de factura!", MsgBoxStyle.Exclamation, "Compras")
            txtnumfac.Focus()
        ElseIf txtcontrol.Text = Nothing Then
            MsgBox("¡Debe especificar el numero de control!", MsgBoxStyle.Exclamation, "Compras")
            txtcontrol.Focus()
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 And txtna.Text = Nothing Then
            MsgBox("¡Debe especificar el Numero de factura afectada!", MsgBoxStyle.Exclamation, "Compras")
            txtna.Focus()
        Else
            ' Forcing non-numeric text to 0 lets the comparison with 0 on the next line run
            ' without a conversion error.
            If (IsNumeric(txttasacambio.Text) = False) Then
                txttasacambio.Text = 0
            End If
            ' A document in a currency other than Mone needs a nonzero exchange rate. For example,
            ' a rate of 0 with a foreign currency stops here.
            If cmbtipomenda.Text <> Mone.ToString And txttasacambio.Text = 0 Then
                MsgBox("¡Si la moneda del documento es distino a la principal debe definir la tasa de cambio correspondiente!", MsgBoxStyle.Information, "Falta tasa de cambio del valor moneda")
                Return
            Else
                ' Credit purchases need a supplier id and a nonzero debt type. Debt type 2 also
                ' needs the exchange rate.
                If LoDevConditionINT(cmbcondicion.Text) = 1 Then
                    If Val(txtidprov.Text) = 0 Then
                        MsgBox("¡Debe seleccionar un proveedor para agregar una compra a credito!", MsgBoxStyle.Exclamation, "Compras")
                        Return
                    End If
                    If DevolverDeudadefineINT(cmbdeudadefine.Text) = 0 Then
                        MsgBox("¡Si la Compra es a crédito debe generar un tipo de Deuda!", MsgBoxStyle.Information, "No esta definiendo el tipo de Deuda")
                        Return
                    End If
                    If DevolverDeudadefineINT(cmbdeudadefine.Text) = 2 And txttasacambio.Text = 0 Then
                        MsgBox("¡Si la deuda es indexada a una tasa de cambio debe definir el monto de la tasa de cambio correspondiente!", MsgBoxStyle.Information, "Falta tasa de cambio del valor moneda")
                        Return
                    End If
                End If
                ' Import scope with a positive Label118 value needs nonzero F.O.B. and C.I.F.
                ' totals. The C.I.F. failure puts focus on TextBox4, not on txtvcifi.
                If LoDevAmbitoINT(cmbambito.Text) = 1 Then
                    If Label118.Text > 0 Then
                        If Val(txtfobi.Text) = 0 Then
                            MsgBox("¡Debe especificar el total F.O.B. (Total Productos)!", MsgBoxStyle.Exclamation, "Datos Incompletos")
                            txtfobi.Focus()
                            Return
                        End If
                        If Val(txtvcifi.Text) = 0 Then
                            MsgBox("¡Debe especificar los valores para obtener el Valor C.F.I.!", MsgBoxStyle.Exclamation, "Datos Incompletos")
                            TextBox4.Focus()
                            Return
                        End If
                    End If
                End If
                ' The emission date is re-parsed from its text with eformatTime, while the
                ' application date is taken from Value. Both are compared with the cashier date.
                Dim fechahoy As Date = eformatTime(Main.LblFecaja.Text)
                Dim fechaenma As Date = txtdateaplica.Value
                Dim fechaenemi As Date = txtdateemite.Value
                If eformatTime(txtdateemite.Text) > fechahoy Then
                    MsgBox("¡La fecha seleccionada es mayor a la actual!", MsgBoxStyle.Exclamation, "Compras")
                    txtdateemite.Focus()
                ElseIf fechaenma > fechahoy Then
                    MsgBox("¡La fecha de aplicación es mayor a la actual!", MsgBoxStyle.Exclamation, "Compras")
                    txtdateaplica.Focus()
                Else
                    ' Only month numbers are compared, with year at or below emission year. For
                    ' example, emission in month 5 and application in month 3 of the same year
                    ' prompts for confirmation. Application in month 11 of the previous year
                    ' against emission in month 2 gives 11 < 2, which is false, so there is no
                    ' prompt.
                    If fechaenma.Month < fechaenemi.Month And fechaenma.Year <= fechaenemi.Year Then
                        MsgBox("¡El Mes (Fecha)de Aplicación de esta compra es menor al mes(Periodo) en curso!", MsgBoxStyle.Exclamation, "Fecha de Registro: " & CType(txtdateaplica.Value, String) & " Fecha de Hoy: " & Main.LblFecaja.Text)
                        Dim confi As Int16 = MsgBox("Fecha de Emisión: " & CType(txtdateemite.Value, String) & ",Fecha de Aplicación: " & txtdateaplica.Text & vbCrLf & "¿Desea Permitir este Cambio? ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Fecha de Aplicación distinta a Emisión")
                        If confi = vbNo Then
                            txtdateaplica.Focus()
                            Return
                        End If
                    End If
                    ' If the emission date plus 12 months is still before today, the document is
                    ' refused. For example, emission in month 1 and today in month 2 of the next
                    ' year is refused.
                    Dim fechaVence12M As Date = DateAdd(DateInterval.Month, 12, fechaenemi)
                    If fechaVence12M < fechahoy Then
                        MsgBox("No puede Registrar un documento con fecha mayor a 12 meses del mes actual", MsgBoxStyle.Exclamation, "Documento Vencido por fecha")
                        Return
                    End If
                    ' Each amount field that is not numeric is set to 0, so the totals and the
                    ' comparisons with 0 below work on numbers.
                    If IsNumeric(txtdesc1.Text) = False Then
                        txtdesc1.Text = 0
                    End If
                    If IsNumeric(txtdesc2.Text) = False Then
                        txtdesc2.Text = 0
                    End If
                    If IsNumeric(txtdesc3.Text) = False Then
                        txtdesc3.Text = 0
                    End If
                    If IsNumeric(txtrec.Text) = False Then
                        txtrec.Text = 0
                    End If
                    If IsNumeric(txtdescuentog1.Text) = False Then
                        txtdescuentog1.Text = 0
                    End If
                    If IsNumeric(txtprobase.Text) = False Then
                        txtprobase.Text = 0
                    End If
                    If IsNumeric(txtotr.Text) = False Then
                        txtotr.Text = 0
                    End If
                    If IsNumeric(txtflt.Text) = False Then
                        txtflt.Text = 0
                    End If
                    If IsNumeric(txtfl1.Text) = False Then
                        txtfl1.Text = 0
                    End If
                    If IsNumeric(txtfl2.Text) = False Then
                        txtfl2.Text = 0
                    End If
                    If IsNumeric(txtigtf.Text) = False Then
                        txtigtf.Text = 0
                    End If
                    If IsNumeric(txtfletei.Text) = False Then
                        txtfletei.Text = 0
                    End If
                    If IsNumeric(txtnaci.Text) = False Then
                        txtnaci.Text = 0
                    End If
                    If IsNumeric(txtajusti.Text) = False Then
                        txtajusti.Text = 0
                    End If
                    If IsNumeric(txtotri.Text) = False Then
                        txtotri.Text = 0
                    End If
                    If IsNumeric(txtindirec.Text) = False Then
                        txtindirec.Text = 0
                    End If

                    ' Quotes and spaces are removed from the invoice, affected and control numbers
                    ' before they reach the duplicate and affected-document lookups.
                    txtnumfac.Text = Replace(txtnumfac.Text, "'", "")
                    txtnumfac.Text = Replace(txtnumfac.Text, " ", "")
                    txtna.Text = Replace(txtna.Text, "'", "")
                    txtna.Text = Replace(txtna.Text, " ", "")
                    txtcontrol.Text = Replace(txtcontrol.Text, "'", "")
                    txtcontrol.Text = Replace(txtcontrol.Text, " ", "")
                    ' Totals are recalculated so lbltotalr is current for the tax-base check that
                    ' follows.
                    Me.SumarValorLocal()
                    Me.sumarImporta()
                    'VALIDAR EL IMPUESTO
                    If lbltotalr.Text > 0 And txtprobase.Text = 0 Then
                        MsgBox("¡Falta el Total de la Base imponible de documento para calcular los costos!", MsgBoxStyle.Exclamation, "Calculos de Costos directos e indirectos")
                        txtprobase.Focus()
                        Return
                    End If
                    ' For a credit note whose affected document is not found for this supplier,
                    ' the user is warned but may still continue.
                    If cmbtipodoc.Text = TipoDocCompraGastosSTR(1) Then
                        If VerificarSiExisteoNoDoc(Trim(txtna.Text), CInt(Val(txtidprov.Text))) = False Then
                            MsgBox("¡No existe el numero de Documento afectado " & txtna.Text & ",del proveedor " & txtprov.Text & "!", MsgBoxStyle.Exclamation, "Documento afectado no encontrado")
                            Dim confi As Int16 = MsgBox("¿Desea continuar con la Nota de Crédito de Igual manera?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Procesar Nota de Crédito")
                            If confi = vbNo Then
                                Return
                            End If
                        End If
                    End If
                    ' In edit mode only a summary is shown and this button is disabled. The
                    ' duplicate and order checks are skipped, and saving is left to the Save
                    ' button.
                    If LimitarEdit = True Then
                        MsgBox("¡Pulse en el botón Guardar para finiquitar los cambios de edición!" & vbCrLf & Strings.Left(txtprov.Text.ToUpper, 30) & vbCrLf & Label13.Text & ": " & txtnumfac.Text & vbCrLf & "Control #: " & txtcontrol.Text & vbCrLf & "Fecha de " & Label13.Text & ": " & txtdateemite.Text & vbCrLf & "Fecha de Vencimiento: " & txtdatevence.Text & vbCrLf & "Fecha de Registro en Libro: " & txtdateaplica.Text & vbCrLf & "Moneda de Documento: " & cmbtipomenda.Text, MsgBoxStyle.Information, "Datos de la " & Label13.Text)
                        btnfinpaso1.Enabled = False
                    Else
                        ' An empty lblcompran means a new purchase. Otherwise AlmacenarCompra is
                        ' called with that value and True.
                        If lblcompran.Text = "" Then
                            ' A new purchase is refused if the same supplier id, invoice number
                            ' and control number already exist.
                            If VerificarSiExisteoNoCompra(CInt(Val(txtidprov.Text)), Trim(txtnumfac.Text), Trim(txtcontrol.Text)) = True Then
                                MsgBox("¡Ya existe una compra previa con estos mismos datos!", MsgBoxStyle.Exclamation, "Existe una posible dualidad con esta compra")
                                Return
                            End If
                            ' Cash purchases enable the payments button and reset the payment
                            ' label and its Tag.
                            If LoDevConditionINT(cmbcondicion.Text) = 0 Then
                                btnpagos.Enabled = True
                                lblpgonc.Text = "No Definido"
                                lblpgonc.Tag = 20
                            End If
                            ' Without a linked order the summary says "Sin" plus the protocol
                            ' name. Statuses 1, 3 and 4 show the order details and may offer to
                            ' import items. Status 2 stops because the order is already fully
                            ' applied. Status 0 keeps the default text.
                            Dim Auxliarstatus As String = "Sin " & cmbprotocolo.Text
                            Dim statusop As Int16 = LoStatusOrdenCompraINT(lblstatusoc.Text)
                            If statusop = 1 Or statusop = 3 Or statusop = 4 Then
                                Auxliarstatus = lbldetordenc.Text & " de fecha " & lblfechaordenc.Text
                                If dbocitems.Rows.Count > 0 Then
                                    Dim confi As Int16 = MsgBox("¿Desea Importar los productos desde la " & cmbprotocolo.Text & " " & txtnrordene.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Importar Items desde Orden de Compra")
                                    If confi = vbYes Then
                                        siloimporta = True
                                    End If
                                End If
                            ElseIf statusop = 2 Then
                                Auxliarstatus = lbldetordenc.Text & " de fecha " & lblfechaordenc.Text
                                MsgBox(cmbprotocolo.Text & " " & Auxliarstatus & ", Ya fue aplicada en su totalidad", MsgBoxStyle.Exclamation, cmbprotocolo.Text & " aplicada previamente!")
                                Return
                            End If
                            MsgBox("Proveedor: " & Strings.Left(txtprov.Text.ToUpper, 30) & vbCrLf & Auxliarstatus & vbCrLf & Label13.Text & ": " & txtnumfac.Text & vbCrLf & "Control #: " & txtcontrol.Text & vbCrLf & "Fecha de " & Label13.Text & ": " & txtdateemite.Text & vbCrLf & "Fecha de Vencimiento: " & txtdatevence.Text & vbCrLf & "Fecha de Registro en Libro: " & txtdateaplica.Text & vbCrLf & "Moneda de Documento: " & cmbtipomenda.Text, MsgBoxStyle.Information, "Datos de la " & Label13.Text)
                            LockProdts(False)
                            LlamaListas()
                        Else
                            AlmacenarCompra(lblcompran.Text, True)
                        End If
                        ' The item tab is opened and set up first. Only then does the import
                        ' start, so item loading happens on a ready tab.
                        TabC2.SelectTab(1)
                        DeterminaElCambio()
                        siloca()
                        LinkLabel7.Focus()
                        txtsearch.Focus()
                        If siloimporta = True Then
                            SiImportadelotrolado()
                        End If
                    End If
                    ' Reached by both the edit path and the new-purchase path, but not when an
                    ' earlier Return ran.
                    tlsalvar.Enabled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the progress panel, stores the row count in lbltermina and starts loading at row 0,
    ''' since nid stays 0. Nothing happens when siloimporta is False or the order grid is empty.
    ''' </summary>
    Public Sub SiImportadelotrolado()
        If siloimporta = False Then Return
        Dim contadorCargas As Integer = 0
        Dim contadorErrores As Integer = 0
        Dim contadorNoexist As Integer = 0

        Dim nid As Integer = 0
        For ii As Integer = 0 To dbocitems.Rows.Count - 1
            If ii = 0 Then nid = ii
        Next
        If dbocitems.Rows.Count > 0 Then
            functionpaneloc(1, True)
            lbltermina.Text = dbocitems.Rows.Count
            PrepararImportadelotrolado(nid)
        End If
    End Sub
    ''' <summary>
    ''' Loads one order row per call. It shows the position as "n de total". Once inid reaches
    ''' lbltermina, it hides the panel, clears siloimporta and switches to tab 2.
    ''' </summary>
    Public Sub PrepararImportadelotrolado(ByVal inid As Integer)
        If siloimporta = False Then Return
        Dim contadorCargas As Integer = 0
        Dim contadorErrores As Integer = 0
        Dim contadorNoexist As Integer = 0

        lblvoypor.Text = inid
        lbldicepor.Text = inid + 1 & " de " & lbltermina.Text
        ' With 3 rows, a call with inid 3 first shows "4 de 3" and then ends the import here.
        If Val(lblvoypor.Text) >= Val(lbltermina.Text) Then
            functionpaneloc(0, False)
            siloimporta = False
            TabC2.SelectTab(2)
            Return
        End If
        ' Column 1 holds the product code that is looked up.
        txtsearch.Text = dbocitems.Item(1, inid).Value
        Dim confi As Boolean = True
        ' A value of 1 in column 8 marks a row to skip. The next index is handled by a recursive
        ' call, and after it returns this call does nothing more because confi is False.
        If Val(dbocitems.Item(8, inid).Value) = 1 Then
            If dbocitems.Rows.Count > inid Then
                inid = inid + 1
                confi = False
                PrepararImportadelotrolado(inid)
            Else
                functionpaneloc(0, False)
                siloimporta = False
                confi = False
            End If
        End If
        If confi = True Then
            ' When the code is found, the cost comes from column 5 and the quantity from column 0.
            ' The formula and sale prices are recalculated, and column 12 is set to 1 to mark the
            ' row as loaded. Focus goes to the cost box for review.
            If (Buscar_producto_enCompras(txtsearch.Text, 0)) Then
                Dim Precisio As Double = 0
                If IsNumeric(dbocitems.Item(5, inid).Value) = True Then
                    Precisio = dbocitems.Item(5, inid).Value
                End If
                ' A cost in another currency is not carried over. For example, an order in a
                ' currency that differs from the document currency loads a cost of 0, which the
                ' user must enter.
                If cmbtipomenda.Text <> lblmonedaordenc.Text Then Precisio = 0
                txtcosto.Text = My_Formati(Precisio, decTot, 0)
                txtexistencia.Text = CDbl(dbocitems.Item(0, inid).Value)
                Me.AplicarFormula()
                Me.CalculoPreciosVenta()
                dbocitems.Item(12, inid).Value = 1
                contadorCargas += 1
                txtcosto.Focus()
            Else
                MsgBox("¡No existe el codigo " & dbocitems.Item(1, inid).Value & "!", MsgBoxStyle.Exclamation, "Código no registrado")
                contadorNoexist += 1
            End If
        Else
            ' The message appears only when the grid has no rows. Skipped rows do not trigger it.
            If dbocitems.Rows.Count = 0 Then
                MsgBox("¡No hay Items sin procesar en el documento, quizas no tiene items o ya fueron procesados en otra compra!", MsgBoxStyle.Exclamation, "Sin Items para Incluir")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears TipTon as the form closes, then disposes the form.
    ''' </summary>
    Private Sub compras_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        TipTon = False
        Me.Dispose()
    End Sub
End Class
