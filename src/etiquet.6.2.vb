' Draws product labels onto printed pages as the PrintPage handler Term1 of the etiquet form. Each
' pass of its loop takes the current row of the db1 grid and builds the price text, with or
' without tax and optionally in a second currency. It then stacks an optional company line, a
' barcode, up to three chosen text lines and a date down the page. The counters linea, PorActual,
' ItemsActuales and ItemsImpresos are not local, so they carry over between pages. The print
' engine has to keep calling the handler until it sets HasMorePages to False.
Imports Microsoft.VisualBasic

Imports System.Data.Odbc
Imports System.Drawing.Text
Imports System.IO.Ports
Imports System.Math
Imports System.Drawing.Image
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Graphics
Imports System.Net.IPAddress
Imports System.Security.Cryptography
Imports Clinicas.ModMain
Partial Public Class etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills one page, printing labels until ItemsActuales reaches maxItems for this page or
    ''' ItemsImpresos reaches maximoTotal for the job, whichever comes first. The db1 columns read
    ''' here are 0 code, 1 description, 2 price, 3 copies, 4 reference, 5 date and 6 tax name.
    ''' </summary>
    Private Sub Term1(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim X, Y As Integer
        X = 0
        Y = 0
        Dim drawFormat As New StringFormat()
        Dim drawFormat1 As New StringFormat(StringFormatFlags.NoClip)
        Dim drawFormat2 As New StringFormat(StringFormatFlags.NoClip)
        Dim Fuente As New Font("Arial", 8, FontStyle.Regular)
        drawFormat.Alignment = StringAlignment.Far
        drawFormat1.Alignment = StringAlignment.Center
        drawFormat2.Alignment = StringAlignment.Near
        ' X is an Integer, so the result is rounded: Vwidth 100 gives 103.935 minus 45.45, which
        ' stores 58. X stays fixed for the page and only Y moves as parts are drawn.
        X = 103.935 - (Vwidth / 2.2)
        Dim vtasa As Double
        Dim vt As String = txtprex.Text & " " & lblhidemoneda.Text
        Dim Vp As Double
        Dim Viva As Double
        Dim VpTOTALP As Double
        Dim strIVAinc As String
        Dim strprecioINC As String
        Dim strtasa As String
        Dim strmone As String
        Dim sl As Integer
        Dim Fuente1 As FontStyle
        Dim nprecio As Short
        While ((ItemsActuales < maxItems) And (ItemsImpresos < maximoTotal))
            ' A row with no copies gets no label.
            Do While Val(db1.Item(3, linea).Value) < 1 : linea += 1 : Loop
            ' The rate is chosen by matching the tax name. A name that matches none of entries 1
            ' to 3, including entry 0, gives rate 0.
            Select Case db1.Item(6, linea).Value
                Case DevTaxNameSTR(1) : vtasa = Iva1
                Case DevTaxNameSTR(2) : vtasa = Iva2
                Case DevTaxNameSTR(3) : vtasa = Iva3
                Case Else : vtasa = 0
            End Select
            strmone = ""
            If chkiva.CheckState = System.Windows.Forms.CheckState.Checked Then
                Dim strvacia As String = ""
                ' Tax name entry 0 marks an exempt product, so the gross price is shown as it is,
                ' with no tax amount.
                If db1.Item(6, linea).Value = DevTaxNameSTR(0) Then
                    strtasa = "PRODUCTO (E) "
                    Vp = db1.Item(2, linea).Value
                    Viva = 0
                    VpTOTALP = Vp
                    strprecioINC = txtprex.Text & " " & strtasa
                Else
                    ' When yesIva is set, the stored price already includes tax and the net is
                    ' backed out of it. Otherwise tax is added on top.
                    If yesIva Then
                        ' The divisor is one plus the rate over 100. A rate of 16 gives a
                        ' divisor of 1.16, and a gross 116.00 then yields a net 100.00 and
                        ' tax 16.00.
                        Vp = My_Formati(db1.Item(2, linea).Value / (1 + vtasa / 100), decTot, 0)
                        ' Format turns the rate into text such as 16.00, which converts back to a
                        ' number in the multiplication. A net of 100.00 at rate 16 gives tax
                        ' 16.00.
                        Viva = My_Formati((Vp * Format(vtasa, "00.00")) / 100, decTot, 0)
                        VpTOTALP = My_Formati(db1.Item(2, linea).Value, decTot, 0)
                    Else
                        ' Here the stored price is the net. For example, 100.00 at rate 16 gives
                        ' tax 16.00 and a total of 116.00.
                        Vp = My_Formati(db1.Item(2, linea).Value, decTot, 0)
                        Viva = My_Formati((Vp * Format(vtasa, "00.00")) / 100, decTot, 0)
                        VpTOTALP = My_Formati(Vp + Viva, decTot, 0)
                    End If
                    ' strtasa carries IVApais, the rate with a percent sign, the currency text and
                    ' the tax amount. It is appended after the net price on the price line.
                    strtasa = " " & IVApais.ToString & " " & vtasa & "% " & lblhidemoneda.Text & Viva
                    strprecioINC = txtprex.Text & " " & lblhidemoneda.Text & My_Formati(Vp, decTot, 1) & " " & strtasa
                End If
                If chkotrasmonedas.CheckState = System.Windows.Forms.CheckState.Checked Then
                    ' Second-currency text is added only when the shown currency equals Mone. The
                    ' tax-inclusive total is converted with the rate returned for Monex1.
                    If lblmoneda.Text = Mone.ToString Then
                        strmone = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(VpTOTALP, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
                ' strIVAinc is the tax-inclusive total line, formatted with thousands groups and
                ' two decimals, so 1234.5 becomes 1,234.50.
                strIVAinc = vt & " " & Format(VpTOTALP, "#,##0.00") & strmone
            Else
                ' Without the tax option only the stored price is shown. strtasa and strIVAinc are
                ' emptied, so each price line below prints as a single line.
                Vp = My_Formati(db1.Item(2, linea).Value, decTot, 0)
                If chkotrasmonedas.CheckState = System.Windows.Forms.CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        strmone = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(Vp, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
                strprecioINC = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(Vp, decTot, 1) & strmone
                strtasa = ""
                strIVAinc = ""
            End If
            If chkdatos.CheckState = System.Windows.Forms.CheckState.Checked Then
                ' Each font change disposes the previous Font before creating the next, so only
                ' one font object is held at a time. The last one is disposed after the loop.
                Fuente.Dispose()
                Fuente = New Font("Arial", 4, FontStyle.Regular)
                Dim rec As New Rectangle(X, Y, Vwidth - 10, Fuente.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, Fuente, Brushes.Black, rec, drawFormat1)
                Y += Fuente.GetHeight(ev.Graphics)
            End If
            ' The barcode is eight tenths of the label width, with a left offset of half a tenth,
            ' and its height is half of Vheigh. For example, Vwidth 200 gives sl 20, a width of
            ' 160 and then an offset of 10.
            sl = Vwidth / 10
            sizecodeW = sl * 8
            sizecodeH = Vheigh / 2
            sl = sl / 2
            If chkbarra.CheckState = System.Windows.Forms.CheckState.Checked Then
                If ComboBox1.Text = "Code39" Then
                    Dim onc As New Code39
                    ev.Graphics.DrawImage(onc.Generate(db1.Item(0, linea).Value), X + (sl), Y, sizecodeW, sizecodeH)
                    ' Code39 images advance Y by the barcode height less 2. The other symbologies
                    ' advance by the height less 10, so the text below them sits closer.
                    Y = sizecodeH - 2 + Y
                ElseIf ComboBox1.Text = "Ean13" Then
                    ' EAN13 is used only for numeric codes of at least 13 characters. Any other
                    ' value is printed as Code128 set B instead.
                    If Not IsNumeric(db1.Item(0, linea).Value) Or CStr(db1.Item(0, linea).Value).Length < 13 Then
                        Dim ean As New Code128_CharacterSetB
                        ev.Graphics.DrawImage(ean.Generate(db1.Item(0, linea).Value, True), X + (sl), Y, sizecodeW, sizecodeH)
                        Y = sizecodeH - 10 + Y
                    Else
                        Dim ean As New EAN13
                        ev.Graphics.DrawImage(ean.Generate(db1.Item(0, linea).Value), X + (sl), Y, sizecodeW, sizecodeH)
                        Y = sizecodeH - 10 + Y
                    End If
                Else
                    ' Any other choice is forced to Code128 in the combo box, so later labels go
                    ' straight to this branch.
                    ComboBox1.Text = "Code128"
                    Dim oncB As New Code128_CharacterSetB
                    ev.Graphics.DrawImage(oncB.Generate(db1.Item(0, linea).Value, True), X + (sl), Y, sizecodeW, sizecodeH)
                    Y = sizecodeH - 10 + Y
                End If
            End If
            ' sb is created once per label and reused by each text line below.
            Dim sb As New System.Text.StringBuilder()
            ' In each of the three line blocks, code and price are shown in bold and description
            ' and reference in regular type. Description and reference are cut to 30 characters.
            If chkl1.CheckState = System.Windows.Forms.CheckState.Checked Then
                Dim pinc As String = ""
                Dim pmon As String = ""
                If txtli1.Text = "Codigo" Then
                    sb.Length = 0
                    sb.Append(db1.Item(0, linea).Value)
                    Fuente1 = FontStyle.Bold
                ElseIf txtli1.Text = "Descripción" Then
                    sb.Length = 0
                    sb.Append(Strings.Left(db1.Item(1, linea).Value, 30))
                    Fuente1 = FontStyle.Regular
                ElseIf txtli1.Text = "Referencia" Then
                    sb.Length = 0
                    sb.Append("Ref: " & Strings.Left(db1.Item(4, linea).Value, 30))
                    Fuente1 = FontStyle.Regular
                ElseIf txtli1.Text = "Precio" Then
                    sb.Length = 0
                    sb.Append(strprecioINC)
                    Fuente1 = FontStyle.Bold
                    pinc = strtasa
                    pmon = strIVAinc
                    nprecio = 1
                End If
                Fuente.Dispose()
                ' The font size comes from this block's numeric control, here nu1. The text is
                ' centred in a box 10 narrower than the label and one font height tall.
                Fuente = New Font("Arial", Convert.ToSingle(nu1.Value), Fuente1)
                Dim rec As New Rectangle(X, Y, Vwidth - 10, Fuente.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(sb.ToString(), Fuente, Brushes.Black, rec, drawFormat1)
                Y += Fuente.GetHeight(ev.Graphics)
                ' pmon is set only in the Precio case and is empty when the tax option is off. So
                ' the total line is drawn under the price only when tax is shown.
                If nprecio = 1 Then
                    If pmon.Length > 0 Then
                        Dim rec2 As New Rectangle(X, Y, Vwidth - 10, Fuente.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(pmon, Fuente, Brushes.Black, rec2, drawFormat1)
                        Y += Fuente.GetHeight(ev.Graphics)
                    End If
                End If
            End If
            ' Works like the first line, but reads its choice from txtli2 and its size from nu2.
            If chkl2.CheckState = System.Windows.Forms.CheckState.Checked Then
                Dim pinc As String = ""
                Dim pmon As String = ""
                If txtli2.Text = "Codigo" Then
                    sb.Length = 0
                    sb.Append(db1.Item(0, linea).Value)
                    Fuente1 = FontStyle.Bold
                ElseIf txtli2.Text = "Descripción" Then
                    sb.Length = 0
                    sb.Append(Strings.Left(db1.Item(1, linea).Value, 30))
                    Fuente1 = FontStyle.Regular
                ElseIf txtli2.Text = "Referencia" Then
                    sb.Length = 0
                    sb.Append("Ref: " & Strings.Left(db1.Item(4, linea).Value, 30))
                    Fuente1 = FontStyle.Regular
                ElseIf txtli2.Text = "Precio" Then
                    sb.Length = 0
                    sb.Append(strprecioINC)
                    Fuente1 = FontStyle.Bold
                    pinc = strtasa
                    pmon = strIVAinc
                    nprecio = 2
                End If
                Fuente.Dispose()
                Fuente = New Font("Arial", Convert.ToSingle(nu2.Value), Fuente1)
                Dim rec As New Rectangle(X, Y, Vwidth - 10, Fuente.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(sb.ToString(), Fuente, Brushes.Black, rec, drawFormat1)
                Y += Fuente.GetHeight(ev.Graphics)
                If nprecio = 2 Then
                    If pmon.Length > 0 Then
                        Dim rec2 As New Rectangle(X, Y, Vwidth - 10, Fuente.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(pmon, Fuente, Brushes.Black, rec2, drawFormat1)
                        Y += Fuente.GetHeight(ev.Graphics)
                    End If
                End If
            End If
            ' Works like the first line, but reads its choice from txtli3 and its size from nu3.
            If chkl3.CheckState = System.Windows.Forms.CheckState.Checked Then
                Dim pinc As String = ""
                Dim pmon As String = ""
                If txtli3.Text = "Codigo" Then
                    sb.Length = 0
                    sb.Append(db1.Item(0, linea).Value)
                    Fuente1 = FontStyle.Bold
                ElseIf txtli3.Text = "Descripción" Then
                    sb.Length = 0
                    sb.Append(Strings.Left(db1.Item(1, linea).Value, 30))
                    Fuente1 = FontStyle.Regular
                ElseIf txtli3.Text = "Referencia" Then
                    sb.Length = 0
                    sb.Append("Ref: " & Strings.Left(db1.Item(4, linea).Value, 30))
                    Fuente1 = FontStyle.Regular
                ElseIf txtli3.Text = "Precio" Then
                    sb.Length = 0
                    sb.Append(strprecioINC)
                    Fuente1 = FontStyle.Bold
                    pinc = strtasa
                    pmon = strIVAinc
                    nprecio = 3
                End If
                Fuente.Dispose()
                Fuente = New Font("Arial", Convert.ToSingle(nu3.Value), Fuente1)
                Dim rec As New Rectangle(X, Y, Vwidth - 10, Fuente.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(sb.ToString(), Fuente, Brushes.Black, rec, drawFormat1)
                Y += Fuente.GetHeight(ev.Graphics)
                If nprecio = 3 Then
                    If pmon.Length > 0 Then
                        Dim rec2 As New Rectangle(X, Y, Vwidth - 10, Fuente.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(pmon, Fuente, Brushes.Black, rec2, drawFormat1)
                        Y += Fuente.GetHeight(ev.Graphics)
                    End If
                End If
            End If
            If chkfecha.CheckState = System.Windows.Forms.CheckState.Checked Then
                Fuente.Dispose()
                Fuente = New Font("Arial", 5, FontStyle.Regular)
                Dim linef As String = ""
                ' The date is the first 10 characters of column 5, or Main.LblFecaja when that
                ' cell is empty. Either way it is passed through GetLaFechaAqui before drawing.
                If CStr(db1.Item(5, linea).Value) <> "" Then
                    linef = Strings.Left(db1.Item(5, linea).Value, 10)
                Else
                    linef = Main.LblFecaja.Text
                End If
                sb.Length = 0
                sb.Append(GetLaFechaAqui(linef))
                Dim rec As New Rectangle(X, Y, Vwidth - 10, Fuente.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(sb.ToString(), Fuente, Brushes.Black, rec, drawFormat1)
                Y += Fuente.GetHeight(ev.Graphics)
            End If
            ' PorActual counts the copies already printed for the current row. With 3 copies it
            ' goes 0, 1, 2, and at 2 the test 2 >= 2 moves linea to the next row and resets
            ' PorActual, giving three labels.
            If PorActual >= Val(db1.Item(3, linea).Value) - 1 Then
                linea += 1
                PorActual = 0
            Else
                PorActual += 1
            End If
            ' ItemsImpresos counts labels across the whole job, while ItemsActuales counts only
            ' this page.
            ItemsImpresos += 1
            ItemsActuales += 1
        End While
        Fuente.Dispose()
        ' At the job limit both counters are reset so a new print starts from zero, and printing
        ' stops. Otherwise only the page counter is reset, and HasMorePages makes the print engine
        ' call this handler again for the next page.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0
            Y = 4
            X = 10
            ev.HasMorePages = False
        Else
            ItemsActuales = 0
            Y = 4
            X = 10
            ev.HasMorePages = True
        End If
    End Sub
End Class
