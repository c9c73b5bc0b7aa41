' Prints a receipt on a single letter-size page from a PrintPage event. It draws the report
' heading, then the receipt number, then label/value rows, then an optional table of payment
' methods, the total and a gray footer. Each row takes its label text from a new ReciboDatos and
' its value from TemporalObject, and the shared Cory field holds the running vertical position.
' Cory is set at the start of the page and reset to 20 at the end, so each print call starts
' clean.
Imports System.Drawing.Printing
Partial Public Class Facturacion
    Private Sub RecibosHojaCarta(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim myFont As New Font("Arial", 8, FontStyle.Bold)
        Dim myFontEmpresa As New Font("Arial", 14, FontStyle.Bold)

        ' sf aligns left and, with NoClip, lets text run past its layout rectangle instead of
        ' being cut at its edges.
        Dim sf As StringFormat = New StringFormat(StringFormatFlags.NoClip)
        Dim sf1 As StringFormat = New StringFormat()

        sf.Alignment = StringAlignment.Near
        ' With a point origin, Far alignment makes the text end at the x coordinate, so labels
        ' drawn with sf1 are right-aligned against ColDestino.
        sf1.Alignment = StringAlignment.Far


        ' Starts one line of the 8pt bold font down from the page top. CorX sits 70 units left of
        ' the left margin so the layout can use more of the page width.
        Cory = myFont.GetHeight(ev.Graphics) * 1
        CorX = ev.MarginBounds.Left - 70

        ' TituloReportes draws the heading and returns the Y where the body should continue.
        Cory = TituloReportes(ev, Cory, CorX, 0, 0, 0, 1, 1)
        Dim p As ReciboDatos = New ReciboDatos()

        Dim rect3 As Rectangle = New Rectangle(CorX, Cory, ev.MarginBounds.Width + 190, myFontEmpresa.GetHeight(ev.Graphics))
        ' The receipt number is padded to six digits, so NreciboX "42" prints as "000042". Val
        ' turns text that does not start with a number into 0, giving "000000".
        ev.Graphics.DrawString(p.reciboNro & Format(Val(NreciboX), "000000"), myFontEmpresa, Brushes.Black, rect3, sf)
        Cory += (myFontEmpresa.GetHeight(ev.Graphics) * 2)

        ' Labels end at x = 250 and values start 20 units to their right at x = 270, forming two
        ' columns around a fixed gutter.
        Dim ColDestino As Integer = 250
        ' The first three rows use a regular label with a bold value at 12pt. Each step down uses
        ' the value font's height plus 5.
        myFont = New Font("Arial", 12, FontStyle.Regular)
        ev.Graphics.DrawString(p.nombre, myFont, Brushes.Black, ColDestino, Cory, sf1)
        myFont = New Font("Arial", 12, FontStyle.Bold)
        ev.Graphics.DrawString(TemporalObject.nombre, myFont, Brushes.Black, ColDestino + 20, Cory)
        Cory += myFont.GetHeight(ev.Graphics) + 5

        myFont = New Font("Arial", 12, FontStyle.Regular)
        ev.Graphics.DrawString(p.rifCedula, myFont, Brushes.Black, ColDestino, Cory, sf1)
        myFont = New Font("Arial", 12, FontStyle.Bold)
        ev.Graphics.DrawString(TemporalObject.rifCedula, myFont, Brushes.Black, ColDestino + 20, Cory)
        Cory += myFont.GetHeight(ev.Graphics) + 5

        myFont = New Font("Arial", 12, FontStyle.Regular)
        ev.Graphics.DrawString(p.concepto, myFont, Brushes.Black, ColDestino, Cory, sf1)
        myFont = New Font("Arial", 12, FontStyle.Bold)
        ev.Graphics.DrawString(TemporalObject.concepto, myFont, Brushes.Black, ColDestino + 20, Cory)
        ' A double line gap separates the client block from the document details below.
        Cory += (myFont.GetHeight(ev.Graphics) * 2)

        ' From here on, rows switch to a 10pt bold label and an 11pt regular value.
        myFont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(p.fechaEmite, myFont, Brushes.Black, ColDestino, Cory, sf1)
        myFont = New Font("Arial", 11, FontStyle.Regular)
        ev.Graphics.DrawString(TemporalObject.fechaEmite, myFont, Brushes.Black, ColDestino + 20, Cory)
        Cory += myFont.GetHeight(ev.Graphics) + 5

        myFont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(p.horaEmite, myFont, Brushes.Black, ColDestino, Cory, sf1)
        myFont = New Font("Arial", 11, FontStyle.Regular)
        ev.Graphics.DrawString(TemporalObject.horaEmite, myFont, Brushes.Black, ColDestino + 20, Cory)
        Cory += myFont.GetHeight(ev.Graphics) + 5

        myFont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(p.ambitoDocumento, myFont, Brushes.Black, ColDestino, Cory, sf1)
        myFont = New Font("Arial", 11, FontStyle.Regular)
        ev.Graphics.DrawString(TemporalObject.ambitoDocumentos, myFont, Brushes.Black, ColDestino + 20, Cory)
        Cory += myFont.GetHeight(ev.Graphics) + 5

        myFont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(p.numeroDocumento, myFont, Brushes.Black, ColDestino, Cory, sf1)
        myFont = New Font("Arial", 11, FontStyle.Regular)
        ev.Graphics.DrawString(TemporalObject.numeroDocumento, myFont, Brushes.Black, ColDestino + 20, Cory)
        Cory += myFont.GetHeight(ev.Graphics) + 5

        myFont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(p.monedaDoc, myFont, Brushes.Black, ColDestino, Cory, sf1)
        myFont = New Font("Arial", 11, FontStyle.Regular)
        ev.Graphics.DrawString(TemporalObject.monedaDoc, myFont, Brushes.Black, ColDestino + 20, Cory)
        Cory += myFont.GetHeight(ev.Graphics) + 5

        myFont = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(p.tasaCambioMoneda, myFont, Brushes.Black, ColDestino, Cory, sf1)
        myFont = New Font("Arial", 11, FontStyle.Regular)
        ev.Graphics.DrawString(TemporalObject.tasaCambioMoneda, myFont, Brushes.Black, ColDestino + 20, Cory)
        Cory += myFont.GetHeight(ev.Graphics) + 5

        ' Each optional row is drawn only when its value is not the empty string. Cory advances
        ' only for rows that are drawn, so skipped rows leave no gap.
        If TemporalObject.fechaInicio <> "" Then
            myFont = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawString(p.fechaInicio, myFont, Brushes.Black, ColDestino, Cory, sf1)
            myFont = New Font("Arial", 11, FontStyle.Regular)
            ev.Graphics.DrawString(TemporalObject.fechaInicio, myFont, Brushes.Black, ColDestino + 20, Cory)
            Cory += myFont.GetHeight(ev.Graphics) + 5
        End If


        If TemporalObject.totalDeudaInicial <> "" Then
            myFont = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawString(p.totalDeudaInicial, myFont, Brushes.Black, ColDestino, Cory, sf1)
            myFont = New Font("Arial", 11, FontStyle.Regular)
            ev.Graphics.DrawString(TemporalObject.totalDeudaInicial, myFont, Brushes.Black, ColDestino + 20, Cory)
            Cory += myFont.GetHeight(ev.Graphics) + 5
        End If

        If TemporalObject.totalPagosPrevios <> "" Then
            myFont = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawString(p.totalPagosPrevios, myFont, Brushes.Black, ColDestino, Cory, sf1)
            myFont = New Font("Arial", 11, FontStyle.Regular)
            ev.Graphics.DrawString(TemporalObject.totalPagosPrevios, myFont, Brushes.Black, ColDestino + 20, Cory)
            Cory += myFont.GetHeight(ev.Graphics) + 5
        End If

        ' This optional total row is separate from the large total printed after the closing rule,
        ' which is drawn whether or not this row appears.
        If TemporalObject.totalRecibo <> "" Then
            myFont = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawString(p.totalRecibo, myFont, Brushes.Black, ColDestino, Cory, sf1)
            myFont = New Font("Arial", 11, FontStyle.Regular)
            ev.Graphics.DrawString(TemporalObject.totalRecibo, myFont, Brushes.Black, ColDestino + 20, Cory)
            Cory += myFont.GetHeight(ev.Graphics) + 5
        End If


        If TemporalObject.totalDeuda <> "" Then
            myFont = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawString(p.totalDeuda, myFont, Brushes.Black, ColDestino, Cory, sf1)
            myFont = New Font("Arial", 11, FontStyle.Regular)
            ev.Graphics.DrawString(TemporalObject.totalDeuda, myFont, Brushes.Black, ColDestino + 20, Cory)
            Cory += myFont.GetHeight(ev.Graphics) + 5
        End If

        If TemporalObject.listadoPagosCodif <> "" Then
            myFont = New Font("Arial", 11, FontStyle.Bold)
            ev.Graphics.DrawString(p.titulodeMediosPagosCobros, myFont, Brushes.Black, CorX, Cory)
            Cory += myFont.GetHeight(ev.Graphics) + 5

            myFont = New Font("Arial", 10, FontStyle.Bold)
            ' The payment list is one string: rows are separated by " -!>" and cells by "|". For
            ' example, "Medio|Monto -!>Efectivo|100" gives two rows of two cells each.
            Dim LeeCadena() As String = Split(TemporalObject.listadoPagosCodif, " -!>"), FilaCadena() As String, AnchoColumna As Integer, ColumCadena As Integer, FilaNro As Integer
            For FilaNro = 0 To UBound(LeeCadena)
                FilaCadena = Split(LeeCadena(FilaNro), "|")
                ' Each row restarts at CorX, and its cells sit in fixed 109-unit columns laid out
                ' left to right.
                ColumCadena = CorX : AnchoColumna = 109
                For k As Integer = 0 To UBound(FilaCadena)
                    Dim rect6 As Rectangle = New Rectangle(ColumCadena, Cory, AnchoColumna, myFont.GetHeight(ev.Graphics))
                    ev.Graphics.DrawString(FilaCadena(k), myFont, Brushes.Black, rect6, sf)
                    ColumCadena = ColumCadena + AnchoColumna
                Next
                ' Row 0 is drawn in bold as the header. After it, the font switches to regular for
                ' the rest of the rows; the size stays 10pt, so the row height does not change.
                If FilaNro = 0 Then
                    myFont = New Font("Arial", 10, FontStyle.Regular)
                End If
                Cory += myFont.GetHeight(ev.Graphics)
            Next
        End If

        ' This rule closes the detail section. Its end x is an absolute value, not an offset from
        ' CorX.
        ev.Graphics.DrawLine(Pens.Black, CorX, Cory, ev.MarginBounds.Width + 190, Cory)

        ' The gap uses whichever font is current: 10pt if the payment table was drawn, otherwise
        ' the 11pt font from the last row.
        Cory += myFont.GetHeight(ev.Graphics) + 10

        myFont = New Font("Arial", 14, FontStyle.Regular)
        ev.Graphics.DrawString(p.totalRecibo, myFont, Brushes.Black, ColDestino, Cory, sf1)
        myFont = New Font("Arial", 14, FontStyle.Bold)
        ev.Graphics.DrawString(TemporalObject.totalRecibo, myFont, Brushes.Black, ColDestino + 20, Cory)
        ' The total appears again in 14pt, in the same label/value columns, as the main figure of
        ' the receipt.
        Cory += (myFont.GetHeight(ev.Graphics) * 2)

        '-----------------------------------------FIN DEL FORMATO DE LA HOJA DE CARTA-------------------------------------------------------------
        '------------------ Final del detalle------------------------
        myFont = New Font("Arial", 6, FontStyle.Regular)
        '--Linea de la base de pagina-----   
        ev.Graphics.DrawLine(Pens.Black, CorX, Cory, ev.MarginBounds.Width + 190, Cory)

        ' The footer lines are printed in 6pt gray. The first shows the company name, tax id,
        ' address and phone, taken from the class fields.
        Cory += myFont.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(NombreEmpresa.ToString & " - " & RifEmpresa.ToString & "  " & DirEmpresa.ToString & " - " & TelEmpresa.ToString, myFont, Brushes.Gray, CorX, Cory)
        Cory += myFont.GetHeight(ev.Graphics)
        ' This second footer line is fixed literal text.
        ev.Graphics.DrawString("Sistemas DordaBex - Clinicas   Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visitenos en www.dordabex.example 1.1.18", myFont, Brushes.Gray, CorX, Cory)
        Cory += myFont.GetHeight(ev.Graphics)
        ' Cory is shared state, so resetting it here lets the next print call start from a known
        ' position.
        Cory = 20
        ' Everything is drawn on one page. Content that runs past the bottom margin does not
        ' continue on a new page.
        ev.HasMorePages = False
    End Sub
End Class
