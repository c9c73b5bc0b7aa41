' Prints or previews a goods-receipt document for a supplier, laid out as a paged list of item
' rows followed by tax and total blocks. RecepciiondeMercancia copies each value it receives into
' class-level fields and resets the paging counters. It then hands a new PrintDocument to either
' the print dialog or the preview dialog. RecepciiondeMercancia_leg runs once per page through the
' PrintPage event and reads those fields and the rows of Objtt, so the fields must be filled
' before printing starts. The row counter ItemsImpresos carries over between page events, and the
' last page resets it so a later render starts again at row zero.
Imports System.Data.SqlClient
Imports System.Text
Imports System.Math

Imports System.Drawing.Printing
Imports System.Drawing

Partial Public Class Facturacion

    ''' <summary>
    ''' VeroImprimir False chooses the print dialog and True the preview. Returns True when the job
    ''' was sent after OK in the print dialog, or when the preview was shown. A cancelled dialog or
    ''' an exception leaves the function's default of False.
    ''' </summary>
    Function RecepciiondeMercancia(ByVal nrft As String, ByVal det_Pago As String, ByVal Obji As Object, ByVal SubTotal As Double, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean,
                                   ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal emailprov As String,
                                   ByVal MedioPagoA As String, ByVal Nrefpago As String, ByVal DetalleExtrapago As String, ByVal Mipago As Double, ByVal mensajeNuevo As String,
                                   ByVal PedNum As Integer,
                                   ByVal b1a As Double, ByVal b2a As Double, ByVal b3a As Double, ByVal b4a As Double, ByVal bea As Double, ByVal i1a As Double, ByVal i2a As Double,
                                   ByVal i3a As Double, ByVal MoneD As String, ByVal MoneTCambio As Double, ByVal retencionIva As Double, ByVal retencionislr As Double, ByVal nobservaciones As String, VeroImprimir As Boolean) As Boolean
        ' Paging state read by the page handler: the row index to draw next, the rows drawn on the
        ' current page, and the drawing position. These must be zero before the first page is
        ' drawn.
        ItemsImpresos = 0
        ItemsActuales = 0
        CorX = 0 : Cory = 20
        Encabeza1 = True
        ' Objtt is used as a grid: the handler reads Rows.Count and indexes cells by column and
        ' row, using columns 0, 1, 2, 4, 5, 6, 7 and 10.
        Objtt = Obji

        ' Each text field is a StringBuilder reused across calls. Setting Length to 0 before
        ' appending clears text left from the previous document.
        det_pago1.Length = 0
        det_pago1.Append(det_Pago)

        clinti1.Length = 0
        Dim dem1 As String = ""
        ' When Ltrue is False and LdemoX is anything other than 2, the supplier name gets a DEMO
        ' prefix and is upper-cased, so 'casa' prints as 'DEMO CASA'.
        If Ltrue = False And LdemoX <> 2 Then dem1 = "DEMO "
        clinti1.Append(dem1 & clinti.ToUpper)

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

        ' The payment method and payment reference are stored in Transportes1 and CajasBulticos1.
        ' The handler prints them together with NdetallesExtras on the payment-terms line.
        Transportes1.Length = 0 : Transportes1.Append(MedioPagoA)
        CajasBulticos1.Length = 0 : CajasBulticos1.Append(Nrefpago)

        mensajeNuevo1.Length = 0 : mensajeNuevo1.Append(mensajeNuevo)

        NdetallesExtras.Length = 0 : NdetallesExtras.Append(DetalleExtrapago)
        ' Totals are stored as given. The handler only formats them and never recomputes them from
        ' the rows.
        LocalVmoneda1 = MoneTCambio
        montoSub = SubTotal : MontoApagar1 = MontoApagar
        prdes1 = prdes : Tot_Desc1 = Tot_Desc : prRec1 = prRec : Tot_Recargo1 = Tot_Recargo
        RetIva = retencionIva : RetIslr = retencionislr

        Mipago1 = Mipago

        MonedaSe.Length = 0 : MonedaSe.Append(MoneD)

        '###########################################################################
        'SUMATORIA DE BASE E IMPUESTO
        B1 = b1a : B2 = b2a : B3 = b3a : B4 = b4a : Be = bea
        ' Be is the exempt base, B1 to B4 are taxed bases and I1 to I3 are tax amounts. In the
        ' totals block, each band prints only when its base is above zero.
        I1 = i1a : I2 = i2a : I3 = i3a

        Cond_pago1 = Cond_pago
        PedNum1 = nrft
        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
        Page1 = 1
        ' Index of the last row; the handler finishes the document once ItemsImpresos passes it.
        ' With 5 rows this is 4, so totals print after the fifth row is drawn.
        MaximoTotal = Objtt.Rows.Count - 1

        ' The observations text becomes a footnote on the last page, and only when it is not
        ' empty.
        CuponDesco.Length = 0
        CuponDesco.Append(nobservaciones)

        ' A new PrintDocument on each call means the PrintPage handler is attached only once to
        ' it, so no page is drawn twice.
        Dim oDoc As New Printing.PrintDocument

        If VeroImprimir = False Then
            Try
                Dim ps As New Printing.PageSettings
                Dim pvDV As New PrintPreviewDialog
                Dim pdIustom As New PrintDialog
                pdIustom.UseEXDialog = True
                oDoc.DefaultPageSettings = ps
                pdIustom.Document = oDoc
                ' Only OK prints; any other dialog result skips printing and the function returns
                ' False.
                Dim x As DialogResult = pdIustom.ShowDialog()

                If (x = DialogResult.OK) Then
                    AddHandler oDoc.PrintPage, AddressOf RecepciiondeMercancia_leg
                    oDoc.DefaultPageSettings.Landscape = False    'aqui modifico la orientacion de como quiero imprimirlo
                    ' StandardPrintController sends the pages without the status window that
                    ' WinForms shows by default.
                    oDoc.PrintController = New Printing.StandardPrintController
                    oDoc.Print()
                    RecepciiondeMercancia = True
                End If
                pdIustom.Dispose() : pvDV.Dispose()

            Catch ex As Exception
                Dim te As String
                ' The user sees the full exception text, including the stack trace.
                te = "No se puede imprimir, Error: " + ex.ToString
                MsgBox(te, vbCritical, "Error de impresora")
                RecepciiondeMercancia = False
            End Try
        Else

            Try
                Dim ps As New Printing.PageSettings
                Dim pvDV As New PrintPreviewDialog

                oDoc.DefaultPageSettings.Landscape = False
                oDoc.DefaultPageSettings = ps
                AddHandler oDoc.PrintPage, AddressOf RecepciiondeMercancia_leg
                pvDV.Document = oDoc
                ' Orientation is set again here because the assignment two lines above replaced
                ' the page settings that had been made portrait.
                pvDV.Document.DefaultPageSettings.Landscape = False
                ' The preview renders every page through the handler. Printing from the preview
                ' window renders them again, which works because the last page resets the paging
                ' fields.
                pvDV.ShowDialog()
                pvDV.Dispose()
                RecepciiondeMercancia = True

            Catch ex As Exception
                ' Only the message is shown; the result stays False.
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Function
    ''' <summary>
    ''' Draws one page. Each page starts from the top with the title, header and supplier block. It
    ''' then draws as many item rows as fit, starting at ItemsImpresos. It ends with either the
    ''' totals and HasMorePages False, or a continuation note and HasMorePages True.
    ''' </summary>
    Private Sub RecepciiondeMercancia_leg(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim Fuente As Font
        Dim stCenter As New StringFormat
        Dim stLeft As New StringFormat(StringFormatFlags.NoClip)
        Dim altocelCMX As Integer
        stLeft.Alignment = StringAlignment.Near
        ' Despite its name, stCenter is Far-aligned, so text drawn with it ends at the given x.
        ' Right-hand values use MarginBounds.Width + 140 as that right edge.
        stCenter.Alignment = StringAlignment.Far

        Cory = 20
        ' Left edge of the page content, 70 units left of the margin. The item table below uses
        ' fixed x positions instead.
        CorX = ev.MarginBounds.Left - 70

        ' TituloFactura draws the title block from Plt_Opciones entries and returns the y position
        ' where the next block starts.
        Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, Val(Plt_Opciones(9)), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Val(Plt_Opciones(44)))

        Fuente = New Font("Arial", 8, FontStyle.Bold)
        Cory += Fuente.GetHeight(ev.Graphics) + 15
        Fuente.Dispose() : Fuente = New Font("Arial", 12, FontStyle.Bold)
        ev.Graphics.DrawString("Recepción de Mercancias # " & PedNum1, Fuente, Brushes.Black, ev.MarginBounds.Width + 140, Cory, stCenter)

        Cory += Fuente.GetHeight(ev.Graphics) + 2
        Fuente.Dispose() : Fuente = New Font("Arial", 9, FontStyle.Regular)
        ev.Graphics.DrawString("Fecha: " + FechaEmite1.ToString, Fuente, Brushes.Black, ev.MarginBounds.Width + 140, Cory, stCenter)

        Cory += Fuente.GetHeight(ev.Graphics) + 1
        Fuente.Dispose() : Fuente = New Font("Arial", 7, FontStyle.Bold)
        ' Page1 starts at 1 and is raised in the continuation branch, so each page shows its own
        ' number.
        ev.Graphics.DrawString("Página: " & Page1, Fuente, Brushes.Black, ev.MarginBounds.Width + 140, Cory, stCenter)
        '#####################################################
        '#####################################################


        Cory += Fuente.GetHeight(ev.Graphics) + 2
        Cory += 2
        Fuente.Dispose() : Fuente = New Font("Arial", 7, FontStyle.Regular)
        ev.Graphics.DrawString("Proveedor", Fuente, Brushes.Black, CorX, Cory)


        Cory = Cory + Fuente.GetHeight(ev.Graphics)
        Fuente.Dispose() : Fuente = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(IDpais.ToString + ": " + cii1.ToString + " - " + clinti1.ToString, Fuente, Brushes.Black, CorX, Cory)

        Cory += Fuente.GetHeight(ev.Graphics) + 2
        Fuente.Dispose() : Fuente = New Font("Arial", 7, FontStyle.Regular)
        ev.Graphics.DrawString("Dirección", Fuente, Brushes.Black, CorX, Cory)

        Cory = Cory + Fuente.GetHeight(ev.Graphics)
        Fuente.Dispose() : Fuente = New Font("Arial", 8, FontStyle.Bold)
        ' The address gets a box two lines high that reaches the right edge, so a long address
        ' wraps. The next label is placed below the box height, not below the text height.
        Dim rectf As New Rectangle(CorX, Cory, ev.MarginBounds.Width + 160 - CorX, (Val(Fuente.GetHeight(ev.Graphics)) * 2))
        ev.Graphics.DrawString(diri1.ToString.ToUpper, Fuente, Brushes.Black, rectf, stLeft)

        Cory = Cory + rectf.Height + 2
        Fuente.Dispose() : Fuente = New Font("Arial", 7, FontStyle.Regular)
        ev.Graphics.DrawString("Teléfonos y Correos", Fuente, Brushes.Black, CorX, Cory)

        Cory = Cory + Fuente.GetHeight(ev.Graphics)
        Fuente.Dispose() : Fuente = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(tili1.ToString + "  /////  " + vendedor1.ToString, Fuente, Brushes.Black, CorX, Cory)

        Cory += Fuente.GetHeight(ev.Graphics) + 3
        Fuente.Dispose() : Fuente = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString("Acuerdos y/o Metodos de Pago", Fuente, Brushes.Black, CorX, Cory)

        Cory = Cory + Fuente.GetHeight(ev.Graphics)
        Fuente.Dispose() : Fuente = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(Transportes1.ToString + "  ///  " + CajasBulticos1.ToString + "  ///  " + NdetallesExtras.ToString, Fuente, Brushes.Black, CorX, Cory)


        '#####################################################
        '#####################################################
        Cory += +Fuente.GetHeight(ev.Graphics) + 8
        ' Frame around the column titles, one line of the 10-point font high.
        ev.Graphics.DrawRectangle(Pens.Black, CorX, Cory, ev.MarginBounds.Width + 140, Fuente.GetHeight(ev.Graphics) + 2)
        Cory = Cory + 2
        Fuente.Dispose() : Fuente = New Font("Arial", 7, FontStyle.Bold)
        ' Column x positions are fixed: quantity ends at 90, code at 110, description at 210, tax
        ' rate ends at 560, Prts at 570, cost ends at 700, subtotal ends at 800, and type at 810.
        ' The row loop repeats the same offsets, so both must change together.
        CorX = 90
        ev.Graphics.DrawString("Cantidad", Fuente, Brushes.Black, CorX, Cory, stCenter)
        CorX += 20
        ev.Graphics.DrawString("Código", Fuente, Brushes.Black, CorX, Cory)
        CorX += 100
        ev.Graphics.DrawString("Descripción", Fuente, Brushes.Black, CorX, Cory)
        CorX += 350
        ev.Graphics.DrawString(IVApais.ToString, Fuente, Brushes.Black, CorX, Cory, stCenter)
        CorX += 10
        ev.Graphics.DrawString("Prts", Fuente, Brushes.Black, CorX, Cory)
        CorX += 130
        ev.Graphics.DrawString("Costo " + MonedaSe.ToString, Fuente, Brushes.Black, CorX, Cory, stCenter)
        CorX += 100
        ev.Graphics.DrawString("Sub Total " + MonedaSe.ToString, Fuente, Brushes.Black, CorX, Cory, stCenter)

        CorX += 10
        ev.Graphics.DrawString("Tipo", Fuente, Brushes.Black, CorX, Cory)

        Cory = Cory + Fuente.GetHeight(ev.Graphics) + 7

        ' Rows continue from ItemsImpresos, which on later pages is where the previous page
        ' stopped. The body runs once before the exit test.
        Do
            Fuente.Dispose() : Fuente = New Font("Arial", 7, FontStyle.Regular)
            CorX = 90
            ev.Graphics.DrawString(Objtt(0, ItemsImpresos).Value, Fuente, Brushes.Black, CorX, Cory, stCenter)
            CorX += 20
            ' Codes are cut to 15 characters to fit the 100-unit column.
            ev.Graphics.DrawString(Strings.Left(Objtt(1, ItemsImpresos).Value, 15), Fuente, Brushes.Black, CorX, Cory)
            CorX += 100
            Dim añd As Integer = 0
            ' Descriptions longer than 55 characters get a two-line cell and a row gap of 13
            ' instead of 1. With a font height of 11, a long row gets a 22-high cell and the next
            ' row starts 24 lower; a short row's next row starts 12 lower.
            If CStr(Objtt(2, ItemsImpresos).Value).Length > 55 Then
                altocelCMX = Fuente.GetHeight(ev.Graphics) * 2
                añd = 13
            Else
                altocelCMX = Fuente.GetHeight(ev.Graphics)
                añd = 1
            End If

            rectf = New Rectangle(CorX, Cory, 290, altocelCMX)
            ev.Graphics.DrawString(Objtt(2, ItemsImpresos).Value, Fuente, Brushes.Black, rectf, stLeft)
            CorX += 350
            ' Column 10 is printed with a percent sign under the tax header. Columns 5 and 6 fill
            ' the cost and subtotal columns, formatted with decTot.
            ev.Graphics.DrawString(My_Formati(Objtt(10, ItemsImpresos).Value, decTot, 1) & " %", Fuente, Brushes.Black, CorX, Cory, stCenter)
            CorX += 10
            ev.Graphics.DrawString(Objtt(4, ItemsImpresos).Value, Fuente, Brushes.Black, CorX, Cory)
            CorX += 130
            ev.Graphics.DrawString(My_Formati(Objtt(5, ItemsImpresos).Value, decTot, 1), Fuente, Brushes.Black, CorX, Cory, stCenter)
            CorX += 100
            ev.Graphics.DrawString(My_Formati(Objtt(6, ItemsImpresos).Value, decTot, 1), Fuente, Brushes.Black, CorX, Cory, stCenter)
            CorX += 10
            ev.Graphics.DrawString(Objtt(7, ItemsImpresos).Value, Fuente, Brushes.Black, CorX, Cory)
            ' ItemsImpresos is the overall row index and survives across pages. ItemsActuales
            ' counts rows on this page only.
            ItemsImpresos += 1
            ItemsActuales += 1
            ' The exit test follows the drawing, so a page stops once y reaches 85 above the
            ' bottom margin, which leaves room for the continuation note.
            Cory += Fuente.GetHeight(ev.Graphics) + añd

        Loop Until Cory >= ev.MarginBounds.Bottom - 85 OrElse ItemsImpresos > MaximoTotal

        ' After the loop the row counter is either past MaximoTotal or the page is full. Totals
        ' are drawn on this page when the counter has passed MaximoTotal; otherwise the page ends
        ' with a continuation note.
        If ItemsImpresos > MaximoTotal Then
            ' Totals block in two columns. The left column holds counts and withheld amounts. The
            ' right column starts at the same y (y_actual4) halfway across and holds the subtotal,
            ' tax bands and total.
            Dim y_actual4 As Integer
            CorX = ev.MarginBounds.Left - 70
            ev.Graphics.DrawLine(Pens.Black, CorX, Cory, ev.MarginBounds.Width + 140, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) / 2

            Fuente.Dispose() : Fuente = New Font("Arial", 8, FontStyle.Bold)
            y_actual4 = Cory

            ' Here ItemsImpresos equals the row count, since it was advanced past the last index.
            ev.Graphics.DrawString("Total Items / Renglones: " & ItemsImpresos, Fuente, Brushes.Black, CorX, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 1
            ev.Graphics.DrawString("Total Productos / Articulos: " & mensajeNuevo1.ToString, Fuente, Brushes.Black, CorX, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 1

            ev.Graphics.DrawString("Total Monto " + IVApais.ToString + " a Retener " + MonedaSe.ToString + ": " + My_Formati(RetIva, decTot, 1), Fuente, Brushes.Black, CorX, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 1

            ev.Graphics.DrawString("Total Monto ISLR a Retener " + MonedaSe.ToString + ": " + My_Formati(RetIslr, decTot, 1), Fuente,
                                   Brushes.Black, CorX, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 1

            Dim pppe As Integer
            ' Half the distance to the right edge; the right column starts this far to the right
            ' of the left edge.
            pppe = Abs(ev.MarginBounds.Width + 140) / 2
            CorX = CorX + pppe
            ' Returns to the top of the left column so both columns start level.
            Cory = y_actual4

            Fuente.Dispose() : Fuente = New Font("Arial", 8, FontStyle.Regular)
            ev.Graphics.DrawString("SUB TOTAL " & MonedaSe.ToString(), Fuente, Brushes.Black, CorX, Cory)

            Fuente.Dispose() : Fuente = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(My_Formati(montoSub, decTot, 1), Fuente, Brushes.Black, ev.MarginBounds.Width + 140, Cory, stCenter)
            Cory += Fuente.GetHeight(ev.Graphics) + 2


            ' B4 differs from the other bands: it prints its base alone, with no tax amount.
            If Be > 0 Then
                Fuente.Dispose() : Fuente = New Font("Arial", 8, FontStyle.Regular)
                ev.Graphics.DrawString("TOTAL EXENTO " & MonedaSe.ToString(), Fuente, Brushes.Black, CorX, Cory)
                Fuente.Dispose() : Fuente = New Font("Arial", 9, FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(Be, decTot, 1), Fuente, Brushes.Black, ev.MarginBounds.Width + 140, Cory, stCenter)
                Cory += Fuente.GetHeight(ev.Graphics) + 2
            End If

            If B1 > 0 Then
                Fuente.Dispose() : Fuente = New Font("Arial", 8, FontStyle.Regular)
                ev.Graphics.DrawString(IVApais.ToString + " " & Iva1 & " % Sobre B.I. " & My_Formati(B1, decTot, 1), Fuente, Brushes.Black, CorX, Cory)
                Fuente.Dispose() : Fuente = New Font("Arial", 9, FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(I1, decTot, 1), Fuente, Brushes.Black, ev.MarginBounds.Width + 140, Cory, stCenter)
                Cory += Fuente.GetHeight(ev.Graphics) + 2
            End If

            If B2 > 0 Then
                Fuente.Dispose() : Fuente = New Font("Arial", 8, FontStyle.Regular)
                ev.Graphics.DrawString(IVApais.ToString + " " & Iva2 & " % Sobre B.I. " & My_Formati(B2, decTot, 1), Fuente, Brushes.Black, CorX, Cory)
                Fuente.Dispose() : Fuente = New Font("Arial", 9, FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(I2, decTot, 1), Fuente, Brushes.Black, ev.MarginBounds.Width + 140, Cory, stCenter)
                Cory += Fuente.GetHeight(ev.Graphics) + 2
            End If
            If B3 > 0 Then
                Fuente.Dispose() : Fuente = New Font("Arial", 8, FontStyle.Regular)
                ev.Graphics.DrawString(IVApais.ToString + " " & Iva3 & " % Sobre B.I. " & My_Formati(B3, decTot, 1), Fuente, Brushes.Black, CorX, Cory)
                Fuente.Dispose() : Fuente = New Font("Arial", 9, FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(I3, decTot, 1), Fuente, Brushes.Black, ev.MarginBounds.Width + 140, Cory, stCenter)
                Cory += Fuente.GetHeight(ev.Graphics) + 2
            End If

            If B4 > 0 Then
                Fuente.Dispose() : Fuente = New Font("Arial", 8, FontStyle.Regular)
                ev.Graphics.DrawString("B.I. " & DevTaxNameSTR(4) & " " & My_Formati(B4, decTot, 1), Fuente, Brushes.Black, CorX, Cory)
                Fuente.Dispose() : Fuente = New Font("Arial", 9, FontStyle.Bold)
                Cory += Fuente.GetHeight(ev.Graphics) + 2
            End If
            Fuente.Dispose() : Fuente = New Font("Arial", 8, FontStyle.Regular)
            ' RETENIDO is the sum of the two withholdings listed in the left column.
            ev.Graphics.DrawString("RETENIDO " + MonedaSe.ToString, Fuente, Brushes.Black, CorX, Cory)
            Fuente.Dispose() : Fuente = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(My_Formati(RetIva + RetIslr, decTot, 1), Fuente, Brushes.Black, ev.MarginBounds.Width + 140, Cory, stCenter)
            Cory += Fuente.GetHeight(ev.Graphics) + 2

            Fuente.Dispose() : Fuente = New Font("Arial", 12, FontStyle.Bold)
            ev.Graphics.DrawLine(Pens.Black, CorX, Cory, ev.MarginBounds.Width + 140, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) / 2

            ev.Graphics.DrawString("TOTAL ORDEN " + MonedaSe.ToString, Fuente, Brushes.Black, CorX, Cory)

            Fuente.Dispose() : Fuente = New Font("Arial", 13, FontStyle.Bold)
            ' TOTAL ORDEN shows MontoApagar as passed in, not a sum of the lines above.
            ev.Graphics.DrawString(My_Formati(MontoApagar1, decTot, 1), Fuente, Brushes.Black, ev.MarginBounds.Width + 140, Cory, stCenter)
            Cory += Fuente.GetHeight(ev.Graphics) + 2
            ev.Graphics.DrawLine(Pens.Black, CorX, Cory, ev.MarginBounds.Width + 140, Cory)

            Cory += Fuente.GetHeight(ev.Graphics) / 2
            CorX = ev.MarginBounds.Left - 70

            ' When MonedaSe differs from Mone, an extra line shows the total with a rate from
            ' DevMonedaValorcambioInternaDBL. The Monex1 rate is used if MonedaSe equals Monex1;
            ' otherwise the Monex2 rate is used.
            If Mone.ToString <> MonedaSe.ToString Then

                If MonedaSe.ToString = Monex1.ToString Then
                    ev.Graphics.DrawString("Total General en Moneda Nacional " + MonedaSe.ToString _
                                           + " " + My_Formati(MontoApagar1, decTot, 1) + " Calculado en Base a " + MonedaSe.ToString + " " & DevMonedaValorcambioInternaDBL(Monex1.ToString) & " Por " + MonedaSe.ToString,
                                           Fuente, Brushes.Black, CorX, Cory)

                Else
                    ev.Graphics.DrawString("Total General en Moneda Nacional " + MonedaSe.ToString _
                                   + " " + My_Formati(MontoApagar1, decTot, 1) + " Calculado en Base a " + MonedaSe.ToString + " " & DevMonedaValorcambioInternaDBL(Monex2.ToString) & " Por " + MonedaSe.ToString,
                                   Fuente, Brushes.Black, CorX, Cory)
                End If

                Cory += Fuente.GetHeight(ev.Graphics) + 2
            End If

            Fuente.Dispose() : Fuente = New Font("Arial", 9, FontStyle.Bold)
            ' The text after Son comes from this chain: LTmonedaCH receives LocalVmoneda1,
            ' MontoApagar1 and MonedaSe, My_Formati formats the result, and Num2Text receives
            ' that.
            ev.Graphics.DrawString("Son " + MonedaSe.ToString + " " & Num2Text(My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString()), decTot, 0)), _
                                   Fuente, Brushes.Black, CorX, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 1


            ev.Graphics.DrawLine(Pens.Black, CorX, Cory, ev.MarginBounds.Width + 140, Cory)

            ' Observations print below the rule in a box 50 high that spans the page width and
            ' wraps the text.
            If CuponDesco.ToString <> "" Then
                Cory += Fuente.GetHeight(ev.Graphics) + 1

                rectf = New Rectangle(CorX, Cory, ev.MarginBounds.Width + 140, 50)
                Fuente.Dispose() : Fuente = New Font("Arial", 7, FontStyle.Regular)
                ev.Graphics.DrawString(CuponDesco.ToString, Fuente, Brushes.Black, rectf, stLeft)
                Cory += 20
            End If

            ' Resets all paging fields so a repeated render of the same document, such as printing
            ' from the preview, starts again at row 0 and page 1.
            ItemsImpresos = 0 : ItemsActuales = 0 : CorX = 0 : Cory = 20 : Page1 = 1
            ev.HasMorePages = False
        Else
            Fuente.Dispose() : Fuente = New Font("Arial", 8, FontStyle.Bold)
            ' CorX is still 810 from the last column here, so the note starts at the type column.
            ev.Graphics.DrawString("Items Impresos " & ItemsImpresos & ",  Continua en la siguiente página ", Fuente, Brushes.Black, CorX, Cory)
            ' Only the per-page values are reset. ItemsImpresos keeps its value, so the next
            ' PrintPage call resumes at the next row.
            ItemsActuales = 0 : Cory = 20
            Page1 += 1
            ev.HasMorePages = True
        End If
        ' Disposes the last font; each earlier font was disposed just before being replaced.
        Fuente.Dispose()

    End Sub

End Class
