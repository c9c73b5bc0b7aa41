' Renders one page of a transfer-guide (guía de traslado) printout from a PrintPage event,
' building the layout from the form's shared Plt_Opciones settings and the Objtt item grid. The
' shared cursor Cory moves down as the title block, header fields, column headings and item rows
' are drawn, while ItemsImpresos, ItemsActuales and Page1 persist between calls. Each call prints
' at most MaxItems lines. It then either finishes the document with a footer and resets the
' counters, or sets HasMorePages so the next call resumes at the next unprinted row.
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Image
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Math

Partial Public Class Facturacion



    ''' <summary>
    ''' Called once per page by the print framework. ItemsImpresos and ItemsActuales must start at
    ''' zero for a new job; the final-page branch resets them itself.
    ''' </summary>
    Private Sub Guiatraslado1(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim DrawFormat As New StringFormat, YCorthis, MgRight, MgTop, MgLeft, SalY As Integer
        Dim CaractTotal, CaractFila, Monroe As Font
        Dim EscrDir As StringFormat
        ' Plt_Opciones(47) is both the header font size and the basis for line spacing. For
        ' example, 9 gives a 9pt font and a 17-unit step.
        MgTop = Plt_Opciones(47) + 8
        MgLeft = System.Convert.ToInt32(Plt_Opciones(48)) + 7
        ' Set the Font to be used when printing.
        Monroe = New Font("Arial", 8, FontStyle.Bold)

        EscrDir = New StringFormat(StringFormatFlags.NoClip)
        EscrDir.Alignment = StringAlignment.Near

        ' With Far alignment the X passed to DrawString is the right edge of the text. The X
        ' settings used with DrawFormat (23, 33, 37, 38) therefore mark where text ends, so
        ' numbers line up on the right.
        DrawFormat.Alignment = StringAlignment.Far


        ' Plt_Opciones(17) sets the top offset in steps of 20 units. TituloFactura draws the title
        ' block and returns the Y position below it.
        Cory = Plt_Opciones(17) * 20
        CorX = ev.MarginBounds.Left - 70

        Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, Val(Plt_Opciones(9)), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Val(Plt_Opciones(44)))

        ' Remembers where the header box starts so the optional frame at Plt_Opciones(58) can
        ' enclose everything drawn between here and the table.
        SalY = Cory + 2


        Cory = Cory + (MgTop + 5)
        If Plt_Opciones(8) = 1 Then
            ev.Graphics.DrawString("Guía de Traslado # " & NGuiaDespacho, New Font("Arial", 12, FontStyle.Bold), Brushes.Black, Plt_Opciones(23), Cory, DrawFormat)
        End If
        Cory = Cory + (MgTop + 5)
        ev.Graphics.DrawString("Fecha Emisión: " & FechaEmite1.ToString & ",    Traslado, No Representa ninguna venta", New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, DrawFormat)
        Cory = Cory + MgTop
        ev.Graphics.DrawString("Motivo: ", New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22), Cory)
        ev.Graphics.DrawString(NdetallesExtras.ToString & ", " & mensajeNuevo1.ToString, New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 60, Cory)
        Cory = Cory + MgTop


        ev.Graphics.DrawString(ClienteSTR.ToString, New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
        ev.Graphics.DrawString(clinti1.ToString, New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
        Cory = Cory + MgTop

        ev.Graphics.DrawString(IDpais.ToString & ": ", New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
        ev.Graphics.DrawString(cii1.ToString, New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
        ' In VB a string compared with Nothing counts as equal when it is empty, so these checks
        ' skip labels whose value is blank.
        If tili1.ToString <> Nothing Then
            ev.Graphics.DrawString("Telefono:", New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 250, Cory)
            ev.Graphics.DrawString(tili1.ToString, New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 330, Cory)
        End If
        If vendedor1.ToString <> Nothing Then
            ev.Graphics.DrawString("Atención: ", New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 510, Cory)
            ev.Graphics.DrawString(vendedor1.ToString, New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 580, Cory)
        End If
        Cory = Cory + MgTop
        ev.Graphics.DrawString("Dirección:", New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
        ' The address wraps inside this rectangle. It runs from the value column to the right-edge
        ' setting and is two font-sizes tall, so at most about two lines are shown and the rest is
        ' clipped.
        Dim rectangle1 As New Rectangle(Plt_Opciones(22) + 90, Cory, Val(Plt_Opciones(23)) - Val(Plt_Opciones(22) + 90), Val(Plt_Opciones(47)) * 2)
        ev.Graphics.DrawString(diri1.ToString, New Font("Arial", Plt_Opciones(47)), Brushes.Black, rectangle1, EscrDir)


        Cory = Cory + (MgTop * 2)
        ' band_cant adds an extra line of spacing only when the optional transport line at
        ' Plt_Opciones(7) was actually drawn.
        Dim band_cant As Boolean = False
        If Plt_Opciones(7) = 1 Then
            Cory = Cory + MgTop
            If Transportes1.ToString <> Nothing Then
                ev.Graphics.DrawString("Transporte: ", New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
                ev.Graphics.DrawString(Strings.Left(Transportes1.ToString, 50), New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 130, Cory)
                band_cant = True
            End If
        End If
        If band_cant = True Then
            Cory = Cory + MgTop
        End If

        ev.Graphics.DrawString("Origen:", New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22), Cory)
        ev.Graphics.DrawString(det_pago1.ToString, New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 80, Cory)

        ev.Graphics.DrawString("Destino: ", New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 300, Cory)
        ev.Graphics.DrawString(FechaVence1.ToString, New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 380, Cory)


        Cory = Cory + 20
        ev.Graphics.DrawString("Cantidad de Items: ", New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 300, Cory)
        ev.Graphics.DrawString(CStr(prdes1), New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 450, Cory)


        Cory = Cory + 20

        ev.Graphics.DrawString("Transporte: ", New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22), Cory)
        ev.Graphics.DrawString(Transportes1.ToString, New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 100, Cory)


        ev.Graphics.DrawString("Peso Aprox: ", New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 350, Cory)
        ev.Graphics.DrawString(CajasBulticos1.ToString, New Font("Arial", CSng(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 450, Cory)

        Cory = Cory + 20


        If Plt_Opciones(58) = 1 Then
            ' The frame's height is Cory - SalY, so it stretches to cover every header line drawn
            ' so far, including the optional ones.
            ev.Graphics.DrawRectangle(Pens.Black, CorX - 2, SalY, ev.MarginBounds.Width + 140, Cory - SalY)
        End If

        ' Gap before the item table, set in steps of 18 units by Plt_Opciones(18).
        Cory = Cory + (18 * Plt_Opciones(18))


        ev.Graphics.DrawString("Cantidad", New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(33), Cory, DrawFormat)


        If Plt_Opciones(27) = 1 Then
            ev.Graphics.DrawString("Código", New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(34), Cory)
        End If

        ev.Graphics.DrawString("Descripción", New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(35), Cory)

        If Plt_Opciones(30) = 1 Then
            ev.Graphics.DrawString("Costo UNI " & MonedaSe.ToString, New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(37), Cory, DrawFormat)
        End If
        If Plt_Opciones(31) = 1 Then
            ev.Graphics.DrawString("Costo Total " & MonedaSe.ToString, New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(38), Cory, DrawFormat)
        End If

        CaractFila = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)

        Cory = Cory + 20


        ' ItemsActuales counts printed lines on this page, wrapped description lines included.
        ' ItemsImpresos is the grid row index, which carries over across pages. The loop stops
        ' when the page is full or when the row index passes MaximoTotal, which is treated as the
        ' last row index. For example, MaximoTotal = 4 prints rows 0 to 4.
        Do While ItemsActuales < MaxItems
            If ItemsImpresos > MaximoTotal Then
                Exit Do
            Else
                ev.Graphics.DrawString(Objtt(2, ItemsImpresos).Value, CaractFila, Brushes.Black, Plt_Opciones(33), Cory, DrawFormat)
                If Plt_Opciones(27) = 1 Then

                    ev.Graphics.DrawString(Strings.Left(Objtt(0, ItemsImpresos).Value, 15), CaractFila, Brushes.Black, Plt_Opciones(34), Cory)
                End If

                Dim breaklotes As String = ""
                ' The lot suffix is added only when both lot columns, 12 and 13, are non-empty.
                If Not (Objtt(12, ItemsImpresos).Value = "") And Not (Objtt(13, ItemsImpresos).Value = "") Then
                    breaklotes = " Lote # " & Objtt(12, ItemsImpresos).Value & "-" & Objtt(13, ItemsImpresos).Value
                End If
                Dim descripcion1 As String
                descripcion1 = Objtt(1, ItemsImpresos).Value & breaklotes

                ' The replacements keep the same length, so the cut at Plt_Opciones(42) characters
                ' lands on the same position as the length check below.
                ev.Graphics.DrawString(Strings.Left(descripcion1.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42)), CaractFila, Brushes.Black, Plt_Opciones(35), Cory)


                ' A description longer than the limit takes a second line holding the next
                ' Plt_Opciones(42) characters, and that line uses one more page line. For example,
                ' with a limit of 40, a 95-character text shows characters 1 to 80 and drops the
                ' remaining 15.
                If Len(descripcion1) > Plt_Opciones(42) Then
                    ItemsActuales = ItemsActuales + 1
                    Cory = Cory + 15
                    ev.Graphics.DrawString(Mid(descripcion1.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42) + 1, Plt_Opciones(42)), CaractFila, Brushes.Black, Plt_Opciones(35), Cory)
                End If

                If Plt_Opciones(30) = 1 Then
                    ev.Graphics.DrawString(Format(CDbl(Objtt(4, ItemsImpresos).Value), "#,##0.00"), CaractFila, Brushes.Black, Plt_Opciones(37), Cory, DrawFormat)
                End If

                Dim cadenita As Double = 0
                ' A total cell that is not numeric prints as 0.00 instead of being converted.
                If IsNumeric(Objtt(5, ItemsImpresos).Value) Then
                    cadenita = Objtt(5, ItemsImpresos).Value
                End If
                If Plt_Opciones(31) = 1 Then
                    ev.Graphics.DrawString(Format(cadenita, "#,##0.00"), CaractFila, Brushes.Black, Plt_Opciones(38), Cory, DrawFormat)
                End If

                ItemsActuales = ItemsActuales + 1
                ItemsImpresos = ItemsImpresos + 1
                Cory = Cory + 15
            End If
        Loop

        ' True only once every row has been printed, so this is the last page. It also holds when
        ' the page fills exactly on the last row.
        If ItemsImpresos > MaximoTotal Then
            ' Pads the space left by unused lines so the footer sits at a fixed height. For
            ' example, with MaxItems 30 and 12 lines printed, the footer moves down 18 × 15 = 270
            ' units.
            Cory = Cory + (Max(0, MaxItems - ItemsActuales) * 15)
            SalY = Cory - 1

            If Plt_Opciones(4) = 1 Then
                ev.Graphics.DrawString("Total Items " & CStr(ItemsImpresos), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            End If


            If Plt_Opciones(57) = 1 Then
                Cory = Cory + (MgTop * 2)
                CaractFila = New Font("Arial", 7, FontStyle.Regular)
                ev.Graphics.DrawString("Responsable: _____________________________________________", CaractFila, Brushes.Black, Plt_Opciones(24), Cory)
            End If

            If Plt_Opciones(2) = 1 And mensajeNuevo1.ToString <> Nothing Then
                Cory = Cory + 15
                ev.Graphics.DrawString(mensajeNuevo1.ToString, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            End If
            If MensajeGuiaDespacho.ToString <> Nothing Then
                Cory = Cory + 15
                ev.Graphics.DrawString(MensajeGuiaDespacho.ToString, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(24), Cory)
            End If

            Cory = Cory + 20
            ev.Graphics.DrawString("¡Sin Derecho a Credito Fiscal!", New Font("Arial", 10, FontStyle.Regular), Brushes.Black, Plt_Opciones(24), Cory)
            If Plt_Opciones(16) = 1 Then
                ' Any exception while building or drawing the barcode is swallowed, so the page
                ' still prints without it.
                Try
                    Cory = Cory + MgTop
                    Dim cw, ch As Int16, cx As Integer
                    cw = 100
                    ch = 50
                    ' Centers the 100-wide barcode on a point 60 units past the margin width. The
                    ' half-width of 50 is subtracted from that point.
                    cx = ev.MarginBounds.Width + 60 - (cw / 2)
                    Using codigoBarras As Image = ax.ReturnCodeBarCode128(CStr(PedNum1), False)
                        ev.Graphics.DrawImage(codigoBarras, CorX + cx, Cory, cw, ch)
                    End Using
                    Cory = Cory + ch
                Catch ex As Exception
                End Try
            End If
            Cory = Cory + (Val(Plt_Opciones(21)) * 20)


            ' Clears the counters and page number so the next print job starts again from the
            ' first row.
            ItemsImpresos = 0
            ItemsActuales = 0
            CorX = 0
            Cory = 20
            Page1 = 1
            ' Setting this to False ends the print job after this page.
            ev.HasMorePages = False

        Else

            If Plt_Opciones(4) = 1 Then
                Cory = Cory + 20
                ev.Graphics.DrawString("Items Impresos " & CStr(ItemsActuales) & ",  Continua en la siguiente página ", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            End If
            ' Only the per-page line count resets. ItemsImpresos keeps its value so the next page,
            ' triggered by HasMorePages = True, continues from the first unprinted row.
            ItemsActuales = 0
            Cory = 20
            Page1 = Page1 + 1
            ev.HasMorePages = True

        End If

        ' Frees the GDI objects created in this call. Fonts created inline in DrawString calls are
        ' not disposed here.
        DrawFormat.Dispose()
        EscrDir.Dispose()
        Monroe.Dispose()
        CaractFila.Dispose()

    End Sub


End Class
