' Draws one printed page of product labels from the rows of the grid Db1, one label per requested
' copy of each row. Each pass of the loop picks the row at linea and builds the price text, with
' or without tax and optionally in a second currency. It then draws, inside a gray box, an
' optional logo, company line, barcode, date and up to three chosen text lines. linea, PorActual,
' ItemsImpresos and ItemsActuales live outside the method, so they carry the position from one
' page to the next. HasMorePages stays True until ItemsImpresos reaches maximoTotal, and then the
' counters are reset.
Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    Private Sub Rs5(sender As Object, ev As Printing.PrintPageEventArgs)
        ' Left stays at 30 for every label. Top starts at 50 and moves down 530 for each label
        ' drawn.
        Dim Left As Integer = 30 : Dim Top As Integer = 50
        Dim sf1 As New StringFormat
        Dim sf2 As New StringFormat(StringFormatFlags.NoClip)
        Dim sf3 As New StringFormat(StringFormatFlags.NoClip)
        'configura el texto
        Dim Font0 As New Font("Arial", 08, FontStyle.Regular)
        'configura los alineamiento (Far, Near, Center)
        sf1.Alignment = StringAlignment.Far
        sf2.Alignment = StringAlignment.Center
        sf3.Alignment = StringAlignment.Near
        Dim iva As Double
        ' The price caption followed by the currency label. It starts the plain price line when
        ' tax is off, and the with-tax total line when tax is on.
        Dim m As String = txtprex.Text & " " & lblhidemoneda.Text ' Con precio --M
        Dim PosY As Integer

        Dim j As Integer
        Dim precio As Double
        Dim preciosiniva As Double
        Dim preciociniva As Double
        Dim ivas As String
        Dim tm As String
        Dim tm1 As String
        Dim tm2 As String
        Dim img As Integer
        Dim TheSize As Integer
        Dim stx As System.Text.StringBuilder
        Dim Fstyle As FontStyle
        Dim j2 As Short
        ' Stops when this page holds maxItems labels or the whole run has reached maximoTotal.
        Do While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(Db1.Item(3, linea).Value) < 1 : linea += 1 : Loop
            ' The box starts 5 above Top and is Vwidth by Vheigh, the same size for every label.
            ev.Graphics.DrawRectangle(Pens.Gray, Left, Top - 5, Vwidth, Vheigh)
            'Verif iva
            If (Db1.Item(6, linea).Value = ModMain.DevTaxNameSTR(1)) Then
                iva = ModMain.Iva1
            ElseIf (Db1.Item(6, linea).Value = ModMain.DevTaxNameSTR(2)) Then
                iva = ModMain.Iva2
            ElseIf (Db1.Item(6, linea).Value = ModMain.DevTaxNameSTR(3)) Then
                iva = ModMain.Iva3
            Else
                iva = 0
            End If

            ' inicio imprimir iva
            If (chkiva.CheckState = CheckState.Checked) Then
                ' Tax name 0 marks an exempt item. It prints "(E)", shows the stored price
                ' unchanged, and adds no tax.
                If (Db1.Item(6, linea).Value = ModMain.DevTaxNameSTR(0)) Then
                    ivas = "(E)"
                    precio = Db1.Item(2, linea).Value : preciosiniva = 0 : preciociniva = precio
                    tm = lblhidemoneda.Text & " " & My_Formati(precio, ModMain.decTot, 1)
                Else
                    If (ModMain.yesIva = True) Then
                        ' When prices already include tax, the rate becomes a divisor by putting
                        ' "1." before its digits. 16 formats as "16.00" or "16,00", the separator is
                        ' dropped, and Val reads 1.16, so a stored 116 becomes 100.
                        precio = ModMain.My_Formati(CDbl(Db1.Item(2, linea).Value) / Val("1." & Replace(Replace(Format(iva, "00.00"), ",", ""), ".", "")), ModMain.decTot, 0)
                        ' The tax amount is the pre-tax price times the rate over 100, so 100 at
                        ' 16 gives 16. Format returns text here, which the multiplication converts
                        ' back to a number.
                        preciosiniva = ModMain.My_Formati(precio * Format(CDbl(iva), "00.00") / 100, ModMain.decTot, 0)
                        preciociniva = ModMain.My_Formati(CDbl(Db1.Item(2, linea).Value), ModMain.decTot, 0)
                    Else
                        ' Here stored prices exclude tax, so the total is base plus tax, for
                        ' example 100 + 16 = 116.
                        precio = ModMain.My_Formati(Db1.Item(2, linea).Value, ModMain.decTot, 0)
                        preciosiniva = ModMain.My_Formati(precio * Format(CDbl(iva), "00.00") / 100, ModMain.decTot, 0)
                        preciociniva = ModMain.My_Formati(precio + preciosiniva, ModMain.decTot, 0)


                    End If

                    ' The tax line shows the tax label, the rate with two decimals, and the tax
                    ' amount in the current currency.
                    ivas = " " & ModMain.IVApais.ToString() & " " & Format(iva, "0.00") & "% " & lblhidemoneda.Text & " " & preciosiniva
                    tm = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(precio, ModMain.decTot, 1)
                End If
                ' The total line always shows the price with tax, whatever branch set
                ' preciociniva.
                tm1 = m & " " & My_Formati(preciociniva, ModMain.decTot, 1)
                tm2 = ""
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    ' The second-currency line appears only when the selected currency equals
                    ' ModMain.Mone. It converts the with-tax total using the exchange value for
                    ' Monex1.
                    If lblmoneda.Text = ModMain.Mone.ToString Then
                        tm2 = txtnameotrmone.Text & " " & ModMain.PriceInDifMoneyDownS(preciociniva, ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex1.ToString))
                    End If
                End If
            Else
                ' With the tax option off, only the stored price is printed. The tax and total
                ' lines stay empty, and any second-currency line uses the plain price.
                precio = ModMain.My_Formati(Db1.Item(2, linea).Value, ModMain.decTot, 0)
                tm = m & " " & My_Formati(precio, ModMain.decTot, 1)
                ivas = ""
                tm1 = ""
                tm2 = ""
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = ModMain.Mone.ToString Then
                        tm2 = txtnameotrmone.Text & " " & ModMain.PriceInDifMoneyDownS(CDbl(precio), ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex1.ToString))
                    End If
                End If
            End If

            'fin imprimir iva

            img = 0
            ' When a logo is drawn, img shifts the company line, barcode and date 130 to the
            ' right.
            If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") Then
                Using logo As Image = Image.FromFile(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
                    ev.Graphics.DrawImage(logo, Left + 10, Top + (PosY + 5), 100, 100)
                End Using
                img = 130
            End If
            ' Twice the line height of the 8-point font, measured before Font0 may be replaced
            ' below.
            TheSize = CInt(Font0.GetHeight(ev.Graphics) * 2) ' calculo automatico
            If chkdatos.CheckState = CheckState.Checked Then
                Font0.Dispose()
                Font0 = New Font("Arial", CInt(Val(NuDatosEmpresa.Value)), FontStyle.Regular)
                Dim rec0 As New Rectangle(Left + img, Top + (PosY + 5), Vwidth - 10, TheSize)
                ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, Font0, Brushes.Black, rec0, sf3)
                ' Moves down two lines of the company font, so the barcode starts below the
                ' company name.
                PosY = CInt(PosY + Font0.GetHeight(ev.Graphics) * 2)
            End If

            ' The barcode area is 140 by 50. The date position below also uses this width.
            sizecodeW = 140
            sizecodeH = 50
            If chkbarra.CheckState = CheckState.Checked Then
                If ComboBox1.Text = "Code39" Then
                    Using bcImg As Image = ax.ReturnCodeBarCode39(Db1.Item(0, linea).Value, False)
                        ev.Graphics.DrawImage(bcImg, Left + img, Top + (PosY + 5), sizecodeW, sizecodeH)
                    End Using
                ElseIf ComboBox1.Text = "Ean13" Then
                    ' EAN-13 is used only for numeric codes of at least 13 characters. Any other
                    ' code falls back to Code128.
                    If Not IsNumeric(Db1.Item(0, linea).Value) Or CStr(Db1.Item(0, linea).Value).Length < 13 Then
                        Using bcImg As Image = ax.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                            ev.Graphics.DrawImage(bcImg, Left + img, Top + (PosY + 5), sizecodeW, sizecodeH)
                        End Using
                    Else
                        Using bcImg As Image = ax.ReturnCodeBarEan13(Db1.Item(0, linea).Value)
                            ev.Graphics.DrawImage(bcImg, Left + img, Top + (PosY + 5), sizecodeW, sizecodeH)
                        End Using
                    End If
                ElseIf ComboBox1.Text = "Qr" Then
                    Using bcImg As Image = ax.ReturnCodeBarQR(Db1.Item(0, linea).Value)
                        ' The QR code is drawn as a 50 by 50 square without the 5-point offset,
                        ' and it is the only barcode that moves PosY down by its height.
                        ev.Graphics.DrawImage(bcImg, Left + img, Top + (PosY), sizecodeH, sizecodeH)
                    End Using
                    PosY = PosY + sizecodeH
                Else
                    ' Any other combo text is written back to the form as Code128 before drawing.
                    ComboBox1.Text = "Code128"
                    Using bcImg As Image = ax.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                        ev.Graphics.DrawImage(bcImg, Left + img, Top + (PosY + 5), sizecodeW, sizecodeH)
                    End Using
                End If
            Else
                ' With no barcode but a logo, content moves 110 down so it starts below the
                ' 100-high logo.
                If img > 0 Then PosY = PosY + 110
            End If
            stx = New System.Text.StringBuilder()
            '...fecha 
            If chkfecha.CheckState = CheckState.Checked Then
                Font0.Dispose()
                Font0 = New Font("Arial", 14, FontStyle.Bold)
                Dim fech As String = ""
                ' Column 5 supplies the date, cut to its first 10 characters. When it is empty,
                ' the date shown on the Main form is used.
                If CStr(Db1.Item(5, linea).Value) <> "" Then
                    fech = Strings.Left(CStr(Db1.Item(5, linea).Value), 10)
                Else
                    fech = Main.LblFecaja.Text
                End If
                stx.Length = 0 : stx.Append(GetLaFechaAqui(fech))
                ' The date sits to the right of the barcode area. With a logo, that is 30 + 130 +
                ' 140 + 20 = 320.
                Dim altp As Integer = Left + img + sizecodeW + 20
                Dim rec0 As New Rectangle(altp, Top + PosY + 20, Vwidth - altp, CInt(Font0.GetHeight(ev.Graphics)))
                ev.Graphics.DrawString(stx.ToString, Font0, Brushes.Black, rec0, sf3)
                PosY = CInt(PosY + Font0.GetHeight(ev.Graphics))
            End If

            ' Leaves a gap of two lines in whichever font was set last: 8-point, the company font,
            ' or the 14-point date font.
            PosY = CInt(PosY + Font0.GetHeight(ev.Graphics) * 2)
            'combos, con cual tamaño imprimes
            Dim txt(3) As String
            ' Four slots exist, but only the first three are filled. The fourth stays Nothing,
            ' which VB treats as equal to "", so it is skipped.
            Dim tfont(3) As Integer
            If chkl1.CheckState = CheckState.Checked Then txt(0) = txtli1.Text : tfont(0) = Convert.ToInt32(NuLinea1.Value)
            If chkl2.CheckState = CheckState.Checked Then txt(1) = txtli2.Text : tfont(1) = Convert.ToInt32(nu2.Value)
            If chkl3.CheckState = CheckState.Checked Then txt(2) = txtli3.Text : tfont(2) = Convert.ToInt32(nu3.Value)
            For j = 0 To UBound(txt)
                ' Each chosen line names a field to print: code, description, reference cut to 30
                ' characters, or price.
                If txt(j) <> "" Then
                    Dim pIva As String = ""
                    Dim pTotal As String = ""
                    Dim pOtra As String = ""
                    If txt(j) = "Codigo" Then
                        stx.Length = 0 : stx.Append("Código: " & Db1.Item(0, linea).Value) : Fstyle = FontStyle.Bold
                    ElseIf txt(j) = "Descripción" Then
                        stx.Length = 0 : stx.Append(Db1.Item(1, linea).Value) : Fstyle = FontStyle.Regular
                    ElseIf txt(j) = "Referencia" Then
                        stx.Length = 0 : stx.Append("Ref: " & Strings.Left(CStr(Db1.Item(4, linea).Value), 30)) : Fstyle = FontStyle.Regular
                    ElseIf txt(j) = "Precio" Then
                        stx.Length = 0 : stx.Append(tm) : Fstyle = FontStyle.Bold
                        ' pIva, pTotal and pOtra are reset for each line. Only the price line
                        ' fills them, so only it adds the tax, total and other-currency lines, in
                        ' its own font and size.
                        pIva = ivas : pTotal = tm1 : pOtra = tm2
                        j2 = 1
                    End If
                    Font0.Dispose()
                    Font0 = New Font("Arial", tfont(j), Fstyle)
                    ' Each line is centered in a box one line high across the label width, and
                    ' PosY then moves down by that height.
                    Dim rec0 As New Rectangle(Left, Top + PosY, Vwidth - 10, CInt(Font0.GetHeight(ev.Graphics)))
                    ev.Graphics.DrawString(stx.ToString, Font0, Brushes.Black, rec0, sf2)
                    PosY = CInt(PosY + Font0.GetHeight(ev.Graphics))
                    If j2 = 1 Then
                        If pIva.Length > 0 Then
                            Dim rect2 As New Rectangle(Left, Top + PosY, Vwidth - 10, CInt(Font0.GetHeight(ev.Graphics)))
                            ev.Graphics.DrawString(pIva, Font0, Brushes.Black, rect2, sf2)
                            PosY = CInt(PosY + Font0.GetHeight(ev.Graphics))
                        End If
                        If pTotal.Length > 0 Then
                            Dim rect2 As New Rectangle(Left, Top + PosY, Vwidth - 10, CInt(Font0.GetHeight(ev.Graphics)))
                            ev.Graphics.DrawString(pTotal, Font0, Brushes.Black, rect2, sf2)
                            PosY = CInt(PosY + Font0.GetHeight(ev.Graphics))
                        End If

                        If pOtra.Length > 0 Then
                            Dim rect2 As New Rectangle(Left, Top + PosY, Vwidth - 10, CInt(Font0.GetHeight(ev.Graphics)))
                            ev.Graphics.DrawString(pOtra, Font0, Brushes.Black, rect2, sf2)
                            PosY = CInt(PosY + Font0.GetHeight(ev.Graphics))
                        End If

                    End If
                End If
            Next
            ' Resets the vertical offset so the next label starts again at its own Top.
            PosY = 0
            'Actualiza
            If PorActual >= Val(Db1.Item(3, linea).Value) - 1 Then
                linea = linea + 1
                PorActual = 0
            Else
                PorActual += 1
            End If
            ' Left is always 30 when reached, so each label is placed 530 below the previous one.
            If Left >= 30 Then
                Top = Top + 530
                Left = 30
            Else
                Left = 30
            End If


            ' ItemsImpresos counts labels over the whole run, while ItemsActuales counts labels on
            ' this page only.
            ItemsImpresos += 1
            ItemsActuales += 1
        Loop
        ' Each earlier replacement of Font0 disposed the previous font, so this releases the last
        ' one.
        Font0.Dispose()
        ' When the run is complete, the counters are cleared so a later print starts from zero.
        ' Otherwise only the page counter is cleared, and printing continues on another page.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0
            Top = 50 : Left = 30
            ev.HasMorePages = False
        Else
            Top = Top + 20 : ItemsActuales = 0
            Top = 50 : Left = 30
            ev.HasMorePages = True
        End If
    End Sub

End Class
