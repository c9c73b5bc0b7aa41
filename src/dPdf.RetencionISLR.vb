' Draws a one-or-more-page landscape A4 ISLR withholding receipt straight onto the writer's direct
' content, placing every string at absolute coordinates. The header fields come from the
' tab-separated T_titulo and from the company values, the table rows come from Obji through
' Item(column, row).Value, and the totals come from T_Totales. RegY holds the current baseline and
' only moves down; when a row leaves too little room, a new page restarts it near the top. On any
' exception the partly written file is deleted and False is returned, and the Finally block runs
' on both paths.
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.IO


Partial Public Class dPdf

    ''' <summary>
    ''' Returns True when the PDF is closed normally and False when any exception was caught. Titulo
    ''' is indexed up to 19, so T_titulo must split into at least 20 tab-separated fields or the
    ''' error path is taken.
    ''' </summary>
    Friend Function RetencionISLR_PDF(ByVal NombreArchivo As String, ByVal T_titulo As String, ByVal T_Totales() As Double, ByVal Obji As Object) As Object
        ' All margins are zero because nothing flows through the document layout; every element is
        ' positioned by hand. A4 rotated is 842 by 595 points, so RegY starts at 595.
        Dim mDoc As iTextSharp.text.Document = New Document(PageSize.A4.Rotate(), 0, 0, 0, 0) 'Creamos el documento
        Dim mWriter As PdfWriter 'Por un método de la clase PdfWriter crearemos un objeto que nos servirá para escribir físicamente el documento PDF en disco.
        Dim mBarcode39 As PdfContentByte 'Creamos un objeto PdfContentByte para obtener la capa de contenido
        Dim BF As BaseFont, BFN As BaseFont
        Dim Regx As Integer, RegY As Integer
        Dim Fila As Integer = 1

        Try
            mWriter = PdfWriter.GetInstance(mDoc, NuevoArchivo(NombreArchivo))
            mDoc.Open() : mBarcode39 = mWriter.DirectContent : mDoc.NewPage()
            ' Text operators on the content layer are only valid between BeginText and EndText, so
            ' every page change below must end text mode first and begin it again afterwards.
            mBarcode39.BeginText() : Regx = 0 : RegY = PageSize.A4.Rotate().Height
            Dim T, Row As Integer
            T = 0
            ' Row is the index of the last row, and the row loop stops once T passes it.
            Row = Obji.Rows.Count - 1
            ' Only the BaseFont is kept from each font, so the size of 12 here has no effect;
            ' every size is chosen later with SetFontAndSize.
            BF = iTextSharp.text.FontFactory.GetFont("Helvetica", 12, Font.NORMAL).BaseFont
            BFN = iTextSharp.text.FontFactory.GetFont("Helvetica", 12, Font.BOLD).BaseFont
            mBarcode39.SetFontAndSize(BFN, 16) : mBarcode39.SetColorFill(BaseColor.BLACK) : RegY = RegY - 20
            Dim Titulo() As String = Split(T_titulo, vbTab)


            ' The logo is 100 by 100 points with its lower edge 80 points below the title line, so
            ' with no demo banner it spans 495 to 595 at the top-right corner.
            If My.Computer.FileSystem.FileExists(RutaMain.ToString + EmpFolder + "Servicios\logo.png") Then
                Dim LogoImagen As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(RutaMain.ToString + EmpFolder + "Servicios\logo.png")
                LogoImagen.SetAbsolutePosition(730, RegY - 80) : LogoImagen.ScaleAbsoluteHeight(100) : LogoImagen.ScaleAbsoluteWidth(100) : mDoc.Add(LogoImagen)
            End If
            ' The demo banner shifts everything below it down by 30 points.
            If Ltrue = False And LdemoX <> 2 Then mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Versión demostrativa Sistemas DordaBex - Clinicas ", 50, RegY, 0) : RegY -= 30
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "COMPROBANTE DE RETENCIÓN ISLR", 280, RegY, 0) : RegY -= 30

            Dim Z As Integer = 230
            Dim XX As Integer = 100
            Dim Ltira As Boolean = False
            ' Titulo(19) only counts as a control number when it is longer than three characters.
            ' In that case a fourth column is added and the spacing Z shrinks, so the header
            ' columns sit at 100, 250, 400 and 550 instead of 100, 330 and 560.
            If Titulo(19) <> "" Then
                If Titulo(19).Length > 3 Then
                    Ltira = True
                    Z = 150
                End If
            End If
            mBarcode39.SetFontAndSize(BFN, 9)


            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Numero de Comprobante", XX, RegY, 0)
            If Ltira Then XX = XX + Z : mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Numero de Control Digital", XX, RegY, 0)
            ' The font shrinks to 6 before the long delivery-date label so that it fits in the
            ' last column.
            XX = XX + Z : mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Fecha de Emisión", XX, RegY, 0) : mBarcode39.SetFontAndSize(BFN, 6)
            XX = XX + Z : mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Fecha de Entrega (Si es Diferente a la de emisión)", XX, RegY, 0)

            RegY = RegY - 10 : XX = 100 : mBarcode39.SetFontAndSize(BF, 9)
            ' Titulo(0) is printed with every dash removed.
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Replace(Titulo(0), "-", ""), XX, RegY, 0)
            If Ltira Then XX = XX + Z : mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Titulo(19), XX, RegY, 0)
            XX = XX + Z : mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Titulo(16), XX, RegY, 0) : mBarcode39.SetFontAndSize(BFN, 6)
            ' The delivery date is left as a blank to be filled in by hand.
            XX = XX + Z : mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "______/______/__________", XX, RegY, 0)

            RegY = RegY - 30 : mBarcode39.SetFontAndSize(BFN, 9)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Nombre o Razón Social del Agente de Retención ", 20, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Rif del Agente de Retención ", 540, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Periodo Fiscal", 700, RegY, 0)
            RegY = RegY - 10 : mBarcode39.SetFontAndSize(BF, 9)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, NombreEmpresa.ToString, 20, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, RifEmpresa.ToString, 540, RegY, 0)
            ' Titulo(17) provides the year from its first four characters and the month from its
            ' sixth character onward, so the fifth character acts as a separator and is skipped.
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Año: " + Microsoft.VisualBasic.Left(Titulo(17), 4) + "     Mes: " + Microsoft.VisualBasic.Mid(Titulo(17), 6), 700, RegY, 0)
            RegY = RegY - 15 : mBarcode39.SetFontAndSize(BFN, 9)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Dirección fiscal del Agente de Retención", 20, RegY, 0)
            RegY = RegY - 10 : mBarcode39.SetFontAndSize(BF, 9)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, DirEmpresa.ToString, 20, RegY, 0)

            RegY = RegY - 30 : mBarcode39.SetFontAndSize(BFN, 9)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Nombre o Razón Social del Sujeto Retenido ", 20, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Rif del Sujeto Retenido ", 540, RegY, 0)
            RegY = RegY - 10 : mBarcode39.SetFontAndSize(BF, 9)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Titulo(2), 20, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Titulo(1), 540, RegY, 0)
            RegY = RegY - 15 : mBarcode39.SetFontAndSize(BFN, 9)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Dirección fiscal del Sujeto Retenido", 20, RegY, 0)
            RegY = RegY - 10 : mBarcode39.SetFontAndSize(BF, 9)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Titulo(18), 20, RegY, 0)

            ' The negative height draws the column-title box downward from RegY, 22 points tall
            ' and spanning x 20 to 835, with the same width as each row box.
            RegY = RegY - 20 : mBarcode39.Rectangle(20, RegY, 815, -22) : mBarcode39.Stroke() : mBarcode39.SetFontAndSize(BFN, 6)
            RegY = RegY - 7
            ' This label sits one line higher because the control-number column title takes three
            ' lines while the others take two.
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Numero de", 150, RegY, 0)
            RegY = RegY - 6
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Oper.", 23, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Fecha de", 45, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Numero de", 90, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Control de", 150, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Detalle del", 220, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Monto Sujeto", 680, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Total %", 750, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Total Monto", 820, RegY, 0)

            RegY = RegY - 6 : mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Nª", 23, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento", 45, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Factura", 90, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento", 150, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Concepto de Retención ISLR", 220, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "a Retención", 680, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "a Retener", 750, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Retenido", 820, RegY, 0)

            RegY = RegY - 10 : mBarcode39.SetFontAndSize(BF, 6)
            ' The body runs before the loop test, so row 0 is read even when Row is -1. Each row
            ' draws an 11-point box starting 3 points below its baseline, and RegY then drops by
            ' 11 in total.
            Do
                mBarcode39.Rectangle(20, RegY - 3, 815, 11) : mBarcode39.Stroke()
                RegY = RegY - 1

                ' The row number is 1-based, while Obji is read with the 0-based T. Alignment 0 in
                ' the lines below is the same as ALIGN_LEFT.
                mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, CStr(T + 1), 25, RegY, 0)
                mBarcode39.ShowTextAligned(0, Obji.Item(3, T).Value, 45, RegY, 0)
                mBarcode39.ShowTextAligned(0, Obji.Item(4, T).Value, 90, RegY, 0)
                mBarcode39.ShowTextAligned(0, Obji.Item(5, T).Value, 150, RegY, 0)
                ' Columns 6 and 7 are joined with a dash and cut to at most 200 characters.
                mBarcode39.ShowTextAligned(0, Microsoft.VisualBasic.Left(Obji.Item(6, T).Value & "-" & Obji.Item(7, T).Value, 200), 220, RegY, 0)
                ' The three amount columns are right-aligned at the same x positions as their
                ' titles and the totals, so the digits line up.
                mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Obji.Item(8, T).Value, 680, RegY, 0)
                mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Obji.Item(9, T).Value, 750, RegY, 0)
                mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Obji.Item(10, T).Value, 820, RegY, 0)

                RegY = RegY - 10
                T = T + 1
                ' The break is tested after each row, so a full page after the last row still
                ' starts a new page and the totals go there. After the last row it also breaks at
                ' 110, since the totals box reaches 30 points below RegY and the signature lines
                ' sit at 80.
                If RegY <= 60 Or (T > Row And RegY <= 110) Then
                    ' The page footer is written below the last row, and then the page is changed.
                    RegY = RegY - 12
                    mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Continua en la siguiente pagina ... ", Regx, RegY, 0)
                    RegY = RegY - 12
                    mBarcode39.ShowTextAligned(0, "Sistemas DordaBex - Clinicas  Versión 1.1.18 Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visitenos en www.dordabex.example", 20, RegY, 0)
                    RegY = RegY - 10
                    mBarcode39.ShowTextAligned(0, "Licencia Registrada a:(" + NombreEmpresa.ToString + "-" + RifEmpresa.ToString + ", " + DirEmpresa.ToString + " " + TelEmpresa.ToString + ")", 20, RegY, 0)
                    Fila = Fila + 1
                    ' Changing the page resets the graphics state, so the fill colour and the font
                    ' are set again before drawing continues. Continuation pages start 12 points
                    ' from the top and carry no header and no column titles.
                    mBarcode39.EndText() : mDoc.NewPage() : mBarcode39.BeginText() : Regx = 0
                    RegY = PageSize.A4.Rotate().Height : mBarcode39.SetColorFill(BaseColor.BLACK) : RegY = RegY - 12
                    mBarcode39.SetFontAndSize(BF, 6)
                End If
            Loop Until T > Row

            ' The totals line sits 25 points below the last row, inside two boxes: a left box from
            ' 20 to 220 and a right box from 290 to 835.
            mBarcode39.SetFontAndSize(BFN, 10) : RegY = RegY - 25
            mBarcode39.Rectangle(20, RegY - 5, 200, 18)
            mBarcode39.Rectangle(290, RegY - 5, 545, 18)
            mBarcode39.Stroke() : RegY = RegY - 1
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Total Pagado " + Mone.ToString, 25, RegY, 0)

            mBarcode39.SetFontAndSize(BFN, 10)
            ' The paid total is T_Totales(0) minus T_Totales(5). For example, 1000 minus 30 prints
            ' as "970.00".
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Format(T_Totales(0) - T_Totales(5), "0.00"), 150, RegY, 0)

            mBarcode39.SetFontAndSize(BFN, 8)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Totales", 300, RegY, 0)

            mBarcode39.SetFontAndSize(BFN, 7)
            ' T_Totales(1) and T_Totales(5) fall under the subject-amount column and the
            ' retained-amount column.
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Format(T_Totales(1), "0.00"), 680, RegY, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, Format(T_Totales(5), "0.00"), 820, RegY, 0)

            ' A zero-height rectangle strokes as a horizontal line, giving two 200-point signature
            ' lines at y 80. They are drawn by the Stroke after the captions.
            mBarcode39.Rectangle(150, 80, 200, 0)
            mBarcode39.Rectangle(540, 80, 200, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "El Agente de Retención", 150, 70, 0)
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "El Sujeto Retenido", 540, 70, 0)
            mBarcode39.Stroke()

            ' The seal image is placed at 120,120 at its natural size, independent of RegY.
            Dim Firma As String = RutaMain.ToString + EmpFolder + "Servicios\selloyfirma.png"
            If My.Computer.FileSystem.FileExists(Firma) = True Then
                Dim selloyfirma As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(Firma)
                selloyfirma.SetAbsolutePosition(120, 120) : mDoc.Add(selloyfirma)
            End If

            mBarcode39.SetFontAndSize(BFN, 7)
            ' The closing footer uses fixed positions at y 40 and 30, so it does not move with
            ' RegY.
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Sistemas DordaBex - Clinicas  Versión 1.1.18 Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visitenos en www.dordabex.example", 20, 40, 0)
            mBarcode39.SetFontAndSize(BFN, 6)
            RegY = RegY - 10
            mBarcode39.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Licencia Registrada a:(" + NombreEmpresa.ToString + "-" + RifEmpresa.ToString + ", " + DirEmpresa.ToString + " " + TelEmpresa.ToString + ")", 20, 30, 0)
            ' Text mode must end before the document is closed.
            mBarcode39.EndText() : mWriter.Flush() : mDoc.Close()
            Return True
        Catch err1 As Exception
            ' The partial file is only cleaned up if it exists. EndText sits in its own Try
            ' because the error may have come while text mode was not active.
            If IO.File.Exists(NombreArchivo) Then
                If mDoc.IsOpen Then
                    Try : mBarcode39.EndText() : Catch : End Try
                    mDoc.Close()
                End If
                Try : IO.File.Delete(NombreArchivo) : Catch : End Try
            End If
            Return False
        Finally
            ' This runs after both the True and the False return.
            CerrarArchivo()
            mBarcode39 = Nothing : mWriter = Nothing : mDoc = Nothing
        End Try
    End Function

End Class
