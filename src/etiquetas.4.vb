' Prints product labels three to a row, as a PrintPage handler that draws as many labels as fit on
' one page and then asks for another page. The form fields ItemsActuales, ItemsImpresos, linea and
' PorActual are shared by every call, so one print job continues from where the previous page
' stopped. Each label takes its data from the current grid row of db1: a gray frame, an optional
' company line, a logo, a barcode, a date and up to three chosen text lines. The price text is
' worked out first, with or without tax, and is drawn only where a line asks for "Precio".
#Region "Imports"

Imports System.Drawing.Printing
Imports System.Text

#End Region

Partial Public Class etiquet
    Inherits System.Windows.Forms.Form

    Private Sub rs3(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        '3 Colummns
        'MARGINS MARGEN
        Dim left As Integer = 30
        Dim top As Integer = 50
        ' Fm2 centers text and Fm3 aligns it to the start of its rectangle. NoClip lets text that
        ' is wider than its rectangle still show rather than being cut off.
        Dim Fm1 As New StringFormat
        Dim Fm2 As New StringFormat(StringFormatFlags.NoClip)
        Dim Fm3 As New StringFormat(StringFormatFlags.NoClip)
        ' The same font variable is disposed and recreated before each block that draws text. The
        ' one left at the end of the loop is disposed after the loop.
        Dim Category_Font As New System.Drawing.Font("Arial", 8, FontStyle.Regular) ' FONT PARA LOS
        Fm1.Alignment = StringAlignment.Far
        Fm2.Alignment = StringAlignment.Center
        Fm3.Alignment = StringAlignment.Near

        Dim vtax As Double
        ' The prefix and currency text joined here go in front of the price that includes tax.
        Dim MonedaPrefijo As String = txtprex.Text & " " & lblhidemoneda.Text
        Dim YPos As Integer
        Dim precliente As Double
        Dim Iva As Double
        Dim preciomaxItems As Double
        Dim preotra As String
        Dim tipo As FontStyle

        ' Stops when the page holds maxItems labels or when maximoTotal labels have been printed
        ' in the whole job. Both counters are form fields, so they carry over between pages.
        Do While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            'DibUjaR el ReCtaNGulO
            ev.Graphics.DrawRectangle(Pens.Gray, left, top - 5, Vwidth, Vheigh)
            'IMPRIMIR IVA INFO
            Dim F1piva As String ' OTRA MoNEDA
            ' Picks the tax rate whose name matches column 6 of the row. A name that matches none
            ' of the three rates, including the name at index 0 (exempt), leaves vtax at 0.
            If db1(6, linea).Value = DevTaxNameSTR(1) Then
                vtax = Iva1
            ElseIf db1(6, linea).Value = DevTaxNameSTR(2) Then
                vtax = Iva2
            ElseIf db1(6, linea).Value = DevTaxNameSTR(3) Then
                vtax = Iva3
            Else
                vtax = 0
            End If

            Dim miniva As String
            Dim OtraMoneda As String = ""
            ' When tax display is checked, preotra holds the price before tax, miniva holds the
            ' tax amount and F1piva holds the total with tax. When it is unchecked, only preotra
            ' is filled and the other two are empty.
            If chkiva.CheckState = CheckState.Checked Then 'Añadido 14/09/2016 04:16 PM

                Dim PrecioIva As String = ""
                ' The exempt tax name marks the item "(E)" and uses the stored price with no tax.
                ' Because F1piva is empty for an exempt item, no total line is printed for it.
                If db1(6, linea).Value = DevTaxNameSTR(0) Then
                    miniva = "(E)"
                    precliente = db1(2, linea).Value
                    Iva = 0
                    preciomaxItems = precliente
                    preotra = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(precliente, decTot, 1)
                    F1piva = ""
                Else
                    If yesIva Then
                        ' When yesIva is set, the stored price already includes tax, so it is
                        ' divided by 1 plus the rate taken as a fraction. With a 16% rate 1.16 is
                        ' used, and 116 gives 100 before tax and 16 tax.
                        precliente = My_Formati(CDbl(db1(2, linea).Value) / (1 + vtax / 100), decTot, 0) 'precio sin iva
                        Iva = My_Formati((precliente * Format(vtax, "00.00")) / 100, decTot, 0) 'iva solo
                        preciomaxItems = My_Formati(db1(2, linea).Value, decTot, 0)
                    Else
                        ' Here the stored price does not include tax, so tax is added on top. For
                        ' example, a price of 100 with a 16% rate gives an Iva of 16 and a
                        ' preciomaxItems of 116.
                        precliente = My_Formati(db1(2, linea).Value, decTot, 0)
                        Iva = My_Formati((precliente * Format(vtax, "00.00")) / 100, decTot, 0) 'iva solo
                        preciomaxItems = My_Formati(precliente + Iva, decTot, 0)
                    End If
                    ' Builds the tax line from the country tax label, the rate with two decimals
                    ' and the tax amount, for example " <label> 16.00% <currency> 16".
                    miniva = " " & IVApais.ToString & " " & Format(vtax, "0.00") & "% " & lblhidemoneda.Text & " " & Iva

                    preotra = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(precliente, decTot, 1)
                    PrecioIva = MonedaPrefijo & " " & Format(preciomaxItems, "#,##0.00")
                End If
                ' The second currency is added only when the label's currency matches Mone. The
                ' total with tax is converted at the exchange rate that
                ' DevMonedaValorcambioInternaDBL returns for Monex1.
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        OtraMoneda = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(preciomaxItems, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
                F1piva = PrecioIva & OtraMoneda
            Else ' no incluido precio con iva
                ' Without tax display, the stored price is printed unchanged, after the prefix and
                ' lblmoneda.
                precliente = My_Formati(db1(2, linea).Value, decTot, 0)
                preotra = txtprex.Text & " " & lblmoneda.Text & " " & My_Formati(precliente, decTot, 1) & OtraMoneda
                miniva = ""
                F1piva = ""
            End If
            'MONTO TOTAL OTRA MONEDA
            'SI EL CHEQUEO DE ITEMS A LA DERECHA ESTA MARCADO LO AGREGA
            If chkdatos.CheckState = CheckState.Checked Then
                ' The company name and tax ID line uses a 4-point font, centered across the label.
                ' YPos then moves down by one line height.
                Category_Font.Dispose()
                Category_Font = New System.Drawing.Font("Arial", 4, FontStyle.Regular) 'FONT PARA PRECIO
                Dim r7 As New Rectangle(left, top + YPos, Vwidth - 10, Category_Font.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, Category_Font, Brushes.Black, r7, Fm2)
                YPos = YPos + Category_Font.GetHeight(ev.Graphics)
            End If
            ' ci is the horizontal space the logo takes up. It shifts the barcode and the date to
            ' the right and makes the barcode narrower.
            Dim ci As Integer = 0 'contiene el ancho para las imagenes desplazada a la derecha
            ' The logo file is read from disk again for each label. The Using block releases the
            ' image right after it is drawn.
            If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.jpg") Then
                Using logo As Image = Image.FromFile(RutaMain.ToString & EmpFolder & "Servicios\logo.jpg")
                    ev.Graphics.DrawImage(logo, left + 10, top + YPos + 5, 50, 50)
                End Using
                ci = 70
            End If

            ' The barcode fills the label width minus the logo space and a 10-pixel margin. For
            ' example, with a logo and a Vwidth of 250, the barcode is 250 - 80 = 170 wide and 50
            ' high.
            sizecodeW = Vwidth - (ci + 10)
            sizecodeH = 50
            If chkbarra.CheckState = CheckState.Checked Then
                If ComboBox1.Text = "Code39" Then
                    Dim _Encoder39 As New Code39
                    ev.Graphics.DrawImage(_Encoder39.Generate(db1(0, linea).Value), left + ci, top + YPos + 5, sizecodeW, sizecodeH)
                    YPos += sizecodeH - 2
                ElseIf ComboBox1.Text = "Ean13" Then
                    ' EAN-13 is used only for a numeric code with at least 13 characters. Any
                    ' other code is drawn as Code128, which moves YPos down 8 pixels less than the
                    ' EAN or Code39 path does.
                    If Not IsNumeric(db1(0, linea).Value) Or CStr(db1(0, linea).Value).Length < 13 Then
                        Dim _Encoder128 As New Code128_CharacterSetB
                        ev.Graphics.DrawImage(_Encoder128.Generate(db1(0, linea).Value, True), left + ci, top + YPos + 5, sizecodeW, sizecodeH)
                        YPos += sizecodeH - 10
                    Else
                        Dim _Encoder13 As New EAN13
                        ev.Graphics.DrawImage(_Encoder13.Generate(db1(0, linea).Value), left + ci, top + YPos + 5, sizecodeW, sizecodeH)
                        YPos += sizecodeH - 2
                    End If
                Else
                    ' Any choice other than Code39 or Ean13 is treated as Code128, and the combo
                    ' box is changed to show that.
                    ComboBox1.Text = "Code128"
                    Dim _Encoder128 As New Code128_CharacterSetB
                    'El último parámetro indica que la codificación será automática.
                    ev.Graphics.DrawImage(_Encoder128.Generate(db1(0, linea).Value, True), left + ci, top + YPos + 5, sizecodeW, sizecodeH)
                    YPos += sizecodeH - 10
                End If
            Else
                ' With a logo but no barcode, YPos still moves down by 40 so the text lines that
                ' follow start close to the bottom of the 50-pixel logo.
                If ci > 0 Then
                    YPos += 40 ' sumo en 40 el alto para centrar la imagen y poder escribir el texto a su lado
                End If
            End If
            Dim TextoAcumulado As New StringBuilder
            If chkfecha.CheckState = CheckState.Checked Then
                Category_Font.Dispose()
                Category_Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
                Dim _fec As String = ""
                ' An empty date in column 5 falls back to the date shown on the main form.
                ' Otherwise only its first 10 characters are used before GetLaFechaAqui formats
                ' them.
                If CStr(db1(5, linea).Value) = "" Then
                    _fec = Main.LblFecaja.Text
                Else
                    _fec = Microsoft.VisualBasic.Left(db1(5, linea).Value, 10)
                End If
                TextoAcumulado.Length = 0
                TextoAcumulado.Append(GetLaFechaAqui(_fec))

                ' The date rectangle starts after the logo and is narrowed by ci a second time, so
                ' with a logo it is 70 pixels narrower than the barcode.
                Dim r6 As New Rectangle(left + ci, top + YPos, sizecodeW - ci, Category_Font.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(TextoAcumulado.ToString, Category_Font, Brushes.Black, r6, Fm3)
                YPos += Category_Font.GetHeight(ev.Graphics)
            End If
            ' Each of the three text lines picks its content from its own text box and its size
            ' from its own numeric control. If the text box holds none of the four known values,
            ' the text and style left by the previous block are reused.
            If chkl1.CheckState = CheckState.Checked Then
                Dim preciotipo1 As String = ""
                Dim MonedaLinea As String = ""
                Dim tam As Short
                If txtli1.Text = "Codigo" Then
                    TextoAcumulado.Length = 0
                    TextoAcumulado.Append("Código: " & db1(0, linea).Value)
                    tipo = FontStyle.Bold
                ElseIf txtli1.Text = "Descripción" Then
                    TextoAcumulado.Length = 0
                    TextoAcumulado.Append(db1(1, linea).Value)
                    tipo = FontStyle.Regular
                ElseIf txtli1.Text = "Referencia" Then
                    TextoAcumulado.Length = 0
                    ' A reference longer than 30 characters is cut to its first 30.
                    TextoAcumulado.Append("Ref: " + Microsoft.VisualBasic.Left(db1(4, linea).Value, 30))
                    tipo = FontStyle.Regular
                ElseIf txtli1.Text = "Precio" Then
                    TextoAcumulado.Length = 0
                    TextoAcumulado.Append(preotra)
                    tipo = FontStyle.Bold
                    preciotipo1 = miniva
                    MonedaLinea = F1piva
                    tam = 1
                End If
                Category_Font.Dispose()
                ' The font is recreated at the size set in nu1. Every rectangle below is sized to
                ' this font's line height, and each line moves YPos down by that height.
                Category_Font = New System.Drawing.Font("Arial", Convert.ToSingle(nu1.Value), tipo)
                Dim r6 As New Rectangle(left, top + YPos, Vwidth - 10, Category_Font.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(TextoAcumulado.ToString, Category_Font, Brushes.Black, r6, Fm2)
                YPos += Category_Font.GetHeight(ev.Graphics)
                If tam = 1 Then
                    If preciotipo1.Length > 0 Then
                        Dim r7 As New Rectangle(left, top + YPos, Vwidth - 10, Category_Font.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(preciotipo1, Category_Font, Brushes.Black, r7, Fm2)
                        YPos += Category_Font.GetHeight(ev.Graphics)
                    End If
                    If MonedaLinea.Length > 0 Then
                        Dim r7 As New Rectangle(left, top + YPos, Vwidth - 10, Category_Font.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(MonedaLinea, Category_Font, Brushes.Black, r7, Fm2)
                        YPos += Category_Font.GetHeight(ev.Graphics)
                    End If
                End If
            End If
            '=================================================================================================================================
            'AQUI EMPIEZO OTRO CAMPO EN EL CUADRO 
            If chkl2.CheckState = CheckState.Checked Then
                Dim preciotipo2 As String = ""
                Dim MonedaLinea As String = ""
                Dim tam As Short
                If txtli2.Text = "Codigo" Then
                    TextoAcumulado.Length = 0
                    TextoAcumulado.Append("Código: " & db1(0, linea).Value)
                    tipo = FontStyle.Bold
                ElseIf txtli2.Text = "Descripción" Then
                    TextoAcumulado.Length = 0
                    TextoAcumulado.Append(db1(1, linea).Value)
                    tipo = FontStyle.Regular
                ElseIf txtli2.Text = "Referencia" Then
                    TextoAcumulado.Length = 0
                    TextoAcumulado.Append("Ref: " + Microsoft.VisualBasic.Left(db1(4, linea).Value, 30))
                    tipo = FontStyle.Regular
                ElseIf txtli2.Text = "Precio" Then
                    TextoAcumulado.Length = 0
                    TextoAcumulado.Append(preotra)
                    tipo = FontStyle.Bold
                    preciotipo2 = miniva
                    MonedaLinea = F1piva
                    tam = 2
                End If
                Category_Font.Dispose()
                Category_Font = New System.Drawing.Font("Arial", Convert.ToSingle(nu2.Value), tipo)
                Dim r6 As New Rectangle(left, top + YPos, Vwidth - 10, Category_Font.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(TextoAcumulado.ToString, Category_Font, Brushes.Black, r6, Fm2)
                YPos += Category_Font.GetHeight(ev.Graphics)
                If tam = 2 Then
                    If preciotipo2.Length > 0 Then
                        Dim r7 As New Rectangle(left, top + YPos, Vwidth - 10, Category_Font.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(preciotipo2, Category_Font, Brushes.Black, r7, Fm2)
                        YPos += Category_Font.GetHeight(ev.Graphics)
                    End If
                    If MonedaLinea.Length > 0 Then
                        Dim r7 As New Rectangle(left, top + YPos, Vwidth - 10, Category_Font.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(MonedaLinea, Category_Font, Brushes.Black, r7, Fm2)
                        YPos += Category_Font.GetHeight(ev.Graphics)
                    End If
                End If
            End If
            '=================================================================================================================================
            'AQUI EMPIEZO OTRO CAMPO EN EL CUADRO 
            If chkl3.CheckState = CheckState.Checked Then
                Dim preciotipo3 As String = ""
                Dim MonedaLinea As String = ""
                Dim tam As Short
                If txtli3.Text = "Codigo" Then
                    TextoAcumulado.Length = 0
                    TextoAcumulado.Append("Código: " & db1(0, linea).Value)
                    tipo = FontStyle.Bold
                ElseIf txtli3.Text = "Descripción" Then
                    TextoAcumulado.Length = 0
                    TextoAcumulado.Append(db1(1, linea).Value)
                    tipo = FontStyle.Regular
                ElseIf txtli3.Text = "Referencia" Then
                    TextoAcumulado.Length = 0
                    TextoAcumulado.Append("Ref: " + Microsoft.VisualBasic.Left(db1(4, linea).Value, 30))
                    tipo = FontStyle.Regular
                ElseIf txtli3.Text = "Precio" Then
                    TextoAcumulado.Length = 0
                    TextoAcumulado.Append(preotra)
                    tipo = FontStyle.Bold
                    preciotipo3 = miniva
                    MonedaLinea = F1piva
                    tam = 3
                End If
                Category_Font.Dispose()
                Category_Font = New System.Drawing.Font("Arial", Convert.ToSingle(nu3.Value), tipo)
                Dim r6 As New Rectangle(left, top + YPos, Vwidth - 10, Category_Font.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(TextoAcumulado.ToString, Category_Font, Brushes.Black, r6, Fm2)
                YPos += Category_Font.GetHeight(ev.Graphics)
                '============================ si tam
                If tam = 3 Then
                    If preciotipo3.Length > 0 Then
                        Dim r7 As New Rectangle(left, top + YPos, Vwidth - 10, Category_Font.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(preciotipo3, Category_Font, Brushes.Black, r7, Fm2)
                        YPos += Category_Font.GetHeight(ev.Graphics)
                    End If
                    If MonedaLinea.Length > 0 Then
                        Dim r7 As New Rectangle(left, top + YPos, Vwidth - 10, Category_Font.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(MonedaLinea, Category_Font, Brushes.Black, r7, Fm2)
                        YPos += Category_Font.GetHeight(ev.Graphics)
                    End If
                End If
            End If
            '=================================================================================================
            YPos = 0
            ' Column 3 holds how many copies of the row to print. PorActual counts the copies
            ' already printed, and linea moves to the next row after the last copy. With a value
            ' of 3, the copies are counted as PorActual 0, 1 and 2, and then linea advances. A
            ' value of 1 or less prints the row once.
            If PorActual >= Val(db1(3, linea).Value) - 1 Then
                linea += 1
                PorActual = 0
            Else
                PorActual += 1
            End If
            ' Labels are placed 260 pixels apart, at left positions 30, 290 and 550. After the
            ' third one, because 550 >= 500, the next label starts a new row 165 pixels lower,
            ' back at left 30.
            If left >= 500 Then
                top += 165
                left = 30
            Else
                left += 260
            End If

            ItemsImpresos += 1
            ItemsActuales += 1
        Loop 'MAXitems among items in the datagridview
        Category_Font.Dispose()
        ' Once the whole job is printed, the shared counters are reset to zero, so the next print
        ' starts again from the beginning. When more labels remain, only the per-page count is
        ' reset and another page is requested.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0
            top = 50
            left = 30
            ev.HasMorePages = False
        Else
            top += 20
            ItemsActuales = 0
            top = 50
            left = 30
            ev.HasMorePages = True
        End If
    End Sub

End Class
