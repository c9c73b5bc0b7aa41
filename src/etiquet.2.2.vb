' Prints price labels from the rows of the db1 grid and sets the currency those labels show. The
' two currency menu handlers copy the chosen currency into lblmoneda and into lblhidemoneda, which
' is the text rs1 prints, then call DeterminaElCambio. rs1 handles one printed page. It walks grid
' rows with linea, repeats a row for the number of copies in column 3 using PorActual, and places
' labels three across. The counters linea, PorActual, ItemsActuales and ItemsImpresos live outside
' the method and carry over between page events, so each page continues where the last one stopped
' until maximoTotal labels have been printed.
Partial Public Class etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' lblhidemoneda holds the currency name that gets printed. When the chosen item is not the
    ''' main currency Mone and txtnameotrmone has text, that typed name replaces the menu text.
    ''' DeterminaElCambio is called only after both labels are set.
    ''' </summary>
    Private Sub tlmonea_Click(sender As Object, e As System.EventArgs) Handles tlmonea.Click
        lblmoneda.Text = tlmonea.Text
        lblhidemoneda.Text = lblmoneda.Text
        If lblhidemoneda.Text <> Mone.ToString And txtnameotrmone.Text <> "" Then
            lblhidemoneda.Text = txtnameotrmone.Text
        End If
        DeterminaElCambio()
    End Sub
    ''' <summary>
    ''' Same steps as tlmonea_Click for the second currency item, so a change to one handler belongs
    ''' in both.
    ''' </summary>
    Private Sub tlmoneb_Click(sender As Object, e As System.EventArgs) Handles tlmoneb.Click
        lblmoneda.Text = tlmoneb.Text
        lblhidemoneda.Text = lblmoneda.Text
        If lblhidemoneda.Text <> Mone.ToString And txtnameotrmone.Text <> "" Then
            lblhidemoneda.Text = txtnameotrmone.Text
        End If
        DeterminaElCambio()
    End Sub
    ''' <summary>
    ''' Print-page handler. It draws labels on a fixed grid until this page holds maxItems labels or
    ''' the job reaches maximoTotal, then sets HasMorePages from the running total.
    ''' </summary>
    Private Sub rs1(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        ' left and top mark the current label's corner. left steps through 20, 300 and 580, and
        ' top steps by 100, which gives three labels per row.
        Dim left As Int32 = 20
        Dim top As Int32 = 40
        Dim drawFormatFar As New StringFormat()
        Dim drawFormatCenter As New StringFormat(StringFormatFlags.NoClip)
        Dim DrawFormatNear As New StringFormat(StringFormatFlags.NoClip)
        Dim myFont As New Font("Arial", 8, FontStyle.Regular)

        drawFormatFar.Alignment = StringAlignment.Far
        drawFormatCenter.Alignment = StringAlignment.Center
        DrawFormatNear.Alignment = StringAlignment.Near
        Dim ivass As Double
        Dim mone2 As String = txtprex.Text + " " + lblhidemoneda.Text
        Dim IvaSale As Double
        Dim mas As Double
        Dim IvaOrg As Double
        Dim Total As String
        Dim TotalAdi As String
        Dim Totalk As String
        Dim altura As Int32
        Dim strTas As String

        ' Reset on every page. Vwidth sizes every text box (Vwidth - 10) and the barcode; Vheigh
        ' sets only the barcode height.
        Vwidth = 200
        Vheigh = 80
        ' ItemsActuales counts labels on this page and ItemsImpresos counts labels in the whole
        ' job; reaching either limit ends the page.
        While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(db1(3, linea).Value) < 1 : linea += 1 : Loop

            ' Column 6 holds the tax name, which selects rate Iva1, Iva2 or Iva3. Any other name,
            ' including the exempt name DevTaxNameSTR(0), gives rate 0.
            If db1(6, linea).Value = DevTaxNameSTR(1) Then
                ivass = Iva1
            ElseIf db1(6, linea).Value = DevTaxNameSTR(2) Then
                ivass = Iva2
            ElseIf db1(6, linea).Value = DevTaxNameSTR(3) Then
                ivass = Iva3
            Else
                ivass = 0
            End If
            TotalAdi = ""
            ' With tax shown, Total carries the net price, strTas a tax line, and Totalk the gross
            ' price plus any second-currency amount. Without tax, Total carries everything and the
            ' other two stay empty.
            If chkiva.CheckState = CheckState.Checked Then
                Dim TotalAdic As String = ""
                ' Exempt rows print the stored price unchanged and are marked (E). TotalAdic stays
                ' empty here, so Totalk can hold only the second-currency text.
                If db1(6, linea).Value = DevTaxNameSTR(0) Then
                    strTas = "(E)"
                    IvaSale = CDbl(db1(2, linea).Value)
                    mas = 0
                    IvaOrg = IvaSale
                    Total = txtprex.Text + " " + lblhidemoneda.Text + " " + My_Formati(IvaSale, decTot, 1)
                    Totalk = ""
                Else
                    If yesIva = True Then
                        ' yesIva means the stored price already includes tax, so it is divided by
                        ' 1 plus the rate, with the rate rounded to two decimals. Example: 116 at
                        ' 16% gives net 100, tax 16 and total 116.
                        IvaSale = My_Formati(CDbl(db1(2, linea).Value) / (1 + CDbl(Format(ivass, "00.00")) / 100), decTot, 0)
                        mas = My_Formati((IvaSale * CDbl(Format(ivass, "00.00"))) / 100, decTot, 0)
                        IvaOrg = My_Formati(CDbl(db1(2, linea).Value), decTot, 0)
                    Else
                        ' The stored price excludes tax and is treated as net. Example: 100 at 16%
                        ' gives tax 16 and gross 116.
                        IvaSale = My_Formati(CDbl(db1(2, linea).Value), decTot, 0)
                        mas = My_Formati((IvaSale * CDbl(Format(ivass, "00.00"))) / 100, decTot, 0)
                        IvaOrg = My_Formati(IvaSale + mas, decTot, 0)
                    End If
                    ' Joins the country tax label, the rate with two decimals, the printed
                    ' currency and the tax amount. Example: rate 16 prints as 16.00%.
                    strTas = " " & IVApais.ToString() & " " & Format(ivass, "0.00") & "% " & lblhidemoneda.Text & " " & mas
                    Total = txtprex.Text + " " + lblhidemoneda.Text + " " + My_Formati(IvaSale, decTot, 1)
                    TotalAdic = mone2 & " " & Format(IvaOrg, "#,##0.00")
                End If
                ' The second-currency amount is added only when the label currency is the main
                ' one, Mone. It converts the gross IvaOrg using the rate that
                ' DevMonedaValorcambioInternaDBL returns for Monex1.
                If chkotrasmonedas.CheckState = System.Windows.Forms.CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        TotalAdi = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(IvaOrg, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
                Totalk = TotalAdic & TotalAdi
            Else
                ' Without tax the stored price is printed as it is, and any second-currency amount
                ' is appended to the same Total line.
                IvaSale = My_Formati(CDbl(db1(2, linea).Value), decTot, 0)
                If chkotrasmonedas.CheckState = System.Windows.Forms.CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        TotalAdi = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(IvaSale, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
                Total = txtprex.Text + " " + lblhidemoneda.Text + " " + My_Formati(IvaSale, decTot, 1) + TotalAdi
                strTas = ""
                Totalk = ""
            End If
            ' The company name and tax id come first, at 4 points. altura is the running vertical
            ' offset inside the current label. Because it is an Int32, each font height added to
            ' it is rounded to a whole number.
            If chkdatos.CheckState = CheckState.Checked Then
                ' Each font is disposed before it is replaced, and the last one is disposed after
                ' the loop.
                myFont.Dispose()
                myFont = New Font("Arial", 4, FontStyle.Regular)
                Dim rectF3 As New Rectangle(left, Top + altura, Vwidth - 10, myFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, myFont, Brushes.Black, rectF3, drawFormatCenter)
                altura += myFont.GetHeight(ev.Graphics)
            End If
            ' The side margin is a tenth of the label width, and the barcode is inset by it on
            ' both sides, so every label gets a margin of 20 and a width of 200 - 40 = 160.
            Dim mediados As Integer
            mediados = Vwidth / 10
            sizecodeW = Vwidth - (mediados * 2)
            ' The barcode is half the label height: 80 / 2 = 40.
            sizecodeH = Vheigh / 2

            ' Each barcode type advances altura by less than the 40-high image: 38 for Code39 and
            ' EAN-13, 30 for Code128. The text that follows therefore starts inside the bottom of
            ' the barcode area.
            If chkbarra.CheckState = CheckState.Checked Then
                If ComboBox1.Text = "Code39" Then
                    Dim Code39 = New Code39
                    Using barImg As Image = Code39.Generate(db1(0, linea).Value)
                        ev.Graphics.DrawImage(barImg, left + mediados, top + altura, CInt(sizecodeW), CInt(sizecodeH))
                    End Using
                    altura += sizecodeH - 2
                ElseIf ComboBox1.Text = "Ean13" Then
                    ' EAN-13 is used only for a numeric code of at least 13 characters. Anything
                    ' else prints as Code128 set B, and the combo box is left unchanged.
                    If Not IsNumeric(db1(0, linea).Value) Or CStr(db1(0, linea).Value).Length < 13 Then
                        Dim code128B = New Code128_CharacterSetB
                        Using barImg As Image = code128B.Generate(db1(0, linea).Value, True)
                            ev.Graphics.DrawImage(barImg, left + mediados, top + altura, CInt(sizecodeW), CInt(sizecodeH))
                        End Using
                        altura += sizecodeH - 10
                    Else
                        Dim Ean13 = New EAN13
                        Using barImg As Image = Ean13.Generate(db1(0, linea).Value)
                            ev.Graphics.DrawImage(barImg, left + mediados, top + altura, CInt(sizecodeW), CInt(sizecodeH))
                        End Using
                        altura += sizecodeH - 2
                    End If
                Else
                    ' Any other combo text falls back to Code128, and the combo box text is set to
                    ' Code128 as well.
                    ComboBox1.Text = "Code128"
                    Dim code128B = New Code128_CharacterSetB
                    Using barImg As Image = code128B.Generate(db1(0, linea).Value, True)
                        ev.Graphics.DrawImage(barImg, left + mediados, top + altura, CInt(sizecodeW), CInt(sizecodeH))
                    End Using
                    altura += sizecodeH - 10
                End If
            End If
            ' tempr and bord are shared by all three text lines. If a line's txtliN value matches
            ' none of the four names, that line reprints the previous line's text and style.
            Dim tempr As New Text.StringBuilder
            Dim bord As FontStyle
            ' tipoPrecioi records which text line chose Precio. The tax line and extra-currency
            ' line are drawn directly under that line only.
            Dim tipoPrecioi As Short
            If chkl1.CheckState = CheckState.Checked Then
                Dim Impresirpre As String = ""
                Dim impresiPre As String = ""
                If txtli1.Text = "Codigo" Then
                    tempr.Length = 0
                    tempr.Append(db1(0, linea).Value)
                    bord = FontStyle.Bold
                ElseIf txtli1.Text = "Descripción" Then
                    tempr.Length = 0
                    ' Descriptions and references are cut to their first 30 characters.
                    tempr.Append(Microsoft.VisualBasic.Left(db1(1, linea).Value, 30))
                    bord = FontStyle.Regular
                ElseIf txtli1.Text = "Referencia" Then
                    tempr.Length = 0
                    tempr.Append("Ref: " + Microsoft.VisualBasic.Left(db1(4, linea).Value, 30))
                    bord = FontStyle.Regular
                ElseIf txtli1.Text = "Precio" Then
                    tempr.Length = 0
                    tempr.Append(Total)
                    bord = FontStyle.Bold
                    Impresirpre = strTas
                    impresiPre = Totalk
                    tipoPrecioi = 1
                End If
                myFont.Dispose()
                ' Each text line takes its font size from its own numeric control (nu1, nu2 or
                ' nu3), with the style chosen above.
                myFont = New Font("Arial", System.Convert.ToSingle(nu1.Value), bord)
                Dim rectF1 As New Rectangle(left, Top + altura, Vwidth - 10, myFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(tempr.ToString, myFont, Brushes.Black, rectF1, drawFormatCenter)
                altura += myFont.GetHeight(ev.Graphics)
                ' Under the price come strTas and then Totalk, each only when it is non-empty, in
                ' the same font as the price.
                If tipoPrecioi = 1 Then
                    If Impresirpre.Length > 0 Then
                        Dim rectFp1 As New Rectangle(left, Top + altura, Vwidth - 10, myFont.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(Impresirpre, myFont, Brushes.Black, rectFp1, drawFormatCenter)
                        altura += myFont.GetHeight(ev.Graphics)
                    End If
                    If impresiPre.Length > 0 Then
                        Dim rectFp1 As New Rectangle(left, Top + altura, Vwidth - 10, myFont.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(impresiPre, myFont, Brushes.Black, rectFp1, drawFormatCenter)
                        altura += myFont.GetHeight(ev.Graphics)
                    End If
                End If
            End If
            ' The second text line follows the same rules using txtli2, nu2 and marker value 2.
            If chkl2.CheckState = CheckState.Checked Then
                Dim Impresirpre2 As String = ""
                Dim impresiPre2 As String = ""
                If txtli2.Text = "Codigo" Then
                    tempr.Length = 0
                    tempr.Append(db1(0, linea).Value)
                    bord = FontStyle.Bold
                ElseIf txtli2.Text = "Descripción" Then
                    tempr.Length = 0
                    tempr.Append(Microsoft.VisualBasic.Left(db1(1, linea).Value, 30))
                    bord = FontStyle.Regular
                ElseIf txtli2.Text = "Referencia" Then
                    tempr.Length = 0
                    tempr.Append("Ref: " + Microsoft.VisualBasic.Left(db1(4, linea).Value, 30))
                    bord = FontStyle.Regular
                ElseIf txtli2.Text = "Precio" Then
                    tempr.Length = 0
                    tempr.Append(Total)
                    bord = FontStyle.Bold
                    Impresirpre2 = strTas
                    impresiPre2 = Totalk
                    tipoPrecioi = 2
                End If
                myFont.Dispose()
                myFont = New Font("Arial", System.Convert.ToSingle(nu2.Value), bord)
                Dim rectF2 As New Rectangle(left, Top + altura, Vwidth - 10, myFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(tempr.ToString, myFont, Brushes.Black, rectF2, drawFormatCenter)

                altura += myFont.GetHeight(ev.Graphics)
                If tipoPrecioi = 2 Then
                    If Impresirpre2.Length > 0 Then
                        Dim rectFp2 As New Rectangle(left, Top + altura, Vwidth - 10, myFont.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(Impresirpre2, myFont, Brushes.Black, rectFp2, drawFormatCenter)
                        altura += myFont.GetHeight(ev.Graphics)
                    End If
                    If impresiPre2.Length > 0 Then
                        Dim rectFp2 As New Rectangle(left, Top + altura, Vwidth - 10, myFont.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(impresiPre2, myFont, Brushes.Black, rectFp2, drawFormatCenter)
                        altura += myFont.GetHeight(ev.Graphics)
                    End If
                End If
            End If
            ' The third text line follows the same rules using txtli3, nu3 and marker value 3.
            If chkl3.CheckState = CheckState.Checked Then
                Dim Impresirpre3 As String = ""
                Dim impresiPre3 As String = ""
                If txtli3.Text = "Codigo" Then
                    tempr.Length = 0
                    tempr.Append(db1(0, linea).Value)
                    bord = FontStyle.Bold
                ElseIf txtli3.Text = "Descripción" Then
                    tempr.Length = 0
                    tempr.Append(Microsoft.VisualBasic.Left(db1(1, linea).Value, 30))
                    bord = FontStyle.Regular
                ElseIf txtli3.Text = "Referencia" Then
                    tempr.Length = 0
                    tempr.Append("Ref: " + Microsoft.VisualBasic.Left(db1(4, linea).Value, 30))
                    bord = FontStyle.Regular
                ElseIf txtli3.Text = "Precio" Then
                    tempr.Length = 0
                    tempr.Append(Total)
                    bord = FontStyle.Bold
                    Impresirpre3 = strTas
                    impresiPre3 = Totalk
                    tipoPrecioi = 3
                End If
                myFont.Dispose()
                myFont = New Font("Arial", System.Convert.ToSingle(nu3.Value), bord)
                Dim rectF2 As New Rectangle(left, Top + altura, Vwidth - 10, myFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(tempr.ToString, myFont, Brushes.Black, rectF2, drawFormatCenter)

                altura += myFont.GetHeight(ev.Graphics)
                If tipoPrecioi = 3 Then
                    If Impresirpre3.Length > 0 Then
                        Dim rectFp3 As New Rectangle(left, Top + altura, Vwidth - 10, myFont.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(Impresirpre3, myFont, Brushes.Black, rectFp3, drawFormatCenter)
                        altura += myFont.GetHeight(ev.Graphics)
                    End If
                    If impresiPre3.Length > 0 Then
                        Dim rectFp3 As New Rectangle(left, Top + altura, Vwidth - 10, myFont.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(impresiPre3, myFont, Brushes.Black, rectFp3, drawFormatCenter)
                        altura += myFont.GetHeight(ev.Graphics)
                    End If

                End If
            End If
            ' The date uses the first 10 characters of column 5, or the LblFecaja text of the form
            ' Main when that cell is empty. GetLaFechaAqui formats it, and it prints at 5 points.
            If chkfecha.CheckState = CheckState.Checked Then
                myFont.Dispose()
                myFont = New Font("Arial", 5, FontStyle.Regular)
                Dim lasfecha As String = ""
                If CStr(db1(5, linea).Value) <> "" Then
                    lasfecha = Microsoft.VisualBasic.Left(db1(5, linea).Value, 10)
                Else
                    lasfecha = Main.LblFecaja.Text
                End If
                tempr.Length = 0
                tempr.Append(GetLaFechaAqui(lasfecha))
                Dim rectF5 As New Rectangle(left, Top + altura, Vwidth - 10, myFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(tempr.ToString, myFont, Brushes.Black, rectF5, drawFormatCenter)

                altura += myFont.GetHeight(ev.Graphics)
            End If

            ' altura returns to 0 so the next label starts at its own top. The vertical cut line
            ' drawn below therefore starts at top.
            altura = 0
            If chkcut.CheckState = CheckState.Checked Then
                ev.Graphics.DrawLine(Pens.LightGray, 1, Top + 90, 800, Top + 90)
            End If
            ' Column 3 is the number of copies. With 3, PorActual runs 0, 1, 2 before linea moves
            ' to the next row.
            If PorActual = Val(db1(3, linea).Value) - 1 Then
                ' linea moves only after the last copy of a row. Because PorActual is kept between
                ' page events, a page that fills up partway through a row's copies resumes on the
                ' next page.
                linea += 1
                PorActual = 0
            Else
                PorActual += 1
            End If

            If left >= 560 Then
                Top += 100
                left = 20
            Else
                If chkcut.CheckState = CheckState.Checked Then
                    ev.Graphics.DrawLine(Pens.LightGray, left + 250, Top + altura, left + 250, 1020)
                End If
                left += 280
            End If
            ' Both counters rise once per label drawn, whether or not it was the last copy of its
            ' row.
            ItemsImpresos += 1
            ItemsActuales += 1
        End While
        myFont.Dispose()
        ' Job finished: the print counters return to 0 so a later print starts counting afresh,
        ' and HasMorePages False stops further page events.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0
            Top = 40
            left = 20
            ev.HasMorePages = False
        Else
            Top += 20
            ItemsActuales = 0
            left = 20
            Top = 40
            ev.HasMorePages = True
        End If
    End Sub
End Class
