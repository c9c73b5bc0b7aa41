' Recalculates cost, price and five sale prices on the selected rows of the dbchargue grid,
' working in place on its cells. Both methods use the same row layout: column 0 marks a row as
' chosen, 4 names its tax, 5 holds cost, 6 and 7 two percentages, 8 the price built from them, the
' odd columns 9 to 17 five sale prices, the even columns 10 to 18 a figure from DevPorcent for
' each sale price with tax removed, and 23 a factor used for the fifth. EstablecePrecios writes
' one amount into a chosen field, while ReemplazarMoneda converts a row's amounts into another
' currency. Each then rebuilds the price and the derived columns the same way and returns a count
' of selected rows, reading yesIva, Iva1 to Iva3 and decTot, which must be set before either is
' called.
Partial Public Class accmore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ab is the amount to apply and lcacc picks where it goes: 0 puts it in all five sale prices,
    ''' 1 makes it the cost, 2 to 6 put it in sale price one to five, and any other value changes no
    ''' input but still rewrites each selected row from its current cells. Returns the number of
    ''' rows whose column 0 is true.
    ''' </summary>
    Public Function EstablecePrecios(ByVal ab As Double, ByVal lcacc As Integer) As Integer
        Dim i As Integer = 0
        Dim nfila As Integer
        Dim p As Double
        Dim costo, porc1, porc2 As Double
        Dim monto1, monto2 As Double
        Dim precio, precioF As Double
        Dim pvp1, pvp2, pvp3, pvp4, pvp5 As Double
        ' The bar counts every row, selected or not, because it steps once per pass at the end of
        ' the loop; with an empty grid Maximum is 0 and the loop body never runs.
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        For nfila = 0 To dbchargue.RowCount - 1
            If CBool(dbchargue.Item(0, nfila).Value) = True Then

                ' The tax rate comes from matching the row's tax name against the first three
                ' names from DevTaxNameSTR; the fourth name, an unmatched name, or yesIva being
                ' false all give a rate of 0.
                If yesIva = True Then
                    If dbchargue.Item(4, nfila).Value = DevTaxNameSTR(1) Then
                        p = Iva1
                    ElseIf dbchargue.Item(4, nfila).Value = DevTaxNameSTR(2) Then
                        p = Iva2
                    ElseIf dbchargue.Item(4, nfila).Value = DevTaxNameSTR(3) Then
                        p = Iva3
                    ElseIf dbchargue.Item(4, nfila).Value = DevTaxNameSTR(4) Then
                        p = 0
                    Else
                        p = 0
                    End If
                Else
                    p = 0
                End If
                ' A non-numeric cell is overwritten with 0 in the grid itself before it is read,
                ' so the CDbl calls that follow see a number.
                If IsNumeric(dbchargue.Item(5, nfila).Value) = False Then
                    dbchargue.Item(5, nfila).Value = 0
                End If
                ' A cost of zero or less falls back to the stored price in column 8, so a row with
                ' no cost is priced from that price.
                If CDbl(dbchargue.Item(5, nfila).Value) <= 0 Then
                    dbchargue.Item(5, nfila).Value = dbchargue.Item(8, nfila).Value
                End If
                costo = CDbl(dbchargue.Item(5, nfila).Value)
                If IsNumeric(dbchargue.Item(6, nfila).Value) = False Then
                    dbchargue.Item(6, nfila).Value = 0
                End If
                porc1 = CDbl(dbchargue.Item(6, nfila).Value)
                If IsNumeric(dbchargue.Item(7, nfila).Value) = False Then
                    dbchargue.Item(7, nfila).Value = 0
                End If
                porc2 = CDbl(dbchargue.Item(7, nfila).Value)
                ' Each percentage is applied to the cost separately and the two are added, e.g.
                ' cost 100 with 10 and 5 gives 10 and 5, so precio is 115 before My_Formati acts
                ' on it; monto2 is not taken on top of monto1.
                monto1 = My_Formati(costo * porc1 / 100, decTot, 0)
                monto2 = My_Formati(costo * porc2 / 100, decTot, 0)
                precio = My_Formati(costo + monto1 + monto2, decTot, 0)
                ' precioF is the price times column 23, and it serves only as the base for the
                ' fifth derived column.
                precioF = precio * CDbl(dbchargue.Item(23, nfila).Value)

                ' Existing sale prices are read through a "0.00" format, which rounds them to two
                ' decimals whatever decTot is.
                pvp1 = CDbl(Format(CDbl(dbchargue.Item(9, nfila).Value), "0.00"))
                pvp2 = CDbl(Format(CDbl(dbchargue.Item(11, nfila).Value), "0.00"))
                pvp3 = CDbl(Format(CDbl(dbchargue.Item(13, nfila).Value), "0.00"))
                pvp4 = CDbl(Format(CDbl(dbchargue.Item(15, nfila).Value), "0.00"))
                pvp5 = CDbl(Format(CDbl(dbchargue.Item(17, nfila).Value), "0.00"))

                ' Only case 1 changes the cost, so only there are monto1, monto2, precio and
                ' precioF computed again; the other cases keep the price from the cells and swap
                ' only sale prices.
                If lcacc = 0 Then
                    pvp1 = My_Formati(ab, decTot, 0)
                    pvp2 = My_Formati(ab, decTot, 0)
                    pvp3 = My_Formati(ab, decTot, 0)
                    pvp4 = My_Formati(ab, decTot, 0)
                    pvp5 = My_Formati(ab, decTot, 0)
                ElseIf lcacc = 1 Then
                    ' With ab 200 and percentages 10 and 5 this gives a cost of 200, amounts of 20
                    ' and 10, and a price of 230 before My_Formati acts on it.
                    costo = My_Formati(ab, decTot, 0)
                    monto1 = My_Formati(costo * porc1 / 100, decTot, 0)
                    monto2 = My_Formati(costo * porc2 / 100, decTot, 0)
                    precio = My_Formati(costo + monto1 + monto2, decTot, 0)
                    precioF = precio * CDbl(dbchargue.Item(23, nfila).Value)
                ElseIf lcacc = 2 Then
                    pvp1 = My_Formati(ab, decTot, 0)
                ElseIf lcacc = 3 Then
                    pvp2 = My_Formati(ab, decTot, 0)
                ElseIf lcacc = 4 Then
                    pvp3 = My_Formati(ab, decTot, 0)
                ElseIf lcacc = 5 Then
                    pvp4 = My_Formati(ab, decTot, 0)
                ElseIf lcacc = 6 Then
                    pvp5 = My_Formati(ab, decTot, 0)
                End If

                ' Values stay in locals under My_Formati mode 0 and are written back with mode 1;
                ' the derived columns below use these locals, not the cells just written.
                dbchargue.Item(5, nfila).Value = My_Formati(costo, decTot, 1)
                dbchargue.Item(8, nfila).Value = My_Formati(precio, decTot, 1)

                dbchargue.Item(9, nfila).Value = My_Formati(pvp1, decTot, 1)
                dbchargue.Item(11, nfila).Value = My_Formati(pvp2, decTot, 1)
                dbchargue.Item(13, nfila).Value = My_Formati(pvp3, decTot, 1)
                dbchargue.Item(15, nfila).Value = My_Formati(pvp4, decTot, 1)
                dbchargue.Item(17, nfila).Value = My_Formati(pvp5, decTot, 1)

                Dim p1 As Double
                ' The divisor is "1." followed by the rate's digits, so a rate of 21 gives
                ' "21.00" or "21,00", then "1.2100", which Val reads as 1.21. This holds for
                ' rates from 0 to 99.99, and a rate of 0 gives 1. p1 is the price with tax
                ' taken out.
                p1 = pvp1 / Val("1." + Replace(Replace(Format(p, "00.00"), ",", ""), ".", ""))
                ' Columns 10, 12, 14 and 16 set each sale price without tax against precio, while
                ' column 18 sets the fifth against precioF.
                dbchargue.Item(10, nfila).Value = My_Formati(DevPorcent(precio, p1), decTot, 1)
                p1 = pvp2 / Val("1." + Replace(Replace(Format(p, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(12, nfila).Value = My_Formati(DevPorcent(precio, p1), decTot, 1)
                p1 = pvp3 / Val("1." + Replace(Replace(Format(p, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(14, nfila).Value = My_Formati(DevPorcent(precio, p1), decTot, 1)
                p1 = pvp4 / Val("1." + Replace(Replace(Format(p, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(16, nfila).Value = My_Formati(DevPorcent(precio, p1), decTot, 1)
                p1 = pvp5 / Val("1." + Replace(Replace(Format(p, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(18, nfila).Value = My_Formati(DevPorcent(precioF, p1), decTot, 1)

                ' Any negative result is stored as 0, so these columns never keep a value below
                ' zero.
                If CDbl(dbchargue.Item(10, nfila).Value) < 0 Then
                    dbchargue.Item(10, nfila).Value = 0
                End If
                If CDbl(dbchargue.Item(12, nfila).Value) < 0 Then
                    dbchargue.Item(12, nfila).Value = 0
                End If
                If CDbl(dbchargue.Item(14, nfila).Value) < 0 Then
                    dbchargue.Item(14, nfila).Value = 0
                End If
                If CDbl(dbchargue.Item(16, nfila).Value) < 0 Then
                    dbchargue.Item(16, nfila).Value = 0
                End If
                If CDbl(dbchargue.Item(18, nfila).Value) < 0 Then
                    dbchargue.Item(18, nfila).Value = 0
                End If
                i += 1
            End If
            pb1.Value += 1
        Next
        ' Set to Maximum after the loop so the bar always ends full.
        pb1.Value = pb1.Maximum
        Return i
    End Function

    ''' <summary>
    ''' ab is the target currency code. Rows already in ab are left untouched but still counted;
    ''' rows in another currency get ab in column 3 before their amounts are converted. The progress
    ''' bar is not used here.
    ''' </summary>
    Public Function ReemplazarMoneda(ByVal ab As String) As Integer 'cambiar moneda factor
        Dim i As Integer = 0
        Dim nfila As Integer
        Dim costo, porc1, porc2 As Double
        Dim pvp1, pvp2, pvp3, pvp4, pvp5 As Double
        Dim monea As String
        Dim p1 As Double
        Dim xiva As Double


        For nfila = 0 To dbchargue.RowCount - 1
            If CBool(dbchargue.Item(0, nfila).Value) = True Then
                ' monea keeps the row's old currency, since column 3 is overwritten on the next
                ' line and the conversion below needs both the old and the new code.
                monea = dbchargue.Item(3, nfila).Value
                If Not monea = ab Then
                    dbchargue.Item(3, nfila).Value = ab

                    ' Same cleanup of cost and percentages as in EstablecePrecios, done before
                    ' converting so the converted cost starts from a number.
                    If IsNumeric(dbchargue.Item(5, nfila).Value) = False Then
                        dbchargue.Item(5, nfila).Value = 0
                    End If
                    If CDbl(dbchargue.Item(5, nfila).Value) <= 0 Then
                        dbchargue.Item(5, nfila).Value = dbchargue.Item(8, nfila).Value
                    End If
                    costo = CDbl(dbchargue.Item(5, nfila).Value)
                    If IsNumeric(dbchargue.Item(6, nfila).Value) = False Then
                        dbchargue.Item(6, nfila).Value = 0
                    End If
                    porc1 = CDbl(dbchargue.Item(6, nfila).Value)
                    If IsNumeric(dbchargue.Item(7, nfila).Value) = False Then
                        dbchargue.Item(7, nfila).Value = 0
                    End If
                    porc2 = CDbl(dbchargue.Item(7, nfila).Value)


                    If yesIva = True Then
                        If dbchargue.Item(4, nfila).Value = DevTaxNameSTR(1) Then
                            xiva = Iva1
                        ElseIf dbchargue.Item(4, nfila).Value = DevTaxNameSTR(2) Then
                            xiva = Iva2
                        ElseIf dbchargue.Item(4, nfila).Value = DevTaxNameSTR(3) Then
                            xiva = Iva3
                        ElseIf dbchargue.Item(4, nfila).Value = DevTaxNameSTR(4) Then
                            xiva = 0
                        Else
                            xiva = 0
                        End If
                    Else
                        xiva = 0
                    End If

                    pvp1 = CDbl(Format(CDbl(dbchargue.Item(9, nfila).Value), "0.00"))
                    pvp2 = CDbl(Format(CDbl(dbchargue.Item(11, nfila).Value), "0.00"))
                    pvp3 = CDbl(Format(CDbl(dbchargue.Item(13, nfila).Value), "0.00"))
                    pvp4 = CDbl(Format(CDbl(dbchargue.Item(15, nfila).Value), "0.00"))
                    pvp5 = CDbl(Format(CDbl(dbchargue.Item(17, nfila).Value), "0.00"))

                    ' A row already in Mone is converted once with PriceInDifMoneyDownS and ab's
                    ' rate; any other row first goes through PriceInDifMoneyUPS with its own
                    ' currency's rate and then, unless ab is Mone, through PriceInDifMoneyDownS
                    ' with ab's rate. From a currency X to Mone, only the step with X's rate runs.
                    If monea = Mone.ToString Then
                        costo = PriceInDifMoneyDownS(costo, DevMonedaValorcambioInternaDBL(ab))
                        pvp1 = PriceInDifMoneyDownS(pvp1, DevMonedaValorcambioInternaDBL(ab))
                        pvp2 = PriceInDifMoneyDownS(pvp2, DevMonedaValorcambioInternaDBL(ab))
                        pvp3 = PriceInDifMoneyDownS(pvp3, DevMonedaValorcambioInternaDBL(ab))
                        pvp4 = PriceInDifMoneyDownS(pvp4, DevMonedaValorcambioInternaDBL(ab))
                        pvp5 = PriceInDifMoneyDownS(pvp5, DevMonedaValorcambioInternaDBL(ab))
                    Else
                        costo = PriceInDifMoneyUPS(costo, DevMonedaValorcambioInternaDBL(monea))
                        pvp1 = PriceInDifMoneyUPS(pvp1, DevMonedaValorcambioInternaDBL(monea))
                        pvp2 = PriceInDifMoneyUPS(pvp2, DevMonedaValorcambioInternaDBL(monea))
                        pvp3 = PriceInDifMoneyUPS(pvp3, DevMonedaValorcambioInternaDBL(monea))
                        pvp4 = PriceInDifMoneyUPS(pvp4, DevMonedaValorcambioInternaDBL(monea))
                        pvp5 = PriceInDifMoneyUPS(pvp5, DevMonedaValorcambioInternaDBL(monea))

                        If Not ab = Mone.ToString Then
                            costo = PriceInDifMoneyDownS(costo, DevMonedaValorcambioInternaDBL(ab))
                            pvp1 = PriceInDifMoneyDownS(pvp1, DevMonedaValorcambioInternaDBL(ab))
                            pvp2 = PriceInDifMoneyDownS(pvp2, DevMonedaValorcambioInternaDBL(ab))
                            pvp3 = PriceInDifMoneyDownS(pvp3, DevMonedaValorcambioInternaDBL(ab))
                            pvp4 = PriceInDifMoneyDownS(pvp4, DevMonedaValorcambioInternaDBL(ab))
                            pvp5 = PriceInDifMoneyDownS(pvp5, DevMonedaValorcambioInternaDBL(ab))
                        End If
                    End If

                    Dim monto1 As Double
                    Dim monto2 As Double
                    Dim precio As Double
                    Dim precioF As Double
                    ' The price is rebuilt from the converted cost with the unchanged percentages,
                    ' so column 8 is recomputed rather than converted, while the five sale prices
                    ' are converted directly.
                    monto1 = My_Formati(costo * porc1 / 100, decTot, 0)
                    monto2 = My_Formati(costo * porc2 / 100, decTot, 0)
                    precio = My_Formati(costo + monto1 + monto2, decTot, 0)
                    precioF = precio * CDbl(dbchargue.Item(23, nfila).Value)

                    dbchargue.Item(5, nfila).Value = My_Formati(costo, decTot, 1)
                    dbchargue.Item(8, nfila).Value = My_Formati(precio, decTot, 1)
                    dbchargue.Item(9, nfila).Value = My_Formati(pvp1, decTot, 1)
                    dbchargue.Item(11, nfila).Value = My_Formati(pvp2, decTot, 1)
                    dbchargue.Item(13, nfila).Value = My_Formati(pvp3, decTot, 1)
                    dbchargue.Item(15, nfila).Value = My_Formati(pvp4, decTot, 1)
                    dbchargue.Item(17, nfila).Value = My_Formati(pvp5, decTot, 1)

                    ' The divisor is built as in EstablecePrecios, here from xiva.
                    p1 = pvp1 / Val("1." + Replace(Replace(Format(xiva, "00.00"), ",", ""), ".", ""))
                    dbchargue.Item(10, nfila).Value = My_Formati(DevPorcent(precio, p1), decTot, 1)
                    p1 = pvp2 / Val("1." + Replace(Replace(Format(xiva, "00.00"), ",", ""), ".", ""))
                    dbchargue.Item(12, nfila).Value = My_Formati(DevPorcent(precio, p1), decTot, 1)
                    p1 = pvp3 / Val("1." + Replace(Replace(Format(xiva, "00.00"), ",", ""), ".", ""))
                    dbchargue.Item(14, nfila).Value = My_Formati(DevPorcent(precio, p1), decTot, 1)
                    p1 = pvp4 / Val("1." + Replace(Replace(Format(xiva, "00.00"), ",", ""), ".", ""))
                    dbchargue.Item(16, nfila).Value = My_Formati(DevPorcent(precio, p1), decTot, 1)
                    p1 = pvp5 / Val("1." + Replace(Replace(Format(xiva, "00.00"), ",", ""), ".", ""))
                    dbchargue.Item(18, nfila).Value = My_Formati(DevPorcent(precioF, p1), decTot, 1)

                    ' Negative derived values are stored as 0, as in EstablecePrecios.
                    If CDbl(dbchargue.Item(10, nfila).Value) < 0 Then
                        dbchargue.Item(10, nfila).Value = 0
                    End If
                    If CDbl(dbchargue.Item(12, nfila).Value) < 0 Then
                        dbchargue.Item(12, nfila).Value = 0
                    End If
                    If CDbl(dbchargue.Item(14, nfila).Value) < 0 Then
                        dbchargue.Item(14, nfila).Value = 0
                    End If
                    If CDbl(dbchargue.Item(16, nfila).Value) < 0 Then
                        dbchargue.Item(16, nfila).Value = 0
                    End If
                    If CDbl(dbchargue.Item(18, nfila).Value) < 0 Then
                        dbchargue.Item(18, nfila).Value = 0
                    End If
                End If
                ' Counted outside the currency check, so the result is the number of selected
                ' rows, not the number converted.
                i += 1
            End If
        Next
        Return i
    End Function


End Class
