' Renders a fiscal document (invoice, credit note, debit note or delivery note) as an A4 PDF with
' iTextSharp, drawing every element at absolute coordinates on the writer's direct content.
' PDFDocFiscal first loads layout options through a Facturacion object. It then draws the company
' and customer header and walks the rows of a DataGridView to print the line items, starting a new
' page with a repeated header whenever the cursor reaches 140 points. After the rows it prints the
' totals block from the supplied tax-base and tax arrays, optional third-party totals, the grand
' total and closing messages. A single integer cursor y tracks the baseline: it decreases as
' content is added and is reset at each new page and before the totals. On an exception inside the
' Try the partial file is deleted and the function returns False, and CerrarArchivo runs in both
' cases.
Imports System.Drawing.Printing
Imports System.IO

Imports MySql.Data.MySqlClient


Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports merchant
Imports System.Security.Cryptography

Partial Public Class dPdf

    ''' <summary>
    ''' Returns True after writing the PDF to NombreArchivo and False when drawing fails. eltip
    ''' picks the title: 1 credit note, 2 debit note, 3 delivery note, anything else invoice. Obji
    ''' must be a DataGridView whose columns are read by position. Each money amount is shown
    ''' through ModMain.LTmonedaCH with MoneTCambio and moned. BasesImpo, and BasesImpoThrids when
    ''' TotalThirds is above zero, are read at indexes 0 to 4, and TaxAmount and TaxAmountThirds at
    ''' 0 to 2.
    ''' </summary>
    Friend Function PDFDocFiscal(NombreArchivo As String, Ndoc1 As String, Ncontrol As String, eltip As Integer, Obji As Object, SubTotal As Double, ElGranTotal As Double, TotalThirds As Double, prdes As Double,
    Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean, clinti As String, cii As String, diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String, Transporte As String, CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, Mipago As Double, mensajeNuevo As String, PedNum As Integer, BasesImpo() As Double, TaxAmount() As Double, BasesImpoThrids() As Double, TaxAmountThirds() As Double, ByVal moned As String, ByVal MoneTCambio As Double, retencionIva As Double, retencionislr As Double, nota1 As String, nota2 As String, NmontoIGTF As Double) As Boolean

        ' Cursor in PDF points with the origin at the bottom-left corner, so moving down the page
        ' means lowering y.
        Dim y As Integer, x As Integer
        Dim doc As Document
        Dim docW As PdfWriter
        Dim docCD As PdfContentByte
        ' Page size truncated to whole points: A4 gives Large 842 and Ancho 595.
        Dim Large As Integer, Ancho As Integer
        Dim fi As BaseFont, fib As BaseFont, fil As BaseFont

        ' Page counter printed in each header; incremented on every page break inside the row
        ' loop.
        Dim pagina As Integer
        pagina = 1


        Dim Dfis As New Facturacion
        ' Late-bound conversion: anything but a DataGridView throws here, before the Try, so the
        ' exception reaches the caller instead of producing a False result.
        Dim Otgi As DataGridView = Obji

        ' The option set read later through Dfis.Plt_Opciones depends on this key, "LE" followed
        ' by ModMain.ImpFact, so positions and column flags change with that setting.
        Dfis.CargarConfDoc("LE" & ModMain.ImpFact.ToString)

        ' Zero margins, and only the logo is added through the document; every other element is
        ' placed by explicit coordinates.
        doc = New Document(PageSize.A4, 0, 0, 0, 0)
        Try

            ' The writer must be bound before Open, and content can only go through DirectContent
            ' after Open; the output stream comes from NuevoArchivo.
            docW = PdfWriter.GetInstance(doc, NuevoArchivo(NombreArchivo))
            doc.Open()
            docCD = docW.DirectContent
            doc.NewPage()
            ' Opens a text block that stays open for all drawing until a page break or the end;
            ' iText checks that begin and end text operators balance when a page ends, so each
            ' BeginText needs an EndText before NewPage or Close.
            docCD.BeginText()

            x = 15
            y = PageSize.A4.Height
            ' First baseline 60 points below the top edge: 842 - 60 = 782.
            y = y - 60

            Large = PageSize.A4.Height
            Ancho = PageSize.A4.Width
            'En la Parte Superior 
            fi = FontFactory.GetFont("Helvetica", 12, Font.NORMAL).BaseFont
            fib = FontFactory.GetFont("Helvetica", 12, Font.BOLD).BaseFont
            fil = FontFactory.GetFont("Helvetica", 12, Font.BOLD).BaseFont

            ' The company name is blue and 14 points; the colour is set back to black before the
            ' next line.
            docCD.SetColorFill(BaseColor.BLUE)
            docCD.SetFontAndSize(fil, 14)
            'Imprime Nombre de la Empresa
            docCD.ShowTextAligned(0, ModMain.NombreEmpresa.ToString, x, y, 0)

            ' Right-edge offset for the right-aligned title column: 20 points without a logo and
            ' 90 with it, so on A4 the text ends at x = 575 or 505 and stays clear of the 70-point
            ' logo placed at x = 510.
            Dim Dx As Integer = 20
            ' Layout "Tipo 1" never shows the logo; any other value shows it only when logo.png
            ' exists in the company's Servicios folder.
            If ModMain.ImpPres.ToString = "Tipo 1" Then
            Else
                If My.Computer.FileSystem.FileExists(ModMain.RutaMain.ToString & ModMain.EmpFolder & "Servicios\logo.png") Then
                    Dim gif2 As Image = Image.GetInstance(ModMain.RutaMain.ToString & ModMain.EmpFolder & "Servicios\logo.png")
                    gif2.SetAbsolutePosition(Ancho - 85, y - 60)
                    gif2.ScaleAbsoluteHeight(70)
                    gif2.ScaleAbsoluteWidth(70)
                    doc.Add(gif2)
                    Dx = 90
                End If
            End If

            docCD.SetColorFill(BaseColor.BLACK)
            ' The ID line joins ModMain.IDpais and ModMain.RifEmpresa; address and phone follow in
            ' 6-point type with 7-point steps.
            docCD.SetFontAndSize(fi, 8)
            y = y - 10
            docCD.ShowTextAligned(0, ModMain.IDpais.ToString & " " & ModMain.RifEmpresa.ToString, x, y, 0)

            y = y - 8
            docCD.SetFontAndSize(fi, 6)
            docCD.ShowTextAligned(0, ModMain.DirEmpresa.ToString, x, y, 0)
            y = y - 7
            docCD.ShowTextAligned(0, ModMain.TelEmpresa.ToString, x, y, 0) 'imprime el Telefono de contacto


            ' Each optional message takes a 7-point line only when longer than one character, so
            ' empty or single-character values leave no gap.
            If ModMain.MensajeInAlldocsFiscales.ToString.Length > 1 Then
                y = y - 7
                docCD.ShowTextAligned(0, ModMain.MensajeInAlldocsFiscales.ToString, x, y, 0)
            End If


            If ModMain.mensajeOtro.ToString.Length > 1 Then
                y = y - 7
                docCD.ShowTextAligned(0, ModMain.mensajeOtro.ToString, x, y, 0)
            End If

            If ModMain.MensajeINAlldocs.ToString.Length > 1 Then
                y = y - 7
                docCD.ShowTextAligned(0, ModMain.MensajeINAlldocs.ToString, x, y, 0)
            End If


            y = y - 10


            'cambiar variable deacuerdo al tipo de documento
            Dim Nt As String = "Factura "
            If eltip = 1 Then
                Nt = "Nota de Crédito "
            ElseIf eltip = 2 Then
                Nt = "Nota de Débito "
            ElseIf eltip = 3 Then
                Nt = "Nota de Entrega "
            Else
                Nt = "Factura "
            End If

            docCD.SetFontAndSize(fil, 12)
            ' Alignment 2 is ALIGN_RIGHT, the same value as the named constant used below, so the
            ' title ends at Ancho - Dx.
            docCD.ShowTextAligned(2, Nt & " " + Ndoc1, Ancho - Dx, y, 0)

            y = y - 10

            ' The line is gated by the global ModMain.NControlft but prints the Ncontrol argument;
            ' when it is skipped, the date moves up 8 points.
            If ModMain.NControlft <> "" Then
                docCD.SetFontAndSize(fil, 10)
                docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Control N. " + Ncontrol, Ancho - Dx, y, 0)
                y = y - 8
            End If

            docCD.SetFontAndSize(fi, 8)
            docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Fecha: " + FechaEmite, Ancho - Dx, y, 0)
            y = y - 10
            ' Notes 1 and 2 reference the original invoice through nota1 and nota2; every other
            ' type shows payment terms, CREDITO when Cond_pago is True and CONTADO otherwise, with
            ' FechaVence in both cases.
            If eltip = 1 Or eltip = 2 Then
                docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Nt & " Vinculada a la Factura " & nota1 & ", de Fecha: " & nota2, Ancho - Dx, y, 0)
            Else
                If Cond_pago = True Then ' it's credit
                    docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Condición de Pago: CREDITO,   Vence: " + FechaVence, Ancho - Dx, y, 0)
                Else 'it's cash
                    docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Condición de Pago: CONTADO,   Vence: " + FechaVence, Ancho - Dx, y, 0)
                End If
            End If

            y = y - 10

            'Paginador
            docCD.SetFontAndSize(fi, 6)
            ' Page number sits under the date; on the first page it shows 1.
            docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Pagina:" & pagina, Ancho - Dx, y, 0)

            y = y - 20
            docCD.SetFontAndSize(fi, 7)
            ' Labels are right-aligned at calcularmed(option 22 + 75) and values left-aligned at
            ' calcularmed(option 22 + 80), so every customer line has the same 5-unit offset
            ' between label and value before calcularmed.
            docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Nombre / Razón Social:", calcularmed(Dfis.Plt_Opciones(22) + 75), y, 0)
            docCD.SetFontAndSize(fib, 10)
            docCD.ShowTextAligned(0, clinti, calcularmed(Dfis.Plt_Opciones(22) + 80), y, 0) 'Nombre del Cliente

            y = y - 10
            docCD.SetFontAndSize(fi, 7)
            docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, ModMain.IDpais.ToString + ":", calcularmed(Dfis.Plt_Opciones(22) + 75), y, 0)
            docCD.SetFontAndSize(fib, 9)
            docCD.ShowTextAligned(0, cii, calcularmed(Dfis.Plt_Opciones(22) + 80), y, 0) 'Codigo de Identificación del Cliente

            ' VB compares a String to Nothing as if it were the empty string, so both Nothing and
            ' "" skip the seller.
            If vendedor <> Nothing Then
                docCD.SetFontAndSize(fib, 8)
                docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Vendedor:", calcularmed(Dfis.Plt_Opciones(22) + 250), y, 0)
                docCD.SetFontAndSize(fi, 9)
                docCD.ShowTextAligned(0, vendedor, calcularmed(Dfis.Plt_Opciones(22) + 213), y, 0)
            End If

            y = y - 10
            docCD.SetFontAndSize(fib, 7)
            docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Dirección:", calcularmed(Dfis.Plt_Opciones(22) + 75), y, 0)
            docCD.SetFontAndSize(fi, 7)
            docCD.ShowTextAligned(0, diri, calcularmed(Dfis.Plt_Opciones(22) + 80), y, 0) 'Direccion del Cliente

            y = y - 10
            docCD.SetFontAndSize(fib, 7)
            docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Teléfono:", calcularmed(Dfis.Plt_Opciones(22) + 75), y, 0)
            docCD.SetFontAndSize(fi, 8)
            docCD.ShowTextAligned(0, tili, calcularmed(Dfis.Plt_Opciones(22) + 80), y, 0) ' Telefono o Fax del Cliente

            y = y - 5
            y = y - 20

            ' Column heading row: each optional column prints only when its flag option is 1 (27
            ' code, 29 warranty, 30 price, 50 discount, 31 subtotal, 32 tax). The row loop checks
            ' the same flags, so headings and cells stay in step. Positions come from options 33
            ' to 39 and 51.
            docCD.SetFontAndSize(fib, 7)
            docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Cantidad", calcularmed(Dfis.Plt_Opciones(33)), y, 0)
            If Dfis.Plt_Opciones(27) = 1 Then
                docCD.ShowTextAligned(0, "Código", calcularmed(Dfis.Plt_Opciones(34)), y, 0)
            End If
            docCD.ShowTextAligned(0, "Descripción", calcularmed(Dfis.Plt_Opciones(35)), y, 0)
            If Dfis.Plt_Opciones(29) = 1 Then
                docCD.ShowTextAligned(0, ModMain.GarantiaCampo.ToString, calcularmed(Dfis.Plt_Opciones(36)), y, 0)
            End If
            If Dfis.Plt_Opciones(30) = 1 Then
                ' Price and subtotal headings carry moned, the currency the converted amounts are
                ' shown in.
                docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Precio " & moned, calcularmed(Dfis.Plt_Opciones(37)), y, 0)
            End If
            If Dfis.Plt_Opciones(50) = 1 Then
                docCD.ShowTextAligned(0, "Dcto", calcularmed(Dfis.Plt_Opciones(51)), y, 0)
            End If
            If Dfis.Plt_Opciones(31) = 1 Then
                docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Sub Total " & moned, calcularmed(Dfis.Plt_Opciones(38)), y, 0)
            End If
            If Dfis.Plt_Opciones(32) = 1 Then
                docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, ModMain.IVApais.ToString, calcularmed(Dfis.Plt_Opciones(39)), y, 0)
            End If

            y = y - 5
            docCD.SetLineWidth(1)
            ' Box around the headings: starts at x = 15 with width Ancho - 30 = 565 and height 15,
            ' so it ends 15 points from the right edge.
            docCD.Rectangle(x, y, Ancho - 30, 15)
            docCD.Stroke()

            ' First item row starts 10 points under the box.
            y = y - 10
            docCD.SetFontAndSize(fi, 7)

            Dim i As Integer
            ' Grid columns are read by position: 0 quantity, 1 code, 2 description, 3 unit price,
            ' 4 amount shown as subtotal, 5 tax name, 6 text appended to the quantity, 7 warranty,
            ' 10 serial numbers, 16 discount percent, 18 and 19 lot, 20 and 21 size and colour, 27
            ' third-party marker. Reordering the grid columns changes what is printed here.
            For i = 0 To Otgi.RowCount - 1
                Dim cantidad1 As String = ""

                Dim espacio As String = ""
                If Dfis.Plt_Opciones(49) = 1 Then
                    ' Option 49 appends column 6 after two spaces, so quantity 2 with column 6 "X"
                    ' prints "2  X".
                    espacio = "  " & Otgi(6, i).Value
                End If

                ' Rows with column 27 equal to 1 get the "(**) " prefix only when the document has
                ' a third-party total; the legend for it is printed after the loop.
                If TotalThirds > 0 Then
                    If Val(Otgi(27, i).Value) = 1 Then
                        cantidad1 = "(**) "
                    End If
                End If

                docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, cantidad1 & Otgi(0, i).Value & espacio, calcularmed(Dfis.Plt_Opciones(33)), y, 0)
                If Dfis.Plt_Opciones(27) = 1 Then
                    ' Codes are cut to 15 characters.
                    docCD.ShowTextAligned(0, Left(Otgi(1, i).Value, 15), calcularmed(Dfis.Plt_Opciones(34)), y, 0)
                End If

                Dim lote1 As String = ""
                ' Lot text needs both columns 18 and 19 non-empty.
                If CStr(Otgi(18, i).Value) <> "" And CStr(Otgi(19, i).Value) <> "" Then
                    lote1 = "Lote # " & Otgi(18, i).Value & "-" & Otgi(19, i).Value
                End If

                '20180628 incluye talla y color
                If Not (Val(Otgi(20, i).Value) = 0) And Not (Val(Otgi(21, i).Value) = 0) Then
                    ' Size and colour are appended only when Val of both columns 20 and 21 is
                    ' non-zero, so non-numeric text there counts as zero and is skipped; with no
                    ' lot the text starts with a space.
                    lote1 &= " Talla " & Otgi(20, i).Value & ", Color " & Otgi(21, i).Value
                End If
                '20180628

                Dim des As String = Otgi(2, i).Value
                docCD.ShowTextAligned(0, Left(des, Dfis.Plt_Opciones(42)), calcularmed(Dfis.Plt_Opciones(35)), y, 0)
                If des.Length > Dfis.Plt_Opciones(42) Then
                    y = y - 10
                    docCD.ShowTextAligned(0, Mid(des, Dfis.Plt_Opciones(42) + 1, Dfis.Plt_Opciones(42)), calcularmed(Dfis.Plt_Opciones(35)), y, 0)
                End If
                If Dfis.Plt_Opciones(29) = 1 Then
                    ' Warranty and the price, discount, subtotal and tax cells are drawn on the
                    ' last description line, because y has already moved if the description
                    ' wrapped.
                    docCD.ShowTextAligned(0, Otgi(7, i).Value, calcularmed(Dfis.Plt_Opciones(36)), y, 0) ' garantia
                End If


                ' Price and subtotal appear only for rows with quantity above zero. CDbl on a
                ' non-numeric quantity throws, which sends control to the Catch that deletes the
                ' file.
                If CDbl(Otgi(0, i).Value) > 0 Then
                    If Dfis.Plt_Opciones(30) = 1 Then
                        ' Unit price from column 3 is converted and formatted with two decimals
                        ' and group separators of the current culture, so 1234.5 prints as
                        ' 1,234.50 under a culture that uses a comma for grouping.
                        docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Format(ModMain.LTmonedaCH(MoneTCambio, Otgi(3, i).Value, moned), "#,##0.00"), calcularmed(Dfis.Plt_Opciones(37)), y, 0)
                    End If

                    ' Without a discount, the subtotal is column 4 as supplied; with one, it is
                    ' recomputed from the unit price.
                    Dim Ptot1 As Double = Otgi(3, i).Value
                    Dim PtotD1 As Double = Ptot1
                    Dim PtotGLL As Double = Otgi(4, i).Value

                    If IsNumeric(Otgi(16, i).Value) Then
                        ' Example: price 100, discount 10 and quantity 3 give Tnt2 = 100 × 10 /
                        ' 100 = 10 and PtotGLL = (100 - 10) × 3 = 270, each passed through
                        ' My_Formati with decTot; PtotD1 is the converted 90 shown beside the
                        ' percent.
                        If Dfis.Plt_Opciones(50) = 1 And CDbl(Otgi(16, i).Value) > 0 Then
                            Dim porDes1 As Double = Otgi(16, i).Value
                            Dim Tnt2 As Double = ModMain.My_Formati((Ptot1 * porDes1 / 100), ModMain.decTot, 0)
                            PtotD1 = ModMain.My_Formati(ModMain.LTmonedaCH(MoneTCambio, Ptot1 - Tnt2, moned), ModMain.decTot, 0)

                            Dim descntP As String = My_Formati(Otgi(16, i).Value, ModMain.decTot, 1) & "%   " + My_Formati((PtotD1), ModMain.decTot, 1)

                            ' The percent and discounted price use a 5-point font, set back to 7
                            ' for the rest of the row.
                            docCD.SetFontAndSize(fi, 5)
                            PtotGLL = ModMain.My_Formati((Ptot1 - Tnt2) * Otgi(0, i).Value, ModMain.decTot, 0)
                            docCD.ShowTextAligned(0, descntP, calcularmed(Dfis.Plt_Opciones(51)), y, 0)
                            docCD.SetFontAndSize(fi, 7)
                        End If
                    End If

                    If Dfis.Plt_Opciones(31) = 1 Then
                        docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Format(ModMain.LTmonedaCH(MoneTCambio, PtotGLL, moned), "#,##0.00"), calcularmed(Dfis.Plt_Opciones(38)), y, 0)
                    End If
                End If


                If Dfis.Plt_Opciones(32) = 1 Then
                    ' Tax column: the row's tax name is matched against DevTaxNameSTR(1) to (3) to
                    ' show Iva1 to Iva3; any other name shows DevTaxNameSTR(0).
                    If Otgi(5, i).Value = DevTaxNameSTR(1) Then
                        docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, ModMain.Iva1, calcularmed(Dfis.Plt_Opciones(39)), y, 0)
                    ElseIf Otgi(5, i).Value = ModMain.DevTaxNameSTR(2) Then
                        docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, ModMain.Iva2, calcularmed(Dfis.Plt_Opciones(39)), y, 0)
                    ElseIf Otgi(5, i).Value = ModMain.DevTaxNameSTR(3) Then
                        docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, ModMain.Iva3, calcularmed(Dfis.Plt_Opciones(39)), y, 0)
                    Else
                        docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, ModMain.DevTaxNameSTR(0), calcularmed(Dfis.Plt_Opciones(39)), y, 0)
                    End If
                End If

                ' Lot, size and colour go on their own line, cut to 90 characters.
                If lote1 <> "" Then
                    y = y - 10
                    docCD.ShowTextAligned(0, Left(lote1, 90), calcularmed(Dfis.Plt_Opciones(35)), y, 0)
                End If

                ' Serial numbers print only when ModMain.Serfact and ModMain.PREPARAsERIAL are
                ' both False and the trimmed cell is not empty. Each # separator becomes two
                ' spaces, and the text continues once at 90 characters, giving at most 180
                ' characters.
                If ModMain.Serfact = False And ModMain.PREPARAsERIAL = False Then
                    If Trim(Otgi(10, i).Value) <> Nothing Then
                        y = y - 10
                        Dim sn1 As String = "S/N: " + Replace(Otgi(10, i).Value, "#", "  ")
                        docCD.ShowTextAligned(0, Left(sn1, 90), calcularmed(Dfis.Plt_Opciones(35)), y, 0)
                        If sn1.Length > 90 Then
                            y = y - 10
                            docCD.ShowTextAligned(0, Mid(sn1, 91, 90), calcularmed(Dfis.Plt_Opciones(35)), y, 0)
                        End If
                    End If
                End If

                ' Page break test after each complete row: at 140 or below, the page ends, because
                ' on the last page the totals block is drawn from y = 140 downward.
                If y <= 140 Then

                    ' The continuation notice goes 30 points below the last row, followed by a
                    ' line with the print date.
                    y = y - 30


                    docCD.SetFontAndSize(fi, 8)
                    docCD.ShowTextAligned(0, "Continua en la siguiente pagina ... ", x, y, 0)

                    y = y - 10
                    docCD.ShowTextAligned(0, "Sistemas DordaBex - Clinicas 1.1.18, Impreso el " & Today.Date, x, y, 0)

                    ' The text block is closed before NewPage and reopened after it, so the begin
                    ' and end text operators balance on each page.
                    docCD.EndText()
                    doc.NewPage()
                    docCD.BeginText()
                    pagina = pagina + 1

                    ' The header is redrawn in full from here, as on the first page; Dx keeps the
                    ' value chosen on the first page.
                    x = 15
                    y = PageSize.A4.Height
                    docCD.SetColorFill(BaseColor.BLACK)
                    y = y - 60


                    docCD.SetColorFill(BaseColor.BLUE)
                    docCD.SetFontAndSize(fil, 14)
                    'Imprime Nombre de la Empresa
                    docCD.ShowTextAligned(0, ModMain.NombreEmpresa.ToString, x, y, 0)

                    If ModMain.ImpPres.ToString = "Tipo 1" Then
                    Else
                        If My.Computer.FileSystem.FileExists(ModMain.RutaMain.ToString & ModMain.EmpFolder & "Servicios\logo.png") Then
                            Dim gif2 As Image = Image.GetInstance(ModMain.RutaMain.ToString & ModMain.EmpFolder & "Servicios\logo.png")
                            gif2.SetAbsolutePosition(Ancho - 85, y - 60)
                            gif2.ScaleAbsoluteHeight(70)
                            gif2.ScaleAbsoluteWidth(70)
                            doc.Add(gif2)
                        End If
                    End If

                    docCD.SetColorFill(BaseColor.BLACK)
                    docCD.SetFontAndSize(fi, 8)
                    y = y - 10
                    docCD.ShowTextAligned(0, ModMain.IDpais.ToString & " " & ModMain.RifEmpresa.ToString, x, y, 0)

                    y = y - 8
                    docCD.SetFontAndSize(fi, 6)
                    docCD.ShowTextAligned(0, ModMain.DirEmpresa.ToString, x, y, 0)
                    y = y - 7
                    docCD.ShowTextAligned(0, ModMain.TelEmpresa.ToString, x, y, 0) 'imprime el Telefono de contacto

                    If ModMain.MensajeInAlldocsFiscales.ToString.Length > 1 Then
                        y = y - 7
                        docCD.ShowTextAligned(0, ModMain.MensajeInAlldocsFiscales.ToString, x, y, 0)
                    End If


                    If ModMain.mensajeOtro.ToString.Length > 1 Then
                        y = y - 7
                        docCD.ShowTextAligned(0, ModMain.mensajeOtro.ToString, x, y, 0)
                    End If

                    If ModMain.MensajeINAlldocs.ToString.Length > 1 Then
                        y = y - 7
                        docCD.ShowTextAligned(0, ModMain.MensajeINAlldocs.ToString, x, y, 0)
                    End If

                    y = y - 10

                    docCD.SetFontAndSize(fil, 12)
                    docCD.ShowTextAligned(2, Nt & " " + Ndoc1, Ancho - Dx, y, 0)
                    y = y - 10

                    If ModMain.NControlft <> "" Then
                        docCD.SetFontAndSize(fil, 10)
                        docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Control N. " + Ncontrol, Ancho - Dx, y, 0)
                        y = y - 8
                    End If
                    docCD.SetFontAndSize(fi, 8)
                    docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Fecha: " + FechaEmite, Ancho - Dx, y, 0)
                    y = y - 10

                    ' Credit and debit notes show the linked-invoice line on continuation pages.
                    ' Every other type shows payment terms, as on the first page.
                    If eltip <> 1 And eltip <> 2 Then
                        If Cond_pago = True Then ' it's credit
                            docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Condición de Pago: CREDITO,   Vence: " + FechaVence, Ancho - Dx, y, 0)
                        Else 'it's cash
                            docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Condición de Pago: CONTADO,   Vence: " + FechaVence, Ancho - Dx, y, 0)
                        End If
                    Else
                        docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Nt & " Vinculada a la Factura " & nota1 & ", de Fecha: " & nota2, Ancho - Dx, y, 0)
                    End If


                    y = y - 10

                    'Paginador
                    docCD.SetFontAndSize(fi, 6)
                    docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Pagina:" & pagina, Ancho - Dx, y, 0)

                    y = y - 20
                    docCD.SetFontAndSize(fi, 7)
                    docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Nombre / Razón Social:", calcularmed(Dfis.Plt_Opciones(22) + 75), y, 0)
                    docCD.SetFontAndSize(fib, 10)
                    docCD.ShowTextAligned(0, clinti, calcularmed(Dfis.Plt_Opciones(22) + 80), y, 0) 'Nombre del Cliente

                    y = y - 10
                    docCD.SetFontAndSize(fi, 7)
                    docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, ModMain.IDpais.ToString + ":", calcularmed(Dfis.Plt_Opciones(22) + 75), y, 0)
                    docCD.SetFontAndSize(fib, 9)
                    docCD.ShowTextAligned(0, cii, calcularmed(Dfis.Plt_Opciones(22) + 80), y, 0) 'Codigo de Identificación del Cliente

                    If vendedor <> Nothing Then
                        docCD.SetFontAndSize(fib, 8)
                        docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Vendedor:", calcularmed(Dfis.Plt_Opciones(22) + 250), y, 0)
                        docCD.SetFontAndSize(fi, 9)
                        docCD.ShowTextAligned(0, vendedor, calcularmed(Dfis.Plt_Opciones(22) + 213), y, 0)
                    End If

                    y = y - 10
                    docCD.SetFontAndSize(fib, 7)
                    docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Dirección:", calcularmed(Dfis.Plt_Opciones(22) + 75), y, 0)
                    docCD.SetFontAndSize(fi, 7)
                    docCD.ShowTextAligned(0, diri, calcularmed(Dfis.Plt_Opciones(22) + 80), y, 0) 'Direccion del Cliente

                    y = y - 10
                    docCD.SetFontAndSize(fib, 7)
                    docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Teléfono:", calcularmed(Dfis.Plt_Opciones(22) + 75), y, 0)
                    docCD.SetFontAndSize(fi, 8)
                    docCD.ShowTextAligned(0, tili, calcularmed(Dfis.Plt_Opciones(22) + 80), y, 0) ' Telefono o Fax del Cliente


                    y = y - 5
                    y = y - 20

                    ' Same column headings as the first page, gated by the same option flags.
                    docCD.SetFontAndSize(fib, 7)
                    docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Cantidad", calcularmed(Dfis.Plt_Opciones(33)), y, 0)
                    If Dfis.Plt_Opciones(27) = 1 Then
                        docCD.ShowTextAligned(0, "Código", calcularmed(Dfis.Plt_Opciones(34)), y, 0)
                    End If
                    docCD.ShowTextAligned(0, "Descripción", calcularmed(Dfis.Plt_Opciones(35)), y, 0)
                    If Dfis.Plt_Opciones(29) = 1 Then
                        docCD.ShowTextAligned(0, ModMain.GarantiaCampo.ToString, calcularmed(Dfis.Plt_Opciones(36)), y, 0)
                    End If
                    If Dfis.Plt_Opciones(30) = 1 Then
                        docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Precio " & moned, calcularmed(Dfis.Plt_Opciones(37)), y, 0)
                    End If
                    If Dfis.Plt_Opciones(31) = 1 Then
                        docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Sub Total " & moned, calcularmed(Dfis.Plt_Opciones(38)), y, 0)
                    End If
                    If Dfis.Plt_Opciones(50) = 1 Then
                        docCD.ShowTextAligned(0, "Dcto", calcularmed(Dfis.Plt_Opciones(51)), y, 0)
                    End If
                    If Dfis.Plt_Opciones(32) = 1 Then
                        docCD.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, ModMain.IVApais.ToString, calcularmed(Dfis.Plt_Opciones(39)), y, 0)
                    End If

                    y = y - 5
                    docCD.SetLineWidth(1)
                    docCD.Rectangle(x, y, Ancho - 30, 15)
                    docCD.Stroke()

                    ' Back to the row font, because the heading row left the bold font active.
                    docCD.SetFontAndSize(fi, 7)


                End If

                ' Every row moves the cursor down at least 10 points, plus 10 for each wrapped
                ' description, lot line or serial line.
                y = y - 10

            Next


            Dim Textr As String = "(**)  Operación realizada por cuenta de terceros"



            ' Legend for the (**) marker appears under the last row only when a third-party total
            ' exists.
            If TotalThirds > 0 Then
                docCD.ShowTextAligned(0, Textr, calcularmed(Dfis.Plt_Opciones(33)), y, 0)
                y = y - 10
            End If


            'Total Items 
            y = 140
            ' Totals start at a fixed y = 140 wherever the rows ended. After the loop, i equals
            ' Otgi.RowCount, so a grid with three rows prints "Total Items 3".
            If Dfis.Plt_Opciones(4) = 1 Then
                docCD.SetFontAndSize(fi, 6)
                docCD.ShowTextAligned(0, "Total Items " & i, calcularmed(Dfis.Plt_Opciones(24)), y, 0)
                y = y - 10
            End If

            'Pie de Pagina
            Dim xT As Integer
            ' Assigning to an Integer rounds half to even: 595 / 2 = 297.5 becomes 298, the left
            ' edge of the totals column.
            xT = Ancho / 2

            docCD.SetFontAndSize(fi, 9)
            docCD.ShowTextAligned(0, "SUB TOTAL " & moned.ToString, xT, y, 0)
            docCD.SetFontAndSize(fib, 9)
            ' Amounts in the totals block are right-aligned at Ancho - 30 = 565.
            docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, SubTotal, moned), decTot, 1), Ancho - 30, y, 0)
            y = y - 3
            docCD.SetLineWidth(1)
            ' The subtotal box starts 5 points left of the margin, at x = 10, and x is set back
            ' after it.
            x = x - 5
            docCD.Rectangle(x, y, Ancho - 30, 14)
            docCD.Stroke()

            y = y - 12
            x = x + 5
            docCD.SetFontAndSize(fib, 8)
            docCD.ShowTextAligned(0, "DESCUENTOS " & prdes & " %", xT, y, 0)
            docCD.SetFontAndSize(fi, 8)
            docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, Tot_Desc, moned), decTot, 1), Ancho - 30, y, 0)
            y = y - 2
            docCD.SetLineWidth(0.5)
            ' Each totals row gets a box from xT - 6 with width Ancho - xT - 14; with xT = 298
            ' that spans 292 to 575.
            docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 12)
            docCD.Stroke()

            y = y - 10
            docCD.SetFontAndSize(fib, 8)
            docCD.ShowTextAligned(0, "RECARGOS " & prRec & " %", xT, y, 0)
            docCD.SetFontAndSize(fi, 8)
            docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, Tot_Recargo, moned), decTot, 1), Ancho - 30, y, 0)
            y = y - 2
            docCD.SetLineWidth(0.5)
            docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 12)
            docCD.Stroke()

            y = y - 10


            ' Index layout of BasesImpo: 4 is the exempt base, 0 to 2 are the bases for Iva1 to
            ' Iva3 with TaxAmount at the same index, and 3 is a base labelled by DevTaxNameSTR(4).
            ' Each row is drawn only when its base is above zero, so zero or negative bases leave
            ' no line.
            Dim Nencontrado As Integer = 4

            If BasesImpo(Nencontrado) > 0 Then
                docCD.SetFontAndSize(fib, 8)
                docCD.ShowTextAligned(0, "TOTAL EXENTO ", xT, y, 0)
                docCD.SetFontAndSize(fi, 8)
                docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, BasesImpo(Nencontrado), moned), decTot, 1), Ancho - 30, y, 0)
                y = y - 2
                docCD.SetLineWidth(0.5)
                docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 12)
                docCD.Stroke()

                y = y - 10
            End If


            Nencontrado = 0

            If BasesImpo(Nencontrado) > 0 Then
                docCD.SetFontAndSize(fib, 8)
                docCD.ShowTextAligned(0, ModMain.IVApais.ToString & " " & ModMain.Iva1 & " % Sobre B.I. " & My_Formati(ModMain.LTmonedaCH(MoneTCambio, BasesImpo(Nencontrado), moned), decTot, 1), xT, y, 0)
                docCD.SetFontAndSize(fi, 8)
                docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, TaxAmount(Nencontrado), moned), decTot, 1), Ancho - 30, y, 0)
                y = y - 2
                docCD.SetLineWidth(0.5)
                docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 12)
                docCD.Stroke()

                y = y - 10
            End If
            Nencontrado = 1

            If BasesImpo(Nencontrado) > 0 Then
                docCD.SetFontAndSize(fib, 8)
                docCD.ShowTextAligned(0, ModMain.IVApais.ToString & " " & ModMain.Iva2 & " % Sobre B.I. " & My_Formati(ModMain.LTmonedaCH(MoneTCambio, BasesImpo(Nencontrado), moned), decTot, 1), xT, y, 0)
                docCD.SetFontAndSize(fi, 8)
                docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, TaxAmount(Nencontrado), moned), decTot, 1), Ancho - 30, y, 0)
                y = y - 2
                docCD.SetLineWidth(0.5)
                docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 12)
                docCD.Stroke()

                y = y - 10
            End If

            Nencontrado = 2
            If BasesImpo(Nencontrado) > 0 Then
                docCD.SetFontAndSize(fib, 8)
                docCD.ShowTextAligned(0, ModMain.IVApais.ToString & " " & ModMain.Iva3 & " % Sobre B.I. " & My_Formati(ModMain.LTmonedaCH(MoneTCambio, BasesImpo(Nencontrado), moned), decTot, 1), xT, y, 0)
                docCD.SetFontAndSize(fi, 8)
                docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, TaxAmount(Nencontrado), moned), decTot, 1), Ancho - 30, y, 0)
                y = y - 2
                docCD.SetLineWidth(0.5)
                docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 12)
                docCD.Stroke()

                y = y - 10
            End If

            Nencontrado = 3
            If BasesImpo(Nencontrado) > 0 Then
                docCD.SetFontAndSize(fib, 8)
                ' Index 3 prints only its base, with no tax amount beside it.
                docCD.ShowTextAligned(0, "TOTAL " & ModMain.DevTaxNameSTR(4), xT, y, 0)
                docCD.SetFontAndSize(fi, 8)
                docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, BasesImpo(Nencontrado), moned), decTot, 1), Ancho - 30, y, 0)
                y = y - 2
                docCD.SetLineWidth(0.5)
                docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 12)
                docCD.Stroke()

                y = y - 10
            End If


            ' Third-party block: a line with ElGranTotal, then the same index layout over
            ' BasesImpoThrids and TaxAmountThirds in a 7-point font with 8-point steps, then the
            ' TotalThirds line.
            If TotalThirds > 0 Then
                docCD.SetFontAndSize(fib, 6)
                docCD.ShowTextAligned(0, "Total " & My_Formati(ModMain.LTmonedaCH(MoneTCambio, ElGranTotal, moned), decTot, 1), xT, y, 0)
                y = y - 9

                Nencontrado = 4

                If BasesImpoThrids(Nencontrado) > 0 Then
                    docCD.SetFontAndSize(fib, 7)
                    docCD.ShowTextAligned(0, "TOTAL EXENTO ", xT, y, 0)
                    docCD.SetFontAndSize(fi, 7)
                    docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, BasesImpoThrids(Nencontrado), moned), decTot, 1), Ancho - 30, y, 0)
                    y = y - 2
                    docCD.SetLineWidth(0.5)
                    docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 12)
                    docCD.Stroke()

                    y = y - 8
                End If

                Nencontrado = 0

                If BasesImpoThrids(Nencontrado) > 0 Then
                    docCD.SetFontAndSize(fib, 7)
                    docCD.ShowTextAligned(0, ModMain.IVApais.ToString & " " & ModMain.Iva1 & " % Sobre B.I. " & My_Formati(ModMain.LTmonedaCH(MoneTCambio, BasesImpoThrids(Nencontrado), moned), decTot, 1), xT, y, 0)
                    docCD.SetFontAndSize(fi, 7)
                    docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, TaxAmountThirds(Nencontrado), moned), decTot, 1), Ancho - 30, y, 0)
                    y = y - 2
                    docCD.SetLineWidth(0.5)
                    docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 12)
                    docCD.Stroke()

                    y = y - 8
                End If
                Nencontrado = 1

                If BasesImpoThrids(Nencontrado) > 0 Then
                    docCD.SetFontAndSize(fib, 7)
                    docCD.ShowTextAligned(0, ModMain.IVApais.ToString & " " & ModMain.Iva2 & " % Sobre B.I. " & My_Formati(ModMain.LTmonedaCH(MoneTCambio, BasesImpoThrids(Nencontrado), moned), decTot, 1), xT, y, 0)
                    docCD.SetFontAndSize(fi, 7)
                    docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, TaxAmountThirds(Nencontrado), moned), decTot, 1), Ancho - 30, y, 0)
                    y = y - 2
                    docCD.SetLineWidth(0.5)
                    docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 12)
                    docCD.Stroke()

                    y = y - 8
                End If

                Nencontrado = 2
                If BasesImpoThrids(Nencontrado) > 0 Then
                    docCD.SetFontAndSize(fib, 7)
                    docCD.ShowTextAligned(0, ModMain.IVApais.ToString & " " & ModMain.Iva3 & " % Sobre B.I. " & My_Formati(ModMain.LTmonedaCH(MoneTCambio, BasesImpoThrids(Nencontrado), moned), decTot, 1), xT, y, 0)
                    docCD.SetFontAndSize(fi, 7)
                    docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, TaxAmountThirds(Nencontrado), moned), decTot, 1), Ancho - 30, y, 0)
                    y = y - 2
                    docCD.SetLineWidth(0.5)
                    docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 12)
                    docCD.Stroke()

                    y = y - 8
                End If

                Nencontrado = 3
                If BasesImpoThrids(Nencontrado) > 0 Then
                    docCD.SetFontAndSize(fib, 7)
                    docCD.ShowTextAligned(0, "TOTAL " & ModMain.DevTaxNameSTR(4), xT, y, 0)
                    docCD.SetFontAndSize(fi, 7)
                    docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, BasesImpoThrids(Nencontrado), moned), decTot, 1), Ancho - 30, y, 0)
                    y = y - 2
                    docCD.SetLineWidth(0.5)
                    docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 12)
                    docCD.Stroke()

                    y = y - 8
                End If

                docCD.SetFontAndSize(fib, 6)
                ' TotalThirds is printed here and is also added into the grand total below.
                docCD.ShowTextAligned(0, "Total por cuenta de Terceros " & My_Formati(ModMain.LTmonedaCH(MoneTCambio, TotalThirds, moned), decTot, 1), xT, y, 0)
                y = y - 9

            End If


            ' Shown only for a positive NmontoIGTF: the label carries that base, and the amount
            ' comes from ModMain.DevCalculoTotalIGTF.
            If NmontoIGTF > 0 Then
                docCD.SetFontAndSize(fib, 8)
                docCD.ShowTextAligned(0, "IGTF 3% % Sobre B.I. " & My_Formati(ModMain.LTmonedaCH(MoneTCambio, NmontoIGTF, moned), decTot, 1), xT, y, 0)
                docCD.SetFontAndSize(fi, 8)
                docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, ModMain.DevCalculoTotalIGTF(NmontoIGTF), moned), decTot, 1), Ancho - 30, y, 0)
                y = y - 2
                docCD.SetLineWidth(0.5)
                docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 12)
                docCD.Stroke()

                y = y - 10
            End If

            ' The grand total adds TotalThirds to ElGranTotal before currency conversion, for
            ' example 1,000 + 200 = 1,200.
            y = y - 3
            docCD.SetFontAndSize(fib, 12)
            docCD.ShowTextAligned(0, "TOTAL GENERAL " & moned, xT, y, 0)
            docCD.SetFontAndSize(fib, 12)
            docCD.ShowTextAligned(2, My_Formati(ModMain.LTmonedaCH(MoneTCambio, ElGranTotal + TotalThirds, moned), decTot, 1), Ancho - 30, y, 0)
            y = y - 3
            docCD.SetLineWidth(1)
            docCD.Rectangle(xT - 6, y, Ancho - xT - 14, 14)

            y = y - 12
            ' The stroke is issued after y moves, which does not affect the box, because Rectangle
            ' already recorded its coordinates.
            docCD.Stroke()

            y = y - 2

            ' For a document in another currency, adds a line with ElGranTotal + TotalThirds in
            ' ModMain.Mone, not passed through LTmonedaCH, and the rate from
            ' DevMonedaValorcambioInternaDBL: the rate for Monex1 when moned is Monex1, otherwise
            ' the rate for Monex2.
            If moned <> ModMain.Mone.ToString Then
                y = y - 6
                docCD.SetFontAndSize(fib, 6)
                If moned = ModMain.Monex1.ToString Then
                    docCD.ShowTextAligned(0, "Total General en Moneda Nacional " & ModMain.Mone.ToString & " " & Format((ElGranTotal + TotalThirds), "#,##0.00") & " Calculado en Base a " & ModMain.Mone.ToString & " " & DevMonedaValorcambioInternaDBL(ModMain.Monex1.ToString) & " Por " & moned, calcularmed(Dfis.Plt_Opciones(24)), y, 0)
                Else
                    docCD.ShowTextAligned(0, "Total General en Moneda Nacional " & ModMain.Mone.ToString & " " & Format((ElGranTotal + TotalThirds), "#,##0.00") & " Calculado en Base a " & ModMain.Mone.ToString & " " & DevMonedaValorcambioInternaDBL(ModMain.Monex2.ToString) & " Por " & moned, calcularmed(Dfis.Plt_Opciones(24)), y, 0)
                End If
            End If

            ' Amount in words when option 2 is 1, from the same converted grand total, inside a
            ' full-width box; x is shifted for the box and set back after it.
            If Dfis.Plt_Opciones(2) = 1 Then
                docCD.SetFontAndSize(fi, 7)
                docCD.ShowTextAligned(0, "Son " & moned & " " & Num2Text(ModMain.LTmonedaCH(MoneTCambio, ElGranTotal + TotalThirds, moned)), x + 5, y, 0)
                y = y - 3
                docCD.SetLineWidth(0.5)
                x = x - 5
                docCD.Rectangle(x, y, Ancho - 30, 12)
                docCD.Stroke()
                y = y - 8
                x = x + 5
            End If


            ' The closing message is cut at 115 characters, with one continuation line for
            ' characters 116 to 230.
            If ModMain.MensajeEnFacturayNotas.ToString <> Nothing Then
                docCD.SetFontAndSize(fi, 8)
                docCD.ShowTextAligned(0, Left(ModMain.MensajeEnFacturayNotas.ToString, 115), calcularmed(Dfis.Plt_Opciones(24)), y, 0)
                If ModMain.MensajeEnFacturayNotas.Length > 115 Then
                    y = y - 8
                    docCD.SetFontAndSize(fi, 8)
                    docCD.ShowTextAligned(0, Mid(ModMain.MensajeEnFacturayNotas.ToString, 116, 115), calcularmed(Dfis.Plt_Opciones(24)), y, 0)
                End If
            End If

            x = 0
            y = 20

            ' Closes the last text block so the begin and end text operators balance before Close.
            docCD.EndText()

            docW.Flush()
            ' Close writes the remaining page and the PDF trailer; only after it does the file
            ' hold a complete document.
            doc.Close()

            Return True
        Catch ex As Exception
            ' On failure a partial PDF is removed. The document is closed first when it is open,
            ' EndText is tried in its own Try because the text block may already be closed, and a
            ' failed delete is ignored so False is still returned.
            If File.Exists(NombreArchivo) = True Then
                If doc.IsOpen = True Then
                    Try
                        docCD.EndText()
                    Catch ex3 As Exception
                    End Try
                    doc.Close()
                End If
                Try
                    System.IO.File.Delete(NombreArchivo)
                Catch ex2 As Exception

                End Try
            End If
            Return False
        Finally
            ' Runs after both Return paths; the references are dropped so nothing keeps the closed
            ' document.
            CerrarArchivo()
            docCD = Nothing
            docW = Nothing
            doc = Nothing
        End Try

    End Function

End Class
