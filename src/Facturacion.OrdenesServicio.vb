' Prints a service order either through a handler chosen for the two ticket models or through a
' full-page layout drawn with GDI+, and sends it straight to a named printer, through a print
' dialog, or to an on-screen preview. OrdendeServicio copies its arguments into class-level
' buffers and counters, picks the PrintPage handler from the document model, and starts printing.
' The handler then reads only those shared fields, never the arguments, so they must all be set
' before Print or ShowDialog fires it. Because the handler runs once per page and keeps
' ItemsImpresos, Cory and Page1 between calls, the detail rows flow across pages.
Imports MySql.Data.MySqlClient
Imports System
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports ZXing
Imports ZXing.Common

Partial Public Class Facturacion


    ''' <summary>
    ''' Returns False only when sending to a printer throws; a cancelled print dialog and every
    ''' preview path end in True. Obji must expose Rows.Count and an Item(column, row) indexer whose
    ''' cells carry a Value, because the page handler reads rows that way.
    ''' </summary>
    Public Function OrdendeServicio(ByVal Nrft As String, ByVal ModelodeImpresionDoc As String, ByVal ImpresoraAsignada As String, ByVal Nsujeto As String, ByVal cii As String, ByVal clinti As String, ByVal diri As String, ByVal tili As String, ByVal emailprov As String, ByVal ncontacto As String, ByVal nreferencia As String, ByVal ntiposervicio As String, ByVal nplantillatit As String, ByVal nplantilla As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal moned As String, ByVal FechaEmite As String, ByVal VeroImprimir As Boolean) As Boolean

        ' Resets the paging state shared with the page handler so a new order starts at the first
        ' row, on page 1, with the header at y = 20.
        ItemsImpresos = 0
        ItemsActuales = 0
        CorX = 0
        Cory = 20
        Encabeza1 = True
        Objtt = Obji
        ' Each StringBuilder buffer is cleared by setting Length to 0 and then refilled, so no
        ' text from a previous order carries over.
        Transportes1.Length = 0 : Transportes1.Append(Nsujeto)

        clinti1.Length = 0
        Dim demoX As String = ""
        ' The client name gets a "DEMO " prefix unless Ltrue is set or LdemoX equals 2; for
        ' example clinti "acme" with neither condition met is stored as "DEMO ACME".
        If Not Ltrue And LdemoX <> 2 Then demoX = "DEMO "
        clinti1.Append(demoX + clinti.ToUpper)

        cii1.Length = 0 : cii1.Append(cii)
        diri1.Length = 0 : diri1.Append(diri)
        tili1.Length = 0 : tili1.Append(tili)
        FechaEmite1.Length = 0 : FechaEmite1.Append(FechaEmite)

        ' These buffers hold content that does not match their names. FechaVence1 holds the
        ' service type, vendedor1 the email, CajasBulticos1 the contact person and mensajeNuevo1
        ' the reference, and the page handler prints them in those roles.
        FechaVence1.Length = 0 : FechaVence1.Append(ntiposervicio)
        vendedor1.Length = 0 : vendedor1.Append(emailprov)
        CajasBulticos1.Length = 0 : CajasBulticos1.Append(ncontacto)
        mensajeNuevo1.Length = 0 : mensajeNuevo1.Append(nreferencia)

        ' det_pago1 receives the template labels and NdetallesExtras the matching template values;
        ' both are "|~|"-separated lists that the page handler splits and pairs by position.
        det_pago1.Length = 0 : det_pago1.Append(nplantillatit)
        NdetallesExtras.Length = 0 : NdetallesExtras.Append(nplantilla)

        MontoApagar1 = MontoApagar
        MonedaSe.Length = 0 : MonedaSe.Append(moned)

        PedNum1 = Nrft
        Page1 = 1

        ' Index of the last row, so the page handler stops once ItemsImpresos passes it; with 3
        ' rows this is 2.
        MaximoTotal = Objtt.Rows.Count - 1

        Dim pd As New System.Drawing.Printing.PrintDocument
        ' The document model selects the PrintPage handler. Both ticket models use
        ' OrdendeServicio_PrintTicket and differ only in TipoTicket (0 or 1), while every other
        ' model uses the full-page OrdendeServicio_print.
        Select Case ModelodeImpresionDoc
            Case "Ticket"
                TipoTicket = 0
                If VeroImprimir = False Then
                    Try
                        ' When ValPrinter accepts the assigned printer, the order goes straight to
                        ' it; StandardPrintController prints without the progress dialog that
                        ' WinForms shows by default.
                        If ValPrinter(ImpresoraAsignada) Then
                            pd.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            AddHandler pd.PrintPage, AddressOf OrdendeServicio_PrintTicket
                            pd.PrintController = New Printing.StandardPrintController

                            pd.Print()
                        Else
                            ' Otherwise the user picks a printer in a PrintDialog bound to pd. The
                            ' page handler is attached only after OK, so Cancel prints nothing and
                            ' the function still returns True.
                            Dim ppvX As New Printing.PageSettings
                            Dim ppv As New PrintPreviewDialog
                            Dim pprintX As New PrintDialog
                            pprintX.UseEXDialog = True
                            pd.DefaultPageSettings = ppvX
                            pprintX.Document = pd
                            Dim DResultPrint As DialogResult = pprintX.ShowDialog()
                            If (DResultPrint = System.Windows.Forms.DialogResult.OK) Then
                                AddHandler pd.PrintPage, AddressOf OrdendeServicio_PrintTicket
                                pd.DefaultPageSettings.Landscape = False : pd.PrintController = New Printing.StandardPrintController

                                pd.Print()
                            End If
                        End If

                    Catch ex As Exception
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    ' Preview path: the handler renders pages into a PrintPreviewDialog, and the
                    ' dialog and the document are disposed once it closes.
                    Try

                        Dim ppvXX As New Printing.PageSettings
                        Dim ppv As New PrintPreviewDialog


                        pd.DefaultPageSettings.Landscape = False
                        pd.DefaultPageSettings = ppvXX
                        AddHandler pd.PrintPage, AddressOf OrdendeServicio_PrintTicket

                        ppv.Document = pd

                        ppv.Document.DefaultPageSettings.Landscape = False

                        ppv.ShowDialog()
                        ppv.Dispose()
                        pd.Dispose()

                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            ' Same three paths as the Ticket case, with TipoTicket set to 1 for the page handler.
            Case "Ticket Mini"
                TipoTicket = 1
                If VeroImprimir = False Then
                    Try
                        If ValPrinter(ImpresoraAsignada) Then
                            pd.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            AddHandler pd.PrintPage, AddressOf OrdendeServicio_PrintTicket
                            pd.PrintController = New Printing.StandardPrintController

                            pd.Print()
                        Else
                            Dim ppvX As New Printing.PageSettings
                            Dim ppv As New PrintPreviewDialog
                            Dim pprintX As New PrintDialog
                            pprintX.UseEXDialog = True
                            pd.DefaultPageSettings = ppvX
                            pprintX.Document = pd
                            Dim DResultPrint As DialogResult = pprintX.ShowDialog()
                            If (DResultPrint = System.Windows.Forms.DialogResult.OK) Then
                                AddHandler pd.PrintPage, AddressOf OrdendeServicio_PrintTicket
                                pd.DefaultPageSettings.Landscape = False : pd.PrintController = New Printing.StandardPrintController

                                pd.Print()
                            End If
                        End If

                    Catch ex As Exception
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try

                        Dim ppvXX As New Printing.PageSettings
                        Dim ppv As New PrintPreviewDialog


                        pd.DefaultPageSettings.Landscape = False
                        pd.DefaultPageSettings = ppvXX
                        AddHandler pd.PrintPage, AddressOf OrdendeServicio_PrintTicket

                        ppv.Document = pd

                        ppv.Document.DefaultPageSettings.Landscape = False

                        ppv.ShowDialog()
                        ppv.Dispose()
                        pd.Dispose()

                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            ' Any model other than the two ticket names, including an empty string, uses the
            ' full-page layout drawn by OrdendeServicio_print.
            Case Else

                If VeroImprimir = False Then
                    Try
                        If ValPrinter(ImpresoraAsignada) Then
                            pd.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            AddHandler pd.PrintPage, AddressOf OrdendeServicio_print
                            pd.PrintController = New Printing.StandardPrintController

                            pd.Print()
                        Else
                            Dim ppvX As New Printing.PageSettings
                            Dim ppv As New PrintPreviewDialog
                            Dim pprintX As New PrintDialog
                            pprintX.UseEXDialog = True
                            pd.DefaultPageSettings = ppvX
                            pprintX.Document = pd
                            Dim DResultPrint As DialogResult = pprintX.ShowDialog()
                            If (DResultPrint = System.Windows.Forms.DialogResult.OK) Then
                                AddHandler pd.PrintPage, AddressOf OrdendeServicio_print
                                pd.DefaultPageSettings.Landscape = False : pd.PrintController = New Printing.StandardPrintController

                                pd.Print()
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else


                    Try

                        Dim ppvXX As New Printing.PageSettings
                        Dim ppv As New PrintPreviewDialog


                        pd.DefaultPageSettings.Landscape = False

                        pd.DefaultPageSettings = ppvXX
                        AddHandler pd.PrintPage, AddressOf OrdendeServicio_print

                        ppv.Document = pd


                        ppv.Document.DefaultPageSettings.Landscape = False


                        ppv.ShowDialog()
                        ppv.Dispose()
                        pd.Dispose()

                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try

                End If
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Draws one page of the full-page order: the header block, eight template label/value pairs,
    ''' then as many detail rows as fit, and finally either the totals footer or a continuation
    ''' note. It is called again for each further page, redraws the whole header every time, and
    ''' resumes the rows at ItemsImpresos.
    ''' </summary>
    Private Sub OrdendeServicio_print(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim sf As New StringFormat
        Dim printFontX As New Font("Arial", 8, FontStyle.Bold)

        Dim CentraCorX As New StringFormat(StringFormatFlags.NoClip)
        Dim rec As Rectangle
        CentraCorX.Alignment = StringAlignment.Near


        sf.Alignment = StringAlignment.Far
        Cory = 20
        ' Content starts 70 units left of the left margin, and right-aligned text is anchored at
        ' MarginBounds.Width + 150. With a margin box starting at 100 and 650 wide, text runs from
        ' x = 30 to x = 800.
        CorX = ev.MarginBounds.Left - 70

        ' TituloFactura draws the title block and returns the y position below it, which becomes
        ' the new Cory.
        Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, 1, 100, 100, 1)

        Cory += printFontX.GetHeight(ev.Graphics) + 15

        printFontX = New Font("Arial", 18, FontStyle.Bold)
        ' Wrapping rectangles reach MarginBounds.Width + 160 and are two font lines tall, so long
        ' text such as the address can wrap onto a second line inside the box; with CorX 30 and
        ' width 650 the box is 780 wide.
        rec = New Rectangle(CorX, Cory, ev.MarginBounds.Width + 160 - CorX, Val(printFontX.GetHeight(ev.Graphics)) * 2)
        ev.Graphics.DrawString("Orden de Servicio # " & PedNum1, printFontX, Brushes.Gray, rec, CentraCorX)

        Cory += printFontX.GetHeight(ev.Graphics) + 4

        printFontX = New Font("Arial", 8, FontStyle.Regular)
        ' The date is right-aligned by sf against the right anchor, while Transportes1 (from
        ' Nsujeto) is drawn at the left on the same line, since Cory is not advanced between the
        ' two calls.
        ev.Graphics.DrawString("Fecha: " & FechaEmite1.ToString, printFontX, Brushes.Black, CSng((ev.MarginBounds.Width + 150)), Cory, sf)

        ev.Graphics.DrawString(Transportes1.ToString, printFontX, Brushes.Black, CSng(CorX), Cory)

        Cory += printFontX.GetHeight(ev.Graphics)

        printFontX = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(IDpais.ToString & ": " & cii1.ToString & " - " & clinti1.ToString, printFontX, Brushes.Black, CSng(CorX), Cory)

        ev.Graphics.DrawString("Página: " & Page1, printFontX, Brushes.Black, CSng((ev.MarginBounds.Width + 150)), Cory, sf)

        Cory += (printFontX.GetHeight(ev.Graphics) + 2)

        printFontX = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString("Dirección", printFontX, Brushes.Black, CSng(CorX), Cory)

        Cory += printFontX.GetHeight(ev.Graphics)

        printFontX = New Font("Arial", 8, FontStyle.Bold)
        rec = New Rectangle(CorX, Cory, ev.MarginBounds.Width + 160 - CorX, Val(printFontX.GetHeight(ev.Graphics)) * 2)
        ev.Graphics.DrawString(diri1.ToString.ToUpper, printFontX, Brushes.Black, rec, CentraCorX)

        Cory += printFontX.GetHeight(ev.Graphics) + 2

        printFontX = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString("Teléfonos y Correos", printFontX, Brushes.Black, CSng(CorX), Cory)

        Cory += printFontX.GetHeight(ev.Graphics)
        printFontX = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(tili1.ToString & "  /////  " & vendedor1.ToString, printFontX, Brushes.Black, CSng(CorX), Cory)

        Cory += printFontX.GetHeight(ev.Graphics) + 3
        printFontX = New Font("Arial", 8, FontStyle.Regular)

        ev.Graphics.DrawString("Persona de Contacto", printFontX, Brushes.Black, CSng(CorX), Cory)

        Cory += printFontX.GetHeight(ev.Graphics)

        printFontX = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(CajasBulticos1.ToString & "  ///  Referencia: " & mensajeNuevo1.ToString, printFontX, Brushes.Black, CSng(CorX), Cory)

        Cory += printFontX.GetHeight(ev.Graphics) + 10

        printFontX = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawRectangle(Pens.Black, CSng(CorX), Cory, CSng((ev.MarginBounds.Width + 150)), printFontX.GetHeight(ev.Graphics) + 2)

        rec = New Rectangle(CorX, Cory, ev.MarginBounds.Width + 160 - CorX, Val(printFontX.GetHeight(ev.Graphics)) * 2)
        ev.Graphics.DrawString("Caracteristicas del " & FechaVence1.ToString, printFontX, Brushes.Black, rec, CentraCorX)
        Cory += printFontX.GetHeight(ev.Graphics) + 2


        Dim marrayDetalles As String()
        Dim marrayFiltros As String()
        ' Appending ten separators guarantees at least eleven elements, so indexes 0 to 7 below
        ' stay in range. For example "Marca|~|Modelo" splits into "Marca", "Modelo" and ten empty
        ' strings, and pairs 2 to 7 draw nothing. Sections after the eighth are not printed.
        marrayDetalles = Split(det_pago1.ToString & Replace(Space(10), " ", "|~|"), "|~|")
        marrayFiltros = Split(NdetallesExtras.ToString & Replace(Space(10), " ", "|~|"), "|~|")
        ' Labels are right-aligned so they end at x = 150, and values start at x = 160, which
        ' gives a fixed 10-unit gutter whatever the label length.
        CorX = 150

        printFontX = New Font("Arial", 8, FontStyle.Regular)
        ' Each of the eight pairs repeats this pattern and advances Cory by the value font height
        ' plus 3, so the block keeps the same height even when entries are empty.
        ev.Graphics.DrawString(marrayDetalles(0), printFontX, Brushes.Black, CSng(CorX), Cory, sf)
        CorX = 160
        printFontX = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(marrayFiltros(0), printFontX, Brushes.Black, CSng(CorX), Cory)


        Cory += printFontX.GetHeight(ev.Graphics) + 3

        CorX = 150
        printFontX = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString(marrayDetalles(1), printFontX, Brushes.Black, CSng(CorX), Cory, sf)
        CorX = 160
        printFontX = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(marrayFiltros(1), printFontX, Brushes.Black, CSng(CorX), Cory)
        Cory += printFontX.GetHeight(ev.Graphics) + 3

        CorX = 150
        printFontX = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString(marrayDetalles(2), printFontX, Brushes.Black, CSng(CorX), Cory, sf)
        CorX = 160
        printFontX = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(marrayFiltros(2), printFontX, Brushes.Black, CSng(CorX), Cory)
        Cory += printFontX.GetHeight(ev.Graphics) + 3

        CorX = 150
        printFontX = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString(marrayDetalles(3), printFontX, Brushes.Black, CSng(CorX), Cory, sf)
        CorX = 160
        printFontX = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(marrayFiltros(3), printFontX, Brushes.Black, CSng(CorX), Cory)
        Cory += printFontX.GetHeight(ev.Graphics) + 3

        CorX = 150
        printFontX = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString(marrayDetalles(4), printFontX, Brushes.Black, CSng(CorX), Cory, sf)
        CorX = 160
        printFontX = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(marrayFiltros(4), printFontX, Brushes.Black, CSng(CorX), Cory)
        Cory += printFontX.GetHeight(ev.Graphics) + 3

        CorX = 150
        printFontX = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString(marrayDetalles(5), printFontX, Brushes.Black, CSng(CorX), Cory, sf)
        CorX = 160
        printFontX = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(marrayFiltros(5), printFontX, Brushes.Black, CSng(CorX), Cory)
        Cory += printFontX.GetHeight(ev.Graphics) + 3

        CorX = 150
        printFontX = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString(marrayDetalles(6), printFontX, Brushes.Black, CSng(CorX), Cory, sf)
        CorX = 160
        printFontX = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(marrayFiltros(6), printFontX, Brushes.Black, CSng(CorX), Cory)
        Cory += printFontX.GetHeight(ev.Graphics) + 3

        CorX = 150
        printFontX = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString(marrayDetalles(7), printFontX, Brushes.Black, CSng(CorX), Cory, sf)
        CorX = 160
        printFontX = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(marrayFiltros(7), printFontX, Brushes.Black, CSng(CorX), Cory)
        Cory += printFontX.GetHeight(ev.Graphics) + 3

        ' Returns to the left content edge for the boxed column header above the detail rows.
        CorX = ev.MarginBounds.Left - 70
        printFontX = New Font("Arial", 10, FontStyle.Bold)

        ev.Graphics.DrawRectangle(Pens.Black, CSng(CorX), Cory, CSng((ev.MarginBounds.Width + 150)), printFontX.GetHeight(ev.Graphics) + 2)
        Cory += 2

        ev.Graphics.DrawString("Descripciónes y Comentarios", printFontX, Brushes.Black, CSng(CorX), Cory)

        ev.Graphics.DrawString("Costo Estimado", printFontX, Brushes.Black, CSng((ev.MarginBounds.Width + 150)), Cory, sf)

        Cory += printFontX.GetHeight(ev.Graphics) + 7



        ' Rows are drawn until the page bottom or the last row. Because the test comes at the end,
        ' each page draws at least one row, and a row may start just above MarginBounds.Bottom.
        ' ItemsImpresos is a field, so the next call continues with the first row not yet printed.
        Do

            printFontX = New Font("Arial", 10, FontStyle.Regular)
            ' Each description is clipped to a rectangle 700 wide and one line tall.
            rec = New Rectangle(CorX, Cory, 700, printFontX.GetHeight(ev.Graphics))
            ev.Graphics.DrawString(Objtt.Item(0, ItemsImpresos).Value, printFontX, Brushes.Black, rec, CentraCorX)

            ' The amount in column 2 is printed only when positive, formatted by My_Formati with
            ' decTot and followed by the text of column 1. Zero or negative amounts leave the cost
            ' column blank, and column 2 must convert with CDbl.
            If CDbl(Objtt.Item(2, ItemsImpresos).Value) > 0 Then
                ev.Graphics.DrawString(My_Formati(Objtt.Item(2, ItemsImpresos).Value, decTot, 1) & " " & Objtt.Item(1, ItemsImpresos).Value, printFontX, Brushes.Black, CSng((ev.MarginBounds.Width + 150)), Cory, sf)
            End If
            ItemsImpresos += 1


            Cory += printFontX.GetHeight(ev.Graphics) + 1
        Loop Until Cory >= ev.MarginBounds.Bottom OrElse ItemsImpresos > MaximoTotal

        ' All rows are printed. For example, with MaximoTotal 2 the loop ends when ItemsImpresos
        ' reaches 3, so this page gets the footer and the count printed below is that same 3.
        If ItemsImpresos > MaximoTotal Then

            Cory += printFontX.GetHeight(ev.Graphics) + 2
            CorX = ev.MarginBounds.Left - 70
            printFontX = New Font("Arial", 8, FontStyle.Bold)
            ev.Graphics.DrawString("Total Descripciónes " & ItemsImpresos, printFontX, Brushes.Black, CSng(CorX), Cory)
            Cory += printFontX.GetHeight(ev.Graphics) + 1

            printFontX = New Font("Arial", 12, FontStyle.Bold)


            ev.Graphics.DrawLine(Pens.Black, CorX, Cory, ev.MarginBounds.Width + 150, Cory)
            ' Half a line of the 12-point font separates the rule from the total line.
            Cory += printFontX.GetHeight(ev.Graphics) / 2
            ev.Graphics.DrawString("TOTAL ESTIMADO " & MonedaSe.ToString, printFontX, Brushes.Black, CSng(CorX), Cory)

            printFontX = New Font("Arial", 12, FontStyle.Bold)
            ' The total shown is MontoApagar1 as passed by the caller, not a sum of the printed
            ' rows.
            ev.Graphics.DrawString(My_Formati(MontoApagar1, decTot, 1), printFontX, Brushes.Black, CSng((ev.MarginBounds.Width + 150)), Cory, sf)
            Cory += printFontX.GetHeight(ev.Graphics) + 5


            CorX = ev.MarginBounds.Left - 70

            printFontX = New Font("Arial", 8, FontStyle.Regular)
            rec = New Rectangle(CorX, Cory, ev.MarginBounds.Width + 160 - CorX, Val(printFontX.GetHeight(ev.Graphics)) * 2)
            ev.Graphics.DrawString("El total Estimado esta sujeto a cambios por los detalles de servicio, por lo que no representa un precio definitivo sino solo una estimación aproximada del servicio a realizar.", printFontX, Brushes.Black, rec, CentraCorX)

            ' When Plt_Opciones(16) is 1, the image that ax.ReturnCodeBarCode128 returns for
            ' PedNum1 is drawn at 100 by 50 below the disclaimer.
            If Plt_Opciones(16) = 1 Then
                Try

                    Cory += printFontX.GetHeight(ev.Graphics)
                    Dim Ancho_2 As Int16 = 100
                    Dim Alto_2 As Int16 = 50

                    ' Centres the 100-wide image. With a margin box 650 wide, (650 + 60) / 2 - 50
                    ' = 305, so the image starts at CorX + 305; the Double result is rounded when
                    ' it is stored in the Int32.
                    Dim TituCentraCorX As Int32 = (ev.MarginBounds.Width + 60) / 2 - (Ancho_2 / 2)

                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), (CorX + (TituCentraCorX)), Cory, Ancho_2, Alto_2)
                    Cory += Alto_2
                Catch ex As Exception

                End Try
            End If


            Cory += printFontX.GetHeight(ev.Graphics) + 2

            ' The shared counters are reset after the last page so a later rendering of the same
            ' document, such as printing from the preview, starts again at the first row on page
            ' 1.
            ItemsImpresos = 0
            CorX = 0
            Cory = 20
            Page1 = 1
            ev.HasMorePages = False

        Else
            ' Rows remain, so this page ends with a continuation note. Cory is reset for the next
            ' page's header, the page number shown in the header is bumped, and another page is
            ' requested, while ItemsImpresos stays where it stopped.
            ev.Graphics.DrawString("Continua en la siguiente página ", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, CSng(CorX), Cory)

            ItemsActuales = 0
            Cory = 20
            Page1 += 1
            ev.HasMorePages = True
        End If


    End Sub

End Class
