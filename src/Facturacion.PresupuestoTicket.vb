' Draws one page of a quote printed as a narrow receipt, and is meant to run as a PrintPage
' handler that the print framework calls once per page. Every page gets the same header: title,
' message, quote number, date, customer, seller and column headings. It then prints item rows from
' the Objtt grid, starting at the shared ItemsImpresos index, until the page is full or
' MaximoTotal is passed. On the last page it prints the totals, notes and barcode, then resets
' ItemsImpresos so the next print job starts again from the first item. Layout depends on
' TipoTicket and many numbered Plt_Opciones flags, each shown only when its value is 1, and on
' shared amount fields.
Partial Public Class Facturacion



    ''' <summary>IMPRIMIR TICKET PRESUPUESTO</summary>
    Private Sub ElPresupuestoTicket(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        ' Cory is the running vertical position, and each drawn line advances it by the font
        ' height, usually plus 2. Text is cut by character count (DiferenciaEnteros) instead of
        ' measured width, so long fields are truncated or split with Left and Mid.
        Dim Letra = "Arial"
        Dim Fuente As New Font(Letra, 8, FontStyle.Bold)
        Dim der As System.Drawing.StringFormat = New StringFormat
        Dim Centrado As System.Drawing.StringFormat = New StringFormat(StringFormatFlags.NoClip)
        Dim Izquierda As System.Drawing.StringFormat = New StringFormat(StringFormatFlags.NoClip)
        Centrado.Alignment = StringAlignment.Center
        Izquierda.Alignment = StringAlignment.Near
        der.Alignment = StringAlignment.Far
        ' The top offset is option 17 times 20, so a value of 3 starts drawing at 60. The same
        ' offset is used again when a new page is requested.
        Cory = (Plt_Opciones(17) * 20)
        CorX = 0
        Dim DiferenciaEnteros = 40
        Dim MaximoAncho = 280
        ' TipoTicket 0 gives a 280-wide ticket with 40 characters per line, and 1 gives 190 wide
        ' with 30. Any other value keeps the 280/40 defaults set just above.
        If TipoTicket = 0 Then
            MaximoAncho = 280
            DiferenciaEnteros = 40
        ElseIf TipoTicket = 1 Then
            MaximoAncho = 190
            DiferenciaEnteros = 30
        End If
        If Plt_Opciones(3) = 1 Then
            ' TituloFacturaTicket_Best draws the title block and returns the new vertical
            ' position. Option 44 is passed to it as a Byte.
            Cory = TituloFacturaTicket_Best(ev, Cory, CorX, DiferenciaEnteros, MaximoAncho, CByte(Val(Plt_Opciones(44))))
        End If
        ' Only a message of two or more characters is printed. Its line count is estimated so the
        ' centred wrapping rectangle is tall enough.
        If mensajeNuevo1.Length > 1 Then
            Dim von As Integer = Len(mensajeNuevo1.ToString())
            Dim Longitud_Char, Longitud_char1 As Integer
            For i As Integer = 0 To von
                If Longitud_Char = DiferenciaEnteros Or i = mensajeNuevo1.ToString().Length Then
                    Longitud_char1 += 1
                    Longitud_Char = 0
                Else
                    Longitud_Char += 1

                End If
            Next
            Longitud_char1 += 1
            Fuente = New Font("Arial", 9, FontStyle.Regular)
            Dim rect2 As New Rectangle(CorX, Cory, MaximoAncho, CInt(Longitud_char1 * Fuente.GetHeight(ev.Graphics)))
            ev.Graphics.DrawString(mensajeNuevo1.ToString(), Fuente, Brushes.Black, rect2, Centrado)
            Cory += Longitud_char1 * Fuente.GetHeight(ev.Graphics)

        End If

        Fuente = New Font(Letra, 9, FontStyle.Bold)

        Dim CodigoDolares As String = ""
        If Plt_Opciones(11) = 1 Then
            CodigoDolares = Plt_Datos(1)
        End If

        If Plt_Opciones(8) = 1 Then
            ' The quote number is right-aligned at MaximoAncho using the Far-aligned format.
            ev.Graphics.DrawString(Strings.Left("Presupuesto  " & PedNum1, DiferenciaEnteros), Fuente, Brushes.Black, MaximoAncho, Cory, der)
        End If

        Cory += Fuente.GetHeight(ev.Graphics) + 2


        Fuente = New Font(Letra, 8, FontStyle.Regular)
        ev.Graphics.DrawString(Strings.Left("Fecha: " + FechaEmite1.ToString(), DiferenciaEnteros), Fuente, Brushes.Black, MaximoAncho, Cory, der)
        Cory += Fuente.GetHeight(ev.Graphics) + 2
        ' In Visual Basic, comparing a string with Nothing treats Nothing as an empty string, so
        ' this block runs only when a customer name is present.
        If clinti1.ToString() <> Nothing Then
            Fuente = New Font(Letra, 7, FontStyle.Bold)
            ev.Graphics.DrawString(Strings.Left(ClienteSTR.ToString, DiferenciaEnteros), Fuente, Brushes.Black, 0, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 2
            Fuente = New Font(Letra, 8, FontStyle.Regular)
            ev.Graphics.DrawString(Strings.Left(clinti1.ToString.ToUpper, DiferenciaEnteros), Fuente, Brushes.Black, 0, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 2
            ' IDpais and the upper-cased city share one line.
            ev.Graphics.DrawString(Strings.Left(IDpais.ToString + " " + cii1.ToString.ToUpper, DiferenciaEnteros), Fuente, Brushes.Black, 0, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 2
            If diri1.ToString() <> Nothing Then
                Fuente = New Font(Letra, 7, FontStyle.Regular)
                ev.Graphics.DrawString(Strings.Left("Dirección: " + diri1.ToString(), DiferenciaEnteros), Fuente, Brushes.Black, 0, Cory)
                Cory += Fuente.GetHeight(ev.Graphics) + 2
                ' The "Dirección: " prefix takes 11 characters, so the first line holds
                ' DiferenciaEnteros - 11 characters of the address. With 40, the first 29
                ' characters fit, and Mid continues at character 30 for up to 40 more.
                If Len(diri1.ToString()) > (DiferenciaEnteros - 11) Then
                    ev.Graphics.DrawString(Mid(diri1.ToString(), DiferenciaEnteros - 10, DiferenciaEnteros), Fuente, Brushes.Black, 0, Cory)
                    Cory += Fuente.GetHeight(ev.Graphics)
                End If
            End If

            If tili1.ToString <> Nothing Then
                Fuente = New Font(Letra, 8, FontStyle.Regular)
                ev.Graphics.DrawString(Strings.Left("Teléfono: " + tili1.ToString(), DiferenciaEnteros), Fuente, Brushes.Black, 0, Cory)
                Cory += Fuente.GetHeight(ev.Graphics) + 2
            End If
        End If
        Fuente = New Font(Letra, 8, FontStyle.Regular)
        If vendedor1.ToString() <> Nothing And Plt_Opciones(5) = 1 Then
            ev.Graphics.DrawString(Strings.Left("Vendedor: " + vendedor1.ToString(), DiferenciaEnteros), Fuente, Brushes.Black, 0, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 2
        End If

        ' The column header sits between two horizontal rules. The price heading on the right
        ' appears only with option 31, matching the per-item amount drawn later.
        ev.Graphics.DrawLine(Pens.Black, 0, Cory, MaximoAncho, Cory)
        Dim rect1 As New Rectangle(0, Cory, MaximoAncho, 5)
        Fuente = New Font(Letra, 7, FontStyle.Bold)
        Dim TXTDescripcion As String = "Descripción"


        ev.Graphics.DrawString(TXTDescripcion, Fuente, Brushes.Black, 0, Cory)
        If Plt_Opciones(31) = 1 Then
            ev.Graphics.DrawString("PRECIOS " + MonedaSe.ToString, Fuente, Brushes.Black, MaximoAncho, Cory, der)
        End If
        Cory += Fuente.GetHeight(ev.Graphics)
        Fuente = New Font(Letra, 8, FontStyle.Regular)
        ev.Graphics.DrawLine(Pens.Black, 0, Cory, MaximoAncho, Cory)
        Cory += 2

        ' ItemsImpresos persists between calls, so each page resumes where the previous one
        ' stopped. At least one item is drawn per page while any remain, because the bottom margin
        ' is checked only after an item.
        Do While ItemsImpresos <= MaximoTotal
            Dim MLoteLinea As String = ""
            ' A lot line is built only when option 10 is set and both grid columns 14 and 15 hold
            ' text.
            If Plt_Opciones(10) = 1 Then
                If CStr(Objtt(14, ItemsImpresos).Value) <> "" And CStr(Objtt(15, ItemsImpresos).Value) <> "" Then
                    MLoteLinea = "Lote # " & Objtt(14, ItemsImpresos).Value & "-" & Objtt(15, ItemsImpresos).Value
                End If
            End If

            Dim Codigo As String = ""
            ' With option 27, the value in grid column 1 and a space are put in front of the
            ' description.
            If Plt_Opciones(27) = 1 Then
                Codigo = Objtt(1, ItemsImpresos).Value & " "
            End If
            Dim Descripcion As String = Codigo & Objtt(2, ItemsImpresos).Value
            Dim Precio As Double = Objtt(4, ItemsImpresos).Value
            ' The first item line joins grid columns 0 and 6 with the unit price from column 4.
            ' The price is converted by LTmonedaCH with LocalVmoneda1 into the selected currency
            ' and formatted by My_Formati with decTot.
            Dim SaleConcatenado As String = " " & Objtt(0, ItemsImpresos).Value & " " & Objtt(6, ItemsImpresos).Value & " X  " & MonedaSe.ToString & " " & My_Formati(LTmonedaCH(LocalVmoneda1, Precio, MonedaSe.ToString), decTot, 1)
            ev.Graphics.DrawString(SaleConcatenado, Fuente, Brushes.Black, 0, Cory)
            Cory += Fuente.GetHeight(ev.Graphics)
            ' Unit prices in the two alternate currencies Monex1 and Monex2 are printed only when
            ' the selected currency equals Mone. Each uses the exchange rate that
            ' DevMonedaValorcambioDeCobroDBL returns for that currency.
            If MonedaSe.ToString = Mone.ToString Then
                If Plt_Opciones(12) = 1 Then
                    Dim x10 As String = "Precio Unitario en " + Monex1.ToString + " " + My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex1.ToString), Precio, Monex1.ToString), decTot, 1)
                    ev.Graphics.DrawString(x10, Fuente, Brushes.Black, 0, Cory)
                    Cory += Fuente.GetHeight(ev.Graphics)
                End If
                If Plt_Opciones(13) = 1 Then
                    Dim x11 As String = "Precio Unitario en " + Monex2.ToString + " " + My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex2.ToString), Precio, Monex2.ToString), decTot, 1)
                    ev.Graphics.DrawString(x11, Fuente, Brushes.Black, 0, Cory)
                    Cory += Fuente.GetHeight(ev.Graphics)
                End If
            End If
            ' 14 characters are kept free for the right-aligned amount. The description field is
            ' 26 characters on a 40-character ticket and 16 on a 30-character one. It is padded
            ' with spaces and cut to that width.
            Dim LargoDescripcion As Int16 = DiferenciaEnteros - 14
            Dim Descrip1 As String = Strings.Left(Descripcion + Space(LargoDescripcion), LargoDescripcion)
            ev.Graphics.DrawString(Descrip1, Fuente, Brushes.Black, 0, Cory)
            If Plt_Opciones(31) = 1 Then
                Dim Xede As String = My_Formati(LTmonedaCH(LocalVmoneda1, CDbl(Objtt(5, ItemsImpresos).Value), MonedaSe.ToString), decTot, 1)
                ev.Graphics.DrawString(Xede, Fuente, Brushes.Black, MaximoAncho, Cory, der)
            End If
            ' A longer description continues on one more line from the next character, for up to
            ' DiferenciaEnteros characters. Anything beyond that is not printed. For example, a
            ' 70-character description on a 40-wide ticket shows characters 27 to 66.
            If Descripcion.Length > LargoDescripcion Then
                Cory += Fuente.GetHeight(ev.Graphics)
                ev.Graphics.DrawString(Mid(Descripcion, LargoDescripcion + 1, DiferenciaEnteros), Fuente, Brushes.Black, 0, Cory)
            End If
            If MLoteLinea <> "" Then
                Cory += Fuente.GetHeight(ev.Graphics)
                ev.Graphics.DrawString(Strings.Left(MLoteLinea, DiferenciaEnteros), Fuente, Brushes.Black, 0, Cory)
                ' ItemsActuales is a shared counter increased once per printed lot line; this
                ' method never reads it.
                ItemsActuales += 1
            End If
            ' The discount line needs a numeric value in grid column 16 that is above zero, and
            ' option 50. Format "00.00" turns 5 into "05.00".
            If IsNumeric(Objtt(16, ItemsImpresos).Value) Then
                If Plt_Opciones(50) = 1 And CDbl(Objtt(16, ItemsImpresos).Value) > 0 Then
                    Cory += Fuente.GetHeight(ev.Graphics)
                    ev.Graphics.DrawString(Strings.Left("** Descuento ** " + Format(CDbl(Objtt(16, ItemsImpresos).Value), "00.00"), DiferenciaEnteros), Fuente, Brushes.Black, 0, Cory)
                End If
            End If
            Cory += Fuente.GetHeight(ev.Graphics) + 2
            ItemsImpresos += 1
            ' Checking after each item stops the page once Cory reaches the bottom margin or every
            ' item is printed. ItemsImpresos has already moved past the item just drawn.
            If Cory >= ev.MarginBounds.Bottom OrElse ItemsImpresos > MaximoTotal Then
                Exit Do
            End If
        Loop
        Dim rectAviso As New Rectangle(0, Cory, MaximoAncho, CInt(Fuente.GetHeight(ev.Graphics) * 2))
        ' The light-gray disclaimer is drawn on every page in a two-line centred rectangle, below
        ' the items.
        ev.Graphics.DrawString("PRESUPUESTO NO VÁLIDO COMO FACTURA - SIN DERECHO A CREDITO FISCAL", Fuente, Brushes.LightGray, rectAviso, Centrado)
        Cory += Fuente.GetHeight(ev.Graphics) * 2
        ev.Graphics.DrawLine(Pens.Black, 0, Cory, MaximoAncho, Cory)
        ' Items still remaining means this is not the last page. Cory is reset and HasMorePages
        ' makes the framework call this handler again, which redraws the header and continues from
        ' ItemsImpresos.
        If ItemsImpresos <= MaximoTotal Then
            'si hay mas paginas para imprimir
            Fuente = New Font("Arial", 9, FontStyle.Regular)

            CorX = 0
            Cory = (Plt_Opciones(17) * 20)
            ev.HasMorePages = True
        Else
            ' ItemsImpresos at this point is one past the last index printed, so the count shown
            ' equals the number of rows when printing began at zero.
            If Plt_Opciones(4) = 1 Then
                Fuente = New Font(Letra, 6, FontStyle.Bold)

                ev.Graphics.DrawString("Total Items " & ItemsImpresos, Fuente, Brushes.Black, 0, Cory)
                Cory += Fuente.GetHeight(ev.Graphics)
                Fuente = New Font(Letra, 8, FontStyle.Regular)

            End If

            ' The totals block appears only with option 55. Each label goes on the left in bold 7
            ' and its amount is right-aligned in 8. Every amount is converted with LocalVmoneda1
            ' into the selected currency before formatting.
            If Plt_Opciones(55) = 1 Then


                Cory += 2
                Fuente = New Font(Letra, 7, FontStyle.Bold)
                ev.Graphics.DrawString("SUB TOTAL " + MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                Fuente = New Font(Letra, 8, FontStyle.Regular)

                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, montoSub, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                Cory += Fuente.GetHeight(ev.Graphics)
                ' Each retention, discount, surcharge and exempt line appears only when its amount
                ' is above zero, so a zero or negative value leaves the line out.
                If RetIva > 0 Then
                    Fuente = New Font(Letra, 7, FontStyle.Bold)

                    ev.Graphics.DrawString("Total Monto " + IVApais.ToString + " a" + " Retener " + "(75%) " + MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                    Fuente = New Font(Letra, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, RetIva, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                    Cory += Fuente.GetHeight(ev.Graphics)

                End If

                If RetIslr > 0 Then
                    Fuente = New Font(Letra, 7, FontStyle.Bold)

                    ev.Graphics.DrawString("Total " + "Monto " + "ISLR a Retener " + MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                    Fuente = New Font(Letra, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, RetIslr, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                    Cory += Fuente.GetHeight(ev.Graphics)

                End If

                If Tot_Desc1 > 0 Then
                    Fuente = New Font(Letra, 7, FontStyle.Bold)

                    ev.Graphics.DrawString("DESCUENTOS " & prdes1 & " % " & MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                    Fuente = New Font(Letra, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                    Cory += Fuente.GetHeight(ev.Graphics)

                End If

                If Tot_Recargo1 > 0 Then
                    Fuente = New Font(Letra, 7, FontStyle.Bold)

                    ev.Graphics.DrawString("RECARGOS " & prRec1 & " % " & MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                    Fuente = New Font(Letra, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                    Cory += Fuente.GetHeight(ev.Graphics)

                End If

                If Be > 0 Then
                    Fuente = New Font(Letra, 7, FontStyle.Bold)

                    ev.Graphics.DrawString("TOTAL EXENTO " + MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                    Fuente = New Font(Letra, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Be, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                    Cory += Fuente.GetHeight(ev.Graphics)

                End If
                ' For each of the three tax rates, a tax amount above zero prints two lines: the
                ' taxable base (B1, B2, B3) and the tax itself (I1, I2, I3), both labelled with
                ' the rate.
                If I1 > 0 Then
                    Fuente = New Font(Letra, 7, FontStyle.Bold)

                    ev.Graphics.DrawString("BASE IMP. " & Iva1 & " % " & MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                    Fuente = New Font(Letra, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B1, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                    Cory += Fuente.GetHeight(ev.Graphics)

                    Fuente = New Font(Letra, 7, FontStyle.Bold)

                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " % " & MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                    Fuente = New Font(Letra, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I1, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                    Cory += Fuente.GetHeight(ev.Graphics)

                End If
                If I2 > 0 Then
                    Fuente = New Font(Letra, 7, FontStyle.Bold)

                    ev.Graphics.DrawString("BASE IMP. " & Iva2 & " % " & MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                    Fuente = New Font(Letra, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B2, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                    Cory += Fuente.GetHeight(ev.Graphics)

                    Fuente = New Font(Letra, 7, FontStyle.Bold)

                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " % " & MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                    Fuente = New Font(Letra, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I2, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                    Cory += Fuente.GetHeight(ev.Graphics)

                End If

                If I3 > 0 Then
                    Fuente = New Font(Letra, 7, FontStyle.Bold)

                    ev.Graphics.DrawString("BASE IMP. " & Iva3 & " % " & MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                    Fuente = New Font(Letra, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B3, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                    Cory += Fuente.GetHeight(ev.Graphics)

                    Fuente = New Font(Letra, 7, FontStyle.Bold)

                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " % " & MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                    Fuente = New Font(Letra, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I3, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                    Cory += Fuente.GetHeight(ev.Graphics)


                End If

                ' The fourth base has no tax-amount line. Its label comes from DevTaxNameSTR(4)
                ' and it is printed whenever B4 is above zero.
                If B4 > 0 Then
                    Fuente = New Font(Letra, 7, FontStyle.Bold)

                    ev.Graphics.DrawString("BASE IMP. " + DevTaxNameSTR(4) + " " + MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                    Fuente = New Font(Letra, 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B4, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                    Cory += Fuente.GetHeight(ev.Graphics)


                End If
                Fuente = New Font(Letra, 10, FontStyle.Bold)

                ev.Graphics.DrawString("TOTAL " + MonedaSe.ToString, Fuente, Brushes.Black, 0, Cory)
                Fuente = New Font(Letra, 10, FontStyle.Bold)

                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), decTot, 1), Fuente, Brushes.Black, MaximoAncho, Cory, der)
                Fuente = New Font(Letra, 7, FontStyle.Regular)

                ' Option 60 sets how many extra blank line heights follow the total, before the
                ' two fixed blank lines and the rule.
                Cory += Fuente.GetHeight(ev.Graphics) * Plt_Opciones(60)
                Cory += Fuente.GetHeight(ev.Graphics)
                Cory += Fuente.GetHeight(ev.Graphics)
                ev.Graphics.DrawLine(Pens.Black, 0, Cory, MaximoAncho, Cory)

                If Plt_Opciones(2) = 1 Then
                    Fuente = New Font(Letra, 7, FontStyle.Regular)
                    Dim rect4 As New Rectangle(CorX, Cory, MaximoAncho, CInt(Fuente.GetHeight(ev.Graphics) * 2))
                    ' Num2Text writes the converted total in words inside a two-line rectangle,
                    ' and Cory moves down two lines.
                    ev.Graphics.DrawString("Son " + MonedaSe.ToString + " " + Num2Text(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString)), Fuente, Brushes.Black, rect4, Izquierda)
                    Cory += Fuente.GetHeight(ev.Graphics) * 2
                End If

                ' The exchange-rate note uses the raw amounts when the selected currency is Mone.
                ' Otherwise it converts them with PriceInDifMoneyUPS. A zero LocalVmoneda1 is
                ' first filled from the rate for MonedaSe, and that value stays in the shared
                ' field after printing.
                If Plt_Opciones(56) = 1 Then
                    Cory += Fuente.GetHeight(ev.Graphics)
                    Dim M1 As Double = MontoApagar1
                    Dim M2 As Double = B1
                    Dim M3 As Double = I1
                    Dim M4 As Double = Be
                    Dim M5 As Double = LocalTaxIGTF
                    If MonedaSe.ToString <> Mone.ToString Then
                        If LocalVmoneda1 = 0 Then
                            LocalVmoneda1 = DevMonedaValorcambioDeCobroDBL(MonedaSe.ToString)
                        End If
                        M1 = PriceInDifMoneyUPS(MontoApagar1, LocalVmoneda1)
                        M2 = PriceInDifMoneyUPS(B1, LocalVmoneda1)
                        M3 = PriceInDifMoneyUPS(I1, LocalVmoneda1)
                        M4 = PriceInDifMoneyUPS(Be, LocalVmoneda1)
                        M5 = PriceInDifMoneyUPS(LocalTaxIGTF, LocalVmoneda1)
                    End If
                    Dim ncol As String

                    ncol = ColetillaTasaCambio(M1, M2, M3, M4, M5)
                    Dim Alto As Integer = 20
                    ' The note's box grows with its text length: 20 up to 60 characters, 40 above
                    ' 60, and 60 above 80. Cory then moves only by the part beyond 20. For
                    ' example, a 70-character note gets a 40-high box and moves Cory by 20.
                    If ncol.Length > 60 Then Alto = 40
                    If ncol.Length > 80 Then Alto = 60
                    Dim rx As New Rectangle(0, Cory, MaximoAncho, Alto)
                    Fuente = New Font("Arial", 7, FontStyle.Regular)
                    ev.Graphics.DrawString(ncol, Fuente, Brushes.Black, rx, Centrado)
                    Cory += Alto - 20
                End If

            End If

            ' FisMsgDynamic is printed after a one-line gap whether or not the totals block ran.
            If FisMsgDynamic.ToString <> Nothing Then
                Cory += Fuente.GetHeight(ev.Graphics)
                Fuente = New Font("Arial", 8, FontStyle.Bold)
                ev.Graphics.DrawString(FisMsgDynamic.ToString, Fuente, Brushes.Black, 0, Cory)
            End If

            ' This note uses the same line-count estimate as the header message to size its
            ' centred rectangle.
            If MensajeEnFacturayNotas.ToString <> "" Then

                Dim von As Integer = Len(MensajeEnFacturayNotas.ToString())
                Dim Longitud_Char, Longitud_char1 As Integer
                For i As Integer = 0 To von
                    If Longitud_Char = DiferenciaEnteros Or i = MensajeEnFacturayNotas.ToString().Length Then
                        Longitud_char1 += 1
                        Longitud_Char = 0
                    Else
                        Longitud_Char += 1

                    End If
                Next
                Longitud_char1 += 1
                Fuente = New Font("Arial", 9, FontStyle.Regular)
                Dim rect2 As New Rectangle(CorX, Cory, MaximoAncho, CInt(Longitud_char1 * Fuente.GetHeight(ev.Graphics)))
                ev.Graphics.DrawString(MensajeEnFacturayNotas.ToString(), Fuente, Brushes.Black, rect2, Centrado)
                Cory += Longitud_char1 * Fuente.GetHeight(ev.Graphics)
            End If
            ' The barcode is 100 by 50 and centred horizontally: on a 280-wide ticket it starts at
            ' 140 - 50 = 90, and on a 190-wide ticket at 45. An exception while building or
            ' drawing it leaves the barcode out and printing continues.
            If Plt_Opciones(16) = 1 Then
                Try


                    Cory += Fuente.GetHeight(ev.Graphics)


                    Dim W1 As Int16 = 100
                    Dim H1 As Int16 = 50

                    Dim CoX1 As Integer = ((MaximoAncho / 2) - (W1 / 2))
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + CoX1, Cory, W1, H1)
                    Cory += H1
                Catch ex As Exception

                End Try
            End If

            ' Option 21 adds that many blank line heights before the final dash, which marks the
            ' end of the printed content.
            Cory += Val(Plt_Opciones(21)) * Fuente.GetHeight(ev.Graphics)

            ev.Graphics.DrawString("-", Fuente, Brushes.Black, 0, Cory)

            ' Resetting the shared counters and clearing HasMorePages ends the job, and the next
            ' print starts again at item zero at the top of the page.
            ItemsImpresos = 0
            CorX = 0
            Cory = 0
            ev.HasMorePages = False
        End If
    End Sub

End Class
