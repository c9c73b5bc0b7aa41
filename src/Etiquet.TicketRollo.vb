' Draws product labels for a roll printer as a PrintDocument page handler, one label per printed
' copy of each grid row in Db1, with labels stacked down the page. For each label it picks the tax
' rate and builds the price strings, then draws whichever elements the form's checkboxes enable: a
' title, the company line, a barcode, up to three configurable text lines and a date. The class
' fields linea (current row), PorActual (copies done for that row), ItemsActuales (labels on this
' page) and ItemsImpresos (labels in the job) carry over between page calls, so each new page
' resumes where the last one stopped.
Option Strict Off
Option Explicit On

Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.Text

Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called once per printed page. X and Y start at 2 and Y only grows, so a page holds as many
    ''' labels as maxItems allows, each placed below the previous one.
    ''' </summary>
    Private Sub Rs7(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim X As Integer = 2
        Dim Y As Integer = 2

        Dim formatoTexto As New StringFormat
        Dim formatoTextoCentrado As New StringFormat(StringFormatFlags.NoClip)
        Dim formatoTextoIzquierdo As New StringFormat(StringFormatFlags.NoClip)
        ' StdF is replaced many times below, and each replacement first disposes the previous
        ' font. The last font is disposed at the end of the handler.
        Dim StdF As New Font("Arial", 8, FontStyle.Regular)
        Dim depX As Integer
        'formatoTexto ---> justificado derecha
        'formatoTextoCentrado ---> justificado centrado
        'formatoTextoIzquierdo ---> justificado izquierda

        formatoTexto.Alignment = StringAlignment.Far
        formatoTextoCentrado.Alignment = StringAlignment.Center
        formatoTextoIzquierdo.Alignment = StringAlignment.Near
        Dim mprecio As String
        Dim miva As Double = 0
        Dim mstr1 As String
        Dim mstr2 As String
        Dim mstr3 As String
        Dim mstr4 As String
        Dim miva1 As Double
        Dim mivamonto As Double
        Dim mprecioTotal As Double

        ' mprecio is the price caption plus the currency label, and it prefixes the plain price
        ' line and the total line.
        mprecio = txtprex.Text & " " & lblhidemoneda.Text

        ' The page stops at maxItems labels and the whole job stops at maximoTotal labels,
        ' whichever comes first.
        While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(Db1.Item(3, linea).Value) < 1 : linea += 1 : Loop
            If chktitulo.CheckState = CheckState.Checked Then
                Dim sizeoferta As Integer = Val(nuoferta.Value)
                StdF.Dispose()
                StdF = New Font("Arial", sizeoferta, FontStyle.Bold)

                ' The rectangle height is the font size in points. After the title, Y moves down
                ' three line heights of the bold font.
                Dim printRect As New Rectangle(X, Y, Vwidth, sizeoferta)
                ev.Graphics.DrawString(txtmensoferta.Text, StdF, Brushes.Black, printRect, formatoTextoIzquierdo)
                Y = Y + (StdF.GetHeight(ev.Graphics) * (3))
            End If

            ' Column 6 holds a tax name. Matching DevTaxNameSTR(1) to (3) selects Iva1 to Iva3 and
            ' anything else gives rate 0. DevTaxNameSTR(0) is treated as explicitly exempt further
            ' down.
            If Db1.Item(6, linea).Value = DevTaxNameSTR(1) Then
                miva = Iva1
            ElseIf Db1.Item(6, linea).Value = DevTaxNameSTR(2) Then
                miva = Iva2
            ElseIf Db1.Item(6, linea).Value = DevTaxNameSTR(3) Then
                miva = Iva3
            Else
                miva = 0
            End If

            ' With tax detail on, three strings are built: net (mstr1), tax (mstr2) and total
            ' (mstr3). Otherwise only mstr1 is built.
            If chkiva.CheckState = CheckState.Checked Then


                    If Db1.Item(6, linea).Value = DevTaxNameSTR(0) Then
                        'exento explicitamente
                        mstr2 = "(E)"
                        ' For an exempt item the stored price is both net and total, and the tax
                        ' line is just the "(E)" marker.
                        miva1 = Db1.Item(2, linea).Value
                        mivamonto = 0
                        mprecioTotal = miva1
                        mstr1 = lblhidemoneda.Text & " " & My_Formati(miva1, decTot, 1)
                    Else
                        If yesIva Then
                            ' With yesIva the stored price already includes tax. For rate 12,
                            ' the divisor is 1 + 12 / 100 = 1.12 and 112 becomes net 100.
                            miva1 = My_Formati(Db1.Item(2, linea).Value / (1 + miva / 100), decTot, 0)
                            ' Tax = net × rate / 100, so net 100 at rate 12 gives 12. The total is
                            ' taken straight from the stored price, so 112 stays 112.
                            mivamonto = My_Formati(CDbl(miva1 * CDbl(Format(miva, "00.00")) / 100), decTot, 0)
                            mprecioTotal = My_Formati(CDbl(Db1.Item(2, linea).Value), decTot, 0)
                        Else
                            ' Without yesIva the stored price is net and the total is built
                            ' upward: 100 at rate 12 gives tax 12 and total 112.
                            miva1 = My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                            mivamonto = My_Formati(miva1 * CDbl(Format(miva, "00.00")) / 100, decTot, 0)
                            mprecioTotal = My_Formati(miva1 + mivamonto, decTot, 0)
                        End If
                        mstr2 = " " & IVApais.ToString() & " " & Format(miva, "0.00") & "% " & lblhidemoneda.Text & " " & mivamonto
                        mstr1 = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(CDbl(miva1), decTot, 1)
                    End If

                    mstr3 = mprecio & " " & My_Formati(mprecioTotal, decTot, 1)
                    mstr4 = ""

                    ' The converted-currency line is built only when lblmoneda shows the Mone
                    ' currency. It converts the total using the exchange value looked up for
                    ' Monex1.
                    If chkotrasmonedas.CheckState = CheckState.Checked Then
                        If lblmoneda.Text = Mone.ToString() Then
                            mstr4 = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(mprecioTotal, DevMonedaValorcambioInternaDBL(Monex1.ToString))

                        End If
                    End If
                Else
                    ' Without tax detail the label shows only the stored price. mstr2 and mstr3
                    ' are empty, so no extra price lines are drawn, and any converted line uses
                    ' this price.
                    miva1 = My_Formati(Db1.Item(2, linea).Value, decTot, 0)
                    mstr1 = mprecio & " " & My_Formati(CDbl(miva1), decTot, 1)
                    mstr2 = ""
                    mstr3 = ""
                    mstr4 = ""

                    If chkotrasmonedas.CheckState = CheckState.Checked Then
                        If lblmoneda.Text = Mone.ToString() Then
                            mstr4 = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(CDbl(miva1), DevMonedaValorcambioInternaDBL(Monex1.ToString))

                        End If
                    End If
                End If

            Dim StrTemp As New StringBuilder
            ' Each slot pairs a field name in map with a font size in mval, filled only when that
            ' line's checkbox is on. Slot 3 is never assigned, so it stays Nothing, which VB
            ' compares equal to "", and the loop skips it.
            Dim map(3) As String
            Dim mval(3) As Integer
            Dim fstyle As FontStyle
            Dim lprecio As Boolean = False

            If chkl1.CheckState = CheckState.Checked Then
                map(0) = txtli1.Text
                mval(0) = Convert.ToInt32(NuLinea1.Value)
            End If
            If chkl2.CheckState = CheckState.Checked Then
                map(1) = txtli2.Text
                mval(1) = Convert.ToInt32(nu2.Value)
            End If
            If chkl3.CheckState = CheckState.Checked Then
                map(2) = txtli3.Text
                mval(2) = Convert.ToInt32(nu3.Value)
            End If

            'datos empresa
            depX = StdF.GetHeight(ev.Graphics) * (2)

            If chkdatos.CheckState = CheckState.Checked Then
                Dim sizelineas As Integer = Val(NuDatosEmpresa.Value)
                StdF.Dispose()
                StdF = New Font("Arial", sizelineas, FontStyle.Regular)
                Dim printRect As New Rectangle(X, Y, Vwidth - 10, depX)
                ev.Graphics.DrawString(NombreEmpresa.ToString() & " " & RifEmpresa.ToString(), StdF, Brushes.Black, printRect, formatoTextoIzquierdo)
                Y = Y + (StdF.GetHeight(ev.Graphics) * (2))
            End If

            ' The linear barcodes are drawn 20 units narrower than the label and 50 units tall.
            sizecodeW = Vwidth - 20
            sizecodeH = 50

            ' After any barcode Y advances by 40. The QR branch first adds 50, so a QR label
            ' advances 90 in total.
            If chkbarra.CheckState = CheckState.Checked Then
                If ComboBox1.Text = "Code39" Then
                    Using bcImg As Image = ax.ReturnCodeBarCode39(Db1.Item(0, linea).Value, False)
                        ev.Graphics.DrawImage(bcImg, X, Y, sizecodeW, sizecodeH)
                    End Using

                Else
                    If ComboBox1.Text = "Ean13" Then
                        ' EAN-13 is used only for a numeric code of at least 13 characters. Any
                        ' other code in Ean13 mode is printed as Code128.
                        If Not IsNumeric(Db1.Item(0, linea).Value) Or CStr(Db1.Item(0, linea).Value).Length < 13 Then
                            Using bcImg As Image = ax.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                                ev.Graphics.DrawImage(bcImg, X, Y, sizecodeW, sizecodeH)
                            End Using
                        Else
                            Using bcImg As Image = ax.ReturnCodeBarEan13(Db1.Item(0, linea).Value)
                                ev.Graphics.DrawImage(bcImg, X, Y, sizecodeW, sizecodeH)
                            End Using
                        End If
                    ElseIf ComboBox1.Text = "Qr" Then
                        Using bcImg As Image = ax.ReturnCodeBarQR(Db1.Item(0, linea).Value)
                            ev.Graphics.DrawImage(bcImg, X, Y, sizecodeH, sizecodeH)
                        End Using
                        Y = Y + sizecodeH
                    Else
                        ' Any unrecognized selection is rewritten to "Code128" on the form and
                        ' printed that way.
                        ComboBox1.Text = "Code128"
                        Using bcImg As Image = ax.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                            ev.Graphics.DrawImage(bcImg, X, Y, sizecodeW, sizecodeH)
                        End Using
                    End If
                End If
                Y = Y + 40
            End If

            'imprimir en forma dinamica el resto

            Dim I As Integer
            For I = 0 To UBound(map)
                If map(I) <> "" Then
                    Dim mprecio1 As String = ""
                    Dim mprecio2 As String = ""
                    Dim mprecio3 As String = ""
                    ' "Codigo" uses column 0 with a caption, "Descripción" uses column 1,
                    ' "Referencia" uses the first 30 characters of column 4, and "Precio" uses
                    ' mstr1 and queues mstr2 to mstr4 as follow-up lines.
                    If map(I) = "Codigo" Then 'Codigo articulo
                        StrTemp.Length = 0
                        StrTemp.Append("Código: " & Db1.Item(0, linea).Value)
                        fstyle = FontStyle.Bold
                    ElseIf map(I) = "Descripción" Then 'Descripcion
                        StrTemp.Length = 0
                        StrTemp.Append(Db1.Item(1, linea).Value)
                        fstyle = FontStyle.Regular
                    ElseIf map(I) = "Referencia" Then
                        StrTemp.Length = 0
                        StrTemp.Append("Ref: " & Strings.Left(Db1.Item(4, linea).Value, 30))
                        fstyle = FontStyle.Regular
                    ElseIf map(I) = "Precio" Then
                        StrTemp.Length = 0
                        StrTemp.Append(mstr1)
                        fstyle = FontStyle.Bold
                        mprecio1 = mstr2
                        mprecio2 = mstr3
                        mprecio3 = mstr4
                        lprecio = True
                    End If

                    StdF.Dispose()
                    ' Each text line gets its own font built from the slot's size and style, and Y
                    ' advances by that font's line height.
                    StdF = New Font("Arial", mval(I), fstyle)
                    Dim printRect As New Rectangle(X, Y, Vwidth - 10, StdF.GetHeight(ev.Graphics))

                    ev.Graphics.DrawString(StrTemp.ToString, StdF, Brushes.Black, printRect, formatoTextoIzquierdo)
                    Y = Y + StdF.GetHeight(ev.Graphics)
                    ' lprecio stays True for the slots after the price slot, but mprecio1 to
                    ' mprecio3 are reset to "" in every slot, so the extra lines are drawn only
                    ' under the price line.
                    If lprecio = True Then
                        If mprecio1.Length > 0 Then
                            printRect = New Rectangle(X, Y, Vwidth - 10, StdF.GetHeight(ev.Graphics))
                            ev.Graphics.DrawString(mprecio1, StdF,
                                                   Brushes.Black, printRect, formatoTextoIzquierdo)
                            Y = Y + StdF.GetHeight(ev.Graphics)
                        End If

                        If mprecio2.Length > 0 Then
                            printRect = New Rectangle(X, Y, Vwidth - 10, StdF.GetHeight(ev.Graphics))
                            ev.Graphics.DrawString(mprecio2, StdF, Brushes.Black, printRect, formatoTextoIzquierdo)
                            Y = Y + StdF.GetHeight(ev.Graphics)
                        End If

                        If mprecio3.Length > 0 Then
                            printRect = New Rectangle(X, Y, Vwidth - 10, StdF.GetHeight(ev.Graphics))
                            ev.Graphics.DrawString(mprecio3, StdF, Brushes.Black, printRect, formatoTextoIzquierdo)
                            Y = Y + StdF.GetHeight(ev.Graphics)
                        End If
                    End If 'lprecio = true
                End If
            Next

            'fecha con datos empresa
            If chkfecha.CheckState = CheckState.Checked Then
                Dim sizefecha As Integer = Val(NuFecha.Value)
                StdF.Dispose()
                StdF = New Font("Arial", sizefecha, FontStyle.Regular)
                Dim mfechac As String = ""
                ' The date comes from the first 10 characters of column 5, falling back to the
                ' main form's LblFecaja text, and GetLaFechaAqui formats it.
                If CStr(Db1.Item(5, linea).Value) <> "" Then
                    mfechac = Strings.Left(Db1.Item(5, linea).Value, 10)
                Else

                    mfechac = Main.LblFecaja.Text

                End If
                StrTemp.Length = 0
                StrTemp.Append(GetLaFechaAqui(mfechac))
                Dim printRect As New Rectangle(X, Y, Vwidth, StdF.GetHeight(ev.Graphics))

                ev.Graphics.DrawString(StrTemp.ToString, StdF, Brushes.Black, printRect, formatoTextoIzquierdo)
                Y = Y + StdF.GetHeight(ev.Graphics)
            End If
            'final de etiqueta
            If PorActual >= Val(Db1.Item(3, linea).Value) - 1 Then
                linea = linea + 1
                PorActual = 0
            Else
                PorActual = PorActual + 1
            End If
            ItemsImpresos += 1
            ItemsActuales += 1
        End While
        ' When the job total is reached, all counters reset for the next print run and printing
        ' ends. Otherwise the page is full, so only the per-page count resets and another page is
        ' requested. linea, PorActual and ItemsImpresos are kept for that next call.
        If Not (ItemsImpresos < maximoTotal) Then
            ItemsImpresos = 0
            ItemsActuales = 0
            Y = 2
            X = 2
            ev.HasMorePages = False
        Else
            Y = Y + 10
            ItemsActuales = 0
            Y = 2
            X = 2
            ev.HasMorePages = True
        End If
        StdF.Dispose()
    End Sub

End Class
