' Computes and displays the totals of a purchase, and filters keystrokes and moves focus among its
' numeric cost fields. SumarCompra reads every row of the DbProductos grid, applies each row's
' cascaded discounts, and groups the net amounts into five tax buckets plus an exempt bucket. It
' then applies global discounts and a surcharge, an optional currency conversion, fixed
' adjustments, taxes, IGTF and freight to those buckets, and writes every result into labels. The
' KeyPress handlers accept only numeric characters and pass focus along a fixed chain when Enter
' is pressed. The TextChanged handlers recalculate through SumarValorLocal only while their box
' has focus.
Imports Clinicas.ModMain
Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    Sub SumarCompra()

        If Not IsNumeric(txtotr.Text) = True Then txtotr.Text = 0
        If Not IsNumeric(txtflt.Text) = True Then txtflt.Text = 0
        Dim x As Short
        Dim iva, tiva1, tiva2, tiva3, tiva4, tiva5, teximp As Double
        Dim fil, texto As String
        Dim desc, totaldesxprod As Double
        ' Conversion is needed when txttasacambio holds a positive rate and cmbtipomenda differs
        ' from Mone; that check runs CDbl on the rate box, so the box must hold a number.
        Dim aplicacambioneeded As Boolean = False
        Dim descitem, descitemiva As Double
        Dim lb3 As Double

        'actualizar 
        If CDbl(txttasacambio.Text) > 0 And Not cmbtipomenda.Text = Mone.ToString Then aplicacambioneeded = True


        ' Every accumulator and alertarFalla are reset here, so each call recomputes the whole
        ' grid from scratch.
        totaldesxprod = 0
        tiva1 = 0 : tiva2 = 0 : tiva3 = 0 : tiva4 = 0 : tiva5 = 0 : teximp = 0 : iva = 0
        lb3 = 0
        alertarFalla = False

        ' Column 23 holds the row's tax name, column 20 its currency and column 5 its amount,
        ' which stays 0 when the cell is not numeric.
        For x = 0 To DbProductos.Rows.Count - 1
            fil = DbProductos.Item(23, x).Value   'TipoIva
            texto = DbProductos.Item(20, x).Value 'moneda

            desc = 0
            If IsNumeric(DbProductos.Item(5, x).Value) = True Then desc = DbProductos.Item(5, x).Value

            ' Under conversion the amount comes from column 8 instead; rows whose currency equals
            ' Mone are rebuilt as column 55 times column 1, rounded to decTot, e.g. 12.5 × 4 = 50.
            If aplicacambioneeded = True Then
                If IsNumeric(DbProductos.Item(8, x).Value) = True Then  'Subtotal
                    desc = DbProductos.Item(8, x).Value
                End If
                If texto = Mone.ToString Then
                    If IsNumeric(DbProductos.Item(55, x).Value) = True Then
                        Dim tbase As Double = DbProductos.Item(55, x).Value
                        desc = My_Formati(tbase * CDbl(DbProductos.Item(1, x).Value), decTot)
                    End If
                End If
            End If

            ' mdes carries the net amount through the discounts, while desc keeps the gross amount
            ' for lb3.
            Dim mdes As Double = desc

            'primerdescuentoitem
            descitem = DbProductos.Item(22, x).Value
            ' The discounts in columns 22, 44, 45 and 46 cascade, each applied to the amount
            ' already reduced: 100 with 10 then 5 gives 90 and then 85.5, adding 14.5 to
            ' totaldesxprod. These cells are read without an IsNumeric check.
            If descitem > 0 Then
                descitemiva = mdes * descitem / 100
                mdes -= descitemiva
                totaldesxprod += descitemiva
            End If
            descitem = DbProductos.Item(44, x).Value
            If descitem > 0 Then
                descitemiva = mdes * descitem / 100
                mdes -= descitemiva
                totaldesxprod += descitemiva
            End If
            descitem = DbProductos.Item(45, x).Value
            If descitem > 0 Then
                descitemiva = mdes * descitem / 100
                mdes -= descitemiva
                totaldesxprod += descitemiva
            End If
            descitem = DbProductos.Item(46, x).Value
            If descitem > 0 Then
                descitemiva = mdes * descitem / 100
                mdes -= descitemiva
                totaldesxprod += descitemiva
            End If

            ' The net amount goes to the bucket whose name matches DevTaxNameSTR(1) to (5), tested
            ' in that order; any other tax name falls into the exempt bucket teximp.
            Select Case fil
                Case DevTaxNameSTR(1)
                    tiva1 += mdes
                Case DevTaxNameSTR(2)
                    tiva2 += mdes
                Case DevTaxNameSTR(3)
                    tiva3 += mdes
                Case DevTaxNameSTR(4)
                    tiva4 += mdes
                Case DevTaxNameSTR(5)
                    tiva5 += mdes
                Case Else
                    teximp += mdes
            End Select

            ' A row marked "NO" in column 56 is painted pink and sets alertarFalla, so after the
            ' loop the flag is true if any row in the grid carries that mark.
            If DbProductos.Item(56, x).Value = "NO" Then
                ColorearUnaLinea(DbProductos, x, Color.LightPink)
                alertarFalla = True
            End If

            'Sumar Region
            If IsNumeric(DbProductos.Item(1, x).Value) Then iva += CDbl(DbProductos.Item(1, x).Value)
            ' lb3 sums the gross amounts before any discount and is shown in lbls1.
            lb3 += desc
        Next

        Dim descu1, descu2, rec1, totdescu, aju1, totrec As Double
        'aquiaplico descuentos iva 1
        descu1 = 0 : descu2 = 0 : rec1 = 0 : totdescu = 0 : aju1 = 0 : totrec = 0
        ' Each bucket is rounded to decTot before the global percentages, so every percentage is
        ' applied to a rounded base.
        tiva1 = My_Formati(tiva1, decTot)
        tiva2 = My_Formati(tiva2, decTot)
        tiva3 = My_Formati(tiva3, decTot)
        tiva4 = My_Formati(tiva4, decTot)
        tiva5 = My_Formati(tiva5, decTot)
        teximp = My_Formati(teximp, decTot)


        ' For each bucket, txtdesc1, txtdesc2 and txtdesc3 cascade and the surcharge txtrec then
        ' applies to the discounted amount, with each step rounded: 1000 with 10, 0, 0 and 2 gives
        ' 900 and then 918, adding 100 to totdescu and 18 to totrec. These boxes are converted
        ' implicitly, so they must hold numbers.
        descu1 = My_Formati(tiva1 * txtdesc1.Text / 100, decTot)
        tiva1 -= descu1 : totdescu += descu1
        descu2 = My_Formati(tiva1 * txtdesc2.Text / 100, decTot)
        tiva1 -= descu2 : totdescu += descu2
        descu2 = My_Formati(tiva1 * txtdesc3.Text / 100, decTot)
        tiva1 -= descu2 : totdescu += descu2
        rec1 = My_Formati(tiva1 * txtrec.Text / 100, decTot)
        tiva1 += rec1 : totrec += rec1

        descu1 = My_Formati(tiva2 * txtdesc1.Text / 100, decTot)
        tiva2 -= descu1 : totdescu += descu1
        descu2 = My_Formati(tiva2 * txtdesc2.Text / 100, decTot)
        tiva2 -= descu2 : totdescu += descu2
        descu2 = My_Formati(tiva2 * txtdesc3.Text / 100, decTot)
        tiva2 -= descu2 : totdescu += descu2
        rec1 = My_Formati(tiva2 * txtrec.Text / 100, decTot)
        tiva2 += rec1 : totrec += rec1

        descu1 = My_Formati(tiva3 * txtdesc1.Text / 100, decTot)
        tiva3 -= descu1 : totdescu += descu1
        descu2 = My_Formati(tiva3 * txtdesc2.Text / 100, decTot)
        tiva3 -= descu2 : totdescu += descu2
        descu2 = My_Formati(tiva3 * txtdesc3.Text / 100, decTot)
        tiva3 -= descu2 : totdescu += descu2
        rec1 = My_Formati(tiva3 * txtrec.Text / 100, decTot)
        tiva3 += rec1 : totrec += rec1

        descu1 = My_Formati(tiva4 * txtdesc1.Text / 100, decTot)
        tiva4 -= descu1 : totdescu += descu1
        descu2 = My_Formati(tiva4 * txtdesc2.Text / 100, decTot)
        tiva4 -= descu2 : totdescu += descu2
        descu2 = My_Formati(tiva4 * txtdesc3.Text / 100, decTot)
        tiva4 -= descu2 : totdescu += descu2
        rec1 = My_Formati(tiva4 * txtrec.Text / 100, decTot)
        tiva4 += rec1 : totrec += rec1

        descu1 = My_Formati(tiva5 * txtdesc1.Text / 100, decTot)
        tiva5 -= descu1 : totdescu += descu1
        descu2 = My_Formati(tiva5 * txtdesc2.Text / 100, decTot)
        tiva5 -= descu2 : totdescu += descu2
        descu2 = My_Formati(tiva5 * txtdesc3.Text / 100, decTot)
        tiva5 -= descu2 : totdescu += descu2
        rec1 = My_Formati(tiva5 * txtrec.Text / 100, decTot)
        tiva5 += rec1 : totrec += rec1

        descu1 = My_Formati(teximp * txtdesc1.Text / 100, decTot)
        teximp -= descu1 : totdescu += descu1
        descu2 = My_Formati(teximp * txtdesc2.Text / 100, decTot)
        teximp -= descu2 : totdescu += descu2
        descu2 = My_Formati(teximp * txtdesc3.Text / 100, decTot)
        teximp -= descu2 : totdescu += descu2
        rec1 = My_Formati(teximp * txtrec.Text / 100, decTot)
        teximp += rec1 : totrec += rec1

        ' Conversion runs after the percentage steps, so the fixed adjustments subtracted next and
        ' every label below are in the converted currency.
        If aplicacambioneeded = True Then
            tiva1 = PriceInDifMoneyUPS(tiva1, txttasacambio.Text)
            tiva2 = PriceInDifMoneyUPS(tiva2, txttasacambio.Text)
            tiva3 = PriceInDifMoneyUPS(tiva3, txttasacambio.Text)
            tiva4 = PriceInDifMoneyUPS(tiva4, txttasacambio.Text)
            tiva5 = PriceInDifMoneyUPS(tiva5, txttasacambio.Text)
            teximp = PriceInDifMoneyUPS(teximp, txttasacambio.Text)
            lb3 = PriceInDifMoneyUPS(lb3, txttasacambio.Text)
            totdescu = PriceInDifMoneyUPS(totdescu, txttasacambio.Text)
            totrec = PriceInDifMoneyUPS(totrec, txttasacambio.Text)
            totaldesxprod = PriceInDifMoneyUPS(totaldesxprod, txttasacambio.Text)
        End If
        ' Each fixed adjustment is reset to 0 if it is not numeric, is subtracted directly from
        ' its bucket, and is summed into aju1 for LblAjustBases.
        If Not IsNumeric(txtdescuentog1.Text) Then txtdescuentog1.Text = 0
        If Not IsNumeric(txtdescuentog2.Text) Then txtdescuentog2.Text = 0
        If Not IsNumeric(txtdescuentog3.Text) Then txtdescuentog3.Text = 0
        If Not IsNumeric(txtdescuentog4.Text) Then txtdescuentog4.Text = 0
        If Not IsNumeric(txtdescuentog5.Text) Then txtdescuentog5.Text = 0
        If Not IsNumeric(txtdescuentogex.Text) Then txtdescuentogex.Text = 0

        tiva1 = tiva1 - txtdescuentog1.Text
        tiva2 = tiva2 - txtdescuentog2.Text
        tiva3 = tiva3 - txtdescuentog3.Text
        tiva4 = tiva4 - txtdescuentog4.Text
        tiva5 = tiva5 - txtdescuentog5.Text
        teximp = teximp - txtdescuentogex.Text
        aju1 = CDbl(txtdescuentog1.Text) + CDbl(txtdescuentog2.Text) + CDbl(txtdescuentog3.Text) + CDbl(txtdescuentog4.Text) + CDbl(txtdescuentog5.Text) + CDbl(txtdescuentogex.Text)

        'llenando 1ra fila de lbls1 las cabeceras final normal


        lbls1.Text = My_Formati(lb3, decTot, 1)
        ' The bucket labels show the bases after discounts, surcharge, conversion and adjustments.
        lbl1.Text = My_Formati(tiva1, decTot, 1)
        lbl2.Text = My_Formati(tiva2, decTot, 1)
        lbl3.Text = My_Formati(tiva3, decTot, 1)
        lbl4.Text = My_Formati(tiva4, decTot, 1)
        lbl5.Text = My_Formati(tiva5, decTot, 1)
        lblex.Text = My_Formati(teximp, decTot, 1)

        'llenando 1ra fila de lbls fila de IVA general
        lbli1.Text = My_Formati(tiva1 * Format(Iva1, "00.00") / 100, decTot, 1)
        ' Each tax label, like lbli1 above it, is its base times the rate, passed through a
        ' two-decimal format, divided by 100: a base of 918 at 16 gives 146.88.
        lbli2.Text = My_Formati(tiva2 * Format(Iva2, "00.00") / 100, decTot, 1)
        lbli3.Text = My_Formati(tiva3 * Format(Iva3, "00.00") / 100, decTot, 1)
        lbli4.Text = My_Formati(tiva4 * Format(0, "00.00") / 100, decTot, 1)

        ' IGTF is taken as the amount entered, not computed. It counts only when it is positive
        ' and the grid has at least one row; otherwise it stays 0 and lblfinaligtf shows 0.
        Dim tigtf As Double = 0
        lblfinaligtf.Text = 0

        If IsNumeric(Txtigtf.Text) Then
            tigtf = CDbl(Txtigtf.Text)
            If tigtf > 0 And DbProductos.Rows.Count > 0 Then
                lblfinaligtf.Text = My_Formati(tigtf, decTot, 1)
            Else
                tigtf = 0
            End If
        End If

        Dim totadinogtf, totaiva As Double
        totadinogtf = (tiva1 + tiva2 + tiva3 + tiva4 + tiva5 + teximp) 'total dinero sin gtf
        ' The tax total reads the label texts back, so the totals use the rounded values on screen
        ' rather than unrounded products.
        totaiva = CDbl(lbli1.Text) + CDbl(lbli2.Text) + CDbl(lbli3.Text) + CDbl(lbli4.Text)
        ' Freight shown here is txtotr plus txtflt, both already forced numeric at the top.
        lbltfletes.Text = My_Formati(CDbl(txtotr.Text) + CDbl(txtflt.Text), decTot, 1)

        LblDescxprod.Text = My_Formati(totaldesxprod, decTot, 1)
        LblDescGlobal.Text = My_Formati(totdescu, decTot, 1)
        LblRecGlobal.Text = My_Formati(totrec, decTot, 1)
        LblAjustBases.Text = My_Formati(aju1, decTot, 1)
        LblTotItems.Text = DbProductos.RowCount

        lbltotalantes.Text = My_Formati(totadinogtf + totaiva, decTot, 1)
        ' The final total adds the freight label and IGTF to the bases plus tax; lbltotalcompra
        ' copies it.
        lbltotalfinal.Text = My_Formati(totadinogtf + totaiva + CDbl(lbltfletes.Text) + tigtf, decTot, 1)
        lbltotalcompra.Text = lbltotalfinal.Text

        ' The foreign-currency total is the final total divided by the rate, e.g. 1000 at 40 gives
        ' 25; it stays 0 when the rate is not positive, which avoids dividing by zero.
        Dim tasacambio As Double = txttasacambio.Text
        lbltotramon.Text = My_Formati(0, decTot, 1)
        If tasacambio > 0 Then lbltotramon.Text = My_Formati(lbltotalfinal.Text / tasacambio, decTot, 1)


    End Sub

    ''' <summary>
    ''' '.' and ',' first go through Cambiadecimales; then any key other than a digit, Backspace,
    ''' Enter, comma or period is discarded by setting KeyChar to Chr(0). Enter moves focus to
    ''' txtPLanillaImport.
    ''' </summary>
    Private Sub txtotri_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtotri.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = ControlChars.Cr OrElse e.KeyChar = ","c OrElse e.KeyChar = "."c Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then txtPLanillaImport.Focus()
    End Sub

    ''' <summary>
    ''' Enter continues the chain to txtExpediente, which passes it on to txtderi.
    ''' </summary>
    Private Sub txtPLanillaImport_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPLanillaImport.KeyPress
        If e.KeyChar = Chr(13) Then txtExpediente.Focus()
    End Sub

    Private Sub txtExpediente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtExpediente.KeyPress
        If e.KeyChar = Chr(13) Then txtderi.Focus()
    End Sub

    ''' <summary>
    ''' Same filter as txtotri; Enter starts the chain txtfl1, then txtfl2, then txtindirec.
    ''' </summary>
    Private Sub Txtotr_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtotr.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = ControlChars.Cr OrElse e.KeyChar = ","c OrElse e.KeyChar = "."c Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then txtfl1.Focus()
    End Sub

    ''' <summary>
    ''' Enter leads from txtprobase to txtflt and then to txtotr, which joins the chain handled
    ''' above.
    ''' </summary>
    Private Sub Txtprobase_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprobase.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = ControlChars.Cr OrElse e.KeyChar = ","c OrElse e.KeyChar = "."c Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then txtflt.Focus()

    End Sub

    Private Sub Txtflt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtflt.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = ControlChars.Cr OrElse e.KeyChar = ","c OrElse e.KeyChar = "."c Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then txtotr.Focus()

    End Sub

    Private Sub Txtfl1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtfl1.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = ControlChars.Cr OrElse e.KeyChar = ","c OrElse e.KeyChar = "."c Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then txtfl2.Focus()
    End Sub

    Private Sub Txtfl2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtfl2.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = ControlChars.Cr OrElse e.KeyChar = ","c OrElse e.KeyChar = "."c Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then txtindirec.Focus()
    End Sub

    ''' <summary>
    ''' This handler serves txtfletei; Enter moves to txtseguroi.
    ''' </summary>
    Private Sub Txtaranc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtfletei.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = ControlChars.Cr OrElse e.KeyChar = ","c OrElse e.KeyChar = "."c Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then txtseguroi.Focus()
    End Sub

    Private Sub Txtotr1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtajusti.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = ControlChars.Cr OrElse e.KeyChar = ","c OrElse e.KeyChar = "."c Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then txtotri.Focus()
    End Sub

    ''' <summary>
    ''' Recalculation runs only while the box has focus, so Text assignments made in code, such as
    ''' the resets in SumarCompra, do not set it off.
    ''' </summary>
    Private Sub Txtflt_TextChanged(sender As Object, e As EventArgs) Handles txtflt.TextChanged
        If txtflt.Focused = False Then Exit Sub
        SumarValorLocal()
    End Sub

    Private Sub Txtotr_TextChanged(sender As Object, e As EventArgs) Handles txtotr.TextChanged
        If txtotr.Focused = False Then Exit Sub
        SumarValorLocal()
    End Sub

    Private Sub Txtprobase_TextChanged(sender As Object, e As EventArgs) Handles txtprobase.TextChanged
        If txtprobase.Focused = False Then Exit Sub
        ' Resetting a non-numeric value to 0 raises TextChanged again while the box still has
        ' focus; that second pass finds a number and calls SumarValorLocal.
        If Not IsNumeric(txtprobase.Text) = True Then
            txtprobase.Text = 0
        Else
            SumarValorLocal()
        End If
    End Sub

    Private Sub Txtfl1_TextChanged(sender As Object, e As EventArgs) Handles txtfl1.TextChanged
        If txtfl1.Focused = False Then Exit Sub
        SumarValorLocal()
    End Sub

    Private Sub Txtfl2_TextChanged(sender As Object, e As EventArgs) Handles txtfl2.TextChanged
        If txtfl2.Focused = False Then Exit Sub
        SumarValorLocal()

    End Sub

    ''' <summary>
    ''' truep shows or hides Label23, lbldicepor and LinkLabel6 together; Label23 names the current
    ''' cmbprotocolo text and lblpaneloc shows ilop.
    ''' </summary>
    Sub Functionpaneloc(ilop As Integer, truep As Boolean)
        Label23.Visible = truep
        Label23.Text = "Incluyendo desde " & cmbprotocolo.Text
        lbldicepor.Visible = truep
        LinkLabel6.Visible = truep
        lblpaneloc.Text = ilop
    End Sub


End Class
