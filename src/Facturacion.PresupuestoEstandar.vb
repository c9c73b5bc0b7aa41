' Draws one page of a quote (presupuesto) as a PrintPage handler, so the print engine calls it
' again for every page while HasMorePages is True. It prints a header through TituloFactura, then
' the date, the customer block, column headings chosen by Plt_Opciones flags and a light-gray
' watermark. It then prints rows of the Objtt grid. Position and progress live in class fields:
' ItemsImpresos holds the next grid row across pages, and ItemsActuales counts lines used on the
' current page against MaxItems. When the row index passes MaximoTotal, the totals block and
' footer are drawn and the counters are reset; otherwise the page ends and another is requested.
Imports System.Drawing.Printing

Partial Public Class Facturacion

    ''' <summary>
    ''' Reads and writes the shared fields Cory, CorX, ItemsImpresos, ItemsActuales and
    ''' LocalVmoneda1, so the values left by one call carry into the next page's call.
    ''' </summary>
    Private Sub ElpresuPuesto(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim FmtBotton As New StringFormat()
        Dim fuente As Font = New Font("Arial", 8, FontStyle.Bold)
        ' Vertical step for header lines, derived from the header font size in Plt_Opciones(47),
        ' e.g. size 9 gives a 17-unit step.
        Dim CorYdespacho As Integer = Plt_Opciones(47) + 8
        ' Row height for item lines, from the row font size in Plt_Opciones(48), e.g. size 8 gives
        ' 15; wrapped description and lot lines use the same step.
        Dim SaltoOp As Integer = Plt_Opciones(48) + 7

        Dim Fmt As New StringFormat(StringFormatFlags.NoClip)
        Fmt.Alignment = StringAlignment.Near
        FmtBotton.Alignment = StringAlignment.Far

        ' The top margin is stored in steps of 20, e.g. an option value of 3 starts drawing at 60.
        Cory = Plt_Opciones(17) * 20 'margen Superior
        CorX = ev.MarginBounds.Left - 70   'Margen Izquierdo

        ' TituloFactura draws the heading and returns the Y position where the rest of the page
        ' continues.
        Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, Val(Plt_Opciones(9)), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Val(Plt_Opciones(44)))
        ' With FmtBotton (Far alignment), the X given is the right edge, so this text ends at
        ' Plt_Opciones(23).
        If Plt_Opciones(8) = 1 Then
            Cory += CorYdespacho
            fuente = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawString("Presupuesto  " & PedNum1, fuente, Brushes.Black, Plt_Opciones(23), Cory, FmtBotton)
        End If

        Cory += CorYdespacho
        fuente = New Font("Arial", CType(Val(Plt_Opciones(47)), Integer), FontStyle.Regular)
        ev.Graphics.DrawString("Fecha: " & FechaEmite1.ToString, fuente, Brushes.Black, Plt_Opciones(23), Cory, FmtBotton)

        Cory += CorYdespacho
        Dim CoryCliente1 As Integer = Cory
        Dim CoryCliente2 As Integer = Cory
        Cory += 2
        ' Labels are right-aligned ending at column +75, and values are left-aligned from +80,
        ' leaving a 5-unit gap; the following customer lines repeat this pattern.
        ev.Graphics.DrawString(ClienteSTR.ToString, New Font("Arial", CType(Val(Plt_Opciones(47)), Integer), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 75, Cory, FmtBotton)
        ev.Graphics.DrawString(clinti1.ToString, New Font("Arial", CType(Val(Plt_Opciones(47)), Integer) + 1, FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 80, Cory)
        Cory += 15
        ev.Graphics.DrawString(IDpais.ToString, New Font("Arial", CType(Val(Plt_Opciones(47)) + 3, Integer), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 75, Cory, FmtBotton)
        ev.Graphics.DrawString(cii1.ToString, New Font("Arial", CType(Val(Plt_Opciones(47)), Integer) + 1, FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 80, Cory)
        If vendedor1.ToString <> Nothing Then
            ev.Graphics.DrawString("Vendedor:", New Font("Arial", CType(Val(Plt_Opciones(47)), Integer), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 325, Cory, FmtBotton)
            ev.Graphics.DrawString(vendedor1.ToString, New Font("Arial", CType(Val(Plt_Opciones(47)), Integer), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 330, Cory)
        End If
        Cory += 19
        ev.Graphics.DrawString("Dirección:", New Font("Arial", CType(Val(Plt_Opciones(47)) - 1, Integer), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 75, Cory, FmtBotton)
        ' The address box runs from the value column to the right edge Plt_Opciones(23) and is
        ' twice the header font size tall, so a long address wraps inside it instead of running
        ' off the page.
        Dim RecDir As New Rectangle(Plt_Opciones(22) + 80, Cory, CType(Val(Plt_Opciones(23)) - Val(Plt_Opciones(22) + 80), Integer), CType(Val(Plt_Opciones(47)) * 2, Integer))
        ev.Graphics.DrawString(diri1.ToString, New Font("Arial", CType(Val(Plt_Opciones(47)) - 1, Integer), FontStyle.Regular), Brushes.Black, RecDir, Fmt)

        Cory += 20
        ev.Graphics.DrawString("Teléfono:", New Font("Arial", CType(Val(Plt_Opciones(47)) - 1, Integer), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 75, Cory, FmtBotton)
        ev.Graphics.DrawString(tili1.ToString, New Font("Arial", CType(Val(Plt_Opciones(47)) - 1, Integer), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 80, Cory)

        Cory += 5
        'Ordenes 

        Cory += 16 * Plt_Opciones(18)
        ' Together with the line above, each unit of Plt_Opciones(18) adds 16 plus CorYdespacho of
        ' blank space, e.g. 2 units with a step of 17 add 66 before the column headings.
        Cory += CorYdespacho * Plt_Opciones(18)

        fuente = New Font("Arial", Plt_Opciones(48), FontStyle.Bold)
        ev.Graphics.DrawString("Cantidad", fuente, Brushes.Black, Plt_Opciones(33), Cory, FmtBotton)
        If Plt_Opciones(27) = 1 Then ev.Graphics.DrawString("Código", fuente, Brushes.Black, Plt_Opciones(34), Cory)
        ev.Graphics.DrawString("Descripción", fuente, Brushes.Black, Plt_Opciones(35), Cory)
        If Plt_Opciones(29) = 1 Then ev.Graphics.DrawString(GarantiaCampo.ToString, fuente, Brushes.Black, Plt_Opciones(36), Cory)
        If Plt_Opciones(30) = 1 Then ev.Graphics.DrawString("Precio " & MonedaSe.ToString, fuente, Brushes.Black, Plt_Opciones(37), Cory, FmtBotton)
        If Plt_Opciones(50) = 1 Then ev.Graphics.DrawString("Descuento", fuente, Brushes.Black, Plt_Opciones(51), Cory, FmtBotton)

        ' The two extra price columns in Monex1 and Monex2 appear only when the document currency
        ' equals Mone; the same test gates the values in each row.
        If MonedaSe.ToString = Mone.ToString Then
            If Plt_Opciones(12) = 1 Then ev.Graphics.DrawString("Precio " & Monex1.ToString, fuente, Brushes.Black, Plt_Opciones(14), Cory, FmtBotton)
            If Plt_Opciones(13) = 1 Then ev.Graphics.DrawString("Precio " & Monex2.ToString, fuente, Brushes.Black, Plt_Opciones(15), Cory, FmtBotton)
        End If

        If Plt_Opciones(31) = 1 Then ev.Graphics.DrawString("Sub Total " & MonedaSe.ToString, fuente, Brushes.Black, Plt_Opciones(38), Cory, FmtBotton)
        If Plt_Opciones(32) = 1 Then ev.Graphics.DrawString(IVApais.ToString, fuente, Brushes.Black, Plt_Opciones(39), Cory, FmtBotton)
        Cory += 15
        ' The watermark sits at a fixed page position rather than following Cory, and it is drawn
        ' before the rows so that item text is painted over it.
        Dim RecMSG As New Rectangle(70, 500, ev.MarginBounds.Width + 100, 50)
        ev.Graphics.DrawString("PRESUPUESTO NO VÁLIDO COMO FACTURA - SIN DERECHO A CREDITO FISCAL", New Font("Arial", 20, FontStyle.Bold), Brushes.LightGray, RecMSG, Fmt)

        ' MaxItems is the line budget per page; each row uses one line, plus one for a wrapped
        ' description and one for a lot line.
        While ItemsActuales < MaxItems
            ' MaximoTotal acts as the index of the last row, so passing it means every row has
            ' been printed and the loop ends before the page is full.
            If ItemsImpresos > MaximoTotal Then
                Exit While
            End If
            fuente = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)
            ' Rows whose quantity (column 0) is zero or negative get no quantity, prices, subtotal
            ' or tax, only code, description, warranty and lot text.
            If CType(Objtt(0, ItemsImpresos).Value, Double) > 0 Then
                Dim algo = ""
                ' With Plt_Opciones(49) on, the quantity is followed by column 7, or by column 9
                ' when column 10 is greater than 1.
                If Plt_Opciones(49) = 1 Then
                    algo = "  " & Objtt(7, ItemsImpresos).Value
                    If Val(Objtt(10, ItemsImpresos).Value) > 1 Then
                        algo = "  " & Objtt(9, ItemsImpresos).Value
                    End If
                End If
                ev.Graphics.DrawString(Objtt(0, ItemsImpresos).Value & algo, fuente, Brushes.Black, Plt_Opciones(33), Cory, FmtBotton)
            End If

            ' The code column is cut to 15 characters so it does not run into the description.
            If Plt_Opciones(27) = 1 Then ev.Graphics.DrawString(Left(Objtt(1, ItemsImpresos).Value, 15), fuente, Brushes.Black, Plt_Opciones(34), Cory)
            Dim SerLot As String = ""
            If Plt_Opciones(10) = 1 Then
                If CType(Objtt(14, ItemsImpresos).Value, String) <> "" And CType(Objtt(15, ItemsImpresos).Value, String) <> "" Then
                    SerLot = "Lote # " & Objtt(14, ItemsImpresos).Value & "-" & Objtt(15, ItemsImpresos).Value
                End If
            End If
            Dim Productos As String = ""
            ' The prefix becomes part of the description, so it counts toward the wrap length
            ' below.
            If Ltrue = False And LdemoX <> 2 Then Productos = "VERSIÓN DEMOSTRATIVA "
            Dim Productosm As String = Productos & Objtt(2, ItemsImpresos).Value
            ' Replace is case-sensitive, so only "total" and "TOTAL" are changed, on both lines.
            ev.Graphics.DrawString(Left(Productosm.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42)), fuente, Brushes.Black, Plt_Opciones(35), Cory)

            ' Plt_Opciones(42) is the characters per description line. For example, with 40 and a
            ' 70-character text, the first line shows 1–40 and this line shows 41–80, so
            ' everything fits; text past twice the width is not printed. The replacements keep the
            ' length unchanged, so the cut points match the length test.
            If Productosm.Length > Plt_Opciones(42) Then
                ItemsActuales += 1
                Cory += (SaltoOp)
                ev.Graphics.DrawString(Mid(Productosm.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42) + 1, Plt_Opciones(42)), fuente, Brushes.Black, Plt_Opciones(35), Cory)
            End If

            ' Column 11 is printed in the same column as the GarantiaCampo heading when
            ' Plt_Opciones(29) is on.
            If Plt_Opciones(29) = 1 Then ev.Graphics.DrawString(CType(Objtt(11, ItemsImpresos).Value, String), fuente, Brushes.Black, Plt_Opciones(36), Cory)
            If CType(Objtt(0, ItemsImpresos).Value, Double) > 0 Then
                ' PriceCXU starts as the undiscounted unit price, and TotP as the row total from
                ' column 5; both are replaced only when a discount applies.
                Dim PriceSin As Double = CType(Objtt(4, ItemsImpresos).Value, Double)
                Dim PriceCXU As Double = PriceSin
                Dim TotP As Double = CType(Objtt(5, ItemsImpresos).Value, Double)

                If Plt_Opciones(30) = 1 Then ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, PriceSin, MonedaSe.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(37), Cory, FmtBotton)

                ' The IsNumeric check keeps the conversion to Double from failing when column 16
                ' is empty or text.
                If IsNumeric(Objtt(16, ItemsImpresos).Value) Then
                    If (Plt_Opciones(50) = 1 And CType(Objtt(16, ItemsImpresos).Value, Double) > 0) Then
                        Dim DescU As Double = Objtt(16, ItemsImpresos).Value
                        ' Example: unit price 200 with a 10 percent discount gives DescDD 20 and
                        ' PriceCXU 180; a quantity of 3 then gives TotP 540.
                        Dim DescDD As Double = My_Formati((PriceSin * DescU / 100), decTot, 0)
                        PriceCXU = My_Formati(PriceSin - DescDD, decTot, 0)

                        Dim DescXX As String = My_Formati(Objtt(16, ItemsImpresos).Value, decTot, 1) & "%   " & My_Formati(LTmonedaCH(LocalVmoneda1, PriceCXU, MonedaSe.ToString), decTot, 1)
                        TotP = My_Formati(PriceCXU * CType(Objtt(0, ItemsImpresos).Value, Double), decTot, 0)
                        ' The discount text uses a smaller font, Plt_Opciones(48)/2 + 2. Size 8
                        ' gives 6; size 9 gives 4.5, which CType rounds to the even value 4, so
                        ' also 6. The smaller font stays in effect for the converted-currency
                        ' amounts until the font is reset before the subtotal.
                        fuente = New Font("Arial", CType(Val(Plt_Opciones(48)) / 2, Integer) + 2, FontStyle.Regular)
                        ev.Graphics.DrawString(DescXX, fuente, Brushes.Black, Plt_Opciones(51), Cory, FmtBotton)
                    End If
                End If

                If MonedaSe.ToString = Mone.ToString Then
                    ' Converted amounts use the discounted unit price and the collection rate that
                    ' DevMonedaValorcambioDeCobroDBL returns for each currency.
                    If Plt_Opciones(12) = 1 Then ev.Graphics.DrawString(My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex1.ToString), PriceCXU, Monex1.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(14), Cory, FmtBotton)
                    If Plt_Opciones(13) = 1 Then ev.Graphics.DrawString(My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex2.ToString), PriceCXU, Monex2.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(15), Cory, FmtBotton)
                End If
                fuente = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)
                If Plt_Opciones(31) = 1 Then ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, TotP, MonedaSe.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(38), Cory, FmtBotton)
            End If
            If Plt_Opciones(32) = 1 Then
                If CType(Objtt(0, ItemsImpresos).Value, Double) > 0 Then
                    ' A tax rate above zero is printed as a number; otherwise the row is marked
                    ' "(E)".
                    Dim TaxP As Double = DevTaxNowValorDbl(Objtt(6, ItemsImpresos).Value)
                    Dim NomTax1 As String = "(E)"
                    If TaxP > 0 Then
                        NomTax1 = My_Formati(TaxP, decTot, 0)
                    End If
                    ev.Graphics.DrawString(NomTax1, fuente, Brushes.Black, Plt_Opciones(39), Cory, FmtBotton)
                End If
            End If
            ' The lot line takes its own row and counts against the page's line budget.
            If SerLot <> "" Then
                Cory += SaltoOp
                ev.Graphics.DrawString(Left(SerLot, 90), fuente, Brushes.Black, Plt_Opciones(35), Cory)
                ItemsActuales += 1
            End If
            ' ItemsImpresos moves to the next grid row and survives across pages, while
            ' ItemsActuales counts lines on this page only.
            ItemsImpresos += 1
            ItemsActuales += 1
            Cory += SaltoOp
        End While

        ' True once the last row is printed, so this page also gets the totals and footer.
        If ItemsImpresos > MaximoTotal Then
            ' Pads the space left by unused lines so totals land near the same height on every
            ' page, e.g. MaxItems 30 with 12 used adds 270.
            Cory += Math.Max(0, MaxItems - ItemsActuales) * 15
            Cory += 20
            If Plt_Opciones(4) = 1 Then
                ev.Graphics.DrawString("Total Items " + CType(ItemsImpresos, String), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
                Cory += 20
            End If

            ' CoryI lets the retention lines stack in the left column beside the totals without
            ' pushing the totals down, since both start at the same Cory.
            Dim CoryI As Integer = Cory
            ' The retention lines and the whole totals and exchange-rate block print only with
            ' Plt_Opciones(55) on; the amount in words, messages and barcode below do not depend
            ' on it.
            If Plt_Opciones(55) = 1 Then
                If RetIva > 0 Then
                    ev.Graphics.DrawString("Total Monto " & IVApais.ToString & " a Retener (75%) " & MonedaSe.ToString & "   " & My_Formati(RetIva, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), CoryI)
                    CoryI += 18
                End If
                If RetIslr > 0 Then
                    ev.Graphics.DrawString("Total Monto ISLR a Retener " & MonedaSe.ToString & "   " & My_Formati(RetIslr, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), CoryI)
                    CoryI += 18
                End If

                ev.Graphics.DrawString("SUB TOTAL ", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(My_Formati(montoSub, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, FmtBotton)
                Cory += 20

                If Tot_Desc1 > 0 Then
                    fuente = New Font("Arial", CType(Val(Plt_Opciones(53)), Integer), FontStyle.Regular)
                    ev.Graphics.DrawString("DESCUENTOS " & prdes1 & " % ", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente = New Font("Arial", CType(Val(Plt_Opciones(53)), Integer), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, FmtBotton)
                    Cory += 20
                End If
                If Tot_Recargo1 > 0 Then
                    fuente = New Font("Arial", CType(Val(Plt_Opciones(53)), Integer), FontStyle.Regular)
                    ev.Graphics.DrawString("RECARGOS " & prRec1 & " % ", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente = New Font("Arial", CType(Val(Plt_Opciones(53)), Integer), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, FmtBotton)
                    Cory += 20
                End If
                ev.Graphics.DrawString("TOTAL EXENTO ", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(My_Formati(Be, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, FmtBotton)
                Cory += 20
                ' The first tax rate line always prints, even at zero; the next two rates print
                ' only when their base is above zero.
                ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " % Sobre B.I. " & My_Formati(B1, decTot, 1), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(My_Formati(I1, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, FmtBotton)
                Cory += 20

                If B2 > 0 Then
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " % Sobre B.I. " & My_Formati(B2, decTot, 1), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(My_Formati(I2, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, FmtBotton)
                    Cory += 20
                End If
                If B3 > 0 Then
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " % Sobre B.I. " & My_Formati(B3, decTot, 1), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(My_Formati(I3, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, FmtBotton)
                    Cory += 20
                End If
                ' The fourth base is printed with the name from DevTaxNameSTR(4), and no tax
                ' amount is shown for it.
                If B4 > 0 Then
                    ev.Graphics.DrawString("TOTAL " & DevTaxNameSTR(4) & " " & My_Formati(B4, decTot, 1), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                    Cory += 20
                End If
                ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString, New Font("Arial", 14, FontStyle.Bold), Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(My_Formati(MontoApagar1, decTot, 1), New Font("Arial", 14, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, FmtBotton)
                ' Plt_Opciones(60) adds blank space in steps of 20 after the grand total.
                Cory += 20 * Plt_Opciones(60)
                If Plt_Opciones(56) = 1 Then
                    Cory += 20
                    Dim RectCory As New Rectangle(CType(Plt_Opciones(24), Integer), Cory, CType(Val(Plt_Opciones(25)) + 100, Integer), 40)
                    fuente = New Font("Arial", 7, FontStyle.Regular)
                    Dim CoryMa As Double = MontoApagar1
                    Dim CoryBI As Double = B1
                    Dim CoryI1 As Double = I1
                    Dim CoryBe As Double = Be
                    Dim CoryTie As Double = LocalTaxIGTF
                    ' When the document currency differs from Mone, every figure in the
                    ' exchange-rate note is first converted with the document currency's rate.
                    If MonedaSe.ToString <> Mone.ToString Then
                        ' A zero rate is looked up and stored in the shared field, so the amount
                        ' in words below also uses the fetched rate.
                        If LocalVmoneda1 = 0 Then
                            LocalVmoneda1 = DevMonedaValorcambioDeCobroDBL(MonedaSe.ToString)
                        End If
                        CoryMa = PriceInDifMoneyUPS(MontoApagar1, LocalVmoneda1)
                        CoryBI = PriceInDifMoneyUPS(B1, LocalVmoneda1)
                        CoryI1 = PriceInDifMoneyUPS(I1, LocalVmoneda1)
                        CoryBe = PriceInDifMoneyUPS(Be, LocalVmoneda1)
                        CoryTie = PriceInDifMoneyUPS(LocalTaxIGTF, LocalVmoneda1)
                    End If
                    ev.Graphics.DrawString(ColetillaTasaCambio(CoryMa, CoryBI, CoryI1, CoryBe, CoryTie), fuente, Brushes.Black, RectCory, Fmt)
                    Cory += 20
                End If
            End If

            ' The total is formatted, then spelled out by Num2Text after the currency name.
            If Plt_Opciones(2) = 1 Then
                Cory += 10
                ev.Graphics.DrawString("Son " & MonedaSe.ToString & " " & Num2Text(My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), decTot, 0)), New Font("Arial", 10, FontStyle.Regular), Brushes.Black, Plt_Opciones(24), Cory)
            End If
            ' The quote message is split into two lines of at most 100 characters each, so any
            ' text past 200 characters is not printed.
            If mensajePre.ToString <> Nothing Then
                Cory += 20
                ev.Graphics.DrawString(Left(mensajePre.ToString, 100), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(24), Cory)
                If mensajePre.Length > 100 Then
                    Cory += 18
                    ev.Graphics.DrawString(Mid(mensajePre.ToString, 101, 100), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(24), Cory)
                End If
            End If
            If MensajeINAlldocs.ToString <> Nothing Then
                ' Long shared messages (over 100 characters) get a box two row-heights tall so
                ' they can wrap; Cory advances by the same height.
                Dim altura3 = CorYdespacho
                Cory += CorYdespacho
                If MensajeINAlldocs.ToString.Length > 100 Then
                    altura3 = (SaltoOp * 2)
                End If
                Dim RectCory As New Rectangle(CType(Plt_Opciones(24), Integer), Cory, 760, altura3)
                ev.Graphics.DrawString(MensajeINAlldocs.ToString.ToUpper, New Font("Arial", 7, FontStyle.Regular), Brushes.Black, RectCory, Fmt)
                Cory += altura3
            End If

            ' Any error while building or drawing the barcode is caught, so the page still
            ' completes without it.
            If Plt_Opciones(16) = 1 Then
                Try
                    Cory += 20
                    Dim picw As Short = 100
                    Dim pich As Short = 50
                    ' Example: with margin width 650 the offset is 650 + 60 − 50 = 660, and CorX
                    ' adds the left margin minus 70.
                    Dim DifHorizontal As Integer = CType(ev.MarginBounds.Width + 60 - (picw / 2), Integer)
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + DifHorizontal, Cory, CType(picw, Integer), CType(pich, Integer))
                    Cory += (pich)
                Catch ex As Exception
                End Try
            End If
            Cory += Val(Plt_Opciones(21)) * 20

            ' Resetting the counters makes the next print job start again from row 0.
            ItemsImpresos = 0
            ItemsActuales = 0

            CorX = 0
            Cory = 20
            ev.HasMorePages = False
        Else
            ' The page is full before the last row, so the position in the grid is kept, the line
            ' count restarts, and the engine is asked for another page.
            If Plt_Opciones(4) = 1 Then
                ev.Graphics.DrawString("Items Impresos " + CType(ItemsImpresos, String) + ",  Continua en la siguiente página ", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            End If
            ItemsActuales = 0
            Cory = 20
            ev.HasMorePages = True
        End If

    End Sub

End Class
