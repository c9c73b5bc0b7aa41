' Draws one printed page of a quote ("presupuesto") from a PrintPage handler. It draws the header
' through TituloFactura, then the client block, the column headings and the item rows read from
' the Objtt grid. If every row has been printed, it adds the totals, taxes and optional notes and
' ends the job; otherwise it marks the page as continued and asks for another page. Positions,
' sizes and on/off switches come from indexed Plt_Opciones entries. Class-level counters
' (ItemsImpresos, ItemsActuales) and cursors (Cory, CorX) carry state between the per-page calls.
Partial Public Class Facturacion
    ''' <summary>
    ''' Runs once per page. ItemsImpresos is not reset between pages, so each call resumes at the
    ''' first row the previous page did not print, while ItemsActuales counts only the lines used on
    ''' the current page.
    ''' </summary>
    Private Sub ElpresuPuestoB(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim sf As New StringFormat()
        Dim fuente As Font = New Font("Arial", 8, FontStyle.Bold)
        Dim linea As Integer
        ' The row step for the header block is the header font size (option 47, used as a point
        ' size below) plus 8; for example, size 9 gives steps of 17.
        Dim lineadet As Integer = Plt_Opciones(47) + 8
        ' The row step for item lines is the item font size (option 48) plus 7; for example, size
        ' 8 gives 15 units per line.
        Dim lineaden As Integer = Plt_Opciones(48) + 7
        Dim sfn As New StringFormat(StringFormatFlags.NoClip)
        sfn.Alignment = StringAlignment.Near
        ' With sf, text is right-aligned, so any X passed with sf is the right edge of that
        ' column. sfn is left-aligned without clipping and is used for text drawn inside
        ' rectangles.
        sf.Alignment = StringAlignment.Far
        Dim rec As Rectangle

        Dim sstl As String = ""

        Dim Sp1 As String = ""

        Dim Ftio As String = ""

        Dim maxlet As Integer = 70
        Dim strmp As String
        Dim cpoi As String = ""

        Dim ivaex As Double


        ' Option 42 sets the number of description characters per line, and the wrap test further
        ' down reads the same option.
        maxlet = Plt_Opciones(42)
        ' The starting Y is option 17 multiplied by 20.
        linea = Plt_Opciones(17) * 20


        ' Option 44 is converted with Val to a Byte and passed to TituloFactura as its last
        ' argument.
        Dim EsModo As Byte = Val(Plt_Opciones(44))

        Cory = linea
        CorX = ev.MarginBounds.Left - 70

        ' TituloFactura draws the heading and returns the Y where the next content should start,
        ' so everything below stacks from that value.
        Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, Microsoft.VisualBasic.Val(Plt_Opciones(9)), Microsoft.VisualBasic.Val(Plt_Opciones(40)), Microsoft.VisualBasic.Val(Plt_Opciones(41)), EsModo)


        ' Option 8 turns on the quote number line, which is right-aligned at the X in option 23.
        If Plt_Opciones(8) = 1 Then
            Cory += lineadet
            fuente = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawString("Presupuesto  " & PedNum1, fuente, Brushes.Black, Plt_Opciones(23), Cory, sf)
        End If


        Cory += lineadet
        fuente = New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(47))), FontStyle.Regular)
        ev.Graphics.DrawString("Fecha: " & FechaEmite1.ToString, fuente, Brushes.Black, Plt_Opciones(23), Cory, sf)
        Cory += lineadet

        Dim CoryDeta1 As Integer

        ' Keeps the top of the client block so its frame can be drawn after the content has moved
        ' Cory down.
        CoryDeta1 = Cory
        Cory += 2

        ' Labels end at X+75 (right-aligned) and values start at X+80, which leaves a 5-unit gap
        ' between the label and value columns; the rows below follow the same pattern.
        ev.Graphics.DrawString(ClienteSTR.ToString, New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 75, Cory, sf)

        ev.Graphics.DrawString(clinti1.ToString, New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(47))) + 1, FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 80, Cory)
        Cory += 15

        ev.Graphics.DrawString(IDpais.ToString, New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(47)) + 3), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 75, Cory, sf)
        ev.Graphics.DrawString(cii1.ToString, New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(47))) + 1, FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 80, Cory)



        ' In VB, comparing a string with Nothing treats Nothing as an empty string, so a blank
        ' seller name skips this line.
        If Not vendedor1.ToString = Nothing Then
            ev.Graphics.DrawString("Vendedor:", New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 325, Cory, sf)
            ev.Graphics.DrawString(vendedor1.ToString, New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 330, Cory)
        End If


        Cory += 19

        ev.Graphics.DrawString("Dirección:", New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(47)) - 1), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 75, Cory, sf)

        ' The address is bounded between X+80 and the X in option 23, with a height of twice the
        ' header font size, so a long address wraps onto about two lines inside the box.
        rec = New Rectangle(Plt_Opciones(22) + 80, Cory, Microsoft.VisualBasic.Val(Plt_Opciones(23)) - Microsoft.VisualBasic.Val(Plt_Opciones(22) + 80), Microsoft.VisualBasic.Val(Plt_Opciones(47)) * 2)


        ev.Graphics.DrawString(diri1.ToString, New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(47)) - 1), FontStyle.Regular), Brushes.Black, rec, sfn)
        Cory += 20

        ev.Graphics.DrawString("Teléfono:", New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(47)) - 1), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 75, Cory, sf)
        ev.Graphics.DrawString(tili1.ToString, New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(47)) - 1), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 80, Cory)

        Cory += 5

        Dim COU As Integer = 70
        Dim pp As New Pen(Color.Gray, 1)
        ' The client frame has a fixed height of 70 no matter how far Cory moved; its width runs
        ' from CorX to MarginBounds.Width + 160.
        ev.Graphics.DrawRectangle(pp, CorX, CoryDeta1, ev.MarginBounds.Width + 160 - CorX, COU)

        ''items del presupuesto 

        Cory += (lineadet * Plt_Opciones(18))
        Dim cory2 As Integer
        ' Remembers the Y of the heading row so that row's frame can be drawn after the headings.
        cory2 = Cory

        fuente = New Font("Arial", Plt_Opciones(48), FontStyle.Bold)
        ev.Graphics.DrawString("Cantidad", fuente, Brushes.Black, Plt_Opciones(33), Cory, sf)

        ' Each optional column is switched by its own option flag and placed at its own X option;
        ' the item loop below uses the same flags and X options, so headings and values stay
        ' aligned.
        If Plt_Opciones(27) = 1 Then
            ev.Graphics.DrawString("Código", fuente, Brushes.Black, Plt_Opciones(34), Cory)
        End If
        ev.Graphics.DrawString("Descripción", fuente, Brushes.Black, Plt_Opciones(35), Cory)

        If Plt_Opciones(29) = 1 Then
            ev.Graphics.DrawString(GarantiaCampo.ToString, fuente, Brushes.Black, Plt_Opciones(36), Cory)
        End If

        If Plt_Opciones(30) = 1 Then
            ev.Graphics.DrawString("Precio " + MonedaSe.ToString, fuente, Brushes.Black, Plt_Opciones(37), Cory, sf)

        End If

        If Plt_Opciones(50) = 1 Then
            ev.Graphics.DrawString("Descuento", fuente, Brushes.Black, Plt_Opciones(51), Cory, sf)
        End If


        ' The two extra currency columns appear only when the selected currency MonedaSe matches
        ' Mone.
        If MonedaSe.ToString = Mone.ToString Then
            If Plt_Opciones(12) = 1 Then
                ev.Graphics.DrawString("Precio " + Monex1.ToString, fuente, Brushes.Black, Plt_Opciones(14), Cory, sf)
            End If

            If Plt_Opciones(13) = 1 Then
                ev.Graphics.DrawString("Precio " + Monex2.ToString, fuente, Brushes.Black, Plt_Opciones(15), Cory, sf)
            End If
        End If

        If Plt_Opciones(31) = 1 Then
            ev.Graphics.DrawString("Sub Total " + MonedaSe.ToString, fuente, Brushes.Black, Plt_Opciones(38), Cory, sf)
        End If

        If Plt_Opciones(32) = 1 Then
            ev.Graphics.DrawString(IVApais.ToString, fuente, Brushes.Black, Plt_Opciones(39), Cory, sf)
        End If


        Dim COU1 As Integer = lineadet + 5

        ' The heading frame starts 5 units above the text and is lineadet + 5 tall.
        ev.Graphics.DrawRectangle(pp, CorX, cory2 - 5, ev.MarginBounds.Width + 160 - CorX, COU1)

        Dim px As New Pen(Color.Gray, 2)
        Cory += 20
        cory2 = Cory

        Dim u1 As New Rectangle(70, 500, ev.MarginBounds.Width + 100, 50)

        ' The watermark sits in a fixed rectangle at (70, 500) and is drawn in light gray before
        ' the items, so the item text prints over it.
        ev.Graphics.DrawString("PRESUPUESTO NO VÁLIDO COMO FACTURA - SIN DERECHO A CREDITO FISCAL", New Drawing.Font("Arial", 20, FontStyle.Bold), Brushes.LightGray, u1, sfn)

        ' Adds up the height of the item lines drawn on this page and is later used as the height
        ' of the table frame.
        Dim ContADW As Integer = 0

        ' Stops when the page's line budget MaxItems is used up, or after the row whose index
        ' equals MaximoTotal has been printed. For example, with MaximoTotal 4, rows 0 to 4 print
        ' and then the loop exits.
        Do Until ItemsActuales >= MaxItems
            If (ItemsImpresos > MaximoTotal) Then
                Exit Do
            End If

            fuente = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)

            ''cantidad 
            '-------------------------------------------------------------------------------------
            If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                ' Quantity, prices and subtotal are printed only when the quantity in column 0 is
                ' positive; other rows show only the code, description, warranty and lot text.
                strmp = ""
                ' Option 49 adds a unit text after the quantity: column 7 normally, or column 9
                ' when column 10 is greater than 1.
                If Plt_Opciones(49) = 1 Then
                    strmp = "  " & Objtt(7, ItemsImpresos).Value
                    If Microsoft.VisualBasic.Val(Objtt(10, ItemsImpresos).Value) > 1 Then
                        strmp = "  " & Objtt(9, ItemsImpresos).Value
                    End If
                End If
                ev.Graphics.DrawString(Objtt(0, ItemsImpresos).Value & strmp, fuente, Brushes.Black, Plt_Opciones(33), Cory, sf)
            End If

            If Plt_Opciones(27) = 1 Then
                ' The code column shows at most 15 characters.
                cpoi = Microsoft.VisualBasic.Left(Objtt(1, ItemsImpresos).Value, 15)
                ev.Graphics.DrawString(cpoi, fuente, Brushes.Black, Plt_Opciones(34), Cory)
            End If

            sstl = ""
            ' Option 10 adds a lot line ("Lote #" plus column 14, a dash and column 15) when both
            ' columns hold text; it is printed under the row further down.
            If Plt_Opciones(10) = 1 Then
                If CStr(Objtt(14, ItemsImpresos).Value) <> "" And CStr(Objtt(15, ItemsImpresos).Value) <> "" Then
                    sstl = "Lote # " & Objtt(14, ItemsImpresos).Value & "-" & Objtt(15, ItemsImpresos).Value
                End If
            End If

            Sp1 = ""
            ' Prefixes every description with "VERSIÓN DEMOSTRATIVA " when Ltrue is False and
            ' LdemoX is not 2.
            If Ltrue = False And LdemoX <> 2 Then
                Sp1 = "VERSIÓN DEMOSTRATIVA "
            End If
            Ftio = Sp1 & Objtt(2, ItemsImpresos).Value

            ' Every "total"/"TOTAL" in the description is printed with an asterisk in place of the
            ' O. The replacement keeps the same length, so the length test below still matches
            ' what is drawn.
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(Ftio.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), maxlet), fuente, Brushes.Black, Plt_Opciones(35), Cory)

            ' Long descriptions continue on a second line. With option 42 at 70, characters 1–70
            ' go on the first line, characters 71–140 go on the second, and anything past 140 is
            ' not printed. Because Cory moves down first, the warranty, price, discount, subtotal
            ' and tax values of this row are drawn level with the second line, and the extra line
            ' counts against the page budget.
            If Len(Ftio) > Plt_Opciones(42) Then
                ItemsActuales += 1
                Cory += lineaden
                ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(Ftio.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), CInt(Plt_Opciones(42) + 1), CInt(Plt_Opciones(42))), fuente, Brushes.Black, Plt_Opciones(35), Cory)

            End If


            If Plt_Opciones(29) = 1 Then
                ' The warranty text comes from column 11.
                ev.Graphics.DrawString(Objtt(11, ItemsImpresos).Value, fuente, Brushes.Black, Plt_Opciones(36), Cory)
            End If

            If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                ' Column 4 holds the unit price and column 5 the line amount. ntotAme1 and
                ' ntotBonoDH1 start from these values and are replaced only when a discount
                ' applies.
                Dim ntotAme As Double = Objtt(4, ItemsImpresos).Value
                Dim ntotAme1 As Double = ntotAme  ''es el precio unitario en la MONEDA ALTERNA
                Dim ntotBonoDH1 As Double = Objtt(5, ItemsImpresos).Value  ''es el Bono del Item en la Moneda DH


                If Plt_Opciones(30) = 1 Then
                    '   MONEDA Original
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, ntotAme, MonedaSe.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(37), Cory, sf)
                End If

                Dim VAlDesc As Double = 0
                ' Column 16 is a discount percentage. For example, a price of 200 at 10% gives
                ' MontoDesc 20 and a net unit price of 180; with quantity 3 the line amount
                ' becomes 540, which replaces column 5 in the subtotal. Each step passes through
                ' My_Formati with decTot.
                If IsNumeric(Objtt(16, ItemsImpresos).Value) Then
                    If Plt_Opciones(50) = 1 And CDbl(Objtt(16, ItemsImpresos).Value) > 0 Then
                        '   MONEDA Original
                        VAlDesc = CDbl(Objtt(16, ItemsImpresos).Value)
                        Dim MontoDesc As Double = My_Formati(ntotAme * VAlDesc / 100, decTot, 0)
                        ntotAme1 = My_Formati(ntotAme - MontoDesc, decTot, 0)
                        Dim zsts As String = My_Formati(Objtt(16, ItemsImpresos).Value, decTot, 1) + "%   " + My_Formati(LTmonedaCH(LocalVmoneda1, ntotAme1, MonedaSe.ToString), decTot, 1)
                        ntotBonoDH1 = My_Formati(ntotAme1 * CDbl(Objtt(0, ItemsImpresos).Value), decTot, 0)
                        ' The discount text uses half the item font size plus 2 (8 gives 6). This
                        ' smaller font stays in effect for the extra currency columns until it is
                        ' reset below.
                        fuente = New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(48)) / 2) + 2, FontStyle.Regular)
                        ev.Graphics.DrawString(zsts, fuente, Brushes.Black, Plt_Opciones(51), Cory, sf)
                    End If
                End If
                If MonedaSe.ToString = Mone.ToString Then
                    ' Mone Alterna 1
                    If Plt_Opciones(12) = 1 Then
                        ' The extra currency amounts start from the net unit price and use the
                        ' rate returned by DevMonedaValorcambioDeCobroDBL for that currency.
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex1.ToString), ntotAme1, Monex1.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(14), Cory, sf)
                    End If
                    ' Mone Alterna 2
                    If Plt_Opciones(13) = 1 Then
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex2.ToString), ntotAme1, Monex2.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(15), Cory, sf)
                    End If

                End If

                fuente = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)

                ' The row subtotal is column 5 unless a discount recalculated it above.
                If Plt_Opciones(31) = 1 Then
                    'SubTotal de Renglon
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, ntotBonoDH1, MonedaSe.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(38), Cory, sf)
                End If

            End If

            If Plt_Opciones(32) = 1 Then
                'PORCEN iva
                If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                    Dim INFdato As String

                    ' The tax figure comes from DevTaxNowValorDbl applied to column 5 (the amount
                    ' before any row discount). When it is zero or negative, "(E)" is printed
                    ' instead.
                    ivaex = DevTaxNowValorDbl(Objtt(5, ItemsImpresos).Value)
                    INFdato = "(E)"
                    If ivaex > 0 Then
                        INFdato = My_Formati(ivaex, decTot, 0)
                    End If
                    ev.Graphics.DrawString(INFdato, fuente, Brushes.Black, Plt_Opciones(39), Cory, sf)

                End If
            End If
            ' The lot line goes below the row, and it also uses one line of the page budget.
            If sstl <> "" Then
                Cory += lineaden
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(sstl, 90), fuente, Brushes.Black, Plt_Opciones(35), Cory)
                ItemsActuales += 1
            End If
            ' ItemsImpresos moves to the next grid row for this page and any later pages, while
            ' ItemsActuales counts the row as one line on this page.
            ItemsImpresos += 1
            ItemsActuales += 1
            Cory += lineaden
            ContADW += lineaden
        Loop

        ' After the row at index MaximoTotal has printed, this page is the last one: it gets the
        ' totals and the counters are reset. Otherwise it is marked as continued.
        If ItemsImpresos > MaximoTotal Then
            ' Fills the table down to the full page budget. For example, with MaxItems 20 and 12
            ' lines used, 8 × lineaden of blank space is added, so the closing frame has the same
            ' height as on full pages.
            Dim VV As Integer = Math.Max(0, MaxItems - ItemsActuales)

            Cory += VV * lineaden
            ContADW += VV * lineaden


            ev.Graphics.DrawRectangle(pp, CorX, cory2 - 5, ev.MarginBounds.Width + 160 - CorX, ContADW + 5)
            ' Thicker 2-unit lines mark the top and bottom edges of the item table.
            ev.Graphics.DrawLine(px, CorX, cory2 - 5, ev.MarginBounds.Width + 160, cory2 - 5)
            ev.Graphics.DrawLine(px, CorX, Cory, ev.MarginBounds.Width + 160, Cory)

            Cory += 20
            If Plt_Opciones(4) = 1 Then
                ev.Graphics.DrawString("Total Items " + CStr(ItemsImpresos), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)

                Cory += 20
            End If

            cory2 = Cory

            ' The retention lines use their own Y (CorRet) in the left column at option 24, while
            ' the totals start at the same height in the column at option 54, so the two stacks
            ' sit side by side.
            Dim CorRet As Integer = Cory
            ' Option 55 switches the whole totals block: retentions, subtotal, discounts, taxes,
            ' total, frame and exchange-rate note.
            If Plt_Opciones(55) = 1 Then
                '' MODOFISCALCONRETENCION
                ''RETENCIONES

                If RetIva > 0 Then
                    ' The "75%" is fixed label text; RetIva is printed as its stored value.
                    ev.Graphics.DrawString("Total Monto " + IVApais.ToString + " a Retener (75%) " + MonedaSe.ToString + "   " + My_Formati(RetIva, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), CorRet)
                    CorRet = CorRet + 18
                End If

                If RetIslr > 0 Then
                    ev.Graphics.DrawString("Total Monto ISLR a Retener " + MonedaSe.ToString + "   " + My_Formati(RetIslr, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), CorRet)
                    CorRet = CorRet + 18
                End If
                Cory += 5

                ' SUBTOTAL 

                ev.Graphics.DrawString("SUB TOTAL ", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(My_Formati(montoSub, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, sf)
                Cory += 20


                ' Discount and surcharge lines appear only when their totals are positive, in the
                ' font size from option 53.
                If Tot_Desc1 > 0 Then
                    fuente = New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(53))), FontStyle.Regular)
                    ev.Graphics.DrawString("DESCUENTOS " & prdes1 & " % ", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente = New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(53))), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, sf)
                    Cory += 20
                End If
                If Tot_Recargo1 > 0 Then
                    fuente = New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(53))), FontStyle.Regular)
                    ev.Graphics.DrawString("RECARGOS " & prRec1 & " % ", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente = New Font("Arial", CInt(Microsoft.VisualBasic.Val(Plt_Opciones(53))), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, sf)
                    Cory += 20
                End If


                ev.Graphics.DrawString("TOTAL EXENTO ", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(My_Formati(Be, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, sf)
                Cory += 20


                ' The first tax rate line is always printed. The second and third appear only when
                ' their base is positive, and the fourth base is listed without a tax amount.
                ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " % Sobre B.I. " & My_Formati(B1, decTot, 1), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(My_Formati(I1, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, sf)
                Cory += 20


                If B2 > 0 Then
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " % Sobre B.I. " & My_Formati(B2, decTot, 1), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(My_Formati(I2, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, sf)
                    Cory += 20
                End If

                If B3 > 0 Then
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " % Sobre B.I. " & My_Formati(B3, decTot, 1), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(My_Formati(I3, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, sf)
                    Cory += 20
                End If


                If B4 > 0 Then
                    ev.Graphics.DrawString("B.I. " + DevTaxNameSTR(4) + " " + My_Formati(B4, decTot, 1), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                    Cory += 20
                End If

                ev.Graphics.DrawString("TOTAL " + MonedaSe.ToString, New Font("Arial", 14, FontStyle.Bold), Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(My_Formati(MontoApagar1, decTot, 1), New Font("Arial", 14, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, sf)
                Cory += 20

                Dim contadorX1 As Integer
                ' The totals frame spans from the top of the totals block (cory2) to the current
                ' Y.
                contadorX1 = Cory - cory2
                ev.Graphics.DrawRectangle(pp, CorX, cory2, ev.MarginBounds.Width + 160 - CorX, contadorX1 + 5)

                Cory += 5
                ' Option 60 adds that many blank 20-unit rows after the totals.
                Cory += 20 * Plt_Opciones(60)

                If Plt_Opciones(56) = 1 Then
                    Cory += 20
                    ' The exchange-rate note is bounded by a box that starts at the X in option
                    ' 24, is option 25 plus 100 wide and is 40 tall.
                    Dim At1 As New Rectangle(Plt_Opciones(24), Cory, CInt(Microsoft.VisualBasic.Val(Plt_Opciones(25)) + 100), 40)


                    fuente = New Font("Arial", 7, FontStyle.Regular)
                    Dim M1 As Double
                    Dim M2 As Double
                    Dim M3 As Double
                    Dim M4 As Double
                    Dim IG1 As Double

                    M1 = MontoApagar1
                    M2 = B1
                    M3 = I1
                    M4 = Be
                    IG1 = LocalTaxIGTF
                    ' When the quote's currency differs from Mone, the amounts are converted with
                    ' PriceInDifMoneyUPS. If LocalVmoneda1 is 0, the rate is looked up first and
                    ' stored there, so it stays set after this call.
                    If MonedaSe.ToString <> Mone.ToString Then
                        If LocalVmoneda1 = 0 Then
                            LocalVmoneda1 = DevMonedaValorcambioDeCobroDBL(MonedaSe.ToString)
                        End If

                        M1 = PriceInDifMoneyUPS(MontoApagar1, LocalVmoneda1)
                        M2 = PriceInDifMoneyUPS(B1, LocalVmoneda1)
                        M3 = PriceInDifMoneyUPS(I1, LocalVmoneda1)
                        M4 = PriceInDifMoneyUPS(Be, LocalVmoneda1)
                        IG1 = PriceInDifMoneyUPS(LocalTaxIGTF, LocalVmoneda1)
                    End If


                    ev.Graphics.DrawString(ColetillaTasaCambio(M1, M2, M3, M4, IG1), fuente, Brushes.Black, At1, sfn)
                    Cory += 20
                End If
            End If
            Cory += 10
            ' Option 2 prints the total in words through Num2Text.
            If Plt_Opciones(2) = 1 Then
                Cory += 10
                ev.Graphics.DrawString("Son " + MonedaSe.ToString + " " + Num2Text(My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), decTot, 0)), New Font("Arial", 10, FontStyle.Regular), Brushes.Black, Plt_Opciones(24), Cory)
            End If

            ' The message prints in up to two lines of 100 characters each; text beyond 200
            ' characters is not printed.
            If mensajePre.ToString <> Nothing Then
                Cory += 20

                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(mensajePre.ToString, 100), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(24), Cory)
                If mensajePre.Length > 100 Then
                    Cory += 18
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(mensajePre.ToString, 101, 100), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(24), Cory)
                End If
            End If


            ' Option 16 prints a barcode of PedNum1. Any exception while creating or drawing it is
            ' caught, so the rest of the page still completes.
            If Plt_Opciones(16) = 1 Then
                Try
                    Cory += 20
                    '' codigo codebar

                    Dim mancho1 As Int16 = 100
                    Dim alt1 As Int16 = 50
                    ' Centers a 100-unit-wide image. For example, with a margin width of 600: (660
                    ' / 2) − 50 = 280, offset from CorX.
                    Dim corx1 As Integer = CInt((ev.MarginBounds.Width + 60) / 2 - mancho1 / 2)
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + corx1, Cory, mancho1, alt1)
                    Cory += alt1
                Catch ex As Exception

                End Try
            End If


            Cory += (Val(Plt_Opciones(21)) * 20)
            ' Resetting the counters and cursors lets the next print job start from row 0 at the
            ' top, and HasMorePages False ends this job.
            ItemsImpresos = 0
            ItemsActuales = 0
            CorX = 0
            Cory = 20
            ev.HasMorePages = False
        Else
            ' On a continued page, the frame covers only the lines actually drawn, with no
            ' padding. ItemsActuales restarts for the new page, but ItemsImpresos is kept so the
            ' next call resumes at the next row.
            ev.Graphics.DrawRectangle(pp, CorX, cory2 - 5, ev.MarginBounds.Width + 160 - CorX, ContADW + 5)
            ev.Graphics.DrawLine(px, CorX, cory2 - 5, ev.MarginBounds.Width + 160, cory2 - 5)
            ev.Graphics.DrawLine(px, CorX, Cory, ev.MarginBounds.Width + 160, Cory)
            Cory += 5
            If Plt_Opciones(4) = 1 Then
                ev.Graphics.DrawString("Items Impresos " + CStr(ItemsImpresos) + ",  Continua en la siguiente página ", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            End If
            ItemsActuales = 0
            Cory = 20
            ' Setting HasMorePages to True makes the print framework call this handler again for
            ' another page.
            ev.HasMorePages = True
        End If

    End Sub
End Class
