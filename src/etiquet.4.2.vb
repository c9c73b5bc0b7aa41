' Prints product labels from the rows of the grid db1 as a PrintPage handler, drawing one bordered
' label for each requested copy of a row. For each label it picks the row's tax rate and builds
' the price strings, with or without tax and optionally in a second currency. It then stacks a
' logo, company data, a barcode, a date and up to three user-chosen text lines down the label,
' tracking the vertical offset in linespace. The counters linea, PorActual, ItemsActuales and
' ItemsImpresos are not declared in the method, so they carry the current row, copy and label
' counts from one page call to the next, and each page resumes where the previous one stopped.
Imports System.Drawing.Printing

Partial Public Class etiquet
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Draws labels until either the per-page limit maxItems or the job limit maximoTotal is
    ''' reached, then sets HasMorePages so printing either continues with a new page or ends.
    ''' </summary>
    Private Sub rs5(sender As Object, ev As PrintPageEventArgs)

        Dim x As Double
        ' These hold the top-left corner of the current label; leftmargin stays at 30 while
        ' topmargin moves down by 530 for each label.
        Dim leftmargin As Integer = 30
        Dim topmargin As Integer = 50

        Dim InfoAquiDos2 As New StringFormat()
        Dim rsLeft As New StringFormat(StringFormatFlags.NoClip)
        Dim rsright As New StringFormat(StringFormatFlags.NoClip)

        Dim Courier8 As New Font("Arial", 8, FontStyle.Regular)

        ' Vertical offset inside the current label; it starts at 0 and is reset after each label,
        ' so every label lays out from its own top.
        Dim linespace As Integer
        Dim altoDatos As Integer
        Dim precioRefe As Double
        Dim preciobs As Double
        Dim preciosindivabs As Double
        Dim preciosivabs As String
        Dim otracoinbs As String
        Dim referenciaPrecio As String
        Dim cadenaExtraDos As String
        Dim TextAquiCuatro As New System.Text.StringBuilder()
        Dim negrita As System.Drawing.FontStyle

        ' rsLeft centres text, while rsright aligns it to the near (left) side.
        InfoAquiDos2.Alignment = StringAlignment.Far
        rsLeft.Alignment = StringAlignment.Center
        rsright.Alignment = StringAlignment.Near

        Dim LaReferencia As String = txtprex.Text & " " & lblhidemoneda.Text

        Dim styleLety As Short = 0

        ' ItemsActuales counts labels on this page, and ItemsImpresos counts labels across the
        ' whole job.
        While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(db1.Item(3, linea).Value) < 1 : linea += 1 : Loop

            ev.Graphics.DrawRectangle(Pens.Gray, leftmargin, topmargin - 5, Vwidth, Vheigh)

            ' Column 6 holds the tax name: names 1 to 3 map to the rates Iva1 to Iva3, and any
            ' other name, including the exempt name 0, gives rate 0.
            If db1.Item(6, linea).Value = DevTaxNameSTR(1) Then
                x = Iva1
            ElseIf db1.Item(6, linea).Value = DevTaxNameSTR(2) Then
                x = Iva2
            ElseIf db1.Item(6, linea).Value = DevTaxNameSTR(3) Then
                x = Iva3
            Else
                x = 0
            End If

            If chkiva.CheckState = CheckState.Checked Then
                ' Exempt items print the grid price unchanged, with an (E) marker and no tax
                ' amount.
                If db1.Item(6, linea).Value = DevTaxNameSTR(0) Then
                    preciosivabs = "(E)"
                    precioRefe = db1.Item(2, linea).Value
                    preciosindivabs = 0
                    preciobs = precioRefe
                    otracoinbs = lblhidemoneda.Text & " " & My_Formati(precioRefe, decTot, 1)
                Else
                    If yesIva = True Then
                        ' Divides by 1 plus the rate, so a price of 116 at 16 splits into 100
                        ' plus 16 tax.
                        precioRefe = My_Formati(CDbl(db1.Item(2, linea).Value) / (1 + x / 100), decTot, 0)
                        preciosindivabs = My_Formati(precioRefe * Format(x, "00.00") / 100, decTot, 0)
                        preciobs = My_Formati(db1.Item(2, linea).Value, decTot, 0)
                    Else
                        ' Here the grid price is taken as pre-tax and tax is added on top: 100 at
                        ' 16 gives 16 tax and a total of 116.
                        precioRefe = My_Formati(db1.Item(2, linea).Value, decTot, 0)
                        preciosindivabs = My_Formati(precioRefe * Format(x, "00.00") / 100, decTot, 0)
                        preciobs = My_Formati(precioRefe + preciosindivabs, decTot, 0)
                    End If

                    ' The tax line shows the tax name, the rate as for example 16.00%, the
                    ' currency and the tax amount.
                    preciosivabs = " " & IVApais.ToString & " " & Format(x, "0.00") & "% " & lblhidemoneda.Text & " " & (preciosindivabs)
                    otracoinbs = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(precioRefe, decTot, 1)
                End If

                ' The with-tax line is the currency reference followed by the total price
                ' preciobs.
                referenciaPrecio = LaReferencia & " " & My_Formati(preciobs, decTot, 1)

                cadenaExtraDos = ""

                ' A second-currency price is added only when the shown currency equals Mone; the
                ' taxed total is converted with the value DevMonedaValorcambioInternaDBL returns
                ' for Monex1.
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        cadenaExtraDos = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(preciobs, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If

            Else
                ' Without the tax option, only the grid price is shown, and the tax and with-tax
                ' lines stay empty, so the Precio block prints just its main line plus any second
                ' currency.
                precioRefe = My_Formati(db1.Item(2, linea).Value, decTot, 0)
                otracoinbs = LaReferencia & " " & My_Formati(precioRefe, decTot, 1)

                preciosivabs = ""
                referenciaPrecio = ""

                cadenaExtraDos = ""
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        cadenaExtraDos = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(precioRefe, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
            End If

            Dim incrementX As Integer = 0

            ' The logo is optional; when the file exists, it takes a 100 by 100 box and shifts the
            ' company data, barcode and date 130 pixels to the right.
            If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.jpg") Then
                Using logo As Image = Image.FromFile(RutaMain.ToString & EmpFolder & "Servicios\logo.jpg")
                    ev.Graphics.DrawImage(logo, leftmargin + 10, topmargin + (linespace + 5), 100, 100)
                End Using
                incrementX = 130
            End If

            ' Box height for the company line, equal to two lines of the 8-point font.
            altoDatos = Courier8.GetHeight(ev.Graphics) * 2

            If chkdatos.CheckState = CheckState.Checked Then

                Dim ItemCuatro As Rectangle = New Rectangle(leftmargin + incrementX, topmargin + (linespace + 5), Vwidth - 10, altoDatos)
                ' Each font swap disposes the previous font first; the last font is disposed after
                ' the loop.
                Courier8.Dispose()
                Courier8 = New Font("Arial", 10, FontStyle.Regular)

                ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, Courier8, System.Drawing.Brushes.Black, ItemCuatro, rsright)

                linespace = linespace + (Courier8.GetHeight(ev.Graphics) * 2)
            End If

            'dibujar codigo de barra
            sizecodeW = 140
            sizecodeH = 50

            ' Column 0, the product code, is encoded. The Ean13 choice uses EAN13 only for numeric
            ' codes of at least 13 characters, and shorter or non-numeric codes fall back to
            ' Code128 set B. Any unknown choice is reset to Code128 in the combo box.
            If chkbarra.CheckState = CheckState.Checked Then
                If ComboBox1.Text = "Code39" Then
                    Dim generatedBarCode As Code39 = New Code39()
                    Using barImg As Image = generatedBarCode.Generate(db1.Item(0, linea).Value)
                        ev.Graphics.DrawImage(barImg, leftmargin + incrementX, topmargin + (linespace + 5), sizecodeW, sizecodeH)
                    End Using
                ElseIf ComboBox1.Text = "Ean13" Then
                    If IsNumeric(db1.Item(0, linea).Value) = False Or CStr(db1.Item(0, linea).Value).Length < 13 Then
                        Dim generatedBarCode As Code128_CharacterSetB = New Code128_CharacterSetB()
                        Using barImg As Image = generatedBarCode.Generate(db1.Item(0, linea).Value, True)
                            ev.Graphics.DrawImage(barImg, leftmargin + incrementX, topmargin + (linespace + 5), sizecodeW, sizecodeH)
                        End Using
                    Else
                        Dim generatedBarCode As EAN13 = New EAN13()
                        Using barImg As Image = generatedBarCode.Generate(db1.Item(0, linea).Value)
                            ev.Graphics.DrawImage(barImg, leftmargin + incrementX, topmargin + (linespace + 5), sizecodeW, sizecodeH)
                        End Using
                    End If
                Else
                    ComboBox1.Text = "Code128"
                    Dim generatedBarCode As Code128_CharacterSetB = New Code128_CharacterSetB()
                    Using barImg As Image = generatedBarCode.Generate(db1.Item(0, linea).Value, True)
                        ev.Graphics.DrawImage(barImg, leftmargin + incrementX, topmargin + (linespace + 5), sizecodeW, sizecodeH)
                    End Using
                End If
            Else
                ' With no barcode, the offset jumps past the logo's 100-pixel box so the text
                ' lines are not drawn over it.
                If incrementX > 0 Then linespace = linespace + 110
            End If


            TextAquiCuatro = New System.Text.StringBuilder()
            If chkfecha.CheckState = CheckState.Checked Then
                Courier8.Dispose()
                Courier8 = New Font("Arial", 14, FontStyle.Bold)
                Dim fecha As String
                fecha = ""
                ' Column 5 supplies the date, cut to its first 10 characters; when it is empty,
                ' the date shown on Main.LblFecaja is used instead.
                If CStr(db1.Item(5, linea).Value) <> "" Then
                    fecha = Microsoft.VisualBasic.Left(db1.Item(5, linea).Value, 10)
                Else
                    fecha = Main.LblFecaja.Text
                End If

                TextAquiCuatro.Length = 0
                TextAquiCuatro.Append(GetLaFechaAqui(fecha))
                ' The date sits to the right of the barcode; with a logo, that is 30 + 130 + 140 +
                ' 20 = 320.
                Dim xposFec As Integer = leftmargin + incrementX + sizecodeW + 20
                Dim ItemCuatro As Rectangle = New Rectangle(xposFec, topmargin + linespace + 20, Vwidth - xposFec, Courier8.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(TextAquiCuatro.ToString, Courier8, System.Drawing.Brushes.Black, ItemCuatro, rsright)
                linespace = linespace + Courier8.GetHeight(ev.Graphics)
            End If

            ' Leaves a gap of two lines in the current font before the text lines.
            linespace = linespace + (Courier8.GetHeight(ev.Graphics) * 2)


            ' The arrays have four slots, but only the first three are filled; an unset slot is
            ' Nothing, which compares equal to an empty string and is skipped by the loop.
            Dim etiq(3) As String
            Dim tamsli(3) As Integer

            If chkl1.CheckState = CheckState.Checked Then
                etiq(0) = txtli1.Text
                tamsli(0) = Convert.ToInt32(nu1.Value)
            End If

            If chkl2.CheckState = CheckState.Checked Then
                etiq(1) = txtli2.Text
                tamsli(1) = Convert.ToInt32(nu2.Value)
            End If

            If chkl3.CheckState = CheckState.Checked Then
                etiq(2) = txtli3.Text
                tamsli(2) = Convert.ToInt32(nu3.Value)
            End If

            Dim precioSivagoldbs As String
            Dim precioConivagoldbs As String
            Dim otracodbs As String

            For icx As Integer = 0 To UBound(etiq)
                If etiq(icx) <> "" Then

                    precioSivagoldbs = ""
                    precioConivagoldbs = ""
                    otracodbs = ""

                    ' The chosen line type sets the text and the weight. Precio also passes on the
                    ' tax, with-tax and second-currency strings; these are cleared for every other
                    ' line, so they print only under the price.
                    If etiq(icx) = "Codigo" Then
                        TextAquiCuatro.Length = 0
                        TextAquiCuatro.Append("Código: " & db1.Item(0, linea).Value)
                        negrita = FontStyle.Bold
                    ElseIf etiq(icx) = "Descripción" Then
                        TextAquiCuatro.Length = 0
                        TextAquiCuatro.Append(db1.Item(1, linea).Value)
                        negrita = FontStyle.Regular
                    ElseIf etiq(icx) = "Referencia" Then
                        TextAquiCuatro.Length = 0
                        TextAquiCuatro.Append("Ref: " & Microsoft.VisualBasic.Left(db1.Item(4, linea).Value, 30))
                        negrita = FontStyle.Regular
                    ElseIf etiq(icx) = "Precio" Then
                        TextAquiCuatro.Length = 0
                        TextAquiCuatro.Append(otracoinbs)
                        negrita = FontStyle.Bold

                        precioSivagoldbs = preciosivabs
                        precioConivagoldbs = referenciaPrecio
                        otracodbs = cadenaExtraDos

                        styleLety = 1

                    End If

                    Courier8.Dispose()
                    ' Each line uses its own size from nu1 to nu3 together with the weight chosen
                    ' above.
                    Courier8 = New Font("Arial", tamsli(icx), negrita)

                    Dim ItemCuatro As Rectangle = New Rectangle(leftmargin, topmargin + linespace, Vwidth - 10, Courier8.GetHeight(ev.Graphics))

                    ev.Graphics.DrawString(TextAquiCuatro.ToString, Courier8, System.Drawing.Brushes.Black, ItemCuatro, rsLeft)

                    linespace = linespace + Courier8.GetHeight(ev.Graphics)

                    ' The extra price lines are stacked under the main price in the same font, and
                    ' only the non-empty ones advance the offset.
                    If styleLety = 1 Then
                        If precioSivagoldbs.Length > 0 Then
                            Dim ItemCuatroY As Rectangle = New Rectangle(leftmargin, topmargin + linespace, Vwidth - 10, Courier8.GetHeight(ev.Graphics))

                            ev.Graphics.DrawString(precioSivagoldbs, Courier8, System.Drawing.Brushes.Black, ItemCuatroY, rsLeft)
                            linespace = linespace + Courier8.GetHeight(ev.Graphics)
                        End If

                        If precioConivagoldbs.Length > 0 Then
                            Dim ItemCuatroY As Rectangle = New Rectangle(leftmargin, topmargin + linespace, Vwidth - 10, Courier8.GetHeight(ev.Graphics))
                            ev.Graphics.DrawString(precioConivagoldbs, Courier8, System.Drawing.Brushes.Black, ItemCuatroY, rsLeft)
                            linespace = linespace + Courier8.GetHeight(ev.Graphics)
                        End If

                        If otracodbs.Length > 0 Then
                            Dim ItemCuatroY As Rectangle = New Rectangle(leftmargin, topmargin + linespace, Vwidth - 10, Courier8.GetHeight(ev.Graphics))

                            ev.Graphics.DrawString(otracodbs, Courier8, System.Drawing.Brushes.Black, ItemCuatroY, rsLeft)
                            linespace = linespace + Courier8.GetHeight(ev.Graphics)
                        End If

                    End If

                End If
            Next

            ' Reset so the next label lays out from its own top.
            linespace = 0


            ' Column 3 is the copy count: a row is printed that many times before moving to the
            ' next.
            If (PorActual = (Val(db1.Item(3, linea).Value) - 1)) Then
                ' With a count of 3, PorActual runs 0, 1, 2; at 2 the row advances and the copy
                ' counter restarts.
                linea = linea + 1
                PorActual = 0
            Else
                PorActual = PorActual + 1
            End If

            ' leftmargin is always 30 at this point, so each label is placed below the previous
            ' one, 530 pixels further down.
            If leftmargin >= 30 Then
                topmargin = topmargin + 530
                leftmargin = 30
            Else
                leftmargin = 30
            End If

            ItemsImpresos = ItemsImpresos + 1
            ItemsActuales = ItemsActuales + 1
        End While
        Courier8.Dispose()

        ' On reaching maximoTotal, all counters and margins reset and printing stops. Otherwise
        ' only the per-page count resets and another page is requested, while ItemsImpresos keeps
        ' the running total.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0
            topmargin = 50
            leftmargin = 30
            ev.HasMorePages = False

        Else
            topmargin = topmargin + 20
            ItemsActuales = 0
            topmargin = 50
            leftmargin = 30
            ev.HasMorePages = True

        End If

    End Sub

End Class
