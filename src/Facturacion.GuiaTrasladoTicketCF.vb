' Prints purchase orders, and a ticket-format transfer guide, through System.Drawing.Printing,
' using fields shared across the partial Facturacion class. OrdendeCompra loads the document
' configuration, resets the print cursor and item counters, and copies its arguments into shared
' StringBuilder and numeric fields. It then picks a page handler by print model and either prints
' after a PrintDialog or shows a preview. GuiatrasladoTicket_CF is a PrintPage handler that reads
' the same kind of shared state. It draws a header, then item rows from Objtt starting at
' ItemsImpresos, and asks for another page until every row up to MaximoTotal is drawn.
' ItemsImpresos, Cory and CorX live on the class, so they carry the position from one page event
' to the next and must be reset before each new document.
Imports System.Text
Imports System.Windows.Forms
Imports System.Drawing.Printing
Partial Public Class Facturacion


    'DEFINICION DE VARIABLES GENERALES GLOBALES

    Private Sub GuiatrasladoTicket_CF(sender As System.Object, ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim arial As String = "Arial"
        Dim printFont As Font = New Font(arial, 8, FontStyle.Bold)
        Dim rightformat As StringFormat = New StringFormat
        Dim drawFormat As StringFormat = New StringFormat(StringFormatFlags.NoClip)
        Dim drawFormat1 As StringFormat = New StringFormat(StringFormatFlags.NoClip)
        drawFormat.Alignment = StringAlignment.Center
        drawFormat1.Alignment = StringAlignment.Near
        rightformat.Alignment = StringAlignment.Far
        ' The top offset comes from configuration in steps of 20 units; for example, an option
        ' value of 3 starts the page at y = 60.
        Cory = Plt_Opciones(17) * 20
        CorX = 0
        Dim MaxChar As Integer = 40
        Dim widthLimit As Integer = 280
        ' TipoTicket is set by the caller before printing: 0 gives the wider ticket (280 units, 40
        ' characters per line), and any other value gives the narrow one (190 units, 30
        ' characters).
        If TipoTicket = 0 Then
            widthLimit = 280
            MaxChar = 40
        Else
            widthLimit = 190
            MaxChar = 30
        End If
        If Plt_Opciones(3) = 1 Then
            ' The title routine draws the company header and returns the new vertical position, so
            ' Cory continues below it.
            Cory = TituloReportesTicket_Best(ev, Cory, CorX, MaxChar, widthLimit, Val(Plt_Opciones(44)))
        End If
        ' Messages of a single character or less are skipped.
        If mensajeNuevo1.Length > 1 Then
            Dim LetraEnu As Integer
            Dim z As Integer
            Dim linea As Integer
            ' Estimates how many wrapped lines the message needs. z counts characters, and a line
            ' is counted each time z reaches MaxChar, plus one at the end of the text. For an
            ' 85-character message with MaxChar 40, lines are counted at positions 40, 81 and 85,
            ' and the extra line below makes 4, so the box is four font heights tall.
            For LetraEnu = 0 To Len(mensajeNuevo1.ToString)
                If z = MaxChar Or LetraEnu = mensajeNuevo1.ToString.Length Then
                    linea = linea + 1
                    z = 0
                Else
                    z = z + 1
                End If
            Next
            linea = linea + 1
            printFont = New Font("Arial", 9, FontStyle.Regular)
            ' DrawString wraps the text inside this rectangle and centres it (drawFormat), so the
            ' height must already cover all wrapped lines or the tail would be cut off.
            Dim RectangleY = New Rectangle(CorX, Cory, widthLimit, linea * printFont.GetHeight(ev.Graphics))
            ev.Graphics.DrawString(mensajeNuevo1.ToString, printFont, System.Drawing.Brushes.Black, RectangleY, drawFormat)
            Cory += linea * printFont.GetHeight(ev.Graphics)
        End If

        'Aqui comienza a impimirse la parte de facturacion.
        printFont = New Font(arial, 9, FontStyle.Bold)
        If Plt_Opciones(8) = 1 Then
            ' With rightformat (Far alignment) and x = widthLimit, the text ends at the right edge
            ' of the ticket instead of starting there.
            ev.Graphics.DrawString(Left("Guía de Traslado # " & NGuiaDespacho, MaxChar), printFont, System.Drawing.Brushes.Black, widthLimit, Cory, rightformat)
        End If
        ' The space is reserved even when the guide number is not printed, so the layout below
        ' keeps the same position.
        Cory += printFont.GetHeight(ev.Graphics) + 2
        printFont = New Font(arial, 8, FontStyle.Regular)

        ev.Graphics.DrawString(Left("Fecha: " & FechaEmite1.ToString, MaxChar), printFont, System.Drawing.Brushes.Black, widthLimit, Cory, rightformat)
        Cory += printFont.GetHeight(ev.Graphics) + 2
        ev.Graphics.DrawString("Traslado, No Representa venta", printFont, System.Drawing.Brushes.Black, CorX, Cory)
        Cory += printFont.GetHeight() + 1
        ev.Graphics.DrawString("Motivo: ", printFont, System.Drawing.Brushes.Black, CorX, Cory)
        Cory += printFont.GetHeight(ev.Graphics) + 2

        ' In VB, comparing a String with Nothing treats Nothing as an empty string, so this block
        ' runs only when a client name was supplied.
        If clinti1.ToString <> Nothing Then
            printFont = New Font(arial, 7, FontStyle.Bold)
            ev.Graphics.DrawString(Left(ClienteSTR.ToString, MaxChar), printFont, System.Drawing.Brushes.Black, 0, Cory)
            Cory += printFont.GetHeight(ev.Graphics) + 2
            printFont = New Font(arial, 8, FontStyle.Regular)
            ev.Graphics.DrawString(Left(clinti1.ToString.ToUpper, MaxChar), printFont, System.Drawing.Brushes.Black, CorX, Cory)
            Cory += printFont.GetHeight(ev.Graphics) + 2
            ev.Graphics.DrawString(Left(IDpais.ToString + " " + cii1.ToString.ToUpper, MaxChar), printFont, System.Drawing.Brushes.Black, CorX, Cory)
            Cory += printFont.GetHeight(ev.Graphics) + 2


            ' The address line holds "DIRECCION: " (11 characters) plus the first MaxChar − 11
            ' characters of the address.
            If diri1.ToString <> Nothing Then
                printFont = New Font(arial, 7, FontStyle.Regular)
                ev.Graphics.DrawString(Left("DIRECCION: " + diri1.ToString, MaxChar), printFont, System.Drawing.Brushes.Black, CorX, Cory)
                Cory += printFont.GetHeight(ev.Graphics) + 2
                ' Longer addresses continue on a second line. With MaxChar 40, the first line
                ' shows characters 1–29 and Mid starts at character 30, printing up to 40 more;
                ' anything beyond that is not printed.
                If Len(diri1.ToString) > MaxChar - 11 Then
                    ev.Graphics.DrawString(Mid(diri1.ToString, MaxChar - 10, MaxChar), printFont, System.Drawing.Brushes.Black, CorX, Cory)
                    Cory += printFont.GetHeight(ev.Graphics)
                End If

            End If
            If tili1.ToString <> Nothing Then
                printFont = New Font(arial, 8, FontStyle.Regular)
                ev.Graphics.DrawString(Left("TELEFONO: " & tili1.ToString, MaxChar), printFont, System.Drawing.Brushes.Black, CorX, Cory)
                Cory += printFont.GetHeight(ev.Graphics) + 2
            End If
        End If
        printFont = New Font(arial, 7, FontStyle.Bold)

        If Plt_Opciones(61) = 1 Then
            If EtipoDoc = 0 Then
                ev.Graphics.DrawString("Pedido # " & PedNum1, printFont, System.Drawing.Brushes.Black, CorX, Cory)
            Else
                ev.Graphics.DrawString("Interno " & PedNum1, printFont, System.Drawing.Brushes.Black, CorX, Cory)
            End If
        End If
        ' The line is advanced whether or not the order number was printed.
        Cory += printFont.GetHeight(ev.Graphics) + 2
        printFont = New Font(arial, 8, FontStyle.Regular)
        If vendedor1.ToString <> Nothing And Plt_Opciones(5) = 1 Then
            ev.Graphics.DrawString(Left("Vendedor: " & vendedor1.ToString, MaxChar), printFont, System.Drawing.Brushes.Black, CorX, Cory)
            Cory += printFont.GetHeight(ev.Graphics) + 2
        End If
        ' The dashed rule is centred in a 5-unit-high rectangle; NoClip lets the text draw past
        ' that height.
        Dim drawRect = New Rectangle(0, Cory, widthLimit, 5)
        ev.Graphics.DrawString(StrDup(MaxChar, "-"), printFont, System.Drawing.Brushes.Black, drawRect, drawFormat)
        Cory += printFont.GetHeight(ev.Graphics)
        printFont = New Font(arial, 7, FontStyle.Bold)
        Dim sb As String = "Descripción"
        ev.Graphics.DrawString(sb, printFont, System.Drawing.Brushes.Black, CorX, Cory)
        ' The price column header appears only when option 31 is on, matching the per-item price
        ' drawn under the same option.
        If Plt_Opciones(31) = 1 Then
            ev.Graphics.DrawString("PRECIOS " & MonedaSe.ToString, printFont, System.Drawing.Brushes.Black, widthLimit, Cory, rightformat)
        End If
        Cory += printFont.GetHeight(ev.Graphics)
        printFont = New Font(arial, 8, FontStyle.Regular)
        drawRect = New Rectangle(0, Cory, widthLimit, 5)
        ev.Graphics.DrawString(StrDup(MaxChar, "-"), printFont, System.Drawing.Brushes.Black, drawRect, drawFormat)
        Cory += printFont.GetHeight(ev.Graphics)

        ' ItemsImpresos persists between PrintPage calls, so on later pages the loop resumes at
        ' the first item not yet drawn.
        Do While ItemsImpresos <= MaximoTotal
            Dim Nlote1 As String = ""
            If Plt_Opciones(10) = 1 Then
                ' A lot line is built only when both lot columns (18 and 19) hold text.
                If CStr(Objtt(18, ItemsImpresos).Value) <> "" And CStr(Objtt(19, ItemsImpresos).Value) <> "" Then
                    Nlote1 = "Lote # " & Objtt(18, ItemsImpresos).Value & "-" & Objtt(19, ItemsImpresos).Value
                End If
            End If
            Dim item1 As String = Objtt(1, ItemsImpresos).Value & " " & Objtt(2, ItemsImpresos).Value
            ' The first item line shows columns 0 and 6, then the currency and the column 3
            ' amount, converted with LTmonedaCH at the exchange rate LocalVmoneda1 and formatted
            ' with decTot.
            Dim item2 As String = " " & Objtt(0, ItemsImpresos).Value & " " & Objtt(6, ItemsImpresos).Value & " X  " & MonedaSe.ToString & " " & My_Formati(LTmonedaCH(LocalVmoneda1, Objtt(3, ItemsImpresos).Value, MonedaSe.ToString), decTot, 1)
            ev.Graphics.DrawString(item2, printFont, System.Drawing.Brushes.Black, CorX, Cory)
            Cory += printFont.GetHeight(ev.Graphics)
            ' Keeps 14 characters free on the right for the price. The description gets 26
            ' characters on the wide ticket and 16 on the narrow one, padded with spaces or cut to
            ' that length.
            Dim LL As Int16 = MaxChar - 14
            Dim nit As String = Left(item1 & Space(LL), LL)
            ev.Graphics.DrawString(nit, printFont, System.Drawing.Brushes.Black, CorX, Cory)
            If Plt_Opciones(31) = 1 Then
                Dim itemp As String = My_Formati(LTmonedaCH(LocalVmoneda1, Objtt(4, ItemsImpresos).Value, MonedaSe.ToString), decTot, 1)
                ev.Graphics.DrawString(itemp, printFont, System.Drawing.Brushes.Black, widthLimit, Cory, rightformat)
            End If
            ' Description text past LL goes on one extra line of up to MaxChar characters;
            ' anything longer than LL + MaxChar is dropped.
            If item1.Length > LL Then
                Cory += printFont.GetHeight(ev.Graphics)
                ev.Graphics.DrawString(Mid(item1, LL + 1, MaxChar), printFont, System.Drawing.Brushes.Black, CorX, Cory)
            End If
            If Nlote1 <> "" Then
                Cory += printFont.GetHeight(ev.Graphics)
                ev.Graphics.DrawString(Left(Nlote1, 90), printFont, System.Drawing.Brushes.Black, CorX, Cory)
                ' ItemsActuales counts the extra lot lines printed; OrdendeCompra resets it to 0.
                ItemsActuales += 1
            End If

            ' The discount line needs a numeric, positive column 16 value and option 50 enabled;
            ' for example, 5 prints as "05.00".
            If IsNumeric(Objtt(16, ItemsImpresos).Value) Then
                If Plt_Opciones(50) = 1 And CDbl(Objtt(16, ItemsImpresos).Value) > 0 Then
                    Cory += printFont.GetHeight(ev.Graphics)
                    ev.Graphics.DrawString(Left("** Descuento ** " & Format(CDbl(Objtt(16, ItemsImpresos).Value), "00.00"), MaxChar), printFont, System.Drawing.Brushes.Black, CorX, Cory)
                End If
            End If
            Cory += printFont.GetHeight(ev.Graphics) + 2
            ItemsImpresos += 1
            ' The bottom check runs after an item is drawn, so the last item on a page may extend
            ' past the bottom margin before the page is ended.
            If Cory >= ev.MarginBounds.Bottom Or ItemsImpresos > MaximoTotal Then
                Exit Do
            End If
        Loop

        ' The footer, totals and barcode are drawn only once every row up to MaximoTotal has been
        ' printed; otherwise the Else branch requests another page.
        If ItemsImpresos > MaximoTotal Then
            If Plt_Opciones(4) = 1 Then
                printFont = New Font(arial, 6, FontStyle.Bold)
                ev.Graphics.DrawString("Total Items " & ItemsImpresos, printFont, System.Drawing.Brushes.Black, CorX, Cory)
                Cory += printFont.GetHeight(ev.Graphics)
                printFont = New Font(arial, 8, FontStyle.Regular)
            End If
            If CuponDesco.ToString <> "" Then
                ev.Graphics.DrawString(Left(CuponDesco.ToString, 90), printFont, System.Drawing.Brushes.Black, CorX, Cory)
                Cory += printFont.GetHeight(ev.Graphics)
            End If
            ' The rule and the "Son …" amount line appear only when option 55 is on, and the
            ' amount line also needs option 2. The amount is MontoApagar1 converted to the
            ' selected currency and passed to Num2Text.
            If Plt_Opciones(55) = 1 Then
                drawRect = New Rectangle(0, Cory, widthLimit, 5)
                ev.Graphics.DrawString(StrDup(MaxChar, "="), printFont, System.Drawing.Brushes.Black, drawRect, drawFormat)
                Cory += printFont.GetHeight(ev.Graphics)
                If Plt_Opciones(2) = 1 Then
                    printFont = New Font(arial, 7, FontStyle.Regular)
                    Dim drawRect1 = New Rectangle(CorX, Cory, widthLimit, printFont.GetHeight(ev.Graphics) * 2)
                    ev.Graphics.DrawString("Son " & MonedaSe.ToString & " " & Num2Text(My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), decTot, 0)), printFont, System.Drawing.Brushes.Black, drawRect1, drawFormat1)
                    Cory += printFont.GetHeight(ev.Graphics) * 2
                End If
            End If
            If FisMsgDynamic.ToString <> Nothing Then
                Cory += printFont.GetHeight(ev.Graphics)
                printFont = New Font("Arial", 8, FontStyle.Bold)
                ev.Graphics.DrawString(FisMsgDynamic.ToString, printFont, System.Drawing.Brushes.Black, CorX, Cory)
                Cory += printFont.GetHeight(ev.Graphics)
            End If

            ' Uses the same line-count estimate as the opening message to size the centred box for
            ' the closing note.
            If MensajeEnFacturayNotas.ToString <> "" Then
                Dim LetraEnu As Integer
                Dim z As Integer
                Dim linea As Integer
                For LetraEnu = 0 To Len(MensajeEnFacturayNotas.ToString)
                    If z = MaxChar Or LetraEnu = MensajeEnFacturayNotas.ToString.Length Then
                        linea = linea + 1
                        z = 0
                    Else
                        z = z + 1
                    End If
                Next
                linea = linea + 1
                printFont = New Font("Arial", 9, FontStyle.Regular)
                Dim RectangleY = New Rectangle(CorX, Cory, widthLimit, linea * printFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(MensajeEnFacturayNotas.ToString, printFont, System.Drawing.Brushes.Black, RectangleY, drawFormat)
                Cory += linea * printFont.GetHeight(ev.Graphics)
            End If
            ' The Code 128 barcode of PedNum1 is centred at 100×50. For example, on the wide
            ' ticket xLeft = 140 − 50 = 90. Any exception while building or drawing the barcode
            ' leaves it out and printing continues.
            If Plt_Opciones(16) = 1 Then
                Try
                    Cory += printFont.GetHeight(ev.Graphics)
                    Dim picw As Int16 = 100
                    Dim pich As Int16 = 50
                    Dim xLeft As Integer = (widthLimit / 2) - (picw / 2)
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + xLeft, Cory, picw, pich)
                    Cory += pich
                Catch ex As Exception
                End Try
            End If
            ' Adds configured blank space (option 21 times the font height) below the footer, then
            ' draws a single dash to mark the end position.
            Cory += Val(Plt_Opciones(21)) * printFont.GetHeight(ev.Graphics)
            ev.Graphics.DrawString("-", printFont, System.Drawing.Brushes.Black, CorX, Cory)
            ' Resetting the shared counters and position lets the next document start from the
            ' first item at the top. HasMorePages = False ends the print job.
            ItemsImpresos = 0
            CorX = 0
            Cory = 0
            ev.HasMorePages = False
        Else
            ' HasMorePages = True makes PrintDocument raise PrintPage again. The cursor returns to
            ' the configured top offset, while ItemsImpresos keeps its value so the list
            ' continues.
            printFont = New Font("Arial", 9, FontStyle.Regular)
            CorX = 0
            Cory = Plt_Opciones(17) * 20
            ev.HasMorePages = True
        End If

    End Sub


    ''' <summary>
    ''' Prepares shared state for a purchase order and prints or previews it. Returns True after
    ''' printing or after the preview closes. It returns False when printing throws, when the dialog
    ''' is cancelled, when the preview fails, or when ModelodeImpresionDoc is not "Estandar",
    ''' "Ticket" or "Ticket Mini".
    ''' </summary>
    Public Function OrdendeCompra(ByVal nrft As String, ByVal ModelodeImpresionDoc As String, ByVal det_Pago As String, ByVal Obji As Object, ByVal SubTotal As Double, ByVal MontoApagar As Double,
                                  ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
                                  ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String,
                                  ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal emailprov As String,
                                  ByVal MedioPagoA As String, ByVal Nrefpago As String, ByVal DetalleExtrapago As String,
                                  ByVal Mipago As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal b1a As Double,
                                  ByVal b2a As Double, ByVal b3a As Double, ByVal b4a As Double, ByVal bea As Double, ByVal i1a As Double,
                                  ByVal i2a As Double, ByVal i3a As Double, ByVal MoneD As String, ByVal MoneTCambio As Double,
                                  ByVal retencionIva As Double, ByVal retencionislr As Double, ByVal nobservaciones As String,
                                  ByVal VeroImprimir As Boolean) As Boolean

        'Factura datos generales
        CargarConfDoc("OC" & ModelodeImpresionDoc)
        ' Page handlers read these shared counters, so they must be reset here before any
        ' PrintPage event fires.
        ItemsImpresos = 0
        ItemsActuales = 0
        CorX = 0
        Cory = 20
        Encabeza1 = True
        ' MaxItems comes from configuration option 20, loaded by CargarConfDoc just above.
        MaxItems = Val(Plt_Opciones(20))
        Objtt = Obji
        ' The shared StringBuilder fields are reused across documents: setting Length to 0 clears
        ' the previous document's text before the new value is appended.
        det_pago1.Length = 0
        det_pago1.Append(det_Pago)
        clinti1.Length = 0
        Dim strADemo As String = ""
        ' The client name gets a "DEMO " prefix unless Ltrue is set or LdemoX equals 2.
        If Not (Ltrue) And Not LdemoX = 2 Then
            strADemo = "DEMO "
        End If
        clinti1.Append(strADemo & clinti.ToUpper)
        cii1.Length = 0
        cii1.Append(cii)
        diri1.Length = 0
        diri1.Append(diri)
        tili1.Length = 0
        tili1.Append(tili)
        FechaEmite1.Length = 0
        FechaEmite1.Append(FechaEmite)
        FechaVence1.Length = 0
        FechaVence1.Append(FechaVence)
        vendedor1.Length = 0
        vendedor1.Append(emailprov)
        Transportes1.Length = 0
        Transportes1.Append(MedioPagoA)
        CajasBulticos1.Length = 0
        CajasBulticos1.Append(Nrefpago)
        mensajeNuevo1.Length = 0
        mensajeNuevo1.Append(mensajeNuevo)
        NdetallesExtras.Length = 0
        NdetallesExtras.Append(DetalleExtrapago)
        LocalVmoneda1 = MoneTCambio
        montoSub = SubTotal
        MontoApagar1 = MontoApagar
        prdes1 = prdes
        Tot_Desc1 = Tot_Desc
        prRec1 = prRec
        Tot_Recargo1 = Tot_Recargo
        RetIva = retencionIva
        RetIslr = retencionislr
        Mipago1 = Mipago
        MonedaSe.Length = 0
        MonedaSe.Append(MoneD)
        B1 = b1a
        B2 = b2a
        B3 = b3a
        B4 = b4a
        Be = bea
        I1 = i1a
        I2 = i2a
        I3 = i3a
        Cond_pago1 = Cond_pago
        ' The order number printed and encoded in barcodes is taken from the string argument nrft.
        PedNum1 = nrft
        Page1 = 1
        ' MaximoTotal is the index of the last row, so an empty grid gives −1 and the item loop
        ' draws nothing.
        MaximoTotal = (Objtt.Rows.Count - 1)
        CuponDesco.Length = 0
        CuponDesco.Append(nobservaciones)
        Dim pd As New System.Drawing.Printing.PrintDocument
        Dim pagesetup As New Printing.PageSettings
        Dim ppvis As New PrintPreviewDialog
        ' Each model wires its own PrintPage handler to a new PrintDocument. Because pd is created
        ' on every call, a handler is never attached twice.
        Select Case ModelodeImpresionDoc
            Case "Estandar"

                If Not (VeroImprimir) Then
                    Try
                        Dim pDg As New PrintDialog()
                        pDg.UseEXDialog = True
                        pd.DefaultPageSettings = pagesetup
                        pDg.Document = pd
                        Dim DialogResult1 As DialogResult = pDg.ShowDialog()
                        If DialogResult1 = DialogResult.OK Then
                            ' The handler is attached only after the user confirms the dialog; on
                            ' Cancel nothing prints and the function returns its default of False.
                            AddHandler pd.PrintPage, AddressOf OrdendeCompra_leg

                            pd.DefaultPageSettings.Landscape = False
                            ' StandardPrintController sends the pages without the default
                            ' printing-progress dialog.
                            pd.PrintController = New Printing.StandardPrintController
                            pd.Print()
                            OrdendeCompra = True
                        End If
                    Catch ex As Exception
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        OrdendeCompra = False
                    End Try
                Else
                    Try

                        pd.DefaultPageSettings.Landscape = False
                        pd.DefaultPageSettings = pagesetup
                        AddHandler pd.PrintPage, AddressOf OrdendeCompra_leg
                        ppvis.Document = pd
                        ' The portrait setting is applied to the preview's document after the page
                        ' settings have been assigned to it.
                        ppvis.Document.DefaultPageSettings.Landscape = False
                        ' The preview dialog renders the pages by raising the PrintPage handler
                        ' attached above.
                        ppvis.ShowDialog()
                        OrdendeCompra = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If

            Case "Ticket"
                ' TipoTicket chooses the ticket width for the ticket page handlers; in
                ' GuiatrasladoTicket_CF, 0 means 280 units and 40 characters.
                TipoTicket = 0
                If Not (VeroImprimir) Then
                    Try
                        Dim pDg As New PrintDialog()
                        pDg.UseEXDialog = True
                        pd.DefaultPageSettings = pagesetup
                        pDg.Document = pd
                        Dim DialogResult1 As DialogResult = pDg.ShowDialog()
                        If DialogResult1 = DialogResult.OK Then
                            AddHandler pd.PrintPage, AddressOf OrdendeCompraTicket_legal
                            pd.DefaultPageSettings.Landscape = False
                            pd.PrintController = New Printing.StandardPrintController
                            pd.Print()
                            OrdendeCompra = True
                        End If
                    Catch ex As Exception
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        OrdendeCompra = False
                    End Try
                Else
                    Try
                        pd.DefaultPageSettings.Landscape = False
                        pd.DefaultPageSettings = pagesetup
                        AddHandler pd.PrintPage, AddressOf OrdendeCompraTicket_legal
                        ppvis.Document = pd
                        ppvis.Document.DefaultPageSettings.Landscape = False
                        ppvis.ShowDialog()
                        OrdendeCompra = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            Case "Ticket Mini"
                ' A value of 1 selects the narrow layout (190 units, 30 characters) in ticket
                ' handlers such as GuiatrasladoTicket_CF.
                TipoTicket = 1
                If Not (VeroImprimir) Then
                    Try
                        Dim pDg As New PrintDialog()
                        pDg.UseEXDialog = True
                        pd.DefaultPageSettings = pagesetup
                        pDg.Document = pd
                        Dim DialogResult1 As DialogResult = pDg.ShowDialog()
                        If DialogResult1 = DialogResult.OK Then
                            AddHandler pd.PrintPage, AddressOf OrdendeCompraTicket_legal
                            pd.DefaultPageSettings.Landscape = False
                            pd.PrintController = New Printing.StandardPrintController
                            pd.Print()
                            OrdendeCompra = True
                        End If
                    Catch ex As Exception
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        OrdendeCompra = False
                    End Try
                Else
                    Try
                        pd.DefaultPageSettings.Landscape = False
                        pd.DefaultPageSettings = pagesetup
                        AddHandler pd.PrintPage, AddressOf OrdendeCompraTicket_legal
                        ppvis.Document = pd
                        ppvis.Document.DefaultPageSettings.Landscape = False
                        ppvis.ShowDialog()
                        OrdendeCompra = True

                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If

        End Select
    End Function

End Class
