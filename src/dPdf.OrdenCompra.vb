' Renders a purchase order as an A4 PDF with iTextSharp, drawing every string at absolute
' coordinates on the writer's direct content instead of through layout elements. Company details
' come from shared values such as NombreEmpresa, RifEmpresa and ImpPres; provider and payment
' details come from the parameters. Each row of the DataGridView passed as Obji becomes one line
' item, and when the cursor reaches 150 points or lower a new page is started and the whole header
' is redrawn with the next page number. A totals and tax block is then drawn at a fixed height on
' the last page, and the function returns True, or False after deleting a partly written file.
Imports iTextSharp.text.pdf

Partial Public Class dPdf

    ''' <summary>
    ''' Obji must hold a DataGridView whose columns 0, 1, 2, 4, 5, 6, 7 and 10 are read by index.
    ''' The totals, taxable bases (b1a to b4a, bea), tax amounts (i1a to i3a) and retentions are
    ''' printed as passed; nothing here recomputes them from the grid rows.
    ''' </summary>
    Friend Function PDFOrdenCompra(ByVal NombreArchivo As String _
                             , ByVal Ndoc1 As String _
                             , ByVal Obji As Object _
                             , ByVal SubTotal As Double _
                             , ByVal MontoApagar As Double _
                             , ByVal prdes As Double _
                             , ByVal Tot_Desc As Double _
                             , ByVal prRec As Double _
                             , ByVal Tot_Recargo As Double _
                             , ByVal Cond_pago As Boolean _
                             , ByVal clinti As String _
                             , ByVal cii As String _
                             , ByVal diri As String _
                             , ByVal tili As String _
                             , ByVal email As String _
                             , ByVal FechaEmite As String _
                             , ByVal FechaVence As String _
                             , ByVal vendedor As String _
                             , ByVal MedioPagoA As String _
                             , ByVal Nrefpago As String _
                             , ByVal DetalleExtrapago As String _
                             , ByVal Mipago As Double _
                             , ByVal mensajeNuevo As String _
                             , ByVal PedNum As Integer _
                             , ByVal b1a As Double _
                             , ByVal b2a As Double _
                             , ByVal b3a As Double _
                             , ByVal b4a As Double _
                             , ByVal bea As Double _
                             , ByVal i1a As Double _
                             , ByVal i2a As Double _
                             , ByVal i3a As Double _
                             , ByVal moned As String _
                             , ByVal retIva As Double _
                             , ByVal retislr As Double) As Boolean

        ' Margins are zero because all output is placed by absolute coordinates. PDF coordinates
        ' start at the bottom-left corner, so the code moves down the page by decreasing y.
        Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4, 0, 0, 0, 0)
        Dim writer As iTextSharp.text.pdf.PdfWriter
        Dim cb As iTextSharp.text.pdf.PdfContentByte

        Dim bfArial As iTextSharp.text.pdf.BaseFont
        Dim bfArialBold As iTextSharp.text.pdf.BaseFont
        Dim bfNumeric As iTextSharp.text.pdf.BaseFont
        Dim x, y As Integer

        Dim n As Integer = 1 'nro de pagina

        ' The cast runs before the Try, so an Obji that is not a DataGridView raises
        ' InvalidCastException to the caller instead of producing a False result.
        Dim D As DataGridView = CType(Obji, DataGridView)
        Try

            ' The writer must be bound before Open, and DirectContent is read only after Open.
            ' BeginText opens the text block that every ShowTextAligned call needs, and it must be
            ' closed with EndText before a page change or Close.
            writer = iTextSharp.text.pdf.PdfWriter.GetInstance(doc, NuevoArchivo(NombreArchivo))
            doc.Open()
            cb = writer.DirectContent
            doc.NewPage()
            cb.BeginText()

            x = 15
            y = CInt(iTextSharp.text.PageSize.A4.Height)

            ' With A4 at 842 points high, the company name baseline sits at 782.
            y = y - 60

            Dim AlturaPagina As Integer = CInt(iTextSharp.text.PageSize.A4.Height)
            Dim AnchoPagina As Integer = CInt(iTextSharp.text.PageSize.A4.Width)
            ' Style 0 is regular and 1 is bold; bfArialBold and bfNumeric hold the same bold
            ' Helvetica, so they differ only in where they are used.
            bfArial = iTextSharp.text.FontFactory.GetFont("Helvetica", 12, 0).BaseFont
            bfArialBold = iTextSharp.text.FontFactory.GetFont("Helvetica", 12, 1).BaseFont
            bfNumeric = iTextSharp.text.FontFactory.GetFont("Helvetica", 12, 1).BaseFont

            cb.SetColorFill(iTextSharp.text.BaseColor.BLUE)
            cb.SetFontAndSize(bfNumeric, 14)
            cb.ShowTextAligned(0, NombreEmpresa.ToString, x, y, 0)

            Dim disx As Integer = 20 'distancia de x para venta status
            ' The logo is drawn only when ImpPres is not "Tipo 1" and the file exists; otherwise
            ' disx stays 20 and the right-aligned header text ends 20 points from the right edge.
            If ImpPres.ToString <> "Tipo 1" Then
                If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") Then
                    Dim jpg As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
                    ' On page one the 70x70 image spans x 510 to 580 and y 722 to 792. Setting
                    ' disx to 90 makes the right-aligned header text end at 595 - 90 = 505, just
                    ' left of the logo.
                    jpg.SetAbsolutePosition(AnchoPagina - 85, y - 60)
                    jpg.ScaleAbsoluteHeight(70)
                    jpg.ScaleAbsoluteWidth(70)
                    doc.Add(jpg)
                    disx = 90
                End If
            End If

            cb.SetColorFill(iTextSharp.text.BaseColor.BLACK)
            cb.SetFontAndSize(bfArial, 8)
            y = y - 10
            cb.ShowTextAligned(0, IDpais.ToString() + " " + RifEmpresa.ToString, x, y, 0)
            y = y - 8
            cb.SetFontAndSize(bfArial, 6)
            cb.ShowTextAligned(0, DirEmpresa.ToString, x, y, 0)
            y = y - 7
            cb.ShowTextAligned(0, TelEmpresa.ToString, x, y, 0)

            y = y - 10
            cb.SetFontAndSize(bfNumeric, 12)
            cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, "Orden de Compra # " & Ndoc1, AnchoPagina - disx, y, 0)
            y = y - 10
            cb.SetFontAndSize(bfArial, 8)
            cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, "Fecha: " & FechaEmite, AnchoPagina - disx, y, 0)

            y = y - 10
            cb.SetFontAndSize(bfArial, 6)
            cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, "Pagina: " & n, AnchoPagina - disx, y, 0)

            ' From here the provider block starts 5 points further in, at x = 20, and runs down to
            ' the payment line at y = 644.
            y = y - 15
            x = x + 5
            cb.SetFontAndSize(bfArial, 7)
            cb.ShowTextAligned(0, "Proveedor", x, y, 0)

            y = y - 10
            cb.SetFontAndSize(bfArialBold, 10)
            cb.ShowTextAligned(0, IDpais.ToString() + ": " + cii + " - " + clinti, x, y, 0)

            y = y - 10
            cb.SetFontAndSize(bfArialBold, 7)
            cb.ShowTextAligned(0, "Dirección:", x, y, 0)
            y = y - 8
            cb.SetFontAndSize(bfArial, 8)
            cb.ShowTextAligned(0, diri, x, y, 0)

            y = y - 10
            cb.SetFontAndSize(bfArialBold, 7)
            cb.ShowTextAligned(0, "Teléfonos y Correos", x, y, 0)
            y = y - 10
            cb.SetFontAndSize(bfArial, 10)
            cb.ShowTextAligned(0, tili + "  /////  " + vendedor, x, y, 0)

            y = y - 10
            cb.SetFontAndSize(bfArialBold, 7)
            cb.ShowTextAligned(0, "Acuerdos y/o Metodos de Pago", x, y, 0)
            y = y - 10
            cb.SetFontAndSize(bfArial, 8)
            cb.ShowTextAligned(0, MedioPagoA + "  ///  " + Nrefpago + "  ///  " + DetalleExtrapago, x, y, 0)

            y = y - 5
            x = 15
            cb.SetLineWidth(1.0F)
            ' Traced on page one, y is 639 here, so the 81-point box spans 639 to 720 and encloses
            ' the provider lines from "Proveedor" at 712 down to the payment line at 644. Its
            ' width of 565 runs from x 15 to 580.
            cb.Rectangle(x, y, AnchoPagina - 30, 81)
            cb.Stroke()
            y = y - 20

            cb.SetFontAndSize(bfArialBold, 7)
            ' Column positions 80, 95, 185, 515, 525, 625, 725 and 735 are passed through
            ' calcularmed before drawing, and the row loop repeats these same steps so values line
            ' up under their headers. Alignment 2 equals ALIGN_RIGHT, so the quantity is
            ' right-aligned at its position.
            x = 80
            cb.ShowTextAligned(2, "Cantidad", calcularmed(x), y, 0)
            x = x + 15
            cb.ShowTextAligned(0, "Código", calcularmed(x), y, 0)
            x = x + 90
            cb.ShowTextAligned(0, "Descripción", calcularmed(x), y, 0)

            x = x + 330
            cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, IVApais.ToString(), calcularmed(x), y, 0)

            x = x + 10
            cb.ShowTextAligned(0, "Prts", calcularmed(x), y, 0)

            x = x + 100
            cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, "Costo" & moned, calcularmed(x), y, 0)

            x = x + 100
            cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, "Sub Total " & moned, calcularmed(x), y, 0)

            x = x + 10
            cb.ShowTextAligned(0, "Tipo", calcularmed(x), y, 0)

            y = y - 10
            cb.SetFontAndSize(bfArial, 7)
            Dim I As Integer
            ' Each grid row prints quantity (column 0), code (1, first 18 characters), description
            ' (2), tax column (10), column 4 under "Prts", cost (5), subtotal (6) and type (7).
            For I = 0 To D.RowCount - 1
                x = 80
                cb.ShowTextAligned(2, D.Item(0, I).Value, calcularmed(x), y, 0)
                x = x + 15
                cb.ShowTextAligned(0, Microsoft.VisualBasic.Left(D.Item(1, I).Value, 18), calcularmed(x), y, 0)
                x = x + 90
                Dim MD1 As String = D.Item(2, I).Value
                cb.ShowTextAligned(0, Microsoft.VisualBasic.Left(MD1, 50), calcularmed(x), y, 0)

                Dim yy As Integer = 0
                If MD1.Length > 50 Then
                    yy = 10
                    cb.ShowTextAligned(0, Microsoft.VisualBasic.Mid(MD1, 51, 50), calcularmed(x), y - yy, 0)
                End If

                x = x + 330

                cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, Microsoft.VisualBasic.Left(D.Item(10, I).Value, 18), calcularmed(x), y, 0)
                x = x + 10
                cb.ShowTextAligned(0, Microsoft.VisualBasic.Left(D.Item(4, I).Value, 18), calcularmed(x), y, 0)
                x = x + 100
                ' CDbl throws on a non-numeric cell, which lands in the Catch, deletes the file
                ' and returns False.
                cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, My_Formati(CDbl(D.Item(5, I).Value), decTot, 1), calcularmed(x), y, 0)
                x = x + 100
                cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, My_Formati(CDbl(D.Item(6, I).Value), decTot, 1), calcularmed(x), y, 0)
                x = x + 10
                cb.ShowTextAligned(0, D.Item(7, I).Value, calcularmed(x), y, 0)


                ' The test comes after the row is drawn: once its baseline is at or below 150, a
                ' continuation notice is written 30 points lower and the page is closed. Keeping
                ' rows above 150 leaves room for the totals block, which starts at that height.
                If Not y > 150 Then
                    y = y - 30
                    cb.SetFontAndSize(bfArial, 8)
                    cb.ShowTextAligned(0, "Continua en la siguiente pagina ... ", x, y, 0)

                    y = y - 10
                    ' This footer is drawn only on pages that continue, not on the last page.
                    cb.ShowTextAligned(0, "Sistemas DordaBex - Clinicas 1.1.18, Impreso el " & Today.Date, x, y, 0)
                    ' The text block is closed before NewPage and reopened afterwards, matching
                    ' the BeginText and EndText pairing the content stream requires.
                    cb.EndText()
                    doc.NewPage()
                    cb.BeginText()
                    n = n + 1 ' cambia nro de pagina 

                    x = 15
                    ' Continued pages start 20 points higher than page one: 842 - 40 = 802 for the
                    ' company name, so the header and column titles sit 20 points above their
                    ' page-one positions.
                    y = CInt(iTextSharp.text.PageSize.A4.Height)
                    cb.SetColorFill(iTextSharp.text.BaseColor.BLACK)
                    y = y - 40

                    cb.SetColorFill(iTextSharp.text.BaseColor.BLUE)
                    cb.SetFontAndSize(bfNumeric, 14)
                    cb.ShowTextAligned(0, NombreEmpresa.ToString, x, y, 0)

                    disx = 20 'distancia de x para venta status
                    If ImpPres.ToString <> "Tipo 1" Then
                        If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") Then
                            Dim jpg As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
                            jpg.SetAbsolutePosition(AnchoPagina - 85, y - 60)
                            jpg.ScaleAbsoluteHeight(70)
                            jpg.ScaleAbsoluteWidth(70)
                            doc.Add(jpg)
                            disx = 90
                        End If
                    End If

                    cb.SetColorFill(iTextSharp.text.BaseColor.BLACK)
                    cb.SetFontAndSize(bfArial, 8)
                    y = y - 10
                    cb.ShowTextAligned(0, IDpais.ToString() + " " + RifEmpresa.ToString, x, y, 0)
                    y = y - 8
                    cb.SetFontAndSize(bfArial, 6)
                    cb.ShowTextAligned(0, DirEmpresa.ToString, x, y, 0)
                    y = y - 7
                    cb.ShowTextAligned(0, TelEmpresa.ToString, x, y, 0)

                    y = y - 10
                    cb.SetFontAndSize(bfNumeric, 12)
                    cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, "Orden de Compra # " & Ndoc1, AnchoPagina - disx, y, 0)
                    y = y - 10
                    cb.SetFontAndSize(bfArial, 8)
                    cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, "Fecha: " & FechaEmite, AnchoPagina - disx, y, 0)

                    y = y - 10
                    cb.SetFontAndSize(bfArial, 6)
                    cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, "Pagina: " & n, AnchoPagina - disx, y, 0)

                    y = y - 15
                    x = x + 5
                    cb.SetFontAndSize(bfArial, 7)
                    cb.ShowTextAligned(0, "Proveedor", x, y, 0)

                    y = y - 10
                    cb.SetFontAndSize(bfArialBold, 10)
                    cb.ShowTextAligned(0, IDpais.ToString() + ": " + cii + " - " + clinti, x, y, 0)

                    y = y - 10
                    cb.SetFontAndSize(bfArialBold, 7)
                    cb.ShowTextAligned(0, "Dirección:", x, y, 0)
                    y = y - 8
                    cb.SetFontAndSize(bfArial, 8)
                    cb.ShowTextAligned(0, diri, x, y, 0)

                    y = y - 10
                    cb.SetFontAndSize(bfArialBold, 7)
                    cb.ShowTextAligned(0, "Teléfonos y Correos", x, y, 0)
                    y = y - 10
                    cb.SetFontAndSize(bfArial, 10)
                    cb.ShowTextAligned(0, tili + "  /////  " + vendedor, x, y, 0)

                    y = y - 10
                    cb.SetFontAndSize(bfArialBold, 7)
                    cb.ShowTextAligned(0, "Acuerdos y/o Metodos de Pago", x, y, 0)
                    y = y - 10
                    cb.SetFontAndSize(bfArial, 8)
                    cb.ShowTextAligned(0, MedioPagoA + "  ///  " + Nrefpago + "  ///  " + DetalleExtrapago, x, y, 0)

                    y = y - 5
                    x = 15
                    cb.SetLineWidth(1.0F)
                    cb.Rectangle(x, y, AnchoPagina - 30, 81)
                    cb.Stroke()
                    y = y - 20

                    cb.SetFontAndSize(bfArialBold, 7)
                    x = 80
                    cb.ShowTextAligned(2, "Cantidad", calcularmed(x), y, 0)
                    x = x + 15
                    cb.ShowTextAligned(0, "Código", calcularmed(x), y, 0)
                    x = x + 90
                    cb.ShowTextAligned(0, "Descripción", calcularmed(x), y, 0)

                    x = x + 330
                    cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, IVApais.ToString(), calcularmed(x), y, 0)

                    x = x + 10
                    cb.ShowTextAligned(0, "Prts", calcularmed(x), y, 0)

                    x = x + 100
                    cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, "Costo" & moned, calcularmed(x), y, 0)

                    x = x + 100
                    cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, "Sub Total " & moned, calcularmed(x), y, 0)

                    x = x + 10
                    cb.ShowTextAligned(0, "Tipo", calcularmed(x), y, 0)

                    y = y - 10
                    cb.SetFontAndSize(bfArial, 8)

                End If

                ' This advance also runs right after a page break, so on a new page the next row
                ' lands one row step below the column headings, not on the line prepared at the
                ' end of the break block.
                y = y - (10 + yy)
            Next


            x = 15
            ' The totals block is anchored at a fixed y of 150, not at the last row's position;
            ' the page-break rule above keeps item rows higher than this on the final page.
            y = 150
            Dim PosPago As Integer = y
            y = y - 10
            cb.SetFontAndSize(bfArial, 6)
            cb.ShowTextAligned(0, "Total Items / Renglones: " & I, x, y, 0)
            y = y - 8
            cb.SetFontAndSize(bfArial, 6)
            cb.ShowTextAligned(0, "Total Productos / Articulos: " & mensajeNuevo, x, y, 0)

            y = y - 8
            cb.SetFontAndSize(bfArial, 6)
            ' The retention lines use the shared Mone value for the currency label, while the
            ' right-hand totals use the moned parameter.
            cb.ShowTextAligned(0, "Total Monto " & IVApais.ToString & " a Retener " & Mone.ToString & ": " & My_Formati(retIva, decTot, 1), x, y, 0)

            y = y - 8
            cb.SetFontAndSize(bfArial, 6)
            cb.ShowTextAligned(0, "Total Monto ISLR a Retener " & Mone.ToString & ": " & My_Formati(retislr, decTot, 1), x, y, 0)


            y = y - 3
            ' AnchoPagina / 2 is 297.5, and CInt rounds half to even, so XX is 298, the left edge
            ' of the right-hand totals column.
            Dim XX As Integer = CInt(AnchoPagina / 2)
            ' y is restored to 150 so the right-hand column starts level with the left-hand
            ' summary.
            y = PosPago

            cb.SetFontAndSize(bfArial, 9)
            cb.ShowTextAligned(0, "SUB TOTAL " & moned.ToString, XX, y, 0)
            cb.SetFontAndSize(bfArialBold, 9)
            cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, My_Formati(SubTotal, decTot, 1), AnchoPagina - 30, y, 0)
            y = y - 3
            cb.SetLineWidth(1.0F)
            ' x drops from 15 to 10, so the full-width box runs from 10 to 575, the same right
            ' edge as the smaller bands below.
            x = x - 5
            cb.Rectangle(x, y, AnchoPagina - 30, 14)
            cb.Stroke()

            y = y - 12

            x = x + 5
            ' Each band below is drawn only when its base is positive, so a zero or negative base
            ' leaves no gap; y moves down 12 points per printed band.
            If bea > 0 Then
                cb.SetFontAndSize(bfArialBold, 8)
                cb.ShowTextAligned(0, "TOTAL EXENTO ", XX, y, 0)
                cb.SetFontAndSize(bfArial, 8)
                cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, My_Formati(bea, decTot, 1), AnchoPagina - 30, y, 0)

                y = y - 2
                cb.SetLineWidth(0.5F)
                ' Band rectangles start at XX - 6 = 292 and are 595 - 298 - 14 = 283 wide, ending
                ' at 575 like the full-width boxes.
                cb.Rectangle(XX - 6, y, AnchoPagina - XX - 14, 12)
                cb.Stroke()
                y = y - 10
            End If

            If b1a > 0 Then
                cb.SetFontAndSize(bfArialBold, 8)
                cb.ShowTextAligned(0, IVApais.ToString & " " & Iva1 & " % Sobre B.I. " & My_Formati(b1a, decTot, 1), XX, y, 0)
                cb.SetFontAndSize(bfArial, 8)
                cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, My_Formati(i1a, decTot, 1), AnchoPagina - 30, y, 0)

                y = y - 2
                cb.SetLineWidth(0.5F)
                cb.Rectangle(XX - 6, y, AnchoPagina - XX - 14, 12)
                cb.Stroke()
                y = y - 10
            End If

            If b2a > 0 Then

                cb.SetFontAndSize(bfArialBold, 8)
                cb.ShowTextAligned(0, IVApais.ToString & " " & Iva2 & " % Sobre B.I. " & My_Formati(b2a, decTot, 1), XX, y, 0)
                cb.SetFontAndSize(bfArial, 8)
                cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, My_Formati(i2a, decTot, 1), AnchoPagina - 30, y, 0)

                y = y - 2
                cb.SetLineWidth(0.5F)
                cb.Rectangle(XX - 6, y, AnchoPagina - XX - 14, 12)
                cb.Stroke()
                y = y - 10

            End If

            If b3a > 0 Then
                cb.SetFontAndSize(bfArialBold, 8)
                cb.ShowTextAligned(0, IVApais.ToString & " " & Iva3 & " % Sobre B.I. " & My_Formati(b3a, decTot, 1), XX, y, 0)
                cb.SetFontAndSize(bfArial, 8)
                cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, My_Formati(i3a, decTot, 1), AnchoPagina - 30, y, 0)

                y = y - 2
                cb.SetLineWidth(0.5F)
                cb.Rectangle(XX - 6, y, AnchoPagina - XX - 14, 12)
                cb.Stroke()
                y = y - 10

            End If

            ' For the fourth base only the base amount is shown, labelled with DevTaxNameSTR(5);
            ' no separate tax amount is printed for it.
            If b4a > 0 Then 'base imponible 4
                cb.SetFontAndSize(bfArialBold, 8)
                cb.ShowTextAligned(0, "B.I. " & DevTaxNameSTR(5), XX, y, 0)
                cb.SetFontAndSize(bfArial, 8)
                cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, My_Formati(b4a, decTot, 1), AnchoPagina - 30, y, 0)

                y = y - 2
                cb.SetLineWidth(0.5F)
                cb.Rectangle(XX - 6, y, AnchoPagina - XX - 14, 12)
                cb.Stroke()
                y = y - 10

            End If

            cb.SetFontAndSize(bfArial, 8)
            cb.ShowTextAligned(0, "RETENIDO " & moned.ToString, XX, y, 0)
            cb.SetFontAndSize(bfArialBold, 9)
            ' The retained amount printed is the sum of the VAT and income-tax retentions passed
            ' in.
            cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, My_Formati(retIva + retislr, decTot, 1), AnchoPagina - 30, y, 0)

            y = y - 2
            cb.SetLineWidth(0.5F)
            cb.Rectangle(XX - 6, y, AnchoPagina - XX - 14, 12)
            cb.Stroke()

            y = y - 14
            cb.SetFontAndSize(bfArialBold, 12)
            cb.ShowTextAligned(0, "TOTAL " & moned, XX, y, 0)
            cb.SetFontAndSize(bfArialBold, 12)
            ' MontoApagar is printed as given; it is not checked against the subtotal, taxes or
            ' retentions shown above.
            cb.ShowTextAligned(iTextSharp.text.pdf.PdfContentByte.ALIGN_RIGHT, My_Formati(MontoApagar, decTot, 1), AnchoPagina - 30, y, 0)
            y = y - 3
            cb.SetLineWidth(1.0F)
            cb.Rectangle(XX - 6, y, AnchoPagina - XX - 14, 14)
            y = y - 12
            cb.Stroke()


            y = y - 2
            cb.SetFontAndSize(bfArial, 7)
            ' The closing line passes MontoApagar to Num2Text and draws it inside a full-width box
            ' from x 10 to 575.
            cb.ShowTextAligned(0, "Son " & moned & " " & Num2Text(MontoApagar), x + 5, y, 0)
            y = y - 3
            cb.SetLineWidth(0.5F)
            x = x - 5
            cb.Rectangle(x, y, AnchoPagina - 30, 12)
            cb.Stroke()
            x = x + 5

            x = 0
            y = 20
            ' The text block must be closed before the writer is flushed and the document closed.
            cb.EndText()
            writer.Flush()
            doc.Close()

            Return True
        Catch ex As Exception
            ' Cleanup runs only if the output file exists: the document is closed when still open,
            ' and the partial file is deleted so no truncated PDF is left. Errors during cleanup
            ' are swallowed, so the caller only sees False.
            If IO.File.Exists(NombreArchivo) Then
                Try
                    If doc.IsOpen Then
                        Try
                            ' EndText has its own guard because the failure may have happened
                            ' while no text block was open, and the document still needs closing.
                            cb.EndText()
                        Catch
                        End Try
                        doc.Close()
                    End If
                    IO.File.Delete(NombreArchivo)
                Catch ex1 As Exception
                End Try
            End If
            Return False

        Finally
            ' This runs on both the success and failure paths, after doc.Close or the cleanup
            ' above, and then drops the iTextSharp references.
            CerrarArchivo()
            cb = Nothing
            writer = Nothing
            doc = Nothing
        End Try

    End Function

End Class
