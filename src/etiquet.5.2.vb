' Prints product labels, one per copy asked for in each db1 row, using the form's check boxes,
' text boxes and numeric controls for layout. rs6 takes PrintPageEventArgs, so it runs once per
' page. It loops while ItemsActuales is below maxItems and ItemsImpresos is below maximoTotal.
' Each pass picks a tax rate, builds the price strings and draws the text lines, logo, company
' data, barcode and date. It then advances linea and PorActual. These values live outside the
' method and carry over between page events, which lets the next page resume where this one
' stopped.
#Region "Imports"

Imports System

Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Text.RegularExpressions.Regex

Imports MySql.Data.MySqlClient
#End Region
Partial Public Class etiquet
    Inherits System.Windows.Forms.Form

    Private Sub rs6(ByVal sender As Object, ByVal ev As PrintPageEventArgs)


        'Creamos las coordenadas para albergar la información
        Dim NX, NY As Integer

        Dim format1 As New StringFormat
        Dim format2 As New StringFormat(StringFormatFlags.NoClip)
        Dim format3 As New StringFormat(StringFormatFlags.NoClip)

        ' Each text block creates a Font with its own size and style and disposes the previous one
        ' first, so only the current Font is alive; the last one is disposed after the loop.
        Dim fuente As New Font("Arial", 8, FontStyle.Regular)


        format1.Alignment = StringAlignment.Far
        ' Center is used for the title, text lines and price lines; Near is used for the company
        ' and date text, which start at the left edge of their rectangles.
        format2.Alignment = StringAlignment.Center
        format3.Alignment = StringAlignment.Near 'EN vez de la definiciones de Rectangle.

        ' NX and NY are the label origin; NX moves right by 20 for each label drawn on the page
        ' while NY stays at 2.
        NX = 2
        NY = 2

        Dim cc As Double

        ' Prefix text plus currency, used before the single price when tax is hidden and before
        ' the total when tax is shown.
        Dim SEGURIDAD2 As String = txtprex.Text + " " + lblhidemoneda.Text


        ' Running vertical offset for the text column, grown by each drawn line's height; it is
        ' not reset inside the loop, so it keeps growing across labels on the same page.
        Dim SEGURIDADX1 As Integer = 50

        Dim segCIVA7_price, segCIVA7_ivaprice, segCIVA7_cprice, SEGURIDADZ As Double
        Dim SEGURIDAD8, SEGURIDAD9, SEGURIDAD10, SEGURIDAD11 As String
        Dim SEGUX2, SEGUX3 As System.Text.StringBuilder

        Dim Algo As FontStyle
        Dim marcaPrecio As System.Int16

        While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(db1(3, linea).Value) < 1 : linea += 1 : Loop

            ' The background image is drawn only when the path exists, scaled to Vwidth by Vheigh
            ' at the label origin; Using disposes it after drawing so the file is released.
            If My.Computer.FileSystem.FileExists(lblimagenruta.Text) Then
                Using imgFondo As Image = Image.FromFile(lblimagenruta.Text)
                    ev.Graphics.DrawImage(imgFondo, NX, NY, Vwidth, Vheigh)
                End Using
            End If

            ' The title font size comes from nuoferta and its box is twice that size tall, so size
            ' 12 gives a box 24 high starting 10 below the offset; the offset then moves by three
            ' line heights to leave room under the title.
            If chktitulo.CheckState = CheckState.Checked Then
                Dim SEGUSL1 As Integer = Val(nuoferta.Value)
                fuente.Dispose()
                fuente = New Font("Arial", SEGUSL1, FontStyle.Bold)
                Dim rec3 As New Rectangle(NX, SEGURIDADX1 + 10, Vwidth, (SEGUSL1 * 2))
                ev.Graphics.DrawString(txtmensoferta.Text, fuente, System.Drawing.Brushes.Black, rec3, format2)
                SEGURIDADX1 += (fuente.GetHeight(ev.Graphics) * 3)
            End If

            ' The tax name in column 6 is matched against DevTaxNameSTR entries 1 to 3 to pick
            ' Iva1 to Iva3; any other name, including entry 0, gives a rate of 0.
            Select Case db1(6, linea).Value
                Case DevTaxNameSTR(1)
                    cc = Iva1
                Case DevTaxNameSTR(2)
                    cc = Iva2
                Case DevTaxNameSTR(3)
                    cc = Iva3
                Case Else
                    cc = 0
            End Select


            ' With chkiva checked the label shows net, tax and total separately; rows whose tax
            ' name equals DevTaxNameSTR(0) get the "(E)" marker, zero tax and a total equal to the
            ' price.
            If chkiva.CheckState = CheckState.Checked Then
                If db1(6, linea).Value = DevTaxNameSTR(0) Then
                    SEGURIDAD8 = "(E)"
                    segCIVA7_price = db1(2, linea).Value
                    segCIVA7_ivaprice = 0
                    segCIVA7_cprice = segCIVA7_price

                    SEGURIDAD9 = lblhidemoneda.Text + " " + My_Formati(segCIVA7_price, decTot, 1)

                Else

                    If yesIva = True Then
                        ' With yesIva the grid price already includes tax, and the net is taken
                        ' back out by dividing by one plus the rate over 100, so at a rate of 16
                        ' 116 becomes 100 net plus 16 tax.
                        segCIVA7_price = My_Formati(db1(2, linea).Value / (1 + cc / 100), decTot, 0)
                        ' The rate passes through Format with two decimals before the multiply, so
                        ' the tax uses the rate as formatted.
                        segCIVA7_ivaprice = My_Formati(segCIVA7_price * Format(cc, "00.00") / 100, decTot, 0)
                        segCIVA7_cprice = My_Formati(db1(2, linea).Value, decTot, 0)
                    Else
                        ' Here column 2 is taken as the net price, so 100 at a rate of 16 gives 16
                        ' tax and a 116 total.
                        segCIVA7_price = My_Formati(db1(2, linea).Value, decTot, 0)
                        segCIVA7_ivaprice = My_Formati(segCIVA7_price * Format(cc, "00.00") / 100, decTot, 0)
                        segCIVA7_cprice = My_Formati(segCIVA7_price + segCIVA7_ivaprice, decTot, 0)
                    End If


                    ' Tax line: the IVApais label, the rate with two decimals, the currency and
                    ' the tax amount.
                    SEGURIDAD8 = " " + IVApais.ToString + " " + Format(cc, "0.00") + "% " + lblhidemoneda.Text + " " + CStr(segCIVA7_ivaprice)

                    SEGURIDAD9 = txtprex.Text + " " + lblhidemoneda.Text + " " + My_Formati(segCIVA7_price, decTot, 1)

                End If
                ' Total line; the converted line is built only when chkotrasmonedas is checked and
                ' lblmoneda matches Mone.
                SEGURIDAD10 = SEGURIDAD2 + " " + My_Formati(segCIVA7_cprice, decTot, 1)
                SEGURIDAD11 = ""
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        SEGURIDAD11 = txtnameotrmone.Text + " " + CStr(PriceInDifMoneyDownS(segCIVA7_cprice, DevMonedaValorcambioInternaDBL(Monex1.ToString)))
                    End If
                End If
            Else

                ' Without tax display only the price line is built from column 2; the tax and
                ' total strings are set empty so they are skipped when drawing.
                segCIVA7_price = My_Formati(db1(2, linea).Value, decTot, 0)
                SEGURIDAD9 = SEGURIDAD2 + " " + My_Formati(segCIVA7_price, decTot, 1)
                SEGURIDAD8 = ""
                SEGURIDAD10 = ""
                SEGURIDAD11 = ""
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        SEGURIDAD11 = txtnameotrmone.Text + " " + CStr(PriceInDifMoneyDownS(segCIVA7_price, DevMonedaValorcambioInternaDBL(Monex1.ToString)))
                    End If
                End If
            End If

            ' li holds the names of up to three chosen text lines and li2 their font sizes;
            ' unchecked slots and index 3 stay Nothing, which equals "" in the test below, so they
            ' are skipped.
            SEGUX2 = New System.Text.StringBuilder
            Dim li() As String

            Dim li2() As Integer

            ReDim li(0 To 3)

            ReDim li2(0 To 3)

            If chkl1.CheckState = CheckState.Checked Then
                li(0) = txtli1.Text
                li2(0) = Convert.ToInt32(nu1.Value)
            End If
            If chkl2.CheckState = CheckState.Checked Then
                li(1) = txtli2.Text
                li2(1) = Convert.ToInt32(nu2.Value)

            End If
            If chkl3.CheckState = CheckState.Checked Then
                li(2) = txtli3.Text
                li2(2) = Convert.ToInt32(nu3.Value)
            End If
            For cont As Integer = 0 To UBound(li)
                If li(cont) <> "" Then
                    Dim il1 As String = ""
                    Dim il2 As String = ""
                    Dim il3 As String = ""
                    ' The chosen name decides the text: the bold code with a prefix, the
                    ' description, the reference cut to 30 characters, or the bold price string,
                    ' which also brings the tax, total and currency lines.
                    If li(cont) = "Codigo" Then
                        SEGUX2.Length = 0
                        SEGUX2.Append("Código: " & db1(0, linea).Value)

                        Algo = FontStyle.Bold
                    ElseIf li(cont) = "Descripción" Then
                        SEGUX2.Length = 0
                        SEGUX2.Append(db1(1, linea).Value)

                        Algo = FontStyle.Regular
                    ElseIf li(cont) = "Referencia" Then
                        SEGUX2.Length = 0
                        SEGUX2.Append("Ref: " & Microsoft.VisualBasic.Left(db1(4, linea).Value, 30))

                        Algo = FontStyle.Regular
                    ElseIf li(cont) = "Precio" Then
                        SEGUX2.Length = 0
                        SEGUX2.Append(SEGURIDAD9)

                        Algo = FontStyle.Bold
                        il1 = SEGURIDAD8
                        il2 = SEGURIDAD10
                        il3 = SEGURIDAD11
                        marcaPrecio = 1
                    End If
                    fuente.Dispose()
                    fuente = New Font("Arial", li2(cont), Algo)
                    ' Each line box is one font height tall and 10 narrower than the label; the
                    ' offset then grows by that height so the next line sits below.
                    Dim rec2 As Rectangle = New Rectangle(NX, NY + SEGURIDADX1, Vwidth - 10, (fuente.GetHeight(ev.Graphics)))
                    ev.Graphics.DrawString(SEGUX2.ToString(), fuente, System.Drawing.Brushes.Black, rec2, format2)
                    SEGURIDADX1 += (fuente.GetHeight(ev.Graphics))

                    ' marcaPrecio stays 1 once set, but il1 to il3 are emptied on every pass, so
                    ' the extra lines print only under the Precio line, in its font.
                    If marcaPrecio = 1 Then
                        If il1.Length > 0 Then
                            Dim rec2a As Rectangle = New Rectangle(NX, NY + SEGURIDADX1, Vwidth - 10, (fuente.GetHeight(ev.Graphics)))
                            ev.Graphics.DrawString(il1, fuente, System.Drawing.Brushes.Black, rec2a, format2)
                            SEGURIDADX1 += (fuente.GetHeight(ev.Graphics))
                        End If
                        If il2.Length > 0 Then
                            Dim rec2b As Rectangle = New Rectangle(NX, NY + SEGURIDADX1, Vwidth - 10, (fuente.GetHeight(ev.Graphics)))
                            ev.Graphics.DrawString(il2, fuente, System.Drawing.Brushes.Black, rec2b, format2)
                            SEGURIDADX1 += (fuente.GetHeight(ev.Graphics))
                        End If
                        If il3.Length > 0 Then
                            Dim rec2c As Rectangle = New Rectangle(NX, NY + SEGURIDADX1, Vwidth - 10, (fuente.GetHeight(ev.Graphics)))
                            ev.Graphics.DrawString(il3, fuente, System.Drawing.Brushes.Black, rec2c, format2)
                            SEGURIDADX1 += (fuente.GetHeight(ev.Graphics))
                        End If
                    End If
                End If
            Next

            Dim cuencoma As Integer = 0



            NX = NX + 20

            ' The bottom block (logo, company, barcode, date) sits a fixed 700 below NY,
            ' independent of the text offset.
            Dim barx As Integer = 700

            ' The logo is drawn at 100 by 100; cuencoma = 130 then shifts the company text and
            ' barcode right so they clear it.
            If My.Computer.FileSystem.FileExists(RutaMain.ToString + EmpFolder + "Servicios\logo.jpg") Then
                Using imgLogo As Image = Image.FromFile(RutaMain.ToString + EmpFolder + "Servicios\logo.jpg")
                    ev.Graphics.DrawImage(imgLogo, NX, NY + (barx + 5), 100, 100)
                End Using
                cuencoma = 130
            End If
            ' Taken from the font still current, normally the last text line's, before it is
            ' replaced, giving a box two of its lines tall.
            Dim exist2 As Integer = (fuente.GetHeight(ev.Graphics) * 2)
            If chkdatos.CheckState = CheckState.Checked Then
                fuente.Dispose()
                fuente = New Font("Arial", 10, FontStyle.Regular)
                Dim rec0 As Rectangle = New Rectangle(NX + cuencoma, NY + (barx + 5), Vwidth - 10, exist2)
                ev.Graphics.DrawString(NombreEmpresa.ToString + " " + RifEmpresa.ToString, fuente, System.Drawing.Brushes.Black, rec0, format3)
                ' barx grows by two lines of the 10-point font so the barcode is drawn under the
                ' company text.
                barx = barx + (fuente.GetHeight(ev.Graphics) * 2)

            End If

            ' The barcode is always drawn at 140 by 50; the width also places the date to its
            ' right.
            sizecodeW = 140
            sizecodeH = 50

            If chkbarra.CheckState = CheckState.Checked Then

                ' Code39 encodes column 0 as is. Ean13 uses EAN13 only for numeric values of 13 or
                ' more characters and otherwise uses Code128_CharacterSetB. Any other combo text
                ' is set to "Code128".
                If ComboBox1.Text = "Code39" Then
                    Dim wos As New Code39

                    Using barImg As Image = wos.Generate(db1(0, linea).Value)
                        ev.Graphics.DrawImage(barImg, NX + cuencoma, NY + (barx + 5), sizecodeW, sizecodeH)
                    End Using

                ElseIf ComboBox1.Text = "Ean13" Then

                    If Not IsNumeric(db1(0, linea).Value) Or CStr(db1(0, linea).Value).Length < 13 Then
                        Dim nn As New Code128_CharacterSetB

                        Using barImg As Image = nn.Generate(db1(0, linea).Value, True)
                            ev.Graphics.DrawImage(barImg, NX + cuencoma, NY + (barx + 5), sizecodeW, sizecodeH)
                        End Using

                    Else
                        Dim dd As New EAN13
                        Using barImg As Image = dd.Generate(db1(0, linea).Value)
                            ev.Graphics.DrawImage(barImg, NX + cuencoma, NY + (barx + 5), sizecodeW, sizecodeH)
                        End Using

                    End If

                Else
                    ComboBox1.Text = "Code128"
                    Dim nn As New Code128_CharacterSetB

                    Using barImg As Image = nn.Generate(db1(0, linea).Value, True)
                        ev.Graphics.DrawImage(barImg, NX + cuencoma, NY + (barx + 5), sizecodeW, sizecodeH)
                    End Using

                End If

            End If


            If chkfecha.CheckState = CheckState.Checked Then
                fuente.Dispose()
                fuente = New Font("Arial", 14, FontStyle.Bold)
                Dim NX2 As String = ""

                ' The date is the first 10 characters of column 5, or Main.LblFecaja when that
                ' cell is empty, passed through GetLaFechaAqui; its box spans from right of the
                ' barcode to the label's right edge.
                If CStr(db1(5, linea).Value) <> "" Then
                    NX2 = Microsoft.VisualBasic.Left(db1(5, linea).Value, 10)
                Else
                    NX2 = Main.LblFecaja.Text
                End If

                SEGUX2.Length = 0
                SEGUX2.Append(GetLaFechaAqui(NX2))

                Dim rec3 As Rectangle = New Rectangle(NX + cuencoma + sizecodeW + 20, NY + (barx + 20), Vwidth - (NX + cuencoma + sizecodeW + 20), (fuente.GetHeight(ev.Graphics)))
                ev.Graphics.DrawString(SEGUX2.ToString(), fuente, System.Drawing.Brushes.Black, rec3, format3)

                barx += (fuente.GetHeight(ev.Graphics))
            End If


            ' PorActual counts copies already printed for the current row: with 3 in column 3 it
            ' goes 0, 1, 2, and on the third label linea advances and PorActual returns to 0.
            If PorActual = (Val(db1(3, linea).Value) - 1) Then
                linea = linea + 1
                PorActual = 0
            Else
                PorActual = PorActual + 1
            End If

            ' ItemsActuales limits labels on this page; ItemsImpresos limits the whole job.
            ItemsImpresos = ItemsImpresos + 1
            ItemsActuales = ItemsActuales + 1
        End While
        fuente.Dispose()

        ' Once the job total is reached both counters return to 0 for a later print and
        ' HasMorePages ends the job. Otherwise only the page counter resets, and HasMorePages True
        ' makes the print run raise this event again, continuing from linea and PorActual.
        If Not (ItemsImpresos < maximoTotal) Then
            ItemsImpresos = 0
            ItemsActuales = 0
            NY = 50
            NX = 30
            ev.HasMorePages = False

        Else
            'Páginas con más de un item impreso
            NY = NY + 20
            ItemsActuales = 0
            NY = 50
            NX = 30
            ev.HasMorePages = True

        End If


    End Sub
End Class
