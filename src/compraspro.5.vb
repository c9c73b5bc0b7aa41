' Loads one stored purchase into the form and controls keyboard entry in the header and discount
' boxes. RellenarCompra connects, selects the lista_compras rows matching a code, and resets the
' form. It then copies the first row into text boxes, combos and labels, choosing the local or the
' import set of amount boxes by the ambito column. The key handlers move focus along a fixed chain
' on Enter. The four discount boxes accept only digits, separators, backspace and Enter, and reset
' to 0 on leaving when their text is not numeric.
Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

#Region "Recuperar Compras"

    ''' <summary>
    ''' Returns True whenever the query and field filling finish, including when no row matches.
    ''' Only Rows(0) is read, so any further rows with the same code are ignored.
    ''' </summary>
    Private Function RellenarCompra(ByVal idreferencia As String) As Boolean

        ' Exit Function leaves the Boolean at its default False, so a failed connection looks the
        ' same to callers as a failed query.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Function


        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select * from lista_compras where buy_codigo=@idreferencia;"
        ' MyCommand is reused across queries, so old parameters must be removed before
        ' @idreferencia is added again.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@idreferencia", idreferencia)


        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            ' Set from the full row count even though only the first row is shown.
            pb1.Maximum = MyData.Rows.Count


            ' Called before the row-count test, so it runs even when the code matches nothing.
            LIMPIAR_tODOS(True, True)
            If MyData.Rows.Count > 0 Then

                lblcompran.Text = MyData.Rows(0).Item("buy_codigo").ToString
                txtdateemite.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("buy_fecha").ToString)
                txtnumfac.Text = MyData.Rows(0).Item("buy_numerof").ToString
                txtcontrol.Text = MyData.Rows(0).Item("buy_ncontrol").ToString
                ' Val turns the stored text into a number, so "007" displays as 7 and non-numeric
                ' text as 0.
                txtidprov.Text = Val(MyData.Rows(0).Item("buy_idprov").ToString)

                txtna.Text = MyData.Rows(0).Item("buy_numeroafec").ToString
                txtnvinculotne.Text = MyData.Rows(0).Item("buy_numerovinculo").ToString
                ' Val of an empty or non-numeric value is 0, so only a positive stored order
                ' number fetches the linked order.
                If Val(MyData.Rows(0).Item("buy_calcul").ToString) > 0 Then
                    txtnrordene.Text = Val(MyData.Rows(0).Item("buy_calcul").ToString)
                    TraerOrdendeCompra(Val(txtnrordene.Text))

                End If


                txtprov.Text = MyData.Rows(0).Item("buy_provnombre").ToString
                txtrifprov.Text = MyData.Rows(0).Item("buy_provrif").ToString
                txtdatevence.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("buy_fechavence").ToString)
                cmbtipomenda.Text = DevMonedaSTR(Val(MyData.Rows(0).Item("Buy_moneda").ToString))

                lblformat.Text = cmbtipomenda.Text
                Label158.Text = cmbtipomenda.Text
                lblclonmoeda.Text = cmbtipomenda.Text
                txtdesc1.Text = My_Formati(MyData.Rows(0).Item("Buy_desc1").ToString, decTot, 0)
                txtdesc2.Text = My_Formati(MyData.Rows(0).Item("Buy_desc2").ToString, decTot, 0)
                txtdesc3.Text = My_Formati(MyData.Rows(0).Item("Buy_desc3").ToString, decTot, 0)
                txtrec.Text = My_Formati(MyData.Rows(0).Item("Buy_desc4").ToString, decTot, 0)
                lblestaaplicada.Text = DevSatusAplicationSTR(Val(MyData.Rows(0).Item("Buy_conforma").ToString))
                lbltotalfinal.Text = My_Formati(MyData.Rows(0).Item("Buy_total").ToString, decTot, 1)
                cmbtipodoc.Text = TipoDocCompraGastosSTR(Val(MyData.Rows(0).Item("Buy_doc").ToString))

                ' A document that maps to type 1 but has no affected-document number is shown as
                ' type 0 instead.
                If txtna.Text = "" And TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then cmbtipodoc.Text = TipoDocCompraGastosSTR(0)


                cmbDefinitionDeuda.Text = DevMonedaSTR(Val(MyData.Rows(0).Item("buy_define").ToString))
                ' Runs after cmbtipodoc and cmbDefinitionDeuda are set, so it works from the
                ' loaded values.
                PreparaTipoDoc()

                ' Ambito 0 puts Buy_basea1 and Buy_flete1 to Buy_flete4 into the local boxes. Any
                ' other value puts the same columns into the import boxes, along with Buy_flete5
                ' to Buy_flete8, Buy_cif and Buy_tot1.
                If Val(MyData.Rows(0).Item("Buy_ambito").ToString) = 0 Then
                    cmbambito.Text = LoDevAmbitoSTR(0)
                    txtprobase.Text = My_Formati(MyData.Rows(0).Item("Buy_basea1").ToString, decTot, 0)
                    txtflt.Text = My_Formati(MyData.Rows(0).Item("Buy_flete1").ToString, decTot, 0)
                    txtotr.Text = My_Formati(MyData.Rows(0).Item("Buy_flete2").ToString, decTot, 0)
                    txtfl1.Text = My_Formati(MyData.Rows(0).Item("Buy_flete3").ToString, decTot, 0)
                    txtfl2.Text = My_Formati(MyData.Rows(0).Item("Buy_flete4").ToString, decTot, 0)
                Else
                    cmbambito.Text = LoDevAmbitoSTR(1)
                    txtfobi.Text = My_Formati(MyData.Rows(0).Item("Buy_basea1").ToString, decTot, 0)
                    txtfletei.Text = My_Formati(MyData.Rows(0).Item("Buy_flete1").ToString, decTot, 0)
                    txtseguroi.Text = My_Formati(MyData.Rows(0).Item("Buy_flete2").ToString, decTot, 0)

                    txtajusti.Text = My_Formati(MyData.Rows(0).Item("Buy_flete3").ToString, decTot, 0)
                    txtotri.Text = My_Formati(MyData.Rows(0).Item("Buy_flete4").ToString, decTot, 0)
                    txtderi.Text = My_Formati(MyData.Rows(0).Item("Buy_flete5").ToString, decTot, 0)
                    txtnaci.Text = My_Formati(MyData.Rows(0).Item("Buy_flete6").ToString, decTot, 0)
                    txtajus2i.Text = My_Formati(MyData.Rows(0).Item("Buy_flete7").ToString, decTot, 0)
                    TextBox4.Text = My_Formati(MyData.Rows(0).Item("Buy_flete8").ToString, decTot, 0)
                    txtotr1.Text = My_Formati(MyData.Rows(0).Item("Buy_cif").ToString, decTot, 0)
                    txtotr2.Text = My_Formati(MyData.Rows(0).Item("Buy_tot1").ToString, decTot, 0)
                    ' Receives buy_enterprise as text, and only on the import path.
                    ReacomodaOtras(MyData.Rows(0).Item("buy_enterprise").ToString)
                    cmbcondicion.Text = LoDevConditionSTR(0)

                    txtPLanillaImport.Text = MyData.Rows(0).Item("buyplanilla").ToString
                    txtExpediente.Text = MyData.Rows(0).Item("buyexpediente").ToString
                End If
                Txtigtf.Text = My_Formati(MyData.Rows(0).Item("Buy_baseimport").ToString, decTot, 0)
                ' CDbl throws when the text is empty or not numeric. The Catch then closes the
                ' connection and returns False, and every field below stays as LIMPIAR_tODOS left
                ' it.
                txttasacambio.Text = CDbl(MyData.Rows(0).Item("buy_tasacambio").ToString)
                lbltscambio.Text = txttasacambio.Text
                ' Passes the import VAT base already formatted with decTot decimals.
                DterminarIvaImport(My_Formati(MyData.Rows(0).Item("Buy_baseivaimport").ToString, decTot, 0))

                ' Runs for both branches, so it replaces the condition set inside the import
                ' branch. A non-zero buy_tipo gives condition 1, and zero gives condition 0.
                If Val(MyData.Rows(0).Item("buy_tipo").ToString) <> 0 Then
                    cmbcondicion.Text = LoDevConditionSTR(1)
                Else
                    cmbcondicion.Text = LoDevConditionSTR(0)
                End If

                txtdateaplica.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("Buy_fechaa").ToString)
                txtdatevence.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("buy_fechavence").ToString)

                ' Each global discount goes through CDbl first, so a value it cannot convert
                ' raises and ends in the Catch. Otherwise the converted number is written as text.
                txtdescuentog1.Text = CDbl(MyData.Rows(0).Item("Buy_desc5").ToString)
                If Not IsNumeric(txtdescuentog1.Text) Then txtdescuentog1.Text = 0
                txtdescuentog2.Text = CDbl(MyData.Rows(0).Item("Buy_desc6").ToString)
                If Not IsNumeric(txtdescuentog2.Text) Then txtdescuentog2.Text = 0
                txtdescuentog3.Text = CDbl(MyData.Rows(0).Item("Buy_desc7").ToString)
                If Not IsNumeric(txtdescuentog3.Text) Then txtdescuentog3.Text = 0
                txtdescuentog4.Text = CDbl(MyData.Rows(0).Item("Buy_desc8").ToString)
                If Not IsNumeric(txtdescuentog4.Text) Then txtdescuentog4.Text = 0
                txtdescuentogex.Text = CDbl(MyData.Rows(0).Item("Buy_desc9").ToString)
                If Not IsNumeric(txtdescuentogex.Text) Then txtdescuentogex.Text = 0
                txtindirec.Text = CDbl(MyData.Rows(0).Item("Buy_indirects").ToString)
                If Not IsNumeric(txtindirec.Text) Then txtindirec.Text = 0
                ' These summary labels copy fields filled above, so they must come after those
                ' assignments.
                lblprov1.Text = txtprov.Text.ToUpper
                lblfecha1.Text = txtdateemite.Text
                lblfact1.Text = txtnumfac.Text
                lbltotalcompra.Text = lbltotalfinal.Text

                ' The paid label always starts at 0, while the debt-paid label shows Buy_pagado
                ' using the same format mode as the total.
                lblpagado.Text = 0
                lblpagadodeuda.Text = My_Formati(MyData.Rows(0).Item("Buy_pagado").ToString, decTot, 1)

            End If
            CN_Close(CoN)
            Return True
        Catch Mye As Exception
            CN_Close(CoN)
            Return False
        End Try



    End Function

    ''' <summary>
    ''' Enter in the invoice number moves to the control number, which begins the header focus
    ''' chain.
    ''' </summary>
    Private Sub Txtnumfac_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnumfac.KeyPress
        If e.KeyChar = Chr(13) Then txtcontrol.Focus()
    End Sub

    ''' <summary>
    ''' Enter goes to the link number when it is enabled, and otherwise to the first discount.
    ''' </summary>
    Private Sub Txtna_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtna.KeyPress
        If e.KeyChar = Chr(13) Then
            If txtnvinculotne.Enabled = True Then
                txtnvinculotne.Focus()
            Else
                txtdesc1.Focus()
            End If
        End If
    End Sub

    Private Sub Txtcontrol_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcontrol.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Skips txtna when it is disabled, going straight to txtnvinculotne without checking
            ' whether that box is enabled.
            If txtna.Enabled = True Then txtna.Focus() Else txtnvinculotne.Focus()

        End If
    End Sub

    ''' <summary>
    ''' A dot or comma is first replaced by the character whose code Cambiadecimales returns. Only
    ''' digits (48 to 57), backspace (8), Enter (13), comma (44) and dot (46) then pass, and any
    ''' other key becomes Chr(0) so it is discarded.
    ''' </summary>
    Private Sub Txtdesc1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesc1.KeyPress

        If e.KeyChar = Chr(46) Or e.KeyChar = Chr(44) Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Select Case e.KeyChar

            Case Chr(48) To Chr(57), Chr(8), Chr(13), Chr(44), Chr(46)

            Case Else
                e.KeyChar = Chr(0)

        End Select
        ' The Enter test runs after filtering, so a key blanked to Chr(0) never moves focus.
        If e.KeyChar = Chr(13) Then txtdesc2.Focus()
    End Sub

    ''' <summary>
    ''' Catches text the key filter still lets through, such as an empty box or "1,2,3". IsNumeric
    ''' is False for these, so the box becomes 0.
    ''' </summary>
    Private Sub Txtdesc1_LostFocus(sender As Object, e As EventArgs) Handles txtdesc1.LostFocus

        If Not IsNumeric(txtdesc1.Text) Then txtdesc1.Text = 0


    End Sub

    ''' <summary>
    ''' Uses the same filter as txtdesc1, and Enter moves on to txtdesc3.
    ''' </summary>
    Private Sub Txtdesc2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesc2.KeyPress

        If e.KeyChar = Chr(46) Or e.KeyChar = Chr(44) Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Select Case e.KeyChar

            Case Chr(48) To Chr(57), Chr(8), Chr(13), Chr(44), Chr(46)

            Case Else
                e.KeyChar = Chr(0)

        End Select
        If e.KeyChar = Chr(13) Then txtdesc3.Focus()
    End Sub

    Private Sub Txtdesc2_LostFocus(sender As Object, e As EventArgs) Handles txtdesc2.LostFocus
        If Not IsNumeric(txtdesc2.Text) Then txtdesc2.Text = 0
    End Sub

    ''' <summary>
    ''' Uses the same filter, and Enter moves to the recharge box txtrec.
    ''' </summary>
    Private Sub Txtdesc3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesc3.KeyPress

        If e.KeyChar = Chr(46) Or e.KeyChar = Chr(44) Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Select Case e.KeyChar

            Case Chr(48) To Chr(57), Chr(8), Chr(13), Chr(44), Chr(46)

            Case Else
                e.KeyChar = Chr(0)

        End Select
        If e.KeyChar = Chr(13) Then txtrec.Focus()
    End Sub

    Private Sub Txtdesc3_LostFocus(sender As Object, e As EventArgs) Handles txtdesc3.LostFocus

        If Not IsNumeric(txtdesc3.Text) Then txtdesc3.Text = 0
    End Sub


    ''' <summary>
    ''' Last box in the discount chain, and Enter moves to the currency combo.
    ''' </summary>
    Private Sub Txtrec_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtrec.KeyPress

        If e.KeyChar = Chr(46) Or e.KeyChar = Chr(44) Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Select Case e.KeyChar

            Case Chr(48) To Chr(57), Chr(8), Chr(13), Chr(44), Chr(46)

            Case Else
                e.KeyChar = Chr(0)

        End Select
        If e.KeyChar = Chr(13) Then cmbtipomenda.Focus()
    End Sub

    ''' <summary>
    ''' Resets the recharge to 0 on leaving when its text is not numeric, like the three discount
    ''' boxes.
    ''' </summary>
    Private Sub Txtrec_LostFocus(sender As Object, e As EventArgs) Handles txtrec.LostFocus
        If Not IsNumeric(txtrec.Text) Then txtrec.Text = 0
    End Sub
#End Region


End Class
