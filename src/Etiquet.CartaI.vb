' Draws one printed page of product labels for a PrintPage event, laying them out three to a row
' and reading each label's data from the Db1 grid row indexed by linea. For each label it first
' works out the tax-aware price strings. It then stacks an optional company header, a barcode, up
' to three configurable text lines and a date, pushing tamanomargen down by each element's height.
' The fields linea, PorActual, ItemsActuales and ItemsImpresos keep their values between calls, so
' the next page resumes at the row and copy where this one stopped. A page ends after maxItems
' labels, and the whole job ends after maximoTotal labels.
Imports System.Text
Imports System.Drawing.Printing

Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' vx and vy are the top-left corner of the current label. tamanomargen is the vertical offset
    ''' inside that label, and every element is drawn at vy plus it.
    ''' </summary>
    Private Sub Rs1(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim vx As Integer = 20
        Dim vy As Integer = 40
        Dim formatoTexto As New StringFormat
        Dim formatoTextoCentrado As New StringFormat(StringFormatFlags.NoClip)
        Dim formatoTextoIzquierdo As New StringFormat(StringFormatFlags.NoClip)
        Dim newFont As New Font("Arial", 8, FontStyle.Regular)

        formatoTexto.Alignment = StringAlignment.Far
        formatoTextoCentrado.Alignment = StringAlignment.Center
        formatoTextoIzquierdo.Alignment = StringAlignment.Near

        Dim tota1 As Double
        ' Currency prefix that starts the tax-inclusive total line.
        Dim linxTo As String = String.Concat(txtprex.Text, " ", lblhidemoneda.Text)

        ' Fixed label size in fields. The barcode size and each text rectangle width (Vwidth - 10)
        ' are derived from it.
        Vwidth = 200
        Vheigh = 80

        Dim tamanomargen As Integer
        Dim xiva2 As Double
        Dim xxiva1 As Double
        Dim xstotal As Double
        Dim Totales As String
        Dim sFactor1 As String
        Dim sTotal2 As String
        Dim tanto As Integer
        Dim fustyle As FontStyle
        ' pp records which of the three text lines (1, 2 or 3) was set to the price. Only that
        ' line is followed by the tax and total lines.
        Dim pp As Short

        ' Each pass draws one label. The loop stops when this page holds maxItems labels or the
        ' job has printed maximoTotal in all.
        While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(Db1.Item(3, linea).Value) < 1 : linea += 1 : Loop

            ' Column 6 holds the row's tax name. It is matched against tax names 1 to 3 to pick
            ' the rate Iva1, Iva2 or Iva3, and any other name gives a rate of 0.
            If Db1.Item(6, linea).Value = DevTaxNameSTR(1) Then
                tota1 = Iva1
            ElseIf Db1.Item(6, linea).Value = DevTaxNameSTR(2) Then
                tota1 = Iva2
            ElseIf Db1.Item(6, linea).Value = DevTaxNameSTR(3) Then
                tota1 = Iva3
            Else
                tota1 = 0
            End If

            Dim tota7 As String = ""
            ' With tax display on, the price line shows the net amount, sFactor1 shows the tax and
            ' sTotal2 shows the gross total. With it off, only the price from column 2 is shown.
            If chkiva.CheckState = CheckState.Checked Then
                Dim TotalConIva2 As String = ""
                ' Tax name 0 marks an exempt item. Net and total both equal the grid price, the
                ' factor line is just "(E)", and no total line is printed.
                If Db1.Item(6, linea).Value = DevTaxNameSTR(0) Then
                    sFactor1 = "(E)"
                    xiva2 = CDbl(Db1.Item(2, linea).Value)
                    xxiva1 = 0
                    xstotal = xiva2
                    Totales = String.Concat(txtprex.Text, " ", lblhidemoneda.Text, " ", My_Formati(xiva2, decTot, 1))
                    sTotal2 = ""
                Else
                    If yesIva Then
                        ' Here the grid price already includes tax, so it is divided by 1 plus the
                        ' rate over 100, the rate rounded to two decimals as for the tax below. With
                        ' a rate of 16 and a price of 116, this gives a net of 100 and tax of 16.
                        xiva2 = My_Formati(CDbl(Db1.Item(2, linea).Value) / (1 + CDbl(Format(tota1, "00.00")) / 100), decTot, 0)
                        xxiva1 = My_Formati((xiva2 * CDbl(Format(tota1, "00.00")) / 100), decTot, 0)
                        xstotal = My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                    Else
                        ' Here the grid price is net and tax is added on top. With a price of 100
                        ' and a rate of 16, the tax is 16 and the total 116.
                        xiva2 = My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                        xxiva1 = My_Formati((xiva2 * CDbl(Format(tota1, "00.00")) / 100), decTot, 0)
                        xstotal = My_Formati((xiva2 + xxiva1), decTot, 0)
                    End If
                    ' The rate is printed with two decimals, followed by the currency label and
                    ' the rounded tax amount.
                    sFactor1 = String.Concat(" ", IVApais.ToString, " ", Format(tota1, "0.00"), "% ", lblhidemoneda.Text, " ", CStr(xxiva1))
                    Totales = String.Concat(txtprex.Text, " ", lblhidemoneda.Text, " ", My_Formati(xiva2, decTot, 1))
                    TotalConIva2 = String.Concat(linxTo, " ", Format(xstotal, "#,##0.00"))
                End If

                ' The other-currency amount is appended only when the current currency label
                ' matches Mone. It is converted with the exchange rate returned for Monex1.
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        tota7 = String.Concat(" ", txtnameotrmone.Text, " ", CStr(PriceInDifMoneyDownS(xstotal, DevMonedaValorcambioInternaDBL(Monex1.ToString))))
                    End If
                End If
                sTotal2 = String.Concat(TotalConIva2, tota7)
            Else
                ' Without tax display the grid price is formatted once, and the price line carries
                ' any converted amount directly.
                xiva2 = My_Formati(Db1.Item(2, linea).Value, decTot, 0)

                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        tota7 = String.Concat(" ", txtnameotrmone.Text, " ", CStr(PriceInDifMoneyDownS(xiva2, DevMonedaValorcambioInternaDBL(Monex1.ToString))))
                    End If
                End If
                Totales = String.Concat(txtprex.Text, " ", lblhidemoneda.Text, " ", My_Formati(xiva2, decTot, 1), tota7)
                sFactor1 = ""
                sTotal2 = ""
            End If

            ' Optional company name and ID header, one line high at its own font size. The old
            ' font is disposed before each new one is created.
            If chkdatos.CheckState = CheckState.Checked Then
                newFont.Dispose()
                newFont = New Font("Arial", CInt(Val(NuDatosEmpresa.Value)), FontStyle.Regular)
                Dim areadatosginicial As New Rectangle(vx, vy + tamanomargen, Vwidth - 10, newFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(String.Concat(NombreEmpresa.ToString, " ", RifEmpresa.ToString), newFont, Brushes.Black, areadatosginicial, formatoTextoCentrado)
                tamanomargen = tamanomargen + newFont.GetHeight(ev.Graphics)
            End If

            ' The inset is a tenth of the label width, so every label gets an inset of 20 and a
            ' width of 160. The barcode height is always 40.
            tanto = Vwidth / 10
            sizecodeW = Vwidth - (tanto * 2)
            sizecodeH = Vheigh / 2

            ' Every barcode starts at the 20-pixel inset and the current offset, then pushes the
            ' offset down by the barcode height. Column 0 is the value that gets encoded.
            If chkbarra.CheckState = CheckState.Checked Then
                If ComboBox1.Text = "Code39" Then
                    Using bcImg As Image = ax.ReturnCodeBarCode39(Db1.Item(0, linea).Value, False)
                        ev.Graphics.DrawImage(bcImg, vx + tanto, vy + tamanomargen, sizecodeW, sizecodeH)
                    End Using
                    tamanomargen = tamanomargen + sizecodeH
                ElseIf ComboBox1.Text = "Ean13" Then
                    ' EAN-13 is used only when the code is numeric and at least 13 characters
                    ' long. Anything else is printed as Code 128 so the label still gets a
                    ' barcode.
                    If Not IsNumeric(Db1.Item(0, linea).Value) Or CStr(Db1.Item(0, linea).Value).Length < 13 Then

                        Using bcImg As Image = ax.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                            ev.Graphics.DrawImage(bcImg, vx + tanto, vy + tamanomargen, sizecodeW, sizecodeH)
                        End Using

                        tamanomargen = tamanomargen + sizecodeH
                    Else

                        Using bcImg As Image = ax.ReturnCodeBarEan13(Db1.Item(0, linea).Value)
                            ev.Graphics.DrawImage(bcImg, vx + tanto, vy + tamanomargen, sizecodeW, sizecodeH)
                        End Using

                        tamanomargen = tamanomargen + sizecodeH
                    End If
                ElseIf ComboBox1.Text = "Qr" Then
                    Using bcImg As Image = ax.ReturnCodeBarQR(Db1.Item(0, linea).Value)
                        ' The QR code is drawn square, 40 by 40, using the height for both sides
                        ' instead of the 160 width.
                        ev.Graphics.DrawImage(bcImg, vx + tanto, vy + tamanomargen, sizecodeH, sizecodeH)
                    End Using
                    tamanomargen = tamanomargen + sizecodeH

                Else
                    ' Any unrecognised choice is reset to Code128 in the combo box and drawn with
                    ' a new CodigosBarraAll instance.
                    ComboBox1.Text = "Code128"
                    Dim cod As New CodigosBarraAll
                    Using bcImg As Image = cod.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                        ev.Graphics.DrawImage(bcImg, vx + tanto, vy + tamanomargen, sizecodeW, sizecodeH)
                    End Using
                    tamanomargen = tamanomargen + sizecodeH
                End If
            End If

            ' One StringBuilder is reused for every line. Setting Length to 0 clears it before
            ' each new text.
            Dim texto As New StringBuilder
            Dim xst As String
            Dim xste As String
            If chkl1.CheckState = CheckState.Checked Then

                ' Clearing the follow-on strings here means a line that is not the price adds
                ' nothing, even if pp still holds a value from an earlier label.
                xst = ""
                xste = ""
                If txtli1.Text = "Codigo" Then
                    texto.Length = 0
                    texto.Append(Db1.Item(0, linea).Value)
                    fustyle = FontStyle.Bold
                ElseIf txtli1.Text = "Descripción" Then
                    texto.Length = 0
                    ' Descriptions and references are cut to 30 characters to keep them within the
                    ' label width.
                    texto.Append(Microsoft.VisualBasic.Left(Db1.Item(1, linea).Value, 30))
                    fustyle = FontStyle.Regular
                ElseIf txtli1.Text = "Referencia" Then
                    texto.Length = 0
                    texto.Append("Ref: " & Microsoft.VisualBasic.Left(Db1.Item(4, linea).Value, 30))
                    fustyle = FontStyle.Regular
                ElseIf txtli1.Text = "Precio" Then
                    texto.Length = 0
                    texto.Append(Totales)
                    fustyle = FontStyle.Bold
                    xst = sFactor1
                    xste = sTotal2
                    pp = 1
                End If
                newFont.Dispose()
                ' The line font size comes from NuLinea1. The code and price lines are bold, and
                ' the other lines are regular.
                newFont = New Font("Arial", NuLinea1.Value, fustyle)
                Dim areadatosl1 As New Rectangle(vx, vy + tamanomargen, Vwidth - 10, newFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(texto.ToString, newFont, Brushes.Black, areadatosl1, formatoTextoCentrado)
                tamanomargen = tamanomargen + newFont.GetHeight(ev.Graphics)
                ' The tax line and total line are printed under the price line in the same font.
                ' Each is printed only if it is non-empty.
                If pp = 1 Then
                    If xst.Length > 0 Then
                        Dim areadatosexc1 As New Rectangle(vx, vy + tamanomargen, Vwidth - 10, newFont.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(xst, newFont, Brushes.Black, areadatosexc1, formatoTextoCentrado)
                        tamanomargen = tamanomargen + newFont.GetHeight(ev.Graphics)
                    End If
                    If xste.Length > 0 Then
                        Dim areadatosexc2 As New Rectangle(vx, vy + tamanomargen, Vwidth - 10, newFont.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(xste, newFont, Brushes.Black, areadatosexc2, formatoTextoCentrado)
                        tamanomargen = tamanomargen + newFont.GetHeight(ev.Graphics)
                    End If
                End If
            End If

            'linea 2

            If chkl2.CheckState = CheckState.Checked Then
                xst = ""
                xste = ""
                If txtli2.Text = "Codigo" Then
                    texto.Length = 0
                    texto.Append(Db1.Item(0, linea).Value)
                    fustyle = FontStyle.Bold
                ElseIf txtli2.Text = "Descripción" Then
                    texto.Length = 0
                    texto.Append(Microsoft.VisualBasic.Left(Db1.Item(1, linea).Value, 30))
                    fustyle = FontStyle.Regular
                ElseIf txtli2.Text = "Referencia" Then
                    texto.Length = 0
                    texto.Append("Ref: " & Microsoft.VisualBasic.Left(Db1.Item(4, linea).Value, 30))
                    fustyle = FontStyle.Regular
                ElseIf txtli2.Text = "Precio" Then
                    texto.Length = 0
                    texto.Append(Totales)
                    fustyle = FontStyle.Bold
                    xst = sFactor1
                    xste = sTotal2
                    pp = 2
                End If

                newFont.Dispose()
                newFont = New Font("Arial", nu2.Value, fustyle)
                Dim areadatosl2 As New Rectangle(vx, vy + tamanomargen, Vwidth - 10, newFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(texto.ToString, newFont, Brushes.Black, areadatosl2, formatoTextoCentrado)
                tamanomargen = tamanomargen + newFont.GetHeight(ev.Graphics)
                If pp = 2 Then
                    If xst.Length > 0 Then
                        Dim areadatosexc1 As New Rectangle(vx, vy + tamanomargen, Vwidth - 10, newFont.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(xst, newFont, Brushes.Black, areadatosexc1, formatoTextoCentrado)
                        tamanomargen = tamanomargen + newFont.GetHeight(ev.Graphics)
                    End If
                    If xste.Length > 0 Then
                        Dim areadatosexc2 As New Rectangle(vx, vy + tamanomargen, Vwidth - 10, newFont.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(xste, newFont, Brushes.Black, areadatosexc2, formatoTextoCentrado)
                        tamanomargen = tamanomargen + newFont.GetHeight(ev.Graphics)
                    End If
                End If
            End If

            'linea 3

            If chkl3.CheckState = CheckState.Checked Then
                xst = ""
                xste = ""
                If txtli3.Text = "Codigo" Then
                    texto.Length = 0
                    texto.Append(Db1.Item(0, linea).Value)
                    fustyle = FontStyle.Bold
                ElseIf txtli3.Text = "Descripción" Then
                    texto.Length = 0
                    texto.Append(Microsoft.VisualBasic.Left(Db1.Item(1, linea).Value, 30))
                    fustyle = FontStyle.Regular
                ElseIf txtli3.Text = "Referencia" Then
                    texto.Length = 0
                    texto.Append("Ref: " & Microsoft.VisualBasic.Left(Db1.Item(4, linea).Value, 30))
                    fustyle = FontStyle.Regular
                ElseIf txtli3.Text = "Precio" Then
                    texto.Length = 0
                    texto.Append(Totales)
                    fustyle = FontStyle.Bold
                    xst = sFactor1
                    xste = sTotal2
                    pp = 3
                End If

                newFont.Dispose()
                newFont = New Font("Arial", nu3.Value, fustyle)
                Dim areadatosl3 As New Rectangle(vx, vy + tamanomargen, Vwidth - 10, newFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(texto.ToString, newFont, Brushes.Black, areadatosl3, formatoTextoCentrado)
                tamanomargen = tamanomargen + newFont.GetHeight(ev.Graphics)
                If pp = 3 Then
                    If xst.Length > 0 Then
                        Dim areadatosexc1 As New Rectangle(vx, vy + tamanomargen, Vwidth - 10, newFont.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(xst, newFont, Brushes.Black, areadatosexc1, formatoTextoCentrado)
                        tamanomargen = tamanomargen + newFont.GetHeight(ev.Graphics)
                    End If
                    If xste.Length > 0 Then
                        Dim areadatosexc2 As New Rectangle(vx, vy + tamanomargen, Vwidth - 10, newFont.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(xste, newFont, Brushes.Black, areadatosexc2, formatoTextoCentrado)
                        tamanomargen = tamanomargen + newFont.GetHeight(ev.Graphics)
                    End If
                End If
            End If

            'fecha
            If chkfecha.CheckState = CheckState.Checked Then
                newFont.Dispose()
                newFont = New Font("Arial", CInt(Val(NuFecha.Value)), FontStyle.Regular)
                Dim fechalocal As String = ""
                If CStr(Db1.Item(5, linea).Value) <> "" Then
                    fechalocal = Microsoft.VisualBasic.Left(Db1.Item(5, linea).Value, 10)
                Else
                    fechalocal = Main.LblFecaja.Text
                End If
                texto.Length = 0
                texto.Append(GetLaFechaAqui(fechalocal))
                Dim areadatoslfecha As New Rectangle(vx, vy + tamanomargen, Vwidth - 10, newFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(texto.ToString, newFont, Brushes.Black, areadatoslfecha, formatoTextoCentrado)
                tamanomargen = tamanomargen + newFont.GetHeight(ev.Graphics)
            End If

            ' The offset is reset before the cut lines, so the vertical cut line below starts at
            ' the label's top edge.
            tamanomargen = 0
            If chkcut.CheckState = CheckState.Checked Then
                ' Horizontal cut guide at 90 below the label's top, drawn across the full width
                ' from x 1 to 800.
                ev.Graphics.DrawLine(Pens.LightGray, 1, vy + 90, 800, vy + 90)
            End If

            ' Column 3 is the copy count, and PorActual counts the copies already printed of the
            ' current row. With 3 copies, PorActual goes 0 to 1, then 1 to 2, then at 2 the row
            ' advances and PorActual resets.
            If PorActual >= Val(Db1.Item(3, linea).Value) - 1 Then
                linea = linea + 1
                PorActual = 0
            Else
                PorActual = PorActual + 1
            End If
            ' Labels sit at x 20, 300 and 580. After the one at 580, the test fails, so the next
            ' label wraps to x 20 one row (100) lower. A vertical cut guide is drawn to the right
            ' of each label except the last in a row.
            If vx < 560 Then
                If chkcut.CheckState = CheckState.Checked Then
                    ev.Graphics.DrawLine(Pens.LightGray, vx + 250, vy + tamanomargen, vx + 250, 1020)
                End If
                vx = vx + 280

            Else
                vy = vy + 100
                vx = 20
            End If
            ' ItemsImpresos counts labels across the whole job, and ItemsActuales counts them on
            ' this page only.
            ItemsImpresos += 1
            ItemsActuales += 1
        End While
        ' Releases the last font created in the loop.
        newFont.Dispose()

        ' When the job total is reached, both counters are zeroed, so a later print starts fresh,
        ' and no more pages are requested.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0
            vy = 40
            vx = 20
            ev.HasMorePages = False
        Else
            vy = vy + 20
            ' Otherwise only the per-page counter is reset. The next PrintPage call then fits
            ' another maxItems labels, continuing from linea and PorActual.
            ItemsActuales = 0
            vx = 20
            vy = 40
            ev.HasMorePages = True
        End If

    End Sub

End Class
