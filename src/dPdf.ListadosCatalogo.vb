' Turns the rows of a DataGridView into an A4 PDF with iTextSharp, in two layouts: a column
' listing and a catalogue of items with photos, grouped under department headings. Both functions
' follow the same path. They open a Document on the stream returned by NuevoArchivo and draw every
' string and image at absolute coordinates on the writer's direct content, inside a single
' BeginText/EndText block. They repeat the company header each time the running Y position drops
' to 100 points or lower, and finish with a rule and a footer. Each returns True on success. On
' any exception it deletes the output file if it exists and returns False, and CerrarArchivo runs
' in every case.
Imports System.IO
Imports MySql.Data
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class dPdf

    ''' <summary>
    ''' Prints the grid columns listed in matrices, one text line per grid row. msizes caps the
    ''' characters shown per column, maligment picks left alignment for 0 and right alignment
    ''' otherwise, and mcurrent gives the width added to the running X before each column. msizes,
    ''' maligment and mcurrent are indexed up to UBound(matrices), so each must be at least as long
    ''' as matrices.
    ''' </summary>
    Friend Function PDFListadosFiles(ByVal landscape As Boolean, ByVal NombreArchivo As String, ByVal Obji As Object, ByVal ititulo As String, ByVal ititulo1 As String, ByVal tamañoletra1 As Integer, ByVal tamañoletra2 As Integer, ByVal matrices() As Integer, ByVal msizes() As Integer, ByVal maligment() As Integer, ByVal mcurrent() As Integer) As Boolean


        ' The page size is set before Open, so every page, including those added later by NewPage,
        ' uses the chosen orientation.
        Dim imifiledoc As New Document
        If landscape Then
            imifiledoc.SetPageSize(PageSize.A4.Rotate)
        Else
            imifiledoc.SetPageSize(PageSize.A4)
        End If
        Dim usadoc As PdfWriter
        Dim contentodoc As PdfContentByte
        Dim midoc1, midoc2, midoc3 As BaseFont
        Dim sigxdoc, sigydoc As Integer
        Dim paginaactual As Integer = 1

        ' The conversion from Obji runs before the Try, so a non-grid argument raises its
        ' exception to the caller instead of returning False.
        Dim grd As DataGridView = Obji

        Try
            ' The writer must be bound to the document before Open, or nothing drawn on
            ' DirectContent reaches the file.
            usadoc = PdfWriter.GetInstance(imifiledoc, NuevoArchivo(NombreArchivo))
            imifiledoc.Open()
            contentodoc = usadoc.DirectContent
            imifiledoc.NewPage()

            ' The text block stays open for the whole report and is closed only around each
            ' NewPage and at the end.
            contentodoc.BeginText()
            'Encabezado
            sigxdoc = 15
            Dim modw As Integer

            ' In portrait, A4 is 595 by 842 points, so Y starts at 842 - 50 = 792. In landscape,
            ' the rotated page is 842 wide and 595 high, so Y starts at 545.
            If landscape Then
                sigydoc = PageSize.A4.Rotate.Height
                modw = PageSize.A4.Rotate.Width
            Else
                sigydoc = PageSize.A4.Height
                modw = PageSize.A4.Width
            End If

            sigydoc = sigydoc - 50
            'create a new font and text
            midoc1 = FontFactory.GetFont("Helvetica", 12, Font.NORMAL).BaseFont
            ' Only the BaseFont is kept, so the size 12 here has no effect; each SetFontAndSize
            ' call sets the real size. midoc2 and midoc3 are the same bold face.
            midoc2 = FontFactory.GetFont("Helvetica", 12, Font.BOLD).BaseFont
            midoc3 = FontFactory.GetFont("Helvetica", 12, Font.BOLD).BaseFont

            contentodoc.SetColorFill(BaseColor.BLUE)
            contentodoc.SetFontAndSize(midoc3, 14)
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, NombreEmpresa.ToString, sigxdoc, sigydoc, 0)

            ' The right-aligned page number and date end at modw - corrector. The 40-point margin
            ' grows to 100 when a logo is drawn, so the text clears the 70-point image placed at
            ' modw - 95.
            Dim corrector As Integer = 40

            'imprimir logo
            If My.Computer.FileSystem.FileExists(RutaMain.ToString + "logo.jpg") Then
                'Logo a Imprimir
                Dim gif1 As Image = Image.GetInstance(RutaMain.ToString + "logo.jpg")
                ' In portrait, the logo's lower-left corner lands at (500, 732), and it is scaled
                ' to 70 by 70 whatever its original size.
                gif1.SetAbsolutePosition(modw - 95, sigydoc - 60)
                gif1.ScaleAbsoluteHeight(70)
                gif1.ScaleAbsoluteWidth(70)
                imifiledoc.Add(gif1)
                corrector = 100
            End If

            contentodoc.SetColorFill(BaseColor.BLACK)
            contentodoc.SetFontAndSize(midoc1, 8)
            ' Portrait trace: the company name is at 792, the Rif line at 782, the address at 774,
            ' the phone and page number at 767, the date at 759, the title at 739, and the column
            ' headers at 719.
            sigydoc = sigydoc - 10
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Rif " & RifEmpresa.ToString, sigxdoc, sigydoc, 0)
            sigydoc = sigydoc - 8
            contentodoc.SetFontAndSize(midoc1, 6)
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, DirEmpresa.ToString, sigxdoc, sigydoc, 0)
            sigydoc = sigydoc - 7
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, TelEmpresa.ToString, sigxdoc, sigydoc, 0)
            contentodoc.SetFontAndSize(midoc1, 7)
            ' Pagina nro
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Pagina " & paginaactual, modw - corrector, sigydoc, 0)

            sigydoc = sigydoc - 8
            'Fecha y Hora
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Today.Date, modw - corrector, sigydoc, 0)
            sigydoc = sigydoc - 20
            contentodoc.SetFontAndSize(midoc3, 10)
            contentodoc.SetColorFill(BaseColor.BLUE)
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_CENTER, ititulo, modw / 2, sigydoc, 0)

            contentodoc.SetColorFill(BaseColor.BLACK)

            sigydoc = sigydoc - 20


            ' UBound of an empty array is -1, so with no columns both loops are skipped and only
            ' the header and footer print.
            Dim ubmatrices As Integer = UBound(matrices)
            Dim j1tmp, i3tmp As Integer

            contentodoc.SetFontAndSize(midoc2, tamañoletra2)



            ' X accumulates before each column is drawn. With mcurrent = {30, 100, 60}, the
            ' anchors are 32, 134 and 196. A left-aligned column starts at its anchor, and a
            ' right-aligned one ends there.
            sigxdoc = 0
            For i3tmp = 0 To ubmatrices
                sigxdoc = sigxdoc + (mcurrent(i3tmp) + 2)
                If maligment(i3tmp) = 0 Then
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Left(grd.Columns(matrices(i3tmp)).HeaderText, msizes(i3tmp)), sigxdoc, sigydoc, 0)
                Else
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Left(grd.Columns(matrices(i3tmp)).HeaderText, msizes(i3tmp)), sigxdoc, sigydoc, 0)
                End If
            Next

            ' Data rows begin 10 points below the headers, at 709 in portrait.
            sigydoc = sigydoc - 10


            contentodoc.SetFontAndSize(midoc1, tamañoletra1)

            ' With zero rows, the loop does not run and the footer follows the headers directly.
            For j1tmp = 0 To grd.RowCount - 1
                sigxdoc = 0
                For i3tmp = 0 To ubmatrices
                    sigxdoc = sigxdoc + (mcurrent(i3tmp) + 2)
                    If maligment(i3tmp) = 0 Then
                        ' Left converts the cell value to a string and keeps at most msizes(i3tmp)
                        ' characters, so long values are cut rather than wrapped.
                        contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Left(grd.Item(matrices(i3tmp), j1tmp).Value, msizes(i3tmp)), sigxdoc, sigydoc, 0)
                    Else
                        contentodoc.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Left(grd.Item(matrices(i3tmp), j1tmp).Value, msizes(i3tmp)), sigxdoc, sigydoc, 0)
                    End If
                Next
                sigydoc = sigydoc - 10
                ' Each row uses 10 points. In portrait, rows print at 709, 699, and so on down to
                ' 109; after that row Y becomes 99, which triggers the break. That fits 61 rows on
                ' the first page. The continuation notes print at 79, 71 and 64.
                If sigydoc <= 100 Then 'Nueva Pagina
                    sigydoc = sigydoc - 20
                    sigxdoc = 15
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Continua en la siguiente pagina ... ", sigxdoc, sigydoc, 0)
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, NombreEmpresa.ToString & " " & RifEmpresa.ToString, sigxdoc, sigydoc - 8, 0)

                    contentodoc.SetFontAndSize(midoc1, 6)
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Sistemas DordaBex - Clinicas 1.1.18  Soluciones Profesionales en Software Administrativo " &
                                                "Comercial y Especializado.  Visitenos en www.dordabex.com", sigxdoc, sigydoc - 15, 0)
                    ' iText needs BeginText and EndText to be balanced when a page ends, so the
                    ' block is closed before NewPage and reopened right after it.
                    contentodoc.EndText()
                    imifiledoc.NewPage()
                    contentodoc.BeginText()
                    paginaactual = paginaactual + 1
                    ' Only Y is reset. X is still 15 from the continuation notes, so the repeated
                    ' header uses the same left margin as the first page.
                    If landscape Then
                        sigydoc = PageSize.A4.Rotate.Height
                    Else
                        sigydoc = PageSize.A4.Height
                    End If

                    sigydoc = sigydoc - 50
                    contentodoc.SetColorFill(BaseColor.BLUE)
                    contentodoc.SetFontAndSize(midoc3, 14)
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, NombreEmpresa.ToString, sigxdoc, sigydoc, 0)

                    'imprimir logo
                    If My.Computer.FileSystem.FileExists(RutaMain.ToString + "logo.jpg") Then
                        'Logo a Imprimir
                        Dim gif3 As Image = Image.GetInstance(RutaMain.ToString + "logo.jpg")
                        gif3.SetAbsolutePosition(modw - 95, sigydoc - 60)
                        gif3.ScaleAbsoluteHeight(70)
                        gif3.ScaleAbsoluteWidth(70)
                        imifiledoc.Add(gif3)
                        ' corrector is not reset per page, so once a logo has been drawn, later
                        ' pages keep the 100-point margin.
                        corrector = 100
                    End If

                    contentodoc.SetColorFill(BaseColor.BLACK)
                    contentodoc.SetFontAndSize(midoc1, 8)
                    sigydoc = sigydoc - 10
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Rif " & RifEmpresa.ToString, sigxdoc, sigydoc, 0)
                    sigydoc = sigydoc - 8
                    contentodoc.SetFontAndSize(midoc1, 6)
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, DirEmpresa.ToString, sigxdoc, sigydoc, 0)
                    sigydoc = sigydoc - 7
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, TelEmpresa.ToString, sigxdoc, sigydoc, 0)
                    contentodoc.SetFontAndSize(midoc1, 7)
                    ' Pagina nro
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Pagina " & paginaactual, modw - corrector, sigydoc, 0)

                    sigydoc = sigydoc - 8
                    'Fecha y Hora
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Today.Date, modw - corrector, sigydoc, 0)

                    sigydoc = sigydoc - 20
                    contentodoc.SetFontAndSize(midoc3, 10)
                    contentodoc.SetColorFill(BaseColor.BLUE)
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_CENTER, ititulo, modw / 2, sigydoc, 0)


                    contentodoc.SetColorFill(BaseColor.BLACK)

                    sigydoc = sigydoc - 20
                    contentodoc.SetFontAndSize(midoc2, tamañoletra2)
                    ' The column headers are redrawn with the same X accumulation, so every page
                    ' lines up with the first.
                    sigxdoc = 0
                    For i3tmp = 0 To ubmatrices
                        sigxdoc = sigxdoc + (mcurrent(i3tmp) + 2)
                        If maligment(i3tmp) = 0 Then
                            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Left(grd.Columns(matrices(i3tmp)).HeaderText, msizes(i3tmp)), sigxdoc, sigydoc, 0)
                        Else
                            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Left(grd.Columns(matrices(i3tmp)).HeaderText, msizes(i3tmp)), sigxdoc, sigydoc, 0)
                        End If
                    Next
                    ' The font switches back to the row size, because the next row is drawn with
                    ' no font change of its own.
                    sigydoc = sigydoc - 10
                    contentodoc.SetFontAndSize(midoc1, tamañoletra1)
                End If
            Next
            ' A 1-point-high rectangle, modw - 35 wide, is drawn at the last Y as a closing rule.
            ' The footer text follows 10 points lower.
            sigxdoc = 15
            contentodoc.SetColorFill(BaseColor.BLUE)
            contentodoc.SetLineWidth(1)
            contentodoc.Rectangle(sigxdoc, sigydoc, modw - 35, 1)
            contentodoc.Stroke()
            sigydoc = sigydoc - 10
            'Pie de Pagina
            contentodoc.SetColorFill(BaseColor.BLACK)
            ' No font is set before this line, so the company line uses the row size tamañoletra1
            ' left from the loop.
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, NombreEmpresa.ToString & " " & RifEmpresa.ToString, sigxdoc, sigydoc, 0)
            contentodoc.SetFontAndSize(midoc1, 6)
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Sistemas DordaBex - Clinicas 1.1.18  Soluciones Profesionales en Software Administrativo " &
                                        "Comercial y Especializado.  Visitenos en www.dordabex.com", sigxdoc, sigydoc - 8, 0)
            ' The text block is closed before Flush and Close, because an open block at document
            ' close makes iText fail.
            contentodoc.EndText()
            usadoc.Flush()
            imifiledoc.Close()
            PDFListadosFiles = True
        Catch ex As Exception
            ' EndText may itself throw if the failure came with no block open, so that error is
            ' swallowed to let cleanup continue.
            If contentodoc IsNot Nothing Then
                Try
                    contentodoc.EndText()
                Catch
                End Try
            End If
            ' The partial file is removed so a failed run leaves no unreadable PDF behind. The
            ' document is closed first when it is still open.
            If File.Exists(NombreArchivo) Then
                If imifiledoc.IsOpen Then imifiledoc.Close()
                File.Delete(NombreArchivo)
            End If
            PDFListadosFiles = False
        Finally
            ' This runs after both success and failure, and drops the local references to the
            ' writer and document.
            CerrarArchivo()
            contentodoc = Nothing
            usadoc = Nothing
            imifiledoc = Nothing
        End Try

    End Function



    ''' <summary>
    ''' Builds the catalogue layout. Only header text decides the role of each column in matrices.
    ''' msizes, maligment and mcurrent are not read here, and nmoney is printed before each price.
    ''' </summary>
    Friend Function PDFCatalogoFiles(ByVal landscape As Boolean, ByVal NombreArchivo As String, ByVal nmoney As String, ByVal Obji As Object, ByVal ititulo As String, ByVal ititulo1 As String, ByVal matrices() As Integer, ByVal msizes() As Integer, ByVal maligment() As Integer, ByVal mcurrent() As Integer) As Boolean

        Dim imifiledoc As New Document
        If landscape Then
            imifiledoc.SetPageSize(PageSize.A4.Rotate)
        Else
            imifiledoc.SetPageSize(PageSize.A4)
        End If
        Dim usadoc As PdfWriter
        Dim contentodoc As PdfContentByte
        Dim midoc1, midoc2, midoc3 As BaseFont
        Dim sigxdoc, sigydoc As Integer
        Dim paginaactual As Integer = 1

        Dim grd As DataGridView = Obji

        Try
            usadoc = PdfWriter.GetInstance(imifiledoc, NuevoArchivo(NombreArchivo))
            imifiledoc.Open()
            contentodoc = usadoc.DirectContent
            imifiledoc.NewPage()

            contentodoc.BeginText()
            'Encabezado
            sigxdoc = 15
            Dim modw As Integer

            If landscape Then
                sigydoc = PageSize.A4.Rotate.Height
                modw = PageSize.A4.Rotate.Width
            Else
                sigydoc = PageSize.A4.Height
                modw = PageSize.A4.Width
            End If

            sigydoc = sigydoc - 50
            'create a new font and text
            midoc1 = FontFactory.GetFont("Helvetica", 12, Font.NORMAL).BaseFont
            midoc2 = FontFactory.GetFont("Helvetica", 12, Font.BOLD).BaseFont
            midoc3 = FontFactory.GetFont("Helvetica", 12, Font.BOLD).BaseFont

            contentodoc.SetColorFill(BaseColor.BLUE)
            contentodoc.SetFontAndSize(midoc3, 14)
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, NombreEmpresa.ToString, sigxdoc, sigydoc, 0)

            Dim corrector As Integer = 40

            'imprimir logo
            If My.Computer.FileSystem.FileExists(RutaMain.ToString + "logo.jpg") Then
                'Logo a Imprimir
                Dim gif1 As Image = Image.GetInstance(RutaMain.ToString + "logo.jpg")
                gif1.SetAbsolutePosition(modw - 95, sigydoc - 60)
                gif1.ScaleAbsoluteHeight(70)
                gif1.ScaleAbsoluteWidth(70)
                imifiledoc.Add(gif1)
                corrector = 100
            End If

            contentodoc.SetColorFill(BaseColor.BLACK)
            contentodoc.SetFontAndSize(midoc1, 8)
            sigydoc = sigydoc - 10
            ' In this layout the first header line starts with IDpais instead of the fixed "Rif"
            ' label.
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, IDpais.ToString & " " & RifEmpresa.ToString, sigxdoc, sigydoc, 0)
            sigydoc = sigydoc - 8
            contentodoc.SetFontAndSize(midoc1, 6)
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, DirEmpresa.ToString, sigxdoc, sigydoc, 0)
            sigydoc = sigydoc - 7
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, TelEmpresa.ToString, sigxdoc, sigydoc, 0)
            contentodoc.SetFontAndSize(midoc1, 7)
            ' Pagina nro
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Pagina " & paginaactual, modw - corrector, sigydoc, 0)

            sigydoc = sigydoc - 8
            'Fecha y Hora
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Today.Date, modw - corrector, sigydoc, 0)
            sigydoc = sigydoc - 20
            contentodoc.SetFontAndSize(midoc3, 10)
            contentodoc.SetColorFill(BaseColor.BLUE)
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_CENTER, ititulo, modw / 2, sigydoc, 0)


            contentodoc.SetColorFill(BaseColor.BLACK)
            sigydoc = sigydoc - 20

            Dim ubmatrices As Integer = UBound(matrices)
            Dim j1tmp, i2tmp, i3tmp As Integer
            ' These hold grid column indices, found by header text below. If no header matches,
            ' the index stays 0, so that role reads grid column 0.
            Dim ventas As Integer
            Dim mdes As Integer
            Dim mfoto As Integer
            Dim mprec As Integer
            Dim mdesu As Integer


            contentodoc.SetFontAndSize(midoc2, 7)
            sigxdoc = 0
            ' Only the columns listed in matrices are searched. If two headers match the same
            ' role, the later one wins. Any header starting with "Precio" counts as the price
            ' column.
            For i3tmp = 0 To ubmatrices
                If grd.Columns(matrices(i3tmp)).HeaderText = "Código" Then mfoto = matrices(i3tmp)
                If grd.Columns(matrices(i3tmp)).HeaderText = "Departamento" Then ventas = matrices(i3tmp)
                If grd.Columns(matrices(i3tmp)).HeaderText = "Descripción" Then mdes = matrices(i3tmp)
                If grd.Columns(matrices(i3tmp)).HeaderText = "Unidad de Medida" Then mdesu = matrices(i3tmp)
                If Left(grd.Columns(matrices(i3tmp)).HeaderText, 6) = "Precio" Then mprec = matrices(i3tmp)
            Next

            ' linea1 holds the last department printed. Starting it empty means the first
            ' non-empty department always gets a heading.
            Dim linea1 As String = ""

            For j1tmp = 0 To grd.RowCount - 1
                sigxdoc = 15
                ' A red heading uses 30 points of height, and only when the department value
                ' differs from the previous row's. Rows must therefore be sorted by department, or
                ' the same heading repeats. Empty departments get no heading and do not reset
                ' linea1.
                If linea1 <> grd.Item(ventas, j1tmp).Value Then
                    If grd.Item(ventas, j1tmp).Value <> "" Then
                        contentodoc.SetColorFill(BaseColor.RED)
                        contentodoc.SetFontAndSize(midoc3, 12)
                        sigydoc = sigydoc - 15
                        contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, grd.Item(ventas, j1tmp).Value, sigxdoc, sigydoc, 0)
                        sigydoc = sigydoc - 15
                        linea1 = grd.Item(ventas, j1tmp).Value
                    End If
                End If

                Dim TmpFoto As String
                ' The photo file name is the item's code cell plus ".jpg". If it is missing, a
                ' fallback error image is tried. If neither exists, no image is drawn and the text
                ' stays at X 15.
                TmpFoto = RutaMain.ToString + EmpFolder + "Data\" & grd.Item(mfoto, j1tmp).Value & ".jpg"
                If Not My.Computer.FileSystem.FileExists(TmpFoto) Then TmpFoto = RutaMain.ToString + EmpFolder + "Errores\" + "ERRORIMAGEL.jpg"
                If My.Computer.FileSystem.FileExists(TmpFoto) Then
                    Dim gif2 As Image = Image.GetInstance(TmpFoto)
                    ' The 50-by-50 photo sits at X 15, with its bottom 38 points below the
                    ' description line. The text then moves to X 80 to clear it.
                    gif2.SetAbsolutePosition(sigxdoc, sigydoc - 38)
                    gif2.ScaleAbsoluteHeight(50)
                    gif2.ScaleAbsoluteWidth(50)
                    imifiledoc.Add(gif2)
                    sigxdoc = 80
                End If
                contentodoc.SetColorFill(BaseColor.BLACK)
                contentodoc.SetFontAndSize(midoc2, 10)
                ' The description is cut to 150 characters and the unit to 20, joined by " - ".
                contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Left(grd.Item(mdes, j1tmp).Value, 150) & " - " & Left(grd.Item(mdesu, j1tmp).Value, 20), sigxdoc, sigydoc, 0)

                sigydoc = sigydoc - 12
                contentodoc.SetFontAndSize(midoc1, 8)
                Dim tmptext As String
                tmptext = ""

                ' The second line joins every other selected column that has a non-empty value,
                ' each followed by " - ". Description, price and code are left out, while the
                ' department and unit are included. The result is cut to 180 characters.
                For i2tmp = 0 To ubmatrices
                    If matrices(i2tmp) <> mdes And matrices(i2tmp) <> mprec And matrices(i2tmp) <> mfoto Then
                        If grd.Item(matrices(i2tmp), j1tmp).Value <> "" Then
                            tmptext = tmptext & grd.Item(matrices(i2tmp), j1tmp).Value & " - "
                        End If
                    End If
                Next
                contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Left(tmptext, 180), sigxdoc, sigydoc, 0)

                sigydoc = sigydoc - 10
                contentodoc.SetFontAndSize(midoc1, 8)
                contentodoc.SetColorFill(BaseColor.GRAY)
                contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Left(grd.Item(mfoto, j1tmp).Value, 15), sigxdoc, sigydoc, 0)
                contentodoc.SetColorFill(BaseColor.BLUE)
                contentodoc.SetFontAndSize(midoc2, 10)
                ' The price is right-aligned 150 points past the text start, so it ends at 230
                ' when a photo is drawn and at 165 without one.
                contentodoc.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, nmoney & " " & Left(grd.Item(mprec, j1tmp).Value, 20), sigxdoc + 150, sigydoc, 0)

                ' Each item uses 12 + 10 + 15 + 15 = 52 points, plus 30 when a department heading
                ' precedes it. The gray separator is a zero-height rectangle modw - 30 wide.
                sigydoc = sigydoc - 15
                sigxdoc = 15
                contentodoc.SetLineWidth(0.5)
                contentodoc.SetColorStroke(BaseColor.GRAY)
                contentodoc.Rectangle(sigxdoc, sigydoc, modw - 30, 0)
                contentodoc.Stroke()

                sigydoc = sigydoc - 15

                ' The check runs after each whole item, so an item is never split across pages. It
                ' uses the same 100-point limit and continuation notes as the listing.
                If sigydoc <= 100 Then 'Nueva Pagina
                    sigydoc = sigydoc - 20
                    sigxdoc = 15
                    contentodoc.SetColorFill(BaseColor.BLACK)
                    contentodoc.SetFontAndSize(midoc1, 7)
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Continua en la siguiente pagina ... ", sigxdoc, sigydoc, 0)
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, NombreEmpresa.ToString & " " & RifEmpresa.ToString, sigxdoc, sigydoc - 8, 0)

                    contentodoc.SetFontAndSize(midoc1, 6)
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Sistemas DordaBex - Clinicas 1.1.18  Soluciones Profesionales en Software Administrativo " &
                                                "Comercial y Especializado.  Visitenos en www.dordabex.com", sigxdoc, sigydoc - 15, 0)
                    contentodoc.EndText()
                    imifiledoc.NewPage()
                    contentodoc.BeginText()
                    paginaactual = paginaactual + 1
                    'Encabezado
                    If landscape Then
                        sigydoc = PageSize.A4.Rotate.Height
                    Else
                        sigydoc = PageSize.A4.Height
                    End If

                    sigydoc = sigydoc - 50

                    contentodoc.SetColorFill(BaseColor.BLUE)
                    contentodoc.SetFontAndSize(midoc3, 14)
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, NombreEmpresa.ToString, sigxdoc, sigydoc, 0)

                    'imprimir logo
                    If My.Computer.FileSystem.FileExists(RutaMain.ToString + "logo.jpg") Then
                        'Logo a Imprimir
                        Dim gif1 As Image = Image.GetInstance(RutaMain.ToString + "logo.jpg")
                        gif1.SetAbsolutePosition(modw - 95, sigydoc - 60)
                        gif1.ScaleAbsoluteHeight(70)
                        gif1.ScaleAbsoluteWidth(70)
                        imifiledoc.Add(gif1)
                        corrector = 100
                    End If

                    contentodoc.SetColorFill(BaseColor.BLACK)
                    contentodoc.SetFontAndSize(midoc1, 8)
                    sigydoc = sigydoc - 10
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, IDpais.ToString & " " & RifEmpresa.ToString, sigxdoc, sigydoc, 0)
                    sigydoc = sigydoc - 8
                    contentodoc.SetFontAndSize(midoc1, 6)
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, DirEmpresa.ToString, sigxdoc, sigydoc, 0)
                    sigydoc = sigydoc - 7
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, TelEmpresa.ToString, sigxdoc, sigydoc, 0)
                    contentodoc.SetFontAndSize(midoc1, 7)
                    ' Pagina nro
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Pagina " & paginaactual, modw - corrector, sigydoc, 0)

                    sigydoc = sigydoc - 8
                    'Fecha y Hora
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Today.Date, modw - corrector, sigydoc, 0)

                    sigydoc = sigydoc - 20
                    contentodoc.SetFontAndSize(midoc3, 10)
                    contentodoc.SetColorFill(BaseColor.BLUE)
                    contentodoc.ShowTextAligned(PdfContentByte.ALIGN_CENTER, ititulo, modw / 2, sigydoc, 0)
                    contentodoc.SetColorFill(BaseColor.BLACK)
                    sigydoc = sigydoc - 20


                    ' These values are overwritten at the start of the next item, where X is set
                    ' back to 15 and each line sets its own font.
                    contentodoc.SetFontAndSize(midoc2, 7)
                    sigxdoc = 0
                End If
            Next
            sigxdoc = 15
            contentodoc.SetColorFill(BaseColor.BLUE)
            contentodoc.SetLineWidth(1)
            contentodoc.Rectangle(sigxdoc, sigydoc, modw - 35, 1)
            contentodoc.Stroke()
            sigydoc = sigydoc - 10
            'Pie de Pagina
            contentodoc.SetColorFill(BaseColor.BLACK)
            ' Unlike the listing, the font is set explicitly here, because the last item left a
            ' 10-point bold font active.
            contentodoc.SetFontAndSize(midoc1, 7)
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, NombreEmpresa.ToString & " " & RifEmpresa.ToString, sigxdoc, sigydoc, 0)
            contentodoc.SetFontAndSize(midoc1, 6)
            contentodoc.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Sistemas DordaBex - Clinicas 1.1.18  Soluciones Profesionales en Software Administrativo " &
                                        "Comercial y Especializado.  Visitenos en www.dordabex.com", sigxdoc, sigydoc - 8, 0)
            contentodoc.EndText()
            usadoc.Flush()
            imifiledoc.Close()
            PDFCatalogoFiles = True
        Catch ex As Exception
            If contentodoc IsNot Nothing Then
                Try
                    contentodoc.EndText()
                Catch
                End Try
            End If
            If File.Exists(NombreArchivo) Then
                If imifiledoc.IsOpen Then imifiledoc.Close()
                File.Delete(NombreArchivo)
            End If
            PDFCatalogoFiles = False
        Finally
            CerrarArchivo()
            contentodoc = Nothing
            usadoc = Nothing
            imifiledoc = Nothing
        End Try

    End Function

End Class
