' Bulk edits of the rows ticked in column 0 of the dbchargue grid: costs can be divided by a
' factor, or one of five prices copied onto another, and in both cases the percentage beside each
' price is recomputed. Each of the two update functions walks every grid row, writes the new
' values back into the grid cells, advances the pb1 progress bar, and returns how many rows it
' changed. The menu handlers change no rows; they only clear the inputs with limpiarLocal, put a
' mode text in lblqueencontre, unlock txtfilt1 or txtfilt2, relabel them and enable tlcheck.
Imports MySql.Data.MySqlClient
Partial Public Class accmore
    Inherits System.Windows.Forms.Form

#Region "Actualizaciones Masivas"

    ''' <summary>
    ''' Divides the cost in column 5 of each ticked row by ndivisor and rebuilds the derived cost
    ''' and percentage columns from it. Returns the number of rows actually rewritten.
    ''' </summary>
    Public Function AjustarCostosporDivisor(ByVal ndivisor As Double) As Integer
        Dim itemsActu As Integer = 0

        ' The bar's maximum is the full row count because it advances once per row, ticked or not.
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0

        Dim i As Integer

        For i = 0 To dbchargue.RowCount - 1

            If dbchargue.Item(0, i).Value = True Then
                Dim costant As Double = 0
                Dim cost As Double = 0
                Dim cost1 As Double = 0

                ' A non-numeric cell leaves the value at 0. A row whose column 5 was non-numeric
                ' therefore yields cost1 = 0 and is skipped.
                If IsNumeric(dbchargue.Item(5, i).Value) Then costant = dbchargue.Item(5, i).Value
                If IsNumeric(dbchargue.Item(9, i).Value) Then cost = dbchargue.Item(9, i).Value

                Dim PasoCrit As Boolean = True
                ' Example: column 5 holds 100, ndivisor is 2 and column 9 holds 40. cost1 is 50,
                ' and the cap below lowers it to 40. A negative divisor gives a negative cost1, so
                ' that row is left unchanged.
                cost1 = costant / ndivisor

                If cost1 > cost Then cost1 = cost
                ' Rows whose new cost is zero or negative are not touched and not counted.
                If cost1 <= 0 Then PasoCrit = False

                If PasoCrit = True Then

                    Dim costta1 As Double = cost1

                    ' Blank or text cells in columns 6 and 7 are written back as 0 so the reads
                    ' that follow and later uses of the grid see a number.
                    If Not IsNumeric(dbchargue.Item(6, i).Value) Then dbchargue.Item(6, i).Value = 0
                    Dim porciva As Double = dbchargue.Item(6, i).Value
                    If Not IsNumeric(dbchargue.Item(7, i).Value) Then dbchargue.Item(7, i).Value = 0
                    Dim porcR_f As Double = dbchargue.Item(7, i).Value

                    ' Both surcharges are percentages of the new base cost. Example: a base of 50
                    ' with column 6 = 16 and column 7 = 4 gives 8 and 2, so costp is 60 before
                    ' My_Formati is applied.
                    Dim montoiva As Double = My_Formati(costta1 * porciva / 100, decTot, 0)
                    Dim montofletes As Double = My_Formati(costta1 * porcR_f / 100, decTot, 0)

                    Dim costp As Double = My_Formati(costta1 + montoiva + montofletes, decTot, 0)
                    Dim costp_ As Double = costp  'costo promedio 
                    ' costUni scales the combined cost by the column 23 value. It is used only for
                    ' the fifth price's percentage in column 18.
                    Dim costUni As Double = costp * dbchargue.Item(23, i).Value
                    '###################<-->####################
                    dbchargue.Item(5, i).Value = My_Formati(costta1, decTot, 1)
                    dbchargue.Item(8, i).Value = My_Formati(costp, decTot, 1)
                    ' Format to "0.00" and back to Double rounds each stored price to two decimals
                    ' before the tax is stripped.
                    Dim costvi As Double = Format(CDbl(dbchargue.Item(9, i).Value), "0.00")
                    Dim costv1 As Double = Format(CDbl(dbchargue.Item(11, i).Value), "0.00")
                    Dim costv2 As Double = Format(CDbl(dbchargue.Item(13, i).Value), "0.00")
                    Dim costv3 As Double = Format(CDbl(dbchargue.Item(15, i).Value), "0.00")
                    Dim costv4 As Double = Format(CDbl(dbchargue.Item(17, i).Value), "0.00")

                    Dim portaxx As Double
                    ' When yesIva is off the rate is 0, so the divisor becomes 1.0000 and prices
                    ' are compared without tax removal.
                    If yesIva = True Then
                        portaxx = DevTaxNowValorDbl(dbchargue.Item(4, i).Value)
                    Else
                        portaxx = 0
                    End If
                    ' Strips tax from the tier price. The rate is padded to two integer digits and
                    ' appended after "1." without its decimal separator, so 16 gives 1.16, 5 gives
                    ' 1.05 and 12.5 gives 1.125, whether the separator is a comma or a dot.
                    Dim costCal = costvi / Val("1." & Replace(Replace(Format(portaxx, "00.00"), ",", ""), ".", ""))
                    ' Each price in columns 9, 11, 13 and 15 gets its percentage in the next
                    ' column (10, 12, 14, 16), computed by DevPorcent against the per-unit cost
                    ' costp_.
                    dbchargue.Item(10, i).Value = My_Formati(DevPorcent(costp_, costCal), decTot, 1)

                    costCal = costv1 / Val("1." & Replace(Replace(Format(portaxx, "00.00"), ",", ""), ".", ""))
                    dbchargue.Item(12, i).Value = My_Formati(DevPorcent(costp_, costCal), decTot, 1)

                    costCal = costv2 / Val("1." & Replace(Replace(Format(portaxx, "00.00"), ",", ""), ".", ""))
                    dbchargue.Item(14, i).Value = My_Formati(DevPorcent(costp_, costCal), decTot, 1)

                    costCal = costv3 / Val("1." & Replace(Replace(Format(portaxx, "00.00"), ",", ""), ".", ""))
                    dbchargue.Item(16, i).Value = My_Formati(DevPorcent(costp_, costCal), decTot, 1)

                    costCal = costv4 / Val("1." & Replace(Replace(Format(portaxx, "00.00"), ",", ""), ".", ""))
                    ' The fifth price, column 17, is compared with costUni rather than costp_,
                    ' matching the column 23 scaling used for that price.
                    dbchargue.Item(18, i).Value = My_Formati(DevPorcent(costUni, costCal), decTot, 1)

                    ' Negative percentages, where a price is below cost, are stored as 0.
                    If dbchargue.Item(10, i).Value < 0 Then dbchargue.Item(10, i).Value = 0
                    If dbchargue.Item(12, i).Value < 0 Then dbchargue.Item(12, i).Value = 0
                    If dbchargue.Item(14, i).Value < 0 Then dbchargue.Item(14, i).Value = 0
                    If dbchargue.Item(16, i).Value < 0 Then dbchargue.Item(16, i).Value = 0
                    If dbchargue.Item(18, i).Value < 0 Then dbchargue.Item(18, i).Value = 0

                    itemsActu += 1
                End If
            End If

            pb1.Value += 1

        Next

        ' Forces the bar to full in case the per-row increments did not land exactly on Maximum.
        pb1.Value = pb1.Maximum
        Return itemsActu

    End Function

    ''' <summary>
    ''' Only sets up input for the divide-by mode: "AjustarCostoentre" is placed in lblqueencontre
    ''' and txtfilt1 is opened for the value. No grid rows are changed here.
    ''' </summary>
    Private Sub AjustarLosCostosPorRecoversióndividirEntreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AjustarLosCostosPorRecoversióndividirEntreToolStripMenuItem.Click
        ' Nothing to adjust on an empty grid, so the inputs are left as they are.
        If dbchargue.RowCount = 0 Then Exit Sub

        limpiarLocal()

        lblqueencontre.Text = "AjustarCostoentre"

        txtfilt1.ReadOnly = False
        lblaa1.Text = "Valor"
        txtfilt1.Focus()
        tlcheck.Enabled = True

    End Sub

#End Region

#Region "Actualizaciones Masivas de Precios"

    ''' <summary>
    ''' Sets up the copy-price mode. txtfilt1 takes the number of the price to overwrite and
    ''' txtfilt2 the number of the price to copy from, as the message box explains. Only the last
    ''' assignment to each label's text remains visible.
    ''' </summary>
    Private Sub DefinirPrecioIgualAOtroPrecioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefinirPrecioIgualAOtroPrecioToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub

        limpiarLocal()

        lblqueencontre.Text = "Precio Igual a Precio X"

        txtfilt1.ReadOnly = False
        lblaa1.Text = "<"

        lblaa1.Text = "Precio a Igualar"

        txtfilt2.ReadOnly = False
        lblaa2.Text = ">"
        lblaa2.Text = "Precio de Reemplazo"

        txtfilt1.Focus()

        tlcheck.Enabled = True

        MsgBox("Para igualar un precio x por otro precio; debe escribir el numero de precio a igualar por el numero de precio de reemplazo.", MsgBoxStyle.Information, "Igualar Precio X por Precio X")
    End Sub

    ''' <summary>
    ''' Epr1 selects the price (1 to 5) to overwrite and Epr2 the price whose value is copied into
    ''' it. Every ticked row is rewritten and counted, even when Epr1 equals Epr2 or either is
    ''' outside 1 to 5.
    ''' </summary>
    Public Function IgualaLosPrecios(ByVal Epr1 As Int16, ByVal Epr2 As Int16) As Integer
        Dim itemsActu As Integer = 0

        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0

        Dim i As Integer

        For i = 0 To dbchargue.RowCount - 1

            If dbchargue.Item(0, i).Value = True Then

                Dim porciva As Double
                Dim prec1 As Double
                Dim prec1_ As Double
                Dim prec2 As Double
                Dim prec3 As Double
                Dim prec4 As Double
                Dim prec5 As Double

                ' The tax rate is chosen by matching the column 4 text against the names from
                ' DevTaxNameSTR 1 to 3, which map to Iva1 to Iva3. The fourth name, any other
                ' text, or yesIva off gives 0.
                If yesIva = True Then

                    If dbchargue.Item(4, i).Value = DevTaxNameSTR(1) Then  'si esta en iva1
                        porciva = Iva1

                    ElseIf dbchargue.Item(4, i).Value = DevTaxNameSTR(2) Then  'si esta en iva2
                        porciva = Iva2

                    ElseIf dbchargue.Item(4, i).Value = DevTaxNameSTR(3) Then  'si esta en iva3
                        porciva = Iva3

                    ElseIf dbchargue.Item(4, i).Value = DevTaxNameSTR(4) Then  'si esta en exento 
                        porciva = 0
                    Else
                        porciva = 0
                    End If

                Else
                    porciva = 0
                End If

                ' prec1_ is the per-unit cost from column 8. prec1 scales it by column 23 and is
                ' used only for the fifth price's percentage.
                prec1_ = My_Formati(CDbl(dbchargue.Item(8, i).Value), decTot, 0)

                prec1 = prec1_ * dbchargue.Item(23, i).Value

                ' All five prices are read into locals before any is replaced, so the copy always
                ' takes the source's original value.
                prec2 = Format(CDbl(dbchargue.Item(9, i).Value), "0.00")
                prec3 = Format(CDbl(dbchargue.Item(11, i).Value), "0.00")
                prec4 = Format(CDbl(dbchargue.Item(13, i).Value), "0.00")
                prec5 = Format(CDbl(dbchargue.Item(15, i).Value), "0.00")
                Dim prec6 As Double = Format(CDbl(dbchargue.Item(17, i).Value), "0.00")

                ' Prices 1 to 4 are per-unit and price 5 is scaled by column 23, so copying
                ' between the two groups divides or multiplies by that value. Example: price 5 =
                ' 120 with column 23 = 12 copied into price 1 gives 10. The reverse copy of 10
                ' gives 120.
                If Epr1 = 1 Then

                    If Epr2 = 1 Then
                        prec2 = prec2

                    ElseIf Epr2 = 2 Then
                        prec2 = prec3

                    ElseIf Epr2 = 3 Then
                        prec2 = prec4

                    ElseIf Epr2 = 4 Then
                        prec2 = prec5

                    ElseIf Epr2 = 5 Then
                        prec2 = prec6 / dbchargue.Item(23, i).Value

                    End If


                ElseIf Epr1 = 2 Then

                    If Epr2 = 1 Then
                        prec3 = prec2

                    ElseIf Epr2 = 2 Then
                        prec3 = prec3

                    ElseIf Epr2 = 3 Then
                        prec3 = prec4

                    ElseIf Epr2 = 4 Then
                        prec3 = prec5

                    ElseIf Epr2 = 5 Then
                        prec3 = prec6 / dbchargue.Item(23, i).Value

                    End If

                ElseIf Epr1 = 3 Then

                    If Epr2 = 1 Then
                        prec4 = prec2

                    ElseIf Epr2 = 2 Then
                        prec4 = prec3

                    ElseIf Epr2 = 3 Then
                        prec4 = prec4

                    ElseIf Epr2 = 4 Then
                        prec4 = prec5

                    ElseIf Epr2 = 5 Then
                        prec4 = prec6 / dbchargue.Item(23, i).Value

                    End If

                ElseIf Epr1 = 4 Then

                    If Epr2 = 1 Then
                        prec5 = prec2

                    ElseIf Epr2 = 2 Then
                        prec5 = prec3

                    ElseIf Epr2 = 3 Then
                        prec5 = prec4

                    ElseIf Epr2 = 4 Then
                        prec5 = prec5

                    ElseIf Epr2 = 5 Then
                        prec5 = prec6 / dbchargue.Item(23, i).Value

                    End If

                ElseIf Epr1 = 5 Then

                    If Epr2 = 1 Then
                        prec6 = prec2 * dbchargue.Item(23, i).Value

                    ElseIf Epr2 = 2 Then
                        prec6 = prec3 * dbchargue.Item(23, i).Value

                    ElseIf Epr2 = 3 Then
                        prec6 = prec4 * dbchargue.Item(23, i).Value

                    ElseIf Epr2 = 4 Then
                        prec6 = prec5 * dbchargue.Item(23, i).Value

                    ElseIf Epr2 = 5 Then
                        prec6 = prec6

                    End If
                End If


                ' All five prices are written back, including those left unchanged.
                dbchargue.Item(9, i).Value = My_Formati(prec2, decTot, 1)
                dbchargue.Item(11, i).Value = My_Formati(prec3, decTot, 1)
                dbchargue.Item(13, i).Value = My_Formati(prec4, decTot, 1)
                dbchargue.Item(15, i).Value = My_Formati(prec5, decTot, 1)
                dbchargue.Item(17, i).Value = My_Formati(prec6, decTot, 1)

                ' The percentages are rebuilt for all five prices, since the copy may have changed
                ' any one of them. The rate here comes from the name match above, not from
                ' DevTaxNowValorDbl as in the cost adjustment.
                Dim divii = prec2 / Val("1." & Replace(Replace(Format(porciva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(10, i).Value = My_Formati(DevPorcent(prec1_, divii), decTot, 1)
                divii = prec3 / Val("1." & Replace(Replace(Format(porciva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(12, i).Value = My_Formati(DevPorcent(prec1_, divii), decTot, 1)
                divii = prec4 / Val("1." & Replace(Replace(Format(porciva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(14, i).Value = My_Formati(DevPorcent(prec1_, divii), decTot, 1)
                divii = prec5 / Val("1." & Replace(Replace(Format(porciva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(16, i).Value = My_Formati(DevPorcent(prec1_, divii), decTot, 1)
                divii = prec6 / Val("1." & Replace(Replace(Format(porciva, "00.00"), ",", ""), ".", ""))
                dbchargue.Item(18, i).Value = My_Formati(DevPorcent(prec1, divii), decTot, 1)

                ' As in the cost adjustment, percentages below zero are stored as 0.
                If dbchargue.Item(10, i).Value < 0 Then dbchargue.Item(10, i).Value = 0
                If dbchargue.Item(12, i).Value < 0 Then dbchargue.Item(12, i).Value = 0
                If dbchargue.Item(14, i).Value < 0 Then dbchargue.Item(14, i).Value = 0
                If dbchargue.Item(16, i).Value < 0 Then dbchargue.Item(16, i).Value = 0
                If dbchargue.Item(18, i).Value < 0 Then dbchargue.Item(18, i).Value = 0

                itemsActu += 1
            End If

            ' The bar advances for every row, so it reaches the row count at the end of the loop.
            pb1.Value += 1

        Next

        pb1.Value = pb1.Maximum
        Return itemsActu

    End Function

    ''' <summary>
    ''' Sets up input for the mode that adds a percentage on top of the current percentage for all
    ''' prices. Only txtfilt1 is opened, and no rows are changed by this handler.
    ''' </summary>
    Private Sub MnuGanSobreGan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGanSobreGan.Click
        If dbchargue.RowCount = 0 Then Exit Sub

        limpiarLocal()

        lblqueencontre.Text = "Aumentar monto a % de Ganancia - todos los precios"

        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"

        lblaa1.Text = "Escriba el % a sumar sobre ganancia"

        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

#End Region

End Class
