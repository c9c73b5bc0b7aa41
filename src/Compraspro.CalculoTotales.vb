' Computes the purchase totals shown on the form from the rows of the db3 grid and from the
' discount, surcharge, freight, tax-amount and exchange-rate text boxes. SumarCompra takes each
' row's price, applies its four cascaded percentage discounts, groups the result into six buckets
' by tax type, then applies the global percentages, an optional currency conversion and
' fixed-amount discounts before writing the subtotals, tax and grand totals to labels. The
' KeyPress handlers let only numeric keys through and move focus to the next field on Enter. The
' TextChanged handlers call SumarValorLocal only while the field has focus.
Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

#Region "Iva"

    ''' <summary>
    ''' Sumar las compras actuales
    ''' </summary>
    Public Sub SumarCompra()
        ' Blank or non-numeric inputs are reset to 0 first, because every later step does
        ' arithmetic directly on these Text values and relies on late-bound conversion.
        If Not IsNumeric(txtotr.Text) Then txtotr.Text = 0
        If Not IsNumeric(txtflt.Text) Then txtflt.Text = 0
        If Not IsNumeric(txttasacambio.Text) Then txttasacambio.Text = 0
        If Not IsNumeric(txtdesc1.Text) Then txtdesc1.Text = 0
        If Not IsNumeric(txtdesc2.Text) Then txtdesc2.Text = 0
        If Not IsNumeric(txtdesc3.Text) Then txtdesc3.Text = 0
        If Not IsNumeric(txtrec.Text) Then txtrec.Text = 0



        Dim i As Short
        Dim tot0 As Double
        Dim tot1 As Double
        Dim tot2 As Double
        Dim tot3 As Double
        Dim tot4 As Double
        Dim tot5 As Double
        Dim sumtotglobal As Double
        Dim totproductos As Double
        Dim tballb0 As Double
        Dim tballb1 As Double
        Dim tballb2 As Double
        Dim tballb3 As Double
        Dim tballb4 As Double
        Dim tballb5 As Double
        Dim mezclarmon As Boolean = False
        Dim ndesref1 As Double
        Dim ndescref1 As Double
        Dim ndescAju0 As Double = 0
        Dim ncantele As Double


        ' Currency mixing applies only when the rate is positive and the selected currency differs
        ' from Mone; a rate of 0 always keeps the plain column-5 prices and skips the conversion
        ' block further down.
        If txttasacambio.Text > 0 And cmbtipomenda.Text <> Mone.ToString Then mezclarmon = True
        ' Grid cells are read as Item(column, row), so each column index below picks a field of
        ' row i.
        For i = 0 To db3.Rows.Count - 1
            Dim Tipoivapro As String = db3.Item(23, i).Value
            Dim monedapro As String = db3.Item(20, i).Value
            Dim precipro As Double = 0

            If IsNumeric(db3.Item(5, i).Value) Then precipro = db3.Item(5, i).Value

            ' In mixed-currency mode the price comes from column 8 instead of column 5. Rows whose
            ' own currency equals Mone use column 55 times the column-1 quantity instead, if
            ' column 55 is numeric.
            If mezclarmon = True Then
                If IsNumeric(db3.Item(8, i).Value) Then precipro = db3.Item(8, i).Value
                If monedapro = Mone.ToString Then
                    If IsNumeric(db3.Item(55, i).Value) Then
                        Dim nvaldifer As Double = db3.Item(55, i).Value
                        precipro = My_Formati(nvaldifer * db3.Item(1, i).Value, decTot, 0)
                    End If
                End If
            End If

            ' precipro keeps the undiscounted price for the gross subtotal, and preciprosend
            ' receives the discounts.
            Dim preciprosend As Double = precipro

            ' The four percentage discounts in columns 22, 44, 45 and 46 compound, each taken from
            ' the already reduced price. For example, a price of 100 with 10 then 5 gives 100 - 10
            ' = 90, then 90 - 4.5 = 85.5, and 14.5 is added to ndescAju0. Zero or negative
            ' percentages are skipped, and a non-numeric cell fails on the Double assignment.
            ndescref1 = db3.Item(22, i).Value
            If ndescref1 > 0 Then
                ndescref1 = preciprosend * ndescref1 / 100
                preciprosend = preciprosend - ndescref1
                ndescAju0 = ndescAju0 + ndescref1
            End If

            ndescref1 = db3.Item(44, i).Value
            If ndescref1 > 0 Then
                ndescref1 = preciprosend * ndescref1 / 100
                preciprosend = preciprosend - ndescref1
                ndescAju0 = ndescAju0 + ndescref1
            End If

            ndescref1 = db3.Item(45, i).Value
            If ndescref1 > 0 Then
                ndescref1 = preciprosend * ndescref1 / 100
                preciprosend = preciprosend - ndescref1
                ndescAju0 = ndescAju0 + ndescref1
            End If

            ndescref1 = db3.Item(46, i).Value
            If ndescref1 > 0 Then
                ndescref1 = preciprosend * ndescref1 / 100
                preciprosend = preciprosend - ndescref1
                ndescAju0 = ndescAju0 + ndescref1
            End If

            ' Rows go into tot0..tot4 when their tax type matches DevTaxNameSTR(1)..(5). Any other
            ' value, including an empty one, lands in tot5, which is later shown as lblex.
            Select Case Tipoivapro
                Case DevTaxNameSTR(1)
                    tot0 = tot0 + preciprosend
                Case DevTaxNameSTR(2)
                    tot1 = tot1 + preciprosend
                Case DevTaxNameSTR(3)
                    tot2 = tot2 + preciprosend
                Case DevTaxNameSTR(4)
                    tot3 = tot3 + preciprosend
                Case DevTaxNameSTR(5)
                    tot4 = tot4 + preciprosend
                Case Else
                    tot5 = tot5 + preciprosend
            End Select

            ' totproductos accumulates the column-1 quantities, but nothing in this method
            ' displays it.
            If IsNumeric(db3.Item(1, i).Value) Then totproductos = totproductos + db3.Item(1, i).Value
            ' The gross total adds the price before any row discount, so lbls1 shows the
            ' undiscounted sum.
            sumtotglobal = sumtotglobal + precipro
        Next

        tballb0 = 0
        tballb1 = 0
        tballb2 = 0
        tballb3 = 0

        ' Each bucket is passed through My_Formati with decTot before the global percentages are
        ' applied, so those percentages work on the formatted values.
        tot0 = My_Formati(tot0, decTot, 0)
        tot1 = My_Formati(tot1, decTot, 0)
        tot2 = My_Formati(tot2, decTot, 0)
        tot3 = My_Formati(tot3, decTot, 0)
        tot4 = My_Formati(tot4, decTot, 0)
        tot5 = My_Formati(tot5, decTot, 0)


        ' Per bucket, the three global discount percentages compound and the surcharge percentage
        ' is then added on the discounted amount. For example, tot0 = 200 with 10, 5, 0 and a 10
        ' surcharge gives 180, 171, 171 and then 188.1. tballb0 gathers the discounts (29) and
        ' tballb2 the surcharges (17.1). The same sequence repeats for tot1 through tot5.
        tballb1 = My_Formati(tot0 * txtdesc1.Text / 100, decTot, 0)
        tot0 = tot0 - tballb1
        tballb0 = tballb0 + tballb1


        tballb1 = My_Formati(tot0 * txtdesc2.Text / 100, decTot, 0)
        tot0 = tot0 - tballb1
        tballb0 = tballb0 + tballb1

        tballb1 = My_Formati(tot0 * txtdesc3.Text / 100, decTot, 0)
        tot0 = tot0 - tballb1
        tballb0 = tballb0 + tballb1


        tballb1 = My_Formati(tot0 * txtrec.Text / 100, decTot, 0)
        tot0 = tot0 + tballb1
        tballb2 = tballb2 + tballb1


        tballb1 = My_Formati(tot1 * txtdesc1.Text / 100, decTot, 0)
        tot1 = tot1 - tballb1
        tballb0 = tballb0 + tballb1

        tballb1 = My_Formati(tot1 * txtdesc2.Text / 100, decTot, 0)
        tot1 = tot1 - tballb1
        tballb0 = tballb0 + tballb1

        tballb1 = My_Formati(tot1 * txtdesc3.Text / 100, decTot, 0)
        tot1 = tot1 - tballb1
        tballb0 = tballb0 + tballb1


        tballb1 = My_Formati(tot1 * txtrec.Text / 100, decTot, 0)
        tot1 = tot1 + tballb1
        tballb2 = tballb2 + tballb1


        tballb1 = My_Formati(tot2 * txtdesc1.Text / 100, decTot, 0)
        tot2 = tot2 - tballb1
        tballb0 = tballb0 + tballb1

        tballb1 = My_Formati(tot2 * txtdesc2.Text / 100, decTot, 0)
        tot2 = tot2 - tballb1
        tballb0 = tballb0 + tballb1

        tballb1 = My_Formati(tot2 * txtdesc3.Text / 100, decTot, 0)
        tot2 = tot2 - tballb1
        tballb0 = tballb0 + tballb1


        tballb1 = My_Formati(tot2 * txtrec.Text / 100, decTot, 0)
        tot2 = tot2 + tballb1
        tballb2 = tballb2 + tballb1


        tballb1 = My_Formati(tot3 * txtdesc1.Text / 100, decTot, 0)
        tot3 = tot3 - tballb1
        tballb0 = tballb0 + tballb1

        tballb1 = My_Formati(tot3 * txtdesc2.Text / 100, decTot, 0)
        tot3 = tot3 - tballb1
        tballb0 = tballb0 + tballb1

        tballb1 = My_Formati(tot3 * txtdesc3.Text / 100, decTot, 0)
        tot3 = tot3 - tballb1
        tballb0 = tballb0 + tballb1


        tballb1 = My_Formati(tot3 * txtrec.Text / 100, decTot, 0)
        tot3 = tot3 + tballb1
        tballb2 = tballb2 + tballb1


        tballb1 = My_Formati(tot4 * txtdesc1.Text / 100, decTot, 0)
        tot4 = tot4 - tballb1
        tballb0 = tballb0 + tballb1

        tballb1 = My_Formati(tot4 * txtdesc2.Text / 100, decTot, 0)
        tot4 = tot4 - tballb1
        tballb0 = tballb0 + tballb1

        tballb1 = My_Formati(tot4 * txtdesc3.Text / 100, decTot, 0)
        tot4 = tot4 - tballb1
        tballb0 = tballb0 + tballb1


        tballb1 = My_Formati(tot4 * txtrec.Text / 100, decTot, 0)
        tot4 = tot4 + tballb1
        tballb2 = tballb2 + tballb1


        tballb1 = My_Formati(tot5 * txtdesc1.Text / 100, decTot, 0)
        tot5 = tot5 - tballb1
        tballb0 = tballb0 + tballb1

        tballb1 = My_Formati(tot5 * txtdesc2.Text / 100, decTot, 0)
        tot5 = tot5 - tballb1
        tballb0 = tballb0 + tballb1

        tballb1 = My_Formati(tot5 * txtdesc3.Text / 100, decTot, 0)
        tot5 = tot5 - tballb1
        tballb0 = tballb0 + tballb1


        tballb1 = My_Formati(tot5 * txtrec.Text / 100, decTot, 0)
        tot5 = tot5 + tballb1
        tballb2 = tballb2 + tballb1

        ' Converted values include the buckets, the gross total, the global discount and surcharge
        ' sums, and the row-discount sum. All of them go through PriceInDifMoneyUPS with the
        ' exchange rate, so every displayed figure is in one currency.
        If mezclarmon = True Then
            tot0 = PriceInDifMoneyUPS(tot0, txttasacambio.Text)
            tot1 = PriceInDifMoneyUPS(tot1, txttasacambio.Text)
            tot2 = PriceInDifMoneyUPS(tot2, txttasacambio.Text)
            tot3 = PriceInDifMoneyUPS(tot3, txttasacambio.Text)
            tot4 = PriceInDifMoneyUPS(tot4, txttasacambio.Text)
            tot5 = PriceInDifMoneyUPS(tot5, txttasacambio.Text)
            sumtotglobal = PriceInDifMoneyUPS(sumtotglobal, txttasacambio.Text)
            tballb0 = PriceInDifMoneyUPS(tballb0, txttasacambio.Text)
            tballb2 = PriceInDifMoneyUPS(tballb2, txttasacambio.Text)
            ndescAju0 = PriceInDifMoneyUPS(ndescAju0, txttasacambio.Text)
        End If


        ' These fixed-amount discounts are validated only here, after conversion, so they are
        ' subtracted in the displayed currency.
        If Not IsNumeric(txtdescuentog1.Text) Then txtdescuentog1.Text = 0
        If Not IsNumeric(txtdescuentog2.Text) Then txtdescuentog2.Text = 0
        If Not IsNumeric(txtdescuentog3.Text) Then txtdescuentog3.Text = 0
        If Not IsNumeric(txtdescuentog4.Text) Then txtdescuentog4.Text = 0
        If Not IsNumeric(txtdescuentog5.Text) Then txtdescuentog5.Text = 0
        If Not IsNumeric(txtdescuentogex.Text) Then txtdescuentogex.Text = 0


        ' Each fixed amount comes off its own tax bucket in the same order: g1 to tot0 through g5
        ' to tot4, with ex going to tot5.
        tot0 = tot0 - txtdescuentog1.Text
        tot1 = tot1 - txtdescuentog2.Text
        tot2 = tot2 - txtdescuentog3.Text
        tot3 = tot3 - txtdescuentog4.Text
        tot4 = tot4 - txtdescuentog5.Text
        tot5 = tot5 - txtdescuentogex.Text
        ' ndesref1 is reused here as the sum of the six fixed amounts, shown in LblAjustBases.
        ndesref1 = CDbl(txtdescuentog1.Text) + CDbl(txtdescuentog2.Text) + CDbl(txtdescuentog3.Text) + CDbl(txtdescuentog4.Text) + CDbl(txtdescuentog5.Text) + CDbl(txtdescuentogex.Text)


        lbls1.Text = My_Formati(sumtotglobal, decTot, 1)
        lbl1.Text = My_Formati(tot0, decTot, 1)
        lbl2.Text = My_Formati(tot1, decTot, 1)
        lbl3.Text = My_Formati(tot2, decTot, 1)
        lbl4.Text = My_Formati(tot3, decTot, 1)
        lbl5.Text = My_Formati(tot4, decTot, 1)
        lblex.Text = My_Formati(tot5, decTot, 1)

        ' Tax is computed only for tot0..tot3, using rates Iva1..Iva4. tot4 and tot5 add to the
        ' base total but get no tax line. For example, a base of 100 at 16 gives 16.
        lbli1.Text = My_Formati(tot0 * CDbl(Format(Iva1, "00.00")) / 100, decTot, 1)
        lbli2.Text = My_Formati(tot1 * CDbl(Format(Iva2, "00.00")) / 100, decTot, 1)
        lbli3.Text = My_Formati(tot2 * CDbl(Format(Iva3, "00.00")) / 100, decTot, 1)
        lbli4.Text = My_Formati(tot3 * CDbl(Format(Iva4, "00.00")) / 100, decTot, 1)

        ' The txtigtf amount counts toward the final total only when it is numeric, positive and
        ' the grid has rows; otherwise ncantele is forced back to 0 and lblfinaligtf stays 0.
        ncantele = 0
        lblfinaligtf.Text = 0
        If IsNumeric(txtigtf.Text) Then
            ncantele = txtigtf.Text
            If ncantele > 0 And db3.Rows.Count > 0 Then lblfinaligtf.Text = My_Formati(ncantele, decTot, 1) Else ncantele = 0
        End If

        ' tballb4 is the taxable base after all discounts and surcharges. tballb5 re-reads the tax
        ' labels, so it sums the already formatted tax values.
        tballb4 = tot0 + tot1 + tot2 + tot3 + tot4 + tot5
        tballb5 = CDbl(lbli1.Text) + CDbl(lbli2.Text) + CDbl(lbli3.Text) + CDbl(lbli4.Text)

        lbltfletes.Text = My_Formati(CDbl(txtotr.Text) + CDbl(txtflt.Text), decTot, 1)
        LblDescxprod.Text = My_Formati(ndescAju0, decTot, 1)
        LblDescGlobal.Text = My_Formati(tballb0, decTot, 1)
        LblRecGlobal.Text = My_Formati(tballb2, decTot, 1)
        LblAjustBases.Text = My_Formati(ndesref1, decTot, 1)
        LblTotItems.Text = db3.RowCount
        ' The total before extras is base plus tax. The final total then adds the label sum of
        ' txtotr and txtflt plus the txtigtf amount.
        lbltotalantes.Text = My_Formati(tballb4 + tballb5, decTot, 1)
        lbltotalfinal.Text = My_Formati(tballb4 + tballb5 + lbltfletes.Text + ncantele, decTot, 1)
        lbltotalcompra.Text = lbltotalfinal.Text
        Dim dectasa As Double = txttasacambio.Text
        lbltotramon.Text = My_Formati(0, decTot, 1)
        ' The alternate-currency total divides the final total by the rate; with a rate of 0 the
        ' label keeps the formatted 0 and no division happens.
        If dectasa > 0 Then lbltotramon.Text = My_Formati(lbltotalfinal.Text / dectasa, decTot, 1)

    End Sub

#End Region

    Private Sub txtvar1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtotri.KeyPress
        ' Either decimal separator key is passed through Cambiadecimales before filtering, and the
        ' returned character code replaces the typed key.
        If e.KeyChar = "."c Or e.KeyChar = ","c Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Select Case e.KeyChar

            ' Digits, both separators, backspace (8) and Enter (13) pass unchanged, and any other
            ' key is replaced with Chr(0).
            Case "0"c To "9"c, ","c, "."c, Chr(8), Chr(13)
            Case Else
                e.KeyChar = Chr(0)
        End Select


        ' Enter in txtotri moves focus to txtderi. Each handler below follows the same pattern
        ' with its own next field, for example txtflt → txtotr → txtfl1 → txtfl2 → txtindirec.
        If e.KeyChar = Chr(13) Then txtderi.Focus()

    End Sub

    Private Sub txtotr_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtotr.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Select Case e.KeyChar

            Case "0"c To "9"c, ","c, "."c, Chr(8), Chr(13)
            Case Else
                e.KeyChar = Chr(0)
        End Select


        If e.KeyChar = Chr(13) Then txtfl1.Focus()

    End Sub

    Private Sub txtprobase_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprobase.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Select Case e.KeyChar

            Case "0"c To "9"c, ","c, "."c, Chr(8), Chr(13)
            Case Else
                e.KeyChar = Chr(0)
        End Select


        If e.KeyChar = Chr(13) Then txtflt.Focus()

    End Sub

    Private Sub txtflt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtflt.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Select Case e.KeyChar

            Case "0"c To "9"c, ","c, "."c, Chr(8), Chr(13)
            Case Else
                e.KeyChar = Chr(0)
        End Select

        If e.KeyChar = Chr(13) Then txtotr.Focus()

    End Sub

    Private Sub txtfl1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtfl1.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Select Case e.KeyChar

            Case "0"c To "9"c, ","c, "."c, Chr(8), Chr(13)
            Case Else
                e.KeyChar = Chr(0)
        End Select


        If e.KeyChar = Chr(13) Then txtfl2.Focus()

    End Sub

    Private Sub txtfl2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtfl2.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Select Case e.KeyChar

            Case "0"c To "9"c, ","c, "."c, Chr(8), Chr(13)
            Case Else
                e.KeyChar = Chr(0)
        End Select


        If e.KeyChar = Chr(13) Then txtindirec.Focus()

    End Sub

    ''' <summary>
    ''' Despite its name, this handler is attached to txtfletei and sends Enter to txtseguroi.
    ''' </summary>
    Private Sub txtaranc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtfletei.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Select Case e.KeyChar

            Case "0"c To "9"c, ","c, "."c, Chr(8), Chr(13)
            Case Else
                e.KeyChar = Chr(0)
        End Select


        If e.KeyChar = Chr(13) Then txtseguroi.Focus()

    End Sub


    ''' <summary>
    ''' Enter in txtajusti moves to txtotri, whose handler in turn moves to txtderi.
    ''' </summary>
    Private Sub txtajusti_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtajusti.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Select Case e.KeyChar

            Case "0"c To "9"c, ","c, "."c, Chr(8), Chr(13)
            Case Else
                e.KeyChar = Chr(0)
        End Select


        If e.KeyChar = Chr(13) Then txtotri.Focus()

    End Sub

    Private Sub txtflt_TextChanged(sender As Object, e As EventArgs) Handles txtflt.TextChanged
        ' The focus check means recalculation runs only for user edits; text set by code while
        ' another control has focus does not call SumarValorLocal.
        If Not txtflt.Focused Then Exit Sub
        SumarValorLocal()
    End Sub

    Private Sub txtotr_TextChanged(sender As Object, e As EventArgs) Handles txtotr.TextChanged
        If Not txtotr.Focused Then Exit Sub
        SumarValorLocal()
    End Sub

    Private Sub txtprobase_TextChanged(sender As Object, e As EventArgs) Handles txtprobase.TextChanged
        If Not txtprobase.Focused Then Exit Sub
        ' A non-numeric entry is replaced with 0. That re-raises TextChanged while the field still
        ' has focus, and since 0 is numeric, the second pass calls SumarValorLocal.
        If Not IsNumeric(txtprobase.Text) Then
            txtprobase.Text = 0
        Else
            SumarValorLocal()
        End If

    End Sub

    Private Sub txtfl1_TextChanged(sender As Object, e As EventArgs) Handles txtfl1.TextChanged
        If Not txtfl1.Focused Then Exit Sub
        SumarValorLocal()
    End Sub

    Private Sub txtfl2_TextChanged(sender As Object, e As EventArgs) Handles txtfl2.TextChanged
        If Not txtfl2.Focused Then Exit Sub
        SumarValorLocal()
    End Sub

    ''' <summary>
    ''' Mostrar la información del panel colapsado
    ''' </summary>
    Public Sub functionpaneloc(ilop As Integer, truep As Boolean)
        ' truep shows or hides the three panel labels together, and the caption names the current
        ' cmbprotocolo selection.
        Label23.Visible = truep
        Label23.Text = "Incluyendo desde " & cmbprotocolo.Text
        lbldicepor.Visible = truep
        LinkLabel6.Visible = truep
        ' The integer ilop is written to lblpaneloc as text, regardless of truep.
        lblpaneloc.Text = ilop
    End Sub


End Class
