' Draws price labels onto printed pages, one label for each pass of the loop, reading the current
' row of Db1 and the form's option controls. For each label it may draw a title, then builds up to
' five price strings with tax added when yesIva is False, and second-currency lines when that
' option applies. It then draws company data, a barcode, the three configurable text lines (one of
' which can be the whole price block) and a date. The fields linea, PorActual, ItemsActuales and
' ItemsImpresos keep their values between PrintPage calls, so each call resumes at the row and
' copy where the previous page stopped. The call stops at maxItems labels per page or maximoTotal
' labels in all, and sets HasMorePages to match.
Imports System.Drawing.Printing

Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Labels stack down one page: margintop is local and starts at 2 on each call, and no label
    ''' resets it, so each label begins where the previous one ended.
    ''' </summary>
    Private Sub Rms7(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim marginleft As Integer = 2
        Dim margintop As Integer = 2
        Dim formatoTexto As New StringFormat
        Dim formatoTextoCentrado As New StringFormat(StringFormatFlags.NoClip)
        ' With NoClip, text can extend past its layout rectangle, which matters because most
        ' rectangles below are only one font height tall.
        Dim formatoTextoIzquierdo As New StringFormat(StringFormatFlags.NoClip)
        ' fuente is replaced many times per label; each replacement disposes the previous font
        ' first, and the last font is disposed after the loop.
        Dim fuente As Font = New Font("Arial", 8, FontStyle.Regular)
        formatoTexto.Alignment = StringAlignment.Far
        formatoTextoCentrado.Alignment = StringAlignment.Center
        formatoTextoIzquierdo.Alignment = StringAlignment.Near
        Dim vi As Double
        Dim oi As String = Me.txtprex.Text & " " & Me.lblhidemoneda.Text
        Dim simb As String
        Dim ven1, ven2, ofer1, pack1, epx1 As Double
        Dim Descografs As String

        Dim dts() As String
        Dim Spr1 As String
        Dim Spr2 As String
        Dim Spr3 As String
        Dim Spr4 As String
        Dim Spr5 As String


        Dim dep1 As String

        Dim dey1 As String
        Dim dey2 As String

        Dim mprx As String
        Dim mpry As String

        Dim e As Boolean
        Dim msg As System.Text.StringBuilder


        ' ItemsActuales limits labels on this page and ItemsImpresos limits labels in the whole
        ' job; reaching either one ends this call.
        While ((Me.ItemsActuales < Me.maxItems) And (Me.ItemsImpresos < Me.maximoTotal))
            ' A row with no copies gets no label.
            Do While Val(Db1.Item(3, linea).Value) < 1 : linea += 1 : Loop
            If Me.chktitulo.CheckState = CheckState.Checked Then
                ' The title size from nuoferta is used as the font size in points and also as the
                ' rectangle height.
                Dim tif As Integer = Val(Me.nuoferta.Value)
                fuente.Dispose()
                fuente = New Font("Arial", tif, FontStyle.Bold)
                Dim rectx As New Rectangle(marginleft, margintop, Vwidth, tif)
                ev.Graphics.DrawString(Me.txtmensoferta.Text, fuente, Brushes.Black, rectx, formatoTextoIzquierdo)
                ' GetHeight returns a Single, so adding it to the Integer margintop rounds it; a
                ' height of 13.8 moves the top down by 14.
                margintop += fuente.GetHeight(ev.Graphics)

            End If

            ' The tax name in column 6 is compared with the first three names from DevTaxNameSTR,
            ' which select Iva1 to Iva3; an unmatched name gives a rate of 0.
            If Me.Db1.Item(6, linea).Value = DevTaxNameSTR(1) Then vi = Iva1 _
            Else If Me.Db1.Item(6, linea).Value = DevTaxNameSTR(2) Then vi = Iva2 _
            Else If Me.Db1.Item(6, linea).Value = DevTaxNameSTR(3) Then vi = Iva3 Else vi = 0
            simb = "(E)"
            ' All five prices are reset on each pass so a non-numeric cell gives 0 instead of the
            ' previous row's value; a price of 0 or less skips its whole block.
            ven1 = 0 : ven2 = 0 : ofer1 = 0 : pack1 = 0 : epx1 = 0
            If IsNumeric(Me.Db1.Item(2, linea).Value) Then ven1 = CDbl(Db1.Item(2, linea).Value)
            If IsNumeric(Me.Db1.Item(7, linea).Value) Then ven2 = CDbl(Db1.Item(7, linea).Value)
            If IsNumeric(Me.Db1.Item(8, linea).Value) Then ofer1 = CDbl(Db1.Item(8, linea).Value)
            If IsNumeric(Me.Db1.Item(9, linea).Value) Then pack1 = CDbl(Db1.Item(9, linea).Value)
            If IsNumeric(Me.Db1.Item(10, linea).Value) Then epx1 = CDbl(Db1.Item(10, linea).Value)
            Descografs = CStr(Db1.Item(11, linea).Value)
            ' Appending ";;;" guarantees at least four parts, so dts(0) to dts(2) exist even for
            ' an empty cell; "6;12" becomes {"6","12","","",""}.
            dts = Split(Me.Db1.Item(11, linea).Value & ";;;", ";")
            ' Captions pair with prices as follows: pbj(0) with Spr2, pbj(1) with Spr3, pbj(3)
            ' with Spr4 and pbj(2) with Spr5.
            Dim pbj(4) As String
            pbj(0) = "" : pbj(1) = "" : pbj(2) = "" : pbj(3) = ""
            ' Val of an empty or non-numeric part is 0, so no caption is made; a part of "6" gives
            ' "Precio x (6)".
            If Val(dts(0)) > 0 Then pbj(0) = "Precio x (" & dts(0) & ")"
            If Val(dts(1)) > 0 Then pbj(1) = "Precio x (" & dts(1) & ")"
            If Val(dts(2)) > 0 Then pbj(2) = "Precio Pack (" & dts(2) & ")"

            ' Each string is cleared per label; an empty string later means that line or block is
            ' not drawn.
            Spr1 = "" : Spr2 = "" : Spr3 = "" : Spr4 = "" : Spr5 = "" : mprx = "" : mpry = "" : dep1 = "" : dey1 = "" : dey2 = "" : e = False
            If Me.chkotrasmonedas.CheckState = CheckState.Checked Then
                ' Second-currency lines are produced only when the option is checked and lblmoneda
                ' shows the same text as Mone.
                If Me.lblmoneda.Text = Mone.ToString Then e = True
            End If
            'Precios de venta.
            If ven1 > 0 Then
                If yesIva = False Then
                    ' The tax is added to the price: 100 at a rate of 16 becomes 116. When yesIva
                    ' is True, the cell value is used unchanged.
                    ven1 = ven1 + ven1 * vi / 100
                End If
                ' Each price string is the prefix from txtprex, the currency label and the amount
                ' formatted by My_Formati with decTot.
                Spr1 = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(ven1, decTot, 1)
                If e = True Then
                    ' The second-currency amount comes from PriceInDifMoneyDownS, which is given
                    ' the taxed price and the rate that DevMonedaValorcambioInternaDBL returns for
                    ' Monex1.
                    mprx = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(ven1, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                End If

            End If
            If ven2 > 0 Then
                If yesIva = False Then
                    ven2 = ven2 + ven2 * vi / 100
                End If
                Spr2 = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(ven2, decTot, 1)
                If e = True Then
                    dey1 = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(ven2, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                End If

            End If
            'Precios de oferta.
            If ofer1 > 0 Then
                If yesIva = False Then
                    ofer1 = ofer1 + ofer1 * vi / 100
                End If

                Spr3 = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(ofer1, decTot, 1)
                If e = True Then
                    mpry = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(ofer1, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                End If
            End If
            'Precio especial (precio 4, columna 9).
            If pack1 > 0 Then
                If yesIva = False Then
                    pack1 = pack1 + pack1 * vi / 100
                End If

                Spr4 = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(pack1, decTot, 1)
                If e = True Then
                    dep1 = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(pack1, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                End If
                ' The Spr4 caption is set only here, so it is present exactly when Spr4 is
                ' non-empty.
                pbj(3) = "Precio Especial"

            End If

            'Precio pack (precio 5, columna 10).

            If epx1 > 0 Then
                If yesIva = False Then
                    epx1 = epx1 + epx1 * vi / 100
                End If
                Spr5 = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(epx1, decTot, 1)

                If e = True Then
                    dey2 = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(epx1, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                End If

            End If

            ' msg holds the text of one configurable line at a time and is cleared before each
            ' use.
            msg = New System.Text.StringBuilder
            ' Only slots 0 to 2 are filled; lbx(3) stays Nothing, which VB string comparison
            ' treats as equal to "", so the loop below skips it.
            Dim lbx(3) As String
            Dim sibx(3) As Integer
            ' Each checked slot contributes a field name and its font size; unchecked slots stay
            ' empty and are skipped.
            If Me.chkl1.CheckState = CheckState.Checked Then lbx(0) = txtli1.Text : sibx(0) = NuLinea1.Value
            If Me.chkl2.CheckState = CheckState.Checked Then lbx(1) = txtli2.Text : sibx(1) = nu2.Value
            If Me.chkl3.CheckState = CheckState.Checked Then lbx(2) = txtli3.Text : sibx(2) = nu3.Value

            ' fuente still holds the last font set, so this height follows the title font, the
            ' initial 8-point font, or the font left over from the previous label.
            Dim heightRow As Integer = fuente.GetHeight(ev.Graphics) * 2

            ' Company name and identifier share one line in a rectangle two rows tall, and the top
            ' moves down twice the font height.
            If Me.chkdatos.CheckState = CheckState.Checked Then
                fuente.Dispose()
                fuente = New Font("Arial", CInt(Val(Me.NuDatosEmpresa.Value)), FontStyle.Regular)
                Dim rectx As New Rectangle(marginleft, margintop, Vwidth - 10, heightRow)
                ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, fuente, Brushes.Black, rectx, formatoTextoIzquierdo)
                margintop += fuente.GetHeight(ev.Graphics) * 2

            End If
            ' Linear barcodes are stretched to Vwidth - 20 by 50; QR codes are drawn as a 50 by 50
            ' square.
            sizecodeW = Vwidth - 20 : sizecodeH = 50
            If Me.chkbarra.CheckState = CheckState.Checked Then

                If Me.ComboBox1.Text = "Code39" Then
                    Using bcImg As Image = ax.ReturnCodeBarCode39(Db1.Item(0, linea).Value, False)
                        ev.Graphics.DrawImage(bcImg, marginleft, margintop, sizecodeW, sizecodeH)
                    End Using

                ElseIf Me.ComboBox1.Text = "Ean13" Then
                    ' EAN-13 is used only for a numeric code of at least 13 characters; a code
                    ' such as "12345" or "AB1234567890123" is drawn as Code128 instead.
                    If Not IsNumeric(Db1.Item(0, linea).Value) Or CType(Me.Db1.Item(0, linea).Value, String).Length < 13 Then
                        Using bcImg As Image = ax.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                            ev.Graphics.DrawImage(bcImg, marginleft, margintop, sizecodeW, sizecodeH)
                        End Using
                    Else
                        Using bcImg As Image = ax.ReturnCodeBarEan13(Db1.Item(0, linea).Value)
                            ev.Graphics.DrawImage(bcImg, marginleft, margintop, sizecodeW, sizecodeH)
                        End Using
                    End If

                ElseIf Me.ComboBox1.Text = "Qr" Then
                    Using bcImg As Image = ax.ReturnCodeBarQR(Db1.Item(0, linea).Value)
                        ev.Graphics.DrawImage(bcImg, marginleft, margintop, sizecodeH, sizecodeH)
                    End Using
                    ' Only the QR branch adds the barcode height, so after a QR code the top moves
                    ' 90 in total, against 40 for the other types.
                    margintop += sizecodeH
                Else
                    ' Any other selection is treated as Code128 and the combo box text is set to
                    ' match.
                    Me.ComboBox1.Text = "Code128"
                    Using bcImg As Image = ax.ReturnCodeBarCode128(Db1.Item(0, linea).Value, False)
                        ev.Graphics.DrawImage(bcImg, marginleft, margintop, sizecodeW, sizecodeH)
                    End Using

                End If
                ' A fixed 40 units are added after any barcode type.
                margintop = margintop + 40

            End If
            Dim p As Boolean = False

            Dim c As Integer
            For c = 0 To UBound(lbx)
                If lbx(c) <> "" Then
                    Dim FStyle As System.Drawing.FontStyle
                    ' p marks the "Precio" slot, which draws the price block instead of a single
                    ' text line.
                    p = False
                    If lbx(c) = "Codigo" Then


                        msg.Length = 0
                        msg.Append("Código: " & Db1.Item(0, linea).Value)
                        FStyle = FontStyle.Bold
                    ElseIf lbx(c) = "Descripción" Then
                        msg.Length = 0
                        msg.Append(Db1.Item(1, linea).Value)
                        FStyle = FontStyle.Regular
                    ElseIf lbx(c) = "Referencia" Then
                        msg.Length = 0
                        ' The reference is cut to its first 30 characters.
                        msg.Append("Ref: " & Microsoft.VisualBasic.Left(Db1.Item(4, linea).Value, 30))
                        FStyle = FontStyle.Regular
                    ElseIf lbx(c) = "Precio" Then
                        p = True
                        FStyle = FontStyle.Bold
                    End If
                    fuente.Dispose()
                    ' Each slot gets its own font, sized from that slot's numeric control, with
                    ' bold for code and price.
                    fuente = New Font("Arial", sibx(c), FStyle)
                    If Not p Then

                        Dim rectx As New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                        ev.Graphics.DrawString(msg.ToString, fuente, Brushes.Black, rectx, formatoTextoIzquierdo)
                        margintop += fuente.GetHeight(ev.Graphics)
                    Else

                        ' The price block draws each non-empty price in the order Spr1 to Spr5.
                        ' Each may have a caption row above it and a second-currency row below it,
                        ' and each ends with a 5-unit gap and a separator line.
                        If Spr1 <> "" Then


                            Dim recti As New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                            ev.Graphics.DrawString(Spr1, fuente, Brushes.Black, recti, formatoTextoIzquierdo)

                            If mprx <> "" Then


                                margintop += fuente.GetHeight(ev.Graphics)
                                recti = New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                                ev.Graphics.DrawString(mprx, fuente, Brushes.Black, recti, formatoTextoIzquierdo)
                                margintop += fuente.GetHeight(ev.Graphics)
                            End If
                            ' The top moves past the last row drawn, plus 5; with a height of 20
                            ' the rule lands 25 below that row's top.
                            margintop += fuente.GetHeight(ev.Graphics) + 5
                            ev.Graphics.DrawLine(Pens.Black, marginleft, margintop, Vwidth - 10, margintop)

                        End If


                        If Spr2 <> "" Then


                            Dim recti As New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                            ' The caption row comes from the first part of column 11 and pushes
                            ' the price down one row.
                            If pbj(0) <> "" Then
                                ev.Graphics.DrawString(pbj(0), fuente, Brushes.Black, recti, formatoTextoIzquierdo)
                                margintop += fuente.GetHeight(ev.Graphics)
                                recti = New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                            End If
                            ev.Graphics.DrawString(Spr2.ToString, fuente, Brushes.Black, recti, formatoTextoIzquierdo)
                            If dey1 <> "" Then
                                margintop += fuente.GetHeight(ev.Graphics)
                                recti = New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                                ev.Graphics.DrawString(dey1, fuente, Brushes.Black, recti, formatoTextoIzquierdo)

                            End If

                            ' Spr2 and the blocks below it end the same way as Spr1: one row, a
                            ' 5-unit gap, then a full-width rule.
                            margintop += fuente.GetHeight(ev.Graphics) + 5
                            ev.Graphics.DrawLine(Pens.Black, marginleft, margintop, Vwidth - 10, margintop)
                        End If


                        'Precio oferta.

                        If Spr3 <> "" Then


                            Dim recti As New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                            If pbj(1) <> "" Then
                                ev.Graphics.DrawString(pbj(1), fuente, Brushes.Black, recti, formatoTextoIzquierdo)
                                margintop += fuente.GetHeight(ev.Graphics)
                                recti = New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                            End If
                            ev.Graphics.DrawString(Spr3, fuente, Brushes.Black, recti, formatoTextoIzquierdo)
                            If mpry <> "" Then
                                margintop += fuente.GetHeight(ev.Graphics)
                                recti = New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                                ev.Graphics.DrawString(mpry, fuente, Brushes.Black, recti, formatoTextoIzquierdo)

                            End If

                            margintop += fuente.GetHeight(ev.Graphics) + 5
                            ev.Graphics.DrawLine(Pens.Black, marginleft, margintop, Vwidth - 10, margintop)
                        End If
                        'Precio especial.
                        If Spr4 <> "" Then
                            Dim recti As New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                            ' This check always passes, because pbj(3) is set whenever Spr4 is
                            ' non-empty.
                            If pbj(3) <> "" Then
                                ev.Graphics.DrawString(pbj(3), fuente, Brushes.Black, recti, formatoTextoIzquierdo)
                                margintop += fuente.GetHeight(ev.Graphics)
                                recti = New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                            End If

                            ev.Graphics.DrawString(Spr4, fuente, Brushes.Black, recti, formatoTextoIzquierdo)
                            If dep1 <> "" Then
                                margintop += fuente.GetHeight(ev.Graphics)
                                recti = New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                                ev.Graphics.DrawString(dep1, fuente, Brushes.Black, recti, formatoTextoIzquierdo)
                            End If

                            margintop += fuente.GetHeight(ev.Graphics) + 5
                            ev.Graphics.DrawLine(Pens.Black, marginleft, margintop, Vwidth - 10, margintop)
                        End If

                        'Spr5.
                        If Spr5 <> "" Then

                            Dim recti As New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                            ' The pack caption uses the third part of column 11, although this
                            ' block shows the price from column 10.
                            If pbj(2) <> "" Then
                                ev.Graphics.DrawString(pbj(2), fuente, Brushes.Black, recti, formatoTextoIzquierdo)
                                margintop += fuente.GetHeight(ev.Graphics)
                                recti = New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                            End If
                            ev.Graphics.DrawString(Spr5, fuente, Brushes.Black, recti, formatoTextoIzquierdo)
                            If dey2 <> "" Then
                                margintop += fuente.GetHeight(ev.Graphics)
                                recti = New Rectangle(marginleft, margintop, Vwidth - 10, fuente.GetHeight(ev.Graphics))
                                ev.Graphics.DrawString(dey2, fuente, Brushes.Black, recti, formatoTextoIzquierdo)

                            End If

                            margintop += fuente.GetHeight(ev.Graphics) + 5
                            ev.Graphics.DrawLine(Pens.Black, marginleft, margintop, Vwidth - 10, margintop)
                        End If


                    End If

                End If
            Next
            If Me.chkfecha.CheckState = CheckState.Checked Then
                fuente.Dispose()
                fuente = New Font("Arial", CInt(Val(Me.NuFecha.Value)), FontStyle.Regular)
                Dim Fex As String = ""
                ' The date is the first 10 characters of column 5; an empty cell falls back to the
                ' text of Main.LblFecaja.
                If CStr(Db1.Item(5, linea).Value) <> "" Then
                    Fex = Microsoft.VisualBasic.Left(Db1.Item(5, linea).Value, 10)

                Else
                    Fex = Main.LblFecaja.Text
                End If
                Dim rectx As New Rectangle(marginleft, margintop, Vwidth, fuente.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(Fex, fuente, Brushes.Black, rectx, formatoTextoIzquierdo)
                margintop += fuente.GetHeight(ev.Graphics)

            End If
            ' Column 3 holds the copy count for the row, and PorActual counts copies already
            ' printed. With 3 copies the row prints at PorActual 0, 1 and 2 before moving on.
            If Me.PorActual >= Val(Db1.Item(3, linea).Value) - 1 Then
                ' Once the last copy of the row is printed, the next pass moves to the next row
                ' and starts its copy count from zero.
                linea += 1
                Me.PorActual = 0
            Else
                Me.PorActual += 1
            End If
            ' Both counters count labels, not rows, so one row with several copies uses several
            ' slots on the page and in the job.
            Me.ItemsImpresos += 1
            Me.ItemsActuales += 1
        End While
        ' The font left over from the last label is disposed once the loop ends.
        fuente.Dispose()
        ' When the job total is reached, the counters are reset so a later print starts at zero,
        ' and no further page is requested.
        If Me.ItemsImpresos >= Me.maximoTotal Then
            Me.ItemsImpresos = 0
            Me.ItemsActuales = 0
            margintop = 2
            marginleft = 2

            ev.HasMorePages = False
        Else
            margintop = margintop + 10
            ' Only the per-page counter is reset, so the next page allows another maxItems labels
            ' while the job total keeps counting.
            Me.ItemsActuales = 0
            margintop = 2
            marginleft = 2
            ' Requesting another page makes the printing loop call this handler again, and it
            ' resumes at the same linea and PorActual.
            ev.HasMorePages = True

        End If

    End Sub


End Class
