' Draws product labels for a print job, one PrintPage event per page. Rs6 reads the current row of
' Db1 at index linea, optionally draws a background image and an offer title, and then draws up to
' three chosen text lines. These can be code, description, reference, or a price block with tax
' and currency lines. Below that it draws the logo, company data, barcode and date. The counters
' linea, PorActual, ItemsActuales and ItemsImpresos live outside the method, so each page event
' picks up where the last one stopped. HasMorePages is set from ItemsImpresos against maximoTotal.
Imports System.Drawing.Printing

Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    Private Sub Rs6(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim VlEix As Integer
        Dim VlEiY As Integer
        VlEiY = 2
        VlEix = 2
        Dim formatoTexto As New StringFormat
        Dim formatoTextoCentrado As New StringFormat(StringFormatFlags.NoClip)
        Dim formatoTextoIzquierdo As New StringFormat(StringFormatFlags.NoClip)
        Dim fontVl As New Font("Arial", 8, FontStyle.Regular)
        formatoTexto.Alignment = StringAlignment.Far
        formatoTextoCentrado.Alignment = StringAlignment.Center
        formatoTextoIzquierdo.Alignment = StringAlignment.Near
        Dim ivaapli As Double
        ' Prefix made of the price caption and the currency name, reused for the price line and
        ' the tax-inclusive total line.
        Dim Vlet As String = txtprex.Text & " " & lblhidemoneda.Text
        ' Running vertical offset that the title, the text lines and the QR code all add to. It is
        ' not reset inside the loop, so each later label on the same page starts below the
        ' previous one's text.
        Dim tope As Integer = 50
        Dim precio, totaliva, totaldivalor As Double
        Dim PresentarPrecio As String
        Dim PresentarIva As String
        Dim PresentarMoneda2 As String
        Dim PresentarMoneda As String
        Dim sb As System.Text.StringBuilder
        ' ItemsActuales limits labels per page to maxItems, and ItemsImpresos limits the whole job
        ' to maximoTotal.
        While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(Db1.Item(3, linea).Value) < 1 : linea += 1 : Loop
            ' The background image is scaled to the label's Vwidth by Vheigh box. The Using block
            ' releases the image file once it has been drawn.
            If My.Computer.FileSystem.FileExists(lblimagenruta.Text) = True Then
                Using imgEtiq As System.Drawing.Image = Bitmap.FromFile(lblimagenruta.Text)
                    ev.Graphics.DrawImage(imgEtiq, VlEix, VlEiY, Vwidth, Vheigh)
                End Using
            End If

            ' The title box is twice the point size tall, but tope then advances three line
            ' heights of the bold font, which leaves a gap under the title.
            If chktitulo.CheckState = CheckState.Checked Then
                Dim VlsizeOfert As Integer = Val(nuoferta.Value)
                ' Every font swap disposes the previous Font first, because each one holds a GDI
                ' handle for as long as it lives.
                fontVl.Dispose()
                fontVl = New Font("Arial", VlsizeOfert, FontStyle.Bold)
                Dim Rct As New Rectangle(VlEix, tope + 10, Vwidth, (VlsizeOfert * 2))
                ev.Graphics.DrawString(txtmensoferta.Text, fontVl, Brushes.Black, Rct, formatoTextoCentrado)
                tope += fontVl.GetHeight(ev.Graphics) * 3
            End If
            ' The rate comes from matching column 6 against tax names 1 to 3. Any other name,
            ' including the exempt name at index 0, gives a rate of 0.
            If Db1.Item(6, linea).Value = DevTaxNameSTR(1) Then
                ivaapli = Iva1
            ElseIf Db1.Item(6, linea).Value = DevTaxNameSTR(2) Then
                ivaapli = Iva2
            ElseIf Db1.Item(6, linea).Value = DevTaxNameSTR(3) Then
                ivaapli = Iva3
            Else
                ivaapli = 0
            End If
            If chkiva.CheckState = CheckState.Checked Then
                ' A row carrying the exempt tax name is marked "(E)", and its grid price is shown
                ' unchanged as the total.
                If Db1.Item(6, linea).Value = DevTaxNameSTR(0) Then
                    PresentarIva = "(E)"
                    precio = Db1.Item(2, linea).Value
                    totaliva = 0
                    totaldivalor = precio
                    PresentarPrecio = lblhidemoneda.Text & " " & My_Formati(precio, decTot, 1)
                Else
                    ' When yesIva is off, tax is added on top of the grid price instead. For a
                    ' price of 100 at rate 16, totaliva is 16 and totaldivalor is 116.
                    If yesIva Then
                        ' A grid price that already includes tax is divided by 1 plus the rate
                        ' over 100. For 16 the divisor is 1.16, so 116 becomes 100.
                        precio = My_Formati((Db1.Item(2, linea).Value / (1 + ivaapli / 100)), decTot, 0)
                        ' The rate is formatted to two decimals as text before it is multiplied,
                        ' and VB converts it back to a number for the arithmetic.
                        totaliva = My_Formati(precio * Format(ivaapli, "00.00") / 100, decTot, 0)
                        totaldivalor = My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                    Else
                        precio = My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                        totaliva = My_Formati(precio * Format(ivaapli, "00.00") / 100, decTot, 0)
                        totaldivalor = My_Formati(precio + totaliva, decTot, 0)
                    End If
                    ' Tax line: the tax label, the rate with two decimals, the currency and the
                    ' tax amount.
                    PresentarIva = " " & IVApais.ToString & " " & Format(ivaapli, "0.00") & "% " & lblhidemoneda.Text & " " & totaliva
                    PresentarPrecio = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(precio, decTot, 1)
                End If
                PresentarMoneda = Vlet & " " & My_Formati(totaldivalor, decTot, 1)
                PresentarMoneda2 = ""
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    ' The second-currency line appears only when the form's currency label equals
                    ' Mone. It converts the tax-inclusive total.
                    If lblmoneda.Text = Mone.ToString Then
                        PresentarMoneda2 = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(totaldivalor, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
            Else
                ' With tax display off, only the price line and the optional second-currency line
                ' are built, and the converted amount is the bare price.
                precio = My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                PresentarPrecio = Vlet & " " & My_Formati(precio, decTot, 1)
                PresentarIva = ""
                PresentarMoneda = ""
                PresentarMoneda2 = ""
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        PresentarMoneda2 = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(precio, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
            End If

            sb = New Text.StringBuilder
            'variante para 3 lineas 
            Dim VLv(3) As String
            Dim vlvl(3) As Integer
            If chkl1.CheckState = CheckState.Checked Then
                VLv(0) = txtli1.Text
                vlvl(0) = NuLinea1.Value
            End If
            If chkl2.CheckState = CheckState.Checked Then
                VLv(1) = txtli2.Text
                vlvl(1) = nu2.Value
            End If
            If chkl3.CheckState = CheckState.Checked Then
                VLv(2) = txtli3.Text
                vlvl(2) = nu3.Value
            End If
            Dim VlI As Int16
            Dim PrintIvaVlAd1 As String = ""
            Dim PrintIvaVlAd2 As String = ""
            Dim PrintIvaVlAd3 As String = ""
            Dim ToAct As Int16 = 0
            For VlI = 0 To UBound(VLv)
                If VLv(VlI) <> "" Then
                    ' The three extra lines are cleared for every slot. Because ToAct stays 1 once
                    ' set, this keeps the price block from being drawn again under later lines.
                    PrintIvaVlAd1 = "" : PrintIvaVlAd2 = "" : PrintIvaVlAd3 = ""
                    ' Each slot's text chooses the content, and its paired number becomes the font
                    ' size for that line.
                    If VLv(VlI) = "Codigo" Then
                        sb.Length = 0
                        sb.Append("Código: " & Db1.Item(0, linea).Value)
                        formatoTextoIzquierdo.Alignment = StringAlignment.Near
                        formatoTextoIzquierdo.LineAlignment = StringAlignment.Near
                        formatoTextoIzquierdo.FormatFlags = StringFormatFlags.LineLimit
                        fontVl.Dispose()
                        fontVl = New Font("Arial", vlvl(VlI), FontStyle.Bold)
                    ElseIf VLv(VlI) = "Descripción" Then
                        sb.Length = 0
                        sb.Append(Db1.Item(1, linea).Value)
                        formatoTextoIzquierdo.Alignment = StringAlignment.Near
                        formatoTextoIzquierdo.LineAlignment = StringAlignment.Near
                        formatoTextoIzquierdo.FormatFlags = StringFormatFlags.LineLimit
                        fontVl.Dispose()
                        fontVl = New Font("Arial", vlvl(VlI), FontStyle.Regular)
                    ElseIf VLv(VlI) = "Referencia" Then
                        sb.Length = 0
                        sb.Append("Ref: " & Microsoft.VisualBasic.Left(Db1.Item(4, linea).Value, 30))
                        formatoTextoIzquierdo.Alignment = StringAlignment.Near
                        formatoTextoIzquierdo.LineAlignment = StringAlignment.Near
                        formatoTextoIzquierdo.FormatFlags = StringFormatFlags.LineLimit
                        fontVl.Dispose()
                        fontVl = New Font("Arial", vlvl(VlI), FontStyle.Regular)
                    ElseIf VLv(VlI) = "Precio" Then
                        sb.Length = 0
                        sb.Append(PresentarPrecio)
                        formatoTextoIzquierdo.Alignment = StringAlignment.Near
                        formatoTextoIzquierdo.LineAlignment = StringAlignment.Near
                        formatoTextoIzquierdo.FormatFlags = StringFormatFlags.NoClip
                        fontVl.Dispose()
                        fontVl = New Font("Arial", vlvl(VlI), FontStyle.Bold)
                        ' Choosing "Precio" pulls the tax, total and second-currency strings in
                        ' under the price, in the same font.
                        PrintIvaVlAd1 = PresentarIva
                        PrintIvaVlAd2 = PresentarMoneda
                        PrintIvaVlAd3 = PresentarMoneda2
                        ToAct = 1
                    End If
                    ' Each line's box is exactly one line of the current font tall, and tope moves
                    ' down by that same height.
                    Dim Rct As New Rectangle(VlEix, VlEiY + tope, Vwidth - 10, fontVl.GetHeight(ev.Graphics))
                    ' Text is always drawn centred with formatoTextoCentrado. The alignment set on
                    ' formatoTextoIzquierdo in the branches above only affects the company data drawn
                    ' further down.
                    ev.Graphics.DrawString(sb.ToString, fontVl, Brushes.Black, Rct, formatoTextoCentrado)
                    tope += fontVl.GetHeight(ev.Graphics)
                    If ToAct = 1 Then
                        If PrintIvaVlAd1.Length > 0 Then
                            Dim RctIva27 As New Rectangle(VlEix, VlEiY + tope, Vwidth - 10, fontVl.GetHeight(ev.Graphics))
                            ev.Graphics.DrawString(PrintIvaVlAd1, fontVl, Brushes.Black, RctIva27, formatoTextoCentrado)
                            tope += fontVl.GetHeight(ev.Graphics)
                        End If
                        If PrintIvaVlAd2.Length > 0 Then
                            Dim RctIva27 As New Rectangle(VlEix, VlEiY + tope, Vwidth - 10, fontVl.GetHeight(ev.Graphics))
                            ev.Graphics.DrawString(PrintIvaVlAd2, fontVl, Brushes.Black, RctIva27, formatoTextoCentrado)
                            tope += fontVl.GetHeight(ev.Graphics)
                        End If
                        If PrintIvaVlAd3.Length > 0 Then
                            Dim RctIva27 As New Rectangle(VlEix, VlEiY + tope, Vwidth - 10, fontVl.GetHeight(ev.Graphics))
                            ev.Graphics.DrawString(PrintIvaVlAd3, fontVl, Brushes.Black, RctIva27, formatoTextoCentrado)
                            tope += fontVl.GetHeight(ev.Graphics)
                        End If
                    End If
                End If
            Next
            Dim TamañoLogo As Integer = 0
            ' Shifts the lower block of logo, company data, barcode and date 20 units right. VlEix
            ' is not reset in the loop, so each further label on the page moves another 20.
            VlEix += 20
            ' The lower block starts at y = VlEiY + 705, whatever tope is. TamLogo then grows as
            ' company data and the date are added.
            Dim TamLogo As Integer = 700
            If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") = True Then
                Using imgLogo As System.Drawing.Image = Bitmap.FromFile(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
                    ev.Graphics.DrawImage(imgLogo, VlEix, VlEiY + (TamLogo + 5), 100, 100)
                End Using
                ' Moves company data and the barcode right past the 100-wide logo, leaving a
                ' 30-unit gap.
                TamañoLogo = 130
            End If

            ' Height taken from whichever font was last in use before the company font replaces
            ' it, two lines tall.
            Dim alturadef As Integer = (fontVl.GetHeight(ev.Graphics) * 2)
            If chkdatos.CheckState = CheckState.Checked Then
                Dim VltamFont As Integer = Val(NuDatosEmpresa.Value)
                fontVl.Dispose()
                fontVl = New Font("Arial", VltamFont, FontStyle.Regular)
                Dim RctNOm As New Rectangle(VlEix + TamañoLogo, VlEiY + (TamLogo + 5), Vwidth - 10, alturadef)
                ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, fontVl, Brushes.Black, RctNOm, formatoTextoIzquierdo)
                TamLogo += (fontVl.GetHeight(ev.Graphics) * 2)
            End If
            ' Linear barcodes are drawn 140 by 50, while the QR code is a 50 by 50 square.
            sizecodeW = 140
            sizecodeH = 50
            If chkbarra.CheckState = CheckState.Checked Then
                If ComboBox1.Text = "Code39" Then
                    Using bcImg As Image = ax.ReturnCodeBarCode39(Db1.Item(0, linea).Value, False)
                        ev.Graphics.DrawImage(bcImg, VlEix + TamañoLogo, VlEiY + (TamLogo + 5), sizecodeW, sizecodeH)
                    End Using
                ElseIf ComboBox1.Text = "Ean13" Then
                    ' EAN-13 is used only for a numeric code of at least 13 characters. A code
                    ' like "12345" falls back to Code128.
                    If Not IsNumeric(Db1.Item(0, linea).Value) Or CStr(Db1.Item(0, linea).Value).Length < 13 Then
                        Using bcImg As Image = ax.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                            ev.Graphics.DrawImage(bcImg, VlEix + TamañoLogo, VlEiY + (TamLogo + 5), sizecodeW, sizecodeH)
                        End Using
                    Else
                        Using bcImg As Image = ax.ReturnCodeBarEan13(Db1.Item(0, linea).Value)
                            ev.Graphics.DrawImage(bcImg, VlEix + TamañoLogo, VlEiY + (TamLogo + 5), sizecodeW, sizecodeH)
                        End Using
                    End If
                ElseIf ComboBox1.Text = "Qr" Then
                    Using bcImg As Image = ax.ReturnCodeBarQR(Db1.Item(0, linea).Value)
                        ' Unlike the other symbologies, the QR code is placed at tope under the
                        ' text lines and advances tope by its height.
                        ev.Graphics.DrawImage(bcImg, VlEix + TamañoLogo, VlEiY + tope, sizecodeH, sizecodeH)
                    End Using
                    tope += sizecodeH
                Else
                    ' Any unrecognised symbology choice is written back to the combo box as
                    ' Code128 and printed that way.
                    ComboBox1.Text = "Code128"
                    Using bcImg As Image = ax.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                        ev.Graphics.DrawImage(bcImg, VlEix + TamañoLogo, VlEiY + (TamLogo + 5), sizecodeW, sizecodeH)
                    End Using
                End If
            End If
            If chkfecha.CheckState = CheckState.Checked Then
                Dim VltamFont As Integer = Val(NuFecha.Value)
                fontVl.Dispose()
                fontVl = New Font("Arial", (VltamFont), FontStyle.Regular)
                Dim VlFecha As String = ""
                ' The date is the first 10 characters of column 5. An empty cell falls back to the
                ' cash-register date shown on Main.
                If CStr(Db1.Item(5, linea).Value) <> "" Then
                    VlFecha = Microsoft.VisualBasic.Left(Db1.Item(5, linea).Value, 10)
                Else 'fecha caja
                    VlFecha = Main.LblFecaja.Text
                End If
                sb.Length = 0
                sb.Append(GetLaFechaAqui(VlFecha))
                ' The date starts past the logo and barcode. For example, with VlEix 22 and a 130
                ' logo offset, x is 22 + 130 + 140 + 20 = 312, and the box spans the rest of
                ' Vwidth.
                Dim Ixmelix As Integer = VlEix + TamañoLogo + sizecodeW + 20
                Dim RctFecha As New Rectangle(Ixmelix, VlEiY + TamLogo + 20, Vwidth - Ixmelix, fontVl.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(sb.ToString, fontVl, Brushes.Black, RctFecha, formatoTextoCentrado)
                TamLogo += (fontVl.GetHeight(ev.Graphics))
            End If
            ' PorActual counts the copies already printed of the current row. With 3 copies it
            ' goes 0 and 1, then at 2 it meets 3 - 1, so the row advances after exactly three
            ' labels.
            If PorActual >= Val(Db1.Item(3, linea).Value) - 1 Then
                linea += 1
                PorActual = 0
            Else
                PorActual = PorActual + 1
            End If
            ItemsImpresos += 1
            ItemsActuales += 1
        End While
        fontVl.Dispose()
        ' Once maximoTotal labels are done, both counters are zeroed and printing stops. Otherwise
        ' only the per-page counter resets and another page is requested.
        If Not ItemsImpresos < maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0
            VlEiY = 50
            VlEix = 30
            ev.HasMorePages = False
        Else
            VlEiY += 20
            ItemsActuales = 0
            VlEiY = 50
            VlEix = 30
            ev.HasMorePages = True
        End If

    End Sub

End Class
