' Loads one product from the productos table into this purchase form and works out the landed unit
' cost from the typed purchase cost. The cost is converted by exchange rate, reduced by cascaded
' supplier and line discounts, raised by a surcharge, direct and indirect cost percentages and any
' non-deductible tax, then divided by the units per pack. Buscar_producto_enCompras clears the
' form through LimpiarProducts, fills it from the first matching row and then calls
' AplicarFormula. Typing in the cost or margin boxes reruns AplicarFormula and
' CalculoPreciosVenta. MyCommand, MyAdapter, MyData and CoN are shared by the form, so parameters
' are cleared around each query.
Imports MySql.Data.MySqlClient


' -(2)---------------------FORMULARIO PARA GESTIONAR SEGUN PRODUCTO, INVENTARIOS=COMPRAS Y O AJUSTES

Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Searches by preferencia when sear1 is 1 and by pcode otherwise. Returns True only when a row
    ''' was found, loaded and costed. It returns False when the connection fails or no row matches.
    ''' If an exception is caught, the connection is closed and the function ends without a Return,
    ''' so it yields the Boolean default False.
    ''' </summary>
    Friend Function Buscar_producto_enCompras(bfind As String, sear1 As Short) As Boolean
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim aCampo As String = "pcode"
        ' The column name is put into the SQL text, but it can only be one of these two literals;
        ' the search value itself is bound as @bfind.
        If sear1 = 1 Then aCampo = "preferencia" Else aCampo = "pcode"
        Try
            ' Clearing before the query means a failed lookup leaves an empty form rather than the
            ' previous product's data.
            LimpiarProducts()
            MyCommand.CommandText = "select * FROM productos where " & aCampo & " = @bfind;"
            MyCommand.Parameters.Clear()
            MyCommand.Parameters.AddWithValue("@bfind", bfind)
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            Dim Banderin As Boolean = False
            ' With no match, the connection is closed and Banderin stays False. The code is then
            ' checked by GetPseudoCod, and the user is warned when it is already an associated
            ' code.
            If MyData.Rows.Count = 0 Then
                CN_Close(CoN)
                Dim ExistePseudoCodigo As Boolean = GetPseudoCod(bfind)
                If ExistePseudoCodigo Then MsgBox("¡El Código " & txtsearch.Text & ",ya existe como código asociado, No puede usar este código!",
                                              MsgBoxStyle.Exclamation,
                                              "Código asociado encontrado")
            Else
                ' Only the first returned row is used, even if several rows share the searched
                ' value.
                lbloldcode.Text = MyData.Rows(0).Item("pcode").ToString : lblref.Text = MyData.Rows(0).Item("preferencia").ToString  ' COLOCOMOS LOS CODIGOS
                txtdescribe.Text = MyData.Rows(0).Item("pdescribe").ToString
                lblmonedasem.Text = Val(MyData.Rows(0).Item("pmoneydif").ToString)
                ' lblcostoa shows the stored cost as is. lblcostob shows that cost passed through
                ' PriceInDifMoneyUPS with the rate of the product's own currency, taken from
                ' pmoneydif.
                lblcostoa.Text = My_Formati(CDbl(MyData.Rows(0).Item("pcosto").ToString), decTot, 1) : lblcostob.Text = My_Formati(PriceInDifMoneyUPS(CDbl(MyData.Rows(0).Item("pcosto").ToString), DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)
                lblcostofact.Text = My_Formati(CDbl(MyData.Rows(0).Item("pcostoreal").ToString), decTot, 1)
                ' Resets a non-numeric real cost to 0 so that the CDbl in the next subtraction
                ' does not throw.
                If Not IsNumeric(lblcostofact.Text) Then lblcostofact.Text = 0
                ' Other costs are the stored cost minus the real invoice cost; for example, pcosto
                ' 120 and pcostoreal 100 give 20.
                txtotroscostos.Text = My_Formati(CDbl(lblcostoa.Text) - CDbl(lblcostofact.Text), decTot, 0)
                txtpr1.Text = CDbl(MyData.Rows(0).Item("pporc1").ToString) : txtpr2.Text = CDbl(MyData.Rows(0).Item("pporc2").ToString)
                txtpr3.Text = CDbl(MyData.Rows(0).Item("pporc3").ToString)
                txtpr4.Text = CDbl(MyData.Rows(0).Item("pporc4").ToString)
                txtpr5.Text = CDbl(MyData.Rows(0).Item("pporc5").ToString)
                lblqtyempaque.Text = CDbl(MyData.Rows(0).Item("pempaque").ToString)
                lblivapventa.Text = DevTaxNameSTR(Val(MyData.Rows(0).Item("piva").ToString))
                lblconquemon.Text = "Precios de venta definidos " & Devlacostos(DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text))))
                lblconquecosto.Text = "Costos definidos " & Devlacostos(DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text))))
                ' llenarCeldaIva fills the purchase tax combo first, so that setting its text to
                ' the product's sale tax name can select an entry.
                llenarCeldaIva() : cmbivacompra.Text = lblivapventa.Text : cmbivacompra.Enabled = True
                txtmide.Text = MyData.Rows(0).Item("pmedida").ToString
                ' Total stock is pexiste plus pdeposito1 through pdeposito10, shown with 3
                ' decimals; for example, 5 on hand and 2 in deposit 1 show as 7.
                lblexantes.Text = My_Formati(CDbl(MyData.Rows(0).Item("pexiste").ToString) + CDbl(MyData.Rows(0).Item("pdeposito1").ToString) + CDbl(MyData.Rows(0).Item("pdeposito2").ToString) + CDbl(MyData.Rows(0).Item("pdeposito3").ToString) + CDbl(MyData.Rows(0).Item("pdeposito4").ToString) + CDbl(MyData.Rows(0).Item("pdeposito5").ToString) + CDbl(MyData.Rows(0).Item("pdeposito6").ToString) + CDbl(MyData.Rows(0).Item("pdeposito7").ToString) + CDbl(MyData.Rows(0).Item("pdeposito8").ToString) + CDbl(MyData.Rows(0).Item("pdeposito9").ToString) + CDbl(MyData.Rows(0).Item("pdeposito10").ToString), 3, 0)
                lblcv1.Text = My_Formati(CDbl(MyData.Rows(0).Item("pventa1").ToString), decTot, 0)
                lblp1.Text = My_Formati(CDbl(MyData.Rows(0).Item("pporc1").ToString), decTot, 0)
                lblcv2.Text = My_Formati(CDbl(MyData.Rows(0).Item("pventa2").ToString), decTot, 0)
                lblp2.Text = My_Formati(CDbl(MyData.Rows(0).Item("pporc2").ToString), decTot, 0)
                lblcv3.Text = My_Formati(CDbl(MyData.Rows(0).Item("pventa3").ToString), decTot, 0)
                lblp3.Text = My_Formati(CDbl(MyData.Rows(0).Item("pporc3").ToString), decTot, 0)
                lblcv4.Text = My_Formati(CDbl(MyData.Rows(0).Item("pventa4").ToString), decTot, 0)
                lblp4.Text = My_Formati(CDbl(MyData.Rows(0).Item("pporc4").ToString), decTot, 0)
                lblcv5.Text = My_Formati(CDbl(MyData.Rows(0).Item("pventa5").ToString), decTot, 0)
                lblp5.Text = My_Formati(CDbl(MyData.Rows(0).Item("pporc5").ToString), decTot, 0)
                ' The stored 0/1 flags map straight onto CheckState values Unchecked and Checked.
                ' The lot and size/colour groups below are enabled only when their flag is set.
                chklote.CheckState = Val(MyData.Rows(0).Item("ploteis").ToString) : chktyc.CheckState = Val(MyData.Rows(0).Item("ptallais").ToString)
                Chkcolores.CheckState = Val(MyData.Rows(0).Item("pcoloris").ToString)
                If chklote.CheckState = CheckState.Checked Then GrpLote.Enabled = True Else GrpLote.Enabled = False
                If chktyc.CheckState = CheckState.Checked Then GrpTyC.Enabled = True Else GrpTyC.Enabled = False
                txttipo.Text = Val(MyData.Rows(0).Item("pden").ToString)
                lbldeparta.Text = MyData.Rows(0).Item("pdepartamento").ToString : lblsubdeparta.Text = MyData.Rows(0).Item("psublinea").ToString
                ' Sends focus to the unit selector when it is usable and to the cost box
                ' otherwise.
                If cmbunidas.Enabled Then cmbunidas.Focus() Else txtcosto.Focus()
                Banderin = True
            End If
            ' Currency values are recalculated whether or not a row was found.
            CalcularVmonedas()
            CN_Close(CoN)
            ' The cost formula runs only after a successful load, once the connection is closed.
            If Banderin Then
                AplicarFormula()
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            CN_Close(CoN)
        End Try

    End Function
    ''' <summary>
    ''' Resets every product field to blank or zero, with pack quantity set to 1. It unchecks the
    ''' lot, size and colour flags, disables their groups, then clears the cost checkboxes and
    ''' recalculates currency values.
    ''' </summary>
    Public Sub LimpiarProducts()
        ' lblmonedasem is set to 0 before the two captions are built, so both captions use
        ' currency 0.
        lblmonedasem.Text = "" : lbloldcode.Text = "" : lblref.Text = "" : txtdescribe.Text = "" : lblcostoa.Text = 0 : lblcostob.Text = 0 : lblcostofact.Text = 0 : txtotroscostos.Text = 0 : lblmonedasem.Text = 0 : lblconquemon.Text = "Precios de venta definidos " & Devlacostos(DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))) : lblconquecosto.Text = "Costos definidos " & Devlacostos(DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))) : txtpr1.Text = 0 : txtpr2.Text = 0 : txtpr3.Text = 0 : txtpr4.Text = 0 : txtpr5.Text = 0 : lblqtyempaque.Text = 1 : txteiva1.Text = 0
        lblexantes.Text = 0 : lblcv1.Text = 0 : lblp1.Text = 0 : lblcv2.Text = 0 : lblp2.Text = 0 : lblcv3.Text = 0 : lblp3.Text = 0 : lblcv4.Text = 0 : lblp4.Text = 0 : lblcv5.Text = 0 : lblp5.Text = 0 : txttipo.Text = "" : lblivapventa.Text = "" : txtmide.Text = "" : lbldeparta.Text = "" : lblsubdeparta.Text = ""
        chklote.CheckState = CheckState.Unchecked : chktyc.CheckState = CheckState.Unchecked : Chkcolores.CheckState = CheckState.Unchecked
        GrpLote.Enabled = False : GrpTyC.Enabled = False
        limpiarRecargosX() : CalcularVmonedas()
    End Sub

    ''' <summary>
    ''' Opens the shared Busqueda form as an MDI child of Main with Tag "28", caller label "Compras"
    ''' and its add button enabled.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Busqueda.Tag = "28"
        Busqueda.lblllamada.Text = "Compras"
        Busqueda.TlAdd.Enabled = True
        Busqueda.MdiParent = Main
        Busqueda.Show()
    End Sub

    ''' <summary>
    ''' Turns txtcosto into lblcostofullMain. Discounts are cascaded, each taken off the already
    ''' reduced amount. For example, cost 100 with discounts 10 and 5 gives 90 and then 85.5, not
    ''' 85, and a 2% surcharge then gives 87.21. The method exits with no change until a product is
    ''' loaded and the cost is a positive number.
    ''' </summary>
    Public Sub AplicarFormula()
        If lbloldcode.Text = "" Then Exit Sub
        If Not IsNumeric(txtcosto.Text) Then Exit Sub
        If Not IsNumeric(txttasacambio.Text) Then txttasacambio.Text = 0
        If CDbl(txtcosto.Text) <= 0 Then Exit Sub
        ' PASO (1) RECONOCER VALOR EN TASA DE CAMBIO SI APLICA
        Dim CostoxTransFer As Double = CDbl(txtcosto.Text) : Dim Camb As Double = CDbl(lbltscambio.Text)
        ' With a Camb of 40, a cost of 4000 in currency Mone for a product whose currency code is
        ' above 0 becomes 100. In the other currency, 100 is first multiplied to 4000, then
        ' divided back to 100 when the product's currency code is above 0.
        If cmbtipomenda.Text = Mone.ToString Then
            If Val(lblmonedasem.Text) > 0 Then CostoxTransFer = CDbl(CostoxTransFer) / Camb
        Else
            ' costo se estaba dando en bolivares y lo muevo a moneda extranjera, lo multiplicomos 
            CostoxTransFer = CDbl(CostoxTransFer) * Camb
            If Val(lblmonedasem.Text) > 0 Then CostoxTransFer = CDbl(CostoxTransFer) / Camb
        End If
        lblcostofacttrans.Text = My_Formati(CostoxTransFer, decTot, 1)
        Dim ped1 As Double = CDbl(lbldesa.Text) : Dim ped2 As Double = CDbl(lbldesb.Text) : Dim ped3 As Double = CDbl(lbldesc.Text) : Dim ped4 As Double = CDbl(lbldesd.Text)
        Dim ee22 As Double = ModMain.DevTaxNowValorDbl(cmbivacompra.Text) : Dim wcostoA As Double
        ' When the official currency label is not Mone, the converted cost is multiplied by Camb
        ' again to give the base cost wcostoA.
        If lblmoneoficial.Text = Mone.ToString Then wcostoA = CDbl(My_Formati(CDbl(lblcostofacttrans.Text), decTot, 0)) Else wcostoA = CDbl(My_Formati(CDbl(lblcostofacttrans.Text) * Camb, decTot, 0))
        lblpcosto1.Text = My_Formati(wcostoA, decTot, 1)
        ' The label reads "Sin Descuentos en Costo" only when the four cascaded supplier discounts
        ' leave the cost unchanged.
        Dim wdescuentos As Double : wdescuentos = wcostoA : wdescuentos = wdescuentos - ((wdescuentos * ped1) / 100) : wdescuentos = wdescuentos - ((wdescuentos * ped2) / 100) : wdescuentos = wdescuentos - ((wdescuentos * ped3) / 100) : wdescuentos = wdescuentos - ((wdescuentos * ped4) / 100) : If wdescuentos = wcostoA Then lblmtpledcto.Text = "Sin Descuentos en Costo" Else lblmtpledcto.Text = "Dcto. " & CStr(ped1) & "+" & CStr(ped2) & "+" & CStr(ped3) & "+" & CStr(ped4)
        ' The plain sum of the supplier discounts is used only to decide whether the discount
        ' checkbox gets ticked.
        Dim D_peds As Double = ped1 + ped2 + ped3 + ped4
        ' The three line discounts cascade on the supplier-discounted amount, then the txtrec
        ' surcharge is added on the result.
        wdescuentos = wdescuentos - ((wdescuentos * CDbl(txtdesc1.Text)) / 100) : wdescuentos = wdescuentos - ((wdescuentos * CDbl(txtdesc2.Text)) / 100) : wdescuentos = wdescuentos - ((wdescuentos * CDbl(txtdesc3.Text)) / 100) : wdescuentos = wdescuentos + ((wdescuentos * CDbl(txtrec.Text)) / 100)
        ' Unchecks all cost checkboxes so that only the ones that apply on this pass are ticked
        ' below.
        limpiarRecargosX()
        ' PASO (5).2 APLICAR A EL RECARGO O EL NO RECARGO DE TASAS SI APLICAN SEGUN LE CORRESPODA
        '  CARO LO QUE PASA EN DADO CASO QUE SI SE QUIERA INCLUIR ESTE IVA PAGADO PARA TODOS LOS PRECIOS DE VENTA?(!)
        '  SIMPLE,LO QUE PASÓ FUE QUE DETERMINE CUAL DEBERIA SER EL PRECIO DE VENTA FINAL.Y ME PREGUNTE GENERANDO ESTA FORMULA
        ' QUE ABAJO COLOCO CUAL ES EL MOTIBO A CONSECUENCIA DE DE UN % EN LA RENTABILIDAD.
        '  TOOD LO ANTERIOR CLARO CUANDO AMBITO NO EXENTO NI EXONERADO,OSEA HAY QUE PAGAR EL IVA (Y DEBEMOS APLICARLO.)
        Dim Porc_DIRECTO As Double = CDbl(lblpr1.Text)
        Dim ImporteIMPUESTO As Double = 0
        Dim TasaImpuesto As Double = 0
        Dim eimcostos As Double
        ' Tax becomes a cost when the ambito code is 1 or the business is not a contributor. For
        ' example, 87.21 at a rate of 16 adds about 13.95. The rate is also added to Porc_DIRECTO,
        ' but only for the checkbox caption.
        If LoDevAmbitoINT(cmbambito.Text) = 1 Or Not IsContribuyente Then ' Si aplica IVA,si no puede no
            ImporteIMPUESTO = CDbl(My_Formati(wdescuentos * CDbl(Format(ee22, "00.00")) / 100, decTot, 0)) : chktasses.CheckState = CheckState.Checked : TasaImpuesto = CDbl(ee22) : Porc_DIRECTO = Porc_DIRECTO + TasaImpuesto
            Label3.Text = IVApais.ToString & " No deducible,Incluido como Costo Directo"
        Else : ImporteIMPUESTO = 0 : TasaImpuesto = 0 : Label3.Text = IVApais.ToString & " Deducible,No Incluido como Costo"
        End If
        ' Everything after Then on this line belongs to the If. eimcostos uses lblpr1 alone, not
        ' Porc_DIRECTO, so the tax is not counted twice; the caption shows the combined
        ' percentage.
        eimcostos = 0 : If Porc_DIRECTO > 0 Then chkdirectos.CheckState = CheckState.Checked : eimcostos = CDbl(My_Formati(wdescuentos * CDbl(Format(CDbl(lblpr1.Text), "00.00")) / 100, decTot, 0)) : chkdirectos.Text = "Directos " & CStr(Porc_DIRECTO) & " %"  ' SI HAGO CLICK EN DIRECTOS AGRAGAMOS IVA PAGADO COMO GASTO.
        Dim Porc_INDIRECTO As Double = 0
        ' Despite its name, Porc_INDIRECTO holds an amount: the indirect percentage of the
        ' discounted cost.
        If CDbl(lblpr2.Text) > 0 Then
            Porc_INDIRECTO = CDbl(My_Formati(wdescuentos * CDbl(Format(CDbl(lblpr2.Text), "00.00")) / 100, decTot, 0))
            chkindirectos.CheckState = CheckState.Checked : chkindirectos.Text = "Indirectos " & lblpr2.Text & " %"
        End If
        If CDbl(txtdesc1.Text) > 0 Or CDbl(txtdesc2.Text) > 0 Or CDbl(txtdesc3.Text) > 0 Or D_peds > 0 Then chkdesll.CheckState = CheckState.Checked Else chkdesll.CheckState = CheckState.Unchecked
        wdescuentos = My_Formati(wdescuentos + eimcostos + Porc_INDIRECTO + ImporteIMPUESTO, decTot, 0) : Dim wPreciobase As Double : Dim wCantidadTen As Double = 1
        ' Divides the total by the units in lblderiva; for example, a pack costing 120 with
        ' lblderiva 12 gives a unit cost of 10.
        wCantidadTen = lblderiva.Text : wPreciobase = CDbl(My_Formati(wdescuentos / wCantidadTen, decTot, 0))
        lblcostofullMain.Text = My_Formati(wPreciobase, decTot, 1)
        ' 3-Mostramos el Recuadro de precios en Bolivares según el costo y el tipo de cambio
        If lblmoneoficial.Text = Mone.ToString Then
            lblCostoOtrMoney.Text = lblcostofullMain.Text
        Else
            Dim whatExchangeRate As Double = Camb : lblCostoOtrMoney.Text = My_Formati(CDbl(lblcostofullMain.Text) / whatExchangeRate, decTot, 0)
        End If
    End Sub

    ''' <summary>
    ''' Called by both AplicarFormula and LimpiarProducts, so the checkboxes always start from a
    ''' known unticked state.
    ''' </summary>
    Public Sub limpiarRecargosX()
        chktasses.CheckState = CheckState.Unchecked : chkdirectos.CheckState = CheckState.Unchecked : chkdesll.CheckState = CheckState.Unchecked : chkindirectos.CheckState = CheckState.Unchecked : chkdirectos.Text = "Directos %" : chkindirectos.Text = "Indirectos %"
    End Sub

    ''' <summary>
    ''' Applies edesc, then the three line discounts in cascade, then the surcharge. It divides by
    ''' cuantos only when that is above 1. For example, tcost 200, edesc 10 and no other changes
    ''' give 180, and cuantos 4 gives 45. A cost that is zero or below returns 0.
    ''' </summary>
    Public Function CalcularCostoReal(tcost As Double, edesc As Double, cuantos As Double) As Double
        If tcost <= 0 Then Return 0
        Dim lNewCost As Double = tcost - ((tcost * edesc) / 100)
        lNewCost = lNewCost - ((lNewCost * CDbl(txtdesc1.Text)) / 100)
        lNewCost = lNewCost - ((lNewCost * CDbl(txtdesc2.Text)) / 100)
        lNewCost = My_Formati(lNewCost - ((lNewCost * CDbl(txtdesc3.Text)) / 100), decTot, 0)
        lNewCost = My_Formati(lNewCost + ((lNewCost * CDbl(txtrec.Text)) / 100), decTot, 0)
        If cuantos > 1 Then lNewCost = My_Formati(lNewCost / cuantos, decTot, 0)
        Return lNewCost
    End Function
    ''' <summary>
    ''' Leaving the box with non-numeric text stores 0, so later CDbl calls on txtcosto do not
    ''' throw.
    ''' </summary>
    Private Sub Txtcosto_LostFocus(sender As Object, e As EventArgs) Handles txtcosto.LostFocus
        If Not IsNumeric(txtcosto.Text) Then txtcosto.Text = 0
        If Not txtcosto.ReadOnly Then txtcosto.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Selecting the whole text lets the next keystroke replace it. The tax-removal menu is enabled
    ''' only while the box is editable.
    ''' </summary>
    Private Sub Txtcosto_GotFocus(sender As Object, e As EventArgs) Handles txtcosto.GotFocus
        If txtcosto.Text <> "" Then txtcosto.SelectionStart = 0 : txtcosto.SelectionLength = Len(txtcosto.Text)
        If Not txtcosto.ReadOnly Then MnuQuitarTaxCosto.Enabled = True : txtcosto.BackColor = Color.LightGreen
    End Sub

    Private Sub Txtcosto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcosto.KeyPress
        ' Both separator keys are mapped through Cambiadecimales. Enter moves on to cmbmelocambia,
        ' and any other non-digit key is cancelled by turning it into Chr(0).
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(System.Windows.Forms.Keys.Enter)
                cmbmelocambia.Focus()
            Case "0" To "9", ",", ".", vbBack
            Case Else : e.KeyChar = Chr(0)
        End Select
    End Sub

    Private Sub Txtcosto_TextChanged(sender As Object, e As EventArgs) Handles txtcosto.TextChanged
        ' The Focused check limits recalculation to user typing; text set by code while the box
        ' lacks focus, as on a product load, does not trigger it.
        If Not txtcosto.Focused Then Exit Sub
        AplicarFormula() : CalculoPreciosVenta()
    End Sub

    ''' <summary>
    ''' Removes the purchase tax from a cost that includes it. It exits for a cost or rate of zero
    ''' or below. Writing txtcosto.Text raises TextChanged, which recalculates only if the box has
    ''' focus.
    ''' </summary>
    Public Sub AjusTarNuevoCosto()
        Dim MCoste As Double = 0
        If IsNumeric(txtcosto.Text) Then MCoste = CDbl(txtcosto.Text)
        If MCoste <= 0 Then Exit Sub
        Dim MAlicuota As Double = DevTaxNowValorDbl(cmbivacompra.Text)
        If MAlicuota <= 0 Then Exit Sub
        ' This removes the tax from a cost that includes it. For example, a rate of 16 gives
        ' "1.1600", so 116 becomes 100, and 12.5 gives 1.125.
        Dim wCurrentCostWithRTN As Double = MCoste / Val("1." & Replace(Replace(Format(MAlicuota, "00.00"), ",", ""), ".", ""))
        MCoste = wCurrentCostWithRTN
        txtcosto.Text = My_Formati(MCoste, decTot, 0)
    End Sub

    ''' <summary>
    ''' Same key filter as the cost box, but Enter moves on to txtprecio2.
    ''' </summary>
    Private Sub Txtprecio1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio1.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(System.Windows.Forms.Keys.Enter)
                txtprecio2.Focus()
            Case "0" To "9", ",", ".", vbBack
            Case Else : e.KeyChar = Chr(0)
        End Select
    End Sub

    ''' <summary>
    ''' Editing a sale price reruns only the sale-price calculation, not the cost formula.
    ''' </summary>
    Private Sub Txtprecio1_TextChanged(sender As Object, e As EventArgs) Handles txtprecio1.TextChanged
        If Not txtprecio1.Focused Then Exit Sub
        CalculoPreciosVenta()
    End Sub

    Private Sub Txtprecio1_LostFocus(sender As Object, e As EventArgs) Handles txtprecio1.LostFocus
        If Not txtprecio1.ReadOnly Then txtprecio1.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Selection and highlighting happen only when the price box is editable.
    ''' </summary>
    Private Sub Txtprecio1_GotFocus(sender As Object, e As EventArgs) Handles txtprecio1.GotFocus
        If Not txtprecio1.ReadOnly Then
            If txtprecio1.Text <> "" Then txtprecio1.SelectionStart = 0 : txtprecio1.SelectionLength = Len(txtprecio1.Text)
            txtprecio1.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Same key filter for the first margin percentage, with Enter moving on to txtpr2.
    ''' </summary>
    Private Sub Txtpr1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtpr1.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(System.Windows.Forms.Keys.Enter)
                txtpr2.Focus()
            Case "0" To "9", ",", ".", vbBack
            Case Else : e.KeyChar = Chr(0)
        End Select
    End Sub

    ''' <summary>
    ''' A margin change reruns only the sale prices; the landed cost does not depend on txtpr1.
    ''' </summary>
    Private Sub Txtpr1_TextChanged(sender As Object, e As EventArgs) Handles txtpr1.TextChanged
        If Not txtpr1.Focused Then Exit Sub
        CalculoPreciosVenta()
    End Sub

    Private Sub Txtpr1_GotFocus(sender As Object, e As EventArgs) Handles txtpr1.GotFocus
        If Not txtpr1.ReadOnly Then
            If txtpr1.Text <> "" Then txtpr1.SelectionStart = 0 : txtpr1.SelectionLength = txtpr1.Text.Length
            txtpr1.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Restores the normal background that GotFocus replaced with light green.
    ''' </summary>
    Private Sub Txtpr1_LostFocus(sender As Object, e As EventArgs) Handles txtpr1.LostFocus
        If Not txtpr1.ReadOnly Then txtpr1.BackColor = SystemColors.Window
    End Sub

End Class
