' Draws product labels onto a printed page, acting as a PrintPage handler that fills each page
' with a two-column grid of labels built from the current row of the grid db1. Each label can show
' a logo, the company name, a barcode, a date and up to three configured text lines, with price
' text that depends on the tax and other-currency checkboxes. Progress is kept in counters outside
' the method (linea, PorActual, ItemsActuales, ItemsImpresos), so each call resumes where the
' previous page stopped. HasMorePages is set until maximoTotal labels have been drawn.
Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.Drawing
Partial Public Class etiquet
    Inherits System.Windows.Forms.Form

    'VARIABLES

#Region "IMPRIMIR RS4 (RS-232 TUGA)"
    ''' <summary>
    ''' Each call draws one page, looping while fewer than maxItems labels are on this page and
    ''' fewer than maximoTotal labels have been printed in total.
    ''' </summary>
    Private Sub rs4(ByVal sender As Object, ByVal ev As PrintPageEventArgs)

        ' X1 and Y1 are the top-left corner of the current label and start at 30,50 on every page.
        Dim X1 As Integer = 30
        Dim Y1 As Integer = 50
        Dim strF As New StringFormat
        Dim strFcenter As New StringFormat(StringFormatFlags.NoClip)
        Dim strFleft As New StringFormat(StringFormatFlags.NoClip)
        Dim Fuente As New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        strF.Alignment = StringAlignment.Far
        strFcenter.Alignment = StringAlignment.Center
        strFleft.Alignment = StringAlignment.Near
        Dim monedaventas As String = txtprex.Text & " " & lblhidemoneda.Text
        ' hd is the vertical offset inside the current label; it starts at zero and is reset after
        ' each label.
        Dim hd As Int32
        Dim nofreeIva As Double
        Dim sizeIva As Double
        Dim sizePrice As Double
        Dim precio As String
        Dim CantidadIva As String
        Dim CantidadSinIva As String
        Dim FormateAgregada As String
        While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' The border is drawn 5 pixels above Y1 with size Vwidth by Vheigh, so every label
            ' occupies the same box.
            ev.Graphics.DrawRectangle(Pens.Gray, X1, Y1 - 5, Vwidth, Vheigh)
            Dim Iva As Double
            ' The rate is picked by matching column 6 against tax names 1 to 3; any other value,
            ' including tax name 0, gives a rate of 0.
            If db1.Item(6, linea).Value = DevTaxNameSTR(1) Then
                Iva = Iva1
            ElseIf db1.Item(6, linea).Value = DevTaxNameSTR(2) Then
                Iva = Iva2
            ElseIf db1.Item(6, linea).Value = DevTaxNameSTR(3) Then
                Iva = Iva3
            Else
                Iva = 0
            End If
            If chkiva.CheckState = CheckState.Checked Then
                ' A row with tax name 0 is treated as exempt, shown with "(E)", a tax of 0 and its
                ' grid price unchanged.
                If (db1.Item(6, linea).Value = DevTaxNameSTR(0)) Then
                    CantidadIva = "(E)"
                    nofreeIva = db1.Item(2, linea).Value
                    sizeIva = 0
                    sizePrice = nofreeIva
                    precio = lblhidemoneda.Text & " " & My_Formati(nofreeIva, decTot, 1)
                Else
                    If yesIva Then
                        ' When yesIva is set the grid price already includes tax, so it is divided
                        ' by 1 plus the rate taken as a fraction. For example, Iva 16 gives 1.16,
                        ' so a price of 116 gives a net of 100 and a tax of 16.
                        nofreeIva = My_Formati(CDbl(db1.Item(2, linea).Value) / (1 + Iva / 100), decTot, 0)
                        ' The rate goes through Format "00.00" before use, so it is rounded to two
                        ' decimals before the multiplication.
                        sizeIva = My_Formati(nofreeIva * CDbl(Format(Iva, "00.00")) / 100, decTot, 0)
                        sizePrice = My_Formati(CDbl(db1.Item(2, linea).Value), decTot, 0)
                    Else
                        ' Here the grid price is net and tax is added on top, so a price of 100 at
                        ' 16 gives a tax of 16 and a total of 116.
                        nofreeIva = My_Formati(CDbl(db1.Item(2, linea).Value), decTot, 0)
                        sizeIva = My_Formati(nofreeIva * CDbl(Format(Iva, "00.00")) / 100, decTot, 0)
                        sizePrice = My_Formati(nofreeIva + sizeIva, decTot, 0)
                    End If
                    ' The tax line shows the tax label, rate, currency and amount, while precio
                    ' shows the net amount.
                    CantidadIva = " " & IVApais.ToString & " " & Format(Iva, "0.00") & "% " & lblhidemoneda.Text & " " & sizeIva
                    precio = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(nofreeIva, decTot, 1)
                End If
                ' This line carries sizePrice, the amount after tax, with the sales prefix.
                CantidadSinIva = monedaventas & " " & My_Formati(sizePrice, decTot, 1)
                FormateAgregada = ""
                ' The other-currency line is built only when the checkbox is checked and lblmoneda
                ' matches Mone, converting the price at the rate returned for Monex1.
                If (chkotrasmonedas.CheckState = CheckState.Checked) Then
                    If lblmoneda.Text = Mone.ToString Then
                        FormateAgregada = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(sizePrice, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
            Else
                ' Without tax display, only precio is filled and the three extra strings stay
                ' empty, so no extra lines are drawn below the price.
                nofreeIva = My_Formati(CDbl(db1.Item(2, linea).Value), decTot, 0)
                precio = monedaventas & " " & My_Formati(nofreeIva, decTot, 1)
                CantidadIva = ""
                CantidadSinIva = ""
                FormateAgregada = ""
                If (chkotrasmonedas.CheckState = CheckState.Checked) Then
                    If lblmoneda.Text = Mone.ToString Then
                        FormateAgregada = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(nofreeIva, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
            End If
            ' When the logo exists, medidaimagy shifts the company name and barcode 130 pixels
            ' right, which is the 100-pixel image plus a margin.
            Dim medidaimagy As Integer = 0

            ' The logo is loaded from disk again for each label, and Using disposes it right after
            ' drawing.
            If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.jpg") Then
                Using logo As Image = Image.FromFile(RutaMain.ToString & EmpFolder & "Servicios\logo.jpg")
                    ev.Graphics.DrawImage(logo, X1 + 10, Y1 + (hd + 5), 100, 100)
                End Using
                medidaimagy = 130
            End If

            'ESPACIO PARA EL SIGUIENTE DRAW ESTRING

            Dim canty As Integer = Fuente.GetHeight(ev.Graphics) * 2

            If chkdatos.CheckState = CheckState.Checked Then
                'NOMBRE Y RIF DE LA EMPRESA
                Fuente.Dispose()
                Fuente = New Font("Arial", 10, FontStyle.Regular)
                Dim NameEmpresa As New Rectangle(X1 + medidaimagy, Y1 + (hd + 5), Vwidth - 10, canty)
                ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, Fuente, Brushes.Black, NameEmpresa, strFleft)
                hd = hd + (Fuente.GetHeight(ev.Graphics) * 2)
            End If

            'CODIGO DE BARRAS
            sizecodeW = 140
            sizecodeH = 50

            If chkbarra.CheckState = CheckState.Checked Then

                If ComboBox1.Text = "Code39" Then
                    Dim codigo39 As New Code39()
                    ev.Graphics.DrawImage(codigo39.Generate(CStr(db1.Item(0, linea).Value)), X1 + medidaimagy, Y1 + (hd + 5), sizecodeW, sizecodeH)
                ElseIf ComboBox1.Text = "Ean13" Then
                    ' EAN-13 is used only for numeric codes of at least 13 characters; any other
                    ' code, such as "12345", falls back to Code128 set B.
                    If Not IsNumeric(db1.Item(0, linea).Value) Or CStr(db1.Item(0, linea).Value).Length < 13 Then
                        Dim code128B As New Code128_CharacterSetB()
                        ev.Graphics.DrawImage(code128B.Generate(CStr(db1.Item(0, linea).Value), True), X1 + medidaimagy, Y1 + (hd + 5), sizecodeW, sizecodeH)
                    Else
                        Dim ean13 As New EAN13
                        ev.Graphics.DrawImage(ean13.Generate(CStr(db1.Item(0, linea).Value)), X1 + medidaimagy, Y1 + (hd + 5), sizecodeW, sizecodeH)
                    End If
                Else
                    ' Any unlisted symbology sets the combo box back to Code128 during printing
                    ' and draws Code128 set B.
                    ComboBox1.Text = "Code128"
                    Dim code128B As New Code128_CharacterSetB()
                    ev.Graphics.DrawImage(code128B.Generate(CStr(db1.Item(0, linea).Value), True), X1 + medidaimagy, Y1 + (hd + 5), sizecodeW, sizecodeH)
                End If
            Else
                ' Without a barcode but with a logo, hd moves down 110 so the lines below clear
                ' the 100-pixel image.
                If medidaimagy > 0 Then
                    hd = hd + 110
                End If
            End If

            Dim StrFecha As New StringBuilder

            If chkfecha.CheckState = CheckState.Checked Then
                Fuente.Dispose()
                Fuente = New Font("Arial", 14, FontStyle.Bold)
                Dim fecha As String = ""
                ' An empty date in column 5 falls back to the date shown on the main form;
                ' otherwise its first 10 characters are used.
                If CStr(db1.Item(5, linea).Value) <> "" Then
                    fecha = Microsoft.VisualBasic.Left(CStr(db1.Item(5, linea).Value), 10)
                Else
                    fecha = Main.LblFecaja.Text
                End If
                StrFecha.Length = 0
                StrFecha.Append(GetLaFechaAqui(fecha))
                ' The date is placed 20 pixels to the right of the barcode area, and its width is
                ' whatever is left of Vwidth.
                Dim PosFecha As Integer = X1 + medidaimagy + sizecodeW + 20
                Dim FechaPos As New Rectangle(PosFecha, Y1 + hd + 20, Vwidth - (PosFecha - X1), Fuente.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(StrFecha.ToString, Fuente, Brushes.Black, FechaPos, strFleft)

                hd = hd + (Fuente.GetHeight(ev.Graphics))
            End If

            ' The gap after the header uses the font in effect at this point: 14 point if the date
            ' was drawn, 10 point if only the company name was, and otherwise 8 point.
            hd = hd + (Fuente.GetHeight(ev.Graphics) * 2)

            'PARA LOS LABELS
            Dim liness(3) As String
            ' Both arrays have four slots, but only the first three can be set, so the last slot
            ' stays empty and is skipped.
            Dim lines(3) As Integer

            If (chkl1.CheckState = CheckState.Checked) Then
                liness(0) = txtli1.Text
                lines(0) = Convert.ToInt32(nu1.Value)
            End If

            If (chkl2.CheckState = CheckState.Checked) Then
                liness(1) = txtli2.Text
                lines(1) = Convert.ToInt32(nu2.Value)
            End If

            If (chkl3.CheckState = CheckState.Checked) Then
                liness(2) = txtli3.Text
                lines(2) = Convert.ToInt32(nu3.Value)
            End If


            Dim l As Integer
            For l = 0 To UBound(liness)
                ' Each configured line is matched by its text: Codigo uses column 0, Descripción
                ' column 1, Referencia column 4 cut to 30 characters, and Precio the price text.
                If Not liness(l) = "" Then
                    Dim addPrecio As String = ""
                    Dim addPreciosiniva As String = ""
                    Dim addPrecio_Dif As String = ""
                    Dim opc As Int16
                    Dim laxfuente As System.Drawing.FontStyle
                    If liness(l) = "Codigo" Then
                        StrFecha.Length = 0
                        StrFecha.Append("Código: " & db1.Item(0, linea).Value)
                        laxfuente = FontStyle.Bold

                    ElseIf liness(l) = "Descripción" Then
                        StrFecha.Length = 0
                        StrFecha.Append(db1.Item(1, linea).Value)
                        laxfuente = FontStyle.Regular

                    ElseIf liness(l) = "Referencia" Then
                        StrFecha.Length = 0
                        StrFecha.Append("Ref: " & Microsoft.VisualBasic.Left(CStr(db1.Item(4, linea).Value), 30))
                        laxfuente = FontStyle.Regular

                    ElseIf liness(l) = "Precio" Then
                        StrFecha.Length = 0
                        StrFecha.Append(precio)
                        laxfuente = FontStyle.Bold

                        addPrecio = CantidadIva
                        addPreciosiniva = CantidadSinIva
                        addPrecio_Dif = FormateAgregada
                        ' opc marks the price line so that the tax, total and other-currency lines
                        ' follow it in the same font.
                        opc = 1
                    End If

                    Fuente.Dispose()
                    ' Each line is drawn centred in a box one font-height tall, using the size
                    ' chosen for that line, and hd then moves down by that height.
                    Fuente = New Font("Arial", lines(l), laxfuente)
                    Dim NameEmpresa As New Rectangle(X1, Y1 + hd, Vwidth - 10, Fuente.GetHeight(ev.Graphics))
                    ev.Graphics.DrawString(StrFecha.ToString, Fuente, Brushes.Black, NameEmpresa, strFcenter)
                    hd = hd + (Fuente.GetHeight(ev.Graphics))

                    ' Each extra price line is drawn only when its text is not empty, and each one
                    ' adds one font height to hd.
                    If opc = 1 Then
                        If addPrecio.Length > 0 Then
                            Dim Precio_Iva As New Rectangle(X1, Y1 + hd, Vwidth - 10, Fuente.GetHeight(ev.Graphics))
                            ev.Graphics.DrawString(addPrecio, Fuente, Brushes.Black, Precio_Iva, strFcenter)
                            hd = hd + (Fuente.GetHeight(ev.Graphics))
                        End If
                        If addPreciosiniva.Length > 0 Then
                            Dim preciosiniva As New Rectangle(X1, Y1 + hd, Vwidth - 10, Fuente.GetHeight(ev.Graphics))
                            ev.Graphics.DrawString(addPreciosiniva, Fuente, Brushes.Black, preciosiniva, strFcenter)
                            hd = hd + (Fuente.GetHeight(ev.Graphics))
                        End If

                        If addPrecio_Dif.Length > 0 Then
                            Dim cambiobs_ As New Rectangle(X1, Y1 + hd, Vwidth - 10, Fuente.GetHeight(ev.Graphics))
                            ev.Graphics.DrawString(addPrecio_Dif, Fuente, Brushes.Black, cambiobs_, strFcenter)
                            hd = hd + (Fuente.GetHeight(ev.Graphics))
                        End If
                    End If
                End If

            Next

            ' hd returns to zero so the next label starts at its own top.
            hd = 0
            ' The font also returns to 8 for the next label.
            Fuente.Dispose()
            Fuente = New System.Drawing.Font("Arial", 8, FontStyle.Regular)


            ' Column 3 is the number of copies of each row, and PorActual counts copies already
            ' drawn; with 3 copies, PorActual goes 0, 1, 2 and then linea moves to the next row.
            If PorActual >= Val(db1.Item(3, linea).Value) - 1 Then
                linea = linea + 1
                PorActual = 0
            Else
                PorActual = PorActual + 1
            End If


            ' Labels alternate between X1 30 and 550; after the right column, Y1 moves down 390
            ' and X1 returns to 30.
            If Not (X1 < 550) Then
                Y1 = Y1 + 390
                X1 = 30
            Else
                X1 = X1 + 520
            End If


            ' ItemsImpresos counts labels across all pages, while ItemsActuales counts only those
            ' on this page.
            ItemsImpresos = ItemsImpresos + 1
            ItemsActuales = ItemsActuales + 1
        End While
        Fuente.Dispose()

        ' Once maximoTotal is reached, both counters reset and printing ends; otherwise only the
        ' page counter resets and another page is requested.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0
            Y1 = 50
            X1 = 30
            ev.HasMorePages = False
        Else
            Y1 = Y1 + 20
            ItemsActuales = 0
            Y1 = 50
            X1 = 30
            ev.HasMorePages = True
        End If

    End Sub
#End Region
End Class
