' Draws one page of an order document inside a PrintPage handler, so the printing system calls it
' again for each further page while it sets HasMorePages to True. Each call draws a header
' (through TituloFactura), the customer block, optional bundle and transport lines, the column
' headings and a light-gray notice. It then prints item rows from the Objtt grid. Layout comes
' from Plt_Opciones, whose entries serve as on/off flags, x positions, font sizes and spacing.
' State shared across calls lives in class fields: Cory and CorX hold the pen position,
' ItemsImpresos is the next Objtt row, and ItemsActuales counts the lines used on the current page
' against MaxItems. The last page draws the totals footer and resets these counters for the next
' print run.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.Net.Mail
Imports MySql.Data.MySqlClient
Partial Public Class Facturacion


    Private Sub PedidoCarta(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim s As New StringFormat()
        ' Ali is the line step for header and footer rows, taken from font-size option 47 plus 8
        ' units; for example, option 47 = 9 gives a 17-unit step. AliX below is the item-row step,
        ' from option 48 plus 7.
        Dim Ali As Integer = Plt_Opciones(47) + 8
        Dim AliX As Integer = Plt_Opciones(48) + 7
        Dim FormatoTEXTOIZQ As New StringFormat(StringFormatFlags.NoClip)
        FormatoTEXTOIZQ.Alignment = StringAlignment.Near
        Dim FormatoFrase As New Font("Arial", 8, FontStyle.Bold)

        ' With s set to Far, every DrawString that passes s treats its x coordinate as the right
        ' edge of the text, so labels end at that x and values are drawn left-aligned just to the
        ' right of it.
        s.Alignment = StringAlignment.Far
        ' The starting y comes from option 17 in steps of 20 units; for example, 3 gives 60.
        Cory = Plt_Opciones(17) * 20
        CorX = ev.MarginBounds.Left - 70

        ' TituloFactura draws the document header and returns the y where the next content should
        ' start, so Cory must be reassigned from its result.
        Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, Val(Plt_Opciones(9)), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Val(Plt_Opciones(44)))

        Cory += Ali + 5

        ' The order number is drawn only when option 8 is 1, but Cory still advances on the next
        ' line, so later rows keep the same position either way.
        If Plt_Opciones(8) = 1 Then
            ev.Graphics.DrawString(det_pago1.ToString & " # " & PedNum1, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, Plt_Opciones(23), Cory, s)
        End If
        Cory += Ali
        ev.Graphics.DrawString("Fecha: " & FechaEmite1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, s)

        Cory += Ali
        Cory += Ali
        ' The label is right-aligned to end at option 22 + 80, and the bold value starts 10 units
        ' further right at option 22 + 90, giving a label/value pair around a fixed gutter.
        ev.Graphics.DrawString(ClienteSTR.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 80, Cory, s)
        ev.Graphics.DrawString(clinti1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
        Cory += Ali
        ev.Graphics.DrawString(IDpais.ToString & ":", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 80, Cory, s)
        ev.Graphics.DrawString(cii1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
        ' In VB, comparing a String to Nothing treats Nothing as an empty string, so this test
        ' means "the phone text is not empty".
        If tili1.ToString <> Nothing Then
            ev.Graphics.DrawString("Telefono:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 250, Cory)
            ev.Graphics.DrawString(tili1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 330, Cory)
        End If
        ' And does not short-circuit, so both sides are always evaluated. The vendor name is cut
        ' to 25 characters to fit before the right margin.
        If vendedor1.ToString <> Nothing And Plt_Opciones(5) = 1 Then
            ev.Graphics.DrawString("Vendedor:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 500, Cory)
            ev.Graphics.DrawString(VB.Left(vendedor1.ToString, 25), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 580, Cory)
        End If

        Cory += Ali


        ev.Graphics.DrawString("Dirección:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 80, Cory, s)
        ' The address box runs from option 22 + 90 to the x in option 23 and is twice the option
        ' 47 font size tall, so a long address can wrap to a second line inside it instead of
        ' running off the page.
        Dim rect1 As New Rectangle(Plt_Opciones(22) + 90, Cory, Val(Plt_Opciones(23)) - Val(Plt_Opciones(22) + 90), Val(Plt_Opciones(47)) * 2)
        ev.Graphics.DrawString(diri1.ToString, New Font("Arial", Plt_Opciones(47)), Brushes.Black, rect1, FormatoTEXTOIZQ)
        Cory += Val(Plt_Opciones(47))
        ' This flag records whether the bundles branch already moved Cory down, so that the
        ' transport text lands on the same row as the bundles instead of a new one.
        Dim YaHizoDatosVend As Boolean = False

        If Plt_Opciones(6) = 1 Then
            Cory += Ali
            YaHizoDatosVend = True
            If CajasBulticos1.ToString <> Nothing Then
                ev.Graphics.DrawString("Bultos: ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
                ev.Graphics.DrawString(CajasBulticos1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 50, Cory)
            End If
        End If
        If Plt_Opciones(7) = 1 Then
            ' When bundles were not printed, transport still needs a fresh row, so Cory moves down
            ' a fixed 20 units here.
            If YaHizoDatosVend = False Then Cory += 20
            If Transportes1.ToString <> Nothing Then
                ev.Graphics.DrawString("Transporte: ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 130, Cory)
                ev.Graphics.DrawString(VB.Left(Transportes1.ToString, 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 230, Cory)
            End If
        End If
        Cory += Ali

        ' Option 18 adds that many blank rows before the column headings.
        Cory += Ali * Plt_Opciones(18)
        'Generar Encabezados
        Dim Fuente As Font = New Font("Arial", Plt_Opciones(48), FontStyle.Bold)
        'CANTIDAD
        ev.Graphics.DrawString("Cantidad", Fuente, Brushes.Black, Plt_Opciones(33), Cory, s)
        ' Each optional column is drawn only when its flag is 1, and its x comes from its own
        ' option entry; the item loop checks the same flags, so headings and values line up.
        If Plt_Opciones(27) = 1 Then
            ev.Graphics.DrawString("Código", Fuente, Brushes.Black, Plt_Opciones(34), Cory)
        End If
        ev.Graphics.DrawString("Descripción", Fuente, Brushes.Black, Plt_Opciones(35), Cory)
        If Plt_Opciones(29) = 1 Then
            ev.Graphics.DrawString(GarantiaCampo.ToString, Fuente, Brushes.Black, Plt_Opciones(36), Cory)
        End If
        If Plt_Opciones(30) = 1 Then   'PRECIO
            ev.Graphics.DrawString("Precio " & MonedaSe.ToString, Fuente, Brushes.Black, Plt_Opciones(37), Cory, s)
        End If
        If Plt_Opciones(50) = 1 Then   'DESCUENTO
            ev.Graphics.DrawString("Descuento", Fuente, Brushes.Black, Plt_Opciones(51), Cory, s)
        End If
        ' The two extra price columns only appear when the selected currency MonedaSe equals the
        ' local currency Mone.
        If MonedaSe.ToString = Mone.ToString Then  'Solo Si es local lo hace
            If Plt_Opciones(12) = 1 Then  'Precio en Moneda 1 Bota el sub total
                ev.Graphics.DrawString("Precio " & Monex1.ToString, Fuente, Brushes.Black, Plt_Opciones(14), Cory, s)
            End If
            If Plt_Opciones(13) = 1 Then  'Precio en Moneda 2 Bota el sub total
                ev.Graphics.DrawString("Precio " & Monex2.ToString, Fuente, Brushes.Black, Plt_Opciones(15), Cory, s)
            End If
        End If

        If Plt_Opciones(31) = 1 Then   'SUB TOTAL
            ev.Graphics.DrawString("Sub Total " & MonedaSe.ToString, Fuente, Brushes.Black, Plt_Opciones(38), Cory, s)
        End If
        If Plt_Opciones(32) = 1 Then 'IVA
            ev.Graphics.DrawString(IVApais.ToString, Fuente, Brushes.Black, Plt_Opciones(39), Cory, s)
        End If

        Cory += AliX
        ' The notice rectangle sits at a fixed y of 500 whatever Cory is, and it is drawn before
        ' the items, so item text printed later lands on top of the gray letters.
        Dim rect2 As New Rectangle(70, 500, ev.MarginBounds.Width + 100, 50)

        ev.Graphics.DrawString("PEDIDO NO VÁLIDO COMO FACTURA - SIN DERECHO A CREDITO FISCAL", New Font("Arial", 20, FontStyle.Bold), Brushes.LightGray, rect2, FormatoTEXTOIZQ)

        Dim FuenteItem As New Font("Arial", Plt_Opciones(48), FontStyle.Regular)
        Dim FuenteSerie As New Font("Arial", 8, FontStyle.Regular)
        ' The loop ends either when this page has used MaxItems lines or, through the check below,
        ' once ItemsImpresos has passed MaximoTotal. MaximoTotal is therefore the last row index
        ' printed; for example, with MaximoTotal = 4, rows 0 to 4 print and the loop exits at 5.
        While ItemsActuales < MaxItems

            If ItemsImpresos > MaximoTotal Then
                Exit While
            End If

            ' Column 0 is the quantity. Rows whose quantity is zero or less still show their
            ' description, but they get no quantity, price, subtotal, discount or tax. CDbl throws
            ' if the cell is not numeric.
            If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                Dim TXTUMLocal As String = ""
                ' The unit label defaults to column 6. When column 23 is greater than 1, column 22
                ' replaces it.
                If Plt_Opciones(49) = 1 Then  'Si los van a imprimir
                    TXTUMLocal = "  " & Objtt(6, ItemsImpresos).Value
                    If Val(Objtt(23, ItemsImpresos).Value) > 1 Then   'si la UM es diferente a la original
                        TXTUMLocal = "  " & Objtt(22, ItemsImpresos).Value
                    End If

                End If
                ev.Graphics.DrawString(Objtt(0, ItemsImpresos).Value & TXTUMLocal, FuenteItem, Brushes.Black, Plt_Opciones(33), Cory, s)
            End If
            If Plt_Opciones(27) = 1 Then
                ev.Graphics.DrawString(VB.Left(CStr(Objtt(1, ItemsImpresos).Value), 15), FuenteItem, Brushes.Black, Plt_Opciones(34), Cory)
            End If
            Dim TXLtLoteCaduc As String = ""
            ' The lot suffix is added only when both column 18 and column 19 are non-empty, and it
            ' is written as "Lote # a-b".
            If CStr(Objtt(18, ItemsImpresos).Value) <> "" And
                  CStr(Objtt(19, ItemsImpresos).Value) <> "" Then
                TXLtLoteCaduc = " Lote # " & Objtt(18, ItemsImpresos).Value & "-" & Objtt(19, ItemsImpresos).Value
            End If
            Dim Aimprimi As String = Objtt(2, ItemsImpresos).Value & TXLtLoteCaduc
            ' Only the exact lowercase and uppercase forms of "total" are rewritten; a mixed form
            ' such as "Total" is left as is. The text is cut to option 42 characters per line.
            ev.Graphics.DrawString(VB.Left(Aimprimi.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42)), FuenteItem, Brushes.Black, Plt_Opciones(35), Cory)
            ' The wrap test uses the length of the bare description in column 2, not the text with
            ' the lot suffix. The second line prints characters option42+1 to 2×option42, and
            ' anything beyond that is not drawn. The wrap takes one extra ItemsActuales slot so
            ' the page line count stays correct.
            If Len(Objtt(2, ItemsImpresos).Value) > Plt_Opciones(42) Then
                ItemsActuales += 1
                Cory += AliX
                ev.Graphics.DrawString(Mid(Aimprimi.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42) + 1, Plt_Opciones(42)), FuenteItem, Brushes.Black, Plt_Opciones(35), Cory)
            End If

            If Plt_Opciones(29) = 1 Then
                ev.Graphics.DrawString(Objtt(7, ItemsImpresos).Value, FuenteItem, Brushes.Black, Plt_Opciones(36), Cory)

            End If

            If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                If Plt_Opciones(30) = 1 Then 'Precio Moneda
                    ' The unit price in column 3 goes through LTmonedaCH with LocalVmoneda1 and
                    ' MonedaSe, then is formatted with grouping and two decimals; for example,
                    ' 1234.5 becomes 1,234.50 under a comma-grouping culture.
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Objtt(3, ItemsImpresos).Value, MonedaSe.ToString), "#,##0.00"), FuenteItem, Brushes.Black, Plt_Opciones(37), Cory, s)
                End If

                If Plt_Opciones(31) = 1 Then
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Objtt(4, ItemsImpresos).Value, MonedaSe.ToString), "#,##0.00"), FuenteItem, Brushes.Black, Plt_Opciones(38), Cory, s)
                End If

                ' The discount in column 16 is shown only when it is numeric and positive. The
                ' "00.00" format pads it, so 5 prints as 05.00. It is passed no s, so it starts at
                ' the column x rather than ending there.
                If IsNumeric(Objtt(16, ItemsImpresos).Value) Then
                    If Plt_Opciones(50) = 1 And CDbl(Objtt(16, ItemsImpresos).Value) > 0 Then
                        ev.Graphics.DrawString(Format(CDbl(Objtt(16, ItemsImpresos).Value), "00.00"), FuenteItem, Brushes.Black, Plt_Opciones(51), Cory)
                    End If
                End If
            End If

            If Plt_Opciones(32) = 1 Then 'IVApais
                If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                    ' The tax rate is looked up from the code in column 5. A rate of zero or less
                    ' prints "(E)" in place of a number.
                    Dim xTaxVhh As Double = DevTaxNowValorDbl(Objtt(5, ItemsImpresos).Value)
                    Dim xTaxTxthh As String = "(E)"
                    If xTaxVhh > 0 Then xTaxTxthh = My_Formati(xTaxVhh, decTot, 0)
                    ev.Graphics.DrawString(xTaxTxthh, FuenteItem, Brushes.Black, Plt_Opciones(39), Cory, s)
                End If
            End If

            ' Serial numbers print only when both Serfact and PREPARAsERIAL are False. Each "#"
            ' separator becomes two spaces, and the text is split into 90-character lines, so at
            ' most 180 characters show. These extra lines move Cory but do not count toward
            ' ItemsActuales.
            If Serfact = False And PREPARAsERIAL = False Then
                If Trim(Objtt(10, ItemsImpresos).Value) <> Nothing Then 'Numero de serie
                    Cory += AliX
                    Dim Aimprimiser As String = "S/N: " & Replace(Objtt(10, ItemsImpresos).Value, "#", "  ")
                    ev.Graphics.DrawString(VB.Left(Aimprimiser, 90), FuenteSerie, Brushes.Black, Plt_Opciones(35), Cory)
                    If Aimprimiser.Length > 90 Then
                        Cory += AliX
                        ev.Graphics.DrawString(Mid(Aimprimiser, 91, 90), FuenteSerie, Brushes.Black, Plt_Opciones(35), Cory)
                    End If
                End If
            End If
            ItemsImpresos += 1

            ItemsActuales += 1
            Cory += AliX
        End While
        FuenteItem.Dispose()
        FuenteSerie.Dispose()

        ' Passing MaximoTotal means every row has been printed, so this is the last page.
        ' Otherwise the loop stopped because the page was full.
        If ItemsImpresos > MaximoTotal Then
            ' The unused rows are skipped so the totals always start at the same height; for
            ' example, MaxItems 30 with 12 lines used adds 18 × AliX.
            Cory += Math.Max(0, MaxItems - ItemsActuales) * AliX 'Lineas Restantes
            If Plt_Opciones(4) = 1 Then
                ev.Graphics.DrawString("Total Items " & ItemsImpresos, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            End If
            If Plt_Opciones(55) = 1 Then   'Mostra SUB TOTAL
                ' The payment breakdown is shown only when option 1 is 1 and EtipoDoc is 0. It is
                ' drawn in a 30-unit-tall box so it can wrap, followed by a fixed 22-unit advance.
                If Plt_Opciones(1) = 1 Then
                    If EtipoDoc = 0 Then
                        Cory += Ali
                        Dim rect5 As New Rectangle(Plt_Opciones(24), Cory, 800 - Val(Plt_Opciones(25)) + 50, 30)
                        ev.Graphics.DrawString("Pagado en: " & MontosPagos1.ToString, New Font("Arial", 6, FontStyle.Bold), Brushes.Black, rect5, FormatoTEXTOIZQ)
                        Cory += 22
                    End If
                End If
                Cory += Ali
                ev.Graphics.DrawString("SUB TOTAL ", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, montoSub, MonedaSe.ToString), "#,##0.00"), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, s)
                Cory += Ali
                ev.Graphics.DrawString("DESCUENTOS " & prdes1 & " % ", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString), "#,##0.00"), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, s)

                Cory += Ali
                ev.Graphics.DrawString("RECARGOS " & prRec1 & " % ", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString), "#,##0.00"), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, s)

                Cory += Ali
                ' Each tax bracket line appears only when its base is positive, and each one adds
                ' its own row. B4 shows only its base and name, with no tax amount.
                If Be > 0 Then
                    ev.Graphics.DrawString("TOTAL EXENTO ", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Be, MonedaSe.ToString), "#,##0.00"), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, s)

                    Cory += Ali
                End If
                If B1 > 0 Then
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " % Sobre B.I. " & Format(LTmonedaCH(LocalVmoneda1, B1, MonedaSe.ToString), "#,##0.00"), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, I1, MonedaSe.ToString), "#,##0.00"), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, s)

                    Cory += Ali
                End If
                If B2 > 0 Then
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " % Sobre B.I. " & Format(LTmonedaCH(LocalVmoneda1, B2, MonedaSe.ToString), "#,##0.00"), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, I2, MonedaSe.ToString), "#,##0.00"), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, s)

                    Cory += Ali
                End If
                If B3 > 0 Then
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " % Sobre B.I. " & Format(LTmonedaCH(LocalVmoneda1, B3, MonedaSe.ToString), "#,##0.00"), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, I3, MonedaSe.ToString), "#,##0.00"), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, s)

                    Cory += Ali
                End If
                If B4 > 0 Then
                    ev.Graphics.DrawString("B.I. " & DevTaxNameSTR(4) & " " & Format(LTmonedaCH(LocalVmoneda1, B4, MonedaSe.ToString), "#,##0.00"), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)

                    Cory += Ali
                End If
                ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString, New Font("Arial", 14, FontStyle.Bold), Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), "#,##0.00"), New Font("Arial", 14, FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, s)

                ' Option 60 sets the gap after the grand total in steps of 20 units.
                Cory += 20 * Plt_Opciones(60)

                If Plt_Opciones(2) = 1 Then   'Texto con antidad con letras
                    ev.Graphics.DrawString("Son " & MonedaSe.ToString & " " & Num2Text(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString)), New Font("Arial", 9, FontStyle.Regular), Brushes.Black, Plt_Opciones(24), Cory)
                    Cory += Ali
                End If

            End If

            ' This message sits outside the option 55 block, so it can print even when the totals
            ' are hidden, as long as option 2 is 1.
            If Plt_Opciones(2) = 1 And mensajeNuevo1.ToString <> Nothing Then
                ev.Graphics.DrawString(mensajeNuevo1.ToString, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
                Cory += Ali
            End If

            If MensajeEnFacturayNotas.ToString <> Nothing Then
                Dim AliX2 As Integer = Ali
                ' A message longer than 100 characters gets a box 2 × AliX tall so it can wrap,
                ' and Cory moves by that height.
                If MensajeEnFacturayNotas.ToString.Length > 100 Then AliX2 = AliX * 2
                Dim rectMSgP As New Rectangle(Plt_Opciones(24), Cory, 760, AliX2)
                ev.Graphics.DrawString(MensajeEnFacturayNotas.ToString, New Font("Arial", 7, FontStyle.Regular), Brushes.Black, rectMSgP, FormatoTEXTOIZQ)
                Cory += AliX2
            End If

            ev.Graphics.DrawString("Observaciones: " & StrDup(60, "_"), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(24), Cory)
            Cory += Ali
            If Plt_Opciones(16) = 1 Then
                ' If building or drawing the barcode throws, the page finishes without the barcode
                ' and without the Alto advance.
                Try
                    Cory += Ali
                    Dim Ancho As Integer = 100
                    Dim Alto As Integer = 50
                    ' This centers the 100-unit-wide barcode across the margin width plus 60; for
                    ' example, a width of 650 gives 355 − 50 = 305, which is then offset by CorX.
                    Dim orX As Integer = (ev.MarginBounds.Width + 60) / 2 - Ancho / 2
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + orX, Cory, Ancho, Alto)

                    Cory += Alto
                Catch ex As Exception

                End Try
            End If

            Cory += Val(Plt_Opciones(21)) * 20
            ' Resetting both counters and the pen position lets the next print run start again
            ' from the first Objtt row at the top of the page.
            ItemsImpresos = 0
            ItemsActuales = 0


            CorX = 0
            Cory = 20

            ev.HasMorePages = False
        Else
            If Plt_Opciones(4) = 1 Then
                ev.Graphics.DrawString("Items Impresos " & ItemsImpresos & ",  Continua en la siguiente página ", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            End If

            ' Only the per-page line count is reset here. ItemsImpresos keeps its value, so the
            ' next call resumes at the first unprinted row, and HasMorePages = True makes the
            ' printing system raise the next page.
            ItemsActuales = 0

            Cory = 20
            ev.HasMorePages = True
        End If

        Fuente.Dispose()
        FormatoFrase.Dispose()
        FormatoTEXTOIZQ.Dispose()
        s.Dispose()
    End Sub
End Class
