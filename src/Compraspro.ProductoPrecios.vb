' Loads one product from the productos table into the purchase form, then works out its unit cost
' and triggers sale-price recalculation as the user edits the cost and price boxes.
' Buscar_producto_enCompras clears the form with LimpiarProducts, queries by code or by reference,
' fills labels and text boxes from the first row, and calls AplicarFormula only when a row was
' found. AplicarFormula converts the typed cost by the day's rate, applies compounding discounts
' and a surcharge, adds direct, indirect and non-deductible tax costs, and divides by lblderiva.
' The edit boxes share key filtering and focus highlighting, and their TextChanged handlers
' recalculate only while the box has focus, so text set from code does not start a recalculation.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data.Odbc
Imports System.Security.Cryptography.X509Certificates

Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when a row was found and loaded. It returns False when the connection
    ''' fails or nothing matches, and also after an exception, because Exit Function leaves the
    ''' default False. A sear1 of 1 searches preferencia; any other value searches pcode.
    ''' </summary>
    Friend Function Buscar_producto_enCompras(ByVal bfind As String, ByVal sear1 As Short) As Boolean
        Dim comand As String
        ' A failed connection returns before LimpiarProducts runs, so the form keeps whatever was
        ' loaded before.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False

        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim BuscarPor As String = "pcode"
        If sear1 = 1 Then
            BuscarPor = "preferencia"
        Else
            BuscarPor = "pcode"
        End If
        Try
            ' The form is cleared before the query, so a miss or an error leaves no fields from
            ' the previous product.
            LimpiarProducts()
            ' The column name is spliced into the SQL, but it can only be one of the two literals
            ' chosen above; the searched value goes through the @bfind parameter.
            comand = "select * FROM productos where " & BuscarPor & " = @bfind;"
            MyCommand.CommandText = comand
            ' MyCommand is shared by the form, so parameters are cleared before adding @bfind and
            ' again after Fill, which keeps them from leaking into the next query that reuses the
            ' command.
            MyCommand.Parameters.Clear()
            MyCommand.Parameters.AddWithValue("@bfind", bfind)
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            Dim encontrado As Boolean = False
            ' On a miss the connection is closed before GetPseudoCod runs, and the warning shows
            ' txtsearch.Text rather than bfind.
            If MyData.Rows.Count = 0 Then 'no se encuentra con oldcode 
                CN_Close(CoN)
                Dim mividacorta As Boolean = GetPseudoCod(bfind)
                If mividacorta = True Then
                    MsgBox("¡El Código " & txtsearch.Text & ",ya existe como código asociado, No puede usar este código!", MsgBoxStyle.Exclamation, "Código asociado encontrado")
                End If
            Else 'Si la encuentra
                ' Only the first row is read if more than one product matches.
                lbloldcode.Text = MyData.Rows(0).Item("pcode").ToString
                lblref.Text = MyData.Rows(0).Item("preferencia").ToString
                txtdescribe.Text = MyData.Rows(0).Item("pdescribe").ToString

                lblmonedasem.Text = Val(MyData.Rows(0).Item("pmoneydif").ToString)
                lblcostoa.Text = My_Formati(Reemplazardecimales(MyData.Rows(0).Item("pcosto").ToString), decTot, 1)
                ' lblcostob is pcosto converted by PriceInDifMoneyUPS, using the internal rate of
                ' the product's currency number held in lblmonedasem.
                lblcostob.Text = My_Formati(PriceInDifMoneyUPS(Reemplazardecimales(MyData.Rows(0).Item("pcosto").ToString), DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))), decTot, 1)
                Label152.Text = My_Formati(Reemplazardecimales(MyData.Rows(0).Item("pchistoric").ToString), decTot, 1)
                lblcostofact.Text = My_Formati(Reemplazardecimales(MyData.Rows(0).Item("pcostoreal").ToString), decTot, 1)
                ' A non-numeric invoiced cost is forced to 0 so the subtraction below has two
                ' numbers to work with.
                If IsNumeric(lblcostofact.Text) = False Then lblcostofact.Text = 0

                ' Other costs are the stored cost minus the invoiced cost, relying on implicit
                ' conversion of the label texts, e.g. 120 - 100 gives 20.
                txtotroscostos.Text = My_Formati((lblcostoa.Text - lblcostofact.Text), decTot, 0)

                txtpr1.Text = Reemplazardecimales(MyData.Rows(0).Item("pporc1").ToString)
                txtpr2.Text = Reemplazardecimales(MyData.Rows(0).Item("pporc2").ToString)
                txtpr3.Text = Reemplazardecimales(MyData.Rows(0).Item("pporc3").ToString)
                txtpr4.Text = Reemplazardecimales(MyData.Rows(0).Item("pporc4").ToString)
                txtpr5.Text = Reemplazardecimales(MyData.Rows(0).Item("pporc5").ToString)
                lblqtyempaque.Text = Reemplazardecimales(MyData.Rows(0).Item("pempaque").ToString)
                lblivapventa.Text = DevTaxNameSTR(Val(MyData.Rows(0).Item("piva").ToString))
                lblconquemon.Text = "Precios de venta definidos " & Devlacostos(DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text))))
                lblconquecosto.Text = "Costos definidos " & Devlacostos(DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text))))
                llenarCeldaIva()

                'Verificar importador y denegarcmbivacompra iva
                If Val(lbltTcostoimport.Text) > 0 Then
                    cmbivacompra.Text = DevTaxNameSTR(0)
                    cmbivacompra.Enabled = False
                Else
                    cmbivacompra.Text = lblivapventa.Text
                    cmbivacompra.Enabled = True
                End If

                txtmide.Text = MyData.Rows(0).Item("pmedida").ToString

                ' Total stock before the purchase is pexiste plus pdeposito1 to pdeposito10,
                ' passed to My_Formati with 3 where decTot is used elsewhere. Any value CDbl
                ' cannot parse throws and lands in the Catch, which clears the form.
                lblexantes.Text = My_Formati((CDbl(Reemplazardecimales(MyData.Rows(0).Item("pexiste").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0).Item("pdeposito1").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0).Item("pdeposito2").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0).Item("pdeposito3").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0).Item("pdeposito4").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0).Item("pdeposito5").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0).Item("pdeposito6").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0).Item("pdeposito7").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0).Item("pdeposito8").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0).Item("pdeposito9").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0).Item("pdeposito10").ToString))), 3, 0)
                lblcv1.Text = Reemplazardecimales(MyData.Rows(0).Item("pventa1").ToString) : lblp1.Text = Reemplazardecimales(MyData.Rows(0).Item("pporc1").ToString)
                lblcv2.Text = Reemplazardecimales(MyData.Rows(0).Item("pventa2").ToString) : lblp2.Text = Reemplazardecimales(MyData.Rows(0).Item("pporc2").ToString)
                lblcv3.Text = Reemplazardecimales(MyData.Rows(0).Item("pventa3").ToString) : lblp3.Text = Reemplazardecimales(MyData.Rows(0).Item("pporc3").ToString)
                lblcv4.Text = Reemplazardecimales(MyData.Rows(0).Item("pventa4").ToString) : lblp4.Text = Reemplazardecimales(MyData.Rows(0).Item("pporc4").ToString)
                lblcv5.Text = Reemplazardecimales(MyData.Rows(0).Item("pventa5").ToString) : lblp5.Text = Reemplazardecimales(MyData.Rows(0).Item("pporc5").ToString)
                ' The stored flags are used directly as CheckState numbers, so 0 gives Unchecked
                ' and 1 gives Checked.
                chklote.CheckState = Val(MyData.Rows(0).Item("ploteis").ToString)
                chktyc.CheckState = Val(MyData.Rows(0).Item("ptallais").ToString)
                Chkcolores.CheckState = Val(MyData.Rows(0).Item("pcoloris").ToString)

                ' Only the lot and size flags enable a group box; the colours flag sets its
                ' checkbox and nothing else.
                If chklote.CheckState = CheckState.Checked Then
                    grplote.Enabled = True
                Else
                    grplote.Enabled = False
                End If
                If chktyc.CheckState = CheckState.Checked Then
                    grptyc.Enabled = True
                Else
                    grptyc.Enabled = False
                End If

                txttipo.Text = (Val(MyData.Rows(0).Item("pden").ToString))

                lbldeparta.Text = MyData.Rows(0).Item("pdepartamento").ToString
                lblsubdeparta.Text = MyData.Rows(0).Item("psublinea").ToString

                ' Focus goes to the units combo when it is enabled, otherwise to the cost box.
                If cmbunidas.Enabled Then
                    cmbunidas.Focus()
                Else
                    txtcosto.Focus()
                End If
                encontrado = True

            End If
            ' CalcularVmonedas runs on both the hit and the miss path. On a miss the connection
            ' was already closed above.
            CalcularVmonedas()
            CN_Close(CoN)
            If encontrado = True Then
                AplicarFormula()
                Return True
            Else : Return False
            End If

        Catch ex As Exception
            ' The error path clears the form again, because some fields may already hold values
            ' from the failed row.
            CN_Close(CoN)
            LimpiarProducts()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error al cargar el producto")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Resets every product field to an empty or neutral value: quantities and prices become 0 and
    ''' the pack quantity becomes 1. lblmonedasem is set twice, and its final value 0 is what the
    ''' two currency captions below are built from. It ends by clearing the cost-component
    ''' checkboxes and recalculating the currency values.
    ''' </summary>
    Public Sub LimpiarProducts()
        lblmonedasem.Text = ""
        lbloldcode.Text = ""
        lblref.Text = ""
        txtdescribe.Text = ""

        lblcostoa.Text = 0
        lblcostob.Text = 0
        Label152.Text = 0
        lblcostofact.Text = 0
        txtotroscostos.Text = 0
        lblmonedasem.Text = 0
        lblconquemon.Text = "Precios de venta definidos " & Devlacostos(DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text))))
        lblconquecosto.Text = "Costos definidos " & Devlacostos(DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text))))
        txtpr1.Text = 0
        txtpr2.Text = 0
        txtpr3.Text = 0
        txtpr4.Text = 0
        txtpr5.Text = 0
        lblqtyempaque.Text = 1

        txteiva1.Text = 0

        lblexantes.Text = 0
        lblcv1.Text = 0 : lblp1.Text = 0
        lblcv2.Text = 0 : lblp2.Text = 0
        lblcv3.Text = 0 : lblp3.Text = 0
        lblcv4.Text = 0 : lblp4.Text = 0
        lblcv5.Text = 0 : lblp5.Text = 0

        txttipo.Text = ""

        lblivapventa.Text = ""
        txtmide.Text = ""

        lbldeparta.Text = ""
        lblsubdeparta.Text = ""
        chklote.CheckState = CheckState.Unchecked
        chktyc.CheckState = CheckState.Unchecked
        Chkcolores.CheckState = CheckState.Unchecked
        grplote.Enabled = False
        grptyc.Enabled = False

        limpiarRecargosX()
        CalcularVmonedas()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Sets up the shared Busqueda form instance with Tag "28", caller label "Compras" and its
        ' add button enabled, then shows it as an MDI child of Main.
        Busqueda.Tag = "28"
        Busqueda.lblllamada.Text = "Compras"
        Busqueda.btnadd.Enabled = True
        Busqueda.MdiParent = Main
        Busqueda.Show()
    End Sub
    ''' <summary>
    ''' Runs only with a loaded product and a numeric cost above 0. Every label it reads with CDbl
    ''' must hold a number, because nothing here catches a conversion error.
    ''' </summary>
    Public Sub AplicarFormula()
        If lbloldcode.Text = "" Then Exit Sub
        If IsNumeric(txtcosto.Text) = False Then Exit Sub
        ' txttasacambio is only reset to 0 here; the rate actually used below is lbltscambio.
        If (IsNumeric(txttasacambio.Text)) = False Then txttasacambio.Text = 0

        If CDbl(txtcosto.Text) <= 0 Then Exit Sub
        Dim mipcos As Double = CDbl(txtcosto.Text)
        Dim tasadia As Double = CDbl(lbltscambio.Text)
        ' With local currency selected and a product currency above 0, the cost is divided by the
        ' rate, e.g. 500 at rate 5 gives 100. With a foreign currency it is multiplied and then
        ' divided back when the product currency is above 0, so 100 stays 100. If the product
        ' currency is 0, 100 becomes 500.
        If cmbtipomenda.Text = Mone.ToString Then 'moneda local
            If Val(lblmonedasem.Text) > 0 Then
                mipcos = mipcos / tasadia
            End If
        Else 'multiplcar todo cotizar en moneda extrangero
            mipcos = mipcos * tasadia
            If Val(lblmonedasem.Text) > 0 Then
                mipcos = mipcos / tasadia
            End If
        End If

        lblcostofacttrans.Text = My_Formati(mipcos, decTot, 1)

        Dim dsca As Double = CDbl(lbldesa.Text)
        Dim dscb As Double = CDbl(lbldesb.Text)
        Dim dscc As Double = CDbl(lbldesc.Text)
        Dim dscd As Double = CDbl(lbldesd.Text)

        Dim svadival As Double = DevTaxNowValorDbl(cmbivacompra.Text)


        Dim teste As Double
        Dim mipc As Double
        ' teste puts the converted cost back in the official currency, multiplying by the rate
        ' only when the official currency is not the local one.
        If lblmoneoficial.Text = Mone.ToString Then
            teste = My_Formati(CDbl(lblcostofacttrans.Text), decTot, 0)
        Else
            teste = My_Formati(CDbl(lblcostofacttrans.Text) * tasadia, decTot, 0)
        End If

        lblpcosto1.Text = My_Formati(teste, decTot, 1)


        Dim midyy As Double
        Dim realtasas As Double = 0

        mipc = teste
        midyy = mipc

        ' The four supplier discounts compound instead of adding up, e.g. 100 with 10 and 5 gives
        ' 90 and then 85.5, not 85. The equality check below is true only when no discount changed
        ' the value.
        midyy -= midyy * dsca / 100
        midyy -= midyy * dscb / 100
        midyy -= midyy * dscc / 100
        midyy -= midyy * dscd / 100
        If midyy = mipc Then
            lblmtpledcto.Text = "Sin Descuentos en Costo"
        Else
            lblmtpledcto.Text = "Dcto. " & dsca & "+" & dscb & "+" & dscc & "+" & dscd
        End If


        ' The sum of the supplier discounts is used only to decide the discount checkbox.
        Dim auratas As Double = dsca + dscb + dscc + dscd


        ' Line discounts also compound. The surcharge is then applied to the discounted value,
        ' e.g. 85.5 with a 10 surcharge gives 94.05.
        midyy -= midyy * CDbl(txtdesc1.Text) / 100
        midyy -= midyy * CDbl(txtdesc2.Text) / 100
        midyy -= midyy * CDbl(txtdesc3.Text) / 100

        midyy += midyy * CDbl(txtrec.Text) / 100


        ' All component checkboxes are cleared first, so only those that apply to this calculation
        ' end up checked.
        limpiarRecargosX()
        Dim sindirec As Double = 0
        Dim spr1 As Double = CDbl(lblpr1.Text)
        ' When ambito code 1 is selected or the company is not a contributor, tax is computed on
        ' the net cost and added as a cost. The tax rate is also added to spr1, but spr1 only
        ' drives the checkbox and its caption; directos uses lblpr1 alone. For example, lblpr1 0
        ' with tax 16 checks "Directos 16 %" while directos stays 0.
        If LoDevAmbitoINT(cmbambito.Text) = 1 Or IsContribuyente = False Then
            realtasas = My_Formati(midyy * CDbl(Format(svadival, "00.00")) / 100, decTot, 0)
            chktasses.CheckState = CheckState.Checked
            sindirec = svadival
            spr1 += sindirec
            Label3.Text = IVApais.ToString & " No deducible,Incluido como Costo Directo"
        Else
            realtasas = 0
            sindirec = 0
            Label3.Text = IVApais.ToString & " Deducible,No Incluido como Costo"
        End If

        Dim directos As Double = 0

        If spr1 > 0 Then
            chkdirectos.CheckState = CheckState.Checked
            directos = My_Formati(midyy * CDbl(Format(CDbl(lblpr1.Text), "00.00")) / 100, decTot, 0)
            chkdirectos.Text = "Directos " & spr1 & " %"
        End If


        Dim indirectos As Double = 0
        If CDbl(lblpr2.Text) > 0 Then
            indirectos = My_Formati(midyy * CDbl(Format(CDbl(lblpr2.Text), "00.00")) / 100, decTot, 0)
            chkindirectos.CheckState = CheckState.Checked
            chkindirectos.Text = "Indirectos " & lblpr2.Text & " %"
        End If


        If CDbl(txtdesc1.Text) > 0 Or CDbl(txtdesc2.Text) > 0 Or CDbl(txtdesc3.Text) > 0 Or auratas > 0 Then
            chkdesll.CheckState = CheckState.Checked
        Else
            chkdesll.CheckState = CheckState.Unchecked
        End If

        ' Net cost plus direct, indirect and tax amounts are rounded to decTot decimals.
        midyy = My_Formati(midyy + directos + indirectos + realtasas, decTot, 0)

        ' The loaded cost is divided by lblderiva to get the unit cost, e.g. 120 / 12 gives 10.
        Dim xcvcosto As Double = My_Formati(midyy / CDbl(lblderiva.Text), decTot, 0)

        lblcostofullMain.Text = My_Formati(xcvcosto, decTot, 1)
        ' In local currency both cost labels match; otherwise the second one is the full cost
        ' divided by the day's rate.
        If lblmoneoficial.Text = Mone.ToString Then 'Moneda local
            lblCostoOtrMoney.Text = lblcostofullMain.Text
        Else
            Dim tasadeldia As Double = tasadia
            Dim mividaes As Double = lblcostofullMain.Text / tasadeldia
            lblCostoOtrMoney.Text = My_Formati(mividaes, decTot, 0)
        End If


    End Sub

    ''' <summary>
    ''' Puts the four cost-component checkboxes and the two percentage captions back to their
    ''' neutral state. It is called by LimpiarProducts and at the start of each AplicarFormula pass.
    ''' </summary>
    Public Sub limpiarRecargosX()
        chktasses.CheckState = CheckState.Unchecked

        chkdirectos.CheckState = CheckState.Unchecked

        chkdesll.CheckState = CheckState.Unchecked
        chkindirectos.CheckState = CheckState.Unchecked

        chkdirectos.Text = "Directos %"
        chkindirectos.Text = "Indirectos %"
    End Sub
    ''' <summary>
    ''' Applies edesc and the three line discounts in compounding order, rounds after the third
    ''' discount and again after the surcharge, then divides by cuantos only when it is above 1. For
    ''' example, 200 with edesc 10, no other discounts, no surcharge and cuantos 4 gives 180 and
    ''' then 45. A tcost of 0 or less returns 0.
    ''' </summary>
    Public Function CalcularCostoReal(ByVal tcost As Double, ByVal edesc As Double, ByVal cuantos As Double) As Double
        If tcost <= 0 Then Return 0
        Dim milinea As Double = tcost
        milinea -= ((milinea * edesc) / 100)
        milinea -= (milinea * CDbl(txtdesc1.Text)) / 100
        milinea -= (milinea * CDbl(txtdesc2.Text)) / 100
        milinea = My_Formati(milinea - ((milinea * CDbl(txtdesc3.Text)) / 100), decTot, 0)
        milinea = My_Formati(milinea + ((milinea * CDbl(txtrec.Text)) / 100), decTot, 0)

        If cuantos > 1 Then milinea = My_Formati(milinea / cuantos, decTot, 0)
        Return milinea
    End Function

    ''' <summary>
    ''' A non-numeric cost is reset to 0 before the ReadOnly check, so this also happens on a
    ''' read-only box; the colour is restored only when the box is editable.
    ''' </summary>
    Private Sub txtcosto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcosto.LostFocus
        If IsNumeric(txtcosto.Text) = False Then txtcosto.Text = 0
        If txtcosto.ReadOnly = True Then Exit Sub
        txtcosto.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Selects all the text so typing replaces it. Here the selection happens even when the box is
    ''' read-only, and only the highlight is skipped.
    ''' </summary>
    Private Sub txtcosto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcosto.GotFocus
        If txtcosto.Text <> "" Then
            txtcosto.SelectionStart = 0
            txtcosto.SelectionLength = Len(txtcosto.Text)
        End If
        If txtcosto.ReadOnly = True Then Exit Sub
        txtcosto.BackColor = Color.LightGreen
    End Sub

    ''' <summary>
    ''' Both decimal separators are passed through Cambiadecimales. Then only digits, backspace,
    ''' Enter and separators get through; any other key becomes Chr(0), which the box ignores. Enter
    ''' moves focus to cmbmelocambia.
    ''' </summary>
    Private Sub txtcosto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcosto.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) Or e.KeyChar = vbBack Or e.KeyChar = vbCr Or e.KeyChar = "," Or e.KeyChar = "." Then
        Else : e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            cmbmelocambia.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs the cost formula first and then the sale prices, and only while the box has focus.
    ''' </summary>
    Private Sub txtcosto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcosto.TextChanged
        If txtcosto.Focused = False Then Exit Sub
        AplicarFormula()
        CalculoPreciosVenta()
    End Sub


    ''' <summary>
    ''' Same key filter as the cost box; Enter moves focus to txtprecio2.
    ''' </summary>
    Private Sub txtprecio1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprecio1.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) Or e.KeyChar = vbBack Or e.KeyChar = vbCr Or e.KeyChar = "," Or e.KeyChar = "." Then
        Else : e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            txtprecio2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The focus guard keeps text written by code from recalculating the sale prices.
    ''' </summary>
    Private Sub txtprecio1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtprecio1.TextChanged
        If txtprecio1.Focused = False Then Exit Sub
        CalculoPreciosVenta()

    End Sub

    Private Sub txtprecio1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtprecio1.LostFocus
        If txtprecio1.ReadOnly = True Then Exit Sub
        txtprecio1.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Unlike the cost box, a read-only price box exits before its text is selected.
    ''' </summary>
    Private Sub txtprecio1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtprecio1.GotFocus
        If txtprecio1.ReadOnly = True Then Exit Sub
        If txtprecio1.Text <> "" Then
            txtprecio1.SelectionStart = 0
            txtprecio1.SelectionLength = Len(txtprecio1.Text)
        End If
        txtprecio1.BackColor = Color.LightGreen
    End Sub


    ''' <summary>
    ''' Same key filter applied to the first margin; Enter moves focus to txtpr2.
    ''' </summary>
    Private Sub txtpr1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpr1.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) Or e.KeyChar = vbBack Or e.KeyChar = vbCr Or e.KeyChar = "," Or e.KeyChar = "." Then
        Else : e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            txtpr2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A margin change recalculates only the sale prices and does not run AplicarFormula.
    ''' </summary>
    Private Sub txtpr1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpr1.TextChanged
        If txtpr1.Focused = False Then Exit Sub
        CalculoPreciosVenta()
    End Sub

    ''' <summary>
    ''' Selects the whole margin so a new value replaces it, and highlights the box only when it is
    ''' editable.
    ''' </summary>
    Private Sub txtpr1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpr1.GotFocus
        If txtpr1.ReadOnly = True Then Exit Sub
        If txtpr1.Text <> "" Then
            txtpr1.SelectionStart = 0
            txtpr1.SelectionLength = txtpr1.Text.Length
        End If
        txtpr1.BackColor = Color.LightGreen
    End Sub

    Private Sub txtpr1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpr1.LostFocus
        If txtpr1.ReadOnly = True Then Exit Sub
        txtpr1.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Same key filter; Enter moves focus on to txtprecio3.
    ''' </summary>
    Private Sub txtprecio2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprecio2.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) Or e.KeyChar = vbBack Or e.KeyChar = vbCr Or e.KeyChar = "," Or e.KeyChar = "." Then
        Else : e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            txtprecio3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Recalculates only when the change comes from the user typing in the focused box.
    ''' </summary>
    Private Sub txtprecio2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtprecio2.TextChanged
        If txtprecio2.Focused = False Then Exit Sub
        CalculoPreciosVenta()


    End Sub

    Private Sub txtprecio2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtprecio2.LostFocus
        If txtprecio2.ReadOnly = True Then Exit Sub
        txtprecio2.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Read-only boxes are left unselected and keep their normal colour.
    ''' </summary>
    Private Sub txtprecio2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtprecio2.GotFocus
        If txtprecio2.ReadOnly = True Then Exit Sub
        If txtprecio2.Text <> "" Then
            txtprecio2.SelectionStart = 0
            txtprecio2.SelectionLength = Len(txtprecio2.Text)
        End If
        txtprecio2.BackColor = Color.LightGreen
    End Sub
End Class
