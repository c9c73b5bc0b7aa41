' Prints price labels for the rows of the Db1 grid as a page-printing handler. Labels are laid out
' left to right in three columns, then downward in rows. Each label gets a border and, depending
' on the check boxes, a company line, a logo, a barcode, a date and up to three chosen text lines,
' stacked downward through a running offset. Form-level counters are shared between calls: linea
' and PorActual hold the current row and copy, ItemsActuales caps a page at maxItems and
' ItemsImpresos ends the job at maximoTotal. A later call for the next page resumes from where
' these counters were left.
Imports System.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing

Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called once per page and draws labels until the page or job limit is reached. It relies on
    ''' linea pointing into Db1 and on there being enough rows with at least one copy to reach
    ''' maximoTotal, because the copy-skipping loop has no other exit.
    ''' </summary>
    Private Sub Rs3(ByVal sender As Object, ByVal ev As PrintPageEventArgs)

        ' Top-left corner of the current label; x cycles through 30, 290 and 550, and y grows by
        ' 165 for each new row of labels.
        Dim x As Integer = 30
        Dim y As Integer = 50

        Dim yza As Double 'Variable para almacenarel Iva

        Dim formatoTexto As New StringFormat
        Dim formatoTextoCentrado As New StringFormat(StringFormatFlags.NoClip)
        Dim formatoTextoIzquierdo As New StringFormat(StringFormatFlags.NoClip)
        Dim font1 As New Font("Arial", 8, FontStyle.Regular)

        formatoTexto.Alignment = StringAlignment.Far
        formatoTextoCentrado.Alignment = StringAlignment.Center
        formatoTextoIzquierdo.Alignment = StringAlignment.Near

        ' Prefix for the subtotal line: the price caption plus the hidden currency label, with the
        ' subtotal appended later.
        Dim PreVenta As String = txtprex.Text & " " & lblhidemoneda.Text
        ' Vertical offset inside the current label where the next element is drawn. It starts at
        ' 0, each element adds its own height, and it is reset to 0 after every label.
        Dim iniciodatos As Integer
        Dim estilo As FontStyle
        ' Records which text line (1, 2 or 3) shows the price, so the tax and subtotal lines print
        ' under that line in its font. It is declared outside the loop and keeps its value from
        ' label to label.
        Dim sal As Int16

        While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(Db1.Item(3, linea).Value) < 1 : linea += 1 : Loop

            ' The border starts 5 units above y so that elements drawn at y fall inside it.
            ev.Graphics.DrawRectangle(Pens.Gray, x, y - 5, Vwidth, Vheigh)

            ' The rate is chosen by matching the row's tax name in column 6 against entries 1 to 3
            ' of DevTaxNameSTR. Any other name, including entry 0, gives a rate of 0.
            If (Db1.Item(6, linea).Value = DevTaxNameSTR(1)) Then
                yza = Iva1
            ElseIf (Db1.Item(6, linea).Value = DevTaxNameSTR(2)) Then
                yza = Iva2
            ElseIf (Db1.Item(6, linea).Value = DevTaxNameSTR(3)) Then
                yza = Iva3
            Else
                yza = 0
            End If


            Dim y_exen As String
            Dim zasum As Double
            Dim zaiva As Double
            Dim sub_total As Double
            Dim strotrasM As String = ""

            Dim strprecio As String
            Dim sub_total_and_ota As String


            ' With chkiva checked, the label shows the net price, a tax line and a subtotal line;
            ' otherwise it shows only the stored price.
            If chkiva.CheckState = CheckState.Checked Then
                Dim Detalle_montos As String = ""

                ' Entry 0 of the tax names marks an exempt item: it is tagged "(E)", carries no
                ' tax, and its subtotal equals the price. Detalle_montos stays empty here.
                If Db1.Item(6, linea).Value = DevTaxNameSTR(0) Then
                    y_exen = "(E)"

                    zaiva = Db1.Item(2, linea).Value
                    zasum = 0
                    sub_total = zaiva


                    strprecio = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(zaiva, decTot, 1)
                    sub_total_and_ota = ""

                Else

                    If yesIva Then
                        ' Here the stored price already includes tax, so net = price / (1 + rate).
                        ' The rate is rounded to two decimals, as for the tax below, so that 8
                        ' gives 1.08 and 12.5 gives 1.125. Example at 16%: 116 / 1.16 = 100 net, 16
                        ' tax, 116 subtotal.
                        zaiva = My_Formati(Db1.Item(2, linea).Value / (1 + CDbl(Format(yza, "00.00")) / 100), decTot, 0)
                        zasum = My_Formati(zaiva * CDbl(Format(yza, "00.00")) / 100, decTot, 0)
                        sub_total = My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                    Else
                        ' Here the stored price is net and tax is added on top. For example, at
                        ' 12% a price of 100 gives 12 tax and a 112 subtotal.
                        zaiva = My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                        zasum = My_Formati(zaiva * CDbl(Format(yza, "00.00")) / 100, decTot, 0)
                        sub_total = My_Formati(zaiva + zasum, decTot, 0)
                    End If


                    ' Tax detail text: the IVApais label, the rate with two decimals, the currency
                    ' and the tax amount. For example, rate 16 with tax 16 gives "... 16.00% ...
                    ' 16".
                    y_exen = " " & IVApais.ToString & " " & Format(yza, "0.00") & "% " & lblhidemoneda.Text & " " & zasum


                    strprecio = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(zaiva, decTot, 1)
                    ' The subtotal always uses thousands separators and two decimals, whatever
                    ' decTot is; for example, 1234.5 becomes "1,234.50".
                    Detalle_montos = PreVenta & " " & Format(sub_total, "#,##0.00")

                End If

                ' The converted amount is added only when chkotrasmonedas is checked and the
                ' active currency in lblmoneda equals Mone. Because strotrasM is declared inside
                ' the loop, it starts empty for every label.
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        strotrasM = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(sub_total, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If

                ' For exempt rows this replaces the empty string set earlier, so the line holds
                ' only the converted amount, or nothing.
                sub_total_and_ota = Detalle_montos & strotrasM

            Else

                ' Without the tax option the price is shown as stored, with lblmoneda instead of
                ' lblhidemoneda, and with no tax or subtotal lines.
                zaiva = My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                strprecio = txtprex.Text & " " & lblmoneda.Text & " " & My_Formati(zaiva, decTot, 1) & strotrasM
                y_exen = ""
                sub_total_and_ota = ""
            End If

            ' Company name and RifEmpresa, centred across the label at the size set in
            ' NuDatosEmpresa. Each font change disposes the previous font1 before replacing it,
            ' and the last one is disposed after the loop.
            If chkdatos.CheckState = CheckState.Checked Then
                font1.Dispose()
                font1 = New Font("Arial", CInt(Val(NuDatosEmpresa.Value)), FontStyle.Regular)
                Dim rect As New Rectangle(x, y + iniciodatos, Vwidth - 10, CInt(font1.GetHeight(ev.Graphics)))

                ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, font1, Brushes.Black, rect, formatoTextoCentrado)

                iniciodatos = CInt(iniciodatos + font1.GetHeight(ev.Graphics))
            End If

            Dim logotipoancho As Integer = 0
            ' When the logo file exists, it is drawn at 50×50 on the left, and logotipoancho = 70
            ' shifts the barcode and the date right by that amount.
            If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") Then

                Using logo As Image = Image.FromFile(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
                    ev.Graphics.DrawImage(logo, x + 10, y + (iniciodatos + 5), 50, 50)
                End Using

                logotipoancho = 70
            End If


            ' Barcode width is the label width minus the logo space and a 10-unit margin. For
            ' example, Vwidth 250 gives 170 with a logo and 240 without; the height is fixed at
            ' 50.
            sizecodeW = CInt(Vwidth - (logotipoancho + 10))
            sizecodeH = 50

            If chkbarra.CheckState = CheckState.Checked Then
                If ComboBox1.Text = "Code39" Then
                    Using bcImg As Image = ax.ReturnCodeBarCode39(CStr(Db1.Item(0, linea).Value), False)
                        ev.Graphics.DrawImage(bcImg, x + logotipoancho, y + (iniciodatos + 5), sizecodeW, sizecodeH)
                    End Using
                    iniciodatos = iniciodatos + sizecodeH
                ElseIf ComboBox1.Text = "Ean13" Then

                    ' EAN-13 is used only for numeric codes of at least 13 characters; shorter or
                    ' non-numeric codes print as Code128. Because Or does not short-circuit, both
                    ' tests are always evaluated.
                    If Not IsNumeric(Db1.Item(0, linea).Value) Or CType(Db1.Item(0, linea).Value, String).Length < 13 Then
                        Using bcImg As Image = ax.ReturnCodeBarCode128(CStr(Db1.Item(0, linea).Value), False)
                            ev.Graphics.DrawImage(bcImg, x + logotipoancho, y + (iniciodatos + 5), sizecodeW, sizecodeH)
                        End Using
                    Else
                        Using bcImg As Image = ax.ReturnCodeBarEan13(CStr(Db1.Item(0, linea).Value))
                            ev.Graphics.DrawImage(bcImg, x + logotipoancho, y + (iniciodatos + 5), sizecodeW, sizecodeH)
                        End Using
                    End If

                    iniciodatos = iniciodatos + sizecodeH

                ElseIf ComboBox1.Text = "Qr" Then
                    ' The QR code is drawn square (50×50) and without the 5-unit gap that the
                    ' linear barcodes use.
                    Using bcImg As Image = ax.ReturnCodeBarQR(CStr(Db1.Item(0, linea).Value))
                        ev.Graphics.DrawImage(bcImg, x + logotipoancho, y + (iniciodatos), sizecodeH, sizecodeH)
                    End Using

                    iniciodatos = iniciodatos + sizecodeH
                Else
                    ' Any other selection, including a blank one, is written back into the combo
                    ' box as Code128 and printed that way.
                    ComboBox1.Text = "Code128"
                    Using bcImg As Image = ax.ReturnCodeBarCode128(CStr(Db1.Item(0, linea).Value), False)
                        ev.Graphics.DrawImage(bcImg, x + logotipoancho, y + (iniciodatos + 5), sizecodeW, sizecodeH)
                    End Using
                    iniciodatos = iniciodatos + sizecodeH
                End If
            Else
                ' With a logo but no barcode, the offset still moves down 40 so that the following
                ' text starts below most of the logo.
                If logotipoancho > 0 Then
                    iniciodatos = iniciodatos + 40
                End If
            End If

            Dim templine As StringBuilder = New StringBuilder

            If chkfecha.CheckState = CheckState.Checked Then
                font1.Dispose()
                font1 = New Font("Arial", CInt(Val(NuFecha.Value)), FontStyle.Regular)
                Dim stringconfecha As String = ""
                ' The date comes from the first 10 characters of column 5 when that column is not
                ' empty, otherwise from Main.LblFecaja; GetLaFechaAqui formats it.
                If CStr(Db1.Item(5, linea).Value) <> "" Then
                    stringconfecha = Strings.Left(CType(Db1.Item(5, linea).Value, String), 10)
                Else
                    stringconfecha = Main.LblFecaja.Text
                End If
                templine.Length = 0
                templine.Append(GetLaFechaAqui(stringconfecha))
                ' The date box starts after the logo and is also narrowed by logotipoancho, on top
                ' of the reduction already in sizecodeW.
                Dim rectfecha As New Rectangle(x + logotipoancho, y + iniciodatos, sizecodeW - logotipoancho, CInt(font1.GetHeight(ev.Graphics)))
                ev.Graphics.DrawString(templine.ToString, font1, Brushes.Black, rectfecha, formatoTextoIzquierdo)
                iniciodatos = CInt(iniciodatos + font1.GetHeight(ev.Graphics))
            End If

            If chkl1.CheckState = CheckState.Checked Then
                Dim temps1 As String = ""
                Dim temps2 As String = ""

                ' Each text line shows one field, chosen by its text box: code (bold),
                ' description, reference cut to 30 characters, or price (bold, followed by its tax
                ' and subtotal lines). If the text matches none of these, templine and estilo keep
                ' whatever the previous step left in them.
                If txtli1.Text = "Codigo" Then
                    templine.Length = 0
                    templine.Append("Código: " & Db1.Item(0, linea).Value)
                    estilo = FontStyle.Bold
                ElseIf txtli1.Text = "Descripción" Then
                    templine.Length = 0
                    templine.Append(Db1.Item(1, linea).Value)
                    estilo = FontStyle.Regular
                ElseIf txtli1.Text = "Referencia" Then
                    templine.Length = 0
                    templine.Append("Ref: " & Strings.Left(CType(Db1.Item(4, linea).Value, String), 30))
                    estilo = FontStyle.Regular
                ElseIf txtli1.Text = "Precio" Then
                    templine.Length = 0
                    templine.Append(strprecio)
                    estilo = FontStyle.Bold
                    temps1 = y_exen
                    temps2 = sub_total_and_ota
                    sal = 1

                End If

                font1.Dispose()
                font1 = New Font("Arial", NuLinea1.Value, estilo)

                Dim rect1 As New Rectangle(x, y + iniciodatos, Vwidth - 10, CInt(font1.GetHeight(ev.Graphics)))
                ev.Graphics.DrawString(templine.ToString, font1, Brushes.Black, rect1, formatoTextoCentrado)
                iniciodatos = CInt(iniciodatos + font1.GetHeight(ev.Graphics))

                ' temps1 and temps2 are empty unless this line chose Precio, so a value of sal
                ' left over from an earlier label adds nothing here.
                If sal = 1 Then
                    If temps1.Length > 0 Then

                        Dim rect1a As New Rectangle(x, y + iniciodatos, Vwidth - 10, CInt(font1.GetHeight(ev.Graphics)))
                        ev.Graphics.DrawString(temps1, font1, Brushes.Black, rect1a, formatoTextoCentrado)
                        iniciodatos = CInt(iniciodatos + font1.GetHeight(ev.Graphics))
                    End If

                    If temps2.Length > 0 Then
                        Dim rect1a As New Rectangle(x, y + iniciodatos, Vwidth - 10, CInt(font1.GetHeight(ev.Graphics)))
                        ev.Graphics.DrawString(temps2, font1, Brushes.Black, rect1a, formatoTextoCentrado)
                        iniciodatos = CInt(iniciodatos + font1.GetHeight(ev.Graphics))
                    End If
                End If
            End If

            If chkl2.CheckState = CheckState.Checked Then

                Dim temps1 As String = ""
                Dim temps2 As String = ""


                If txtli2.Text = "Codigo" Then
                    templine.Length = 0
                    templine.Append("Código: " & Db1.Item(0, linea).Value)
                    estilo = FontStyle.Bold
                ElseIf txtli2.Text = "Descripción" Then
                    templine.Length = 0
                    templine.Append(Db1.Item(1, linea).Value)
                    estilo = FontStyle.Regular
                ElseIf txtli2.Text = "Referencia" Then
                    templine.Length = 0
                    templine.Append("Ref: " & Strings.Left(CType(Db1.Item(4, linea).Value, String), 30))
                    estilo = FontStyle.Regular
                ElseIf txtli2.Text = "Precio" Then
                    templine.Length = 0
                    templine.Append(strprecio)
                    estilo = FontStyle.Bold
                    temps1 = y_exen
                    temps2 = sub_total_and_ota
                    sal = 2

                End If

                font1.Dispose()
                font1 = New Font("Arial", nu2.Value, estilo)

                Dim rect1 As New Rectangle(x, y + iniciodatos, Vwidth - 10, CInt(font1.GetHeight(ev.Graphics)))
                ev.Graphics.DrawString(templine.ToString, font1, Brushes.Black, rect1, formatoTextoCentrado)

                iniciodatos = CInt(iniciodatos + font1.GetHeight(ev.Graphics))
                If sal = 2 Then
                    If temps1.Length > 0 Then

                        Dim rect1a As New Rectangle(x, y + iniciodatos, Vwidth - 10, CInt(font1.GetHeight(ev.Graphics)))
                        ev.Graphics.DrawString(temps1, font1, Brushes.Black, rect1a, formatoTextoCentrado)
                        iniciodatos = CInt(iniciodatos + font1.GetHeight(ev.Graphics))
                    End If

                    If temps2.Length > 0 Then
                        Dim rect1a As New Rectangle(x, y + iniciodatos, Vwidth - 10, CInt(font1.GetHeight(ev.Graphics)))
                        ev.Graphics.DrawString(temps2, font1, Brushes.Black, rect1a, formatoTextoCentrado)
                        iniciodatos = CInt(iniciodatos + font1.GetHeight(ev.Graphics))
                    End If
                End If

            End If
            If chkl3.CheckState = CheckState.Checked Then
                Dim temps1 As String = ""
                Dim temps2 As String = ""

                If txtli3.Text = "Codigo" Then
                    templine.Length = 0
                    templine.Append("Código: " & Db1.Item(0, linea).Value)
                    estilo = FontStyle.Bold
                ElseIf txtli3.Text = "Descripción" Then
                    templine.Length = 0
                    templine.Append(Db1.Item(1, linea).Value)
                    estilo = FontStyle.Regular
                ElseIf txtli3.Text = "Referencia" Then
                    templine.Length = 0
                    templine.Append("Ref: " & Strings.Left(CType(Db1.Item(4, linea).Value, String), 30))
                    estilo = FontStyle.Regular
                ElseIf txtli3.Text = "Precio" Then
                    templine.Length = 0
                    templine.Append(strprecio)
                    estilo = FontStyle.Bold
                    temps1 = y_exen
                    temps2 = sub_total_and_ota
                    sal = 3

                End If

                font1.Dispose()
                font1 = New Font("Arial", nu3.Value, estilo)

                Dim rect1 As New Rectangle(x, y + iniciodatos, Vwidth - 10, CInt(font1.GetHeight(ev.Graphics)))
                ev.Graphics.DrawString(templine.ToString, font1, Brushes.Black, rect1, formatoTextoCentrado)

                iniciodatos = CInt(iniciodatos + font1.GetHeight(ev.Graphics))
                If sal = 3 Then
                    If temps1.Length > 0 Then

                        Dim rect1a As New Rectangle(x, y + iniciodatos, Vwidth - 10, CInt(font1.GetHeight(ev.Graphics)))
                        ev.Graphics.DrawString(temps1, font1, Brushes.Black, rect1a, formatoTextoCentrado)
                        iniciodatos = CInt(iniciodatos + font1.GetHeight(ev.Graphics))
                    End If

                    If temps2.Length > 0 Then
                        Dim rect1a As New Rectangle(x, y + iniciodatos, Vwidth - 10, CInt(font1.GetHeight(ev.Graphics)))
                        ev.Graphics.DrawString(temps2, font1, Brushes.Black, rect1a, formatoTextoCentrado)
                        iniciodatos = CInt(iniciodatos + font1.GetHeight(ev.Graphics))
                    End If
                End If
            End If

            iniciodatos = 0

            ' Column 3 holds the copy count, and PorActual counts the copies already printed for
            ' linea. With 3 copies, PorActual goes 0, 1, 2; on the third label linea advances and
            ' PorActual returns to 0.
            If PorActual >= Val(Db1.Item(3, linea).Value) - 1 Then
                linea = linea + 1 'aumentamos la linea
                PorActual = 0
            Else
                PorActual = PorActual + 1
            End If

            ' x moves 30 → 290 → 550; from 550 it wraps back to 30 and y drops by 165, which gives
            ' three labels per row.
            If x < 500 Then
                x = x + 260
            Else
                y = y + 165
                x = 30
            End If

            ' ItemsImpresos counts labels for the whole job and ItemsActuales only for this page;
            ' the loop stops when either one reaches its limit.
            ItemsImpresos += 1
            ItemsActuales += 1
        End While
        font1.Dispose()

        ' Job finished: both counters are cleared so the next print job starts from zero, and no
        ' further page is requested. linea and PorActual are not changed here.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0
            y = 50
            x = 30
            ev.HasMorePages = False
        Else
            y = y + 20
            ' Page full: only the page counter is cleared, and linea and PorActual keep their
            ' values, so the next page continues from the same row and copy.
            ItemsActuales = 0
            y = 50
            x = 30
            ev.HasMorePages = True
        End If

    End Sub

End Class
