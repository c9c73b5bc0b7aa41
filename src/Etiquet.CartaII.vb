' Prints product labels in a grid, one label for each copy of each row of the Db1 grid, from a
' handler with the PrintPage signature. Rs2 keeps its place between pages in form fields: linea is
' the current row, PorActual counts the copies of that row already printed, ItemsActuales counts
' the labels on this page and ItemsImpresos counts the labels in the whole job. maxItems and
' maximoTotal cap those two counts. Each label is built from the top down, stacking company data,
' a barcode, up to three text lines and a date, and each part pushes the running vertical offset
' further down. The page ends when either cap is reached, and HasMorePages asks for another page
' until maximoTotal labels have been printed.
Imports System.Drawing.Drawing2D
Imports System.Text
Imports System.Math
Imports System.Drawing.Printing

Imports System.Drawing.Imaging
Imports System.Drawing.Image
Imports System.Data.SqlClient
Imports System.Drawing.Text.PrivateFontCollection

Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every call fills one page and returns, so all progress that must outlast a page lives in
    ''' form fields, not in these locals.
    ''' </summary>
    Private Sub Rs2(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        ' Xpos and YPos are the top-left corner of the current label cell, starting at 20 and 46
        ' on each page.
        Dim Xpos As Integer = 20
        Dim YPos As Integer = 46
        ' Despite its name, leftMargin is the vertical offset inside the current label; each drawn
        ' part adds its height, and it returns to 0 before the next label.
        Dim leftMargin As Integer = 0
        Dim formatright As New StringFormat()
        Dim formatcenter As New StringFormat(StringFormatFlags.NoClip)
        Dim formatleft As New StringFormat(StringFormatFlags.NoClip)
        Dim fuente As New Font("Arial", 8, FontStyle.Regular)
        formatright.Alignment = StringAlignment.Far
        formatcenter.Alignment = StringAlignment.Center
        formatleft.Alignment = StringAlignment.Near
        Dim iva As Double
        Dim ivas As Double
        Dim ivasiniva As Double
        Dim ivaagremarti As Double
        Dim IMPIVAetiquet As String
        Dim preciolista As String
        Dim estilo As FontStyle
        ' totaprecio records which text slot (1 to 3) holds the price, so the secondary price line
        ' is drawn only directly beneath it.
        Dim totaprecio As Integer = 0

        ' Prefix for the tax-inclusive price line, made from the user's price caption and the
        ' hidden currency label.
        Dim monedaprecio As String = txtprex.Text & " " & lblhidemoneda.Text
        While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(Db1.Item(3, linea).Value) < 1 : linea += 1 : Loop
            ' The rate comes from matching column 6 against tax names 1 to 3; any other name,
            ' including tax name 0, gives a rate of 0.
            If Db1.Item(6, linea).Value = ModMain.DevTaxNameSTR(1) Then iva = ModMain.Iva1 Else If Db1.Item(6, linea).Value = ModMain.DevTaxNameSTR(2) Then iva = ModMain.Iva2 Else If Db1.Item(6, linea).Value = ModMain.DevTaxNameSTR(3) Then iva = ModMain.Iva3 Else iva = 0

            Dim agremone As String = ""
            Dim imprimiomondif As String = ""
            If chkiva.CheckState = CheckState.Checked Then
                Dim preciomoneda As String = ""
                ' Rows carrying tax name 0 print the stored price with an "(E) " tag and no tax
                ' amount; preciomoneda stays empty here.
                If Db1.Item(6, linea).Value = ModMain.DevTaxNameSTR(0) Then
                    IMPIVAetiquet = "(E) "
                    ivas = Db1.Item(2, linea).Value
                    ivasiniva = 0
                    ivaagremarti = ivas
                    imprimiomondif = ""
                    preciolista = txtprex.Text & " " & lblhidemoneda.Text & ModMain.My_Formati(ivas, decTot, 1) & " " & IMPIVAetiquet
                Else
                    ' yesIva means the grid price already includes tax, so net and tax are taken
                    ' out of it; otherwise the grid price is net and tax is added on top.
                    If yesIva Then
                        ' Builds the divisor from the rate. For a rate of 16 the divisor is
                        ' 1.16, and for 12.5 it is 1.125. A gross price of 116 at 16 gives a
                        ' net of 100.
                        ivas = ModMain.My_Formati(CDbl(Db1.Item(2, linea).Value) / (1 + iva / 100.0), decTot, 0)
                        ' Tax is computed on the net price: a net of 100 at a rate of 16 gives 100
                        ' * 16 / 100 = 16.
                        ivasiniva = ModMain.My_Formati(ivas * Format(iva, "00.00") / 100.0, decTot, 0)
                        ivaagremarti = ModMain.My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                    Else
                        ' The price is net here, so the gross is net plus tax: 100 at 16 gives tax
                        ' 16 and gross 116.
                        ivas = ModMain.My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                        ivasiniva = ModMain.My_Formati(ivas * Format(iva, "00.00") / 100.0, decTot, 0)
                        ivaagremarti = ModMain.My_Formati(ivas + ivasiniva, decTot, 0)
                    End If
                    ' The tax label combines the country's tax name, the rate and the tax amount,
                    ' for example a rate of 16 followed by the currency label and 16.
                    IMPIVAetiquet = ModMain.IVApais.ToString & " " & iva & "% " & lblhidemoneda.Text & ivasiniva

                    preciolista = txtprex.Text & " " & lblhidemoneda.Text & ModMain.My_Formati(ivas, decTot, 1) & " " & IMPIVAetiquet
                    ' The gross price is formatted with a thousands separator and two decimals, so
                    ' 1234.5 prints as "1,234.50".
                    preciomoneda = monedaprecio & " " & Format(ivaagremarti, "#,##0.00")
                End If
                If chkotrasmonedas.CheckState = CheckState.Checked Then

                    ' A converted price is added only when the label's currency equals the main
                    ' currency; the gross amount is converted at the internal rate looked up for
                    ' Monex1.
                    If lblmoneda.Text = ModMain.Mone.ToString Then
                        agremone = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(ivaagremarti, DevMonedaValorcambioInternaDBL(ModMain.Monex1.ToString))
                    End If
                End If

                ' This text becomes the second price line; for exempt rows it holds only the
                ' converted part, which may be empty.
                imprimiomondif = preciomoneda & agremone
            Else
                ' Without the tax option, the stored price prints as it is, with no tax label and
                ' no second price line.
                ivas = ModMain.My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                preciolista = txtprex.Text & " " & lblmoneda.Text & " " & ModMain.My_Formati(ivas, decTot, 1) & agremone
                IMPIVAetiquet = ""
                imprimiomondif = ""
            End If

            ' Optional first line with the company name and tax identifier, at the font size set
            ' in NuDatosEmpresa.
            If chkdatos.CheckState = CheckState.Checked Then
                fuente.Dispose()
                fuente = New Font("Arial", CInt(Val(NuDatosEmpresa.Value)), FontStyle.Regular)
                Dim descripDATOEMPRESA As New Rectangle(Xpos, YPos + leftMargin, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(ModMain.NombreEmpresa.ToString & " " & ModMain.RifEmpresa.ToString, fuente, Brushes.Black, descripDATOEMPRESA, formatcenter)
                leftMargin = leftMargin + fuente.GetHeight(ev.Graphics)
            End If

            ' The margin is a tenth of the label width, and the code fills the rest, centred.
            ' With Vwidth 150 the margin is 15 and the width 120.
            Dim mediocodeW As Integer = CType(Vwidth / 10, Integer)
            sizecodeW = CType(Vwidth - (mediocodeW * 2), Int16)

            ' The barcode takes half the label height and the centred width computed above.
            sizecodeH = Vheigh / 2
            If chkbarra.CheckState = CheckState.Checked Then

                ' The symbology comes from the combo text, and the encoded value is always column
                ' 0.
                If ComboBox1.Text = "Code39" Then
                    Using bcImg As Image = ax.ReturnCodeBarCode39(Db1.Item(0, linea).Value, False)
                        ev.Graphics.DrawImage(bcImg, Xpos + mediocodeW, YPos + leftMargin, sizecodeW, sizecodeH)
                    End Using
                    leftMargin = leftMargin + sizecodeH
                ElseIf ComboBox1.Text = "Ean13" Then

                    ' EAN-13 is used only for numeric values at least 13 characters long; any
                    ' other value falls back to Code128 so it still gets a barcode.
                    If Not IsNumeric(Db1.Item(0, linea).Value) Or CStr(Db1.Item(0, linea).Value).Length < 13 Then
                        Using bcImg As Image = ax.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                            ev.Graphics.DrawImage(bcImg, Xpos + mediocodeW, YPos + leftMargin, sizecodeW, sizecodeH)
                        End Using

                        leftMargin = leftMargin + sizecodeH
                    Else
                        ' Each Using block disposes the generated image right after it is drawn,
                        ' so no image lives beyond one label.
                        Using bcImg As Image = ax.ReturnCodeBarEan13(Db1.Item(0, linea).Value)
                            ev.Graphics.DrawImage(bcImg, Xpos + mediocodeW, YPos + leftMargin, sizecodeW, sizecodeH)
                        End Using

                        leftMargin = leftMargin + sizecodeH
                    End If
                ElseIf ComboBox1.Text = "Qr" Then

                    ' The QR image is square, sizecodeH on each side, so it is narrower than the
                    ' linear codes and starts at the same left offset.
                    Using bcImg As Image = ax.ReturnCodeBarQR(Db1.Item(0, linea).Value)
                        ev.Graphics.DrawImage(bcImg, Xpos + mediocodeW, YPos + leftMargin, sizecodeH, sizecodeH)
                    End Using

                    leftMargin = leftMargin + sizecodeH
                Else
                    ' Any other combo text is reset to Code128, and a new local generator shadows
                    ' ax for this draw.
                    ComboBox1.Text = "Code128"
                    Dim ax As New CodigosBarraAll
                    Using bcImg As Image = ax.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                        ev.Graphics.DrawImage(bcImg, Xpos + mediocodeW, YPos + leftMargin, sizecodeW, sizecodeH)
                    End Using
                    leftMargin = leftMargin + sizecodeH
                End If
            End If
            Dim mytextrow As StringBuilder
            '============================================================================================
            '1111111111111111111111111111111
            mytextrow = New StringBuilder
            ' Text slot 1: the txtli1 caption picks code, description, reference or price, and
            ' NuLinea1 sets the font size.
            If chkl1.CheckState = CheckState.Checked Then
                Dim monedaprecioint As String = ""
                Dim mondifint As String = ""
                If txtli1.Text = "Codigo" Then
                    mytextrow.Length = 0
                    mytextrow.Append(Db1.Item(0, linea).Value)

                    estilo = FontStyle.Bold
                ElseIf txtli1.Text = "Descripción" Then
                    mytextrow.Length = 0
                    ' Descriptions and references are cut to 30 characters so they fit on one line
                    ' of the label.
                    mytextrow.Append(Strings.Left(Db1.Item(1, linea).Value, 30))

                    estilo = FontStyle.Regular
                ElseIf txtli1.Text = "Referencia" Then
                    mytextrow.Length = 0
                    mytextrow.Append("Ref: " & Strings.Left(Db1.Item(4, linea).Value, 30))

                    estilo = FontStyle.Regular
                ElseIf txtli1.Text = "Precio" Then
                    mytextrow.Length = 0
                    ' The price slot also takes the second price line, so it can be printed just
                    ' below in the same font.
                    mytextrow.Append(preciolista)
                    estilo = FontStyle.Bold
                    monedaprecioint = IMPIVAetiquet
                    mondifint = imprimiomondif
                    totaprecio = 1
                End If
                ' The previous font is disposed before a new one is made at this slot's size and
                ' style, so only one font is held at a time.
                fuente.Dispose()
                fuente = New Font("Arial", CType(NuLinea1.Value, Single), estilo)
                Dim descripPRODUCTO As New Rectangle(Xpos, YPos + leftMargin, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(mytextrow.ToString, fuente, Brushes.Black, descripPRODUCTO, formatcenter)
                leftMargin = leftMargin + fuente.GetHeight(ev.Graphics)

                If totaprecio = 1 Then
                    ' The second line appears only when there is gross or converted text, which
                    ' never happens without the tax option.
                    If mondifint.Length > 0 Then

                        Dim descripPRODUCTOeuro As New Rectangle(Xpos, YPos + leftMargin, Vwidth - 10, fuente.GetHeight(ev.Graphics))

                        ev.Graphics.DrawString(mondifint, fuente, Brushes.Black, descripPRODUCTOeuro, formatcenter)
                        leftMargin = leftMargin + fuente.GetHeight(ev.Graphics)
                    End If

                End If

            End If

            '222222222222222222222
            If chkl2.CheckState = CheckState.Checked Then
                Dim monedaprecioint As String = ""
                Dim mondifint As String = ""
                If txtli2.Text = "Codigo" Then
                    mytextrow.Length = 0
                    mytextrow.Append(Db1.Item(0, linea).Value)

                    estilo = FontStyle.Bold
                ElseIf txtli2.Text = "Descripción" Then
                    mytextrow.Length = 0
                    mytextrow.Append(Strings.Left(Db1.Item(1, linea).Value, 30))

                    estilo = FontStyle.Regular
                ElseIf txtli2.Text = "Referencia" Then
                    mytextrow.Length = 0
                    mytextrow.Append("Ref: " & Strings.Left(Db1.Item(4, linea).Value, 30))

                    estilo = FontStyle.Regular
                ElseIf txtli2.Text = "Precio" Then
                    mytextrow.Length = 0
                    mytextrow.Append(preciolista)
                    estilo = FontStyle.Bold
                    monedaprecioint = IMPIVAetiquet
                    mondifint = imprimiomondif
                    totaprecio = 2
                End If
                fuente.Dispose()
                fuente = New Font("Arial", CType(nu2.Value, Single), estilo)
                Dim descripPRODUCTO As New Rectangle(Xpos, YPos + leftMargin, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(mytextrow.ToString, fuente, Brushes.Black, descripPRODUCTO, formatcenter)
                leftMargin = leftMargin + fuente.GetHeight(ev.Graphics)

                If totaprecio = 2 Then
                    If mondifint.Length > 0 Then
                        Dim descripPRODUCTOeuro As New Rectangle(Xpos, YPos + leftMargin, Vwidth - 10, fuente.GetHeight(ev.Graphics))

                        ev.Graphics.DrawString(mondifint, fuente, Brushes.Black, descripPRODUCTOeuro, formatcenter)
                        leftMargin = leftMargin + fuente.GetHeight(ev.Graphics)
                    End If

                End If
            End If
            '3333333333333333333333333333333333333333
            If chkl3.CheckState = CheckState.Checked Then
                Dim monedaprecioint As String = ""
                Dim mondifint As String = ""
                If txtli3.Text = "Codigo" Then
                    mytextrow.Length = 0
                    mytextrow.Append(Db1.Item(0, linea).Value)

                    estilo = FontStyle.Bold
                ElseIf txtli3.Text = "Descripción" Then
                    mytextrow.Length = 0
                    mytextrow.Append(Strings.Left(Db1.Item(1, linea).Value, 30))

                    estilo = FontStyle.Regular
                ElseIf txtli3.Text = "Referencia" Then
                    mytextrow.Length = 0
                    mytextrow.Append("Ref: " & Strings.Left(Db1.Item(4, linea).Value, 30))

                    estilo = FontStyle.Regular
                ElseIf txtli3.Text = "Precio" Then
                    mytextrow.Length = 0
                    mytextrow.Append(preciolista)
                    estilo = FontStyle.Bold
                    monedaprecioint = IMPIVAetiquet
                    mondifint = imprimiomondif
                    totaprecio = 3
                End If
                fuente.Dispose()
                fuente = New Font("Arial", CType(nu3.Value, Single), estilo)
                Dim descripPRODUCTO As New Rectangle(Xpos, YPos + leftMargin, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(mytextrow.ToString, fuente, Brushes.Black, descripPRODUCTO, formatcenter)
                leftMargin = leftMargin + fuente.GetHeight(ev.Graphics)

                If totaprecio = 3 Then
                    If mondifint.Length > 0 Then

                        Dim descripPRODUCTOeuro As New Rectangle(Xpos, YPos + leftMargin, Vwidth - 10, fuente.GetHeight(ev.Graphics))

                        ev.Graphics.DrawString(mondifint, fuente, Brushes.Black, descripPRODUCTOeuro, formatcenter)
                        leftMargin = leftMargin + fuente.GetHeight(ev.Graphics)
                    End If

                End If
            End If
            If chkfecha.CheckState = CheckState.Checked Then
                fuente.Dispose()
                fuente = New Font("Arial", CInt(Val(NuFecha.Value)), FontStyle.Regular)
                Dim elfecha As String = ""
                ' The date is the first 10 characters of column 5; an empty cell falls back to the
                ' date shown on the MAIN form, and GetLaFechaAqui formats it.
                If CStr(Db1.Item(5, linea).Value) <> "" Then
                    elfecha = Strings.Left(Db1.Item(5, linea).Value, 10)
                Else
                    elfecha = MAIN.LblFecaja.Text
                End If
                mytextrow.Length = 0
                mytextrow.Append(GetLaFechaAqui(elfecha))

                Dim descripFECHA As New Rectangle(Xpos, YPos + leftMargin, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(mytextrow.ToString, fuente, Brushes.Black, descripFECHA, formatcenter)
                leftMargin = leftMargin + fuente.GetHeight(ev.Graphics)
            End If
            ' The offset goes back to 0 so the next label starts at the top of its own cell.
            leftMargin = 0

            If chkcut.CheckState = CheckState.Checked Then
                ' A horizontal cut guide runs 90 units below the label top, across the page from x
                ' 1 to 800.
                ev.Graphics.DrawLine(Pens.LightGray, 1, YPos + 90, 800, YPos + 90) ' Lineas entre los items
            End If

            ' PorActual counts copies of the current row. With 3 copies it goes 0 to 1 to 2, and
            ' at 2 (which is 3 - 1) the row is finished, so linea advances and the count resets.
            If PorActual >= Val(Db1.Item(3, linea).Value) - 1 Then
                linea += 1
                PorActual = 0
            Else
                PorActual += 1
            End If

            ' Columns sit at x 20, 180, 340, 500 and 660, stepping by 160. After the label at 660
            ' the position wraps to 20 and moves down 100, so each grid row holds five labels.
            If Xpos >= 640 Then
                YPos += 100
                Xpos = 20
            Else
                If chkcut.CheckState = CheckState.Checked Then
                    ' A vertical cut guide sits 150 right of the label's left edge and runs down
                    ' to y 1020; it is skipped after the last column.
                    ev.Graphics.DrawLine(Pens.LightGray, Xpos + 150, YPos + leftMargin, Xpos + 150, 1020) ' Lineas entre los items
                End If
                Xpos += 160

            End If
            ItemsImpresos += 1
            ItemsActuales += 1

        End While
        ' When the job total is reached, both item counters reset so a later print run starts
        ' counting from zero, and no further page is requested.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0

            YPos = 46
            Xpos = 20
            ev.HasMorePages = False
        Else
            YPos = YPos + 20
            ' Only the per-page count resets here; ItemsImpresos, linea and PorActual carry over
            ' so the next page continues with the same row and copy.
            ItemsActuales = 0

            YPos = 46
            Xpos = 20

            ev.HasMorePages = True


        End If
        ' Disposes the font created for the last drawn part.
        fuente.Dispose()
    End Sub

End Class
