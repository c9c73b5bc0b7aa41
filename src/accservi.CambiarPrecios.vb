' Recalculates the prices of the checked rows in the form's dbchargue grid, either shifting a
' chosen value by an amount (CambiarPrecios) or overwriting it with a fixed amount
' (EstablecePrecios). Both walk the rows the same way: take the tax rate from the tax name in
' column 4, rebuild the cost from the list price in column 5 and the percentages in columns 6 and
' 7, change the value chosen by lcacc, write the prices back, then derive the percentage columns
' from the cost and each price with tax removed. Values are read from and written back to the same
' cells, so the new list price and cost replace the old ones in place. The pb1 progress bar
' advances once per row, and each function returns how many checked rows it updated.
#Region "Imports"
Imports System.IO.Ports
Imports System.Security.AccessControl

#End Region

#Disable Warning IDE1006 ' Naming Styles
#Disable Warning IDE0090 ' Use 'new(...)'
#Disable Warning IDE0074 ' Use compound assignment
#Disable Warning IDE0059 ' Unnecessary assignment of a value
#Disable Warning IDE0054 ' Use compound assignment
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning IDE0028 ' Simplify collection initialization
#Disable Warning IDE0017 ' Simplify object initialization
#Disable Warning IDE0007 ' Use implicit type
#Disable Warning BC42016 ' Conversión de "String" a "Double".

Partial Public Class accservi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the count of updated checked rows, accumulated in the function name. ab is the
    ''' amount handed to DevPrecioVal, lcacc picks what changes (0 all five prices, 1 the list
    ''' price, 2 to 6 one price each; any other value changes nothing but still rewrites and
    ''' recomputes the row), and lsumaresta is numeric text whose value 0 selects subtraction.
    ''' </summary>
    Public Function CambiarPrecios(ByVal ab As Double, ByVal lcacc As Integer, ByVal lsumaresta As String) As Integer
        CambiarPrecios = 0
        ' Maximum equals the row count and Value rises once per row, checked or not, so it never
        ' passes Maximum; with an empty grid the loop is skipped and both stay 0.
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        Dim preciocosto, cantidad, iva, acc1, acc2, acc3, acc4, acc5 As Double
        Dim em, dp, nml, dplical, nob As Double
        For i As Integer = 0 To dbchargue.RowCount - 1
            ' Only rows whose column 0 value converts to True are changed; the others keep their
            ' values but still advance the bar.
            If CBool(dbchargue.Item(0, i).Value) = True Then
                ' The rate comes from matching column 4 against the first three tax names; the
                ' fourth name, an unmatched name, or yesIva being False all give 0.
                If yesIva = True Then
                    If dbchargue.Item(4, i).Value = DevTaxNameSTR(1) Then
                        iva = Iva1
                    Else
                        If dbchargue.Item(4, i).Value = DevTaxNameSTR(2) Then
                            iva = Iva2
                        Else
                            If dbchargue.Item(4, i).Value = DevTaxNameSTR(3) Then
                                iva = Iva3
                            Else
                                If dbchargue.Item(4, i).Value = DevTaxNameSTR(4) Then
                                    iva = 0 'extento
                                Else
                                    iva = 0
                                End If
                            End If
                        End If
                    End If
                Else
                    iva = 0
                End If

                ' A non-numeric list price becomes 0, and a price of 0 or less is replaced by the
                ' current cost in column 8, so such a row starts from its cost. Column 8 itself is
                ' overwritten with the recomputed cost further down.
                If Not IsNumeric(dbchargue.Item(5, i).Value) Then dbchargue.Item(5, i).Value = 0
                If CDbl(dbchargue.Item(5, i).Value) <= 0 Then dbchargue.Item(5, i).Value = dbchargue.Item(8, i).Value
                nml = CDbl(dbchargue.Item(5, i).Value)
                ' Non-numeric percentages in columns 6 and 7 are written back as 0 so the CDbl
                ' calls on these cells succeed.
                If Not IsNumeric(dbchargue.Item(6, i).Value) Then dbchargue.Item(6, i).Value = 0
                dplical = CDbl(dbchargue.Item(6, i).Value)
                If Not IsNumeric(dbchargue.Item(7, i).Value) Then dbchargue.Item(7, i).Value = 0
                nob = CDbl(dbchargue.Item(7, i).Value)
                ' The cost is the list price plus two percentage surcharges taken on it: a list
                ' price of 100 with 10 and 5 gives dp 10, em 10 / 2 = 5 and a cost of 115. Each
                ' step passes through My_Formati with decTot and back to Double, so later steps
                ' use the formatted value.
                dp = CDbl(My_Formati(nml * dplical / 100, decTot, 0))
                em = CDbl(My_Formati(nml * nob / 100, decTot, 0))
                preciocosto = CDbl(My_Formati(nml + dp + em, decTot, 0))
                ' Column 23 is read without an IsNumeric guard, so it must already hold a number;
                ' with 2 there, a cost of 115 gives cantidad 230.
                cantidad = preciocosto * CDbl(dbchargue.Item(23, i).Value)
                ' The five prices are read from columns 9, 11, 13, 15 and 17, each followed by its
                ' percentage column; Format "0.00" and CDbl cut them to two decimals in the
                ' current culture before any change.
                Dim precioSinIva As Double
                'VARIABLES NUEVA ESTRUCTURA
                acc1 = CDbl(Format(CDbl(dbchargue.Item(9, i).Value), "0.00"))
                acc2 = CDbl(Format(CDbl(dbchargue.Item(11, i).Value), "0.00"))
                acc3 = CDbl(Format(CDbl(dbchargue.Item(13, i).Value), "0.00"))
                acc4 = CDbl(Format(CDbl(dbchargue.Item(15, i).Value), "0.00"))
                acc5 = CDbl(Format(CDbl(dbchargue.Item(17, i).Value), "0.00"))
                ' CDbl throws if lsumaresta is not numeric text; any nonzero value keeps the plus
                ' sign, so "1" adds and "0" subtracts.
                Dim OperadorSR As String = "+"
                If CDbl(lsumaresta) = 0 Then OperadorSR = "-"
                ' With lcacc 0 all five prices are shifted by ab, while the list price and cost
                ' stay as computed above.
                If lcacc = 0 Then 'Costo
                    acc1 = CDbl(My_Formati(DevPrecioVal(acc1, ab, OperadorSR), decTot, 0))
                    acc2 = CDbl(My_Formati(DevPrecioVal(acc2, ab, OperadorSR), decTot, 0))
                    acc3 = CDbl(My_Formati(DevPrecioVal(acc3, ab, OperadorSR), decTot, 0))
                    acc4 = CDbl(My_Formati(DevPrecioVal(acc4, ab, OperadorSR), decTot, 0))
                    acc5 = CDbl(My_Formati(DevPrecioVal(acc5, ab, OperadorSR), decTot, 0))
                Else
                    If lcacc = 1 Then 'ValorPrecio1
                        ' dp, em, the cost and cantidad are rebuilt in this order because each
                        ' depends on the one before; the five prices are left unchanged.
                        nml = CDbl(My_Formati(DevPrecioVal(nml, ab, OperadorSR), decTot, 0))
                        dp = CDbl(My_Formati(nml * dplical / 100, decTot, 0))
                        em = CDbl(My_Formati(nml * nob / 100, decTot, 0))
                        preciocosto = CDbl(My_Formati(nml + dp + em, decTot, 0))
                        cantidad = preciocosto * CDbl(dbchargue.Item(23, i).Value)
                    Else
                        ' Values 2 to 6 each shift a single price, acc1 through acc5 in turn.
                        If lcacc = 2 Then 'Precio1
                            acc1 = CDbl(My_Formati(DevPrecioVal(acc1, ab, OperadorSR), decTot, 0))
                        Else
                            If lcacc = 3 Then  'Precio2
                                acc2 = CDbl(My_Formati(DevPrecioVal(acc2, ab, OperadorSR), decTot, 0))
                            Else
                                If lcacc = 4 Then  'Precio3
                                    acc3 = CDbl(My_Formati(DevPrecioVal(acc3, ab, OperadorSR), decTot, 0))
                                Else
                                    If lcacc = 5 Then  'Precio4
                                        acc4 = CDbl(My_Formati(DevPrecioVal(acc4, ab, OperadorSR), decTot, 0))
                                    Else
                                        If lcacc = 6 Then  'Precio5
                                            acc5 = CDbl(My_Formati(DevPrecioVal(acc5, ab, OperadorSR), decTot, 0))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' My_Formati mode 1 results go into the cells as they are, so a later pass reads
                ' them again through IsNumeric and CDbl.
                dbchargue.Item(5, i).Value = My_Formati(nml, decTot, 1) 'NUEVO  PRECIO LISTA
                dbchargue.Item(8, i).Value = My_Formati(preciocosto, decTot, 1) 'NUEVO  PRECIO COSTO
                dbchargue.Item(9, i).Value = My_Formati(acc1, decTot, 1)
                dbchargue.Item(11, i).Value = My_Formati(acc2, decTot, 1)
                dbchargue.Item(13, i).Value = My_Formati(acc3, decTot, 1)
                dbchargue.Item(15, i).Value = My_Formati(acc4, decTot, 1)
                dbchargue.Item(17, i).Value = My_Formati(acc5, decTot, 1)
                ' Val always reads "." as the decimal point, so the tax rate is turned into a
                ' divisor by text. 21 formats as "21,00" or "21.00", the separator is dropped,
                ' and "1.2100" gives 1.21, so a price of 121 nets 100. The
                ' "00.00" pattern assumes a rate below 100 with at most two decimals.
                precioSinIva = acc1 / Val("1." & Replace(Replace(Format(CDbl(iva), "00.00"), ",", ""), ".", ""))
                ' Each percentage column sits right after its price and comes from DevPorcent
                ' applied to the cost and the price with tax removed; at a rate of 21 a price of
                ' 242 nets 200.
                dbchargue.Item(10, i).Value = My_Formati(DevPorcent(preciocosto, precioSinIva), decTot, 1) '% Porcentaje1
                precioSinIva = acc2 / Val("1." & Replace(Replace(Format(CDbl(iva), "00.00"), ",", ""), ".", ""))
                dbchargue.Item(12, i).Value = My_Formati(DevPorcent(preciocosto, precioSinIva), decTot, 1)  'Precio 2        % Porcentaje2
                precioSinIva = acc3 / Val("1." & Replace(Replace(Format(CDbl(iva), "00.00"), ",", ""), ".", ""))
                dbchargue.Item(14, i).Value = My_Formati(DevPorcent(preciocosto, precioSinIva), decTot, 1)  'Precio 3 % Porcentaje3
                precioSinIva = acc4 / Val("1." & Replace(Replace(Format(CDbl(iva), "00.00"), ",", ""), ".", ""))
                dbchargue.Item(16, i).Value = My_Formati(DevPorcent(preciocosto, precioSinIva), decTot, 1)  'Precio4  % Porcentaje4
                precioSinIva = acc5 / Val("1." & Replace(Replace(Format(CDbl(iva), "00.00"), ",", ""), ".", ""))
                ' The fifth percentage takes cantidad, the cost times column 23, as its base
                ' instead of the cost, so it matches the others only when column 23 holds 1.
                dbchargue.Item(18, i).Value = My_Formati(DevPorcent(cantidad, precioSinIva), decTot, 1)  'Precio5 % Porcentaje5
                ' Each percentage is read back from the cell just written and stored as 0 if
                ' negative, so none of the five is left below zero.
                If CDbl(dbchargue.Item(10, i).Value) < 0 Then dbchargue.Item(10, i).Value = 0
                If CDbl(dbchargue.Item(12, i).Value) < 0 Then dbchargue.Item(12, i).Value = 0
                'precio 3 pasa a ser estimulo_precio 3
                If CDbl(dbchargue.Item(14, i).Value) < 0 Then dbchargue.Item(14, i).Value = 0
                If CDbl(dbchargue.Item(16, i).Value) < 0 Then dbchargue.Item(16, i).Value = 0
                'precio 5 pasa a ser estimulo_precio 5
                If CDbl(dbchargue.Item(18, i).Value) < 0 Then dbchargue.Item(18, i).Value = 0
                ' Counts only rows that went through the full update.
                CambiarPrecios = CambiarPrecios + 1
            End If
            pb1.Value += 1
        Next
        ' Sets the bar full once the loop ends, including for an empty grid.
        pb1.Value = pb1.Maximum
    End Function

    ''' <summary>
    ''' Follows the same row walk as CambiarPrecios, but the chosen value is replaced by ab instead
    ''' of shifted, so there is no add or subtract flag. lcacc keeps the same meanings, and the
    ''' return value counts the checked rows updated.
    ''' </summary>
    Public Function EstablecePrecios(ByVal ab As Double, ByVal lcacc As Integer) As Integer
        EstablecePrecios = 0
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        Dim preciocosto, cantidad, iva, acc1, acc2, acc3, acc4, acc5 As Double
        Dim em, dp, nml, dplical, nob As Double
        For i As Integer = 0 To dbchargue.RowCount - 1
            If CBool(dbchargue.Item(0, i).Value) = True Then
                ' Same tax lookup as in CambiarPrecios: only the first three names give a nonzero
                ' rate.
                If yesIva = True Then
                    If dbchargue.Item(4, i).Value = DevTaxNameSTR(1) Then
                        iva = Iva1
                    Else
                        If dbchargue.Item(4, i).Value = DevTaxNameSTR(2) Then
                            iva = Iva2
                        Else
                            If dbchargue.Item(4, i).Value = DevTaxNameSTR(3) Then
                                iva = Iva3
                            Else
                                If dbchargue.Item(4, i).Value = DevTaxNameSTR(4) Then
                                    iva = 0
                                Else
                                    iva = 0
                                End If
                            End If
                        End If
                    End If
                Else
                    iva = 0
                End If
                ' Same guards: a missing or non-positive list price falls back to the cost in
                ' column 8, and bad percentages become 0.
                If Not IsNumeric(dbchargue.Item(5, i).Value) Then dbchargue.Item(5, i).Value = 0
                If CDbl(dbchargue.Item(5, i).Value) <= 0 Then dbchargue.Item(5, i).Value = dbchargue.Item(8, i).Value
                nml = CDbl(dbchargue.Item(5, i).Value)
                If Not IsNumeric(dbchargue.Item(6, i).Value) Then dbchargue.Item(6, i).Value = 0
                dplical = CDbl(dbchargue.Item(6, i).Value)
                If Not IsNumeric(dbchargue.Item(7, i).Value) Then dbchargue.Item(7, i).Value = 0
                nob = CDbl(dbchargue.Item(7, i).Value)
                dp = CDbl(My_Formati(nml * dplical / 100, decTot, 0))
                em = CDbl(My_Formati(nml * nob / 100, decTot, 0))
                preciocosto = CDbl(My_Formati(nml + dp + em, decTot, 0))
                ' Column 23 must hold a number here too, since it is converted without a check.
                cantidad = preciocosto * CDbl(dbchargue.Item(23, i).Value)
                Dim precioSinIva As Double
                'VARIABLES NUEVA ESTRUCTURA
                acc1 = CDbl(Format(CDbl(dbchargue.Item(9, i).Value), "0.00"))
                acc2 = CDbl(Format(CDbl(dbchargue.Item(11, i).Value), "0.00"))
                acc3 = CDbl(Format(CDbl(dbchargue.Item(13, i).Value), "0.00"))
                acc4 = CDbl(Format(CDbl(dbchargue.Item(15, i).Value), "0.00"))
                acc5 = CDbl(Format(CDbl(dbchargue.Item(17, i).Value), "0.00"))
                ' With lcacc 0 every price becomes ab after My_Formati: ab 50 sets all five to 50
                ' whatever they held, and the list price and cost are untouched.
                If lcacc = 0 Then 'Costo
                    acc1 = CDbl(My_Formati(ab, decTot, 0))
                    acc2 = CDbl(My_Formati(ab, decTot, 0))
                    acc3 = CDbl(My_Formati(ab, decTot, 0))
                    acc4 = CDbl(My_Formati(ab, decTot, 0))
                    acc5 = CDbl(My_Formati(ab, decTot, 0))
                Else
                    If lcacc = 1 Then 'ValorPrecio1
                        ' Setting the list price rebuilds the cost from it: ab 200 with 10 and 5
                        ' in columns 6 and 7 gives dp 20, em 10 and a cost of 230.
                        nml = CDbl(My_Formati(ab, decTot, 0))
                        dp = CDbl(My_Formati(nml * dplical / 100, decTot, 0))
                        em = CDbl(My_Formati(nml * nob / 100, decTot, 0))
                        preciocosto = CDbl(My_Formati(nml + dp + em, decTot, 0))
                        cantidad = preciocosto * CDbl(dbchargue.Item(23, i).Value)
                    Else
                        ' Values 2 to 6 overwrite just one price each; any other value leaves all
                        ' prices as read.
                        If lcacc = 2 Then 'Precio1
                            acc1 = CDbl(My_Formati(ab, decTot, 0))
                        Else
                            If lcacc = 3 Then  'Precio2
                                acc2 = CDbl(My_Formati(ab, decTot, 0))
                            Else
                                If lcacc = 4 Then  'Precio3
                                    acc3 = CDbl(My_Formati(ab, decTot, 0))
                                Else
                                    If lcacc = 5 Then  'Precio4
                                        acc4 = CDbl(My_Formati(ab, decTot, 0))
                                    Else
                                        If lcacc = 6 Then  'Precio5
                                            acc5 = CDbl(My_Formati(ab, decTot, 0))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Values are written back through My_Formati mode 1 in the same columns
                ' CambiarPrecios uses.
                dbchargue.Item(5, i).Value = My_Formati(nml, decTot, 1) 'NUEVO  PRECIO LISTA
                dbchargue.Item(8, i).Value = My_Formati(preciocosto, decTot, 1) 'NUEVO  PRECIO COSTO
                dbchargue.Item(9, i).Value = My_Formati(acc1, decTot, 1)
                dbchargue.Item(11, i).Value = My_Formati(acc2, decTot, 1)
                dbchargue.Item(13, i).Value = My_Formati(acc3, decTot, 1)
                dbchargue.Item(15, i).Value = My_Formati(acc4, decTot, 1)
                dbchargue.Item(17, i).Value = My_Formati(acc5, decTot, 1)
                ' Tax removal and the percentage columns repeat CambiarPrecios step for step with
                ' no shared helper, so a change to one needs the same change in the other to keep
                ' results alike.
                precioSinIva = acc1 / Val("1." & Replace(Replace(Format(CDbl(iva), "00.00"), ",", ""), ".", ""))
                dbchargue.Item(10, i).Value = My_Formati(DevPorcent(preciocosto, precioSinIva), decTot, 1) '% Porcentaje1
                precioSinIva = acc2 / Val("1." & Replace(Replace(Format(CDbl(iva), "00.00"), ",", ""), ".", ""))
                dbchargue.Item(12, i).Value = My_Formati(DevPorcent(preciocosto, precioSinIva), decTot, 1)  'Precio 2        % Porcentaje2
                precioSinIva = acc3 / Val("1." & Replace(Replace(Format(CDbl(iva), "00.00"), ",", ""), ".", ""))
                dbchargue.Item(14, i).Value = My_Formati(DevPorcent(preciocosto, precioSinIva), decTot, 1)  'Precio 3 % Porcentaje3
                precioSinIva = acc4 / Val("1." & Replace(Replace(Format(CDbl(iva), "00.00"), ",", ""), ".", ""))
                dbchargue.Item(16, i).Value = My_Formati(DevPorcent(preciocosto, precioSinIva), decTot, 1)  'Precio4  % Porcentaje4
                precioSinIva = acc5 / Val("1." & Replace(Replace(Format(CDbl(iva), "00.00"), ",", ""), ".", ""))
                ' As in CambiarPrecios, the fifth percentage is based on cantidad instead of the
                ' cost.
                dbchargue.Item(18, i).Value = My_Formati(DevPorcent(cantidad, precioSinIva), decTot, 1)  'Precio5 % Porcentaje5
                ' Negative percentages are stored as 0 after being read back from the cells.
                If CDbl(dbchargue.Item(10, i).Value) < 0 Then dbchargue.Item(10, i).Value = 0
                If CDbl(dbchargue.Item(12, i).Value) < 0 Then dbchargue.Item(12, i).Value = 0
                'precio 3 pasa a ser estimulo_precio 3
                If CDbl(dbchargue.Item(14, i).Value) < 0 Then dbchargue.Item(14, i).Value = 0
                If CDbl(dbchargue.Item(16, i).Value) < 0 Then dbchargue.Item(16, i).Value = 0
                'precio 5 pasa a ser estimulo_precio 5
                If CDbl(dbchargue.Item(18, i).Value) < 0 Then dbchargue.Item(18, i).Value = 0
                ' Incremented only for checked rows, so the result can be lower than the row
                ' count.
                EstablecePrecios = EstablecePrecios + 1
            End If
            ' Advances for every row, keeping Value within the Maximum set before the loop.
            pb1.Value += 1
        Next
        ' Leaves the bar full when the function returns.
        pb1.Value = pb1.Maximum
    End Function

End Class
