' Builds a quote as an A4 PDF with iTextSharp, drawing every element at absolute coordinates on
' the writer's direct content. A y cursor starts near the top of the page and moves down as it
' draws the company header, the client block, the column headers and one or more lines per
' DataGridView row. When a row leaves the cursor at 140 or lower, a new page begins with a shorter
' header. The totals block is then drawn at a fixed height on the last page. Which columns and
' lines appear, and where, comes from Factu_Funcs.Plt_Opciones. That configuration is loaded once,
' before the Try, and read throughout. The function returns True on success. On any exception it
' deletes the partial file and returns False.
#Region "Imports"
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.io
Imports zxing
Imports zxing.qrcode
Imports zxing.common
Imports System
Imports System.Drawing.Imaging
#End Region

Partial Public Class dPdf

    ''' <summary>
    ''' Obji must be a DataGridView whose columns by index hold quantity (0), code (1), description
    ''' (2), price (4), line subtotal (5), tax name (6), text appended to quantity (7), the
    ''' guarantee value (11), size (12), colour (13), lot parts (14, 15) and discount (16). Totals,
    ''' tax bases (b1a to b4a), the exempt amount (bea), tax amounts (i1a to i3a) and withholdings
    ''' arrive already computed and are printed as given.
    ''' </summary>
    Friend Function PDFPresupuesto(ByVal NombreArchivo As String, ByVal Ndoc1 As String, ByVal Obji As Object, ByVal SubTotal As Double, ByVal MontoApagar As Double, _
                                ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, _
                                ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, _
                                ByVal cii As String, ByVal diri As String, ByVal tili As String, _
                                ByVal FechaEmite As String, ByVal FechaVence As String, _
                                ByVal vendedor As String, ByVal Transporte As String, _
                                ByVal CajasBul As String, ByVal Mipago As Double, _
                                ByVal mensajeNuevo As String, ByVal PedNum As Integer, _
                                ByVal b1a As Double, ByVal b2a As Double, ByVal b3a As Double, ByVal b4a As Double, ByVal bea As Double, _
                                ByVal i1a As Double, ByVal i2a As Double, ByVal i3a As Double, _
                                ByVal moned As String, ByVal MoneTCambio As Double, _
                                ByVal ptasa As Double, _
                                ByVal retencionIva As Double, ByVal retencionislr As Double) As Boolean

        ' Zero margins, because nothing flows through the document layout. Everything is
        ' positioned in points from the bottom-left corner of an A4 page, which is 595 by 842
        ' points.
        Dim doc As New Document(PageSize.A4, 0, 0, 0, 0)
        Dim writer As PdfWriter
        Dim cb As PdfContentByte
        Dim font1 As BaseFont
        Dim font7 As BaseFont
        Dim font1N As BaseFont
        ' Serves as the row loop counter and is read again after the loop. The For statement
        ' leaves it at RowCount, so five rows print "Total Items 5".
        Dim litem As Integer
        ' The positions are Integer, so page dimensions and computed offsets are truncated or
        ' rounded to whole points.
        Dim x, y As Integer

        Dim NunPagina As Integer = 1
        Dim ObjiDgv As DataGridView
        ' The cast and the configuration load sit outside the Try. A non-grid argument or a
        ' failing load throws to the caller instead of returning False.
        ObjiDgv = CType(Obji, DataGridView)
        Dim Factu_Funcs As New Facturacion
        ' The configuration key is "PR" plus the print type. Plt_Opciones entries equal to 1 act
        ' as visibility flags; other entries hold positions that are passed through calcularmed,
        ' or lengths.
        Factu_Funcs.CargarConfDoc("PR" & ImpPres.ToString)

        Try
            ' NuevoArchivo supplies the output stream for NombreArchivo. The Finally block pairs
            ' it with CerrarArchivo on every path.
            writer = PdfWriter.GetInstance(doc, NuevoArchivo(NombreArchivo))
            doc.Open()
            cb = writer.DirectContent
            doc.NewPage()
            ' A single text block stays open for the whole page. ShowTextAligned calls need it
            ' open, and it is closed and reopened around each page break.
            cb.BeginText()
            x = 15
            ' Drawing starts 60 points below the top edge, at 842 − 60 = 782 on A4.
            y = PageSize.A4.Height
            y = y - 60
            Dim hoja As Integer = PageSize.A4.Height
            Dim ancho As Integer = PageSize.A4.Width
            ' Only the BaseFont is kept, so the size of 12 here has no effect. Sizes are set per
            ' line with SetFontAndSize. font7 and font1N are both bold Helvetica.
            font1 = FontFactory.GetFont("Helvetica", 12, Font.NORMAL).BaseFont
            font7 = FontFactory.GetFont("Helvetica", 12, Font.BOLD).BaseFont
            font1N = FontFactory.GetFont("Helvetica", 12, Font.BOLD).BaseFont

            cb.SetColorFill(BaseColor.BLUE)
            cb.SetFontAndSize(font1N, 14)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, NombreEmpresa.ToString, x, y, 0)
            ' Sets the right edge for right-aligned header text. With a width of 595 it ends at
            ' 575, or at 505 when the logo is drawn. That keeps the text clear of the 70-point
            ' logo, which spans 510 to 580.
            Dim correc_ancho As Integer = 20
            ' The logo is added only for print types other than "Tipo 1", and only when the file
            ' exists in the company's Servicios folder.
            If ImpPres.ToString <> "Tipo 1" Then
                If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") Then
                    Dim image1 As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
                    ' The absolute position is the image's bottom-left corner, 60 points below the
                    ' company name. doc.Add then places the image at that spot rather than in the
                    ' layout flow.
                    image1.SetAbsolutePosition(ancho - 85, y - 60)
                    image1.ScaleAbsoluteHeight(70)
                    image1.ScaleAbsoluteWidth(70)
                    doc.Add(image1)
                    correc_ancho = 90
                End If
            End If
            cb.SetColorFill(BaseColor.BLACK)
            cb.SetFontAndSize(font1, 8)
            y = y - 10

            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, IDpais.ToString & " " & RifEmpresa.ToString, x, y, 0)
            y = y - 8
            'direccion
            cb.SetFontAndSize(font1, 6)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, DirEmpresa.ToString, x, y, 0)
            y = y - 7
            'telefonos
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, TelEmpresa.ToString, x, y, 0)
            'seccion mensaje personalizado
            If MensajeINAlldocs.ToString.Length > 1 Then
                y = y - 7
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, MensajeINAlldocs.ToString, x, y, 0)
            End If
            '--------------------------------
            y = y - 10
            ' Option 8 controls whether the quote number appears in the header. The same flag
            ' governs it on continuation pages.
            If Factu_Funcs.Plt_Opciones(8) = 1 Then
                cb.SetFontAndSize(font1N, 12)
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Presupuesto  " & Ndoc1, ancho - correc_ancho, y, 0)
                y = y - 10
            End If
            cb.SetFontAndSize(font1, 8)
            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Fecha: " & FechaEmite, ancho - correc_ancho, y, 0)
            y = y - 10
            ' True prints the credit payment condition; False prints cash.
            If Cond_pago = True Then
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Condición de Pago: CREDITO", ancho - correc_ancho, y, 0)
            Else
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Condición de Pago: CONTADO", ancho - correc_ancho, y, 0)
            End If

            y = y - 10
            cb.SetFontAndSize(font1, 6)
            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Pagina: " & NunPagina, ancho - correc_ancho, y, 0)
            y = y - 30
            cb.SetFontAndSize(font1, 7)
            ' In the client block, each label is right-aligned at option 22 plus 75, and each
            ' value is left-aligned at option 22 plus 80. This leaves a fixed gap before
            ' calcularmed converts the positions.
            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Nombre / Razón Social:", calcularmed(Factu_Funcs.Plt_Opciones(22) + 75), y, 0)
            cb.SetFontAndSize(font7, 10)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, clinti, calcularmed(Factu_Funcs.Plt_Opciones(22) + 80), y, 0)
            y = y - 10
            cb.SetFontAndSize(font1, 7)
            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, IDpais.ToString & ":", calcularmed(Factu_Funcs.Plt_Opciones(22) + 75), y, 0)
            cb.SetFontAndSize(font7, 10)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, cii, calcularmed(Factu_Funcs.Plt_Opciones(22) + 80), y, 0)
            ' For VB strings, comparing with Nothing treats it as an empty string, so both null
            ' and "" skip the seller line.
            If vendedor <> Nothing Then
                cb.SetFontAndSize(font7, 8)
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Vendedor:", calcularmed(Factu_Funcs.Plt_Opciones(22) + 250), y, 0)
                cb.SetFontAndSize(font1, 9)
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, vendedor, calcularmed(Factu_Funcs.Plt_Opciones(22) + 205), y, 0)
            End If
            y = y - 10
            cb.SetFontAndSize(font7, 7)
            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Dirección:", calcularmed(Factu_Funcs.Plt_Opciones(22) + 75), y, 0)
            cb.SetFontAndSize(font1, 7)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, diri, calcularmed(Factu_Funcs.Plt_Opciones(22) + 80), y, 0)
            y = y - 10
            cb.SetFontAndSize(font7, 7)
            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Teléfono:", calcularmed(Factu_Funcs.Plt_Opciones(22) + 75), y, 0)
            cb.SetFontAndSize(font1, 8)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, tili, calcularmed(Factu_Funcs.Plt_Opciones(22) + 80), y, 0)
            y = y - 5
            cb.SetLineWidth(1)
            ' The 48-point box is drawn upward from the current y. It frames the client lines
            ' drawn above it.
            cb.Rectangle(x, y, ancho - 30, 48)
            cb.Stroke()
            y = y - 20
            cb.SetFontAndSize(font7, 7)
            ' Each column header is drawn only when its flag is 1, at the position stored at its
            ' own option index. The row loop uses the same index pairs, so headers and values line
            ' up.
            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Cantidad", calcularmed(Factu_Funcs.Plt_Opciones(33)), y, 0)
            If Factu_Funcs.Plt_Opciones(27) = 1 Then
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Código", calcularmed(Factu_Funcs.Plt_Opciones(34)), y, 0)
            End If
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Descripción", calcularmed(Factu_Funcs.Plt_Opciones(35)), y, 0)
            If Factu_Funcs.Plt_Opciones(29) = 1 Then
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, GarantiaCampo.ToString, calcularmed(Factu_Funcs.Plt_Opciones(36)), y, 0)
            End If
            If Factu_Funcs.Plt_Opciones(30) = 1 Then
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Precio " & moned, calcularmed(Factu_Funcs.Plt_Opciones(37)), y, 0)
            End If
            ' The two extra currency price columns exist only when the document currency equals
            ' the base currency Mone.
            If moned = Mone.ToString Then
                If Factu_Funcs.Plt_Opciones(12) = 1 Then
                    cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Precio " & Monex1.ToString, calcularmed(Factu_Funcs.Plt_Opciones(14)), y, 0)
                End If
                If Factu_Funcs.Plt_Opciones(13) = 1 Then
                    cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Precio " & Monex2.ToString, calcularmed(Factu_Funcs.Plt_Opciones(15)), y, 0)
                End If
            End If
            If Factu_Funcs.Plt_Opciones(31) = 1 Then
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Sub Total " & moned, calcularmed(Factu_Funcs.Plt_Opciones(38)), y, 0)
            End If
            If Factu_Funcs.Plt_Opciones(50) = 1 Then
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Dcto", calcularmed(Factu_Funcs.Plt_Opciones(51)), y, 0)
            End If
            If Factu_Funcs.Plt_Opciones(32) = 1 Then
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, IVApais.ToString, calcularmed(Factu_Funcs.Plt_Opciones(39)), y, 0)
            End If

            y = y - 5
            cb.SetLineWidth(1)
            ' A 15-point box frames the header row.
            cb.Rectangle(x, y, ancho - 30, 15)
            cb.Stroke()
            y = y - 10
            cb.SetFontAndSize(font1, 12)
            cb.SetColorFill(BaseColor.LightGray)

            ' The diagonal light-gray notice is rotated 45 degrees and drawn 200 points below the
            ' header row. It is drawn only here, so only the first page carries it.
            cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "PRESUPUESTO NO VÁLIDO COMO FACTURA - SIN DERECHO A CREDITO FISCAL", x + 300, y - 200, 45)
            cb.SetColorFill(BaseColor.BLACK)
            cb.SetFontAndSize(font1, 7)
            For litem = 0 To (ObjiDgv.RowCount - 1)
                Dim Adrescol As String = ""
                ' Option 49 appends column 7, after two spaces, to the quantity text.
                If Factu_Funcs.Plt_Opciones(49) = 1 Then
                    Adrescol = "  " & ObjiDgv.Item(7, litem).Value
                End If

                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, ObjiDgv.Item(0, litem).Value & Adrescol, calcularmed(Factu_Funcs.Plt_Opciones(33)), y, 0)
                If Factu_Funcs.Plt_Opciones(27) = 1 Then
                    ' The code is cut to its first 15 characters.
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Left(ObjiDgv.Item(1, litem).Value, 15), calcularmed(Factu_Funcs.Plt_Opciones(34)), y, 0)
                End If
                Dim LoteCamp As String = ""
                ' CStr of an empty cell gives "", so the lot prefix needs both parts. Val gives 0
                ' for non-numeric text, so size and colour are added only when they parse as
                ' positive numbers. For example, lot "A"/"3" with size 38 gives "Lot # A-3 Size
                ' 38" (rendered in Spanish).
                If CStr(ObjiDgv.Item(14, litem).Value) <> "" And CStr(ObjiDgv.Item(15, litem).Value) <> "" Then
                    LoteCamp = "Lote # " & ObjiDgv.Item(14, litem).Value & "-" & ObjiDgv.Item(15, litem).Value
                End If
                If Val(ObjiDgv.Item(12, litem).Value) > 0 Then
                    LoteCamp = LoteCamp & " Talla " & ObjiDgv.Item(12, litem).Value
                End If
                If Val(ObjiDgv.Item(13, litem).Value) > 0 Then
                    LoteCamp = LoteCamp & " Color " & ObjiDgv.Item(13, litem).Value
                End If
                Dim prod_desc As String = ObjiDgv.Item(2, litem).Value
                ' The description wraps to at most two lines of option 42 characters each. With 40
                ' and a 95-character text, characters 1–40 and 41–80 print and 81–95 are dropped.
                ' Columns drawn after this land on the second line's y.
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Left(prod_desc, Factu_Funcs.Plt_Opciones(42)), calcularmed(Factu_Funcs.Plt_Opciones(35)), y, 0)
                If Len(prod_desc) > Factu_Funcs.Plt_Opciones(42) Then
                    y = y - 10
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Mid(prod_desc, Factu_Funcs.Plt_Opciones(42) + 1, Factu_Funcs.Plt_Opciones(42)), calcularmed(Factu_Funcs.Plt_Opciones(35)), y, 0)
                End If
                If Factu_Funcs.Plt_Opciones(29) = 1 Then
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, ObjiDgv.Item(11, litem).Value, calcularmed(Factu_Funcs.Plt_Opciones(36)), y, 0)
                End If
                ' Implicit conversion of the price cell. A non-numeric value throws, which sends
                ' control to the Catch and returns False.
                Dim prec As Double = ObjiDgv.Item(4, litem).Value
                If Factu_Funcs.Plt_Opciones(30) = 1 Then
                    cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, My_Formati(prec, decTot, 1), calcularmed(Factu_Funcs.Plt_Opciones(37)), y, 0)
                End If
                If moned = Mone.ToString Then
                    ' Converts the row price into the two secondary currencies using each
                    ' currency's collection rate. This runs whenever the currency matches, even if
                    ' neither column is shown.
                    Dim mone_1 As Double = LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex1.ToString), prec, Monex1.ToString)
                    Dim mone_2 As Double = LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex2.ToString), prec, Monex2.ToString)
                    If Factu_Funcs.Plt_Opciones(12) = 1 Then
                        cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, My_Formati(mone_1, decTot, 1), calcularmed(Factu_Funcs.Plt_Opciones(14)), y, 0)
                    End If
                    If Factu_Funcs.Plt_Opciones(13) = 1 Then
                        cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, My_Formati(mone_2, decTot, 1), calcularmed(Factu_Funcs.Plt_Opciones(15)), y, 0)
                    End If
                End If

                If Factu_Funcs.Plt_Opciones(31) = 1 Then
                    cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, My_Formati(ObjiDgv.Item(5, litem).Value, decTot, 1), calcularmed(Factu_Funcs.Plt_Opciones(38)), y, 0)
                End If

                ' The discount prints only when the cell is numeric, greater than zero and option
                ' 50 is on. The "00.00" format turns 5 into "05.00".
                If IsNumeric(ObjiDgv.Item(16, litem).Value) Then
                    If Factu_Funcs.Plt_Opciones(50) = 1 And CDbl(ObjiDgv.Item(16, litem).Value) > 0 Then
                        cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Format(CDbl(ObjiDgv.Item(16, litem).Value), "00.00"), calcularmed(Factu_Funcs.Plt_Opciones(51)), y, 0)
                    End If
                End If


                If Factu_Funcs.Plt_Opciones(32) = 1 Then
                    ' The cell's tax name is matched against the first three configured names to
                    ' print the corresponding rate. Any other value, including an empty cell,
                    ' prints name 0.
                    Select Case ObjiDgv.Item(6, litem).Value
                        Case DevTaxNameSTR(1)
                            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Iva1, calcularmed(Factu_Funcs.Plt_Opciones(39)), y, 0)
                        Case DevTaxNameSTR(2)
                            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Iva2, calcularmed(Factu_Funcs.Plt_Opciones(39)), y, 0)
                        Case DevTaxNameSTR(3)
                            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Iva3, calcularmed(Factu_Funcs.Plt_Opciones(39)), y, 0)
                        Case Else
                            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, DevTaxNameSTR(0), calcularmed(Factu_Funcs.Plt_Opciones(39)), y, 0)
                    End Select
                End If
                ' Lot, size and colour get their own line under the description, limited to 90
                ' characters.
                If LoteCamp <> "" Then
                    y = y - 10
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Left(LoteCamp, 90), calcularmed(Factu_Funcs.Plt_Opciones(35)), y, 0)
                End If
                ' The break check runs after all of a row's lines are drawn. Once y is at or below
                ' 140, the footer lines are written further down and the page is finished. The
                ' text block is closed before NewPage and reopened after it, so the next page can
                ' receive text.
                If y <= 140 Then
                    y = y - 30
                    cb.SetFontAndSize(font1, 8)
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Continua en la siguiente pagina ... ", x, y, 0)
                    y = y - 10

                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Sistemas DordaBex - Clinicas 1.1.18, Impreso el " & Today.Date, x, y, 0)
                    cb.EndText()
                    doc.NewPage()
                    cb.BeginText()
                    NunPagina = NunPagina + 1
                    x = 15
                    ' The continuation header starts 40 points from the top with a smaller font.
                    ' It is indented 20 points and right-aligns the number and page at ancho − 30
                    ' instead of using correc_ancho.
                    y = PageSize.A4.Height
                    cb.SetColorFill(BaseColor.BLACK)
                    y = y - 40
                    cb.SetFontAndSize(font7, 8)
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, NombreEmpresa.ToString, x + 20, y, 0)
                    cb.SetFontAndSize(font1, 7)
                    y = y - 8
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, IDpais.ToString & " " & RifEmpresa.ToString, x + 20, y, 0)
                    y = y - 8
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, DirEmpresa.ToString, x + 20, y, 0)
                    y = y - 7
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, TelEmpresa.ToString, x + 20, y, 0)
                    If Factu_Funcs.Plt_Opciones(8) = 1 Then
                        cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Presupuesto  " & Ndoc1, ancho - 30, y, 0)
                    End If
                    y = y - 8
                    cb.SetFontAndSize(font1, 7)
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Fecha:" & FechaEmite, x + 20, y, 0)

                    cb.SetFontAndSize(font1, 7)
                    cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Pagina:" & NunPagina, ancho - 30, y, 0)
                    y = y - 3
                    cb.SetLineWidth(1)
                    cb.Rectangle(x, y, ancho - 30, 48)
                    cb.Stroke()
                    y = y - 10
                    cb.SetFontAndSize(font7, 7)
                    ' The column headers are redrawn from the same option indices. Unlike the
                    ' first page, the two extra currency price headers are not repeated here.
                    cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Cantidad", calcularmed(Factu_Funcs.Plt_Opciones(33)), y, 0)
                    If Factu_Funcs.Plt_Opciones(27) = 1 Then
                        cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Código", calcularmed(Factu_Funcs.Plt_Opciones(34)), y, 0)
                    End If
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Descripción", calcularmed(Factu_Funcs.Plt_Opciones(35)), y, 0)
                    If Factu_Funcs.Plt_Opciones(29) = 1 Then
                        cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, GarantiaCampo.ToString, calcularmed(Factu_Funcs.Plt_Opciones(36)), y, 0)
                    End If
                    If Factu_Funcs.Plt_Opciones(30) = 1 Then
                        cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Precio " & moned, calcularmed(Factu_Funcs.Plt_Opciones(37)), y, 0)
                    End If

                    If Factu_Funcs.Plt_Opciones(31) = 1 Then
                        cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Sub Total " & moned, calcularmed(Factu_Funcs.Plt_Opciones(38)), y, 0)
                    End If
                    If Factu_Funcs.Plt_Opciones(50) = 1 Then
                        cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Dcto", calcularmed(Factu_Funcs.Plt_Opciones(51)), y, 0)
                    End If

                    If Factu_Funcs.Plt_Opciones(32) = 1 Then
                        cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, IVApais.ToString, calcularmed(Factu_Funcs.Plt_Opciones(39)), y, 0)
                    End If


                    y = y - 5
                    cb.SetLineWidth(1)
                    cb.Rectangle(x, y, ancho - 30, 15)
                    cb.Stroke()
                    ' Restores the 7-point row font after the header fonts, so the next row
                    ' matches the earlier ones.
                    cb.SetFontAndSize(font1, 7)
                End If

                ' Each row, or each extra description or lot line, moves the cursor down 10
                ' points.
                y = y - 10

            Next
            ' The totals always start at y = 140 on the current page, regardless of where the last
            ' row ended.
            y = 140
            If Factu_Funcs.Plt_Opciones(4) = 1 Then
                cb.SetFontAndSize(font1, 6)
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Total Items " & litem, calcularmed(Factu_Funcs.Plt_Opciones(24)), y, 0)
                y = y - 15
            End If
            ' Totals labels are left-aligned at half the page width and amounts are right-aligned
            ' at ancho − 30. CInt rounds half to even, so 595 / 2 = 297.5 gives 298.
            Dim ancho2 As Integer = CInt(ancho / 2)
            cb.SetFontAndSize(font1, 9)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "SUB TOTAL " & moned, ancho2, y, 0)
            cb.SetFontAndSize(font7, 9)
            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, My_Formati(SubTotal, decTot, 1), ancho - 30, y, 0)
            y = y - 3
            cb.SetLineWidth(1)
            ' The box is shifted 5 points left of the text column. x is restored two steps later
            ' so that following text keeps the same left edge.
            x = x - 5
            cb.Rectangle(x, y, ancho - 30, 14)
            cb.Stroke()

            y = y - 12

            x = x + 5

            ' A separate cursor writes the two withholding lines on the left half. Meanwhile y
            ' keeps descending on the right half, so both columns start on the same line.
            Dim y2 As Integer = y
            cb.SetFontAndSize(font1, 6)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Total Monto " & IVApais.ToString() & " a Retener " & moned & ": " & My_Formati(retencionIva, decTot, 1), x, y2, 0)
            y2 = y2 - 8
            cb.SetFontAndSize(font1, 6)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Total Monto ISLR a Retener " & moned & ": " & My_Formati(retencionislr, decTot, 1), x, y2, 0)

            ' Each tax row appears only when its base is positive. Each one uses a 12-point box
            ' and moves the cursor down 12 points in total.
            If bea > 0 Then
                cb.SetFontAndSize(font7, 8)
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "TOTAL EXENTO ", ancho2, y, 0)
                cb.SetFontAndSize(font1, 8)
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, My_Formati(bea, decTot, 1), ancho - 30, y, 0)
                y = y - 2
                cb.SetLineWidth(0.5)
                cb.Rectangle(ancho2 - 6, y, ancho - ancho2 - 14, 12)
                cb.Stroke()
                y = y - 10
            End If
            If b1a > 0 Then
                cb.SetFontAndSize(font7, 8)
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, IVApais.ToString() & " " & Iva1 & " % Sobre B.I. " & My_Formati(b1a, decTot, 1), ancho2, y, 0)
                cb.SetFontAndSize(font1, 8)
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, My_Formati(i1a, decTot, 1), ancho - 30, y, 0)
                y = y - 2
                cb.SetLineWidth(0.5)
                cb.Rectangle(ancho2 - 6, y, ancho - ancho2 - 14, 12)
                cb.Stroke()
                y = y - 10
            End If
            If b2a > 0 Then
                cb.SetFontAndSize(font7, 8)
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, IVApais.ToString() & " " & Iva2 & " % Sobre B.I. " & My_Formati(b2a, decTot, 1), ancho2, y, 0)
                cb.SetFontAndSize(font1, 8)
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, My_Formati(i2a, decTot, 1), ancho - 30, y, 0)
                y = y - 2
                cb.SetLineWidth(0.5)
                cb.Rectangle(ancho2 - 6, y, ancho - ancho2 - 14, 12)
                cb.Stroke()
                y = y - 10
            End If
            If b3a > 0 Then
                cb.SetFontAndSize(font7, 8)
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, IVApais.ToString() & " " & Iva3 & " % Sobre B.I. " & My_Formati(b3a, decTot, 1), ancho2, y, 0)
                cb.SetFontAndSize(font1, 8)
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, My_Formati(i3a, decTot, 1), ancho - 30, y, 0)
                y = y - 2
                cb.SetLineWidth(0.5)
                cb.Rectangle(ancho2 - 6, y, ancho - ancho2 - 14, 12)
                cb.Stroke()
                y = y - 10
            End If
            If b4a > 0 Then
                cb.SetFontAndSize(font7, 8)
                ' The fourth base prints only the base amount, with tax name 5 as its label, and
                ' no tax figure.
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "B.I. " & DevTaxNameSTR(5), ancho2, y, 0)
                cb.SetFontAndSize(font1, 8)
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, My_Formati(b4a, decTot, 1), ancho - 30, y, 0)
                y = y - 2
                cb.SetLineWidth(0.5)
                cb.Rectangle(ancho2 - 6, y, ancho - ancho2 - 14, 12)
                cb.Stroke()
                y = y - 10
            End If
            cb.SetFontAndSize(font1, 8)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "RETENIDO " & moned, ancho2, y, 0)
            cb.SetFontAndSize(font7, 9)
            ' The withheld figure is the sum of the VAT and ISLR withholdings passed in.
            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, My_Formati(retencionIva + retencionislr, decTot, 1), ancho - 30, y, 0)
            y = y - 2
            cb.SetLineWidth(0.5)
            cb.Rectangle(ancho2 - 6, y, ancho - ancho2 - 14, 12)
            cb.Stroke()
            y = y - 14
            cb.SetFontAndSize(font7, 12)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "TOTAL " & moned, ancho2, y, 0)
            cb.SetFontAndSize(font7, 12)
            ' The total printed is MontoApagar as received. It is not derived from the subtotal,
            ' taxes or withholdings on the page.
            cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, My_Formati(MontoApagar, decTot, 1), ancho - 30, y, 0)
            y = y - 3
            cb.SetLineWidth(1)
            cb.Rectangle(ancho2 - 6, y, ancho - ancho2 - 14, 14)
            ' Moving y before Stroke does not affect the box, because the rectangle path was
            ' already defined with the earlier y.
            y = y - 12
            cb.Stroke()
            y = y - 2
            ' Option 2 adds the total in words, produced by Num2Text, inside its own full-width
            ' box.
            If Factu_Funcs.Plt_Opciones(2) = 1 Then
                cb.SetFontAndSize(font1, 7)
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Son " & moned & " " & Num2Text(MontoApagar), x + 5, y, 0)
                y = y - 3
                cb.SetLineWidth(0.5)
                x = x - 5
                cb.Rectangle(x, y, ancho - 30, 12)
                cb.Stroke()
                y = y - 8
                x = x + 5
            End If

            ' The quote message prints in at most two lines of 115 characters. Characters beyond
            ' 230 are not printed.
            If mensajePre.ToString <> Nothing Then
                cb.SetFontAndSize(font1, 8)
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Left(mensajePre.ToString, 115), calcularmed(Factu_Funcs.Plt_Opciones(24)), y, 0)
                If mensajePre.Length > 115 Then
                    y = y - 8
                    cb.SetFontAndSize(font1, 8)
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Mid(mensajePre.ToString, 116, 115), calcularmed(Factu_Funcs.Plt_Opciones(24)), y, 0)
                End If
            End If

            x = 0
            y = 20
            ' The open text block must be closed before the document is closed.
            cb.EndText()
            writer.Flush()
            doc.Close()

            Return True

        Catch dex As Exception

            ' Cleanup runs only if the output file exists. EndText is wrapped in its own Try
            ' because the failure may have happened while no text block was open. The partial file
            ' is then deleted, and deletion errors are ignored.
            If File.Exists(NombreArchivo) Then
                If doc.IsOpen Then
                    Try
                        cb.EndText()
                    Catch
                    End Try
                    doc.Close()
                End If
                Try
                    File.Delete(NombreArchivo)
                Catch ex As Exception

                End Try
            End If
            ' The exception itself is discarded. Callers only learn that no PDF was produced.
            Return False
        Finally
            ' Runs after either Return, so CerrarArchivo is called whether the PDF was written or
            ' not.
            CerrarArchivo()
            cb = Nothing
            writer = Nothing
            doc = Nothing
        End Try
    End Function

End Class
