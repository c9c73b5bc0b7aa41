' Writes two kinds of PDF with iTextSharp by placing each line of text at absolute coordinates on
' the writer's direct content: a service order, and a payment receipt. The service order fills its
' header from parameters, shows eight labeled template fields, and lists the rows of a
' DataGridView; when the rows reach the bottom band it starts a new page and repeats the whole
' header. The receipt builds a single page from one tab-separated string. Both methods open the
' output through NuevoArchivo, draw inside a BeginText/EndText pair while lowering y line by line,
' and then close the document. On any exception they delete the partial file and return False, and
' both call CerrarArchivo in Finally. Company name, tax id, address and phone come from shared
' members, and the logo is drawn only when ImpPres is not "Tipo 1" and the logo file exists.
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Imaging
Partial Public Class dPdf
    ''' <summary>
    ''' Returns True once the order PDF has been written and closed, and False if any step throws.
    ''' Obji must be a DataGridView whose column 0 holds a description, column 1 a suffix and column
    ''' 2 a number. The cast sits before the Try, so an object of any other type raises an exception
    ''' instead of returning False. nplantillatit and nplantilla are "|~|"-separated lists holding
    ''' the labels and the values of the service fields.
    ''' </summary>
    Friend Function PDFOrdenServicio(ByVal NombreArchivo As String, ByVal Ndoc1 As String, ByVal nsujeto As String, ByVal cii As String, ByVal clinti As String, ByVal diri As String,
                                     ByVal tili As String, ByVal emailprov As String, ByVal ncontacto As String, ByVal nreferencia As String, ByVal ntiposervicio As String,
                                     ByVal nplantillatit As String, ByVal nplantilla As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal moned As String, ByVal FechaEmite As String) As Boolean
        Dim Doc As New Document(PageSize.A4, 0, 0, 0, 0)
        ' Objeto PDFWriter que representa el archivo PDF que se va a crear
        Dim Escritor As PdfWriter
        ' Aquí guardaremos una referencia al contenido del documento
        Dim Contenido As PdfContentByte
        Dim Fuente As BaseFont
        Dim FuenteNeg As BaseFont
        Dim FuenteNegTit As BaseFont
        Dim x As Integer
        Dim y As Integer
        Dim Pa As Integer = 1
        Dim Obj As DataGridView
        Obj = DirectCast(Obji, DataGridView)
        Dim nplantillas() As String
        Dim plant() As String
        ' Ten separators are appended so the split arrays always reach index 7. For example,
        ' "A|~|B" splits into 12 items, so indices 2 through 7 are empty strings and print as
        ' blank rows instead of failing on index. Any field past the eighth is never printed.
        nplantillatit = nplantillatit & Replace(Space(10), " ", "|~|")
        nplantilla = nplantilla & Replace(Space(10), " ", "|~|")
        nplantillas = Split(nplantillatit, "|~|")
        plant = Split(nplantilla, "|~|")
        Dim R As Integer
        Try
            ' Creamos una instancia del objeto FileStream para crear el archivo
            Escritor = PdfWriter.GetInstance(Doc, NuevoArchivo(NombreArchivo))
            ' Abrimos el archivo
            Doc.Open()
            ' Con PDFWriter obtenemos el contenido del documento PDF
            Contenido = Escritor.DirectContent

            Doc.NewPage()
            ' Antes de escribir en el documento empezamos un texto
            Contenido.BeginText()

            x = 15
            ' PDF coordinates start at the bottom-left corner, and A4 is 842 by 595 points. The
            ' first line therefore sits at y 782, and every later line moves down by subtracting
            ' from y.
            y = CType(PageSize.A4.Height, Integer)
            y = y - 60

            Dim pdfhf As Integer = CType(PageSize.A4.Height, Integer)
            ' Despite its name, pdfht holds the page width (595). Every right-aligned item and
            ' every rule is measured from this value.
            Dim pdfht As Integer = CType(PageSize.A4.Width, Integer)

            ' Seleccionamos el tipo de letra en modo normal y en negritas
            Fuente = FontFactory.GetFont(FontFactory.HELVETICA, 12, Font.NORMAL).BaseFont
            FuenteNeg = FontFactory.GetFont(FontFactory.HELVETICA, 12, Font.BOLD).BaseFont
            FuenteNegTit = FontFactory.GetFont(FontFactory.HELVETICA, 12, Font.BOLD).BaseFont
            ' Con el contenido, indicamos directamente un color RGB para el texto, indicando la fuente (junto con el tamaño) que vamos a usar
            ' y por último escribimos un texto en particular indicando la coordenadas donde se ha de situar

            Contenido.SetColorFill(BaseColor.BLUE)
            Contenido.SetFontAndSize(FuenteNegTit, 14)
            Contenido.ShowTextAligned(0, NombreEmpresa.ToString, x, y, 0)
            Dim posxi As Integer = 20
            ' When the logo is drawn, its 70-point square sits at x 510, y 722. posxi then grows
            ' from 20 to 90, so the right-aligned header text ends at x 505, left of the logo,
            ' instead of at 575.
            If ImpPres.ToString <> "Tipo 1" Then
                If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") Then
                    Dim imageEnTabla As iTextSharp.text.Image
                    imageEnTabla = iTextSharp.text.Image.GetInstance(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
                    imageEnTabla.SetAbsolutePosition(pdfht - 85, y - 60) 'x, y - alto
                    imageEnTabla.ScaleAbsoluteHeight(70)
                    imageEnTabla.ScaleAbsoluteWidth(70)
                    Doc.Add(imageEnTabla)
                    posxi = 90
                End If
            End If

            Contenido.SetColorFill(BaseColor.BLACK)
            Contenido.SetFontAndSize(Fuente, 8)
            y = y - 10
            Contenido.ShowTextAligned(0, IDpais.ToString & " " & RifEmpresa.ToString, x, y, 0)
            y = y - 8
            Contenido.SetFontAndSize(Fuente, 6)
            Contenido.ShowTextAligned(0, DirEmpresa.ToString, x, y, 0)
            y = y - 7
            Contenido.ShowTextAligned(0, TelEmpresa.ToString, x, y, 0)

            y = y - 10
            Contenido.SetFontAndSize(FuenteNegTit, 12)
            ' In ShowTextAligned, alignment 2 anchors the right end of the text at the given x,
            ' and alignment 0 anchors the left end.
            Contenido.ShowTextAligned(2, "Orden de Servicio # " & Ndoc1, pdfht - posxi, y, 0)
            y = y - 10
            Contenido.SetFontAndSize(Fuente, 8)
            Contenido.ShowTextAligned(2, "Fecha: " & FechaEmite, pdfht - posxi, y, 0)
            y = y - 10
            Contenido.SetFontAndSize(Fuente, 6)
            Contenido.ShowTextAligned(2, "Pagina: " & Pa, pdfht - posxi, y, 0)

            y = y - 15
            Contenido.SetFontAndSize(Fuente, 7)
            Contenido.ShowTextAligned(0, nsujeto, x, y, 0) 'NOMBRE COMPLETO DEL CLIENTE
            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 10)
            Contenido.ShowTextAligned(0, IDpais.ToString & ": " & cii & " - " & clinti, x, y, 0)
            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 7)
            Contenido.ShowTextAligned(0, "Dirección:", x, y, 0)
            y = y - 8

            Contenido.SetFontAndSize(Fuente, 8)
            Contenido.ShowTextAligned(0, diri, x, y, 0)
            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 7)
            Contenido.ShowTextAligned(0, "Teléfonos y Correos", x, y, 0)
            y = y - 10
            Contenido.SetFontAndSize(Fuente, 10)
            Contenido.ShowTextAligned(0, tili & "  /////  " & emailprov, x, y, 0)

            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 7)
            Contenido.ShowTextAligned(0, "Persona de Contacto", x, y, 0)
            y = y - 10
            Contenido.SetFontAndSize(Fuente, 10)
            Contenido.ShowTextAligned(0, ncontacto, x, y, 0)


            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 7)
            Contenido.ShowTextAligned(0, "Referencia", x, y, 0)
            y = y - 10
            Contenido.SetFontAndSize(Fuente, 10)
            Contenido.ShowTextAligned(0, nreferencia, x, y, 0)


            y = y - 40
            x = 15

            Contenido.SetFontAndSize(FuenteNeg, 7)

            Contenido.SetFontAndSize(FuenteNeg, 10)
            Contenido.ShowTextAligned(0, "Datos del " & ntiposervicio, x, y, 0)
            y = y - 20
            Contenido.SetFontAndSize(FuenteNeg, 7)

            ' Each service row draws its label right-aligned so it ends at x 85, and its value
            ' left-aligned from x 95. This keeps the label column and the value column aligned
            ' whatever their lengths.
            Contenido.ShowTextAligned(2, nplantillas(0), x + 70, y, 0)
            Contenido.SetFontAndSize(Fuente, 10)
            Contenido.ShowTextAligned(0, plant(0), x + 80, y, 0)

            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 7)

            Contenido.ShowTextAligned(2, nplantillas(1), x + 70, y, 0)
            Contenido.SetFontAndSize(Fuente, 10)
            Contenido.ShowTextAligned(0, plant(1), x + 80, y, 0)

            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 7)

            Contenido.ShowTextAligned(2, nplantillas(2), x + 70, y, 0)
            Contenido.SetFontAndSize(Fuente, 10)
            Contenido.ShowTextAligned(0, plant(2), x + 80, y, 0)

            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 7)

            Contenido.ShowTextAligned(2, nplantillas(3), x + 70, y, 0)
            Contenido.SetFontAndSize(Fuente, 10)
            Contenido.ShowTextAligned(0, plant(3), x + 80, y, 0)

            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 7)

            Contenido.ShowTextAligned(2, nplantillas(4), x + 70, y, 0)
            Contenido.SetFontAndSize(Fuente, 10)
            Contenido.ShowTextAligned(0, plant(4), x + 80, y, 0)

            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 7)

            Contenido.ShowTextAligned(2, nplantillas(5), x + 70, y, 0)
            Contenido.SetFontAndSize(Fuente, 10)
            Contenido.ShowTextAligned(0, plant(5), x + 80, y, 0)

            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 7)

            Contenido.ShowTextAligned(2, nplantillas(6), x + 70, y, 0)
            Contenido.SetFontAndSize(Fuente, 10)
            Contenido.ShowTextAligned(0, plant(6), x + 80, y, 0)

            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 7)

            Contenido.ShowTextAligned(2, nplantillas(7), x + 70, y, 0)
            Contenido.SetFontAndSize(Fuente, 10)
            Contenido.ShowTextAligned(0, plant(7), x + 80, y, 0)


            y = y - 40
            x = 15

            Contenido.SetFontAndSize(FuenteNeg, 7)
            Contenido.SetFontAndSize(FuenteNeg, 10)
            Contenido.ShowTextAligned(0, "Descripciones y Observaciones", x, y, 0)

            ' Tracing the header steps from 782 down, the first description row on page one lands
            ' at y 439.
            y = y - 15

            Contenido.SetFontAndSize(Fuente, 7)
            ' Each grid row takes one line, or two lines when its description is long. Column 0
            ' goes on the left, and the formatted column 2 plus column 1 go right-aligned at the
            ' same height.
            For R = 0 To Obj.RowCount - 1
                x = 15
                ' An empty cell leaves Lob as Nothing. Left and Len take it as an empty string, so
                ' the row prints with no description.
                Dim Lob As String = (Obj.Item(0, R).Value)
                Contenido.ShowTextAligned(0, Left(Lob, 50), x, y, 0)
                Dim tamy As Integer = 0
                ' Only the first 100 characters of a description are shown. For example, a
                ' 70-character text prints 50 characters, then the remaining 20 characters 10
                ' points lower, and tamy makes the next row drop 20 points instead of 10.
                If Len(Lob) > 50 Then
                    tamy = 10
                    Contenido.ShowTextAligned(0, Mid(Lob, 51, 50), x, y - tamy, 0)
                End If


                ' CDbl raises an exception on a cell value it cannot convert, which sends the
                ' whole call to the Catch and leaves no file.
                Contenido.ShowTextAligned(2, (My_Formati(CDbl(Obj.Item(2, R).Value), decTot, 1) & " ") & Obj.Item(1, R).Value, pdfht - posxi, y, 0)
                ' The check runs after the row is drawn, so the row that reaches y 150 stays on
                ' the current page. With one-line rows starting at 439, rows fill 439, 429 … 149,
                ' which makes 30 rows before the break. The 150 line matches the height where the
                ' totals block is later drawn.
                If y <= 150 Then
                    y = y - 30
                    Contenido.SetFontAndSize(Fuente, 8)
                    Contenido.ShowTextAligned(0, "Continua en la siguiente pagina ... ", x, y, 0)

                    y = y - 10

                    Contenido.ShowTextAligned(0, "Sistemas DordaBex - Clinicas 1.1.18, Impreso el " & Today.Date, x, y, 0)
                    Contenido.EndText()
                    ' The text block is ended before NewPage and reopened after it, so each page
                    ' gets its own BeginText/EndText pair.
                    Doc.NewPage()
                    ' Antes de escribir en el documento empezamos un texto
                    Contenido.BeginText()
                    ' Pa is bumped before the repeated header, so the "Pagina" line on each new
                    ' page shows its own number.
                    Pa = Pa + 1
                    x = 15
                    ' Continuation pages start 20 points higher than page one (y 802 instead of
                    ' 782). After the repeated header, the next row comes out at y 449, because
                    ' the step at the end of the loop also runs on this fresh y.
                    y = CType(PageSize.A4.Height, Integer)
                    Contenido.SetColorFill(BaseColor.BLACK)
                    y = y - 40

                    Contenido.SetColorFill(BaseColor.BLUE)
                    posxi = 20
                    Contenido.SetFontAndSize(FuenteNegTit, 14)
                    Contenido.ShowTextAligned(0, NombreEmpresa.ToString, x, y, 0)

                    If ImpPres.ToString <> "Tipo 1" Then

                        If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") Then
                            Dim imageEnTabla As iTextSharp.text.Image
                            imageEnTabla = iTextSharp.text.Image.GetInstance(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
                            imageEnTabla.SetAbsolutePosition(pdfht - 85, y - 60) 'x, y - alto
                            imageEnTabla.ScaleAbsoluteHeight(70)
                            imageEnTabla.ScaleAbsoluteWidth(70)
                            Doc.Add(imageEnTabla)
                            posxi = 90
                        End If
                    End If

                    Contenido.SetColorFill(BaseColor.BLACK)
                    Contenido.SetFontAndSize(Fuente, 8)
                    y = y - 10
                    Contenido.ShowTextAligned(0, IDpais.ToString & " " & RifEmpresa.ToString, x, y, 0)
                    y = y - 8
                    Contenido.SetFontAndSize(Fuente, 6)
                    Contenido.ShowTextAligned(0, DirEmpresa.ToString, x, y, 0)
                    y = y - 7
                    Contenido.ShowTextAligned(0, TelEmpresa.ToString, x, y, 0)

                    y = y - 10
                    Contenido.SetFontAndSize(FuenteNegTit, 12)
                    Contenido.ShowTextAligned(2, "Orden de Servicio # " & Ndoc1, pdfht - posxi, y, 0)
                    y = y - 10
                    Contenido.SetFontAndSize(Fuente, 8)
                    Contenido.ShowTextAligned(2, "Fecha: " & FechaEmite, pdfht - posxi, y, 0)
                    y = y - 10
                    Contenido.SetFontAndSize(Fuente, 6)
                    Contenido.ShowTextAligned(2, "Pagina: " & Pa, pdfht - posxi, y, 0)

                    y = y - 15
                    Contenido.SetFontAndSize(Fuente, 7)
                    Contenido.ShowTextAligned(0, nsujeto, x, y, 0) 'NOMBRE COMPLETO DEL CLIENTE
                    y = y - 10
                    Contenido.SetFontAndSize(FuenteNeg, 10)
                    Contenido.ShowTextAligned(0, IDpais.ToString & ": " & cii & " - " & clinti, x, y, 0)
                    y = y - 10
                    Contenido.SetFontAndSize(FuenteNeg, 7)
                    Contenido.ShowTextAligned(0, "Dirección:", x, y, 0)
                    y = y - 8

                    Contenido.SetFontAndSize(Fuente, 8)
                    Contenido.ShowTextAligned(0, diri, x, y, 0)
                    y = y - 10
                    Contenido.SetFontAndSize(FuenteNeg, 7)
                    Contenido.ShowTextAligned(0, "Teléfonos y Correos", x, y, 0)
                    y = y - 10
                    Contenido.SetFontAndSize(Fuente, 10)
                    Contenido.ShowTextAligned(0, tili & "  /////  " & emailprov, x, y, 0)

                    y = y - 10
                    Contenido.SetFontAndSize(FuenteNeg, 7)
                    Contenido.ShowTextAligned(0, "Persona de Contacto", x, y, 0)
                    y = y - 10
                    Contenido.SetFontAndSize(Fuente, 10)
                    Contenido.ShowTextAligned(0, ncontacto, x, y, 0)


                    y = y - 10
                    Contenido.SetFontAndSize(FuenteNeg, 7)
                    Contenido.ShowTextAligned(0, "Referencia", x, y, 0)
                    y = y - 10
                    Contenido.SetFontAndSize(Fuente, 10)
                    Contenido.ShowTextAligned(0, nreferencia, x, y, 0)


                    y = y - 40
                    x = 15

                    Contenido.SetFontAndSize(FuenteNeg, 7)

                    Contenido.SetFontAndSize(FuenteNeg, 10)
                    Contenido.ShowTextAligned(0, "Datos del " & ntiposervicio, x, y, 0)
                    y = y - 20
                    Contenido.SetFontAndSize(FuenteNeg, 7)

                    Contenido.ShowTextAligned(2, nplantillas(0), x + 70, y, 0)
                    Contenido.SetFontAndSize(Fuente, 10)
                    Contenido.ShowTextAligned(0, plant(0), x + 80, y, 0)

                    y = y - 10
                    Contenido.SetFontAndSize(FuenteNeg, 7)

                    Contenido.ShowTextAligned(2, nplantillas(1), x + 70, y, 0)
                    Contenido.SetFontAndSize(Fuente, 10)
                    Contenido.ShowTextAligned(0, plant(1), x + 80, y, 0)

                    y = y - 10
                    Contenido.SetFontAndSize(FuenteNeg, 7)

                    Contenido.ShowTextAligned(2, nplantillas(2), x + 70, y, 0)
                    Contenido.SetFontAndSize(Fuente, 10)
                    Contenido.ShowTextAligned(0, plant(2), x + 80, y, 0)

                    y = y - 10
                    Contenido.SetFontAndSize(FuenteNeg, 7)

                    Contenido.ShowTextAligned(2, nplantillas(3), x + 70, y, 0)
                    Contenido.SetFontAndSize(Fuente, 10)
                    Contenido.ShowTextAligned(0, plant(3), x + 80, y, 0)

                    y = y - 10
                    Contenido.SetFontAndSize(FuenteNeg, 7)

                    Contenido.ShowTextAligned(2, nplantillas(4), x + 70, y, 0)
                    Contenido.SetFontAndSize(Fuente, 10)
                    Contenido.ShowTextAligned(0, plant(4), x + 80, y, 0)

                    y = y - 10
                    Contenido.SetFontAndSize(FuenteNeg, 7)

                    Contenido.ShowTextAligned(2, nplantillas(5), x + 70, y, 0)
                    Contenido.SetFontAndSize(Fuente, 10)
                    Contenido.ShowTextAligned(0, plant(5), x + 80, y, 0)

                    y = y - 10
                    Contenido.SetFontAndSize(FuenteNeg, 7)

                    Contenido.ShowTextAligned(2, nplantillas(6), x + 70, y, 0)
                    Contenido.SetFontAndSize(Fuente, 10)
                    Contenido.ShowTextAligned(0, plant(6), x + 80, y, 0)

                    y = y - 10
                    Contenido.SetFontAndSize(FuenteNeg, 7)

                    Contenido.ShowTextAligned(2, nplantillas(7), x + 70, y, 0)
                    Contenido.SetFontAndSize(Fuente, 10)
                    Contenido.ShowTextAligned(0, plant(7), x + 80, y, 0)


                    y = y - 40
                    x = 15

                    Contenido.SetFontAndSize(FuenteNeg, 7)
                    Contenido.SetFontAndSize(FuenteNeg, 10)
                    Contenido.ShowTextAligned(0, "Descripciones y Observaciones", x, y, 0)

                    y = y - 15

                    Contenido.SetFontAndSize(Fuente, 7)

                End If


                ' This step always runs, including right after a page break, so the first row on a
                ' new page sits 10 points (or 20 after a two-line row) below the header.
                y = y - (10 + tamy)
            Next
            x = 15
            ' The totals are always drawn at a fixed height on the last page, whatever y the rows
            ' reached.
            y = 150
            Dim pirm As Integer = y
            y = y - 10
            Contenido.SetFontAndSize(Fuente, 6)
            ' After a For loop, R holds one past its last value, so this prints Obj.RowCount. For
            ' an empty grid it prints 0.
            Contenido.ShowTextAligned(0, "Total Descripciones " & R, x, y, 0)
            y = y - 14
            Contenido.SetFontAndSize(FuenteNeg, 12)
            Contenido.ShowTextAligned(0, "TOTAL Estimado " & moned, x, y, 0)

            Contenido.SetFontAndSize(FuenteNeg, 12)
            ' The amount is right-aligned so it ends at x 565, 30 points from the right edge, in
            ' line with the total label.
            Contenido.ShowTextAligned(2, My_Formati(MontoApagar, decTot, 1), pdfht - 30, y, 0)

            x = 0
            ' Una vez hemos terminado con el contenido del documento se "cierra" el objeto PDFContent
            Contenido.EndText()
            ' EndText must close the block opened by BeginText before the document is closed, and
            ' Close is what finishes and writes the file.
            Escritor.Flush()

            ' Cerramos el documento
            Doc.Close()
            Return True
        Catch ex As Exception
            ' Si aquí también se da una excepción, no podemos hacer nada más... :-)))
            If File.Exists(NombreArchivo) Then
                Try
                    If Doc.IsOpen = True Then
                        Try
                            Contenido.EndText()
                        Catch
                        End Try
                        Doc.Close()
                    End If
                    ' The partial file is deleted so a failed call leaves no incomplete PDF. Any
                    ' error while closing or deleting is swallowed, and the method still returns
                    ' False.
                    File.Delete(NombreArchivo)
                Catch ex2 As Exception
                End Try
            End If
            Return False
        Finally
            ' Finally runs after both Return statements, so CerrarArchivo is called on success and
            ' on failure alike.
            CerrarArchivo()
            Contenido = Nothing
            Escritor = Nothing
            Doc = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns True once the receipt PDF has been written and closed, and False on an exception.
    ''' DetPago is split on tabs into fields read by index: 0 concept, 2 client, 3 id, 4 document
    ''' number, 5 initial debt, 6 date, 7 and 8 amounts, 9 payment form. The printed number comes
    ''' from NreciboX, not from NroRecibo.
    ''' </summary>
    Friend Function PDFReciboPago(ByVal NombreArchivo As String, ByVal DetPago As String, ByVal NroRecibo As Integer) As Boolean
        Dim Doc As New Document(PageSize.A4, 0, 0, 0, 0)
        ' Objeto PDFWriter que representa el archivo PDF que se va a crear
        Dim Escritor As PdfWriter
        ' Aquí guardaremos una referencia al contenido del documento
        Dim Contenido As PdfContentByte
        Dim Fuente As BaseFont
        Dim FuenteNeg As BaseFont
        Dim FuenteNegTit As BaseFont
        Dim x As Integer
        Dim y As Integer
        Dim Pa As Integer = 1
        Dim Factu As New Facturacion
        Try
            ' Creamos una instancia del objeto FileStream para crear el archivo
            Escritor = PdfWriter.GetInstance(Doc, NuevoArchivo(NombreArchivo))
            ' Abrimos el archivo
            Doc.Open()
            ' Con PDFWriter obtenemos el contenido del documento PDF
            Contenido = Escritor.DirectContent

            Doc.NewPage()
            ' Antes de escribir en el documento empezamos un texto
            Contenido.BeginText()
            Dim nom As String, codigo As String

            x = 15
            y = CType(PageSize.A4.Height, Integer)
            y = y - 60

            Dim pdfhf As Integer = CType(PageSize.A4.Height, Integer)
            Dim pdfht As Integer = CType(PageSize.A4.Width, Integer)

            ' Seleccionamos el tipo de letra en modo normal y en negritas
            Fuente = FontFactory.GetFont(FontFactory.HELVETICA, 12, Font.NORMAL).BaseFont
            FuenteNeg = FontFactory.GetFont(FontFactory.HELVETICA, 12, Font.BOLD).BaseFont
            FuenteNegTit = FontFactory.GetFont(FontFactory.HELVETICA, 12, Font.BOLD).BaseFont
            ' Con el contenido, indicamos directamente un color RGB para el texto, indicando la fuente (junto con el tamaño) que vamos a usar
            ' y por último escribimos un texto en particular indicando la coordenadas donde se ha de situar

            Contenido.SetColorFill(BaseColor.BLUE)
            Contenido.SetFontAndSize(FuenteNegTit, 14)
            Contenido.ShowTextAligned(0, NombreEmpresa.ToString, x, y, 0)
            Dim posxi As Integer = 20
            If ImpPres.ToString <> "Tipo 1" Then
                If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") Then
                    Dim imageEnTabla As iTextSharp.text.Image
                    imageEnTabla = iTextSharp.text.Image.GetInstance(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
                    imageEnTabla.SetAbsolutePosition(pdfht - 85, y - 60) 'x, y - alto
                    imageEnTabla.ScaleAbsoluteHeight(70)
                    imageEnTabla.ScaleAbsoluteWidth(70)
                    Doc.Add(imageEnTabla)
                    posxi = 90
                End If
            End If

            Contenido.SetColorFill(BaseColor.BLACK)
            Contenido.SetFontAndSize(Fuente, 8)
            y = y - 10
            Contenido.ShowTextAligned(0, IDpais.ToString & " " & RifEmpresa.ToString, x, y, 0)
            y = y - 8
            Contenido.SetFontAndSize(Fuente, 6)
            Contenido.ShowTextAligned(0, DirEmpresa.ToString, x, y, 0)
            y = y - 7
            Contenido.ShowTextAligned(0, TelEmpresa.ToString, x, y, 0)

            y = y - 10

            y = y - 40

            Dim varDP(12) As String
            ' Split replaces the 13-slot array with exactly as many items as there are fields. If
            ' DetPago has fewer than 10 tab-separated fields, reading varDP(9) throws and the call
            ' returns False.
            varDP = Split(DetPago, vbTab)
            Contenido.SetFontAndSize(Fuente, 8)
            Contenido.ShowTextAligned(2, "Fecha: " & Main.LblFecaja.Text, pdfht - 30, y, 0)
            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 12)
            ' Val followed by the "000000" format pads the number to six digits. For example, "42"
            ' prints as 000042, and a non-numeric value gives 0, which prints as 000000.
            Contenido.ShowTextAligned(0, "Recibo  # " & Format(Val(NreciboX), "000000"), x, y, 0)
            y = y - 40

            Contenido.SetFontAndSize(FuenteNeg, 10)
            Contenido.ShowTextAligned(0, ClienteSTR.ToString & ": ", x + 20, y, 0)
            Contenido.SetFontAndSize(Fuente, 10)
            Contenido.ShowTextAligned(0, varDP(2), x + 100, y, 0)
            y = y - 10
            Contenido.SetFontAndSize(FuenteNeg, 10)
            Contenido.ShowTextAligned(0, IDpais.ToString & ":", x + 20, y, 0)
            Contenido.SetFontAndSize(Fuente, 10)
            Contenido.ShowTextAligned(0, varDP(3), x + 100, y, 0)
            y = y - 10

            Contenido.SetLineWidth(1)
            ' Rectangle grows upward from its corner. At this point y is 637, so the box spans
            ' from 637 to 677 and 565 points wide from x 15, enclosing the client line at 657 and
            ' the id line at 647.
            Contenido.Rectangle(x, y, pdfht - 30, 40)
            Contenido.Stroke()
            y = y - 30
            Contenido.SetFontAndSize(FuenteNeg, 7)
            Contenido.ShowTextAligned(0, "POR CONCEPTO DE: ", x, y, 0)
            y = y - 30
            Contenido.ShowTextAligned(0, varDP(0), x, y, 0)
            y = y - 20
            Contenido.ShowTextAligned(0, "De fecha principal  " & varDP(6) & "   Documento # " & varDP(4), x, y, 0)


            y = y - 20
            Dim DolarRef As Double = 0
            ' IsNumeric guards CDbl, so a blank or non-numeric field stays 0, and the matching
            ' line is then left out.
            If IsNumeric(varDP(5)) = True Then DolarRef = CDbl(varDP(5))
            If DolarRef > 0 Then
                Contenido.ShowTextAligned(0, "TOTAL DEUDA INICIAL " & Mone.ToString & " " & My_Formati(DolarRef, decTot, 1), x, y, 0)
                y = y - 20
            End If
            Dim DolarRef1 As Double = 0
            Dim DolarRef2 As Double = 0
            If IsNumeric(varDP(7)) = True Then DolarRef1 = CDbl(varDP(7))
            If IsNumeric(varDP(8)) = True Then DolarRef2 = CDbl(varDP(8))
            If DolarRef1 > 0 Then
                ' Field 8 is subtracted from field 7. For example, 100 and 30 print a current debt
                ' of 70, while the line below prints 30 as the receipt total.
                Contenido.ShowTextAligned(0, "TOTAL DEUDA ACTUAL " & Mone.ToString & " " & My_Formati((DolarRef1 - DolarRef2), decTot, 0), x, y, 0)
                y = y - 20
            End If
            Contenido.ShowTextAligned(0, "Forma de Pago: " & varDP(9).ToUpper, x, y, 0)
            y = y - 10

            y = y - 30
            Contenido.SetFontAndSize(FuenteNeg, 12)
            Contenido.ShowTextAligned(0, " Total Recibo Por " & Mone.ToString & " " & My_Formati(DolarRef2, decTot, 1), x + 20, y, 0)

            Contenido.SetFontAndSize(Fuente, 7)
            y = y - 30

            Contenido.SetLineWidth(1)
            ' A rectangle one point high serves as a horizontal rule across the width of the
            ' receipt.
            Contenido.Rectangle(x, y, pdfht - 30, 1)
            Contenido.Stroke()

            y = y - 30
            Contenido.SetFontAndSize(Fuente, 6)
            Contenido.ShowTextAligned(0, NombreEmpresa.ToString & " - " & RifEmpresa.ToString & "  " & DirEmpresa.ToString & " - " & TelEmpresa.ToString, x, y, 0)
            y = y - 15
            Contenido.SetFontAndSize(Fuente, 5)

            Contenido.ShowTextAligned(0, "Sistemas DordaBex - Clinicas   Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visitenos en www.dordabex.example 1.1.18", x, y, 0)
            y = y - 15

            Contenido.SetFontAndSize(Fuente, 7)

            ' Dibujamos un rectángulo en las coordenadas especificadas y con el tamaño especificado
            Contenido.SetLineWidth(1)
            Contenido.Rectangle(x, y, pdfht - 30, 1)
            Contenido.Stroke()
            y = 20
            Contenido.SetFontAndSize(Fuente, 7)
            x = 0
            y = 20
            ' Una vez hemos terminado con el contenido del documento se "cierra" el objeto PDFContent
            Contenido.EndText()
            Escritor.Flush()

            ' Cerramos el documento
            Doc.Close()
            Return True
        Catch ex As Exception
            ' Si aquí también se da una excepción, no podemos hacer nada más... :-)))
            If File.Exists(NombreArchivo) Then
                ' A text block left open is ended first, or Close would fail on it.
                If Doc.IsOpen = True Then
                    Try
                        Contenido.EndText()
                    Catch
                    End Try
                    ' Here Close sits outside any inner Try, so an error it raises escapes the
                    ' Catch as an exception instead of ending in False.
                    Doc.Close()
                End If
                Try
                    ' Removes the incomplete receipt file. A failed delete is ignored, and the
                    ' method still returns False.
                    File.Delete(NombreArchivo)
                Catch ex2 As Exception
                End Try
            End If
            Return False
        Finally
            CerrarArchivo()
            Contenido = Nothing
            Escritor = Nothing
            Doc = Nothing
        End Try
    End Function
End Class
