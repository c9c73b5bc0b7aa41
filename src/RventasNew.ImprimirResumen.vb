' Prints the form's sales summary. ImprimirAqui builds a PrintDocument and, depending on the
' report code, attaches one page handler, then prints or previews it. ImprimirAlla passes the
' form's grid and a totals row to OpcionPrint.MadeReportPrinted. The page handlers shown query no
' data source: each figure comes from the Text or Tag of labels already filled on the form, so
' those labels must hold their values before printing. Print_ResumenTipoTotal lays the figures out
' on a full page in two columns, and Print_ResumenTipoTotalM stacks the same figures in one narrow
' column; both stop after a single page.
Imports Vb = Microsoft.VisualBasic
Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the page handler from i (rTFiscal, rTResumelocal or rTResumeminimo). If iNorma is True
    ''' it asks for a printer and prints; otherwise it opens a preview. Any other value of i draws
    ''' nothing. In the direct-print branches the handler is attached only after the user confirms
    ''' the dialog, so cancelling prints nothing. Exceptions that reach this method are shown in a
    ''' message box and not rethrown.
    ''' </summary>
    Public Sub ImprimirAqui(ByVal i As Int16, ByVal iNorma As Boolean)
        Dim PagConfig As New System.Drawing.Printing.PageSettings
        Dim objPrintPreviewDlg As New PrintPreviewDialog()
        Dim objPrintDlg As New PrintDialog()
        Dim objPrintDoc As New System.Drawing.Printing.PrintDocument

        ' Asks for the newer-style print dialog instead of the legacy one.
        objPrintDlg.UseEXDialog = True
        Try
            ' Reset to 1 on every call, so the counter that Print_ResumenTipoTotal passes to the
            ' header routine starts fresh for each job.
            Page1 = 1
            ' A new PageSettings starts paper and margins from the printer defaults. Linking the
            ' dialog to this document lets the user's printer choice apply to the job.
            objPrintDoc.DefaultPageSettings = PagConfig
            objPrintDlg.Document = objPrintDoc

            If i = rTFiscal Then
                objPrintDoc.DefaultPageSettings.Landscape = False
                If iNorma = True Then
                    Dim ans As DialogResult = objPrintDlg.ShowDialog()
                    If ans = Windows.Forms.DialogResult.OK Then
                        AddHandler objPrintDoc.PrintPage, AddressOf Print_ResumenTotDocs
                        ' StandardPrintController prints without the page-progress window that
                        ' PrintDocument shows by default.
                        objPrintDoc.PrintController = New System.Drawing.Printing.StandardPrintController
                        objPrintDoc.Print()
                    End If
                Else
                    ' Preview path: no printer dialog is shown, and the preview window renders its
                    ' pages by raising PrintPage on the same handler.
                    AddHandler objPrintDoc.PrintPage, AddressOf Print_ResumenTotDocs
                    objPrintPreviewDlg.Document = objPrintDoc
                    objPrintPreviewDlg.ShowDialog()
                End If

            ElseIf i = rTResumelocal Then
                objPrintDoc.DefaultPageSettings.Landscape = False
                If iNorma = True Then
                    Dim ans As DialogResult = objPrintDlg.ShowDialog()
                    If ans = Windows.Forms.DialogResult.OK Then
                        ' Same direct-print flow as the first branch, with the full-page
                        ' two-column layout.
                        AddHandler objPrintDoc.PrintPage, AddressOf Print_ResumenTipoTotal
                        objPrintDoc.PrintController = New System.Drawing.Printing.StandardPrintController
                        objPrintDoc.Print()
                    End If
                Else
                    AddHandler objPrintDoc.PrintPage, AddressOf Print_ResumenTipoTotal
                    objPrintPreviewDlg.Document = objPrintDoc
                    objPrintPreviewDlg.ShowDialog()
                End If
            ElseIf i = rTResumeminimo Then
                objPrintDoc.DefaultPageSettings.Landscape = False
                If iNorma = True Then
                    Dim ans As DialogResult = objPrintDlg.ShowDialog()
                    If ans = Windows.Forms.DialogResult.OK Then
                        AddHandler objPrintDoc.PrintPage, AddressOf Print_ResumenTipoTotalM
                        objPrintDoc.PrintController = New System.Drawing.Printing.StandardPrintController
                        objPrintDoc.Print()
                    End If
                Else
                    AddHandler objPrintDoc.PrintPage, AddressOf Print_ResumenTipoTotalM
                    objPrintPreviewDlg.Document = objPrintDoc
                    objPrintPreviewDlg.ShowDialog()
                End If
            End If

        Catch ex As Exception
            ' Only the message text is shown; the Finally block still disposes the dialogs and the
            ' document.
            MessageBox.Show(ex.Message)
        Finally
            ' Both dialogs are modal and Print runs synchronously, so the job or preview has
            ' finished with the document before it is disposed here.
            objPrintPreviewDlg.Dispose()
            objPrintDlg.Dispose()
            objPrintDoc.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' PrintPage handler for the full-page summary. It draws a header from TituloReportes, then
    ''' three red-titled blocks: cash, credit and general data. Each row has a right-aligned caption
    ''' ending at x = 300 and its value starting at x = 320.
    ''' </summary>
    Private Sub Print_ResumenTipoTotal(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim ffont As New Font("Arial", 12, FontStyle.Bold)
        Dim Tfont As New Font("Arial", 8, FontStyle.Bold)
        ' Starts 70 units above the top margin; with a 100-unit margin the header begins at y =
        ' 30.
        Dim yPos As Single = ev.MarginBounds.Top - 70
        Dim xPos As Single = 20

        Dim drawFormat As New StringFormat
        ' drawFormat2 centres headings inside their rectangles, and NoClip keeps text that
        ' overflows a rectangle visible.
        Dim drawFormat2 As New StringFormat(StringFormatFlags.NoClip)
        Dim RectF As New StringFormat(StringFormatFlags.NoClip)
        drawFormat2.Alignment = StringAlignment.Center
        RectF.Alignment = StringAlignment.Near
        ' When text is drawn at a point, Far alignment makes it end at that x, which right-aligns
        ' every caption against the value column.
        drawFormat.Alignment = StringAlignment.Far

        Dim dl As New Facturacion
        ' Passes the shared Page1 counter; the y returned by the header call, plus 10, becomes the
        ' top of the summary.
        yPos = dl.TituloReportes(ev, yPos, xPos, 0, 0, 0, Page1, 1) + 10

        'LINEA DE INICIO DE PARA RESUMENES
        Dim Rectf1 As New Rectangle(xPos, yPos, ev.MarginBounds.Width + 160, 20)
        ' Heading rectangles start at x = 20 and are MarginBounds.Width + 160 wide; with a
        ' 650-unit margin area that is 810 units, and the text is centred within it.
        ev.Graphics.DrawString("Resumen de Tipos y Totales de Documentos", ffont, Brushes.Blue, Rectf1, drawFormat2)
        yPos += ffont.GetHeight(ev.Graphics) + 10
        Rectf1 = New Rectangle(xPos, yPos, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString(lblOpcione.Text, ffont, Brushes.Blue, Rectf1, drawFormat2)
        yPos += ffont.GetHeight(ev.Graphics) + 10

        ' Each row disposes the previous Font before creating the next, so only one Tfont is alive
        ' at a time; ffont lives until the end of the handler.
        Tfont.Dispose() : Tfont = New Font("Arial", 12, FontStyle.Regular)
        xPos = 20
        Rectf1 = New Rectangle(xPos, yPos, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("DOCUMENTOS DE CONTADO", Tfont, Brushes.Red, Rectf1, RectF)
        yPos += Tfont.GetHeight(ev.Graphics) + 2
        ' From here the caption/value split is fixed: captions end at 300 and values begin 20
        ' units to the right.
        xPos = 300
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("TOTAL CONTADO documentos fiscales", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo9.Text, Tfont, Brushes.Black, xPos + 20, yPos)
        ' Rows advance by one line height of the value font. Section totals add 4 more units, and
        ' each block ends with a blank line of two heights.
        yPos += Tfont.GetHeight(ev.Graphics)

        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("TOTAL CONTADO Notas de Entrega", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo11.Text, Tfont, Brushes.Black, xPos + 20, yPos)
        yPos += Tfont.GetHeight(ev.Graphics) + 4

        Tfont.Dispose() : Tfont = New Font("Arial", 12, FontStyle.Bold)
        ev.Graphics.DrawString("SUMA TOTAL CONTADO", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        ' The sum is recomputed from the two label texts, e.g. "100.50" and "20" give 120.5, then
        ' formatted by My_Formati with decTot. CDbl converts using the current culture and throws
        ' on non-numeric text such as an empty label.
        ev.Graphics.DrawString(Lblmoneda.Text & " " & My_Formati((CDbl(LblCampo9.Text) + CDbl(LblCampo11.Text)), decTot, 1), Tfont, Brushes.Black, xPos + 20, yPos)
        yPos += Tfont.GetHeight(ev.Graphics) * 2
        '*****************************************************************************
        Tfont.Dispose() : Tfont = New Font("Arial", 12, FontStyle.Regular)
        xPos = 20
        Rectf1 = New Rectangle(xPos, yPos, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("DOCUMENTOS A CREDITO", Tfont, Brushes.Red, Rectf1, RectF)
        yPos += Tfont.GetHeight(ev.Graphics) + 2
        xPos = 300
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("TOTAL CREDITO documentos fiscales", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo10.Text, Tfont, Brushes.Black, xPos + 20, yPos)
        yPos += Tfont.GetHeight(ev.Graphics)

        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("TOTAL CREDITO Notas de Entrega", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo12.Text, Tfont, Brushes.Black, xPos + 20, yPos)
        yPos += Tfont.GetHeight(ev.Graphics) + 4

        Tfont.Dispose() : Tfont = New Font("Arial", 12, FontStyle.Bold)
        ev.Graphics.DrawString("SUMA TOTAL CREDITO", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        ' Credit total is built the same way, from LblCampo10 plus LblCampo12.
        ev.Graphics.DrawString(Lblmoneda.Text & " " & My_Formati((CDbl(LblCampo10.Text) + CDbl(LblCampo12.Text)), decTot, 1), Tfont, Brushes.Black, xPos + 20, yPos)
        yPos += Tfont.GetHeight(ev.Graphics) * 2
        '*****************************************************************************
        Tfont.Dispose() : Tfont = New Font("Arial", 12, FontStyle.Regular)
        xPos = 20
        Rectf1 = New Rectangle(xPos, yPos, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("DATOS GENERALES", Tfont, Brushes.Red, Rectf1, RectF)
        yPos += Tfont.GetHeight(ev.Graphics) + 2
        xPos = 300
        'Cantidad de Documentos fiscales
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("Cantidad de Documentos fiscales", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Bold)
        ' The fiscal count comes from lte1.Text, while the next three counts come from each
        ' label's Tag through CStr; a Tag of Nothing prints as an empty string.
        ev.Graphics.DrawString(lte1.Text, Tfont, Brushes.Black, xPos + 20, yPos)
        yPos += Tfont.GetHeight(ev.Graphics)

        'Cantidad de Notas de Entrega
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("Cantidad de Notas de entrega", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(CStr(LblCampo4.Tag), Tfont, Brushes.Black, xPos + 20, yPos)
        yPos += Tfont.GetHeight(ev.Graphics)

        'Cantidad de Ingresos por Cobros
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("Cantidad de Ingresos por Cobros", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(CStr(LblCampo5.Tag), Tfont, Brushes.Black, xPos + 20, yPos)
        yPos += Tfont.GetHeight(ev.Graphics)

        'Cantidad de Salidas por Documentos
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("Cantidad de Salidas por Documentos", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(CStr(LblCampo7.Tag), Tfont, Brushes.Black, xPos + 20, yPos)
        yPos += Tfont.GetHeight(ev.Graphics)

        ' Val reads only the leading numeric part and gives 0 for empty text, so "3" shows the
        ' IGTF row while "" or "0" hide it.
        If Val(lte14.Text) > 0 Then
            'Cantidad de Documentos con IGTF
            Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Regular)
            ev.Graphics.DrawString("Cantidad de Documentos con IGTF", Tfont, Brushes.Black, xPos, yPos, drawFormat)
            Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawString(lte14.Text, Tfont, Brushes.Black, xPos + 20, yPos)
            yPos += Tfont.GetHeight(ev.Graphics)
        End If
        'TOTAL documentos fiscales
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("TOTAL documentos fiscales", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        Tfont.Dispose() : Tfont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(Lblmoneda.Text & " " & lte16.Text, Tfont, Brushes.Black, xPos + 20, yPos)
        yPos += Tfont.GetHeight(ev.Graphics)

        ' The remaining totals drop to 9-point text.
        Tfont.Dispose() : Tfont = New Font("Arial", 9, FontStyle.Regular)
        ev.Graphics.DrawString("TOTAL Notas de Entrega", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        Tfont.Dispose() : Tfont = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo4.Text, Tfont, Brushes.Black, xPos + 20, yPos)
        yPos += Tfont.GetHeight(ev.Graphics)

        Tfont.Dispose() : Tfont = New Font("Arial", 9, FontStyle.Regular)
        ev.Graphics.DrawString("TOTAL INGRESOS por cobros", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        Tfont.Dispose() : Tfont = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo5.Text, Tfont, Brushes.Black, xPos + 20, yPos)
        yPos += Tfont.GetHeight(ev.Graphics)

        Tfont.Dispose() : Tfont = New Font("Arial", 9, FontStyle.Regular)
        ev.Graphics.DrawString("TOTAL SALIDAS por documentos", Tfont, Brushes.Black, xPos, yPos, drawFormat)
        Tfont.Dispose() : Tfont = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo7.Text, Tfont, Brushes.Black, xPos + 20, yPos)
        yPos += Tfont.GetHeight(ev.Graphics)

        ' Uses the same Val test as the count above, so the IGTF count and the IGTF total appear
        ' or vanish together.
        If Val(lte14.Text) > 0 Then
            Tfont.Dispose() : Tfont = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString("TOTAL IGTF percibido", Tfont, Brushes.Black, xPos, yPos, drawFormat)
            Tfont.Dispose() : Tfont = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo17.Text, Tfont, Brushes.Black, xPos + 20, yPos)
            yPos += Tfont.GetHeight(ev.Graphics)
        End If

        yPos += Tfont.GetHeight(ev.Graphics)

        Tfont.Dispose() : Tfont = New Font("Arial", 6, FontStyle.Regular)
        ' The footer is anchored 20 units below the bottom margin, not at yPos, so its position
        ' does not depend on how many rows were drawn.
        ev.Graphics.DrawString("Sistemas DordaBex - Clinicas  Versión 1.1.18 Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visitenos en www.dordabex.com", Tfont, Brushes.Black, xPos, ev.MarginBounds.Bottom + 20)
        Tfont.Dispose() : ffont.Dispose()
        ' The summary is one page; rows that run past the bottom are not carried onto a following
        ' page.
        ev.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Ticket-width version of the same summary. Each caption and its value are drawn on separate
    ''' lines at x = 0 with no alignment format. Headings are centred in 190-unit rectangles that
    ''' are tall enough to wrap. Page1 is not used here.
    ''' </summary>
    Private Sub Print_ResumenTipoTotalM(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim lTface As String = "Arial"
        Dim TFont As New Font(lTface, 8, FontStyle.Bold)
        Dim drawFormat As New StringFormat
        Dim drawFormat2 As New StringFormat(StringFormatFlags.NoClip)
        Dim RectF As New StringFormat(StringFormatFlags.NoClip)

        drawFormat2.Alignment = StringAlignment.Center
        RectF.Alignment = StringAlignment.Near
        drawFormat.Alignment = StringAlignment.Far

        Dim yPos As Single = ev.MarginBounds.Top - 70
        Dim xPos As Single = 0

        ' Both values go to TituloReportesTicket_Best, and ixposDesc also sets the width of the
        ' title rectangles below.
        Dim ixposData As Integer = 30
        Dim ixposDesc As Integer = 190

        ixposDesc = 190 : ixposData = 30


        Dim dl As New Facturacion
        ' Header for the ticket; the returned y plus 10 starts the body.
        yPos = dl.TituloReportesTicket_Best(ev, yPos, xPos, ixposData, ixposDesc, 1) + 10

        TFont = New Font("Arial", 10, FontStyle.Bold)

        ' The rectangle is two lines high, so a title wider than 190 units wraps onto a second
        ' line; yPos then advances by the same two lines.
        Dim rectf1 As New Rectangle(xPos, yPos, ixposDesc, TFont.GetHeight(ev.Graphics) * 2)
        ev.Graphics.DrawString("Resumen de Tipos y Totales en Documentos", TFont, Brushes.Blue, rectf1, drawFormat2)
        yPos += TFont.GetHeight(ev.Graphics) * 2

        ' Three lines high for the option text. The two-line advance below plus the extra line
        ' after it add up to the same three lines.
        rectf1 = New Rectangle(xPos, yPos, ixposDesc, TFont.GetHeight(ev.Graphics) * 3)
        ev.Graphics.DrawString(Me.lblOpcione.Text, TFont, Brushes.Blue, rectf1, drawFormat2)
        yPos += TFont.GetHeight(ev.Graphics) * 2

        yPos += TFont.GetHeight(ev.Graphics)

        TFont = New Font("Arial", 10, FontStyle.Bold)
        rectf1 = New Rectangle(xPos, yPos, ixposDesc, TFont.GetHeight(ev.Graphics))
        ev.Graphics.DrawString("DOCUMENTOS CONTADO", TFont, Brushes.Red, rectf1, RectF)
        ' Captions and values now alternate on their own lines, each advancing yPos by one line
        ' height of the current font.
        yPos = yPos + TFont.GetHeight(ev.Graphics) + 2

        TFont = New Font("Arial", 10, FontStyle.Regular)

        ev.Graphics.DrawString("TOTAL Documentos fiscales", TFont, Brushes.Black, xPos, yPos)
        yPos = yPos + TFont.GetHeight(ev.Graphics)

        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo9.Text, TFont, Brushes.Black, xPos, yPos)
        yPos = yPos + TFont.GetHeight(ev.Graphics)

        ev.Graphics.DrawString("TOTAL Notas de Entrega", TFont, Brushes.Black, xPos, yPos)
        yPos = yPos + TFont.GetHeight(ev.Graphics)

        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo11.Text, TFont, Brushes.Black, xPos, yPos)
        yPos = yPos + TFont.GetHeight(ev.Graphics) + 4

        TFont = New Font("Arial", 10, FontStyle.Bold)

        ev.Graphics.DrawString("SUMA TOTAL CONTADO", TFont, Brushes.Black, xPos, yPos)
        yPos = yPos + TFont.GetHeight(ev.Graphics)

        ' Same recomputed sum as the full-page layout, LblCampo9 plus LblCampo11, with the same
        ' CDbl behaviour on non-numeric text.
        ev.Graphics.DrawString(Lblmoneda.Text & " " & My_Formati((CDbl(LblCampo9.Text) + CDbl(LblCampo11.Text)), decTot, 1), TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics) * 2

        '***************************
        rectf1 = New Rectangle(CInt(xPos), CInt(yPos), ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("DOCUMENTOS CREDITO", TFont, Brushes.Red, rectf1, RectF)
        yPos += TFont.GetHeight(ev.Graphics) + 2

        TFont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("TOTAL documentos fiscales", TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)

        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo10.Text, TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)

        ev.Graphics.DrawString("TOTAL Notas de Entrega", TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)

        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo12.Text, TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics) + 4

        TFont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString("SUMA TOTAL CREDITO", TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)

        ' Credit sum, LblCampo10 plus LblCampo12, formatted with decTot.
        ev.Graphics.DrawString(Lblmoneda.Text & " " & My_Formati((CDbl(LblCampo10.Text) + CDbl(LblCampo12.Text)), decTot, 1), TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics) * 2

        '*****************************
        rectf1 = New Rectangle(CInt(xPos), CInt(yPos), ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("DATOS GENERALES", TFont, Brushes.Red, rectf1, RectF)
        yPos = yPos + TFont.GetHeight(ev.Graphics) + 2
        'Cantidad de Documentos fiscales
        TFont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("Cantidad de Documentos fiscales", TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)
        ' Count values are printed as raw label text or Tag, with no currency prefix.
        ev.Graphics.DrawString(lte1.Text, TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)

        'Cantidad de Notas de Entrega
        TFont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("Cantidad de Notas de entrega", TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(CStr(LblCampo4.Tag), TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)

        'Cantidad de Ingresos por Cobros
        TFont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("Cantidad de Ingresos por Cobros", TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(CStr(LblCampo5.Tag), TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)

        TFont = New Font("Arial", 10, FontStyle.Regular)
        ev.Graphics.DrawString("Cantidad de Salidas por Documentos", TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(CStr(LblCampo7.Tag), TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)

        ' Same Val gate as the full-page version: IGTF rows print only when lte14 starts with a
        ' positive number.
        If Val(lte14.Text) > 0 Then
            TFont = New Font("Arial", 10, FontStyle.Regular)
            ev.Graphics.DrawString("Cantidad de Documentos con IGTF", TFont, Brushes.Black, xPos, yPos)
            yPos += TFont.GetHeight(ev.Graphics)
            ev.Graphics.DrawString(lte14.Text, TFont, Brushes.Black, xPos, yPos)
            yPos += TFont.GetHeight(ev.Graphics)
        End If
        TFont = New Font("Arial", 10, FontStyle.Regular)

        ev.Graphics.DrawString("TOTAL documentos fiscales", TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(Lblmoneda.Text & " " & lte16.Text, TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)

        TFont = New Font("Arial", 9, FontStyle.Regular)

        ev.Graphics.DrawString("TOTAL Notas de Entrega", TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo4.Text, TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)

        TFont = New Font("Arial", 9, FontStyle.Regular)

        ev.Graphics.DrawString("TOTAL INGRESOS por cobros", TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo5.Text, TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)

        TFont = New Font("Arial", 9, FontStyle.Regular)
        ev.Graphics.DrawString("TOTAL SALIDAS por documentos", TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo7.Text, TFont, Brushes.Black, xPos, yPos)
        yPos += TFont.GetHeight(ev.Graphics)

        If Val(lte14.Text) > 0 Then
            TFont = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString("TOTAL IGTF percibido", TFont, Brushes.Black, xPos, yPos)
            yPos += TFont.GetHeight(ev.Graphics)
            ev.Graphics.DrawString(Lblmoneda.Text & " " & LblCampo17.Text, TFont, Brushes.Black, xPos, yPos)
            yPos += TFont.GetHeight(ev.Graphics)
        End If

        yPos = yPos + TFont.GetHeight(ev.Graphics)

        TFont = New Font("Arial", 7, FontStyle.Regular)
        ' The footer sits at MarginBounds.Bottom + 20 in a 6-point font, regardless of how far the
        ' body reached.
        ev.Graphics.DrawString("Sistemas DordaBex - Clinicas  Versión 1.1.18 Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visitenos en www.dordabex.com", New Font("Arial", 6, FontStyle.Regular), Brushes.Black, xPos, ev.MarginBounds.Bottom + 20)

        ' Single page only; anything below the page edge is not continued.
        ev.HasMorePages = False

    End Sub

    ''' <summary>
    ''' For report code rTDocto, builds column layout arrays and a totals row and passes them, with
    ''' the grid, to OpcionPrint.MadeReportPrinted; other codes do nothing. The six arrays each hold
    ''' 14 entries, one per printed column, so adding or removing a column means changing all six
    ''' together.
    ''' </summary>
    Public Sub ImprimirAlla(ByVal i As Int16, ByVal iNorma As Boolean)
        Dim vdPintarLinIniFin As Boolean = False
        Dim dl As New OpcionPrint
        If i = rTDocto Then
            ' Each iArrColLefData entry equals the iArrColAnchoTitle entry one position earlier,
            ' starting from 0. For example, position 6 holds 150, the width at position 5.
            Dim iArrColLefTitle() As Integer = {0, 1, 2, 3, 4, 5, 6, 7, 8, 19, 16, 20, 30, 10}
            Dim iArrColAnchoTitle() As Integer = {60, 30, 60, 60, 60, 150, 60, 60, 100, 90, 90, 90, 90, 50}
            Dim iArrColLefData() As Integer = {0, 60, 30, 60, 60, 60, 150, 60, 60, 100, 90, 90, 90, 90}
            ' The entries set to 1 are positions 8 to 12, which cover the columns where
            ' iArrDataGrid places its totals.
            Dim iArrColAliData() As Integer = {0, 0, 0, 0, 0, 0, 0, 0, 1, 1, 1, 1, 1, 0}
            ' Totals row: "Totales" in column 1, and LblCampo24 and LblCampo15 as shown. Column 9
            ' is LblCampo10 + LblCampo12, and column 11 is LblCampo5 + LblCampo6, e.g. 250 and 50
            ' give 300 before My_Formati applies decTot. CDbl throws on non-numeric label text.
            Dim iArrDataGrid() As String = {"", "Totales", "", "", "", "", "", "", LblCampo24.Text, My_Formati(CDbl(LblCampo10.Text) + CDbl(LblCampo12.Text), decTot, 1), LblCampo15.Text, My_Formati(CDbl(LblCampo5.Text) + CDbl(LblCampo6.Text), decTot, 1), "", ""}
            Dim iArrColAnchoData() As Integer = {70, 60, 30, 60, 60, 60, 150, 60, 90, 90, 90, 90, 90, 70}
            ' Passes Db1.RowCount - 1 as the row argument. The subtitle is the criterion label
            ' followed by the typed criterion in parentheses, all upper-cased, so "Cliente" and
            ' "abc" become "CLIENTE (ABC)".
            dl.MadeReportPrinted(iNorma, Me.Db1, Me.Db1.RowCount - 1, lblOpcione.Text.ToUpper, lblCriterio.Text.ToUpper & " (" & TxtCriterio.Text.ToUpper & ")", 6, 7, False, iArrColLefTitle, iArrColAnchoTitle, iArrColLefData, iArrColAliData, iArrDataGrid, iArrColAnchoData, 0, True)
        End If
    End Sub


End Class
