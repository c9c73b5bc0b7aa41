' Draws one page of a legal-size invoice, credit note or debit note, laying out a header, an item
' table and, on the last page only, the totals, tax breakdown, legends, notes and optional barcode
' and QR. Positions, font sizes and on/off switches come from the Plt_Opciones array, while the
' printed data comes from class fields and the Objtt grid rows. Class fields carry state between
' calls. ItemsImpresos is the next Objtt row and survives page breaks, ItemsActuales counts the
' lines used on the current page against MaxItems, and Cory is the running vertical position. The
' handler sets HasMorePages True while rows up to MaximoTotal remain, and on the final page it
' resets the counters so the next print job starts from the first row. Grouped documents are
' handed to Flegal_AGR instead.
Imports System.Drawing.Printing
Imports Clinicas.ModMain

Partial Public Class Facturacion
    ''' <summary>
    ''' Runs once per printed page with the page's PrintPageEventArgs. Each call redraws the full
    ''' header, then continues the item table from row ItemsImpresos.
    ''' </summary>
    Private Sub Flegal(sender As Object, ev As PrintPageEventArgs)
        ' When Estagrupada is set, Flegal_AGR draws the whole page and nothing below runs.
        If Estagrupada Then
            Flegal_AGR(sender, ev)
            Return
        End If
        Dim actualFont As Font

        ' With Alignment Far, a point-based DrawString that passes drawFormat ends the text at the
        ' given x, so those Plt_Opciones positions act as right edges; calls without it start the
        ' text at x.
        Dim drawFormat As New StringFormat()
        actualFont = New Font("Arial", 8, FontStyle.Bold)


        ' Row steps come from font sizes: RetX is the header font size Plt_Opciones(47) plus 8,
        ' RetY the item size (48) plus 7, and RetY2 the totals size (53) plus 7. For example, a
        ' header size of 9 puts header rows 17 units apart.
        Dim RetX As Integer = Plt_Opciones(47) + 8
        Dim RetY As Integer = Plt_Opciones(48) + 7
        Dim RetY2 As Integer = Plt_Opciones(53) + 7

        ' Used for rectangle-bounded text so that long strings wrap inside the rectangle; NoClip
        ' lets glyphs that reach past the rectangle still draw.
        Dim format2 As New StringFormat(StringFormatFlags.NoClip) With {
            .Alignment = StringAlignment.Near
        }

        drawFormat.Alignment = StringAlignment.Far

        ' The starting y is Plt_Opciones(17) steps of 20 units, so 3 gives 60. CorX starts 70
        ' units left of the left margin and is also the left edge of the optional boxes.
        Cory = Plt_Opciones(17) * 20
        CorX = ev.MarginBounds.Left - 70
        Dim Rectdimen As New Rectangle()
        Dim Rectangulo As New Rectangle()
        Dim cory1 As Integer
        ' TituloFactura draws the title block and returns the y below it, which every later row
        ' builds on. cory1 keeps that position as the top of the header box.
        Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, Val(Plt_Opciones(9)), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Val(Plt_Opciones(44)))
        cory1 = Cory + 2
        ' Optional series row; enabling it pushes every following header row down one RetX step.
        If Plt_Opciones(0) = 1 Then
            Cory += RetX
            actualFont = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawString("Serie " & NserieLocal.ToString, actualFont, Brushes.Black, Plt_Opciones(23), Cory, drawFormat)
        End If

        Cory += RetX
        '2--- Numero y FECHA Factura
        Dim EtiquetaNFactura As String = ""
        ' The number label comes from Plt_Datos(1) only when Plt_Opciones(11) is 1.
        If Plt_Opciones(11) = 1 Then EtiquetaNFactura = Plt_Datos(1)
        Dim ETiqeutaDocumentos = DocSTR.ToString & " "
        Dim Df As String = NFacturaGeneral
        ' EtipoDoc picks the document: 1 gives a credit note numbered from NCreditoGeneral, 2 a
        ' debit note from NDebitogeneral, and any other value an invoice from NFacturaGeneral. The
        ' initial values above are always overwritten.
        If EtipoDoc = 1 Then
            ETiqeutaDocumentos = "Nota de Crédito " & EtiquetaNFactura
            Df = NCreditoGeneral
        ElseIf EtipoDoc = 2 Then
            ETiqeutaDocumentos = "Nota de Débito " & EtiquetaNFactura
            Df = NDebitogeneral
        Else
            ETiqeutaDocumentos = DocSTR.ToString & " " & EtiquetaNFactura
            Df = NFacturaGeneral
        End If

        Dim NumeroDocAfecta1X As String = NdocAfectado1.ToString
        ' Numeric numbers are zero-padded to Plt_Opciones(19) digits, so 8 turns 123 into
        ' 00000123. Non-numeric text, or a setting of 0, leaves the number as is. The linked
        ' document number below gets the same padding.
        If Plt_Opciones(19) > 0 And IsNumeric(Df) Then
            Df = Format(Val(Df), StrDup(Plt_Opciones(19), "0"))
        End If
        If Plt_Opciones(19) > 0 And IsNumeric(NumeroDocAfecta1X) Then
            NumeroDocAfecta1X = Format(Val(NumeroDocAfecta1X), StrDup(Plt_Opciones(19), "0"))
        End If
        Dim LeyAduan As String = ""

        ' For digital invoices that have a control number, the control number is appended to the
        ' number line and a gray note is drawn on its own row.
        If UsingDigInvoice And NControlft <> "" Then
            LeyAduan = "    Nro. Control: " & NControlft
            ' Without a series row, alto is the row just under the title. With a series row that
            ' row is already taken, so alto becomes the current row and Cory moves down one more
            ' step, keeping the note and the series apart.
            Dim alto As Integer = Cory - RetX
            If Plt_Opciones(0) = 1 Then alto = Cory : Cory += RetX
            actualFont = New Font("Arial", 8, FontStyle.Italic)
            ev.Graphics.DrawString("Documento procesado mediante " & ImpFact.ToString(), actualFont, Brushes.Gray, Plt_Opciones(23), alto, drawFormat)
        End If

        actualFont = New Font("Arial", 12, FontStyle.Bold)
        ' The number line is optional, but Cory advances either way so the rows below keep their
        ' places.
        If Plt_Opciones(8) = 1 Then ev.Graphics.DrawString(ETiqeutaDocumentos + Df + LeyAduan, actualFont, Brushes.Black, Plt_Opciones(23), Cory, drawFormat)
        Cory += RetX + 5

        actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Regular)

        Dim LeyFecha As String = ""

        If Plt_Opciones(79) = 1 Then LeyFecha = "Fecha: "
        ev.Graphics.DrawString(LeyFecha + FechaEmite1.ToString(), actualFont, Brushes.Black, Plt_Opciones(23), Cory, drawFormat)

        Cory += RetX
        '3 ------ Condicion de Pago, Fecha de Vence, Tasa Cambio
        If EtipoDoc = 0 Then

            Dim LeyCondiPago As String = "Condición de Pago: "
            Dim CondPag As String = "CONTADO"
            If Plt_Opciones(80) = 0 Then LeyCondiPago = ""
            If Cond_pago1 Then CondPag = "CREDITO, Vence: " + FechaVence1.ToString()
            ev.Graphics.DrawString(LeyCondiPago + CondPag, actualFont, Brushes.Black, Plt_Opciones(73), Cory, drawFormat)
        Else
            ev.Graphics.DrawString(ETiqeutaDocumentos & " Vinculada a la " & DocSTR.ToString & " " & NumeroDocAfecta1X + ", de Fecha: " & FechaAfecta1.ToString(), actualFont, Brushes.Black, Plt_Opciones(73), Cory, drawFormat)
        End If
        Cory += RetX
        ' 3.1 Pedidos vinculados
        If Plt_Opciones(61) = 1 Then
            Dim LeyPedido As String = ""
            If Plt_Opciones(81) = 1 Then LeyPedido = "Pedido Nro. "
            ev.Graphics.DrawString(LeyPedido + CStr(PedNum1), actualFont, Brushes.Black, Plt_Opciones(74), Cory, drawFormat)
            Cory += RetX
        End If

        '4 ----- Clientes e ID
        actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Regular)
        Dim Distx As Single = 0

        ' This label/value pattern repeats for each header field. The label is right-aligned to
        ' end at base x + 80 and the value starts at base x + 85, leaving a 5-unit gap. With the
        ' label off, the value starts at the base x.
        If Plt_Opciones(75) = 1 Then
            Distx = 80
            Dim EtiquetaCliente = ClienteSTR.ToString
            ev.Graphics.DrawString(EtiquetaCliente, actualFont, Brushes.Black, (Plt_Opciones(22) + Distx), Cory, drawFormat)
            Distx = 85
        End If

        actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Bold)
        ev.Graphics.DrawString(clinti1.ToString, actualFont, Brushes.Black, Plt_Opciones(22) + Distx, Cory)
        Cory += RetX
        Distx = 0
        If Plt_Opciones(76) = 1 Then
            Distx = 80
            actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Regular)
            ev.Graphics.DrawString(IDpais.ToString & ":", actualFont, Brushes.Black, Plt_Opciones(70) + Distx, Cory, drawFormat)
            Distx = 85
        End If
        actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Bold)
        ev.Graphics.DrawString(cii1.ToString, actualFont, Brushes.Black, Plt_Opciones(70) + Distx, Cory)

        '4.1 telefonos y vende
        Distx = 250
        Dim Disty As Single = Distx

        If tili1.ToString <> "" Then
            If Plt_Opciones(78) = 1 Then

                actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Regular)
                ev.Graphics.DrawString("Telefono:", actualFont, Brushes.Black, Plt_Opciones(72) + Distx, Cory, drawFormat)
                Distx = 305
            End If
            actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Bold)
            ' The phone is cut to 30 characters and the seller to 25, keeping each within its
            ' slot.
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(tili1.ToString, 30), actualFont, Brushes.Black, Plt_Opciones(72) + Distx, Cory)
            Disty = Distx + 250
        End If


        ' A VB string comparison treats Nothing as an empty string, so this tests for a non-empty
        ' seller.
        If vendedor1.ToString <> Nothing And Plt_Opciones(5) = 1 Then
            actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Regular)
            ev.Graphics.DrawString("Vendedor:", actualFont, Brushes.Black, (Plt_Opciones(72) + Disty), Cory, drawFormat)
            actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Bold)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(vendedor1.ToString, 25), actualFont, Brushes.Black, (Plt_Opciones(72) + Disty + 5), Cory)
        End If

        '5 ----- Direccion Fiscal  
        Cory += RetX
        Distx = 0
        If Plt_Opciones(77) = 1 Then
            Distx = 80
            actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Regular)
            ev.Graphics.DrawString("Dirección:", actualFont, Brushes.Black, Plt_Opciones(71) + Distx, Cory, drawFormat)
            Distx = 85
        End If
        actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Bold)
        ' The address is drawn in a rectangle from its start x to Plt_Opciones(23), twice the font
        ' size tall, so it can wrap onto a second line. Cory then moves by only the font size, not
        ' a full RetX.
        Rectdimen = New Rectangle(Plt_Opciones(71) + Distx, Cory, (Val(Plt_Opciones(23)) - Val((Plt_Opciones(71) + Distx))), Val(Plt_Opciones(47)) * 2)
        ev.Graphics.DrawString(diri1.ToString, actualFont, Brushes.Black, Rectdimen, format2)
        Cory += Val(Plt_Opciones(47))
        '5.1 -- Cajas y Transporte
        Dim BulDraw As Boolean = False
        Distx = 80
        ' With packages enabled, a new row is always opened. Packages print only on invoices that
        ' have a value, and in that case Distx moves to 230 so the transport field shares the row
        ' to the right.
        If Plt_Opciones(6) = 1 Then
            Cory += RetX
            BulDraw = True
            If CajasBulticos1.ToString <> "" And EtipoDoc = 0 Then
                actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Regular)
                ev.Graphics.DrawString("Bultos:", actualFont, Brushes.Black, Plt_Opciones(22) + Distx, Cory, drawFormat)
                actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Bold)
                ev.Graphics.DrawString(CajasBulticos1.ToString(), actualFont, Brushes.Black, Plt_Opciones(22) + (Distx + 5), Cory)
                Distx = 230
            End If
        End If

        If Plt_Opciones(7) = 1 Then
            ' If the packages row was not opened, transport gets its own row 20 units down instead
            ' of a RetX step.
            If Not BulDraw Then Cory += 20
            If Transportes1.ToString <> Nothing Then
                actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Regular)
                ev.Graphics.DrawString("Transporte: ", actualFont, Brushes.Black, Plt_Opciones(22) + Distx, Cory, drawFormat)
                actualFont = New Font("Arial", Plt_Opciones(47), FontStyle.Bold)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(Transportes1.ToString(), 50), actualFont, Brushes.Black, Plt_Opciones(22) + (Distx + 5), Cory)
            End If
        End If
        Cory += RetX

        '5.2 Paciente
        If ciipaciente1.ToString.Length > 2 Then
            Cory += RetX

            ev.Graphics.DrawString("Paciente:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)

            ev.Graphics.DrawString(cpaciente1.ToString & "," & ciipaciente1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)

            Cory += RetX
            ev.Graphics.DrawString("Carta Aval", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(CartaAval1.ToString(), 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)

            Cory += RetX
            ev.Graphics.DrawString("Intervencion: ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(cintervencion1.ToString(), 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)

        End If

        'Fin Encabezado

        If Plt_Opciones(58) = 1 Then ev.Graphics.DrawRectangle(Pens.Black, CorX - 2, cory1, ev.MarginBounds.Width + 140, Cory - cory1)

        '6 --- Cabecera Items Facturados
        Cory += RetX * Plt_Opciones(18)
        actualFont = New Font("Arial", Plt_Opciones(48), FontStyle.Bold)

        ' Column headings print only when Plt_Opciones(69) is 0; otherwise the table starts
        ' directly and no RetY is added. Each heading uses the same x and alignment as its column
        ' below.
        If Plt_Opciones(69) = 0 Then
            ev.Graphics.DrawString("Cantidad", actualFont, Brushes.Black, (Plt_Opciones(33)), Cory, drawFormat)
            If Plt_Opciones(27) = 1 Then ev.Graphics.DrawString("Código", actualFont, Brushes.Black, Plt_Opciones(34), Cory)
            ev.Graphics.DrawString("Descripción", actualFont, Brushes.Black, Plt_Opciones(35), Cory)
            If Plt_Opciones(29) = 1 Then ev.Graphics.DrawString(GarantiaCampo.ToString, actualFont, Brushes.Black, Plt_Opciones(36), Cory)
            If Plt_Opciones(30) = 1 Then ev.Graphics.DrawString("Precio " & MonedaSe.ToString(), actualFont, Brushes.Black, Plt_Opciones(37), Cory, drawFormat)
            If Plt_Opciones(50) = 1 Then ev.Graphics.DrawString("Dcto", actualFont, Brushes.Black, Plt_Opciones(51), Cory, drawFormat)

            ' The two extra-currency price columns appear only when the document currency equals
            ' Mone. The same test guards their values in each row and the currency totals.
            If MonedaSe.ToString() = Mone.ToString() Then
                If Plt_Opciones(12) = 1 Then ev.Graphics.DrawString("Precio " & Monex1.ToString, actualFont, Brushes.Black, Plt_Opciones(14), Cory, drawFormat)
                If Plt_Opciones(13) = 1 Then ev.Graphics.DrawString("Precio " & Monex2.ToString, actualFont, Brushes.Black, Plt_Opciones(15), Cory, drawFormat)
            End If

            If Plt_Opciones(31) = 1 Then ev.Graphics.DrawString("Sub Total " & MonedaSe.ToString(), actualFont, Brushes.Black, Plt_Opciones(38), Cory, drawFormat)
            If Plt_Opciones(32) = 1 Then ev.Graphics.DrawString(IVApais.ToString, actualFont, Brushes.Black, Plt_Opciones(39), Cory, drawFormat)

            If Plt_Opciones(45) = 1 Then ev.Graphics.DrawString("Nro. Piezas", actualFont, Brushes.Black, Plt_Opciones(46), Cory, drawFormat)

            Cory += RetY
        End If

        ' Fills the page line by line. ItemsActuales counts the lines used here and MaxItems caps
        ' them, while ItemsImpresos is the Objtt row index and MaximoTotal the last row, so the
        ' loop also stops once every row is printed. One item can take several lines (wrapped
        ' description, lot, serial).
        Do Until ItemsActuales >= MaxItems

            If ItemsImpresos > MaximoTotal Then Exit Do
            ' The font is rebuilt at item size for each row because the discount branch below
            ' swaps in a smaller one.
            actualFont.Dispose()
            actualFont = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)

            Dim LeyendaEstatercero As String = ""
            ' A row whose column 27 is 1 gets the (**) marker only when a third-party amount
            ' exists; the matching footnote prints with the totals.
            If MontoApagaraTerceros > 0 Then
                If Val(Objtt(27, ItemsImpresos).Value) = 1 Then LeyendaEstatercero = "(**) "
            End If

            Dim prodDesSN As Boolean = False
            ' Only rows with a positive quantity print the quantity, code, price, discount,
            ' currency, subtotal and tax columns. Other rows print just the description, the
            ' warranty column and the pieces.
            If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                Dim DesProdIt As String = ""
                ' With Plt_Opciones(49) set, the quantity gets column 6 appended, or column 22
                ' instead when column 23 is greater than 1.
                If Plt_Opciones(49) = 1 Then
                    DesProdIt = "  " & Objtt(6, ItemsImpresos).Value
                    If Val(Objtt(23, ItemsImpresos).Value) > 1 Then
                        DesProdIt = "  " & Objtt(22, ItemsImpresos).Value
                    End If
                End If
                prodDesSN = True
                ev.Graphics.DrawString(Objtt(0, ItemsImpresos).Value & DesProdIt, actualFont, Brushes.Black, Plt_Opciones(33), Cory, drawFormat)
            End If
            ' The code is cut to 15 characters.
            If Plt_Opciones(27) = 1 And prodDesSN = True Then ev.Graphics.DrawString(Microsoft.VisualBasic.Left(Objtt(1, ItemsImpresos).Value, 15), actualFont, Brushes.Black, Plt_Opciones(34), Cory)
            Dim NumLote As String = ""
            If Plt_Opciones(10) = 1 Then
                ' The lot line needs both columns 18 and 19 to be non-empty; it is drawn later on
                ' its own line under the item.
                If CStr(Objtt(18, ItemsImpresos).Value) <> "" And CStr(Objtt(19, ItemsImpresos).Value) <> "" Then
                    NumLote = "Lote # " & Objtt(18, ItemsImpresos).Value & "-" & Objtt(19, ItemsImpresos).Value
                End If
            End If

            Dim Actexto As String = ""
            ' The demo prefix goes on every description when Ltrue is False and LdemoX is not 2.
            If Ltrue = False And LdemoX <> 2 Then Actexto = "VERSIÓN DEMOSTRATIVA "
            Dim Desc As String = LeyendaEstatercero & Actexto & Objtt(2, ItemsImpresos).Value
            ' Only the all-lowercase and all-uppercase spellings are replaced, so a description
            ' containing "Total" keeps it unchanged.
            Desc = Desc.Replace("total", "t*tal").Replace("TOTAL", "T*TAL")

            ' The description width is the measured width of Plt_Opciones(42) letter E's in the
            ' item font. A longer description gets a rectangle two lines tall and sets Salto,
            ' which later charges one extra line to the page. With 40, for example, a 55-character
            ' description uses two lines.
            Dim CadenaTest As String = StrDup(Plt_Opciones(42), "E")
            Dim sizeEst As SizeF = ev.Graphics.MeasureString(CadenaTest, actualFont)
            Dim alt As Single = actualFont.GetHeight(ev.Graphics)

            Dim Salto As Boolean = False
            If Desc.Length > Plt_Opciones(42) Then
                alt = actualFont.GetHeight(ev.Graphics) * 2
                Salto = True
            End If
            Rectangulo = New Rectangle(Plt_Opciones(35), Cory, sizeEst.Width, alt)
            ev.Graphics.DrawString(Desc, actualFont, Brushes.Black, Rectangulo, format2)

            If Plt_Opciones(29) = 1 Then ev.Graphics.DrawString(Objtt(7, ItemsImpresos).Value, actualFont, Brushes.Black, Plt_Opciones(36), Cory)
            If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                ' pre is the unit price from column 3 and MontoItem the line amount from column 4.
                ' PreSiva starts as pre and becomes the discounted price when a discount applies.
                Dim pre As Double = CDbl(Objtt(3, ItemsImpresos).Value)
                Dim PreSiva As Double = pre
                Dim MontoItem As Double = CDbl(Objtt(4, ItemsImpresos).Value)
                If Plt_Opciones(30) = 1 Then ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, pre, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(37), Cory, drawFormat)

                If IsNumeric(Objtt(16, ItemsImpresos).Value) Then
                    ' A discount applies only when its column is enabled and column 16 is a
                    ' positive number. Then Mondcto = pre × % / 100, PreSiva = pre − Mondcto and
                    ' MontoItem = PreSiva × quantity, each passed through My_Formati and back.
                    ' Price 100 at 15% with quantity 3 gives 85 and 255. With the column disabled,
                    ' the column-4 amount stays.
                    If Plt_Opciones(50) = 1 And CDbl(Objtt(16, ItemsImpresos).Value) > 0 Then
                        Dim PorDcto = CDbl(Objtt(16, ItemsImpresos).Value)
                        Dim Mondcto As Double = CDbl(My_Formati(pre * PorDcto / 100, decTot, 0))
                        PreSiva = CDbl(My_Formati(pre - Mondcto, decTot, 0))
                        Dim Ley1 As String = My_Formati(CDbl(Objtt(16, ItemsImpresos).Value), decTot, 1) & "%   " & My_Formati(LTmonedaCH(LocalVmoneda1, PreSiva, MonedaSe.ToString()), decTot, 1)

                        MontoItem = CDbl(My_Formati(PreSiva * CDbl(Objtt(0, ItemsImpresos).Value), decTot, 0))
                        ' The discount text uses half the item size plus 2. CInt rounds half to
                        ' even, so 9 gives 6. This font stays in effect for the extra-currency
                        ' prices until it is reset before the subtotal.
                        actualFont = New Font("Arial", CInt(Val(Plt_Opciones(48)) / 2) + 2, FontStyle.Regular)

                        ev.Graphics.DrawString(Ley1, actualFont, Brushes.Black, Plt_Opciones(51), Cory, drawFormat)
                    End If
                End If
                If MonedaSe.ToString() = Mone.ToString() Then
                    ' Extra-currency prices convert PreSiva, so they show the discounted price
                    ' whenever a discount applied.
                    If Plt_Opciones(12) = 1 Then ev.Graphics.DrawString(My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex1.ToString()), PreSiva, Monex1.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(14), Cory, drawFormat)
                    If Plt_Opciones(13) = 1 Then ev.Graphics.DrawString(My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex2.ToString()), PreSiva, Monex2.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(15), Cory, drawFormat)
                End If
                actualFont = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)
                If Plt_Opciones(31) = 1 Then ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, MontoItem, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, (Plt_Opciones(38)), Cory, drawFormat)

            End If

            If Plt_Opciones(32) = 1 Then
                If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                    ' The tax column shows DevTaxNowValorDbl of column 5, or (E) when that value
                    ' is not positive.
                    Dim Monto_Iva As Double = DevTaxNowValorDbl(Objtt(5, ItemsImpresos).Value)
                    Dim LeyenIva As String = "(E)"
                    If Monto_Iva > 0 Then LeyenIva = My_Formati(Monto_Iva, decTot, 0)
                    ev.Graphics.DrawString(LeyenIva, actualFont, Brushes.Black, Plt_Opciones(39), Cory, drawFormat)
                End If
            End If

            If Plt_Opciones(45) = 1 Then
                If CDbl(Objtt(38, ItemsImpresos).Value) > 0 Then ev.Graphics.DrawString(CStr(CDbl(Objtt(38, ItemsImpresos).Value)), actualFont, Brushes.Black, Plt_Opciones(46), Cory, drawFormat)
            End If

            ' A wrapped description takes one extra line from the page count and one item-font
            ' height of space.
            If Salto Then ItemsActuales += 1 : Cory += actualFont.GetHeight(ev.Graphics)
            If NumLote <> "" Then
                Cory += RetY
                ev.Graphics.DrawString((Microsoft.VisualBasic.Left(NumLote, 90)), actualFont, Brushes.Black, Plt_Opciones(35), Cory)
                ItemsActuales += 1
            End If

            ' Serials print when neither Serfact nor PREPARAsERIAL is set. Each '#' becomes two
            ' spaces, and the text is split into two lines of 90 characters, so anything past
            ' character 180 is not shown. Each serial line counts against MaxItems.
            If Serfact = False And PREPARAsERIAL = False Then
                If Trim(Objtt(10, ItemsImpresos).Value) <> Nothing Then
                    Cory += RetY
                    Dim Serial As String = "S/N: " & Replace(Objtt(10, ItemsImpresos).Value, "#", "  ")
                    ev.Graphics.DrawString((Microsoft.VisualBasic.Left(Serial, 90)), actualFont, Brushes.Black, Plt_Opciones(35), Cory)
                    ItemsActuales += 1
                    If Serial.Length > 90 Then
                        Cory += RetY
                        ev.Graphics.DrawString((Microsoft.VisualBasic.Mid(Serial, 91, 90)), actualFont, Brushes.Black, Plt_Opciones(35), Cory)
                        ItemsActuales += 1
                    End If
                End If
            End If

            ' Every row advances the row index, the page line count and y by RetY.
            ItemsImpresos += 1 : ItemsActuales += 1 : Cory += RetY
        Loop

        ' This sits after the loop but before the last-page test, so the coupon line appears on
        ' every page, continuation pages included.
        If CuponDesco.ToString() <> "" Then
            ev.Graphics.DrawString((Microsoft.VisualBasic.Left(CuponDesco.ToString(), 90)), actualFont, Brushes.Black, Plt_Opciones(35), Cory)
            Cory += RetY
        End If

        '/////-------------Fin de Cuerpo total de items
        If ItemsImpresos > MaximoTotal Then
            ' Reached only once every row is printed. The totals move to a fixed spot as if the
            ' page were full: MaxItems 20 with 7 lines used adds 13 × RetY. Math.Max stops an
            ' upward move when wrapped lines pushed the count past MaxItems.
            Cory += Math.Max(0, MaxItems - ItemsActuales) * RetY

            actualFont = New Font("Arial", 8, FontStyle.Bold)

            ' Top of the optional totals box, which is drawn after the signature line.
            cory1 = Cory - 1

            ' RecX1_Mon later holds the y under the totals, RecY1_Mon the y where legends and
            ' notes go, and ReSize1_Mon their width, 800 by default. With the totals block
            ' disabled these stay 0, this Cory and 800, and the notes start from here.
            Dim RecX1_Mon As Integer = 0
            Dim RecY1_Mon As Integer = Cory
            Dim ReSize1_Mon As Integer = 800
            If Plt_Opciones(4) = 1 Then
                ev.Graphics.DrawString("Total Items " & CStr(ItemsImpresos), actualFont, Brushes.Black, Plt_Opciones(24), Cory)
            End If

            If Plt_Opciones(45) = 1 Then
                Cory += RetX
                ev.Graphics.DrawString("Total Piezas " & CStr(nqtyTotaReallPiezas), actualFont, Brushes.Black, Plt_Opciones(24), Cory)
            End If

            ' In the totals block, Cory tracks the right column of amounts and CorYMonex tracks
            ' the left column (payment forms, third-party note, retentions). Both columns start on
            ' the same row.
            If Plt_Opciones(55) = 1 Then
                ' Left-column text gets a width of Plt_Opciones(54) − 50, the totals label x minus
                ' 50.
                Dim RecX1 As Integer = Plt_Opciones(54) - 50
                If Plt_Opciones(1) = 1 Then
                    Cory += RetX
                    Dim Re_Monex As New Rectangle(Plt_Opciones(24), Cory, RecX1, 50)
                    actualFont = New Font("Arial", 6, FontStyle.Regular)
                    ev.Graphics.DrawString("Forma de Pago/Cobro: " + MontosPagos1.ToString(), actualFont, Brushes.Black, Re_Monex, format2)
                End If
                Cory += RetX
                Dim CorYMonex As Integer = Cory
                ' The third-party part prints the legend, the third party's name and ID, then
                ' nmensajeterceros, all in the 6-point font, moving CorYMonex down each time.
                If MontoApagaraTerceros > 0 Then
                    actualFont = New Font("Arial", Plt_Opciones(48), FontStyle.Bold)
                    Dim LeyendaTerc As String = "(**)  Venta por cuenta de Terceros"
                    Dim Re_ICinfo As New Rectangle(Plt_Opciones(24), CorYMonex, RecX1, CorYMonex)
                    actualFont = New Font("Arial", 6, FontStyle.Regular)
                    ev.Graphics.DrawString(LeyendaTerc, actualFont, Brushes.Black, Re_ICinfo, format2)

                    CorYMonex += RetX
                    actualFont = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)
                    Re_ICinfo = New Rectangle(Plt_Opciones(24), CorYMonex, RecX1, CorYMonex + RetX)
                    actualFont = New Font("Arial", 6, FontStyle.Regular)
                    ev.Graphics.DrawString(ClienteSTR.ToString & ": " & clintiTercerosSTR.ToString & " - " & IDpais.ToString & ": " & ciiTercerosStr.ToString, actualFont, Brushes.Black, Re_ICinfo, format2)
                    CorYMonex += RetX * 2
                    actualFont = New Font("Arial", 6, FontStyle.Regular)
                    LeyendaTerc = nmensajeterceros
                    Re_ICinfo = New Rectangle(Plt_Opciones(24), CorYMonex, RecX1, CorYMonex + RetX)
                    actualFont = New Font("Arial", 6, FontStyle.Regular)
                    ev.Graphics.DrawString(LeyendaTerc, actualFont, Brushes.Black, Re_ICinfo, format2)
                    CorYMonex += RetX * 2
                End If

                ' Retentions follow in the left column, 18 units apart, and only when positive.
                If RetIva > 0 Then
                    ev.Graphics.DrawString("Retención " & IVApais.ToString & " " & Mone.ToString() & "   " & My_Formati(RetIva, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), CorYMonex)
                    CorYMonex += 18
                End If
                If RetIslr > 0 Then
                    ev.Graphics.DrawString("Retención ISLR " & Mone.ToString() & "   " & My_Formati(RetIslr, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), CorYMonex)
                    CorYMonex += 18
                End If

                ' Plt_Opciones(86) shows or hides the labels for subtotal, discounts, surcharges
                ' and exempt total; the amounts always print, right-aligned. Subtotal, discount,
                ' surcharge and total amounts use a fixed #,##0.00 format, while the tax lines use
                ' My_Formati with decTot.
                If Plt_Opciones(86) = 1 Then
                    actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString("Sub Total ", actualFont, Brushes.Black, Plt_Opciones(54), Cory)
                End If
                actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, montoSub, MonedaSe.ToString()), "#,##0.00"), actualFont, Brushes.Black, (Plt_Opciones(25)), Cory, drawFormat)
                Cory += RetY2

                If Plt_Opciones(86) = 1 Then
                    actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString("Descuentos " & prdes1 & " % ", actualFont, Brushes.Black, Plt_Opciones(54), Cory)
                End If
                actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString()), "#,##0.00"), actualFont, Brushes.Black, (Plt_Opciones(25)), Cory, drawFormat)
                Cory += RetY2

                ' Surcharges take a row only when positive, whereas discounts always print, even
                ' at zero.
                If Tot_Recargo1 > 0 Then
                    If Plt_Opciones(86) = 1 Then
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("Recargos " & prRec1 & " % ", actualFont, Brushes.Black, Plt_Opciones(54), Cory)
                    End If
                    actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString()), "#,##0.00"), actualFont, Brushes.Black, (Plt_Opciones(25)), Cory, drawFormat)
                    Cory += RetY2
                End If

                ' Totals in the extra currencies go in the left column, starting at the current
                ' totals row and 15 units apart.
                If Plt_Opciones(59) > 0 Then
                    If MonedaSe.ToString() = Mone.ToString() Then
                        Dim CorXmoneda As Integer = Cory
                        Dim ayuaFont As Font = New Font("Arial", 7, FontStyle.Bold)

                        If Plt_Opciones(12) = 1 And Monex1.ToString() <> "" Then
                            ev.Graphics.DrawString("Total en " & Monex1.ToString & " " & My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, Monex1.ToString()), decTot, 1), ayuaFont, Brushes.Black, Plt_Opciones(24), CorXmoneda)
                            CorXmoneda += 15
                        End If
                        If Plt_Opciones(13) = 1 And Monex2.ToString() <> "" Then
                            ev.Graphics.DrawString("Total en " & Monex2.ToString & " " & My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex2.ToString()), MontoApagar1, Monex2.ToString()), decTot, 1), ayuaFont, Brushes.Black, Plt_Opciones(24), CorXmoneda)
                        End If
                    End If
                End If


                ' In the tax section, labels sit at Plt_Opciones(82) and amounts are right-aligned
                ' at Plt_Opciones(84). Exempt and the first rate always print; rates 2 and 3 only
                ' with a positive base. The fourth base prints under DevTaxNameSTR(4) with no tax
                ' line. Plt_Opciones(87) hides only the base labels.
                If Plt_Opciones(86) = 1 Then
                    actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString("Total Exento ", actualFont, Brushes.Black, (Plt_Opciones(82)), Cory)
                End If
                actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Be, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                Cory += RetY2

                If Plt_Opciones(87) = 1 Then
                    actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString("Base Imponible al " & Iva1 & " %", actualFont, Brushes.Black, Plt_Opciones(82), Cory)
                End If
                actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B1, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                Cory += RetY2
                actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " %", actualFont, Brushes.Black, Plt_Opciones(82), Cory)
                actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I1, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                Cory += RetY2
                If B2 > 0 Then
                    If Plt_Opciones(87) = 1 Then
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("Base Imponible al " & Iva2 & " %", actualFont, Brushes.Black, Plt_Opciones(82), Cory)
                    End If
                    actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B2, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                    Cory += RetY2
                    actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " %", actualFont, Brushes.Black, Plt_Opciones(82), Cory)
                    actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I2, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                    Cory += RetY2
                End If
                If B3 > 0 Then
                    If Plt_Opciones(87) = 1 Then
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("Base Imponible al " & Iva3 & " %", actualFont, Brushes.Black, Plt_Opciones(82), Cory)
                    End If
                    actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B3, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                    Cory += RetY2
                    actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " %", actualFont, Brushes.Black, Plt_Opciones(82), Cory)
                    actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I3, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                    Cory += RetY2
                End If

                If B4 > 0 Then
                    If Plt_Opciones(87) = 1 Then
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString(DevTaxNameSTR(4), actualFont, Brushes.Black, Plt_Opciones(82), Cory)
                    End If
                    actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)

                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B4, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                    Cory += RetY2
                End If

                ' With third-party sales, the own total is MontoApagar1 minus the third-party
                ' amount and IGTF, e.g. 1030 − 300 − 30 = 700. It is followed by a rule, the third
                ' party's own tax breakdown and its total.
                If MontoApagaraTerceros > 0 Then
                    ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString(), actualFont, Brushes.Black, Plt_Opciones(82), Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1 - MontoApagaraTerceros - DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString()), "#,##0.00"), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                    Cory += RetY2 + 2
                    ' The rule is drawn 4 units above the heading, spanning from the label column
                    ' to the amount column.
                    ev.Graphics.DrawLine(Pens.Black, Plt_Opciones(82), Cory - 4, Plt_Opciones(84), Cory - 4)
                    ev.Graphics.DrawString("TOTALES POR CUENTA DE TERCEROS", actualFont, Brushes.Black, Plt_Opciones(82), Cory)
                    Cory += RetY2


                    If Bet > 0 Then
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("Total Exento ", actualFont, Brushes.Black, Plt_Opciones(82), Cory)
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Bet, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(25), Cory, drawFormat)
                        Cory += RetY2
                    End If
                    If B1t > 0 Then
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("Base Imponible al " & Iva1 & " %", actualFont, Brushes.Black, (Plt_Opciones(82)), Cory)
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B1t, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                        Cory += RetY2
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " %", actualFont, Brushes.Black, Plt_Opciones(82), Cory)
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I1t, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                        Cory += RetY2
                    End If
                    If B2t > 0 Then
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("Base Imponible al " & Iva2 & " %", actualFont, Brushes.Black, (Plt_Opciones(82)), Cory)
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B2t, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, (Plt_Opciones(84)), Cory, drawFormat)
                        Cory += RetY2
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " %", actualFont, Brushes.Black, Plt_Opciones(82), Cory)
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I2t, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                        Cory += RetY2
                    End If
                    If B3t > 0 Then
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("Base Imponible al " & Iva3 & " %", actualFont, Brushes.Black, (Plt_Opciones(82)), Cory)
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B3t, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, (Plt_Opciones(84)), Cory, drawFormat)
                        Cory += RetY2
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " %", actualFont, Brushes.Black, Plt_Opciones(82), Cory)
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I3t, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                        Cory += RetY2
                    End If
                    If B4t > 0 Then

                        actualFont = New Font("Arial", 8, FontStyle.Regular)

                        ev.Graphics.DrawString(DevTaxNameSTR(4), actualFont, Brushes.Black, (Plt_Opciones(82)), Cory)
                        actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)

                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B4t, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(84), Cory, drawFormat)
                        Cory += RetY2
                    End If

                    ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString(), actualFont, Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagaraTerceros, MonedaSe.ToString()), "#,##0.00"), actualFont, Brushes.Black, (Plt_Opciones(25)), Cory, drawFormat)
                    Cory += RetY2

                End If
                ' The operation total excludes IGTF, so MontoApagar1 1030 with IGTF 30 shows 1000.
                ' The IGTF line then shows its base LocalTaxIGTF and the amount from
                ' DevCalculoTotalIGTF, and the amount to pay shows MontoApagar1 in full.
                ev.Graphics.DrawString("TOTAL Operación " & MonedaSe.ToString(), actualFont, Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1 - DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString()), "#,##0.00"), actualFont, Brushes.Black, (Plt_Opciones(25)), Cory, drawFormat)
                Cory += RetY2

                actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString("IGTF Percibido 03% Sobre: " & My_Formati(LTmonedaCH(LocalVmoneda1, LocalTaxIGTF, MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, Plt_Opciones(54), Cory)
                actualFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString()), decTot, 1), actualFont, Brushes.Black, (Plt_Opciones(25)), Cory, drawFormat)
                Cory += RetY2

                ' The enlarged font is set only when the label is on; otherwise the amount uses
                ' the bold totals font left from the IGTF line.
                If Plt_Opciones(88) = 1 Then
                    actualFont = New Font("Arial", Plt_Opciones(53) + 3, FontStyle.Bold)
                    ev.Graphics.DrawString("TOTAL A Pagar " & MonedaSe.ToString(), actualFont, Brushes.Black, (Plt_Opciones(83)), Cory)
                End If
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString()), "#,##0.00"), actualFont, Brushes.Black, (Plt_Opciones(85)), Cory, drawFormat)
                Cory += RetY2


                ' RecX1_Mon records the y under the totals, and Plt_Opciones(60) RetY2 rows of gap
                ' follow before the legends. When MaxItems is under 12, legends go in the narrow
                ' left column from CorYMonex, beside the totals, instead of full width below them.
                RecX1_Mon = Cory
                Cory += RetY2 * Plt_Opciones(60)
                RecY1_Mon = Cory
                If MaxItems < 12 Then
                    ReSize1_Mon = Plt_Opciones(54) - 50
                    RecY1_Mon = CorYMonex
                End If

                Dim Re_IM As New Rectangle(Plt_Opciones(24), RecY1_Mon, ReSize1_Mon, RecY1_Mon + RetX + 3)

                ' Each legend present moves RecY1_Mon down one RetX (two for the signature line)
                ' and wraps in a rectangle of width ReSize1_Mon.
                Dim ColetillaTasas As String = DevolverLeyendaformlIbreVzla()
                If ColetillaTasas <> "" Then
                    RecY1_Mon += RetX
                    Re_IM = New Rectangle(Plt_Opciones(24), RecY1_Mon, ReSize1_Mon, RecY1_Mon + RetX + 3)
                    actualFont = New Font("Arial", 7, FontStyle.Regular)
                    ev.Graphics.DrawString(ColetillaTasas, actualFont, Brushes.Black, Re_IM, format2)
                End If

                If Plt_Opciones(56) = 1 Then
                    RecY1_Mon += RetX
                    Re_IM = New Rectangle(Plt_Opciones(24), RecY1_Mon, ReSize1_Mon, RecY1_Mon + RetX + 3)
                    actualFont = New Font("Arial", 7, FontStyle.Regular)
                    ' ColetillaTasaCambio receives the total, the first base and its tax, the
                    ' exempt amount and the IGTF base.
                    ev.Graphics.DrawString(ColetillaTasaCambio(MontoApagar1, B1, I1, Be, LocalTaxIGTF), actualFont, Brushes.Black, Re_IM, format2)
                End If

                If Plt_Opciones(2) = 1 Then
                    RecY1_Mon += RetX

                    Re_IM = New Rectangle(Plt_Opciones(24), RecY1_Mon, ReSize1_Mon, RecY1_Mon + RetX + 3)
                    actualFont = New Font("Arial", 8, FontStyle.Regular)
                    ' Num2Text turns the formatted total into the amount in words.
                    ev.Graphics.DrawString("Son " & MonedaSe.ToString() & " " & Num2Text(My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString()), decTot, 0)), actualFont, Brushes.Black, Re_IM, format2)
                End If


                If Plt_Opciones(57) = 1 Then
                    RecY1_Mon += RetX * 2
                    actualFont = New Font("Arial", 7, FontStyle.Regular)
                    Re_IM = New Rectangle(Plt_Opciones(24), RecY1_Mon, ReSize1_Mon, RecY1_Mon + RetX + 3)
                    ev.Graphics.DrawString("Responsable: _____________________________________________", actualFont, Brushes.Black, Re_IM, format2)
                End If

                If Plt_Opciones(58) = 1 Then ev.Graphics.DrawRectangle(Pens.Black, CorX - 2, cory1, ev.MarginBounds.Width + 140, Cory - cory1)

            End If

            ' Once the legends have run below the bottom of the totals, a narrowed width goes back
            ' to 800 so later notes span the full area. The check repeats before each note because
            ' each note moves RecY1_Mon down by 2 × RetX + 7.
            If RecY1_Mon > RecX1_Mon And ReSize1_Mon < 800 Then ReSize1_Mon = 800
            Dim Re_2 As New Rectangle(Plt_Opciones(24), RecY1_Mon, ReSize1_Mon, RecY1_Mon + RetX + 3)
            ' Each non-empty note (FisMsgDynamic, the Cuufe1 text, mensajeNuevo1,
            ' MensajeEnFacturayNotas, MensajeINAlldocs) takes 2 × RetX + 7 units in the 7-point
            ' font, in that order.
            If FisMsgDynamic.ToString <> Nothing Then
                RecY1_Mon += RetX * 2 + 7
                actualFont = New Font("Arial", 7, FontStyle.Regular)
                Re_2 = New Rectangle(Plt_Opciones(24), RecY1_Mon, ReSize1_Mon, RecY1_Mon + RetX + 3)
                ev.Graphics.DrawString(FisMsgDynamic.ToString(), actualFont, Brushes.Black, Re_2, format2)
            End If
            If RecY1_Mon > RecX1_Mon And ReSize1_Mon < 800 Then ReSize1_Mon = 800
            If RecY1_Mon > RecX1_Mon And ReSize1_Mon < 800 Then ReSize1_Mon = 800
            If Cuufe1 <> "" Then
                RecY1_Mon += RetX * 2 + 7
                actualFont = New Font("Arial", 7, FontStyle.Regular)
                Re_2 = New Rectangle(Plt_Opciones(24), RecY1_Mon, ReSize1_Mon, RecY1_Mon + RetX + 3)
                ev.Graphics.DrawString(Cuufe1, actualFont, Brushes.Black, Re_2, format2)
            End If
            If RecY1_Mon > RecX1_Mon And ReSize1_Mon < 800 Then ReSize1_Mon = 800
            If mensajeNuevo1.ToString <> "" Then
                RecY1_Mon += RetX * 2 + 7
                actualFont = New Font("Arial", 7, FontStyle.Regular)

                Re_2 = New Rectangle(Plt_Opciones(24), RecY1_Mon, ReSize1_Mon, RecY1_Mon + RetX + 3)
                ev.Graphics.DrawString(mensajeNuevo1.ToString(), actualFont, Brushes.Black, Re_2, format2)
            End If
            If RecY1_Mon > RecX1_Mon And ReSize1_Mon < 800 Then ReSize1_Mon = 800
            If MensajeEnFacturayNotas.ToString <> Nothing Then
                RecY1_Mon += RetX * 2 + 7
                actualFont = New Font("Arial", 7, FontStyle.Regular)

                Re_2 = New Rectangle(Plt_Opciones(24), RecY1_Mon, ReSize1_Mon, RecY1_Mon + RetX + 3)
                ev.Graphics.DrawString(MensajeEnFacturayNotas.ToString(), actualFont, Brushes.Black, Re_2, format2)
            End If

            If RecY1_Mon > RecX1_Mon And ReSize1_Mon < 800 Then ReSize1_Mon = 800
            If MensajeINAlldocs.ToString() <> Nothing Then
                RecY1_Mon += RetX * 2 + 7
                actualFont = New Font("Arial", 7, FontStyle.Regular)

                Re_2 = New Rectangle(Plt_Opciones(24), RecY1_Mon, ReSize1_Mon, RecY1_Mon + RetX + 3)
                ev.Graphics.DrawString(MensajeINAlldocs.ToString(), actualFont, Brushes.Black, Re_2, format2)
            End If

            ' Barcode of the order number, 100 × 50, centred at x = CorX + ((margin width + 60) −
            ' 100) / 2, so a width of 700 gives CorX + 330. Errors are swallowed, and the page
            ' then completes without it.
            If Plt_Opciones(16) = 1 Then
                Try

                    RecY1_Mon += RetX * 2 + 7
                    Dim ttwidth As Short = 100
                    Dim ttheight As Short = 50
                    Dim anchoAPrint As Integer = CInt(((ev.MarginBounds.Width + 60) - (ttwidth)) / 2)

                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(CStr(PedNum1), False), CorX + anchoAPrint, RecY1_Mon, ttwidth, ttheight)
                Catch ex As Exception
                End Try
            End If

            If Cuufe1 <> "" Then
                Try
                    ' The QR is placed from the notes position in RecY1_Mon, below the notes and
                    ' the barcode.
                    RecY1_Mon += RetX * 2 + 7
                    ' The 50 added here is the barcode's height.
                    If Plt_Opciones(16) = 1 Then RecY1_Mon += 50
                    Dim ttwidth As Short = 100
                    Dim ttheight As Short = 100
                    Dim anchoAPrint As Integer = CInt(((ev.MarginBounds.Width + 60) - (ttwidth)) / 2)

                    ' The QR encodes Cuufe1 at 100 × 100 and is centred with the same formula as
                    ' the barcode; its errors are swallowed too.
                    ev.Graphics.DrawImage(ax.ReturnCodeBarQR(Cuufe1), CorX + anchoAPrint, RecY1_Mon, ttwidth, ttheight)
                Catch ex As Exception
                End Try
            End If
            ' On the last page, counters and positions are reset so the next print job starts at
            ' row 0, and HasMorePages False ends the job.
            Cory = RecY1_Mon
            ItemsImpresos = 0
            ItemsActuales = 0
            CorX = 0
            Cory = 0
            ev.HasMorePages = False
        Else
            ' When rows remain, ItemsImpresos is kept so the next call resumes at the following
            ' row. Only the page line count and y are reset, and HasMorePages True requests
            ' another page, which redraws the full header.
            If Plt_Opciones(4) = 1 Then
                Cory += RetX
                ev.Graphics.DrawString("Items Impresos " & CStr(ItemsImpresos) & ",  Continua en la siguiente página ", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            End If
            ItemsActuales = 0
            Cory = 0
            ev.HasMorePages = True
        End If
    End Sub
End Class
