' Computes the running totals shown on a purchases form and writes every result back into its
' labels and text boxes. One routine totals the amount column of the purchase grid, adding or
' subtracting each row by its document type. Another turns import cost fields into a converted
' base, tax, levies and overall costs, and then hands off to local value totals. A third adds up
' stock across the main field and ten deposits and scales it by a factor. Later steps read numbers
' that earlier steps stored in labels and Tag properties, so statements must keep their order.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows whose amount in column 11 is not numeric are skipped. For example, a type-1 row of 100
    ''' and another row of 250 total 150.
    ''' </summary>
    Private Sub SumarHistoricos()
        Dim i As Short
        Dim total As Double
        For i = 0 To Dbcompra.Rows.Count - 1
            If IsNumeric(Dbcompra.Item(11, i).Value) Then
                ' When the document type in column 14 maps to 1, the amount is subtracted instead
                ' of added.
                If TipoDocCompraGastosINT(Dbcompra.Item(14, i).Value) = 1 Then
                    total -= CDbl(Dbcompra.Item(11, i).Value)
                Else
                    total += CDbl(Dbcompra.Item(11, i).Value)
                End If

            End If
        Next
        lbtotalg.Text = Format(total, "#,##0.00")
        lblitemsall.Text = Dbcompra.RowCount
    End Sub

    Sub sumarImporta()
        ' Blank or non-numeric inputs are reset to 0 first, so the CDbl conversions below cannot
        ' fail on text.
        If Not IsNumeric(txtfobi.Text) Then
            txtfobi.Text = 0
        End If
        If Not IsNumeric(txtfletei.Text) Then
            txtfletei.Text = 0
        End If
        If Not IsNumeric(txtseguroi.Text) Then
            txtseguroi.Text = 0
        End If
        If Not IsNumeric(txtajusti.Text) Then
            txtajusti.Text = 0
        End If
        If Not IsNumeric(txtotri.Text) Then
            txtotri.Text = 0
        End If
        ' When the scope maps to 0, the routine stops after zero-filling and leaves every total as
        ' it was.
        If LoDevAmbitoINT(cmbambito.Text) = 0 Then Exit Sub
        Dim baseimpArt As Double
        baseimpArt = My_Formati(CDbl(txtfobi.Text) + CDbl(txtfletei.Text) + CDbl(txtseguroi.Text) + CDbl(txtajusti.Text) + CDbl(txtotri.Text), decTot, 0)
        If Not IsNumeric(lbltcambio.Text) Then
            lbltcambio.Text = 0
        End If
        Dim TazaCambio As Double
        TazaCambio = lbltcambio.Text
        ' If the purchase currency equals Mone, no conversion is applied. Otherwise the base is
        ' multiplied by the rate, so 1000 at 3.5 gives 3500.
        If cmbtipomenda.Text = Mone.ToString() Then
            txtvcifi.Text = My_Formati(baseimpArt, decTot, 1)
        Else
            txtvcifi.Text = My_Formati(baseimpArt * TazaCambio, decTot, 1)
        End If
        If Not IsNumeric(txtderi.Text) Then
            txtderi.Text = 0
        End If
        If Not IsNumeric(txtnaci.Text) Then
            txtnaci.Text = 0
        End If
        If Not IsNumeric(txtajus2i.Text) Then
            txtajus2i.Text = 0
        End If
        If Not IsNumeric(txtivadeimp.Text) Then
            txtivadeimp.Text = 0
        End If
        Dim porIvaImp As Double
        ' The tax rate comes from matching the combo text to tax names 1 to 3. Any other text
        ' gives a rate of 0 and an exempt label.
        If cmbivaImporta1.Text = DevTaxNameSTR(1) Then
            porIvaImp = Iva1
        ElseIf cmbivaImporta1.Text = DevTaxNameSTR(2) Then
            porIvaImp = Iva2
        ElseIf cmbivaImporta1.Text = DevTaxNameSTR(3) Then
            porIvaImp = Iva3
        Else
            porIvaImp = 0.0
            Label102.Text = "EXENTO DE " & IVApais.ToString
        End If

        If cmbivaImporta1.Text = DevTaxNameSTR(1) OrElse cmbivaImporta1.Text = DevTaxNameSTR(2) OrElse cmbivaImporta1.Text = DevTaxNameSTR(3) Then
            Label102.Text = IVApais.ToString & " a " & My_Formati(porIvaImp, decTot, 0)
        End If

        ' The tax base is the converted value plus three levies. It is kept in Tag so later lines
        ' can read the bare number without the caption text.
        lblbaseimporta.Tag = My_Formati(CDbl(txtvcifi.Text) + CDbl(txtderi.Text) + CDbl(txtnaci.Text) + CDbl(txtajus2i.Text), decTot, 1)
        ' The rate is rounded to two decimals before it is applied. A base of 3600 at 12 gives
        ' 432.
        txtivadeimp.Text = My_Formati(CDbl(lblbaseimporta.Tag) * CDbl(Format(porIvaImp, "00.00")) / 100, decTot, 1)
        lblbaseimporta.Text = "Total Base Imponible " & Mone.ToString & " " & lblbaseimporta.Tag
        lblivaimporta.Text = My_Formati(porIvaImp, decTot, 0)

        lbltotalgravemnes.Tag = My_Formati(CDbl(txtderi.Text) + CDbl(txtnaci.Text) + CDbl(txtajus2i.Text) + CDbl(txtivadeimp.Text), decTot, 1)
        lbltotalgravemnes.Text = "Total Gravamenes " & Mone.ToString & " " & lbltotalgravemnes.Tag

        If Not IsNumeric(TextBox4.Text) Then
            TextBox4.Text = 0
        End If
        ' The same rate is applied to the separate amount in TextBox4.
        TextBox5.Text = My_Formati(CDbl(TextBox4.Text) * CDbl(Format(porIvaImp, "00.00")) / 100, decTot, 1)
        lblutotal.Text = My_Formati(CDbl(TextBox4.Text) + CDbl(TextBox5.Text), decTot, 1)

        If Not IsNumeric(txtotr1.Text) Then
            txtotr1.Text = 0
        End If
        If Not IsNumeric(txtotr2.Text) Then
            txtotr2.Text = 0
        End If
        lblanother.Text = My_Formati(CDbl(txtotr1.Text) + CDbl(txtotr2.Text), decTot, 1)
        lblgt1.Text = My_Formati(CDbl(lblbaseimporta.Tag) + CDbl(txtivadeimp.Text), decTot, 1)
        Label81.Text = My_Formati(CDbl(lblutotal.Text) + CDbl(lbltotalgravemnes.Tag), decTot, 1)
        Label120.Text = My_Formati(CDbl(lblanother.Text), decTot, 1)
        ' The grand total adds the base with its tax, the TextBox4 amount with its tax, and the
        ' other costs.
        Label118.Text = My_Formati(CDbl(lblgt1.Text) + CDbl(lblutotal.Text) + CDbl(lblanother.Text), decTot, 1)


        txtprobase.Text = My_Formati(CDbl(txtvcifi.Text), decTot, 1)
        lblTcostosdirectos.Text = My_Formati(0, decTot, 1)
        lblTcostosindirectos.Text = My_Formati(CDbl(Label120.Text), decTot, 1)
        ' Import cost leaves out both tax amounts. With Label81 at 1500, Label120 at 200 and taxes
        ' of 432 and 24, it is 1244.
        lbltTcostoimport.Text = My_Formati(CDbl(Label81.Text) + CDbl(Label120.Text) - (CDbl(txtivadeimp.Text) + CDbl(TextBox5.Text)), decTot, 1)


        ' Called only after every import field above has been filled.
        SumarValorLocal()
    End Sub

    Sub sumarexis()
        If Not IsNumeric(txtexistencia.Text) Then
            txtexistencia.Text = 0
        End If


        If Not IsNumeric(txtdeposito1.Text) Then
            txtdeposito1.Text = 0
        End If
        If Not IsNumeric(txtdeposito2.Text) Then
            txtdeposito2.Text = 0
        End If
        If Not IsNumeric(txtdeposito3.Text) Then
            txtdeposito3.Text = 0
        End If
        If Not IsNumeric(txtdeposito4.Text) Then
            txtdeposito4.Text = 0
        End If
        If Not IsNumeric(txtdeposito5.Text) Then
            txtdeposito5.Text = 0
        End If

        If Not IsNumeric(txtdeposito6.Text) Then
            txtdeposito6.Text = 0
        End If
        If Not IsNumeric(txtdeposito7.Text) Then
            txtdeposito7.Text = 0
        End If
        If Not IsNumeric(txtdeposito8.Text) Then
            txtdeposito8.Text = 0
        End If
        If Not IsNumeric(txtdeposito9.Text) Then
            txtdeposito9.Text = 0
        End If
        If Not IsNumeric(txtdeposito10.Text) Then
            txtdeposito10.Text = 0
        End If


        ' A missing factor defaults to 1, so the inventory value then equals the total stock.
        If Not IsNumeric(lblderiva.Text) Then
            lblderiva.Text = 1
        End If
        lbltotexis.Text = CDbl(txtexistencia.Text) +
        CDbl(txtdeposito1.Text) + CDbl(txtdeposito2.Text) + CDbl(txtdeposito3.Text) + CDbl(txtdeposito4.Text) + CDbl(txtdeposito5.Text) + CDbl(txtdeposito6.Text) + CDbl(txtdeposito7.Text) + CDbl(txtdeposito8.Text) + CDbl(txtdeposito9.Text) + CDbl(txtdeposito10.Text)

        ' A stock total of 40 with a factor of 12 gives 480.
        lblalinvent.Text = CDbl(lbltotexis.Text) * CDbl(lblderiva.Text)
    End Sub
End Class
