' Prints product labels from the rows of the Db1 grid as a PrintPage handler, two labels side by
' side in each band of the page. Each pass of the loop takes the current row, works out its price
' with or without tax and in another currency, then stacks a logo, a company line, a barcode, a
' date and up to three chosen text lines inside a gray box. The form-level counters linea,
' PorActual, ItemsActuales and ItemsImpresos keep their values between page events, so each call
' carries on where the previous page stopped. HasMorePages is set from whether maximoTotal labels
' have been printed, and the counters are reset when they have.
Imports System.Text

Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    Private Sub Rs4(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim pageMargin As Integer = 30
        Dim y As Integer
        Dim yp As Integer = 50 'separacion del margen superior
        ' sfe centers the configurable text lines, and sfd left-aligns the company line and the
        ' date.
        Dim sf As New StringFormat
        Dim sfe As New StringFormat(StringFormatFlags.NoClip)
        Dim sfd As New StringFormat(StringFormatFlags.NoClip)
        Dim elFont As Font = New Font("Arial", 8, FontStyle.Regular)


        Dim tiva As Double
        sf.Alignment = StringAlignment.Far
        sfe.Alignment = StringAlignment.Center
        sfd.Alignment = StringAlignment.Near
        Dim Preciox As String = txtprex.Text & " " & lblhidemoneda.Text

        ' Db1 columns as read below: 0 code, 1 description, 2 price, 3 copies, 4 reference, 5
        ' date, 6 tax name. The loop stops when this page holds maxItems labels or the whole run
        ' reaches maximoTotal. ItemsActuales counts labels on the page and ItemsImpresos counts
        ' labels in the run.
        While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(Db1.Item(3, linea).Value) < 1 : linea += 1 : Loop
            ' Draw a rectangle on the page
            ev.Graphics.DrawRectangle(Pens.Gray, pageMargin, yp - 5, Vwidth, Vheigh)
            ' The rate comes from matching column 6 against DevTaxNameSTR entries 1 to 3. Any
            ' other name, including the exempt name in entry 0, gives a rate of 0.
            If Db1.Item(6, linea).Value = DevTaxNameSTR(1) Then
                tiva = Iva1
            ElseIf Db1.Item(6, linea).Value = DevTaxNameSTR(2) Then
                tiva = Iva2
            ElseIf Db1.Item(6, linea).Value = DevTaxNameSTR(3) Then
                tiva = Iva3
            Else
                tiva = 0
            End If

            Dim precio As String
            Dim masiva As String
            Dim calciva As Double
            Dim contot As Double
            Dim preciosa As Double
            Dim precbs As String
            Dim precot As String

            ' With chkiva checked, the label shows a net price, a tax line and a total line.
            ' Without it, only the stored price is shown.
            If chkiva.CheckState = CheckState.Checked Then
                If Db1.Item(6, linea).Value = DevTaxNameSTR(0) Then
                    ' An exempt row gets the "(E)" marker, zero tax, and a total equal to its
                    ' stored price.
                    masiva = "(E)"
                    contot = CDbl(Db1.Item(2, linea).Value)
                    calciva = 0
                    preciosa = contot
                    precio = lblhidemoneda.Text & " " & My_Formati(contot, decTot, 1)
                Else
                    If yesIva Then
                        ' With yesIva the stored price already includes tax, so the net price is
                        ' the stored price divided by 1 plus the rate. For a rate of 16 the divisor
                        ' is 1 + 16 / 100 = 1.16, whatever the decimal separator.
                        contot = CDbl(My_Formati(CDbl(Db1.Item(2, linea).Value) / (1 + CDbl(Format(tiva, "00.00")) / 100), decTot, 0))
                        ' Tax is taken from the net price. With a stored 116 and a rate of 16,
                        ' contot is 100, calciva is 16 and preciosa stays 116.
                        calciva = CDbl(My_Formati(contot * CDbl(Format(tiva, "00.00")) / 100, decTot, 0))
                        preciosa = CDbl(My_Formati(CDbl(Db1.Item(2, linea).Value), decTot, 0))
                    Else
                        ' Without yesIva the stored price is the net price. A stored 100 at 16
                        ' gives calciva 16 and preciosa 116. Each value passes through My_Formati
                        ' with decTot and back through CDbl, so later sums use the formatted
                        ' amounts.
                        contot = CDbl(My_Formati(CDbl(Db1.Item(2, linea).Value), decTot, 0))
                        calciva = CDbl(My_Formati(contot * CDbl(Format(tiva, "00.00")) / 100, decTot, 0))
                        preciosa = CDbl(My_Formati(contot + calciva, decTot, 0))
                    End If

                    ' The tax line shows IVApais, the rate with two decimals and calciva as it
                    ' stands, without My_Formati.
                    masiva = " " & IVApais.ToString & " " & Format(tiva, "0.00") & "% " & lblhidemoneda.Text & " " & calciva
                    precio = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(contot, decTot, 1)
                End If
                precbs = Preciox & " " & My_Formati(preciosa, decTot, 1)
                precot = ""
                ' The other-currency line is added only when lblmoneda matches Mone. It converts
                ' the total, preciosa, at the rate looked up for Monex1.
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        precot = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(preciosa, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
            Else
                contot = CDbl(My_Formati(CDbl(Db1.Item(2, linea).Value), decTot, 0))
                precio = Preciox & " " & My_Formati(contot, decTot, 1)
                masiva = ""
                precbs = ""
                precot = ""
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        ' With no tax, the amount converted into the other currency is the plain
                        ' price, contot.
                        precot = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(contot, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
            End If

            Dim inilogo As Integer = 0
            ' When the company folder holds the logo, it fills a 100 by 100 square at the label's
            ' left. inilogo = 130 then shifts the company line, the barcode and the date to the
            ' right of it.
            If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") Then
                Using logoImg As Image = Image.FromFile(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
                    ev.Graphics.DrawImage(logoImg, pageMargin + 10, yp + (y + 5), 100, 100)
                End Using
                inilogo = 130
            End If

            ' dim1 is twice the height of whatever font elFont holds now. That is 8-point Arial on
            ' the first label and the last text line's font on later labels.
            Dim dim1 As Integer = CInt(elFont.GetHeight(ev.Graphics) * 2)


            If chkdatos.CheckState = CheckState.Checked Then
                ' Each size change disposes of the old Font before making a new one, so only one
                ' is held at a time.
                elFont.Dispose()
                elFont = New Font("Arial", CInt(Val(NuDatosEmpresa.Value)), FontStyle.Regular)
                Dim rc As New Rectangle(pageMargin + inilogo, yp + (y + 5), (Vwidth - 10), dim1)
                ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, elFont, Brushes.Black, rc, sfd)
                y = CInt(y + elFont.GetHeight(ev.Graphics) * 2)
            End If
            ' These sizes also place the date at the barcode's right, even when no barcode is
            ' drawn.
            sizecodeW = 140
            sizecodeH = 50
            If chkbarra.CheckState = CheckState.Checked Then
                If ComboBox1.Text = "Code39" Then
                    Using bcImg As Image = ax.ReturnCodeBarCode39(CStr(Db1.Item(0, linea).Value), False)
                        ev.Graphics.DrawImage(bcImg, pageMargin + inilogo, yp + (y + 5), sizecodeW, sizecodeH)
                    End Using
                ElseIf ComboBox1.Text = "Ean13" Then
                    ' EAN-13 is used only for numeric codes of at least 13 characters. Shorter or
                    ' non-numeric codes print as Code128.
                    If Not IsNumeric(Db1.Item(0, linea).Value) Or CStr(Db1.Item(0, linea).Value).Length < 13 Then
                        Using bcImg As Image = ax.ReturnCodeBarCode128(CStr(Db1.Item(0, linea).Value), False)
                            ev.Graphics.DrawImage(bcImg, pageMargin + inilogo, yp + (y + 5), sizecodeW, sizecodeH)
                        End Using
                    Else
                        Using bcImg As Image = ax.ReturnCodeBarEan13(CStr(Db1.Item(0, linea).Value))
                            ev.Graphics.DrawImage(bcImg, pageMargin + inilogo, yp + (y + 5), sizecodeW, sizecodeH)
                        End Using
                    End If
                ElseIf ComboBox1.Text = "Qr" Then
                    Using bcImg As Image = ax.ReturnCodeBarQR(CStr(Db1.Item(0, linea).Value))
                        ' The QR is drawn as a square of sizecodeH per side at yp + y, without the
                        ' 5-point offset. It is the only barcode branch that moves y down by its
                        ' height.
                        ev.Graphics.DrawImage(bcImg, pageMargin + inilogo, yp + y, sizecodeH, sizecodeH)
                    End Using
                    y = y + sizecodeH
                Else
                    ' Any other choice is written back into ComboBox1 as Code128 and printed that
                    ' way.
                    ComboBox1.Text = "Code128"
                    Using bcImg As Image = ax.ReturnCodeBarCode128(CStr(Db1.Item(0, linea).Value), False)
                        ev.Graphics.DrawImage(bcImg, pageMargin + inilogo, yp + (y + 5), sizecodeW, sizecodeH)
                    End Using

                End If

            Else
                If inilogo > 0 Then
                    ' Without a barcode the logo still needs room, so y drops 110 to clear its
                    ' 100-point height.
                    y = y + 110
                End If
            End If

            Dim elemento1 As New StringBuilder

            If chkfecha.CheckState = CheckState.Checked Then
                elFont.Dispose()
                elFont = New Font("Arial", CInt(Val(NuFecha.Value)), FontStyle.Regular)
                Dim fecstr As String = ""
                ' The date is the first 10 characters of column 5, or the date label on Main when
                ' the column is empty. GetLaFechaAqui formats it.
                If CStr(Db1.Item(5, linea).Value) <> "" Then
                    fecstr = Microsoft.VisualBasic.Left(CStr(Db1.Item(5, linea).Value), 10)
                Else
                    fecstr = Main.LblFecaja.Text
                End If
                elemento1.Length = 0
                elemento1.Append(GetLaFechaAqui(fecstr))
                ' The date sits to the right of the barcode slot. With a logo on the left column
                ' that is 30 + 130 + 140 + 20 = 320.
                Dim ziz As Integer = pageMargin + inilogo + sizecodeW + 20
                Dim rc As New Rectangle(ziz, yp + y + 20, (Vwidth - ziz), CInt(elFont.GetHeight(ev.Graphics)))
                ev.Graphics.DrawString(elemento1.ToString, elFont, Brushes.Black, rc, sfd)
                y = CInt(y + elFont.GetHeight(ev.Graphics))
            End If

            ' A gap of two lines of the current font comes before the configurable text lines.
            y = CInt(y + elFont.GetHeight(ev.Graphics) * 2)

            ' The arrays have four slots (0 to 3) but only three are filled. An unset slot is
            ' Nothing, which VB compares equal to "", so the loop skips it.
            Dim mystr(3) As String
            Dim myvals(3) As Integer

            If chkl1.CheckState = CheckState.Checked Then
                mystr(0) = txtli1.Text
                myvals(0) = Convert.ToInt32(NuLinea1.Value)
            End If
            If chkl2.CheckState = CheckState.Checked Then
                mystr(1) = txtli2.Text
                myvals(1) = Convert.ToInt32(nu2.Value)
            End If
            If chkl3.CheckState = CheckState.Checked Then
                mystr(2) = txtli3.Text
                myvals(2) = Convert.ToInt32(nu3.Value)
            End If
            Dim shadd As Integer
            Dim estilo As FontStyle
            Dim shadd1 As Short
            For shadd = 0 To UBound(mystr)
                If mystr(shadd) <> "" Then
                    Dim precio7 As String = ""
                    Dim precio8 As String = ""
                    Dim precio9 As String = ""
                    ' The line's text picks its content: "Codigo", "Descripción", "Referencia"
                    ' (first 30 characters of column 4) or "Precio".
                    If mystr(shadd) = "Codigo" Then
                        elemento1.Length = 0
                        elemento1.Append("Código: " & Db1.Item(0, linea).Value)
                        estilo = FontStyle.Bold
                    ElseIf mystr(shadd) = "Descripción" Then
                        elemento1.Length = 0
                        elemento1.Append(Db1.Item(1, linea).Value)
                        estilo = FontStyle.Regular
                    ElseIf mystr(shadd) = "Referencia" Then
                        elemento1.Length = 0
                        elemento1.Append("Ref: " & Microsoft.VisualBasic.Left(CStr(Db1.Item(4, linea).Value), 30))
                        estilo = FontStyle.Regular
                    ElseIf mystr(shadd) = "Precio" Then
                        elemento1.Length = 0
                        elemento1.Append(precio)
                        estilo = FontStyle.Bold
                        ' The Precio line is followed, in the same font, by the tax, total and
                        ' other-currency lines, each only when non-empty. precio7 to precio9 start
                        ' empty on every line, so only a Precio line draws them.
                        precio7 = masiva
                        precio8 = precbs
                        precio9 = precot
                        shadd1 = 1
                    End If
                    elFont.Dispose()
                    ' The size comes from the line's numeric box and the style from its content.
                    elFont = New Font("Arial", myvals(shadd), estilo)
                    Dim rc As New Rectangle(pageMargin, yp + y, Vwidth - 10, CInt(elFont.GetHeight(ev.Graphics)))
                    ev.Graphics.DrawString(elemento1.ToString, elFont, Brushes.Black, rc, sfe)
                    y = CInt(y + elFont.GetHeight(ev.Graphics))
                    If shadd1 = 1 Then
                        If precio7.Length > 0 Then
                            Dim rc1 As New Rectangle(pageMargin, yp + y, Vwidth - 10, CInt(elFont.GetHeight(ev.Graphics)))
                            ev.Graphics.DrawString(precio7, elFont, Brushes.Black, rc1, sfe)
                            y = CInt(y + elFont.GetHeight(ev.Graphics))
                        End If
                        If precio8.Length > 0 Then
                            Dim rc1 As New Rectangle(pageMargin, yp + y, Vwidth - 10, CInt(elFont.GetHeight(ev.Graphics)))
                            ev.Graphics.DrawString(precio8, elFont, Brushes.Black, rc1, sfe)
                            y = CInt(y + elFont.GetHeight(ev.Graphics))
                        End If
                        If precio9.Length > 0 Then
                            Dim rc1 As New Rectangle(pageMargin, yp + y, Vwidth - 10, CInt(elFont.GetHeight(ev.Graphics)))
                            ev.Graphics.DrawString(precio9, elFont, Brushes.Black, rc1, sfe)
                            y = CInt(y + elFont.GetHeight(ev.Graphics))
                        End If
                    End If
                End If
            Next
            ' y goes back to 0 so the next label starts at the top of its box.
            y = 0
            ' PorActual counts copies already printed for row linea. With 3 copies it runs 0, 1,
            ' 2, and at 2 (>= 3 - 1) the row advances and the counter resets, giving three labels.
            If PorActual >= Val(Db1.Item(3, linea).Value) - 1 Then
                linea = linea + 1
                PorActual = 0
            Else
                PorActual = PorActual + 1
            End If
            ' There are two labels per band, with left edges at 30 and then 550. After the
            ' right-hand label, the next band starts 390 points lower, back at 30.
            If pageMargin < 550 Then
                pageMargin = pageMargin + 520
            Else
                yp = yp + 390
                pageMargin = 30
            End If
            ItemsImpresos += 1
            ItemsActuales += 1

        End While
        elFont.Dispose()

        ' When the run is complete, both counters are zeroed so a new print starts fresh, and
        ' HasMorePages ends the job. Otherwise only the page counter is reset and another page is
        ' requested.
        If Not ItemsImpresos < maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0
            yp = 50
            pageMargin = 30
            ev.HasMorePages = False
        Else
            yp = yp + 20
            ItemsActuales = 0
            yp = 50
            pageMargin = 30
            ev.HasMorePages = True
        End If

    End Sub

End Class
