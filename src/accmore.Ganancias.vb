' Bulk pricing operations over the rows ticked in column 0 of the dbchargue grid, plus the setup
' of a small find-and-replace panel over the same grid. PorcentGanancia works from a given value
' toward prices: it builds a base from the cost in column 5 and the two percentages in columns 6
' and 7, then rewrites one or all of the five prices (columns 9, 11, 13, 15, 17) and the column to
' the right of each. AjustaryFixGanancias and QuitarDecimales work in the other direction: they
' round the existing prices again and fill each paired column with DevPorcent of base against the
' price without tax. AjustarCostosSalidas copies or converts the column 8 cost into column 25 by
' currency. Each of these returns how many ticked rows it handled; all but AjustaryFixGanancias
' step the progress bar pb1 once per grid row.
#Disable Warning BC42302, BC42016, BC42303, BC42024
Partial Public Class accmore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lcacc (0 to 4) chooses which one of the five prices to set when EstableceOsuma is False.
    ''' With True, Ab is added to every paired column that is already above zero. If Lcacc is
    ''' outside 0 to 4, no price is recomputed, but the five prices are still written back through
    ''' My_Formati and the row is still counted.
    ''' </summary>
    Public Function PorcentGanancia(Ab As Double, Lcacc As Integer, Optional EstableceOsuma As Boolean = False) As Integer
        PorcentGanancia = 0
        ' The bar steps once for every row, ticked or not, so its maximum is the full row count
        ' and not the number of rows that will be processed.
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        For I As Integer = 0 To dbchargue.RowCount - 1
            Dim Si As Double
            Dim PUnit As Double
            Dim Pdis As Double
            Dim Pmayo As Double
            Dim Piva As Double
            Dim l6 As Double
            Dim l7 As Double
            Dim l8 As Double
            Dim l9 As Double
            Dim l13 As Double
            Dim l14 As Double
            Dim l15 As Double
            Dim l16 As Double

            If CBool(dbchargue.Item(0, I).Value) Then

                ' Column 4 holds a tax name. The first three names from DevTaxNameSTR map to Iva1
                ' to Iva3. The fourth name, any unmatched text, and yesIva being off all give a
                ' rate of 0.
                If yesIva = True Then
                    If dbchargue.Item(4, I).Value = DevTaxNameSTR(1) Then
                        Piva = Iva1
                    ElseIf dbchargue.Item(4, I).Value = DevTaxNameSTR(2) Then
                        Piva = Iva2
                    ElseIf dbchargue.Item(4, I).Value = DevTaxNameSTR(3) Then
                        Piva = Iva3
                    ElseIf dbchargue.Item(4, I).Value = DevTaxNameSTR(4) Then
                        Piva = 0
                    Else
                        Piva = 0
                    End If
                Else
                    Piva = 0
                End If

                'validando hayan numeros
                If Not IsNumeric(dbchargue.Item(5, I).Value) Then dbchargue.Item(5, I).Value = 0
                ' A cost of zero or below is replaced in the grid cell itself by the value in
                ' column 8, so the base that follows is not built on zero.
                If CDbl(dbchargue.Item(5, I).Value) <= 0 Then dbchargue.Item(5, I).Value = dbchargue.Item(8, I).Value
                Si = CDbl(dbchargue.Item(5, I).Value)

                If Not IsNumeric(dbchargue.Item(6, I).Value) Then dbchargue.Item(6, I).Value = 0
                Pmayo = CDbl(dbchargue.Item(6, I).Value)

                If Not IsNumeric(dbchargue.Item(7, I).Value) Then dbchargue.Item(7, I).Value = 0
                Pdis = CDbl(dbchargue.Item(7, I).Value)
                ' Base example: cost 100, column 6 = 10 and column 7 = 5 give l13 = 10, l14 = 5
                ' and l15 = 115. If column 23 holds 12, then l16 = 1380.
                l13 = My_Formati((Si * Pmayo) / 100, decTot, 0)
                l14 = My_Formati((Si * Pdis) / 100, decTot, 0)
                l15 = My_Formati(Si + l13 + l14, decTot, 0)
                l16 = l15 * CDbl(dbchargue.Item(23, I).Value)
                'formateando
                PUnit = Format(CDbl(dbchargue.Item(9, I).Value), "0.00")
                l6 = Format(CDbl(dbchargue.Item(11, I).Value), "0.00")
                l7 = Format(CDbl(dbchargue.Item(13, I).Value), "0.00")
                l8 = Format(CDbl(dbchargue.Item(15, I).Value), "0.00")
                l9 = Format(CDbl(dbchargue.Item(17, I).Value), "0.00")
                ' Only the price chosen by Lcacc becomes DevPrecioVal(base, Ab, "+") times a tax
                ' factor, and Ab goes into the column to its right. The factor is built as text:
                ' Piva 16 formats as "16.00", loses its separators to become "1600", and
                ' Val("1.1600") gives 1.16. Piva 5 gives "05.00", which becomes 1.05, and Piva 0
                ' gives 1.
                If EstableceOsuma = False Then
                    'estableciendo nueva cantidad para unitario
                    If Lcacc = 0 Then
                        'establecer para unitario
                        PUnit = My_Formati((DevPrecioVal(l15, Ab, "+"c)) * Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", "")), decTot, 0)
                        dbchargue.Item(10, I).Value = My_Formati(Ab, decTot, 1)
                    ElseIf Lcacc = 1 Then
                        'establecer para distribuidor
                        l6 = My_Formati((DevPrecioVal(l15, Ab, "+"c)) * Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", "")), decTot, 0)
                        dbchargue.Item(12, I).Value = My_Formati(Ab, decTot, 1)
                    ElseIf Lcacc = 2 Then
                        'establecer para orden medica
                        l7 = My_Formati((DevPrecioVal(l15, Ab, "+"c)) * Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", "")), decTot, 0)
                        dbchargue.Item(14, I).Value = My_Formati(Ab, decTot, 1)
                    ElseIf Lcacc = 3 Then
                        'establecer para medmayor
                        l8 = My_Formati((DevPrecioVal(l15, Ab, "+"c)) * Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", "")), decTot, 0)
                        dbchargue.Item(16, I).Value = My_Formati(Ab, decTot, 1)
                    ElseIf Lcacc = 4 Then
                        'establecer para unitario
                        l9 = My_Formati((DevPrecioVal(l16, Ab, "+"c)) * Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", "")), decTot, 0)
                        ' The fifth price is the only one built from l16, the base scaled by
                        ' column 23, rather than from l15. The same holds in the sum branch below.
                        dbchargue.Item(18, I).Value = My_Formati(Ab, decTot, 1)
                    End If
                Else
                    ' In sum mode each paired column is read separately. Only a value above zero
                    ' gets Ab added and its price rebuilt from the new total. Example: 20 in
                    ' column 12 with Ab 5 becomes 25, and the distributor price is taken from
                    ' DevPrecioVal(l15, 25, "+"). Columns at zero or below keep both their value
                    ' and their price.
                    Dim Abl As Double
                    'estableciendo nueva cantidad para unitario
                    Abl = CDbl(dbchargue.Item(10, I).Value)
                    If Abl > 0 Then
                        Abl = Abl + Ab
                        PUnit = My_Formati((DevPrecioVal(l15, Abl, "+"c)) * Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", "")), decTot, 0)
                        dbchargue.Item(10, I).Value = My_Formati(Abl, decTot, 1)
                    End If
                    'establecer para distribuidor
                    Abl = CDbl(dbchargue.Item(12, I).Value)
                    If Abl > 0 Then
                        Abl = Abl + Ab
                        l6 = My_Formati((DevPrecioVal(l15, Abl, "+"c)) * Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", "")), decTot, 0)
                        dbchargue.Item(12, I).Value = My_Formati(Abl, decTot, 1)
                    End If
                    'establecer para orden medica
                    Abl = CDbl(dbchargue.Item(14, I).Value)
                    If Abl > 0 Then
                        Abl = Abl + Ab
                        l7 = My_Formati((DevPrecioVal(l15, Abl, "+"c)) * Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", "")), decTot, 0)
                        dbchargue.Item(14, I).Value = My_Formati(Abl, decTot, 1)
                    End If
                    'establecer para medmayor
                    Abl = CDbl(dbchargue.Item(16, I).Value)
                    If Abl > 0 Then
                        Abl = Abl + Ab
                        l8 = My_Formati((DevPrecioVal(l15, Abl, "+"c)) * Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", "")), decTot, 0)
                        dbchargue.Item(16, I).Value = My_Formati(Abl, decTot, 1)
                    End If
                    'establecer para unitario
                    Abl = CDbl(dbchargue.Item(18, I).Value)
                    If Abl > 0 Then
                        Abl = Abl + Ab
                        l9 = My_Formati((DevPrecioVal(l16, Abl, "+"c)) * Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", "")), decTot, 0)
                        dbchargue.Item(18, I).Value = My_Formati(Abl, decTot, 1)
                    End If
                End If
                'Se restablecen los valores de precio y los porcentajes obtenidos..
                dbchargue.Item(9, I).Value = My_Formati(PUnit, decTot, 1)
                dbchargue.Item(11, I).Value = My_Formati(l6, decTot, 1)
                dbchargue.Item(13, I).Value = My_Formati(l7, decTot, 1)
                dbchargue.Item(15, I).Value = My_Formati(l8, decTot, 1)
                dbchargue.Item(17, I).Value = My_Formati(l9, decTot, 1)
                PorcentGanancia = PorcentGanancia + 1
            End If
            'avanzando barra de progreso..
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
    End Function
    ''' <summary>
    ''' Derives the paired columns from the prices already in the grid, the reverse of
    ''' PorcentGanancia. For each ticked row it first stores the cost in column 5 and the computed
    ''' base in column 8. It does not move pb1.
    ''' </summary>
    Public Function AjustaryFixGanancias() As Integer
        AjustaryFixGanancias = 0
        'fix ganancias..
        Dim moneda As String
        ' l10 is declared outside the loop, so it keeps the base of the previous ticked row for
        ' use in the zero-cost check below.
        Dim l10 As Double
        For I As Integer = 0 To dbchargue.RowCount - 1 'recorrido de tabla------filas
            If CBool(dbchargue.Item(0, I).Value) Then
                'se elige lo nuevo si el punto anterior no es cero
                'obtiene moneda
                moneda = dbchargue.Item(3, I).Value
                'validando hayan numeros
                If Not IsNumeric(dbchargue.Item(5, I).Value) Then dbchargue.Item(5, I).Value = 0
                If CDbl(dbchargue.Item(5, I).Value) <= 0 Then dbchargue.Item(5, I).Value = dbchargue.Item(8, I).Value
                Dim Pcomp As Double = CDbl(dbchargue.Item(5, I).Value)
                If Not IsNumeric(dbchargue.Item(6, I).Value) Then dbchargue.Item(6, I).Value = 0
                ' Column 6 is read into Pdist and column 7 into Pmayo, the opposite of
                ' PorcentGanancia. Both are simply added into the same base, so the sum does not
                ' change.
                Dim Pdist As Double = CDbl(dbchargue.Item(6, I).Value)
                If Not IsNumeric(dbchargue.Item(7, I).Value) Then dbchargue.Item(7, I).Value = 0
                Dim Pmayo As Double = CDbl(dbchargue.Item(7, I).Value)
                'Obtienen el valor del iva para suma
                Dim Piva As Double
                If yesIva Then
                    ' The rate here comes from DevTaxNowValorDbl on the column 4 text, not from
                    ' the DevTaxNameSTR lookup used by the other functions.
                    Piva = DevTaxNowValorDbl(dbchargue.Item(4, I).Value)
                Else
                    Piva = 0
                End If
                Dim l8, l9 As Double
                ' If the cost is still 0 after the column 8 fallback, the previous ticked row's
                ' base is used. The first ticked row sees l10 = 0 and borrows nothing.
                If Pcomp = 0 And l10 > 0 Then
                    Pcomp = l10
                End If
                l8 = My_Formati((Pcomp * Pdist) / 100, decTot, 0)
                l9 = My_Formati((Pcomp * Pmayo) / 100, decTot, 0)
                l10 = My_Formati(Pcomp + l8 + l9, decTot, 0)
                Dim l12 As Double
                l12 = l10 * CDbl(dbchargue.Item(23, I).Value)
                'se establecen nuevos valores obtenidos
                dbchargue.Item(5, I).Value = My_Formati(Pcomp, decTot, 1)
                dbchargue.Item(8, I).Value = My_Formati(l10, decTot, 1)
                Dim Ung As Double = Format(CDbl(dbchargue.Item(9, I).Value), "0.00")
                Dim Lprecio2 As Double = Format(CDbl(dbchargue.Item(11, I).Value), "0.00")
                Dim Lprecio3 As Double = Format(CDbl(dbchargue.Item(13, I).Value), "0.00")
                Dim Lprecio4 As Double = Format(CDbl(dbchargue.Item(15, I).Value), "0.00")
                Dim Lprecio5 As Double = Format(CDbl(dbchargue.Item(17, I).Value), "0.00")
                'Se restablecen los valores de precio y los porcentajes obtenidos..
                dbchargue.Item(9, I).Value = My_Formati(Ung, decTot, 1)
                dbchargue.Item(11, I).Value = My_Formati(Lprecio2, decTot, 1)
                dbchargue.Item(13, I).Value = My_Formati(Lprecio3, decTot, 1)
                dbchargue.Item(15, I).Value = My_Formati(Lprecio4, decTot, 1)
                dbchargue.Item(17, I).Value = My_Formati(Lprecio5, decTot, 1)
                Dim parao As Double
                ' parao is the price without tax: a price of 116 with Piva 16 gives 116 / 1.16 =
                ' 100. DevPorcent then compares the base l10 against it.
                parao = Ung / Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(10, I).Value = My_Formati(DevPorcent(l10, parao), decTot, 1)
                parao = Lprecio2 / Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(12, I).Value = My_Formati(DevPorcent(l10, parao), decTot, 1)
                parao = Lprecio3 / Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(14, I).Value = My_Formati(DevPorcent(l10, parao), decTot, 1)
                parao = Lprecio4 / Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(16, I).Value = My_Formati(DevPorcent(l10, parao), decTot, 1)
                parao = Lprecio5 / Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", ""))
                ' The fifth paired column is measured against l12, the base times column 23, to
                ' match how PorcentGanancia builds the fifth price from l16.
                dbchargue.Item(18, I).Value = My_Formati(DevPorcent(l12, parao), decTot, 1)
                'si alguno de los porcentajes nos sale negativo..
                If CDbl(dbchargue.Item(10, I).Value) < 0 Then dbchargue.Item(10, I).Value = 0
                If CDbl(dbchargue.Item(12, I).Value) < 0 Then dbchargue.Item(12, I).Value = 0
                If CDbl(dbchargue.Item(14, I).Value) < 0 Then dbchargue.Item(14, I).Value = 0
                If CDbl(dbchargue.Item(16, I).Value) < 0 Then dbchargue.Item(16, I).Value = 0
                If CDbl(dbchargue.Item(18, I).Value) < 0 Then dbchargue.Item(18, I).Value = 0
                AjustaryFixGanancias = AjustaryFixGanancias + 1
            End If
        Next
    End Function
    ''' <summary>
    ''' For each ticked row, puts the column 8 cost, expressed according to the currency code in
    ''' column 3, into column 25. A non-numeric column 8 counts as 0.
    ''' </summary>
    Public Function AjustarCostosSalidas() As Integer
        AjustarCostosSalidas = 0
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        For I As Integer = 0 To dbchargue.RowCount - 1 'recorrido de tabla------filas
            If CBool(dbchargue.Item(0, I).Value) Then
                Dim Rg As String = dbchargue.Item(3, I).Value
                Dim Si As Double = 0
                If IsNumeric(dbchargue.Item(8, I).Value) Then Si = CDbl(dbchargue.Item(8, I).Value)
                Dim Sc As Double
                ' The currency is matched as text against Mone.ToString. A match copies the cost
                ' unchanged. Any other code converts it with PriceInDifMoneyUPS, using the rate
                ' returned by DevMonedaValorcambioInternaDBL for that code.
                If Rg = Mone.ToString Then
                    Sc = Si
                Else
                    Sc = PriceInDifMoneyUPS(Si, DevMonedaValorcambioInternaDBL(Rg))
                End If
                dbchargue.Item(25, I).Value = My_Formati(Sc, decTot, 1)
                AjustarCostosSalidas = AjustarCostosSalidas + 1
            End If
            'avanzando barra de progreso..
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
    End Function
    ''' <summary>
    ''' Flips the tick in column 0 for row slrow. That tick decides whether each bulk function above
    ''' handles the row.
    ''' </summary>
    Public Sub accione(ByVal lop As Integer)
        If CBool(dbchargue.Item(0, slrow).Value) = True Then
            dbchargue.Item(0, slrow).Value = False
        Else
            dbchargue.Item(0, slrow).Value = True
        End If
    End Sub
    ''' <summary>
    ''' Switches the panel into replace mode: the two text boxes become editable and tlcheck is
    ''' enabled.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' With an empty grid the handler leaves before the panel is touched.
        If dbchargue.RowCount = 0 Then Exit Sub
        ' limpiarLocal runs first and also disables tlapplic. This handler enables only tlcheck
        ' again, so tlapplic stays off.
        limpiarLocal()
        lblqueencontre.Text = "Reemplazar"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "<"

        lblaa1.Text = "Palabra a Buscar"

        txtfilt2.ReadOnly = False
        lblaa2.Text = ">"

        lblaa2.Text = "Palabra a Reemplazar"

        ' Focus goes to the search box so the user can type the word to find straight away.
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub
    ''' <summary>
    ''' Like AjustaryFixGanancias, it recomputes the paired columns from the prices. Here the prices
    ''' are first passed through My_Formati with 0 decimals, and the rate comes from the Iva1 to
    ''' Iva3 lookup. Column 5 is only fixed for non-numeric or non-positive values; column 8 is not
    ''' written.
    ''' </summary>
    Public Function QuitarDecimales() As Integer
        QuitarDecimales = 0
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        For I As Integer = 0 To dbchargue.RowCount - 1 'recorrido de tabla------filas
            If CBool(dbchargue.Item(0, I).Value) Then

                Dim Piva As Double
                If yesIva = True Then
                    If dbchargue.Item(4, I).Value = DevTaxNameSTR(1) Then
                        Piva = Iva1
                    ElseIf dbchargue.Item(4, I).Value = DevTaxNameSTR(2) Then
                        Piva = Iva2
                    ElseIf dbchargue.Item(4, I).Value = DevTaxNameSTR(3) Then
                        Piva = Iva3
                    ElseIf dbchargue.Item(4, I).Value = DevTaxNameSTR(4) Then
                        Piva = 0
                    Else
                        Piva = 0
                    End If
                Else
                    Piva = 0
                End If
                'validando hayan numeros
                If Not IsNumeric(dbchargue.Item(5, I).Value) Then dbchargue.Item(5, I).Value = 0
                If CDbl(dbchargue.Item(5, I).Value) <= 0 Then dbchargue.Item(5, I).Value = dbchargue.Item(8, I).Value
                Dim PPcomp As Double = CDbl(dbchargue.Item(5, I).Value)

                If Not IsNumeric(dbchargue.Item(6, I).Value) Then dbchargue.Item(6, I).Value = 0
                Dim PPdist As Double = CDbl(dbchargue.Item(6, I).Value)

                If Not IsNumeric(dbchargue.Item(7, I).Value) Then dbchargue.Item(7, I).Value = 0
                Dim PPmayo As Double = CDbl(dbchargue.Item(7, I).Value)
                Dim l13, l14, l15, l16 As Double

                ' The base is cost plus the two percentages of cost: cost 200 with 10 and 5 gives
                ' 20 + 10, so l15 = 230.
                l13 = My_Formati((PPcomp * PPdist) / 100, decTot, 0)
                l14 = My_Formati((PPcomp * PPmayo) / 100, decTot, 0)
                l15 = My_Formati(PPcomp + l13 + l14, decTot, 0)
                l16 = l15 * CDbl(dbchargue.Item(23, I).Value)
                'formateando
                Dim l5, l6, l7, l8, l9 As Double

                ' Each price is reduced through My_Formati with 0 decimals before being written
                ' back with decTot. The paired columns are then derived from these reduced prices,
                ' not the old ones.
                l5 = My_Formati((dbchargue.Item(9, I).Value), 0, 0)
                l6 = My_Formati((dbchargue.Item(11, I).Value), 0, 0)
                l7 = My_Formati((dbchargue.Item(13, I).Value), 0, 0)
                l8 = My_Formati((dbchargue.Item(15, I).Value), 0, 0)
                l9 = My_Formati((dbchargue.Item(17, I).Value), 0, 0)
                'se establecen nuevos valores obtenidos
                dbchargue.Item(9, I).Value = My_Formati(l5, decTot, 1)
                dbchargue.Item(11, I).Value = My_Formati(l6, decTot, 1)
                dbchargue.Item(13, I).Value = My_Formati(l7, decTot, 1)
                dbchargue.Item(15, I).Value = My_Formati(l8, decTot, 1)
                dbchargue.Item(17, I).Value = My_Formati(l9, decTot, 1)
                'se establece nuevos porcenstajes de ganancias..
                Dim parao As Double
                ' The price without tax is the price divided by the same text-built factor used in
                ' PorcentGanancia (Piva 16 gives 1.16). The fifth paired column is compared
                ' against l16 rather than l15.
                parao = l5 / Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(10, I).Value = My_Formati(DevPorcent(l15, parao), decTot, 1)
                parao = l6 / Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(12, I).Value = My_Formati(DevPorcent(l15, parao), decTot, 1)
                parao = l7 / Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(14, I).Value = My_Formati(DevPorcent(l15, parao), decTot, 1)
                parao = l8 / Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(16, I).Value = My_Formati(DevPorcent(l15, parao), decTot, 1)
                parao = l9 / Val("1." & Replace(Replace(Format(Piva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(18, I).Value = My_Formati(DevPorcent(l16, parao), decTot, 1)
                'si alguno de los porcentajes nos sale negativo..
                If CDbl(dbchargue.Item(10, I).Value) < 0 Then dbchargue.Item(10, I).Value = 0
                If CDbl(dbchargue.Item(12, I).Value) < 0 Then dbchargue.Item(12, I).Value = 0
                If CDbl(dbchargue.Item(14, I).Value) < 0 Then dbchargue.Item(14, I).Value = 0
                If CDbl(dbchargue.Item(16, I).Value) < 0 Then dbchargue.Item(16, I).Value = 0
                If CDbl(dbchargue.Item(18, I).Value) < 0 Then dbchargue.Item(18, I).Value = 0
                QuitarDecimales = QuitarDecimales + 1
            End If
            'avanzando barra de progreso..
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
    End Function
    ''' <summary>
    ''' Returns the find-and-replace panel to its idle state. Both text boxes are cleared and made
    ''' read-only, and tlcheck and tlapplic are disabled. ToolStripMenuItem1_Click relies on this
    ''' reset before opening the panel again.
    ''' </summary>
    Public Sub limpiarLocal()
        lblqueencontre.Text = "Sin Acciones"
        lblresultado.Text = "Sin Ejecutar"
        lblaa1.Text = "##"
        txtfilt1.Text = ""
        lblaa1.Text = "..."
        txtfilt1.ReadOnly = True

        lblaa2.Text = "##"
        txtfilt2.Text = ""
        lblaa2.Text = "..."
        txtfilt2.ReadOnly = True
        tlcheck.Enabled = False
        tlapplic.Enabled = False
    End Sub
End Class
#Enable Warning BC42302, BC42016, BC42303, BC42024
