' Performs bulk price edits on the checked rows of the dbchargue grid: switching a row's currency,
' setting one price level from a margin percent, and stripping decimals from the prices. It also
' toggles a row's check and prepares the search-and-replace panel. Each bulk function walks every
' row but acts only where column 0 is true. It derives a total from the cost in column 5 plus the
' percentages in columns 6 and 7, writes prices into columns 9, 11, 13, 15 and 17, and writes
' margins into columns 10 to 18. The functions share form state: yesIva, Iva1 to Iva3 with the
' names from DevTaxNameSTR, the decimal count decTot, the base currency Mone and the progress bar
' pb1.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Partial Public Class accservi
    Inherits System.Windows.Forms.Form

#Region "Expecial DGV"
    ''' <summary>
    ''' Converts every checked row whose currency in column 3 differs from ab into ab, then
    ''' recomputes the five margins against the converted prices. Returns the number of checked
    ''' rows, including those already in ab, which are left untouched.
    ''' </summary>
    Public Function ReemplazarMoneda(ByVal ab As String) As Integer
        Dim fil1 As String
        Dim ret As Integer = 0
        Dim I As Integer
        For I = 0 To dbchargue.RowCount - 1 Step 1
            If CBool(dbchargue.Item(0, I).Value) = True Then
                fil1 = dbchargue.Item(3, I).Value
                If fil1 <> ab Then
                    ' Column 3 is overwritten before conversion, but fil1 keeps the old code, so
                    ' the rates below are looked up for the currency the prices are actually in.
                    dbchargue.Item(3, I).Value = ab
                    ' A non-numeric cost becomes 0, and a cost of 0 or less is then replaced by
                    ' column 8, so the conversion starts from the stored total when no cost is
                    ' entered.
                    If IsNumeric(dbchargue.Item(5, I).Value) = False Then
                        dbchargue.Item(5, I).Value = 0
                    End If
                    If CDbl(dbchargue.Item(5, I).Value) <= 0 Then
                        dbchargue.Item(5, I).Value = dbchargue.Item(8, I).Value
                    End If

                    Dim preVent As Double
                    Dim Pre1 As Double
                    Dim Pre2 As Double
                    Dim Pre3 As Double
                    Dim Pre4 As Double
                    Dim Pre5 As Double
                    Dim lpUs As Double
                    Dim ben As Double = CDbl(dbchargue.Item(5, I).Value)
                    If IsNumeric(dbchargue.Item(6, I).Value) = False Then
                        dbchargue.Item(6, I).Value = 0
                    End If
                    Dim desc1 As Double = CDbl(dbchargue.Item(6, I).Value)
                    If IsNumeric(dbchargue.Item(7, I).Value) = False Then
                        dbchargue.Item(7, I).Value = 0
                    End If
                    Dim desc2 As Double = CDbl(dbchargue.Item(7, I).Value)
                    Dim tot As Double
                    Dim totven As Double
                    Dim tax As Double

                    ' The rate comes from matching column 4 against the first three names from
                    ' DevTaxNameSTR. The fourth name, any other text, or yesIva being False gives
                    ' 0, which makes the tax divisor below 1 so prices are used as they stand.
                    If yesIva = True Then
                        If dbchargue.Item(4, I).Value = DevTaxNameSTR(1) Then
                            tax = Iva1
                        ElseIf dbchargue.Item(4, I).Value = DevTaxNameSTR(2) Then
                            tax = Iva2
                        ElseIf dbchargue.Item(4, I).Value = DevTaxNameSTR(3) Then
                            tax = Iva3
                        ElseIf dbchargue.Item(4, I).Value = DevTaxNameSTR(4) Then
                            tax = 0
                        Else
                            tax = 0
                        End If
                    Else
                        tax = 0
                    End If

                    ' Format returns text with two decimals that is converted back to Double on
                    ' assignment, so the prices enter the conversion already rounded to two
                    ' places.
                    Pre1 = Format(CDbl(dbchargue.Item(9, I).Value), "0.00")
                    Pre2 = Format(CDbl(dbchargue.Item(11, I).Value), "0.00")
                    Pre3 = Format(CDbl(dbchargue.Item(13, I).Value), "0.00")
                    Pre4 = Format(CDbl(dbchargue.Item(15, I).Value), "0.00")
                    Pre5 = Format(CDbl(dbchargue.Item(17, I).Value), "0.00")

                    ' When the old currency is the base Mone, one step converts into ab with ab's
                    ' rate. Otherwise prices are first brought up into the base with the old
                    ' currency's rate, and a second step down into ab is taken only if ab is not
                    ' the base, so converting to the base needs just the first step.
                    If fil1 = Mone.ToString() Then
                        ben = PriceInDifMoneyDownS(ben, DevMonedaValorcambioInternaDBL(ab))
                        Pre1 = PriceInDifMoneyDownS(Pre1, DevMonedaValorcambioInternaDBL(ab))
                        Pre2 = PriceInDifMoneyDownS(Pre2, DevMonedaValorcambioInternaDBL(ab))
                        Pre3 = PriceInDifMoneyDownS(Pre3, DevMonedaValorcambioInternaDBL(ab))
                        Pre4 = PriceInDifMoneyDownS(Pre4, DevMonedaValorcambioInternaDBL(ab))
                        Pre5 = PriceInDifMoneyDownS(Pre5, DevMonedaValorcambioInternaDBL(ab))
                    Else
                        ben = PriceInDifMoneyUPS(ben, DevMonedaValorcambioInternaDBL(fil1))
                        Pre1 = PriceInDifMoneyUPS(Pre1, DevMonedaValorcambioInternaDBL(fil1))
                        Pre2 = PriceInDifMoneyUPS(Pre2, DevMonedaValorcambioInternaDBL(fil1))
                        Pre3 = PriceInDifMoneyUPS(Pre3, DevMonedaValorcambioInternaDBL(fil1))
                        Pre4 = PriceInDifMoneyUPS(Pre4, DevMonedaValorcambioInternaDBL(fil1))
                        Pre5 = PriceInDifMoneyUPS(Pre5, DevMonedaValorcambioInternaDBL(fil1))
                        'Si el nuevo precio es diferente a la moneda base
                        If ab <> Mone.ToString() Then
                            ben = PriceInDifMoneyDownS(ben, DevMonedaValorcambioInternaDBL(ab))
                            Pre1 = PriceInDifMoneyDownS(Pre1, DevMonedaValorcambioInternaDBL(ab))
                            Pre2 = PriceInDifMoneyDownS(Pre2, DevMonedaValorcambioInternaDBL(ab))
                            Pre3 = PriceInDifMoneyDownS(Pre3, DevMonedaValorcambioInternaDBL(ab))
                            Pre4 = PriceInDifMoneyDownS(Pre4, DevMonedaValorcambioInternaDBL(ab))
                            Pre5 = PriceInDifMoneyDownS(Pre5, DevMonedaValorcambioInternaDBL(ab))

                        End If
                    End If

                    ' The total is the cost plus two percentage surcharges of that cost from
                    ' columns 6 and 7: a cost of 100 with 10 and 5 adds 10 and 5, giving 115
                    ' before My_Formati. Both surcharges use the converted cost, so they keep
                    ' their percentage in the new currency.
                    lpUs = My_Formati(ben * desc1 / 100, decTot, 0)
                    totven = My_Formati(ben * desc2 / 100, decTot, 0)
                    tot = My_Formati((ben + lpUs + totven), decTot, 0)
                    ' preVent scales tot by the factor in column 23 and is the base only for the
                    ' fifth margin in column 18; the other four margins use tot.
                    preVent = tot * CDbl(dbchargue.Item(23, I).Value) 'Precio venta sin IVA y sin Descuento

                    ' Results are stored with My_Formati's third argument set to 1, while the
                    ' intermediate values above used 0. Cost, total and the five prices now hold
                    ' amounts in currency ab.
                    dbchargue.Item(5, I).Value = My_Formati(ben, decTot, 1)
                    dbchargue.Item(8, I).Value = My_Formati(tot, decTot, 1)
                    dbchargue.Item(9, I).Value = My_Formati(Pre1, decTot, 1)
                    dbchargue.Item(11, I).Value = My_Formati(Pre2, decTot, 1)
                    dbchargue.Item(13, I).Value = My_Formati(Pre3, decTot, 1)
                    dbchargue.Item(15, I).Value = My_Formati(Pre4, decTot, 1)
                    dbchargue.Item(17, I).Value = My_Formati(Pre5, decTot, 1)

                    ' This builds the tax divisor from the rate: 16 formats as "16.00" and becomes
                    ' 1.16, and 5 becomes "05.00" and 1.05. The decimal comma or dot is removed, so
                    ' 12.5 gives 1.125 in any locale.
                    Dim PreSinIva As Double = (Pre1 / Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", "")))
                    ' Each margin is DevPorcent of the cost base against the price with tax
                    ' removed. With a tax of 16 and a price of 116, the price without tax is 100,
                    ' and that is what is compared with tot.
                    dbchargue.Item(10, I).Value = My_Formati(DevPorcent(tot, PreSinIva), decTot, 1)
                    PreSinIva = (Pre2 / Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", "")))
                    dbchargue.Item(12, I).Value = My_Formati(DevPorcent(tot, PreSinIva), decTot, 1)
                    PreSinIva = (Pre3 / Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", "")))
                    dbchargue.Item(14, I).Value = My_Formati(DevPorcent(tot, PreSinIva), decTot, 1)
                    PreSinIva = (Pre4 / Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", "")))
                    dbchargue.Item(16, I).Value = My_Formati(DevPorcent(tot, PreSinIva), decTot, 1)
                    PreSinIva = (Pre5 / Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", "")))
                    dbchargue.Item(18, I).Value = My_Formati(DevPorcent(preVent, PreSinIva), decTot, 1)

                    ' Negative margins are stored as 0 in the grid.
                    If CDbl(dbchargue.Item(10, I).Value) < 0 Then dbchargue.Item(10, I).Value = 0
                    If CDbl(dbchargue.Item(12, I).Value) < 0 Then dbchargue.Item(12, I).Value = 0
                    If CDbl(dbchargue.Item(14, I).Value) < 0 Then dbchargue.Item(14, I).Value = 0
                    If CDbl(dbchargue.Item(16, I).Value) < 0 Then dbchargue.Item(16, I).Value = 0
                    If CDbl(dbchargue.Item(18, I).Value) < 0 Then dbchargue.Item(18, I).Value = 0
                End If
                ' Counted for every checked row, whether or not its currency changed.
                ret += 1
            End If
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Sets one price level on each checked row from the margin ab. lcacc 0 to 3 select the prices
    ''' in columns 9, 11, 13 and 15, based on tot, and 4 selects column 17, based on preVent. The
    ''' new price is DevPrecioVal of that base with ab and "+", multiplied by the same 1.xx tax
    ''' factor that ReemplazarMoneda divides by, and ab itself is stored as that level's margin.
    ''' Returns the count of checked rows.
    ''' </summary>
    Public Function PorcentGanancia(ByVal ab As Double, ByVal lcacc As Integer) As Integer
        Dim Pre1 As Double
        Dim Pre2 As Double
        Dim Pre3 As Double
        Dim Pre4 As Double
        Dim Pre5 As Double
        Dim tax As Double
        Dim ben As Double
        Dim desc1 As Double
        Dim desc2 As Double
        Dim lpUs As Double
        Dim totven As Double
        Dim tot As Double
        Dim preVent As Double
        Dim ret As Integer = 0
        ' The bar advances once per grid row, checked or not, so Maximum is the full row count; it
        ' is set to Maximum again after the loop.
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        For i As Integer = 0 To dbchargue.RowCount - 1

            If CBool(dbchargue.Item(0, i).Value) = True Then
                If yesIva = True Then
                    If dbchargue.Item(4, i).Value = DevTaxNameSTR(1) Then
                        tax = Iva1
                    ElseIf dbchargue.Item(4, i).Value = DevTaxNameSTR(2) Then
                        tax = Iva2
                    ElseIf dbchargue.Item(4, i).Value = DevTaxNameSTR(3) Then
                        tax = Iva3
                    ElseIf dbchargue.Item(4, i).Value = DevTaxNameSTR(4) Then
                        tax = 0
                    Else
                        tax = 0
                    End If
                Else
                    tax = 0
                End If
                ' Same cost and surcharge normalization as in ReemplazarMoneda: an empty or
                ' non-positive cost falls back to column 8, and non-numeric percentages become 0.
                If IsNumeric(dbchargue.Item(5, i).Value) = False Then
                    dbchargue.Item(5, i).Value = 0
                End If
                If CDbl(dbchargue.Item(5, i).Value) <= 0 Then
                    dbchargue.Item(5, i).Value = dbchargue.Item(8, i).Value
                End If
                ben = CDbl(dbchargue.Item(5, i).Value)
                If IsNumeric(dbchargue.Item(6, i).Value) = False Then
                    dbchargue.Item(6, i).Value = 0
                End If
                desc1 = CDbl(dbchargue.Item(6, i).Value)
                If IsNumeric(dbchargue.Item(7, i).Value) = False Then
                    dbchargue.Item(7, i).Value = 0
                End If
                desc2 = CDbl(dbchargue.Item(7, i).Value)
                lpUs = My_Formati(ben * desc1 / 100, decTot, 0)
                totven = My_Formati(ben * desc2 / 100, decTot, 0)
                tot = My_Formati((ben + lpUs + totven), decTot, 0)
                preVent = tot * CDbl(dbchargue.Item(23, i).Value) 'Precio venta sin IVA y sin Descuento

                ' All five prices are read first, so the levels not selected by lcacc are written
                ' back with their values unchanged apart from formatting.
                Pre1 = Format(CDbl(dbchargue.Item(9, i).Value), "0.00")
                Pre2 = Format(CDbl(dbchargue.Item(11, i).Value), "0.00")
                Pre3 = Format(CDbl(dbchargue.Item(13, i).Value), "0.00")
                Pre4 = Format(CDbl(dbchargue.Item(15, i).Value), "0.00")
                Pre5 = Format(CDbl(dbchargue.Item(17, i).Value), "0.00")
                ' An lcacc outside 0 to 4 changes no price or margin, yet the row is still
                ' reformatted and counted.
                If lcacc = 0 Then
                    ' The factor adds tax on top: with a tax of 16 the multiplier is 1.16, so a
                    ' result of 100 from DevPrecioVal is stored as 116.
                    Pre1 = CDbl(My_Formati(((DevPrecioVal(tot, ab, "+"c)) * Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", ""))), decTot, 0))
                    dbchargue.Item(10, i).Value = My_Formati(ab, decTot, 1)
                ElseIf lcacc = 1 Then
                    Pre2 = CDbl(My_Formati(((DevPrecioVal(tot, ab, "+"c)) * Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", ""))), decTot, 0))
                    dbchargue.Item(12, i).Value = My_Formati(ab, decTot, 1)
                ElseIf lcacc = 2 Then
                    Pre3 = CDbl(My_Formati(((DevPrecioVal(tot, ab, "+"c)) * Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", ""))), decTot, 0))
                    dbchargue.Item(14, i).Value = My_Formati(ab, decTot, 1)
                ElseIf lcacc = 3 Then
                    Pre4 = CDbl(My_Formati(((DevPrecioVal(tot, ab, "+"c)) * Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", ""))), decTot, 0))
                    dbchargue.Item(16, i).Value = My_Formati(ab, decTot, 1)
                ElseIf lcacc = 4 Then
                    ' The fifth level uses preVent, the total scaled by column 23, the same base
                    ' its margin is computed from in ReemplazarMoneda and QuitarDecimales.
                    Pre5 = CDbl(My_Formati(((DevPrecioVal(preVent, ab, "+"c)) * Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", ""))), decTot, 0))
                    dbchargue.Item(18, i).Value = My_Formati(ab, decTot, 1)
                End If
                dbchargue.Item(9, i).Value = My_Formati(Pre1, decTot, 1)
                dbchargue.Item(11, i).Value = My_Formati(Pre2, decTot, 1)
                dbchargue.Item(13, i).Value = My_Formati(Pre3, decTot, 1)
                dbchargue.Item(15, i).Value = My_Formati(Pre4, decTot, 1)
                dbchargue.Item(17, i).Value = My_Formati(Pre5, decTot, 1)

                ret += 1
            End If
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
        Return ret
    End Function

    ''' <summary>
    ''' Flips the check box in column 0 of the row at slrow, which decides whether the bulk
    ''' functions above act on that row.
    ''' </summary>
    Public Sub accione(lop As Integer)
        If CBool(dbchargue.Item(0, slrow).Value) Then
            dbchargue(0, slrow).Value = False
        Else
            dbchargue(0, slrow).Value = True
        End If
    End Sub

    ''' <summary>
    ''' Puts the panel into replace mode. limpiarLocal resets it first; then both filter boxes
    ''' become editable, the labels ask for the word to search and the word to replace, and tlcheck
    ''' is enabled while tlapplic stays disabled from the reset. An empty grid leaves the panel as
    ''' it was.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Reemplazar"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "<"
        lblaa1.Text = "Palabra a Buscar"
        txtfilt2.ReadOnly = False
        lblaa2.Text = ">"
        lblaa2.Text = "Palabra a Reemplazar"
        txtfilt1.Focus()
        tlcheck.Enabled = True

    End Sub

    ''' <summary>
    ''' Removes decimals from the five prices of each checked row, then recomputes all five margins
    ''' from the new prices the same way ReemplazarMoneda does. No currency conversion happens;
    ''' column 5 changes only through the fallback to column 8. Returns the number of checked rows,
    ''' with pb1 tracking progress over all rows.
    ''' </summary>
    Public Function QuitarDecimales() As Integer
        Dim Pre1 As Double
        Dim Pre2 As Double
        Dim Pre3 As Double
        Dim Pre4 As Double
        Dim Pre5 As Double
        Dim tax As Double
        Dim ben As Double
        Dim desc1 As Double
        Dim desc2 As Double
        Dim lpUs As Double
        Dim totven As Double
        Dim tot As Double
        Dim preVent As Double
        Dim ret As Integer = 0
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        For i As Integer = 0 To dbchargue.RowCount - 1

            If CBool(dbchargue.Item(0, i).Value) = True Then
                If yesIva = True Then
                    If dbchargue.Item(4, i).Value = DevTaxNameSTR(1) Then
                        tax = Iva1
                    ElseIf dbchargue.Item(4, i).Value = DevTaxNameSTR(2) Then
                        tax = Iva2
                    ElseIf dbchargue.Item(4, i).Value = DevTaxNameSTR(3) Then
                        tax = Iva3
                    ElseIf dbchargue.Item(4, i).Value = DevTaxNameSTR(4) Then
                        tax = 0
                    Else
                        tax = 0
                    End If
                Else
                    tax = 0
                End If
                If IsNumeric(dbchargue.Item(5, i).Value) = False Then
                    dbchargue.Item(5, i).Value = 0
                End If
                If CDbl(dbchargue.Item(5, i).Value) <= 0 Then
                    dbchargue.Item(5, i).Value = dbchargue.Item(8, i).Value
                End If
                ben = CDbl(dbchargue.Item(5, i).Value)
                If IsNumeric(dbchargue.Item(6, i).Value) = False Then
                    dbchargue.Item(6, i).Value = 0
                End If
                desc1 = CDbl(dbchargue.Item(6, i).Value)
                If IsNumeric(dbchargue.Item(7, i).Value) = False Then
                    dbchargue.Item(7, i).Value = 0
                End If
                desc2 = CDbl(dbchargue.Item(7, i).Value)
                lpUs = My_Formati(ben * desc1 / 100, decTot, 0)
                totven = My_Formati(ben * desc2 / 100, decTot, 0)
                tot = My_Formati((ben + lpUs + totven), decTot, 0)
                preVent = tot * CDbl(dbchargue.Item(23, i).Value) 'Precio venta sin IVA y sin Descuento

                ' My_Formati is called with 0 as the decimal count to get whole-unit prices, which
                ' are then stored with decTot decimals like every other price.
                Pre1 = CDbl(My_Formati(CDbl(dbchargue.Item(9, i).Value), 0, 0))
                Pre2 = CDbl(My_Formati(CDbl(dbchargue.Item(11, i).Value), 0, 0))
                Pre3 = CDbl(My_Formati(CDbl(dbchargue.Item(13, i).Value), 0, 0))
                Pre4 = CDbl(My_Formati(CDbl(dbchargue.Item(15, i).Value), 0, 0))
                Pre5 = CDbl(My_Formati(CDbl(dbchargue.Item(17, i).Value), 0, 0))

                dbchargue.Item(9, i).Value = My_Formati(Pre1, decTot, 1)
                dbchargue.Item(11, i).Value = My_Formati(Pre2, decTot, 1)
                dbchargue.Item(13, i).Value = My_Formati(Pre3, decTot, 1)
                dbchargue.Item(15, i).Value = My_Formati(Pre4, decTot, 1)
                dbchargue.Item(17, i).Value = My_Formati(Pre5, decTot, 1)

                ' Margins are recomputed because the prices without tax changed after rounding,
                ' while tot and preVent still come from the unrounded cost.
                Dim PreSinIva As Double = (Pre1 / Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", "")))
                dbchargue.Item(10, i).Value = My_Formati(DevPorcent(tot, PreSinIva), decTot, 1)
                PreSinIva = (Pre2 / Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", "")))
                dbchargue.Item(12, i).Value = My_Formati(DevPorcent(tot, PreSinIva), decTot, 1)
                PreSinIva = (Pre3 / Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", "")))
                dbchargue.Item(14, i).Value = My_Formati(DevPorcent(tot, PreSinIva), decTot, 1)
                PreSinIva = (Pre4 / Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", "")))
                dbchargue.Item(16, i).Value = My_Formati(DevPorcent(tot, PreSinIva), decTot, 1)
                PreSinIva = (Pre5 / Val("1." & Replace(Replace(Format(tax, "00.00"), ",", ""), ".", "")))
                dbchargue.Item(18, i).Value = My_Formati(DevPorcent(preVent, PreSinIva), decTot, 1)

                ' As in ReemplazarMoneda, a negative margin is stored as 0.
                If CDbl(dbchargue.Item(10, i).Value) < 0 Then dbchargue.Item(10, i).Value = 0
                If CDbl(dbchargue.Item(12, i).Value) < 0 Then dbchargue.Item(12, i).Value = 0
                If CDbl(dbchargue.Item(14, i).Value) < 0 Then dbchargue.Item(14, i).Value = 0
                If CDbl(dbchargue.Item(16, i).Value) < 0 Then dbchargue.Item(16, i).Value = 0
                If CDbl(dbchargue.Item(18, i).Value) < 0 Then dbchargue.Item(18, i).Value = 0

                ret += 1
            End If
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
        Return ret
    End Function


#End Region
    ''' <summary>
    ''' Returns the search-and-replace panel to its idle state: the result and filter labels show
    ''' placeholders, both filter boxes are emptied and made read-only, and tlcheck and tlapplic are
    ''' disabled. ToolStripMenuItem1_Click relies on this reset before it reopens the boxes.
    ''' </summary>
    Public Sub limpiarLocal()
        lblqueencontre.Text = ""
        lblresultado.Text = "..."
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
