' Draws one page of a delivery-note ticket as a PrintPage handler: an optional title block, then
' note number, date, payment terms, customer, time, order, seller and operator lines, then the
' item rows from the Objtt grid, and finally totals, messages, a barcode and a feed-out. Vertical
' position is carried in the shared Cory field and the next grid row in the shared ItemsImpresos
' field, so each call resumes where the previous page stopped. When the page bottom is reached
' before the last row, HasMorePages is set and the handler is called again. After the last row the
' footer is drawn and the counters are reset for the next print job. Every font change goes
' through CambiarFuenteTicketCF so only one font object is live at a time.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Imports System.Text
Imports Clinicas.ModMain
Imports System.Windows.Forms


Imports System.Drawing.Printing
Imports System.Math

Imports System.Web.HttpUtility

Partial Public Class Facturacion





    ''' <summary>
    ''' Print layout handler, called once per page; reads the grid, the Plt_Opciones switches and
    ''' the note's header fields, and writes Cory, CorX and ItemsImpresos back to shared state.
    ''' </summary>
    Private Sub NotadeEntrega_PRT_Ticket_CF(ByVal sender As Object, ByVal ev As Printing.PrintPageEventArgs)

        Dim milefont As String = "Arial"
        ' This initial font is disposed by the first CambiarFuenteTicketCF call that replaces it;
        ' afont must always be reassigned through that helper.
        Dim afont As New System.Drawing.Font(milefont, 8, FontStyle.Bold)


        Dim dFormat As New StringFormat()

        ' NoClip lets text in the centered and left-aligned rectangles draw past the rectangle
        ' bounds instead of being cut off.
        Dim dFormat2 As New StringFormat(System.Drawing.StringFormatFlags.NoClip)

        Dim dFormat3 As New StringFormat(System.Drawing.StringFormatFlags.NoClip)

        dFormat2.Alignment = StringAlignment.Center
        dFormat3.Alignment = StringAlignment.Near

        ' Far alignment with x = fonSizeM right-aligns a string against the ticket's right edge;
        ' this is how prices and header lines sit on the right.
        dFormat.Alignment = StringAlignment.Far

        ' The top offset is an option value times 20; the same expression restores Cory when a new
        ' page begins.
        Cory = Plt_Opciones(17) * 20
        CorX = 0

        ' fonSize is used as a character budget per line for Left/Mid truncation, while fonSizeM
        ' is the printable width in page units and the x of right-aligned text.
        Dim fonSize As Integer = 40
        Dim fonSizeM As Integer = 280

        ' TipoTicket 0 selects the wide ticket (280 units, 40 characters); any other value selects
        ' the narrow one (190 units, 30 characters).
        If TipoTicket = 0 Then
            fonSizeM = 280
            fonSize = 40
        Else
            fonSizeM = 190
            fonSize = 30
        End If

        If Plt_Opciones(3) = 1 Then
            ' The title routine draws the header and returns the y where the body should continue.
            Cory = TituloReportesTicket_Best(ev, Cory, CorX, fonSize, fonSizeM, CByte(Val(Plt_Opciones(44))))

        End If

        Dim rect As New Rectangle
        Dim str As String


        'Encabezado-------------------------------------------------------

        If mensajeNuevo1.Length > 1 Then
            ' Estimates wrapped line count by walking the text: a line is counted each time acu
            ' reaches fonSize and once more at the end, then one extra is added. For 50 characters
            ' with fonSize 40: a line at index 40, another at 50, plus one gives 3 lines of font
            ' height.
            Dim longitud = Len(mensajeNuevo1.ToString())
            Dim totalLinMsg = 0
            Dim acu = 0
            For i = 0 To longitud

                If acu = fonSize Or i = mensajeNuevo1.ToString().Length Then
                    totalLinMsg = totalLinMsg + 1
                    acu = 0
                Else
                    acu = acu + 1
                End If
            Next

            totalLinMsg = totalLinMsg + 1
            afont = CambiarFuenteTicketCF(afont, New Font("Arial", 9, FontStyle.Regular))
            ' The rectangle height comes from the estimated line count; DrawString wraps the text
            ' inside it, centered.
            Dim rect4 As New Rectangle(CorX, Cory, fonSizeM, (totalLinMsg * afont.GetHeight(ev.Graphics)))
            ev.Graphics.DrawString(mensajeNuevo1.ToString(), afont, Brushes.Black, rect4, dFormat2)
            Cory = Cory + (totalLinMsg * afont.GetHeight(ev.Graphics))
        End If

        afont = CambiarFuenteTicketCF(afont, New Font(milefont, 9, FontStyle.Bold))
        ' The note number only prints when option 8 is on, but the y advance below happens either
        ' way, so a blank line remains when it is off.
        If Plt_Opciones(8) = 1 Then
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Orden de Entrega # " & NNotadeEntrega, fonSize), afont, Brushes.Black, fonSizeM, Cory, dFormat)
        End If
        Cory = Cory + afont.GetHeight(ev.Graphics) + 2


        afont = CambiarFuenteTicketCF(afont, New Font(milefont, 8, FontStyle.Regular))
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Fecha: " & FechaEmite1.ToString(), fonSize), afont, Brushes.Black, fonSizeM, Cory, dFormat)

        Cory = Cory + afont.GetHeight(ev.Graphics) + 2

        If Cond_pago1 = True Then
            ' Cond_pago1 True means credit and shows the due date; otherwise the sale is printed
            ' as cash.
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left("  CREDITO - Vence: " & FechaVence1.ToString(), fonSize), afont, Brushes.Black, fonSizeM, Cory, dFormat)
        Else
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left("  CONTADO", fonSize), afont, Brushes.Black, fonSizeM, Cory, dFormat)
        End If
        Cory = Cory + afont.GetHeight(ev.Graphics) + 2


        ' Prefixing "" and comparing with Nothing makes this a non-empty test, since VB treats
        ' Nothing as an empty string in string comparison; the whole customer block is skipped
        ' when the name is empty.
        If "" & clinti1.ToString() <> Nothing Then
            afont = CambiarFuenteTicketCF(afont, New Font(milefont, 7, FontStyle.Bold))
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(ClienteSTR.ToString(), fonSize), afont, Brushes.Black, 0, Cory)
            Cory = Cory + afont.GetHeight(ev.Graphics) + 2

            afont = CambiarFuenteTicketCF(afont, New Font(milefont, 8, FontStyle.Regular))
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(clinti1.ToString().ToUpper(), fonSize), afont, Brushes.Black, 0, Cory)

            Cory = Cory + afont.GetHeight(ev.Graphics) + 2

            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(IDpais.ToString() & " " & cii1.ToString().ToUpper(), fonSize), afont, Brushes.Black, 0, Cory)
            Cory = Cory + afont.GetHeight(ev.Graphics) + 2


            If "" & diri1.ToString() <> Nothing Then
                afont = CambiarFuenteTicketCF(afont, New Font(milefont, 7, FontStyle.Regular))

                ev.Graphics.DrawString(Microsoft.VisualBasic.Left("DIRECCION: " & diri1.ToString(), fonSize), afont, Brushes.Black, 0, Cory)
                Cory = Cory + afont.GetHeight(ev.Graphics) + 2
                ' "DIRECCION: " takes 11 characters, so the first line holds fonSize-11 address
                ' characters; longer addresses continue from character fonSize-10. With fonSize
                ' 40, characters 1–29 go on the first line and the second starts at character 30,
                ' up to 40 more; anything beyond is dropped.
                If Microsoft.VisualBasic.Len(diri1.ToString()) > fonSize - 11 Then
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(diri1.ToString(), fonSize - 10, fonSize), afont, Brushes.Black, 0, Cory)
                    Cory = Cory + afont.GetHeight(ev.Graphics)
                End If
            End If

            If "" & tili1.ToString() <> Nothing Then
                afont = CambiarFuenteTicketCF(afont, New Font(milefont, 8, FontStyle.Regular))
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left("TELEFONO: " & tili1.ToString(), fonSize), afont, Brushes.Black, 0, Cory)
                Cory = Cory + afont.GetHeight(ev.Graphics) + 2
            End If

        End If

        afont = CambiarFuenteTicketCF(afont, New Font(milefont, 7, FontStyle.Bold))

        ev.Graphics.DrawString("Hora: " & Lahora1.ToString(), afont, Brushes.Black, 0, Cory)
        Cory = Cory + afont.GetHeight(ev.Graphics) + 2


        afont = CambiarFuenteTicketCF(afont, New Font(milefont, 7, FontStyle.Bold))
        If Plt_Opciones(61) = 1 Then

            ' EtipoDoc 0 labels the reference as an order number; any other value labels it as
            ' internal.
            If EtipoDoc = 0 Then
                ev.Graphics.DrawString("Pedido # " & PedNum1, afont, Brushes.Black, 0, Cory)
            Else
                ev.Graphics.DrawString("Interno " & PedNum1, afont, Brushes.Black, 0, Cory)
            End If
            Cory = Cory + afont.GetHeight(ev.Graphics) + 2
        End If


        afont = CambiarFuenteTicketCF(afont, New Font(milefont, 8, FontStyle.Regular))
        ' The seller line needs both a non-empty seller and option 5 on.
        If "" & vendedor1.ToString() <> Nothing And Plt_Opciones(5) = 1 Then
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Vendedor: " & vendedor1.ToString(), fonSize), afont, Brushes.Black, 0, Cory)
            Cory = Cory + afont.GetHeight(ev.Graphics) + 2
        End If
        If OperadorDiariodeTurno <> Nothing Then
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Operador: " & ModMain.OperadorDiariodeTurno, fonSize), afont, Brushes.Black, 0, Cory)
            Cory = Cory + afont.GetHeight(ev.Graphics) + 2
        End If


        rect = New Rectangle(0, Cory, fonSizeM, 5)

        ' A rule line, a column header row, then another rule line frame the item section.
        ev.Graphics.DrawLine(Pens.Black, CorX, Cory, fonSizeM, Cory)
        Cory = Cory + 2
        afont = CambiarFuenteTicketCF(afont, New Font(milefont, 7, FontStyle.Bold))
        str = "Descripción"


        ev.Graphics.DrawString(str, afont, Brushes.Black, 0, Cory)


        ' The price column header and every item price are shown only when option 31 is on.
        If Plt_Opciones(31) = 1 Then
            ev.Graphics.DrawString("PRECIOS " & MonedaSe.ToString(), afont, Brushes.Black, fonSizeM, Cory, dFormat)
        End If

        Cory = Cory + afont.GetHeight(ev.Graphics) + 2
        afont = CambiarFuenteTicketCF(afont, New Font(milefont, 8, FontStyle.Regular))
        ev.Graphics.DrawLine(Pens.Black, CorX, Cory, fonSizeM, Cory)

        Cory = Cory + afont.GetHeight(ev.Graphics)


        rect = New Rectangle(0, Cory, fonSizeM, 5)

        ' Each pass prints one grid row at ItemsImpresos; the check at the top stops immediately
        ' if all rows were already printed on an earlier page.
        Do
            If ItemsImpresos > MaximoTotal Then Exit Do

            Dim lote As String = ""
            If Plt_Opciones(10) = 1 Then
                ' The lot line needs both columns 18 and 19 filled and option 10 on.
                If CStr(Objtt(18, ItemsImpresos).Value) <> "" And CStr(Objtt(19, ItemsImpresos).Value) <> "" Then
                    lote = "Lote # " & Objtt(18, ItemsImpresos).Value & "-" & Objtt(19, ItemsImpresos).Value
                End If

            End If

            Dim asol1 As String = ""

            If Plt_Opciones(27) = 1 Then
                asol1 = Objtt(1, ItemsImpresos).Value & " "
            End If
            Dim Str2 As String = asol1 & Objtt(2, ItemsImpresos).Value
            ' Option 26 adds a line above the description with quantity, unit and unit price; with
            ' option 30 at 0 it shows quantity and unit only.
            If Plt_Opciones(26) = 1 Then
                Dim miProducto As String = " " & Objtt(0, ItemsImpresos).Value & " " & Objtt(6, ItemsImpresos).Value & " X  " & MonedaSe.ToString() & " " & My_Formati(LTmonedaCH(LocalVmoneda1, CDbl(Objtt(3, ItemsImpresos).Value), MonedaSe.ToString()), decTot, 1)
                If Plt_Opciones(30) = 0 Then
                    miProducto = "Cantidad " & Objtt(0, ItemsImpresos).Value & " " &
                        Objtt(6, ItemsImpresos).Value
                End If
                ev.Graphics.DrawString(miProducto, afont, Brushes.Black, 0, Cory)
                Cory = Cory + afont.GetHeight(ev.Graphics)

            End If

            ' The description column is fonSize-14 characters wide (26 on the wide ticket),
            ' leaving room on the same line for the right-aligned price; the text is padded with
            ' spaces and cut to that width.
            Dim RPTHeigth As Int16 = fonSize - 14
            Dim xToStr As String = Microsoft.VisualBasic.Left(Str2 & Microsoft.VisualBasic.Space(RPTHeigth), RPTHeigth)

            ev.Graphics.DrawString(xToStr, afont, Brushes.Black, 0, Cory)

            Dim asol As String = ""
            ' Marks items with positive quantity as " G" when their tax code resolves to a rate
            ' above zero and " E" otherwise; rows with zero or negative quantity get no mark.
            If Plt_Opciones(32) = 1 Then
                If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then

                    Dim Tasa3 As Double = DevTaxNowValorDbl(CStr(Objtt(5, ItemsImpresos).Value))
                    asol = " E"
                    If Tasa3 > 0 Then asol = " G"
                End If
            End If
            If Plt_Opciones(31) = 1 Then
                Dim TotalItemPrt As String = My_Formati(LTmonedaCH(LocalVmoneda1, CDbl(Objtt(4, ItemsImpresos).Value), MonedaSe.ToString()), decTot, 1) & asol
                ev.Graphics.DrawString(TotalItemPrt, afont, Brushes.Black, fonSizeM, Cory, dFormat)
            End If

            ' Descriptions longer than the column continue on one more line from the next
            ' character, at most fonSize characters; any remainder is not printed.
            If Str2.Length > RPTHeigth Then

                Cory = Cory + afont.GetHeight(ev.Graphics)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(Str2, RPTHeigth + 1, fonSize), afont, Brushes.Black, 0, Cory)
            End If
            If lote <> "" Then

                Cory = Cory + afont.GetHeight(ev.Graphics)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(lote, fonSize), afont, Brushes.Black, 0, Cory)
                ItemsActuales += 1

            End If


            'Descuento
            If IsNumeric(Objtt(16, ItemsImpresos).Value) = True Then
                ' The discount line requires column 16 to be numeric, option 50 on and a value
                ' above zero.
                If Plt_Opciones(50) = 1 And CDbl(Objtt(16, ItemsImpresos).Value) > 0 Then
                    Cory = Cory + afont.GetHeight(ev.Graphics)
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Left("** Descuento ** " & Format(CDbl(Objtt(16, ItemsImpresos).Value), "00.00"), fonSize), afont, Brushes.Black, 0, Cory)
                End If
            End If

            ' Serial-number notes are printed only when neither Serfact nor PREPARAsERIAL is set.
            If (Not (Serfact)) And Not PREPARAsERIAL Then
                If Microsoft.VisualBasic.Trim(CStr(Objtt(10, ItemsImpresos).Value)) <> Nothing Then
                    'Nota Añadida------------------------------------------------------------
                    Cory = Cory + afont.GetHeight(ev.Graphics)

                    ' "#" in the note is replaced by two spaces; the note then prints on up to two
                    ' lines of fonSize characters.
                    Dim notitaProd As String = "S/N: " & (Replace(CStr(Objtt(10, ItemsImpresos).Value), "#", "  ", 1, -1))
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Left(notitaProd, fonSize), afont, Brushes.Black, 0, Cory)
                    If notitaProd.Length > fonSize Then

                        Cory = Cory + afont.GetHeight(ev.Graphics)
                        ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(notitaProd, fonSize + 1, fonSize), afont, Brushes.Black, 0, Cory)
                    End If
                End If
            End If

            ' Five extra units separate consecutive items.
            Cory = Cory + afont.GetHeight(ev.Graphics) + 5

            ItemsImpresos += 1
        Loop Until Cory >= ev.MarginBounds.Bottom OrElse ItemsImpresos > MaximoTotal


        ' Only when every row is printed does the footer appear; otherwise the else branch
        ' requests another page and the loop resumes at ItemsImpresos.
        If ItemsImpresos > MaximoTotal Then

            If Plt_Opciones(4) = 1 Then
                afont = CambiarFuenteTicketCF(afont, New Font(milefont, 6, FontStyle.Bold))
                ' After the loop ItemsImpresos is MaximoTotal+1, which equals the row count when
                ' rows are indexed from 0.
                ev.Graphics.DrawString("Total Items " & ItemsImpresos, afont, Brushes.Black, 0, Cory)
                Cory = Cory + afont.GetHeight(ev.Graphics)
                afont = CambiarFuenteTicketCF(afont, New Font(milefont, 8, FontStyle.Regular))
            End If

            'INICIO-
            If MyCodeCountry = CodigosPaises.Vzla Then
                ' This writes into the option array itself, not a local copy, so the totals block
                ' stays off for later prints too.
                Plt_Opciones(55) = 0
            End If

            If Plt_Opciones(55) = 1 Then
                ev.Graphics.DrawLine(Pens.Black, CorX, Cory, fonSizeM, Cory)
                Cory = Cory + afont.GetHeight(ev.Graphics)
                afont = CambiarFuenteTicketCF(afont, New Font(milefont, 10, FontStyle.Bold))

                ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString(), afont, Brushes.Black, 0, Cory)
                ' The amount due is converted to the display currency by LTmonedaCH and formatted
                ' with decTot decimals, right-aligned on the total line.
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString()), decTot, 1), afont, Brushes.Black, fonSizeM, Cory, dFormat)

                Cory = Cory + afont.GetHeight(ev.Graphics)
                ev.Graphics.DrawLine(Pens.Black, CorX, Cory, fonSizeM, Cory)
                Cory = Cory + afont.GetHeight(ev.Graphics)

                afont = CambiarFuenteTicketCF(afont, New Font(milefont, 8, FontStyle.Regular))

                If Plt_Opciones(2) = 1 Then
                    afont = CambiarFuenteTicketCF(afont, New Font(milefont, 7, FontStyle.Regular))
                    ' The amount in words is given a box of two font heights and Cory advances by
                    ' exactly that, whatever the text length.
                    Dim rect3 As New Rectangle(CorX, Cory, fonSizeM, afont.GetHeight(ev.Graphics) * 2)
                    ev.Graphics.DrawString("Son " + MonedaSe.ToString() + " " & ModMain.Num2Text(CStr(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString()))), afont, Brushes.Black, rect3, dFormat3)
                    Cory = Cory + (afont.GetHeight(ev.Graphics) * 2)
                End If
            End If

            If FisMsgDynamic.ToString() <> Nothing Then
                Cory = Cory + afont.GetHeight(ev.Graphics)
                afont = CambiarFuenteTicketCF(afont, New Font("Arial", 8, FontStyle.Bold))
                ev.Graphics.DrawString(FisMsgDynamic.ToString(), afont, Brushes.Black, 0, Cory)
            End If
            'FIN-

            If Not MensajeEnFacturayNotas.ToString() = "" Then

                ' Same line estimate as the header message: one line per fonSize+1 characters
                ' walked, one at the end, plus one.
                Dim longitud = Len(MensajeEnFacturayNotas.ToString())
                Dim Linea = 0
                Dim acu = 0
                For linFor = 0 To longitud

                    If acu = fonSize Or linFor = MensajeEnFacturayNotas.ToString().Length Then
                        Linea = Linea + 1
                        acu = 0
                    Else
                        acu = acu + 1
                    End If
                Next

                Linea = Linea + 1
                afont = CambiarFuenteTicketCF(afont, New Font("Arial", 9, FontStyle.Regular))
                Dim rect2 As New Rectangle(CorX, Cory, fonSizeM, (Linea * afont.GetHeight(ev.Graphics)))
                ev.Graphics.DrawString(MensajeEnFacturayNotas.ToString(), afont, Brushes.Black, rect2, dFormat2)
                Cory = Cory + (Linea * afont.GetHeight(ev.Graphics))
            End If

            'CODIGO DE BARRA
            If Plt_Opciones(16) = 1 Then
                Try
                    Cory = Cory + afont.GetHeight(ev.Graphics)
                    Dim LarCB As Int16 = 100
                    Dim AltCB As Int16 = 50

                    ' Centers the 100-unit barcode using the margin width plus 60; with a margin
                    ' width of 200 the image starts at 130-50 = 80.
                    Dim JXX As Integer = CInt(((ev.MarginBounds.Width + 60) / 2) - (LarCB / 2))
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(CStr(PedNum1), False), CorX + JXX, Cory, LarCB, AltCB)

                    ' Any exception while building or drawing the barcode skips it and the rest of
                    ' the footer still prints.
                    Cory = Cory + AltCB
                Catch ex As Exception

                End Try

            End If

            ' Option 21 sets how many blank lines to feed; the final "-" gives the printer
            ' something to print at that depth so the paper advances past the content.
            Cory = Cory + Val(Plt_Opciones(21)) * afont.GetHeight(ev.Graphics)
            ev.Graphics.DrawString("-", afont, Brushes.Black, 0, Cory)
            '--------------------------------
            ItemsImpresos = 0
            CorX = 0
            Cory = 0
            ev.HasMorePages = False


        Else
            afont = CambiarFuenteTicketCF(afont, New Font("Arial", 9, FontStyle.Regular))
            CorX = 0
            ' The next page starts again at the configured top offset.
            Cory = Plt_Opciones(17) * 20
            ev.HasMorePages = True
        End If
        ' Only the font currently held in afont is left to dispose; earlier ones were disposed as
        ' they were replaced.
        afont.Dispose()
        dFormat.Dispose()
        dFormat2.Dispose()
        dFormat3.Dispose()


    End Sub

    ''' <summary>
    ''' Disposes the previous font and returns the new one, so callers must assign the result back
    ''' and never use the old font afterwards; a Nothing previous font is skipped.
    ''' </summary>
    Private Shared Function CambiarFuenteTicketCF(ByVal anterior As Font, ByVal nueva As Font) As Font
        If anterior IsNot Nothing Then anterior.Dispose()
        Return nueva
    End Function
End Class
