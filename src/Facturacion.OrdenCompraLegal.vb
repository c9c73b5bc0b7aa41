' Draws one page of a purchase order as a PrintPage handler, so the print framework calls it again
' for each page while HasMorePages is True. Each call draws the header through TituloFactura and
' then the supplier, address and contact blocks, the optional payment terms and the column
' headings. It then prints rows from the Objtt grid, starting at the shared index ItemsImpresos,
' until the page fills or every row is done. Positions, font sizes and which columns or sections
' appear all come from Plt_Opciones entries. The shared fields ItemsImpresos, ItemsActuales, Page1
' and Cory carry the position from one call to the next, and the totals, taxes, amount in words
' and barcode are drawn only on the last page, which then resets those fields.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic

Partial Public Class Facturacion


    ''' <summary>
    ''' Rows 0 through MaximoTotal are printed, since the loop ends once ItemsImpresos passes
    ''' MaximoTotal. ItemsImpresos must point at a valid row when a page starts, because the loop
    ''' draws at least one row before it checks anything.
    ''' </summary>
    Private Sub OrdendeCompra_leg(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim format As New StringFormat
        Dim Fuente As New Font("Arial", 8, FontStyle.Bold)

        Dim drawFormat As New StringFormat(StringFormatFlags.NoClip)
        drawFormat.Alignment = StringAlignment.Near
        ' Text drawn with format is right-aligned, so its x coordinate marks the right edge of the
        ' text. Text drawn with drawFormat is left-aligned, and NoClip lets glyphs extend past a
        ' layout rectangle.
        format.Alignment = StringAlignment.Far

        Cory = 20
        CorX = ev.MarginBounds.Left - 70
        ' TituloFactura draws the heading block and returns the y coordinate where the following
        ' content must start.
        Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, Val(Plt_Opciones(9)), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Val(Plt_Opciones(44)))

        '----------------------------------------------

        Dim anchoLines As Single = ev.MarginBounds.Width() + 140

        Fuente = New Font("Arial", 12, FontStyle.Bold)

        ' The colon makes the Cory increment part of the single-line If, so vertical space is
        ' taken only when the order number is actually drawn.
        If Plt_Opciones(8) = 1 Then ev.Graphics.DrawString("Orden de Compra # " & PedNum1, Fuente, Brushes.Black, Plt_Opciones(23), Cory, format) : Cory += Fuente.GetHeight(ev.Graphics) + 2
        Fuente = New Font("Arial", 9, FontStyle.Regular)
        ev.Graphics.DrawString("Fecha: " & FechaEmite1.ToString, Fuente, Brushes.Black, Plt_Opciones(23), Cory, format)
        Cory = Cory + Fuente.GetHeight(ev.Graphics) + 1

        Fuente = New Font("Arial", 7, FontStyle.Bold)
        ev.Graphics.DrawString("Página: " & Page1, Fuente, Brushes.Black, Plt_Opciones(23), Cory, format)
        Cory += Fuente.GetHeight(ev.Graphics) + 2

        Cory += 2
        CorX = Plt_Opciones(22)
        Fuente = New Font("Arial", 7, FontStyle.Regular)
        ev.Graphics.DrawString("Proveedor", Fuente, Brushes.Black, CorX, Cory)
        Cory += Fuente.GetHeight(ev.Graphics)

        Fuente = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(IDpais.ToString & ": " & cii1.ToString & " - " & clinti1.ToString, Fuente, Brushes.Black, CorX, Cory)
        Cory += Fuente.GetHeight(ev.Graphics) + 2

        CorX = Plt_Opciones(71)
        Fuente = New Font("Arial", 7, FontStyle.Regular)
        ev.Graphics.DrawString("Dirección", Fuente, Brushes.Black, CorX, Cory)
        Cory += Fuente.GetHeight(ev.Graphics)
        Fuente = New Font("Arial", 8, FontStyle.Bold)
        ' The address gets a fixed two-line band, and Cory moves down by exactly that band
        ' whatever the length of the address.
        Dim aLineHeight As Single = Val(Fuente.GetHeight(ev.Graphics)) * 2

        ' The rectangle runs from the address column to 120 units past the margin width, so long
        ' addresses wrap inside it.
        Dim R As Rectangle = New Rectangle(CorX, Cory, ev.MarginBounds.Width() + 120 - CorX, aLineHeight)

        ev.Graphics.DrawString(diri1.ToString.ToUpper, Fuente, Brushes.Black, R, drawFormat)
        Cory += aLineHeight + 2

        CorX = Plt_Opciones(72)
        Fuente = New Font("Arial", 7, FontStyle.Regular)
        ev.Graphics.DrawString("Teléfonos y Correos", Fuente, Brushes.Black, CorX, Cory)
        Cory += Fuente.GetHeight(ev.Graphics)
        Fuente = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(tili1.ToString & "    " & vendedor1.ToString, Fuente, Brushes.Black, CorX, Cory)
        Cory += Fuente.GetHeight(ev.Graphics) + 3

        ' The payment terms block is printed only when option 1 is set.
        If Plt_Opciones(1) = 1 Then

            CorX = Plt_Opciones(22)
            Fuente = New Font("Arial", 8, FontStyle.Regular)
            ev.Graphics.DrawString("Acuerdos y/o Metodos de Pago", Fuente, Brushes.Black, CorX, Cory)
            Cory += Fuente.GetHeight(ev.Graphics)
            Fuente = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawString(Transportes1.ToString & "    " & CajasBulticos1.ToString & "    " & NdetallesExtras.ToString, Fuente, Brushes.Black, CorX, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 8
        End If

        CorX = ev.MarginBounds.Left - 70

        ' The gap is Plt_Opciones(18) lines of whatever font is current at this point. That font
        ' is Arial 10 bold if the payment block was drawn and Arial 9 bold if it was not, so the
        ' same setting gives different spacing.
        Cory += Fuente.GetHeight(ev.Graphics) * Plt_Opciones(18)
        If Plt_Opciones(58) = 1 Then
            ' anchoLines spans from 70 units left of the left margin to 70 units right of the
            ' right margin, so the heading box covers the full line width.
            ev.Graphics.DrawRectangle(Pens.Black, CorX, Cory, anchoLines, Fuente.GetHeight(ev.Graphics) + 2)
        End If
        Fuente = New Font("Arial", Plt_Opciones(48), FontStyle.Bold)

        ' Headings are drawn only when option 69 is 0. Each heading uses the same x option as the
        ' row column below it, so the two stay aligned.
        If Plt_Opciones(69) = 0 Then
            Cory += 2
            Fuente = New Font("Arial", 7, FontStyle.Bold)
            ev.Graphics.DrawString("Cantidad", Fuente, Brushes.Black, Plt_Opciones(33), Cory, format)
            If Plt_Opciones(27) = 1 Then ev.Graphics.DrawString("Código", Fuente, Brushes.Black, Plt_Opciones(34), Cory)
            ev.Graphics.DrawString("Descripción", Fuente, Brushes.Black, Plt_Opciones(35), Cory)
            If Plt_Opciones(32) = 1 Then ev.Graphics.DrawString(IVApais.ToString, Fuente, Brushes.Black, Plt_Opciones(39), Cory, format)
            If Plt_Opciones(29) = 1 Then ev.Graphics.DrawString("Prts", Fuente, Brushes.Black, Plt_Opciones(36), Cory)
            If Plt_Opciones(30) = 1 Then ev.Graphics.DrawString("Costo " & MonedaSe.ToString, Fuente, Brushes.Black, Plt_Opciones(37), Cory, format)
            If Plt_Opciones(31) = 1 Then ev.Graphics.DrawString("Sub Total " & MonedaSe.ToString, Fuente, Brushes.Black, Plt_Opciones(38), Cory, format)
            If Plt_Opciones(45) = 1 Then ev.Graphics.DrawString("Tipo", Fuente, Brushes.Black, Plt_Opciones(46), Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 7
        End If

        Dim rectSize As SizeF, aHeight As Single, l As String, x1 As Single

        While True

            Fuente = New Font("Arial", 7, FontStyle.Regular)
            Cory += 2

            Fuente = New Font("Arial", 7, FontStyle.Bold)

            ' Grid columns used: 0 quantity, 1 code, 2 description, 10 tax rate, 4, 5 cost, 6
            ' subtotal and 7 type.
            ev.Graphics.DrawString(Objtt.Item(0, ItemsImpresos).Value, Fuente, Brushes.Black, Plt_Opciones(33), Cory, format)
            If Plt_Opciones(27) = 1 Then ev.Graphics.DrawString(Objtt.Item(1, ItemsImpresos).Value, Fuente, Brushes.Black, Plt_Opciones(34), Cory)

            aHeight = Fuente.GetHeight(ev.Graphics)

            x1 = Len(Objtt.Item(2, ItemsImpresos).Value)
            ' A description longer than Plt_Opciones(42) characters gets a double-height row. For
            ' example, with a limit of 40 a 55-character description takes two lines, while a
            ' longer text still gets only two lines of space.
            If x1 > Plt_Opciones(42) Then aHeight = Fuente.GetHeight(ev.Graphics) * 2

            ' The description rectangle is as wide as Plt_Opciones(42) capital E characters
            ' measured in the current font, which sets the point where the text wraps.
            l = StrDup(Plt_Opciones(42), "E")

            rectSize = ev.Graphics.MeasureString(l, Fuente)
            R = New Rectangle(Plt_Opciones(35), Cory, rectSize.Width(), aHeight)

            ev.Graphics.DrawString(Objtt.Item(2, ItemsImpresos).Value, Fuente, Brushes.Black, R, drawFormat)

            If Plt_Opciones(32) = 1 Then ev.Graphics.DrawString(My_Formati(Objtt.Item(10, ItemsImpresos).Value, decTot, 1) & " %", Fuente, Brushes.Black, Plt_Opciones(39), Cory, format)
            If Plt_Opciones(29) = 1 Then ev.Graphics.DrawString(Objtt.Item(4, ItemsImpresos).Value, Fuente, Brushes.Black, Plt_Opciones(36), Cory)
            If Plt_Opciones(30) = 1 Then ev.Graphics.DrawString(My_Formati(Objtt.Item(5, ItemsImpresos).Value, decTot, 1), Fuente, Brushes.Black, Plt_Opciones(37), Cory, format)
            If Plt_Opciones(31) = 1 Then ev.Graphics.DrawString(My_Formati(Objtt.Item(6, ItemsImpresos).Value, decTot, 1), Fuente, Brushes.Black, Plt_Opciones(38), Cory, format)
            If Plt_Opciones(45) = 1 Then ev.Graphics.DrawString(Objtt.Item(7, ItemsImpresos).Value, Fuente, Brushes.Black, Plt_Opciones(46), Cory)

            ' ItemsImpresos is the running row index across all pages. ItemsActuales counts only
            ' the rows on this page and is used for the padding below.
            ItemsImpresos += 1
            ItemsActuales += 1
            Cory += aHeight

            ' The check runs after a row is drawn, so a row that starts just above the limit of 85
            ' units over the bottom margin is still printed in full.
            If Cory >= ev.MarginBounds.Bottom - 85 OrElse ItemsImpresos > MaximoTotal Then Exit While

        End While

        ' Totals appear only after the last row. Otherwise the page ends with a continuation note.
        If ItemsImpresos > MaximoTotal Then

            ' Pads the gap left by unused row slots so the totals block stays at the same height
            ' on the page. For example, with MaxItems 20 and 12 rows on this page, it adds 8 Arial
            ' 7 bold line heights. When more than MaxItems rows fit, no padding is added.
            Cory += Math.Max(0, MaxItems - ItemsActuales) * Fuente.GetHeight(ev.Graphics)

            CorX = ev.MarginBounds.Left - 70
            If Plt_Opciones(58) = 1 Then
                ev.Graphics.DrawLine(Pens.Black, CorX, Cory, CorX + anchoLines, Cory)
            End If

            Cory += Fuente.GetHeight(ev.Graphics)
            Fuente = New Font("Arial", 8, FontStyle.Bold)

            CorX = Plt_Opciones(24)
            ' Cory1 keeps the top of the totals area so that the right-hand amount column can
            ' start level with the left-hand summary lines.
            Dim Cory1 As Integer = Cory

            '------
            If Plt_Opciones(4) = 1 Then
                ' At this point ItemsImpresos equals MaximoTotal + 1, the number of rows printed
                ' across all pages.
                ev.Graphics.DrawString("Total Items / Renglones: " & ItemsImpresos, Fuente, Brushes.Black, CorX, Cory)
                Cory += Fuente.GetHeight(ev.Graphics) + 1
            End If

            ev.Graphics.DrawString("Total Productos / Articulos: " & mensajeNuevo1.ToString, Fuente, Brushes.Black, CorX, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 1

            ev.Graphics.DrawString("Total Monto " + IVApais.ToString + " a Retener " & MonedaSe.ToString & ": " & My_Formati(RetIva, decTot, 1), Fuente, Brushes.Black, CorX, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 1

            ev.Graphics.DrawString("Total Monto ISLR a Retener " & MonedaSe.ToString & ": " & My_Formati(RetIslr, decTot, 1), Fuente, Brushes.Black, CorX, Cory)
            Cory += Fuente.GetHeight(ev.Graphics) + 1
            '--------

            Dim xns As Integer = Math.Abs(Plt_Opciones(23)) / 2
            ' The right column is shifted by half of the absolute value of Plt_Opciones(23). This
            ' shifted CorX is also the left end of the separator lines drawn below.
            CorX += xns

            ' Returning to Cory1 places the amounts beside the summary text instead of below it.
            Cory = Cory1
            Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
            ev.Graphics.DrawString("Sub Total " + MonedaSe.ToString, Fuente, Brushes.Black, Plt_Opciones(82), Cory)
            Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
            ev.Graphics.DrawString(My_Formati(montoSub, decTot, 1), Fuente, Brushes.Black, Plt_Opciones(25), Cory, format)
            Cory += Fuente.GetHeight(ev.Graphics) + 2

            ' The exempt total is printed only when it is positive.
            If Be > 0 Then
                Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString("Total Exento " + MonedaSe.ToString, Fuente, Brushes.Black, Plt_Opciones(82), Cory)
                Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(Be, decTot, 1), Fuente, Brushes.Black, Plt_Opciones(84), Cory, format)
                Cory += Fuente.GetHeight(ev.Graphics) + 2
            End If

            ' Each of the three tax bands is printed only when its base is positive. Its label
            ' shows the rate and the base, and its tax amount is right-aligned at
            ' Plt_Opciones(84).
            If B1 > 0 Then

                Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " % Sobre B.I. " & My_Formati(B1, decTot, 1), Fuente, Brushes.Black, Plt_Opciones(82), Cory)
                Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(I1, decTot, 1), Fuente, Brushes.Black, Plt_Opciones(84), Cory, format)
                Cory += Fuente.GetHeight(ev.Graphics) + 2

            End If

            If B2 > 0 Then

                Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " % Sobre B.I. " & My_Formati(B2, decTot, 1), Fuente, Brushes.Black, Plt_Opciones(82), Cory)
                Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(I2, decTot, 1), Fuente, Brushes.Black, Plt_Opciones(84), Cory, format)
                Cory += Fuente.GetHeight(ev.Graphics) + 2
            End If

            If B3 > 0 Then

                Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " % Sobre B.I. " & My_Formati(B3, decTot, 1), Fuente, Brushes.Black, Plt_Opciones(82), Cory)
                Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(I3, decTot, 1), Fuente, Brushes.Black, Plt_Opciones(84), Cory, format)
                Cory += Fuente.GetHeight(ev.Graphics) + 2

            End If
            ' A fourth tax band is labelled with the name from DevTaxNameSTR(4) and its base
            ' amount.
            If B4 > 0 Then
                Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString("TOTAL " & DevTaxNameSTR(4) & " " & My_Formati(B4, decTot, 1), Fuente, Brushes.Black, Plt_Opciones(84), Cory)
                Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                Cory += Fuente.GetHeight(ev.Graphics) + 2
            End If

            Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
            ev.Graphics.DrawString("RETENIDO " & MonedaSe.ToString, Fuente, Brushes.Black, Plt_Opciones(82), Cory)
            Fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
            ' The retained figure is the sum of the VAT and ISLR withholdings shown on the left.
            ev.Graphics.DrawString(My_Formati(RetIva + RetIslr, decTot, 1), Fuente, Brushes.Black, Plt_Opciones(84), Cory, format)
            Cory += Fuente.GetHeight(ev.Graphics) + 2

            Fuente = New Font("Arial", Plt_Opciones(53) + 2, FontStyle.Bold)
            If Plt_Opciones(58) = 1 Then
                ev.Graphics.DrawLine(Pens.Black, CorX, Cory, ev.MarginBounds.Left - 70 + anchoLines, Cory)
            End If
            ' The grand total sits half a line below the separator rule.
            Cory += Fuente.GetHeight(ev.Graphics) / 2
            ev.Graphics.DrawString("TOTAL ORDEN " & MonedaSe.ToString, Fuente, Brushes.Black, Plt_Opciones(83), Cory)
            Fuente = New Font("Arial", Plt_Opciones(53) + 2, FontStyle.Bold)
            ev.Graphics.DrawString(My_Formati(MontoApagar1, decTot, 1), Fuente, Brushes.Black, Plt_Opciones(85), Cory, format)

            ' Plt_Opciones(60) sets how many total-font lines separate the grand total from the
            ' closing rule.
            Cory += Fuente.GetHeight(ev.Graphics) * Plt_Opciones(60)
            If Plt_Opciones(58) = 1 Then
                ev.Graphics.DrawLine(Pens.Black, CorX, Cory, ev.MarginBounds.Left - 70 + anchoLines, Cory)
            End If

            Cory += Fuente.GetHeight(ev.Graphics)
            CorX = ev.MarginBounds.Left - 70

            '-------------------------- Total segun Ultimo Camibio
            Fuente = New Font("Arial", 8, FontStyle.Regular)
            If Plt_Opciones(56) = 1 Then
                ' The exchange note appears only when option 56 is set and Mone differs from
                ' MonedaSe. The rate shown is that of Monex1 when MonedaSe equals Monex1, and that
                ' of Monex2 otherwise.
                If Mone.ToString <> MonedaSe.ToString Then
                    If MonedaSe.ToString = Monex1.ToString Then
                        ev.Graphics.DrawString("Total General en Moneda Nacional " & MonedaSe.ToString & " " & My_Formati(MontoApagar1, decTot, 1) & " Calculado en Base a " & MonedaSe.ToString & " " & DevMonedaValorcambioInternaDBL(Monex1.ToString) & " Por " & MonedaSe.ToString, Fuente, Brushes.Black, CorX, Cory)
                    Else
                        ev.Graphics.DrawString("Total General en Moneda Nacional " & MonedaSe.ToString & " " & My_Formati(MontoApagar1, decTot, 1) & " Calculado en Base a " & MonedaSe.ToString & " " & DevMonedaValorcambioInternaDBL(Monex2.ToString) & " Por " & MonedaSe.ToString, Fuente, Brushes.Black, CorX, Cory)
                    End If
                    Cory += Fuente.GetHeight(ev.Graphics) + 2
                End If
            End If

            '------------------------------

            If Plt_Opciones(2) = 1 Then '--SON BOLIVARES FUERTES SOBERANOS

                Fuente = New Font("Arial", 9, FontStyle.Bold)
                ' Num2Text spells out the amount to pay in words after the currency name.
                ev.Graphics.DrawString("Son " & MonedaSe.ToString & " " & Num2Text(MontoApagar1), Fuente, Brushes.Black, CorX, Cory)
                Cory += Fuente.GetHeight(ev.Graphics) + 1

            End If

            If Plt_Opciones(58) = 1 Then
                ev.Graphics.DrawLine(Pens.Black, CorX, Cory, CorX + anchoLines, Cory)
            End If

            If Plt_Opciones(16) = 1 Then

                Try
                    Cory += Fuente.GetHeight(ev.Graphics)
                    Dim AnchoBar As Short = 100
                    Dim Altobar As Short = 50
                    ' The barcode is centred across the margin width plus 60. For example, a width
                    ' of 700 gives 760 / 2 - 50 = 330 units right of CorX.
                    Dim CenterBar As Integer = CInt((ev.MarginBounds.Width + 60) / 2 - (AnchoBar / 2))
                    ' The barcode encodes the order number in Code 128. Any exception is
                    ' swallowed, so the page then prints without a barcode and Cory is not
                    ' advanced past it.
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + CenterBar, Cory, AnchoBar, Altobar)
                    Cory += Altobar
                Catch ex As Exception

                End Try

            End If

            ' The counters are reset so that the next print job starts again at the first row
            ' and page.
            ItemsImpresos = 0
            ItemsActuales = 0
            Page1 = 1
            CorX = 0
            Cory = 20

            ' Setting HasMorePages to False ends the print job after this page.
            ev.HasMorePages = False

        Else
            ' The note is drawn at the current Cory, just below the last row printed.
            ev.Graphics.DrawString("Items Impresos " & ItemsImpresos & ",  Continua en la siguiente página ", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, CorX, Cory)
            ' ItemsActuales is cleared for the next page's padding count, and Cory restarts at the
            ' top. Page1 is advanced for the next header, and HasMorePages makes the framework
            ' call this handler again, resuming at row ItemsImpresos.
            ItemsActuales = 0
            Cory = 20
            Page1 += 1
            ev.HasMorePages = True

        End If


    End Sub

End Class
