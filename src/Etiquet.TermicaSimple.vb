' Draws small thermal price labels for the rows of the Db1 grid, one PrintPage event at a time.
' Each pass of the loop fills in one label below the previous one. A label can hold a company
' line, a barcode, up to three text lines chosen by the user and a date. The counters linea,
' PorActual, ItemsActuales and ItemsImpresos live outside this handler and carry over between
' pages. Together they decide which row and which copy is printed next, and when the job ends.
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient

Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler. It keeps adding labels while ItemsActuales is below maxItems (the
    ''' per-page limit) and ItemsImpresos is below maximoTotal (the job limit). Each label's
    ''' contents start at the running y, so labels stack down the page.
    ''' </summary>
    Private Sub Term1(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim formatoTexto As New StringFormat
        Dim formatoTextoCentrado As New StringFormat(StringFormatFlags.NoClip)
        Dim formatoTextoIzquierdo As New StringFormat(StringFormatFlags.NoClip)
        Dim fontfor As New Font("Arial", 8, FontStyle.Regular)
        formatoTexto.Alignment = StringAlignment.Far
        formatoTextoCentrado.Alignment = StringAlignment.Center
        formatoTextoIzquierdo.Alignment = StringAlignment.Near
        ' Sets the left edge from the label width. For example, Vwidth 100 gives 103.935 - 45.45 =
        ' 58.48, which is stored as 58 in the Integer x.
        x = (103.935 - (Vwidth / 2.2))

        Dim IVA As Double

        ' Price prefix text followed by the currency text, used as the start of the gross-price
        ' line.
        Dim linea4 As String = txtprex.Text & " " & lblhidemoneda.Text
        Do While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(Db1.Item(3, linea).Value) < 1 : linea += 1 : Loop

            ' Column 6 holds the row's tax name. Names one to three map to the rates Iva1 to Iva3,
            ' and any other name gives a rate of 0.
            If Db1.Item(6, linea).Value = DevTaxNameSTR(1) Then
                IVA = Iva1
            ElseIf Db1.Item(6, linea).Value = DevTaxNameSTR(2) Then
                IVA = Iva2
            ElseIf Db1.Item(6, linea).Value = DevTaxNameSTR(3) Then
                IVA = Iva3
            Else
                IVA = 0
            End If
            Dim cc As String = ""
            Dim price As Double
            Dim piva As Double
            Dim piva2 As Double
            Dim linea1 As String
            Dim linea2 As String
            Dim linea3 As String
            ' With chkiva checked, the price is shown split into net, tax and gross parts.
            ' Otherwise only a single price line is built.
            If chkiva.CheckState = CheckState.Checked Then
                Dim linexiva As String = ""


                ' A row whose tax name matches entry 0 is treated as exempt. It gets no tax
                ' amount, and its gross equals the grid price.
                If Db1.Item(6, linea).Value = DevTaxNameSTR(0) Then
                    linea2 = "PRODUCTO (E) "

                    price = Db1.Item(2, linea).Value
                    piva = 0
                    piva2 = price
                    linea3 = txtprex.Text & " " & linea2
                Else

                    If yesIva Then 'si incluye iva
                        ' When the grid price already includes tax, divide it by 1 plus the rate
                        ' over 100, so 116 at 16% becomes 100 in either locale.
                        price = My_Formati(CDbl(Db1.Item(2, linea).Value) / (1 + CDbl(Format(IVA, "00.00")) / 100), decTot, 0)
                        ' The tax is the net price times the rate: a net of 100 at 16% gives 16.
                        ' Formatting the rate as "00.00" and parsing it back limits it to two
                        ' decimals.
                        piva = My_Formati(price * CDbl(Format(IVA, "00.00")) / 100, decTot, 0)
                        ' In tax-included mode, the gross is the grid price itself, so 100 net +
                        ' 16 tax = 116 gross.
                        piva2 = My_Formati(Db1.Item(2, linea).Value, decTot, 0)

                    Else
                        ' In tax-excluded mode, the grid price is the net: 100 at 16% gives a tax
                        ' of 16 and a gross of 116.
                        price = My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                        piva = My_Formati(price * CDbl(Format(IVA, "00.00")) / 100, decTot, 0)
                        piva2 = My_Formati(price + piva, decTot, 0)
                    End If

                    ' Tax line: the tax label, the rate with a percent sign, then the currency and
                    ' the tax amount.
                    linea2 = " " & IVApais.ToString & " " & IVA & "% " & lblhidemoneda.Text & piva
                    linea3 = txtprex.Text & " " & lblhidemoneda.Text & My_Formati(price, decTot, 1) & " " & linea2
                End If


                ' The second-currency text is added only when chkotrasmonedas is checked and
                ' lblmoneda shows Mone. The gross is converted using the rate returned for Monex1.
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        cc = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(CDbl(piva2), DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If

                ' linea1 is the gross price line, formatted with thousands separators and two
                ' decimals. It is printed under whichever text line shows the price.
                linea1 = linea4 & " " & Format(piva2, "#,##0.00") & cc

            Else

                ' Without the tax breakdown, the grid price is shown on its own. Clearing linea1
                ' and linea2 means no second price line is drawn.
                price = My_Formati(Db1.Item(2, linea).Value, decTot, 0)


                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        cc = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(CDbl(price), DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If

                linea3 = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(price, decTot, 1) & cc
                linea2 = ""
                linea1 = ""
            End If

            ' Optional company header in its own font size, centred across the label width minus
            ' 10. Each font is disposed before fontfor is replaced, and the last one after the
            ' loop.
            If chkdatos.CheckState = CheckState.Checked Then
                fontfor.Dispose()
                fontfor = New Font("Arial", CInt(Val(NuDatosEmpresa.Value)), FontStyle.Regular)
                Dim rec1 As New Rectangle(x, y, Vwidth - 10, fontfor.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, fontfor, Brushes.Black, rec1, formatoTextoCentrado)
                y = y + fontfor.GetHeight(ev.Graphics)
            End If

            ' Barcode size comes from the label size. With Vwidth 100 and Vheigh 60: m is 10, the
            ' width is 80, the height is 30, and m halved to 5 becomes the left offset from x.
            Dim m As Integer = Vwidth / 10
            sizecodeW = m * 8
            sizecodeH = Vheigh / 2
            m = m / 2
            'SI tiene barra la verificamos
            If chkbarra.CheckState = CheckState.Checked Then


                ' The barcode type follows ComboBox1.Text. Column 0, the code, is the encoded
                ' value, and every image is disposed right after drawing.
                If ComboBox1.Text = "Code39" Then
                    Using bcImg As Image = ax.ReturnCodeBarCode39(Db1.Item(0, linea).Value, False)
                        ev.Graphics.DrawImage(bcImg, x + m, y, CInt(sizecodeW), CInt(sizecodeH))
                    End Using
                    y = y + sizecodeH
                ElseIf ComboBox1.Text = "Ean13" Then
                    ' EAN-13 is used only for a numeric code of at least 13 characters. A shorter
                    ' or non-numeric code falls back to Code 128.
                    If Not IsNumeric(Db1.Item(0, linea).Value) Or CStr(Db1.Item(0, linea).Value).Length < 13 Then
                        Using bcImg As Image = ax.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                            ev.Graphics.DrawImage(bcImg, x + m, y, CInt(sizecodeW), CInt(sizecodeH))
                        End Using
                        y = y + sizecodeH
                    Else
                        Using bcImg As Image = ax.ReturnCodeBarEan13(Db1.Item(0, linea).Value)
                            ev.Graphics.DrawImage(bcImg, x + m, y, CInt(sizecodeW), CInt(sizecodeH))
                        End Using
                        y = y + sizecodeH
                    End If
                ElseIf ComboBox1.Text = "Qr" Then

                    Using bcImg As Image = ax.ReturnCodeBarQR(Db1.Item(0, linea).Value)
                        ' The QR image is drawn square, using the barcode height for both sides.
                        ev.Graphics.DrawImage(bcImg, x + m, y, CInt(sizecodeH), CInt(sizecodeH))
                    End Using
                    y = y + sizecodeH
                Else
                    ' Any unrecognised type is written back as Code128 in the combo box. Later
                    ' labels then take the Code 128 branch directly.
                    ComboBox1.Text = "Code128"
                    Using bcImg As Image = ax.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                        ev.Graphics.DrawImage(bcImg, x + m, y, CInt(sizecodeW), CInt(sizecodeH))
                    End Using
                    y = y + sizecodeH
                End If

            End If


            ' A fresh builder is made for each label and cleared with Length = 0 before each text
            ' line.
            Dim chl As System.Text.StringBuilder
            chl = New System.Text.StringBuilder


            'El texto de la Etiqueta
            'Llegaron prendidos los Checks
            'primera linea
            Dim mediot As String
            Dim mediod As String
            Dim estilo As FontStyle
            ' lineaPrecio records which of the three lines carries the price, so that only that
            ' line is followed by the gross-price line.
            Dim lineaPrecio As Short
            If chkl1.CheckState = CheckState.Checked Then
                mediot = ""
                mediod = ""
                If txtli1.Text = "Codigo" Then
                    chl.Length = 0
                    chl.Append(Db1.Item(0, linea).Value)
                    estilo = FontStyle.Bold
                ElseIf txtli1.Text = "Descripción" Then
                    chl.Length = 0
                    ' Descriptions and references are cut to their first 30 characters to fit the
                    ' label.
                    chl.Append(Microsoft.VisualBasic.Left(Db1.Item(1, linea).Value, 30))
                    estilo = FontStyle.Regular
                ElseIf txtli1.Text = "Referencia" Then
                    chl.Length = 0
                    chl.Append("Ref: " & Microsoft.VisualBasic.Left(Db1.Item(4, linea).Value, 30))
                    estilo = FontStyle.Regular
                ElseIf txtli1.Text = "Precio" Then
                    chl.Length = 0
                    ' For the price choice, linea3 becomes the line text and linea1 is kept in
                    ' mediod, to be drawn right below.
                    chl.Append(linea3)
                    estilo = FontStyle.Bold
                    mediot = linea2
                    mediod = linea1
                    lineaPrecio = 1
                End If
                fontfor.Dispose()
                fontfor = New Font("Arial", NuLinea1.Value, estilo)
                Dim rec1 As New Rectangle(x, y, Vwidth - 10, fontfor.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(chl.ToString, fontfor, Brushes.Black, rec1, formatoTextoCentrado)
                y = y + fontfor.GetHeight(ev.Graphics)

                If lineaPrecio = 1 Then
                    ' The gross line is drawn only when it is not empty, that is, only in
                    ' tax-breakdown mode.
                    If mediod.Length > 0 Then
                        Dim mer As New Rectangle(x, y, Vwidth - 10, fontfor.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(mediod, fontfor, Brushes.Black, mer, formatoTextoCentrado)
                        y = y + fontfor.GetHeight(ev.Graphics)
                    End If

                End If

            End If
            'segunda linea
            If chkl2.CheckState = CheckState.Checked Then
                mediot = ""
                mediod = ""
                If txtli2.Text = "Codigo" Then
                    chl.Length = 0
                    chl.Append(Db1.Item(0, linea).Value)
                    estilo = FontStyle.Bold
                ElseIf txtli2.Text = "Descripción" Then
                    chl.Length = 0
                    chl.Append(Microsoft.VisualBasic.Left(Db1.Item(1, linea).Value, 30))
                    estilo = FontStyle.Regular
                ElseIf txtli2.Text = "Referencia" Then
                    chl.Length = 0
                    chl.Append("Ref: " & Microsoft.VisualBasic.Left(Db1.Item(4, linea).Value, 30))
                    estilo = FontStyle.Regular
                ElseIf txtli2.Text = "Precio" Then
                    chl.Length = 0
                    chl.Append(linea3)
                    estilo = FontStyle.Bold
                    mediot = linea2
                    mediod = linea1
                    lineaPrecio = 2
                End If
                fontfor.Dispose()
                fontfor = New Font("Arial", nu2.Value, estilo)
                Dim rec1 As New Rectangle(x, y, Vwidth - 10, fontfor.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(chl.ToString, fontfor, Brushes.Black, rec1, formatoTextoCentrado)
                y = y + fontfor.GetHeight(ev.Graphics)

                If lineaPrecio = 2 Then
                    If mediod.Length > 0 Then
                        Dim mer As New Rectangle(x, y, Vwidth - 10, fontfor.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(mediod, fontfor, Brushes.Black, mer, formatoTextoCentrado)
                        y = y + fontfor.GetHeight(ev.Graphics)
                    End If

                End If
            End If
            'tercera linea
            If chkl3.CheckState = CheckState.Checked Then
                mediot = ""
                mediod = ""
                If txtli3.Text = "Codigo" Then
                    chl.Length = 0
                    chl.Append(Db1.Item(0, linea).Value)
                    estilo = FontStyle.Bold
                ElseIf txtli3.Text = "Descripción" Then
                    chl.Length = 0
                    chl.Append(Microsoft.VisualBasic.Left(Db1.Item(1, linea).Value, 30))
                    estilo = FontStyle.Regular
                ElseIf txtli3.Text = "Referencia" Then
                    chl.Length = 0
                    chl.Append("Ref: " & Microsoft.VisualBasic.Left(Db1.Item(4, linea).Value, 30))
                    estilo = FontStyle.Regular

                ElseIf txtli3.Text = "Precio" Then
                    chl.Length = 0
                    chl.Append(linea3)
                    estilo = FontStyle.Bold
                    mediot = linea2
                    mediod = linea1
                    lineaPrecio = 3

                End If
                fontfor.Dispose()
                fontfor = New Font("Arial", nu3.Value, estilo)
                Dim rec1 As New Rectangle(x, y, Vwidth - 10, fontfor.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(chl.ToString, fontfor, Brushes.Black, rec1, formatoTextoCentrado)
                y = y + fontfor.GetHeight(ev.Graphics)

                If lineaPrecio = 3 Then
                    If mediod.Length > 0 Then
                        Dim mer As New Rectangle(x, y, Vwidth - 10, fontfor.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(mediod, fontfor, Brushes.Black, mer, formatoTextoCentrado)
                        y = y + fontfor.GetHeight(ev.Graphics)
                    End If

                End If

            End If

            ' Optional date line. It uses the first 10 characters of column 5, or the text of
            ' Main.LblFecaja when that cell is empty, and passes it through GetLaFechaAqui.
            If chkfecha.CheckState = CheckState.Checked Then
                fontfor.Dispose()
                fontfor = New Font("Arial", CInt(Val(NuFecha.Value)), FontStyle.Regular)
                Dim whichdate As String = ""
                If CStr(Db1.Item(5, linea).Value) <> "" Then
                    whichdate = Microsoft.VisualBasic.Left(Db1.Item(5, linea).Value, 10)
                Else
                    whichdate = Main.LblFecaja.Text
                End If
                chl.Length = 0
                chl.Append(GetLaFechaAqui(whichdate))
                Dim rec1 As New Rectangle(x, y, Vwidth - 10, fontfor.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(chl.ToString, fontfor, Brushes.Black, rec1, formatoTextoCentrado)
                y = y + fontfor.GetHeight(ev.Graphics)
            End If



            'Final del ciclo
            If PorActual >= Val(Db1.Item(3, linea).Value) - 1 Then
                linea = linea + 1
                PorActual = 0
            Else
                PorActual = PorActual + 1
            End If
            ' Both counters count labels. ItemsActuales is per page and ItemsImpresos is for the
            ' whole job.
            ItemsImpresos += 1
            ItemsActuales += 1

        Loop
        fontfor.Dispose()
        ' When the job total is reached, both counters are reset and printing stops. Otherwise
        ' only the page counter is reset, and another page is requested, which continues from the
        ' same linea and PorActual.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0
            y = 4
            x = 10
            ev.HasMorePages = False
        Else
            ItemsActuales = 0
            y = 4
            x = 10
            ev.HasMorePages = True
        End If
    End Sub


End Class
