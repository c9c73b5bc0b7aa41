' Draws price labels for a PrintDocument, one page per call of this PrintPage handler, from the
' rows of grid db1. Counters kept outside the method (linea, PorActual, ItemsActuales,
' ItemsImpresos) carry the position between calls, so each new page resumes at the row and copy
' where the last page stopped. Each label is stacked top to bottom by moving a running Y offset:
' an optional title, a company line, a barcode, up to three chosen text lines, and a date. Column
' 3 of a row sets how many labels that row gets.
Imports System.Drawing.Printing

Partial Public Class etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Relies on the counters being set before printing begins; MiX and MiY are locals, so every
    ''' page starts drawing at (2, 2).
    ''' </summary>
    Private Sub rs7(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim MiX As Integer = 2
        Dim MiY As Integer = 2
        Dim MiwStringFormat As New StringFormat
        Dim MiCentrado As New StringFormat(StringFormatFlags.NoClip)
        Dim MiIzquierda As New StringFormat(StringFormatFlags.NoClip)
        Dim mifont As New Drawing.Font("Arial", 8, FontStyle.Regular)
        MiwStringFormat.Alignment = StringAlignment.Far
        MiCentrado.Alignment = StringAlignment.Center
        MiIzquierda.Alignment = StringAlignment.Near

        Dim prex As String = Me.txtprex.Text & " " & Me.lblhidemoneda.Text
        Dim MiIVAPorc As Double
        ' The loop ends when this page holds maxItems labels or the whole run has printed
        ' maximoTotal. For example, maxItems 3 and maximoTotal 7 give pages of 3, 3 and 1 labels.
        Do While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            Dim titulo As Integer
            If chktitulo.CheckState = CheckState.Checked Then
                ' The title's point size comes from nuoferta, and the next element starts three
                ' line heights of that font further down.
                titulo = CInt(Val(nuoferta.Value))
                mifont = New Drawing.Font("Arial", titulo, FontStyle.Bold)
                Dim limpiar = New Rectangle(MiX, MiY, Vwidth, titulo)
                ev.Graphics.DrawString(Me.txtmensoferta.Text, mifont, System.Drawing.Brushes.Black, limpiar, MiIzquierda)
                MiY += mifont.GetHeight(ev.Graphics) * 3
            End If
            ' Column 6 holds the tax name. Names 1 to 3 select Iva1 to Iva3, and any other name,
            ' including name 0, gives a rate of 0.
            If db1.Item(6, linea).Value = DevTaxNameSTR(1) Then
                MiIVAPorc = Iva1
            ElseIf db1.Item(6, linea).Value = DevTaxNameSTR(2) Then
                MiIVAPorc = Iva2
            ElseIf db1.Item(6, linea).Value = DevTaxNameSTR(3) Then
                MiIVAPorc = Iva3
            Else
                MiIVAPorc = 0
            End If

            Dim vat As String
            Dim precItem As Double
            Dim mioIVA As Double
            Dim PriceFin As Double
            Dim NewP As String
            Dim otrmone As String
            Dim otrmone1 As String
            ' With chkiva checked, the label shows three amounts: the net price (NewP), a tax line
            ' (vat) and the final price (otrmone). Name 0 marks the item as exempt, so its stored
            ' price is both net and final.
            If chkiva.CheckState = CheckState.Checked Then
                If db1.Item(6, linea).Value = DevTaxNameSTR(0) Then
                    vat = "(E)"
                    precItem = db1.Item(2, linea).Value
                    mioIVA = 0
                    PriceFin = precItem
                    NewP = lblhidemoneda.Text & " " & My_Formati(precItem, decTot, 1)
                Else
                    If yesIva Then
                        ' With yesIva the stored price already includes tax, so it is divided by 1
                        ' plus the rate taken as a fraction. For example, 12 gives a divisor of
                        ' 1.12, and a stored 112 yields a net 100 and
                        ' a tax of 12.
                        precItem = My_Formati(CDbl(db1.Item(2, linea).Value) / (1 + MiIVAPorc / 100), decTot, 0)
                        ' Tax is the net price times the rate over 100, so a net 100 at 12 gives
                        ' 12.
                        mioIVA = My_Formati(precItem * Format(MiIVAPorc, "00.00") / 100, decTot, 0)
                        PriceFin = My_Formati(db1.Item(2, linea).Value, decTot, 0)
                    Else
                        ' Without yesIva the stored price is net. For example, 100 at 12% gives a
                        ' tax of 12 and a final price of 112.
                        precItem = My_Formati(db1.Item(2, linea).Value, decTot, 0)
                        mioIVA = My_Formati(precItem * Format(MiIVAPorc, "00.00") / 100, decTot, 0)
                        PriceFin = My_Formati(precItem + mioIVA, decTot, 0)
                    End If
                    vat = " " & IVApais.ToString & " " & Format(MiIVAPorc, "0.00") & "% " & lblhidemoneda.Text & " " & mioIVA
                    NewP = Me.txtprex.Text & " " & Me.lblhidemoneda.Text & " " & My_Formati(precItem, decTot, 1)
                End If
                otrmone = prex & " " & My_Formati(PriceFin, decTot, 1)
                otrmone1 = ""
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    ' The other-currency line is only built when lblmoneda matches Mone. It
                    ' converts the final price using the Monex1 exchange value.
                    If Me.lblmoneda.Text = Mone.ToString Then
                        otrmone1 = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(PriceFin, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
            Else
                ' With chkiva unchecked, a single price line uses the stored price as it is, with
                ' no tax lines.
                precItem = My_Formati(db1.Item(2, linea).Value, decTot, 0)
                NewP = prex & " " & My_Formati(precItem, decTot, 1)
                vat = ""
                otrmone = ""
                otrmone1 = ""
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        otrmone1 = txtnameotrmone.Text & " " & PriceInDifMoneyDownS(precItem, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If
            End If

            Dim MyItems = New System.Text.StringBuilder
            ' The arrays have four slots (0 to 3), but only slots 0 to 2 can be filled. Slot 3 and
            ' any unchecked line stay Nothing, and VB treats Nothing as equal to "", so the loop
            ' below skips them.
            Dim Lmensaje(3) As String
            Dim Ltama(3) As Integer
            Dim iTama As Integer
            If chkl1.CheckState = CheckState.Checked Then
                Lmensaje(0) = txtli1.Text
                Ltama(0) = Convert.ToInt32(nu1.Value)
            End If
            If chkl2.CheckState = CheckState.Checked Then
                Lmensaje(1) = txtli2.Text
                Ltama(1) = Convert.ToInt32(nu2.Value)
            End If
            If chkl3.CheckState = CheckState.Checked Then
                Lmensaje(2) = txtli3.Text
                Ltama(2) = Convert.ToInt32(nu3.Value)
            End If
            ' The company-line rectangle height is taken from whichever font is current here: the
            ' 8-point regular font, or the title font when a title was drawn.
            iTama = mifont.GetHeight(ev.Graphics) * 2
            'Nombre de la empresa
            If chkdatos.CheckState = CheckState.Checked Then
                mifont = New Drawing.Font("Arial", 6, FontStyle.Regular)
                Dim RectEmpresa = New Rectangle(MiX, MiY, Vwidth - 10, iTama)
                ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, mifont, System.Drawing.Brushes.Black, RectEmpresa, MiIzquierda)
                MiY += mifont.GetHeight(ev.Graphics) * 2
            End If
            ' The barcode size is recomputed from Vwidth for every label.
            sizecodeW = Vwidth - 20
            sizecodeH = 50
            'Imprimir el codigo de barras
            If chkbarra.CheckState = CheckState.Checked Then

                If ComboBox1.Text = "Code39" Then
                    Dim ean As New Code39()
                    ev.Graphics.DrawImage(ean.Generate(db1.Item(0, linea).Value), MiX, MiY, sizecodeW, sizecodeH)
                ElseIf ComboBox1.Text = "Ean13" Then
                    ' When Ean13 is selected but the code is not numeric or has fewer than 13
                    ' characters, as with "12345", it is drawn as Code128 instead.
                    If IsNumeric(db1.Item(0, linea).Value) = False Or CStr(db1.Item(0, linea).Value).Length < 13 Then
                        Dim ean As New Code128_CharacterSetB()
                        ev.Graphics.DrawImage(ean.Generate(db1.Item(0, linea).Value, True), MiX, MiY, sizecodeW, sizecodeH)
                    Else
                        Dim ean As New EAN13()
                        ev.Graphics.DrawImage(ean.Generate(db1.Item(0, linea).Value), MiX, MiY, sizecodeW, sizecodeH)
                    End If
                Else
                    ' Any other combo selection is rewritten to Code128 before drawing.
                    ComboBox1.Text = "Code128"
                    Dim ean As New Code128_CharacterSetB()
                    ev.Graphics.DrawImage(ean.Generate(db1.Item(0, linea).Value, True), MiX, MiY, sizecodeW, sizecodeH)
                End If

                ' Text after the barcode starts 40 units below its top.
                MiY += 40
            End If

            Dim letradef As FontStyle
            Dim j As Int16
            ' Text lines are drawn in slot order. Each slot's text chooses the field: "Codigo"
            ' uses column 0, "Descripción" column 1, "Referencia" the first 30 characters of
            ' column 4, and "Precio" the computed price strings.
            For i As Integer = 0 To UBound(Lmensaje)


                If Lmensaje(i) <> "" Then
                    ' These three strings are cleared for every slot, so only the slot that reads
                    ' "Precio" adds the tax, final-price and other-currency lines.
                    Dim otrmone2 As String = ""
                    Dim vat2 As String = ""
                    Dim NewP2 As String = ""
                    If Lmensaje(i) = "Codigo" Then
                        MyItems.Length = 0
                        MyItems.Append("Código: " & db1.Item(0, linea).Value)
                        letradef = FontStyle.Bold
                    ElseIf Lmensaje(i) = "Descripción" Then
                        MyItems.Length = 0
                        MyItems.Append(db1.Item(1, linea).Value)
                        letradef = FontStyle.Regular
                    ElseIf Lmensaje(i) = "Referencia" Then
                        MyItems.Length = 0
                        MyItems.Append("Ref: " & Microsoft.VisualBasic.Left(db1.Item(4, linea).Value, 30))
                        letradef = FontStyle.Regular
                    ElseIf Lmensaje(i) = "Precio" Then
                        MyItems.Length = 0
                        MyItems.Append(NewP)
                        letradef = FontStyle.Bold
                        vat2 = vat
                        NewP2 = otrmone
                        otrmone2 = otrmone1
                        j = 1
                    End If

                    mifont.Dispose()
                    ' Each slot is drawn at the point size read from its own numeric control.
                    mifont = New Drawing.Font("Arial", Ltama(i), letradef)
                    Dim limpiar2 = New Rectangle(MiX, MiY, Vwidth - 10, CInt(mifont.GetHeight(ev.Graphics)))
                    ev.Graphics.DrawString(MyItems.ToString, mifont, System.Drawing.Brushes.Black, limpiar2, MiIzquierda)
                    MiY += mifont.GetHeight(ev.Graphics)
                    If j = 1 Then
                        If vat2.Length > 0 Then
                            Dim limpiar3 = New Rectangle(MiX, MiY, Vwidth - 10, CInt(mifont.GetHeight(ev.Graphics)))
                            ev.Graphics.DrawString(vat2, mifont, System.Drawing.Brushes.Black, limpiar3, MiIzquierda)
                            MiY += mifont.GetHeight(ev.Graphics)
                        End If
                        If NewP2.Length > 0 Then
                            Dim limpiar4 = New Rectangle(MiX, MiY, Vwidth - 10, CInt(mifont.GetHeight(ev.Graphics)))
                            ev.Graphics.DrawString(NewP2, mifont, System.Drawing.Brushes.Black, limpiar4, MiIzquierda)
                            MiY += mifont.GetHeight(ev.Graphics)
                        End If
                        If otrmone2.Length > 0 Then
                            Dim limpiar5 = New Rectangle(MiX, MiY, Vwidth - 10, CInt(mifont.GetHeight(ev.Graphics)))
                            ev.Graphics.DrawString(otrmone2, mifont, System.Drawing.Brushes.Black, limpiar5, MiIzquierda)
                            MiY += mifont.GetHeight(ev.Graphics)
                        End If
                    End If
                End If
            Next
            If chkfecha.CheckState = CheckState.Checked Then
                mifont = New Drawing.Font("Arial", 6, FontStyle.Bold)
                Dim mifechae As String = ""
                ' The date comes from the first 10 characters of column 5. When that column is
                ' empty, the text of Main.LblFecaja is used.
                If CStr(db1.Item(5, linea).Value) <> "" Then
                    mifechae = Microsoft.VisualBasic.Left(db1.Item(5, linea).Value, 10)
                Else
                    mifechae = Main.LblFecaja.Text
                End If

                MyItems.Length = 0
                MyItems.Append(GetLaFechaAqui(mifechae))
                Dim fecha = New Rectangle(MiX, MiY, Vwidth, CInt(mifont.GetHeight(ev.Graphics)))
                ev.Graphics.DrawString(MyItems.ToString, mifont, System.Drawing.Brushes.Black, fecha, MiIzquierda)
                MiY += mifont.GetHeight(ev.Graphics)
            End If
            ' PorActual counts the copies already printed of the current row. With column 3 = 3,
            ' it runs 0, 1, 2, and at 2 (3 − 1) linea moves to the next row, giving three labels
            ' for that row.
            If PorActual >= Val(db1.Item(3, linea).Value) - 1 Then
                linea += 1
                PorActual = 0
            Else
                PorActual += 1
            End If
            ItemsImpresos += 1
            ItemsActuales += 1
        Loop
        ' Once the total is reached, both label counters are zeroed so a later run starts fresh,
        ' and no further page is requested. Otherwise only the per-page counter is zeroed and
        ' HasMorePages makes the framework call this handler again for another page.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0
            MiY = 2
            MiX = 2
            ev.HasMorePages = False
        Else
            MiY += 10
            ItemsActuales = 0
            MiY = 2
            MiX = 2
            ev.HasMorePages = True
        End If
    End Sub

End Class
