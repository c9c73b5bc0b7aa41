' Renders a landscape A4 IVA withholding voucher as a PDF: a header with an optional logo, the
' agent's and the withheld party's details, one ruled row per source row, a totals box, signature
' lines, an optional stamp image and footer text. Header fields come from a tab-separated string,
' row cells come from Obji through late-bound Rows.Count and Item(column, row).Value, and totals
' come from a Double array. Drawing uses iTextSharp direct content at absolute coordinates, with
' vgY as a cursor that moves down from the page top. Each BeginText must be matched by EndText
' before NewPage or Close. On any failure the partial file is deleted and False is returned.
Imports System.IO

Partial Public Class dPdf

    ''' <summary>
    ''' Printed as two slices of up to 208 characters, so any text past character 416 would not
    ''' appear.
    ''' </summary>
    Const Law_ret_IVA As String = ("Ley IVA - Articulo 11: La administración Tributaria podrá designar como " &
                                    "responsables del pago del impuesto, en calidad de agentes de retención, a quienes " &
                                    "por sus funciones públicas o por razón de sus actividades privadas intervengan en " &
                                    "operaciones gravadas con el impuesto establecido en este decreto con Rango, Valor y Fuerza de Ley.") 'ESTRUCTURA LEY IVA

    ''' <summary>
    ''' Drawn once, bold at size 7, at the fixed height 40 on the last page.
    ''' </summary>
    Const Law_ret_prov As String = ("Este comprobante se emite cumpliendo con lo establecido en el Articulo N°. 16 " &
                                    "de la providencia de Administrativa SNAT/2025/000054, " &
                                    "de fecha 02 de Julio 2025, " &
                                    "Publicada en Gaceta Oficial N° 43.171 del 16 de julio de 2025") 'ESTRUCTURA PROV.

    ''' <summary>
    ''' T_titulo must hold at least 22 tab-separated fields, because index 21 is read, and T_Totales
    ''' must hold indices 0 to 5. A shorter input throws, and the call ends in the Catch path and
    ''' returns False.
    ''' </summary>
    Friend Function RetencionIVA_PDF(ByVal NombreArchivo As String,
                                     ByVal T_titulo As String,
                                     ByVal T_Totales() As Double,
                                     ByVal Obji As Object) 'ESTRUCTURA PDF IVA

        Dim Ok_pdf As Object

        ' The margins are zero and the rotated A4 page is 842 by 595 points, so the x positions up
        ' to 835 span nearly the full width and vgY starts at 595.
        Dim Doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4.Rotate(), 0, 0, 0, 0)

        Dim pdfW As iTextSharp.text.pdf.PdfWriter

        Dim pdfp As iTextSharp.text.pdf.PdfContentByte

        Dim Fuente As iTextSharp.text.pdf.BaseFont
        Dim FuenteB As iTextSharp.text.pdf.BaseFont

        Dim vgY As Integer
        Dim vgX As Integer

        Dim yPag As Integer = 1


        Try
            ' CerrarArchivo runs in Finally whether or not the writer is created here.
            pdfW = iTextSharp.text.pdf.PdfWriter.GetInstance(Doc, NuevoArchivo(NombreArchivo))
            Doc.Open()
            pdfp = pdfW.DirectContent
            Doc.NewPage()

            ' The text block is opened once here and stays open across all the text calls until
            ' EndText at a page break or at the end.
            pdfp.BeginText()
            vgX = 0
            vgY = iTextSharp.text.PageSize.A4.Rotate().Height

            Dim T_i As Integer = 0

            ' NREG is the last row index. Because the loop is Do...Loop While, row 0 is read
            ' before the count is ever tested, even when NREG is -1.
            Dim NREG As Integer = Obji.Rows.Count - 1

            ' FontFactory style 0 is normal and 1 is bold; only the BaseFont is kept and the size
            ' is set on each use.
            Fuente = iTextSharp.text.FontFactory.GetFont("Helvetica", 12, 0).BaseFont

            FuenteB = iTextSharp.text.FontFactory.GetFont("Helvetica", 12, 1).BaseFont

            pdfp.SetFontAndSize(FuenteB, 16)

            pdfp.SetColorFill(iTextSharp.text.BaseColor.BLACK)

            'TITULO DEL DOCUMENTO
            vgY = vgY - 20

            Dim my_text As String
            my_text = T_titulo

            Dim T_txt() As String

            ' Chr(9) is the tab character. The header fields are then read by fixed positions: 0,
            ' 1, 2, 13, 18, 19, 20 and 21.
            T_txt = Split(my_text, Chr(9))

            ' The cursor is at 575 here, so the 100 by 100 logo at x 730 spans from 495 up to the
            ' top edge at 595.
            If My.Computer.FileSystem.FileExists(RutaMain.ToString + EmpFolder + "Servicios\logo.png") Then
                Dim LogoEmpresa As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(RutaMain.ToString + EmpFolder + "Servicios\logo.png")
                LogoEmpresa.SetAbsolutePosition(730, vgY - 80)
                LogoEmpresa.ScaleAbsoluteHeight(100)
                LogoEmpresa.ScaleAbsoluteWidth(100)
                Doc.Add(LogoEmpresa)
            End If

            ' When Ltrue is False and LdemoX is not 2, an extra line is drawn and every later
            ' header row shifts down by 20.
            If Not Ltrue And Not (LdemoX = 2) Then
                pdfp.ShowTextAligned(0, "Versión demostrativa Sistemas DordaBex - Clinicas ", 50, vgY, 0)
                vgY = vgY - 20
            End If

            pdfp.ShowTextAligned(0, Tit_ret_IVA, 40, vgY, 0)
            vgY = vgY - 20

            pdfp.SetFontAndSize(Fuente, 6)
            pdfp.ShowTextAligned(0, Microsoft.VisualBasic.Left(Law_ret_IVA, 208), 40, vgY, 0)
            vgY = vgY - 10
            pdfp.ShowTextAligned(0, Mid(Law_ret_IVA, 209, 208), 40, vgY, 0)

            pdfp.SetFontAndSize(FuenteB, 9)
            vgY = vgY - 35

            ' X_c is the running x position and X_i is the step between header columns.
            Dim X_i As Integer 'inicio de pregunta
            Dim X_c As Integer 'columna de pregunta
            Dim X_cg As Boolean 'me indica cuando hay correlativo
            X_i = 230
            X_c = 100


            X_cg = False


            ' A field 21 longer than 3 characters adds a fourth column, so the step narrows.
            ' Without it the labels sit at 100, 330 and 560; with it they sit at 100, 250, 400 and
            ' 550.
            If T_txt(21) <> "" Then
                If T_txt(21).Length > 3 Then
                    X_cg = True
                    X_i = 150
                End If
            End If

            pdfp.SetFontAndSize(FuenteB, 9)

            pdfp.ShowTextAligned(0, "Numero de Comprobante", X_c, vgY, 0)
            If X_cg = True Then 'SI HAY CORRELATIVO
                X_c = X_c + X_i
                pdfp.ShowTextAligned(0, "Numero de Control Digital", X_c, vgY, 0)
            End If
            X_c = X_c + X_i

            pdfp.ShowTextAligned(0, "Fecha de Emisión", X_c, vgY, 0)
            X_c = X_c + X_i

            pdfp.SetFontAndSize(FuenteB, 6)
            pdfp.ShowTextAligned(0, "Fecha de Entrega (Si es Diferente a la de emisión)", X_c, vgY, 0)

            vgY = vgY - 10

            ' Reset so the value line repeats the same steps and each value lands under its label.
            X_c = 100

            pdfp.SetFontAndSize(Fuente, 9)
            ' Hyphens are removed from field 0 before it is shown.
            pdfp.ShowTextAligned(0, Replace(T_txt(0), "-", ""), X_c, vgY, 0)

            If X_cg = True Then
                X_c = X_c + X_i
                pdfp.ShowTextAligned(0, T_txt(21), X_c, vgY, 0)
            End If
            X_c = X_c + X_i


            pdfp.ShowTextAligned(0, T_txt(18), X_c, vgY, 0)

            pdfp.SetFontAndSize(FuenteB, 6)
            X_c = X_c + X_i
            pdfp.ShowTextAligned(0, "______/______/__________", X_c, vgY, 0)

            'SEGUNDO RENGLON

            vgY = vgY - 30

            pdfp.SetFontAndSize(FuenteB, 9)
            X_c = 20

            pdfp.ShowTextAligned(0, "Nombre o Razón Social del Agente de Retención ", X_c, vgY, 0)

            X_c = 540

            pdfp.ShowTextAligned(0, "Rif del Agente de Retención ", X_c, vgY, 0)

            X_c = 700

            pdfp.ShowTextAligned(0, "Periodo Fiscal", X_c, vgY, 0)

            vgY = vgY - 10

            pdfp.SetFontAndSize(Fuente, 9)

            X_c = 20

            pdfp.ShowTextAligned(0, NombreEmpresa.ToString, X_c, vgY, 0)

            X_c = 540

            pdfp.ShowTextAligned(0, RifEmpresa.ToString, X_c, vgY, 0)
            X_c = 700

            ' The first four characters are shown as the year and everything from position 6 as
            ' the month, so one separator character at position 5 is skipped.
            pdfp.ShowTextAligned(0, "Año: " + Microsoft.VisualBasic.Left(T_txt(19), 4) + "     Mes: " + Mid(T_txt(19), 6), X_c, vgY, 0)

            'TERCER RENGLON

            vgY = vgY - 15
            pdfp.SetFontAndSize(FuenteB, 9)
            X_c = 20

            pdfp.ShowTextAligned(0, "Dirección fiscal del Agente de Retención", X_c, vgY, 0)


            vgY = vgY - 10
            pdfp.SetFontAndSize(Fuente, 9)
            pdfp.ShowTextAligned(0, DirEmpresa.ToString, X_c, vgY, 0)


            'CUARTO RENGLON

            vgY = vgY - 30

            pdfp.SetFontAndSize(FuenteB, 9)
            X_c = 20

            pdfp.ShowTextAligned(0, "Nombre o Razón Social del Sujeto Retenido ", X_c, vgY, 0)

            X_c = 540

            pdfp.ShowTextAligned(0, "Rif del Sujeto Retenido ", X_c, vgY, 0)


            vgY = vgY - 10

            pdfp.SetFontAndSize(Fuente, 9)

            X_c = 20

            pdfp.ShowTextAligned(0, T_txt(2), X_c, vgY, 0)

            X_c = 540

            pdfp.ShowTextAligned(0, T_txt(1), X_c, vgY, 0)

            'QUINTO RENGLON

            vgY = vgY - 15
            pdfp.SetFontAndSize(FuenteB, 9)
            X_c = 20

            pdfp.ShowTextAligned(0, "Dirección fiscal del Sujeto Retenido ", X_c, vgY, 0)


            vgY = vgY - 10
            pdfp.SetFontAndSize(Fuente, 9)
            pdfp.ShowTextAligned(0, T_txt(20), X_c, vgY, 0)

            'Linea neutra
            vgY = vgY - 20
            ' A negative height draws the box downward from vgY, so the three label lines below
            ' fall inside it.
            pdfp.Rectangle(20, vgY, 815, -22)
            pdfp.Stroke()

            pdfp.SetFontAndSize(FuenteB, 6)

            vgY = vgY - 7
            ' Alignment 0 is left and 2 is right. The right-aligned labels end at the same x
            ' values (470 to 820) used for the amounts in the rows and totals.
            pdfp.ShowTextAligned(0, "Numero de", 150, vgY, 0)
            pdfp.ShowTextAligned(0, "Numero de", 220, vgY, 0)
            pdfp.ShowTextAligned(0, "Numero de", 275, vgY, 0)
            pdfp.ShowTextAligned(0, "Numero de", 370, vgY, 0)

            vgY = vgY - 6
            pdfp.ShowTextAligned(0, "Oper.", 23, vgY, 0)
            pdfp.ShowTextAligned(0, "Fecha de", 45, vgY, 0)
            pdfp.ShowTextAligned(0, "Numero de", 90, vgY, 0)
            pdfp.ShowTextAligned(0, "Control de", 150, vgY, 0)
            pdfp.ShowTextAligned(0, "Nota de", 220, vgY, 0)
            pdfp.ShowTextAligned(0, "Nota de", 275, vgY, 0)
            pdfp.ShowTextAligned(0, "Tipo de", 330, vgY, 0)
            pdfp.ShowTextAligned(0, "Factura", 370, vgY, 0)
            pdfp.ShowTextAligned(2, "Total compra", 470, vgY, 0)
            pdfp.ShowTextAligned(2, "Total compra", 540, vgY, 0)
            pdfp.ShowTextAligned(2, "Base", 610, vgY, 0)
            pdfp.ShowTextAligned(2, "IVA Retenido", 820, vgY, 0)

            vgY = vgY - 6
            pdfp.ShowTextAligned(0, "Nª", 23, vgY, 0)
            pdfp.ShowTextAligned(0, "Documento", 45, vgY, 0)
            pdfp.ShowTextAligned(0, "Factura", 90, vgY, 0)
            pdfp.ShowTextAligned(0, "Documento", 150, vgY, 0)
            pdfp.ShowTextAligned(0, "Debito", 220, vgY, 0)
            pdfp.ShowTextAligned(0, "Crédito", 275, vgY, 0)
            pdfp.ShowTextAligned(0, "Transacc.", 330, vgY, 0)
            pdfp.ShowTextAligned(0, "Afectada", 370, vgY, 0)
            pdfp.ShowTextAligned(2, "con el IVA", 470, vgY, 0)
            pdfp.ShowTextAligned(2, "sin el IVA", 540, vgY, 0)
            pdfp.ShowTextAligned(2, "Imponible", 610, vgY, 0)
            pdfp.ShowTextAligned(2, "Alicuota %", 680, vgY, 0)
            pdfp.ShowTextAligned(2, "Impuesto IVA", 750, vgY, 0)
            ' The heading of the last column carries the withholding percentage from field 13.
            pdfp.ShowTextAligned(2, T_txt(13) + " %", 820, vgY, 0)

            vgY = vgY - 10

            pdfp.SetFontAndSize(Fuente, 6)

            ' Each row draws its box from vgY-3 with height 11, and the cursor then drops by 1
            ' plus 10. Stepping by 11 makes each box's bottom edge the next box's top edge.
            Do
                pdfp.Rectangle(20, vgY - 3, 815, 11)
                pdfp.Stroke()
                vgY = vgY - 1

                Dim Grupo_Op As String = ""
                Dim Grupo_DOC As String = ""
                Dim Grupo_Fact As String = ""

                ' The first two characters of column 4 are normalised through Val and "00", so
                ' "1x" and "01" both give "01". Column 6 is placed under operation, debit note or
                ' credit note for codes 01, 02 or 03; any other code leaves all three blank.
                If Format(Microsoft.VisualBasic.Val(Microsoft.VisualBasic.Left(Obji.Item(4, T_i).Value, 2)), "00") = "01" Then
                    Grupo_Op = Obji.Item(6, T_i).Value
                ElseIf Format(Microsoft.VisualBasic.Val(Microsoft.VisualBasic.Left(Obji.Item(4, T_i).Value, 2)), "00") = "02" Then
                    Grupo_DOC = Obji.Item(6, T_i).Value
                ElseIf Format(Microsoft.VisualBasic.Val(Microsoft.VisualBasic.Left(Obji.Item(4, T_i).Value, 2)), "00") = "03" Then
                    Grupo_Fact = Obji.Item(6, T_i).Value
                End If

                ' The printed row number is 1-based.
                pdfp.ShowTextAligned(0, CStr(T_i + 1), 25, vgY, 0)

                pdfp.ShowTextAligned(0, Obji.Item(2, T_i).Value, 45, vgY, 0)
                pdfp.ShowTextAligned(0, Grupo_Op, 90, vgY, 0)
                pdfp.ShowTextAligned(0, Microsoft.VisualBasic.Left(Obji.Item(7, T_i).Value, 12), 150, vgY, 0)
                pdfp.ShowTextAligned(0, Grupo_DOC, 220, vgY, 0)
                pdfp.ShowTextAligned(0, Grupo_Fact, 275, vgY, 0)

                pdfp.ShowTextAligned(0, Microsoft.VisualBasic.Left(Obji.Item(3, T_i).Value, 15), 330, vgY, 0)
                pdfp.ShowTextAligned(0, Obji.Item(8, T_i).Value, 370, vgY, 0)

                ' Amounts from columns 9 to 13 and 15 are right-aligned and formatted with decTot
                ' decimals; column 14 is not printed.
                pdfp.ShowTextAligned(2, My_Formati(Obji.Item(9, T_i).Value, decTot, 1), 470, vgY, 0)
                pdfp.ShowTextAligned(2, My_Formati(Obji.Item(10, T_i).Value, decTot, 1), 540, vgY, 0)
                pdfp.ShowTextAligned(2, My_Formati(Obji.Item(11, T_i).Value, decTot, 1), 610, vgY, 0)
                pdfp.ShowTextAligned(2, My_Formati(Obji.Item(12, T_i).Value, decTot, 1), 680, vgY, 0)
                pdfp.ShowTextAligned(2, My_Formati(Obji.Item(13, T_i).Value, decTot, 1), 750, vgY, 0)
                pdfp.ShowTextAligned(2, My_Formati(Obji.Item(15, T_i).Value, decTot, 1), 820, vgY, 0)
                vgY = vgY - 10
                T_i += 1

                ' The page breaks once the cursor reaches 60. For example, at 59 the notice prints
                ' at 47, the product line at 35 and the license line at 25, all above the bottom
                ' edge.
                If vgY <= 60 Then

                    vgY = vgY - 12
                    ' vgX is 0 here, so this notice starts at the page's left edge, unlike the
                    ' other footer lines at 20.
                    pdfp.ShowTextAligned(0, "Continua en la siguiente pagina ... ", vgX, vgY, 0)

                    vgY = vgY - 12

                    ' The same footer text is printed at the bottom of the last page, but there at
                    ' fixed heights.
                    pdfp.ShowTextAligned(0, _
                    "Sistemas DordaBex - Clinicas  Versión 1.1.18 " &
                             "Soluciones Profesionales en Software Administrativo Comercial y Especializado. " &
                             " Visitenos en www.dordabex.com", _
                    20, vgY, 0)

                    vgY = vgY - 10
                    pdfp.ShowTextAligned(0, "Licencia Registrada a:" _
                                            + "(" _
                                            + NombreEmpresa.ToString + "-" _
                                            + RifEmpresa.ToString + ", " _
                                            + DirEmpresa.ToString + " " _
                                            + TelEmpresa.ToString + ")", 20, vgY, 0)

                    'Cierra pagina
                    yPag = yPag + 1

                    ' The text block must be closed before the page changes and reopened after it.
                    ' The fill colour is set again because the new page starts with fresh graphics
                    ' state.
                    pdfp.EndText()
                    Doc.NewPage()

                    pdfp.BeginText()
                    vgX = 0
                    ' Rows continue from 583 on the new page, and the column header box is not
                    ' drawn again.
                    vgY = iTextSharp.text.PageSize.A4.Rotate().Height

                    pdfp.SetColorFill(iTextSharp.text.BaseColor.BLACK)
                    vgY = vgY - 12
                End If

            Loop While T_i < NREG + 1

            ' The totals box ends 30 below vgY and must stay above the stamp placed at 120, so
            ' otherwise the totals, signatures and footer move to a new page.
            If vgY - 30 < 120 Then
                ' This block mirrors the row-loop page break, but without the continuation notice
                ' or footer.
                yPag = yPag + 1
                pdfp.EndText()
                Doc.NewPage()

                pdfp.BeginText()
                vgX = 0
                vgY = iTextSharp.text.PageSize.A4.Rotate().Height

                pdfp.SetColorFill(iTextSharp.text.BaseColor.BLACK)
                vgY = vgY - 12
            End If

            pdfp.SetFontAndSize(FuenteB, 10)
            vgY = vgY - 25

            ' There are two boxes on one line: the left one holds the amount paid and the right
            ' one, spanning 290 to 835, holds the column totals.
            pdfp.Rectangle(20, vgY - 5, 200, 18)
            pdfp.Rectangle(290, vgY - 5, 545, 18)
            pdfp.Stroke()

            vgY = vgY - 1

            pdfp.ShowTextAligned(0, "Total Pagado " + Mone.ToString, 25, vgY, 0)


            ' The amount paid is the total including IVA minus the IVA withheld; for example,
            ' 1160.00 - 120.00 prints 1040.00.
            Dim total As Double = T_Totales(0) - T_Totales(5)


            pdfp.SetFontAndSize(FuenteB, 10)
            pdfp.ShowTextAligned(0, Format(total, "0.00"), 150, vgY, 0)

            pdfp.SetFontAndSize(FuenteB, 8)
            pdfp.ShowTextAligned(0, "Totales", 300, vgY, 0)

            pdfp.SetFontAndSize(FuenteB, 7)

            pdfp.ShowTextAligned(2, Format(T_Totales(0), "0.00"), 470, vgY, 0)
            ' The column without IVA totals indices 2 and 3 together, while index 1 goes under the
            ' taxable base. The rate column gets no total. Totals always show two decimals, unlike
            ' the rows, which use decTot.
            pdfp.ShowTextAligned(2, Format(T_Totales(2) + T_Totales(3), "0.00"), 540, vgY, 0)
            pdfp.ShowTextAligned(2, Format(T_Totales(1), "0.00"), 610, vgY, 0)
            pdfp.ShowTextAligned(2, Format(T_Totales(4), "0.00"), 750, vgY, 0)
            pdfp.ShowTextAligned(2, Format(T_Totales(5), "0.00"), 820, vgY, 0)

            pdfp.Rectangle(150, 90, 200, 0)
            pdfp.Rectangle(540, 90, 200, 0)
            pdfp.ShowTextAligned(0, "El Agente de Retención", 150, 80, 0)
            pdfp.ShowTextAligned(0, "El Sujeto Retenido", 540, 80, 0)
            pdfp.Stroke()

            Dim fileSello As String = RutaMain.ToString + EmpFolder + "Servicios\selloyfirma.png"
            If My.Computer.FileSystem.FileExists(fileSello) Then
                Dim LogoSello As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(fileSello)
                ' The stamp is placed at its natural size with its lower-left corner at (120,
                ' 120), over the signature area.
                LogoSello.SetAbsolutePosition(120, 120)
                Doc.Add(LogoSello)
            End If

            ' The footer lines are drawn at fixed heights 50, 40 and 30, independent of vgY.
            pdfp.SetFontAndSize(FuenteB, 7)
            pdfp.ShowTextAligned(0, Law_ret_prov, 20, 40, 0)

            pdfp.SetFontAndSize(FuenteB, 6)
            vgY = vgY - 10
            pdfp.ShowTextAligned(0, _
            "Sistemas DordaBex - Clinicas  Versión 1.1.18 " &
                             "Soluciones Profesionales en Software Administrativo Comercial y Especializado. " &
                             " Visitenos en www.dordabex.com", _
            20, 50, 0)

            vgY = vgY - 10
            pdfp.ShowTextAligned(0, "Licencia Registrada a:" _
                                            + "(" _
                                            + NombreEmpresa.ToString + "-" _
                                            + RifEmpresa.ToString + ", " _
                                            + DirEmpresa.ToString + " " _
                                            + TelEmpresa.ToString + ")", 20, 30, 0)

            'Cierra pagina
            pdfp.EndText()
            ' Flush pushes the pending content, and Close finishes the PDF and releases the
            ' output.
            pdfW.Flush()
            Doc.Close()

            Ok_pdf = True
        Catch ex As Exception
            ' Cleanup only happens if the file was created. The document is closed first so the
            ' writer lets go of the file before the delete is tried; a failed delete is ignored.
            If File.Exists(NombreArchivo) Then
                If Doc.IsOpen Then
                    ' A text block left open would make Close fail, so it is ended first.
                    If pdfp IsNot Nothing Then
                        Try
                            pdfp.EndText()
                        Catch
                        End Try
                    End If
                    Doc.Close()
                End If
                Try

                    File.Delete(NombreArchivo)

                Catch
                    'Existio un error
                End Try
            End If
            ' Any failure, even one after most of the page was drawn, yields False.
            Ok_pdf = False
        Finally
            ' This runs on both the success and the failure paths, after the document has been
            ' closed.
            CerrarArchivo()
            pdfp = Nothing
            pdfW = Nothing
            Doc = Nothing
        End Try

        ' The result is True only when the whole try block completed, including Close.
        Return Ok_pdf


    End Function




End Class
