' Prints a page of price labels side by side from the rows of grid db1. It is a PrintPage handler.
' For each label it reads one grid row and works out the net price, tax and total as the
' checkboxes select. It then stacks the optional parts down a column: company line, barcode, up to
' three chosen text lines, and a date. The form fields linea, PorActual, ItemsActuales and
' ItemsImpresos keep the current row, copy and label counts between calls, so each new page
' resumes where the last one stopped. HasMorePages stays True until maximoTotal labels have been
' printed.
Imports System.Drawing.Printing

Partial Public Class etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page holding up to maxItems labels, one per column. Vtop moves down as each part
    ''' of a label is drawn and goes back to 0 for the next column. Every text part is drawn in a
    ''' rectangle of width LeColumn minus LaRazon, centred with centeredFormat2, and moves Vtop down
    ''' by the height of the current font.
    ''' </summary>
    Private Sub TermMultiple(sender As Object, ev As PrintPageEventArgs)
        Dim Vtop As Integer = 0
        Dim Vleft As Integer = 0
        Dim centeredFormat As StringFormat = New StringFormat()
        Dim centeredFormat2 As StringFormat = New StringFormat(StringFormatFlags.NoClip)
        Dim centeredFormat3 As StringFormat = New StringFormat(StringFormatFlags.NoClip)
        ' font12 is replaced many times below. Each replacement disposes the old font first, and
        ' the last one is disposed at the end of the method.
        Dim font12 As Font = New Font("Arial", 8, FontStyle.Regular)
        centeredFormat.Alignment = StringAlignment.Far
        centeredFormat2.Alignment = StringAlignment.Center
        centeredFormat3.Alignment = StringAlignment.Near
        Vleft = 15
        Dim Vporciva As Double
        Dim Vdatos As String = txtprex.Text & " " & lblhidemoneda.Text
        ' Column width is the printable width divided by the labels per page, and LaRazon takes 3%
        ' of it as a margin. Example: Vwidth 600 and maxItems 3 give LeColumn 200 and LaRazon 6,
        ' so each text rectangle is 194 wide.
        Dim LeColumn As Integer = CInt(Vwidth / maxItems)
        Dim LaRazon As Integer = CInt((LeColumn / 100) * 3)
        ' The page ends when its row of columns is full or when the whole run has reached
        ' maximoTotal labels, whichever comes first.
        While ItemsActuales < maxItems And
            ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(db1.Item(3, linea).Value) < 1 : linea += 1 : Loop
            Dim ivax As String
            Dim precio As Double
            Dim pIva As Double
            Dim pTotal As Double
            Dim QT3 As String
            Dim QT7 As String
            Dim Vlineas As Integer
            Dim lae As Short


            ' The tax rate comes from matching the text in column 6 against tax names 1 to 3. Any
            ' other name gets rate 0. Name 0 is treated as exempt further down when tax display is
            ' on.
            If db1.Item(6, linea).Value = DevTaxNameSTR(1) Then
                Vporciva = Iva1
            ElseIf db1.Item(6, linea).Value = DevTaxNameSTR(2) Then
                Vporciva = Iva2
            ElseIf db1.Item(6, linea).Value = DevTaxNameSTR(3) Then
                Vporciva = Iva3
            Else
                Vporciva = 0
            End If

            ' QT7 is cleared for each label so the other-currency text from the previous label is
            ' not carried over.
            QT7 = ""

            ' With tax display on, Vdatos shows the net price with the rate and tax amount, and
            ' QT3 holds a second line with the total.
            If chkiva.CheckState = CheckState.Checked Then

                ' Exempt products show the grid price as both net and total, with zero tax.
                If db1.Item(6, linea).Value = DevTaxNameSTR(0) Then
                    ivax = "PRODUCTO (E) "
                    precio = CDbl(db1.Item(2, linea).Value)
                    pIva = 0.0R
                    pTotal = precio
                    Vdatos = txtprex.Text & " " & ivax
                Else

                    If yesIva Then
                        ' With yesIva the grid price already includes tax, so it is divided by 1
                        ' plus the rate. Example: rate 16 gives divisor 1.16. Price 116 gives net
                        ' 100, tax 16 and total 116.
                        precio = CDbl(My_Formati(CDbl(db1.Item(2, linea).Value) / (1 + Vporciva / 100), decTot, 0))
                        ' Formatting the rate as "00.00" and converting it back rounds it to two
                        ' decimals before it is applied. Example: 16 becomes 16.00, and net 100
                        ' then gives tax 16.
                        pIva = CDbl(My_Formati(precio * CDbl(Format(Vporciva, "00.00")) / 100, decTot, 0))
                        pTotal = CDbl(My_Formati(CDbl(db1.Item(2, linea).Value), decTot, 0))
                    Else
                        ' Without yesIva the grid price is already net, so tax is added on top.
                        ' Example: price 100 at rate 16 gives tax 16 and total 116.
                        precio = CDbl(My_Formati(CDbl(db1.Item(2, linea).Value), decTot, 0))
                        pIva = CDbl(My_Formati(precio * CDbl(Format(Vporciva, "00.00")) / 100, decTot, 0))
                        pTotal = CDbl(My_Formati(precio + pIva, decTot, 0))
                    End If


                    ' ivax is the tax caption followed by the rate, the currency label and the tax
                    ' amount. It is appended after the net price in Vdatos.
                    ivax = IVApais.ToString() & " " & Vporciva & "% " & lblhidemoneda.Text & pIva
                    Vdatos = txtprex.Text & " " & lblhidemoneda.Text & My_Formati(precio, decTot, 1) & " " & ivax
                End If
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    ' The other-currency amount appears only when the label currency equals Mone.
                    ' The total is converted using the exchange rate looked up for Monex1.
                    If lblmoneda.Text = Mone.ToString() Then
                        QT7 = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(pTotal, DevMonedaValorcambioInternaDBL(Monex1.ToString()))
                    End If
                End If
                ' QT3 carries the total with two decimals and thousands separators, plus any
                ' other-currency text. It is printed only beneath the line chosen as "Precio".
                QT3 = txtprex.Text & " " & lblhidemoneda.Text & " " & Format(pTotal, "#,##0.00") & QT7
            Else
                ' With tax display off, the grid price is shown as it stands, and QT3 is left
                ' empty so no total line follows the price.
                precio = CDbl(My_Formati(CDbl(db1.Item(2, linea).Value), decTot, 0))
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString() Then QT7 = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(precio, DevMonedaValorcambioInternaDBL(Monex1.ToString()))
                End If
                Vdatos = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(precio, decTot, 1) & QT7
                ivax = ""
                QT3 = ""
            End If


            ' The company name and tax id go on a 4-point line at the top of the label.
            If chkdatos.CheckState = CheckState.Checked Then
                font12.Dispose()
                font12 = New Font("Arial", 4, FontStyle.Regular)
                Dim rectF1 As Rectangle = New Rectangle(Vleft, Vtop, LeColumn - LaRazon, font12.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(NombreEmpresa.ToString() + " " + RifEmpresa.ToString(), font12, Brushes.Black, rectF1, centeredFormat2)
                Vtop = Vtop + CInt(font12.GetHeight(ev.Graphics))
            End If
            ' Barcode size follows the column width. The width is eight tenths of the column, the
            ' height is half of Vheigh, and the image is shifted right by a twentieth of the
            ' column. Example: column 200 gives width 160 and offset 10.
            Dim Vcodesize As Integer = CInt(LeColumn / 10)
            sizecodeW = CShort(Vcodesize * 8)
            sizecodeH = CShort(Vheigh / 2)
            Vcodesize = CInt(Vcodesize / 2)
            If chkbarra.CheckState = CheckState.Checked Then
                ' After the barcode, Vtop moves down by the image height minus 2 for Code39 and
                ' minus 10 for the other symbologies.
                If ComboBox1.Text = "Code39" Then
                    Dim x As New Code39()
                    Using img As Image = x.Generate(CStr(db1.Item(0, linea).Value))
                        ev.Graphics.DrawImage(img, Vleft + Vcodesize, Vtop, sizecodeW, sizecodeH)
                    End Using
                    Vtop = Vtop + (sizecodeH - 2)
                ElseIf ComboBox1.Text = "Ean13" Then
                    ' EAN-13 is used only when the code is numeric and at least 13 characters
                    ' long. Any other code falls back to Code 128 set B.
                    If Not IsNumeric(db1.Item(0, linea).Value) Or CStr(db1.Item(0, linea).Value).Length < 13 Then
                        Dim x As New Code128_CharacterSetB()
                        Using img As Image = x.Generate(CStr(db1.Item(0, linea).Value), True)
                            ev.Graphics.DrawImage(img, Vleft + Vcodesize, Vtop, sizecodeW, sizecodeH)
                        End Using
                        Vtop = Vtop + (sizecodeH - 10)
                    Else
                        Dim x As New EAN13()
                        Using img As Image = x.Generate(CStr(db1.Item(0, linea).Value))
                            ev.Graphics.DrawImage(img, Vleft + Vcodesize, Vtop, sizecodeW, sizecodeH)
                        End Using
                        Vtop = Vtop + (sizecodeH - 10)
                    End If
                Else
                    ' Any choice other than Code39 or Ean13 is shown as "Code128" in the combo box
                    ' and printed with Code 128 set B.
                    ComboBox1.Text = "Code128"
                    Dim x As New Code128_CharacterSetB()
                    Using img As Image = x.Generate(CStr(db1.Item(0, linea).Value), True)
                        ev.Graphics.DrawImage(img, Vleft + Vcodesize, Vtop, sizecodeW, sizecodeH)
                    End Using
                    Vtop = Vtop + (sizecodeH - 10)
                End If
            End If
            ' A single builder is reused for every text part, and setting Length to 0 empties it
            ' before each new content.
            Dim QT As New System.Text.StringBuilder()
            ' Each of the three optional lines chooses its content by matching the caption in its
            ' text box: code, description, reference or price.
            If chkl1.CheckState = CheckState.Checked Then
                Dim Vivax1 As String = ""
                Dim Verq3 As String = ""
                If txtli1.Text = "Codigo" Then
                    QT.Length = 0
                    QT.Append(db1.Item(0, linea).Value)
                    lae = 0
                    Vlineas = 1
                ElseIf txtli1.Text = "Descripción" Then
                    QT.Length = 0
                    ' Descriptions and references are cut to their first 30 characters so they fit
                    ' the label width.
                    QT.Append(Microsoft.VisualBasic.Left(CStr(db1.Item(1, linea).Value), 30))
                    lae = 0
                    Vlineas = 1
                ElseIf txtli1.Text = "Referencia" Then
                    QT.Length = 0
                    QT.Append("Ref: " & Microsoft.VisualBasic.Left(CStr(db1.Item(4, linea).Value), 30))
                    lae = 0
                    Vlineas = 1
                ElseIf txtli1.Text = "Precio" Then
                    QT.Length = 0
                    QT.Append(Vdatos)
                    Vivax1 = ivax
                    Verq3 = QT3
                    ' lae records that this line holds the price, which tells the code below to
                    ' draw the QT3 total line under it.
                    lae = 1
                    Vlineas = 1
                End If
                font12.Dispose()
                ' Each line takes its own bold font size from its numeric control: nu1, nu2 or
                ' nu3.
                font12 = New Font("Arial", CSng(nu1.Value), FontStyle.Bold)
                Dim rectF1 As Rectangle = New Rectangle(Vleft, Vtop, LeColumn - LaRazon, font12.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(QT.ToString(), font12, Brushes.Black, rectF1, centeredFormat2)
                Vtop = Vtop + CInt(font12.GetHeight(ev.Graphics))
                If lae = 1 Then
                    ' The total line is drawn only when QT3 has text, which happens only when tax
                    ' display is on.
                    If LCase(Verq3).Length > 0 Then
                        Dim rectF6 As Rectangle = New Rectangle(Vleft, Vtop, LeColumn - LaRazon, font12.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(Verq3, font12, Brushes.Black, rectF6, centeredFormat2)
                        Vtop = Vtop + CInt(font12.GetHeight(ev.Graphics))
                    End If
                End If
            End If
            ' The second line works like the first, using txtli2 and nu2, and lae 2 marks it as
            ' the price line.
            If chkl2.CheckState = CheckState.Checked Then
                Dim Vivax2 As String = ""
                Dim Verq3 As String = ""
                If txtli2.Text = "Codigo" Then
                    QT.Length = 0
                    QT.Append(db1.Item(0, linea).Value)
                    lae = 0
                    Vlineas = 1
                ElseIf txtli2.Text = "Descripción" Then
                    QT.Length = 0
                    QT.Append(Microsoft.VisualBasic.Left(CStr(db1.Item(1, linea).Value), 30))
                    lae = 0
                    Vlineas = 1
                ElseIf txtli2.Text = "Referencia" Then
                    QT.Length = 0
                    QT.Append("Ref: " & Microsoft.VisualBasic.Left(CStr(db1.Item(4, linea).Value), 30))
                    lae = 0
                    Vlineas = 1
                ElseIf txtli2.Text = "Precio" Then
                    QT.Length = 0
                    QT.Append(Vdatos)
                    Vivax2 = ivax
                    Verq3 = QT3
                    lae = 2
                    Vlineas = 1
                End If
                font12.Dispose()
                font12 = New Font("Arial", CSng(nu2.Value), FontStyle.Bold)
                Dim rectF2 As Rectangle = New Rectangle(Vleft, Vtop, LeColumn - LaRazon, font12.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(QT.ToString(), font12, Brushes.Black, rectF2, centeredFormat2)
                Vtop = Vtop + CInt(font12.GetHeight(ev.Graphics))
                If lae = 2 Then
                    If LCase(Verq3).Length > 0 Then
                        Dim rectF6 As Rectangle = New Rectangle(Vleft, Vtop, LeColumn - LaRazon, font12.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(Verq3, font12, Brushes.Black, rectF6, centeredFormat2)
                        Vtop = Vtop + CInt(font12.GetHeight(ev.Graphics))
                    End If
                End If
            End If
            ' The third line works the same way, using txtli3 and nu3, and lae 3 marks it as the
            ' price line.
            If chkl3.CheckState = CheckState.Checked Then
                Dim Vivax3 As String = ""
                Dim Verq3 As String = ""
                If txtli3.Text = "Codigo" Then
                    QT.Length = 0
                    QT.Append(db1.Item(0, linea).Value)
                    lae = 0
                    Vlineas = 1
                ElseIf txtli3.Text = "Descripción" Then
                    QT.Length = 0
                    QT.Append(Microsoft.VisualBasic.Left(CStr(db1.Item(1, linea).Value), 30))
                    lae = 0
                    Vlineas = 1
                ElseIf txtli3.Text = "Referencia" Then
                    QT.Length = 0
                    QT.Append("Ref: " & Microsoft.VisualBasic.Left(CStr(db1.Item(4, linea).Value), 30))
                    lae = 0
                    Vlineas = 1
                ElseIf txtli3.Text = "Precio" Then
                    QT.Length = 0
                    QT.Append(Vdatos)
                    Vivax3 = ivax
                    Verq3 = QT3
                    lae = 3
                    Vlineas = 1
                End If
                font12.Dispose()
                font12 = New Font("Arial", CSng(nu3.Value), FontStyle.Bold)
                Dim rectF1 As Rectangle = New Rectangle(Vleft, Vtop, LeColumn - LaRazon, font12.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(QT.ToString(), font12, Brushes.Black, rectF1, centeredFormat2)
                Vtop = Vtop + CInt(font12.GetHeight(ev.Graphics))
                If lae = 3 Then
                    If LCase(Verq3).Length > 0 Then
                        Dim rectF6 As Rectangle = New Rectangle(Vleft, Vtop, LeColumn - LaRazon, font12.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(Verq3, font12, Brushes.Black, rectF6, centeredFormat2)
                        Vtop = Vtop + CInt(font12.GetHeight(ev.Graphics))
                    End If
                End If
            End If
            If chkfecha.CheckState = CheckState.Checked Then
                font12.Dispose()
                font12 = New Font("Arial", 5, FontStyle.Regular)
                Dim Vlafechaentermini As String = ""
                ' The date is the first 10 characters of column 5. When that cell is empty, the
                ' date shown on the main form is used. In both cases GetLaFechaAqui formats it.
                If CStr(db1.Item(5, linea).Value) <> "" Then
                    Vlafechaentermini = Microsoft.VisualBasic.Left(CStr(db1.Item(5, linea).Value), 10)
                Else
                    Vlafechaentermini = Main.LblFecaja.Text
                End If
                QT.Length = 0
                QT.Append(GetLaFechaAqui(Vlafechaentermini))
                Dim rectF1 As Rectangle = New Rectangle(Vleft, Vtop, LeColumn - LaRazon, font12.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(QT.ToString(), font12, Brushes.Black, rectF1, centeredFormat2)
                Vtop = Vtop + CInt(font12.GetHeight(ev.Graphics))
            End If
            ' Column 3 gives the number of copies of each row, and PorActual counts the copies
            ' already printed. Example: with 3 copies, PorActual goes 0 to 1 to 2, and at 2 the
            ' code moves to the next row and resets PorActual, which makes three labels.
            If PorActual >= Val(db1.Item(3, linea).Value) - 1 Then
                linea += 1
                PorActual = 0
            Else
                PorActual += 1
            End If
            If ItemsActuales < maxItems Then
                ' The next column starts one column width plus 15 to the right, back at the top.
                Vleft += CInt(LeColumn + 15)
                Vtop = 0
            End If
            ItemsImpresos += 1
            ItemsActuales += 1
        End While
        ' When the run is complete, both counters are reset so the next print job starts from
        ' zero, and no further page is requested. Otherwise only the per-page column count is
        ' reset, and another page is requested, continuing from linea.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0
            Vtop = 4
            Vleft = 15
            ev.HasMorePages = False
        Else
            ItemsActuales = 0
            Vtop = 4
            Vleft = 15
            ev.HasMorePages = True
        End If
        font12.Dispose()

    End Sub
End Class
