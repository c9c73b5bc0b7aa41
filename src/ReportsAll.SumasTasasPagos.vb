' Builds summary figures from the rows loaded in Lreports.dbh for several report types. Each
' method returns at once when the grid is empty. Otherwise it calls Lreports.BorrarAqui and walks
' the rows, adding numeric cells into local accumulators. It then writes captions into the lblN
' labels and values into the matching lblpN labels. Cells that fail IsNumeric are skipped and add
' nothing, and the grid must be filled before any of these methods is called.
Imports MySql.Data.MySqlClient
Partial Public Class ReportsAll


    ''' <summary>
    ''' Averages ten rate columns (3, 4, 6, 7, 9, 10, 12, 13, 15 and 16) over every row. The divisor
    ''' counts rows whose cell was skipped. For example, with 4 rows where column 3 holds 2, 3,
    ''' blank and 4, the result is 9 / 4 = 2.25.
    ''' </summary>
    Private Sub SumaRepTasasChangue()
        ' This guard also keeps the later divisions by i from dividing by zero.
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim racum(12) As Double
        Lreports.BorrarAqui()
        ' Once the loop completes, i equals Rows.Count, and the label code below uses that value
        ' as both the row count and the divisor.
        For i = 0 To Lreports.dbh.Rows.Count - 1
            If IsNumeric(Lreports.dbh(3, i).Value) Then
                racum(0) += CDbl(Lreports.dbh(3, i).Value)
            End If
            If IsNumeric(Lreports.dbh(4, i).Value) Then
                racum(1) += CDbl(Lreports.dbh(4, i).Value)
            End If
            If IsNumeric(Lreports.dbh(6, i).Value) Then
                racum(2) += CDbl(Lreports.dbh(6, i).Value)
            End If
            If IsNumeric(Lreports.dbh(7, i).Value) Then
                racum(3) += CDbl(Lreports.dbh(7, i).Value)
            End If
            If IsNumeric(Lreports.dbh(9, i).Value) Then
                racum(4) += CDbl(Lreports.dbh(9, i).Value)
            End If
            If IsNumeric(Lreports.dbh(10, i).Value) Then
                racum(5) += CDbl(Lreports.dbh(10, i).Value)
            End If
            If IsNumeric(Lreports.dbh(12, i).Value) Then
                racum(6) += CDbl(Lreports.dbh(12, i).Value)
            End If
            If IsNumeric(Lreports.dbh(13, i).Value) Then
                racum(7) += CDbl(Lreports.dbh(13, i).Value)
            End If
            If IsNumeric(Lreports.dbh(15, i).Value) Then
                racum(8) += CDbl(Lreports.dbh(15, i).Value)
            End If
            If IsNumeric(Lreports.dbh(16, i).Value) Then
                racum(9) += CDbl(Lreports.dbh(16, i).Value)
            End If
        Next

        Lreports.lbl1.Text = "Cambios efectuados "
        Lreports.lbl3.Text = "Promedio Moneda A (1) " & Mone.ToString
        Lreports.lbl4.Text = "Promedio Moneda A (2) " & Mone.ToString
        Lreports.lbl5.Text = "Promedio Moneda B (1) " & Mone.ToString
        Lreports.lbl6.Text = "Promedio Moneda B (2) " & Mone.ToString
        Lreports.lbl7.Text = "Promedio Moneda C (1) " & Mone.ToString
        Lreports.lbl8.Text = "Promedio Moneda C (2) " & Mone.ToString
        Lreports.lbl9.Text = "Promedio Moneda D (1) " & Mone.ToString
        Lreports.lbl10.Text = "Promedio Moneda D (2) " & Mone.ToString
        Lreports.lbl11.Text = "Promedio Moneda E (1) " & Mone.ToString
        Lreports.lbl12.Text = "Promedio Moneda E (2) " & Mone.ToString

        Lreports.lblp1.Text = i
        ' Each lblpN shows the sum from racum(N-3) divided by the row count, formatted with
        ' decTot.
        Lreports.lblp3.Text = My_Formati(racum(0) / i, decTot, 1)
        Lreports.lblp4.Text = My_Formati(racum(1) / i, decTot, 1)
        Lreports.lblp5.Text = My_Formati(racum(2) / i, decTot, 1)
        Lreports.lblp6.Text = My_Formati(racum(3) / i, decTot, 1)
        Lreports.lblp7.Text = My_Formati(racum(4) / i, decTot, 1)
        Lreports.lblp8.Text = My_Formati(racum(5) / i, decTot, 1)
        Lreports.lblp9.Text = My_Formati(racum(6) / i, decTot, 1)
        Lreports.lblp10.Text = My_Formati(racum(7) / i, decTot, 1)
        Lreports.lblp11.Text = My_Formati(racum(8) / i, decTot, 1)
        Lreports.lblp12.Text = My_Formati(racum(9) / i, decTot, 1)
    End Sub
    ''' <summary>
    ''' Works over at most the first 20 rows and shows their quantity total, gross total, mean,
    ''' median and mode. Quantities are taken from column 5 and amounts from column 6, and nmoneda
    ''' only labels the gross total.
    ''' </summary>
    Private Sub Suma_Inf_Prod20Vendidos(ByVal nmoneda As String)
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim racum(4) As Double
        Lreports.BorrarAqui()
        Dim mayor As Double = 0.00
        Dim mayorvec As Integer = 0
        Dim vecMaxs(Lreports.dbh.Rows.Count) As Double
        ' When there are more than 20 rows, Exit For leaves i at 20. Otherwise i ends at
        ' Rows.Count, so afterwards i is the number of rows processed.
        For i = 0 To Lreports.dbh.Rows.Count - 1
            If i >= 20 Then
                Exit For
            End If
            Dim obj As Double = 0
            If IsNumeric(Lreports.dbh(5, i).Value) Then
                obj = Lreports.dbh(5, i).Value
            End If
            racum(0) += obj
            If IsNumeric(Lreports.dbh(6, i).Value) Then
                racum(1) += CDbl(Lreports.dbh(6, i).Value)
            End If
            ' Row bands are colored by position: rows 0 to 5 light green, rows 6 to 10 light blue
            ' and rows 11 to 19 light gray.
            If i < 6 Then
                ColorearUnaLinea(Lreports.dbh, i, Color.LightGreen)
            End If
            If i > 5 And i < 11 Then
                ColorearUnaLinea(Lreports.dbh, i, Color.LightBlue)
            End If
            If i > 10 And i < 21 Then
                ColorearUnaLinea(Lreports.dbh, i, Color.LightGray)
            End If
            ' Counts how many of the first 20 rows hold the same column-5 value as row i, with row
            ' i itself included. Keeping a candidate only when the count is strictly greater means
            ' ties go to the earliest row. For example, values 5, 3, 5, 2 give counts 2, 1, 2, 1,
            ' so mayor = 5 and mayorvec = 2.
            Dim cantRep As Integer = 0

            Dim jay As Integer
            For jay = 0 To Lreports.dbh.Rows.Count - 1
                If jay >= 20 Then
                    Exit For
                End If
                Dim obj1 As Double = 0
                If IsNumeric(Lreports.dbh(5, jay).Value) Then
                    obj1 = Lreports.dbh(5, jay).Value
                End If
                If obj = obj1 Then
                    cantRep += 1
                End If
            Next
            If cantRep > mayorvec Then
                mayorvec = cantRep
                mayor = obj
            End If
        Next

        Lreports.lbl1.Text = "Estadistica"
        Lreports.lbl2.Text = "Total Cantidades"
        Lreports.lbl3.Text = "Total Bruto " & nmoneda
        Lreports.lbl4.Text = "Media estadística"
        Lreports.lbl5.Text = "Mediana estadística"
        Lreports.lbl6.Text = "Moda estadística"
        Dim ky As Integer = 0
        If racum(0) > 0 Then
            ky = 3
        End If
        Lreports.lblp1.Text = "20 Items"
        Lreports.lblp2.Text = My_Formati(racum(0), 3, 1)
        Lreports.lblp3.Text = My_Formati(racum(1), decTot, 1)

        Try

            ' The mean divides the column-5 total by i, the number of rows processed.
            Lreports.lblp4.Text = My_Formati(racum(0) / i, 3, 1)
            Dim resto As Double = i Mod 2
            Dim pos As Integer = 0
            Dim mediana As Double = 0.00
            ' The median is taken from the rows in their current grid order. For an even i such as
            ' 4, it averages rows 1 and 2. For an odd i such as 5, it uses row 2.
            If resto = 0 Then
                If i < 2 Then
                    'Una sola posicion
                    mediana = Lreports.dbh(5, 0).Value
                Else
                    pos = i / 2
                    Dim mod1 As Double = Lreports.dbh(5, pos - 1).Value
                    Dim mod2 As Double = Lreports.dbh(5, pos).Value
                    Dim media As Double = (mod1 + mod2) / 2
                    mediana = media
                End If
            Else
                pos = (i - 1) / 2
                mediana = Lreports.dbh(5, pos).Value
            End If
            ' When no value appears more than once, the mode is shown as 0.
            If mayorvec <= 1 Then
                mayor = 0
            End If
            ' The median and mode labels are written only if the reads above succeed. If any step
            ' in the Try block throws, the exception is swallowed and the remaining lblp labels
            ' are left unset by this method.
            Lreports.lblp5.Text = My_Formati(mediana, 3, 1)
            Lreports.lblp6.Text = My_Formati(mayor, 3, 1)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Counts the rows and totals three columns. Column 7 goes to the document total, column 9 to
    ''' discounts and column 11 to surcharges.
    ''' </summary>
    Private Sub Suma_DctsGral()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim racum(10) As Double
        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1

            If IsNumeric(Lreports.dbh(7, i).Value) Then
                racum(0) += CDbl(Lreports.dbh(7, i).Value)
            End If
            If IsNumeric(Lreports.dbh(9, i).Value) Then
                racum(1) += CDbl(Lreports.dbh(9, i).Value)
            End If
            If IsNumeric(Lreports.dbh(11, i).Value) Then
                racum(2) += CDbl(Lreports.dbh(11, i).Value)
            End If
        Next
        Lreports.lbl1.Text = "Documentos."
        Lreports.lbl2.Text = "Total Docs -Dcto+Rec " & Mone.ToString
        Lreports.lbl3.Text = "Total Descuentos " & Mone.ToString
        Lreports.lbl4.Text = "Total Recargos " & Mone.ToString
        Lreports.lblp1.Text = i
        Lreports.lblp2.Text = My_Formati(racum(0), decTot, 1)
        Lreports.lblp3.Text = My_Formati(racum(1), decTot, 1)
        Lreports.lblp4.Text = My_Formati(racum(2), decTot, 1)
    End Sub
    ''' <summary>
    ''' Splits the rows into income and expense by column 2. Only the exact text "Ingreso" counts as
    ''' income, and every other value is treated as an expense. Within each side, the column-8
    ''' amount goes to a bucket chosen by the currency text in column 7.
    ''' </summary>
    Private Sub SumaRepPayListUser()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Lreports.BorrarAqui()
        Dim refi = 0.00, refe = 0.00, refsi = 0.00, refse = 0.00, refin = 0.00, refen = 0.00
        Dim cti As Double, cte As Double, ctin As Double, cten As Double
        For i = 0 To Lreports.dbh.Rows.Count - 1
            Dim movim As String = Lreports.dbh(2, i).Value
            Dim Monto As Double = 0.00
            Dim moneda As String = Lreports.dbh(7, i).Value
            If IsNumeric(Lreports.dbh(8, i).Value) Then Monto = Lreports.dbh(8, i).Value
            ' Currency matching compares column 7 to Monex1 first and then to Monex2. Any other
            ' value, including an empty one, falls into the Mone bucket.
            If movim = "Ingreso" Then
                If moneda = Monex1.ToString Then
                    refsi += Monto
                ElseIf moneda = Monex2.ToString Then
                    refin += Monto
                Else
                    refi += Monto
                End If
                ' cti and cte count rows. ctin and cten sum column 10 for each side and are shown
                ' as the totals in Mone.
                cti += 1
                If IsNumeric(Lreports.dbh(10, i).Value) Then
                    ctin += CDbl(Lreports.dbh(10, i).Value)
                End If
            Else
                If moneda = Monex1.ToString Then
                    refse += Monto
                ElseIf moneda = Monex2.ToString Then
                    refen += Monto
                Else
                    refe += Monto 'en monedas locales
                End If
                cte += 1
                If IsNumeric(Lreports.dbh(10, i).Value) Then
                    cten += CDbl(Lreports.dbh(10, i).Value)
                End If
            End If

        Next

        Lreports.lbl1.Text = "Ingresos"
        Lreports.lbl2.Text = "Egresos"
        Lreports.lbl3.Text = "Ingresos en " & Mone.ToString
        Lreports.lbl4.Text = "Ingresos en " & Monex1.ToString
        Lreports.lbl5.Text = "Ingresos en  " & Monex2.ToString
        Lreports.lbl6.Text = "Egresos en " & Mone.ToString
        Lreports.lbl7.Text = "Egresos en " & Monex1.ToString
        Lreports.lbl8.Text = "Egresos en  " & Monex2.ToString
        Lreports.lbl10.Text = "Total de Ingresos en " & Mone.ToString
        Lreports.lbl11.Text = "Total de Egresos en " & Mone.ToString

        Lreports.lblp1.Text = My_Formati(cti, decTot, 1)
        Lreports.lblp2.Text = My_Formati(cte, decTot, 1)
        Lreports.lblp3.Text = My_Formati(refi, decTot, 1)

        Lreports.lblp4.Text = My_Formati(refsi, decTot, 1)
        Lreports.lblp5.Text = My_Formati(refin, decTot, 1)
        Lreports.lblp6.Text = My_Formati(refe, decTot, 1)

        Lreports.lblp7.Text = My_Formati(refse, decTot, 1)
        Lreports.lblp8.Text = My_Formati(refen, decTot, 1)
        Lreports.lblp10.Text = My_Formati(ctin, decTot, 1)
        Lreports.lblp11.Text = My_Formati(cten, decTot, 1)
    End Sub

    ''' <summary>
    ''' Values stock per row. Column 3 is the quantity, and each of columns 4, 5, 6, 7, 11 and 12 is
    ''' multiplied by it and summed. Rows whose column 13 is not exactly "Con Utilidad" are counted
    ''' as losses and shaded pink.
    ''' </summary>
    Private Sub SumaProdDetermi()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim racum(8) As Double
        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            Dim xcnt As Double = 0.00
            If IsNumeric(Lreports.dbh(3, i).Value) Then xcnt = Lreports.dbh(3, i).Value
            Dim xcosto As Double = 0.00
            If IsNumeric(Lreports.dbh(4, i).Value) Then xcosto = Lreports.dbh(4, i).Value
            Dim xprecio As Double = 0.00
            If IsNumeric(Lreports.dbh(5, i).Value) Then xprecio = Lreports.dbh(5, i).Value
            ' Accumulator slots hold: 0 = quantity times column 4, 1 = quantity times column 5, 2
            ' = quantity times column 11, 3 = total quantity, 4 = quantity times column 6, 5 =
            ' quantity times column 7, 6 = rows with profit, 7 = other rows, and 8 = quantity
            ' times column 12.
            racum(0) += (xcnt * xcosto)
            racum(1) += (xcnt * xprecio)
            racum(3) += xcnt
            Dim tax1 As Double = 0.00, tax2 As Double = 0.00
            If IsNumeric(Lreports.dbh(6, i).Value) Then tax1 = Lreports.dbh(6, i).Value
            If IsNumeric(Lreports.dbh(7, i).Value) Then tax2 = Lreports.dbh(7, i).Value
            racum(4) += (xcnt * tax1)
            racum(5) += (xcnt * tax2)
            If Lreports.dbh(13, i).Value = "Con Utilidad" Then
                racum(6) += 1
            Else
                racum(7) += 1
                ColorearUnaLinea(Lreports.dbh, i, Color.LightPink)
            End If
            Dim tax3 As Double = 0.00
            If IsNumeric(Lreports.dbh(11, i).Value) Then tax3 = Lreports.dbh(11, i).Value
            racum(2) += (xcnt * tax3)
            Dim tax4 As Double = 0.00
            If IsNumeric(Lreports.dbh(12, i).Value) Then tax4 = Lreports.dbh(12, i).Value
            racum(8) += (xcnt * tax4)
        Next
        Lreports.lbl1.Text = "Items Listados"
        Lreports.lbl2.Text = "Total Existencias"
        Lreports.lbl3.Text = "Total a Costo " & Mone.ToString
        Lreports.lbl4.Text = "Total a Costo " & Monex1.ToString
        Lreports.lbl5.Text = "Total a Precio1 " & Mone.ToString
        Lreports.lbl6.Text = "Total a Precio1 " & Monex1.ToString
        Lreports.lbl7.Text = "Ganancia Neta " & Mone.ToString
        Lreports.lbl8.Text = "Ganancia Neta " & Monex1.ToString
        Lreports.lbl9.Text = "Items con Utilidad"
        Lreports.lbl10.Text = "Items en Perdida"
        Lreports.lblp1.Text = My_Formati(i, 0, 0)
        Lreports.lblp2.Text = My_Formati(racum(3), 3, 0)
        ' The values are written in this slot order: lblp3 gets slot 0, lblp4 gets slot 1, lblp5
        ' and lblp6 get slots 4 and 5, and lblp7 and lblp8 get slots 2 and 8. For example, a row
        ' with quantity 2 and column 5 equal to 10 adds 20 to lblp4.
        Lreports.lblp3.Text = My_Formati(racum(0), decTot, 1)
        Lreports.lblp4.Text = My_Formati(racum(1), decTot, 1)
        Lreports.lblp5.Text = My_Formati(racum(4), decTot, 1)
        Lreports.lblp6.Text = My_Formati(racum(5), decTot, 1)
        Lreports.lblp7.Text = My_Formati(racum(2), decTot, 1)
        Lreports.lblp8.Text = My_Formati(racum(8), decTot, 1)
        Lreports.lblp9.Text = My_Formati(racum(6), 0, 0)
        Lreports.lblp10.Text = My_Formati(racum(7), 0, 0)
    End Sub
End Class
