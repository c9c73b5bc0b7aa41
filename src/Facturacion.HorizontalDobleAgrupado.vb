' Prints a grouped invoice, credit note or debit note as a PrintPage handler, drawing three
' side-by-side sections on each sheet with the same header and the same run of grid rows. Each row
' shows the text in VirtualGrid column 8 (converted to a name when it is numeric) with the amount
' from column 4. Rows per sheet are capped by MaxItems. The class fields ItemsImpresos (next grid
' row), ItemsActuales (rows used on this sheet), CorX and Cory (drawing position) are carried
' between PrintPage calls. When the row at index MaximoTotal has been printed, the totals, legends
' and barcode are drawn, the counters are reset and HasMorePages is cleared. Otherwise
' HasMorePages asks for another sheet.
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports System.IO.Ports
Imports System.Management
Imports DPFP = DPFPShared.Sample
Imports DPFPShared
Imports itsoft.FiscalWsApi4.Modelos

Partial Public Class Facturacion


    ''' <summary>
    ''' Layout comes from the Plt_Opciones array: indexes 47 and 48 are the header and item font
    ''' sizes, and 22, 23, 24, 25, 33 and 38 are x positions. Right-aligned strings end at the x
    ''' they are given.
    ''' </summary>
    Private Sub FlegalHorizontalDoble_AGR(ByVal sender As System.Object, ByVal ev As PrintPageEventArgs)

        Dim fuente As New Font("Arial", 8, FontStyle.Bold)

        Dim MyStringFormat As New StringFormat
        ' Used for right-aligned text, so the x passed to DrawString is where the text ends, not
        ' where it starts.
        MyStringFormat.Alignment = StringAlignment.Far


        ' Used only with layout rectangles (the address box and the exchange-rate note), where
        ' Near alignment lets the text wrap from the rectangle's left edge.
        Dim MyStringLEFT As New StringFormat(StringFormatFlags.NoClip)
        MyStringLEFT.Alignment = StringAlignment.Near

        Dim contmayor As Integer
        Dim totalitem As Integer
        Dim incremento As Integer
        Dim incremento2 As Integer

        ' Records whether the last section stopped before the final grid row, and decides
        ' HasMorePages after the loop.
        Dim copia As Boolean

        ' Line spacing is the font size plus 4 pixels; for example, a header font of 8 gives 12
        ' pixels per header line.
        incremento = Plt_Opciones(47) + 4 'incremento total
        ' The same rule applies to item rows, using the item font size at index 48.
        incremento2 = Plt_Opciones(48) + 4

        copia = False

        ' The first section starts at the left edge. Later sections get their offset at the end of
        ' each pass.
        CorX = 0

        ' Draws three sections side by side on one sheet. Each pass starts at the first item not
        ' yet printed on an earlier sheet.
        Dim PrimerItem As Integer = ItemsImpresos
        For contmayor = 0 To 2 Step 1
            ' Restoring the start row is needed because the end of a pass moves ItemsImpresos, or
            ' sets it to 0 on the last sheet. Without this, the second and third sections would
            ' show other rows, or restart from row 0.
            ItemsImpresos = PrimerItem

            ' The top margin is a number of header lines; for example, option 17 = 3 with a
            ' spacing of 12 starts at y = 36. TituloFactura then draws the title and returns the y
            ' below it.
            Cory = Plt_Opciones(17) * incremento
            Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, Val(Plt_Opciones(9)), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Val(Plt_Opciones(44)))

            Dim cortepage As Integer
            ' Top edge of the optional header box that is drawn later when option 58 is 1.
            cortepage = Cory + 2

            If Plt_Opciones(0) = 1 Then
                ev.Graphics.DrawString("Serie " & NserieLocal.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(23) + CorX, Cory, MyStringFormat)
                Cory += incremento
            End If

            Dim txdoc As String = ""
            If Plt_Opciones(11) = 1 Then txdoc = Plt_Datos(1)

            Dim tx As String = DocSTR.ToString & " "
            Dim nc As String = NFacturaGeneral

            ' EtipoDoc selects the document: 1 is a credit note, 2 is a debit note, and any other
            ' value uses the invoice caption and number. The caption appends Plt_Datos(1) only
            ' when option 11 is 1.
            If EtipoDoc = 1 Then
                tx = "Nota de Crédito " & txdoc
                nc = NCreditoGeneral
            ElseIf EtipoDoc = 2 Then
                tx = "Nota de Débito " & txdoc
                nc = NDebitogeneral
            Else
                tx = DocSTR.ToString & " " & txdoc
                nc = NFacturaGeneral
            End If
            ' Zero-pads a numeric document number to option 19 digits; for example, a width of 6
            ' and "123" gives "000123". Non-numeric numbers, or a width of 0, are left unchanged.
            If Plt_Opciones(19) > 0 And IsNumeric(nc) = True Then
                nc = Format(Val(nc), StrDup(Plt_Opciones(19), "0"))
            End If

            Dim nTfactura As String = NdocAfectado1.ToString

            ' The number of the affected document gets the same padding so that the note's
            ' reference line matches the invoice numbering.
            If Plt_Opciones(19) > 0 And IsNumeric(nTfactura) = True Then
                nTfactura = Format(Val(nTfactura), StrDup(Plt_Opciones(19), "0"))
            End If

            Dim xnrocontrol As String = ""

            ' For digitally issued documents, the control number is appended to the title and a
            ' gray notice is drawn. The notice goes one line above the title, or on the current
            ' line when the series line already occupies that spot, in which case the title moves
            ' down one line.
            If UsingDigInvoice = True And NControlft <> "" Then
                xnrocontrol = "    Nro. Control: " & NControlft
                Dim cortex As Integer
                cortex = Cory - incremento
                If Plt_Opciones(0) = 1 Then cortex = Cory : Cory += incremento
                fuente = New Font("Arial", 8, FontStyle.Italic)
                ev.Graphics.DrawString("Documento procesado mediante " & ImpFact.ToString, fuente, Brushes.Gray, Plt_Opciones(23), cortex, MyStringFormat)
            End If


            ' Cory advances even when the title is hidden, so the rest of the header keeps the
            ' same position.
            If Plt_Opciones(8) = 1 Then ev.Graphics.DrawString(tx & nc & xnrocontrol, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(23) + CorX, Cory, MyStringFormat)
            Cory += incremento
            '-------------------  Fecha de Emision -----------------------------------------------------------------------------------
            If EtipoDoc = 0 Then

                If Cond_pago1 = True Then
                    ev.Graphics.DrawString("Condición: CREDITO,  Fecha Emisión: " & FechaEmite1.ToString & ",    Fecha Vencimiento: " & FechaVence1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23) + CorX, Cory, MyStringFormat)
                Else
                    ev.Graphics.DrawString("Condición: CONTADO,  Fecha Emisión: " & FechaEmite1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23) + CorX, Cory, MyStringFormat)
                End If
            Else
                ev.Graphics.DrawString(tx & " Vinculada a la " & DocSTR.ToString & " " & nTfactura & ", de Fecha: " & FechaAfecta1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23) + CorX, Cory, MyStringFormat)
            End If
            Cory += incremento
            '---------------------pacientes---------
            ev.Graphics.DrawString(ClienteSTR.ToString & " " & clinti1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + CorX, Cory)
            Cory += incremento
            ev.Graphics.DrawString(IDpais.ToString & ": " & cii1.ToString & "   Telefono:" & tili1.ToString & "  Vendedor: " & Left(vendedor1.ToString, 25), New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + CorX, Cory)


            Cory += incremento

            ' The box spans from the left column to the right-aligned column, the same width in each
            ' section, and is two font sizes tall, so a long address can wrap onto a second line.
            Dim Recdir As New Rectangle(Plt_Opciones(22) + CorX, Cory, Val(Plt_Opciones(23)) - Plt_Opciones(22), Val(Plt_Opciones(47)) * 2)

            ' The address is drawn inside Recdir so that text longer than the column width wraps
            ' instead of running into the next section.
            ev.Graphics.DrawString("Dirección: " & diri1.ToString, New Font("Arial", Plt_Opciones(47)), Brushes.Black, Recdir, MyStringLEFT)

            Cory += incremento

            ' The patient block is added only when the patient ID is longer than two characters.
            ' Labels go at the left column and values 90 pixels to the right.
            If ciipaciente1.ToString.Length > 2 Then

                Cory += incremento

                ev.Graphics.DrawString("Paciente:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + CorX, Cory)
                ev.Graphics.DrawString(cpaciente1.ToString & "," & ciipaciente1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + CorX + 90, Cory)
                Cory += incremento
                ev.Graphics.DrawString("Carta Aval", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + CorX, Cory)
                ev.Graphics.DrawString(Left(CartaAval1.ToString, 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + CorX + 90, Cory)
                Cory += incremento
                ev.Graphics.DrawString("Intervencion: ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + CorX, Cory)
                ev.Graphics.DrawString(Left(cintervencion1.ToString, 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + CorX + 90, Cory)


            End If
            Cory += incremento
            ' The header box runs from cortepage down to the current y. Its width comes from the
            ' page margins plus 140, not from the section.
            If Plt_Opciones(58) = 1 Then ev.Graphics.DrawRectangle(Pens.Black, CorX - 2, cortepage, ev.MarginBounds.Width + 140, Cory - cortepage)
            'Comienza listado de productos
            Cory += incremento * Plt_Opciones(18)


            ' Column captions are printed only when option 69 is 0.
            If Plt_Opciones(69) = 0 Then
                ev.Graphics.DrawString("Descripción", New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(33), Cory)
                ev.Graphics.DrawString("Total Conceptos " & MonedaSe.ToString, New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(38), Cory, MyStringFormat)
                Cory += incremento2
            End If

            ' MaxItems caps how many rows fit on a sheet, and MaximoTotal is the index of the last
            ' grid row. For example, with 25 rows (MaximoTotal 24) and MaxItems 20, the first
            ' sheet stops after row 19 and the next sheet prints rows 20 to 24.
            While ItemsActuales < MaxItems
                If ItemsImpresos > MaximoTotal Then Exit While


                fuente = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)

                Dim Texxto As String

                ' A numeric group code is turned into text by DevolverDepartayMarcaSTR, and an
                ' empty value gets a fixed placeholder.
                Texxto = VirtualGrid.Item(8, ItemsImpresos).Value
                If IsNumeric(Texxto) = True Then Texxto = DevolverDepartayMarcaSTR(0, Val(Texxto))
                If Texxto = "" Then Texxto = "Departamento No definido"
                Dim TItem As String = Texxto

                ' Text longer than option 42 characters continues on a second line that counts
                ' against MaxItems. For example, a limit of 30 with a 45-character name prints
                ' characters 1–30, then 31–45. Anything beyond twice the limit is not printed.
                ev.Graphics.DrawString(Left(TItem.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42)), fuente, Brushes.Black, Plt_Opciones(33), Cory)
                If TItem.Length > Plt_Opciones(42) Then
                    ItemsActuales += 1
                    Cory += incremento2
                    ev.Graphics.DrawString(Mid(TItem.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42) + 1, Plt_Opciones(42)), fuente, Brushes.Black, Plt_Opciones(33), Cory)
                End If

                ' The amount is converted with LocalVmoneda1 into the display currency MonedaSe
                ' and right-aligned at the option 38 column.
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, VirtualGrid.Item(4, ItemsImpresos).Value, MonedaSe.ToString), "#,##0.00"), fuente, Brushes.Black, Plt_Opciones(38), Cory, MyStringFormat)

                ItemsImpresos += 1
                ItemsActuales += 1

                ' From the first printed row onward, CorX becomes MarginBounds.Left - 70, and the
                ' totals drawn later in this pass are offset by that value.
                CorX = ev.MarginBounds.Left - 70

                ' A gray rule is drawn across the item columns at the y where this row was drawn.
                ev.Graphics.DrawLine(Pens.Gray, Plt_Opciones(33), Cory, Plt_Opciones(38), Cory)


                Cory += incremento2

            End While

            ' The coupon text is printed once per section, after the rows, cut to 90 characters.
            If CuponDesco.ToString() <> "" Then
                ev.Graphics.DrawString(Left(CuponDesco.ToString(), 90), fuente, Brushes.Black, Plt_Opciones(35), Cory)
                Cory += incremento2
            End If
            '--------------------------------------------
            If ItemsImpresos > MaximoTotal Then
                ' Skips the unused rows so that the totals always sit at the same height. For
                ' example, MaxItems 20 with 12 rows used adds 8 item lines. A negative gap (from
                ' wrapped lines) is clamped to 0.
                Cory += Math.Max(0, MaxItems - ItemsActuales) * incremento2

                ' Top edge of the totals box that is drawn when option 58 is 1.
                cortepage = Cory - 1

                ' On the last sheet ItemsImpresos equals MaximoTotal + 1, which is the number of
                ' grid rows when indexing starts at 0.
                If Plt_Opciones(4) = 1 Then ev.Graphics.DrawString("Total Items " & ItemsImpresos, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(24) + CorX, Cory)
                ' The whole totals block is optional (option 55). Labels sit at the option 25
                ' column and amounts end 250 pixels to the right.
                If Plt_Opciones(55) = 1 Then

                    ' The payment breakdown is shown only for invoices and only when option 1 is
                    ' 1, in a fixed 6-point font.
                    If Plt_Opciones(1) = 1 Then
                        If EtipoDoc = 0 Then
                            Cory += incremento
                            ev.Graphics.DrawString("Pagado en: " & MontosPagos1.ToString, New Font("Arial", 6, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
                        End If
                    End If

                    Cory += incremento

                    ev.Graphics.DrawString("Sub Total ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(25) + CorX, Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, montoSub, MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(25) + CorX + 250, Cory, MyStringFormat)

                    Cory += incremento

                    ev.Graphics.DrawString("Descuentos " & prdes1 & " % ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(25) + CorX, Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(25) + CorX + 250, Cory, MyStringFormat)

                    Cory += incremento

                    ' The surcharge line appears only when there is a surcharge percentage.
                    If prRec1 > 0 Then
                        ev.Graphics.DrawString("Recargos " & prRec1 & " % ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(25) + CorX, Cory)
                        ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(25) + CorX + 250, Cory, MyStringFormat)

                        Cory += incremento
                    End If

                    ' Foreign-currency totals are drawn at the option 24 column with their own y
                    ' (adi, 15 pixels apart), so they sit beside the following lines without
                    ' moving Cory. They appear only when the display currency is Mone.
                    If Plt_Opciones(59) > 0 Then
                        If MonedaSe.ToString = Mone.ToString Then
                            Dim adi As Integer = Cory
                            Dim FuLet = New Font("Arial", 7, FontStyle.Bold)

                            If Plt_Opciones(12) = 1 And Monex1.ToString <> "" Then
                                ev.Graphics.DrawString("Total en " & Monex1.ToString & " " & My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, Monex1.ToString), decTot, 1), FuLet, Brushes.Black, Plt_Opciones(24), adi)
                                adi = adi + 15
                            End If
                            ' The second currency uses the rate from
                            ' DevMonedaValorcambioDeCobroDBL, while the first uses LocalVmoneda1.
                            If Plt_Opciones(13) = 1 And Monex2.ToString <> "" Then ev.Graphics.DrawString("Total en " & Monex2.ToString & " " & My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex2.ToString), MontoApagar1, Monex2.ToString), decTot, 1), FuLet, Brushes.Black, Plt_Opciones(24), adi)
                        End If
                    End If

                    ev.Graphics.DrawString("Total Exento ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(25) + CorX, Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Be, MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(25) + CorX + 250, Cory, MyStringFormat)

                    Cory += incremento

                    ' The first tax rate line (base B1, tax I1) is always printed. The second and
                    ' third rates follow only when their bases are positive.
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " % Sobre B.I. " & Format(LTmonedaCH(LocalVmoneda1, B1, MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(25) + CorX, Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, I1, MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(25) + CorX + 250, Cory, MyStringFormat)
                    Cory += incremento
                    If B2 > 0 Then
                        ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " % Sobre B.I. " & Format(LTmonedaCH(LocalVmoneda1, B2, MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(25) + CorX, Cory)
                        ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, I2, MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(25) + CorX + 250, Cory, MyStringFormat)
                        Cory += incremento
                    End If

                    If B3 > 0 Then
                        ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " % Sobre B.I. " & Format(LTmonedaCH(LocalVmoneda1, B3, MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(25) + CorX, Cory)
                        ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, I3, MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(25) + CorX + 250, Cory, MyStringFormat)
                        Cory += incremento
                    End If

                    ' The fourth base is shown alone, with the tax name from DevTaxNameSTR and no
                    ' tax amount.
                    If B4 > 0 Then
                        ev.Graphics.DrawString("B.I. " & DevTaxNameSTR(4) & " " & Format(LTmonedaCH(LocalVmoneda1, B4, MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(25) + CorX, Cory)
                        Cory += incremento
                    End If

                    ' The IGTF line appears only when there is an IGTF base, and the tax on it is
                    ' computed by DevCalculoTotalIGTF.
                    If LocalTaxIGTF > 0 Then

                        ev.Graphics.DrawString("BASE IMP. IGTF AL 03 % " & Format(LTmonedaCH(LocalVmoneda1, LocalTaxIGTF, MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(54), Cory)
                        ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(25), Cory, MyStringFormat)

                        Cory += incremento

                    End If

                    ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(25) + CorX, Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), "#,##0.00"), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(25) + CorX + 250, Cory, MyStringFormat)

                    ' Option 60 sets how many blank lines follow the grand total.
                    Cory += incremento * Plt_Opciones(60)

                    If Plt_Opciones(56) = 1 Then
                        Cory += incremento
                        ' The exchange-rate note from ColetillaTasaCambio wraps inside a box 40
                        ' pixels tall, but Cory only moves down 20 after it.
                        Dim RecCoume As New Rectangle(Plt_Opciones(24), Cory, Val(Plt_Opciones(25)) + 100, 40)
                        fuente = New Font("Arial", 7, FontStyle.Regular)
                        ev.Graphics.DrawString(ColetillaTasaCambio(MontoApagar1, B1, I1, Be, LocalTaxIGTF), fuente, Brushes.Black, RecCoume, MyStringLEFT)
                        Cory += 20
                    End If
                    If Plt_Opciones(2) = 1 Then
                        Cory += incremento
                        ' Num2Text writes the converted grand total in words.
                        ev.Graphics.DrawString("Son " & MonedaSe.ToString & " " & Num2Text(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString)), New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(24) + CorX, Cory)

                    End If
                    '-------------------Etiqueta firma responsable--------------------------------------

                    If Plt_Opciones(57) = 1 Then
                        Cory += incremento * 2
                        fuente = New Font("Arial", 7, FontStyle.Regular)
                        ev.Graphics.DrawString("Responsable: _____________________________________________", fuente, Brushes.Black, Plt_Opciones(24), Cory)

                    End If
                    '-------------------Rectangulo en pagina-------------------
                    If Plt_Opciones(58) = 1 Then ev.Graphics.DrawRectangle(Pens.Black, CorX - 2, cortepage, ev.MarginBounds.Width + 140, Cory - cortepage)

                End If

                ' The legend and the two messages below print on the last sheet even when the
                ' totals block is turned off.
                Dim leyenda As String = DevolverLeyendaformlIbreVzla()

                If leyenda <> "" Then
                    Cory += incremento
                    fuente = New Font("Arial", 8, FontStyle.Bold)
                    ev.Graphics.DrawString(leyenda, fuente, Brushes.Black, CorX, Cory)
                End If

                ' In Visual Basic, comparing a string with Nothing using <> treats Nothing as an
                ' empty string, so this test means "not empty".
                If FisMsgDynamic.ToString <> Nothing Then
                    Cory += 15
                    fuente = New Font("Arial", 8, FontStyle.Bold)
                    ev.Graphics.DrawString(FisMsgDynamic.ToString, fuente, Brushes.Black, Plt_Opciones(24), Cory)
                End If

                If mensajeNuevo1.ToString <> Nothing Then
                    Cory += 15
                    ev.Graphics.DrawString(mensajeNuevo1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(24) + CorX, Cory)
                End If
                '-----------------------BarCode---------------------------------------------------
                ' Si la facturacion es con PEDIDO:----------------------
                If Plt_Opciones(16) = 1 Then
                    ' Draws a Code 128 barcode of PedNum1, 100 by 50 pixels, centred in the
                    ' section. For example, a margin width of 700 gives an offset of (700 + 60) /
                    ' 2 - 50 = 330. If drawing fails, the barcode is skipped, Cory does not move
                    ' down by its height, and the rest of the page still prints.
                    Try
                        Cory += incremento
                        Dim AnchoBar As Short = 100, AltoBar As Short = 50, correcionBarX As Integer
                        correcionBarX = (ev.MarginBounds.Width + 60) / 2 - AnchoBar / 2
                        ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + correcionBarX, Cory, AnchoBar, AltoBar)

                        Cory += AltoBar
                    Catch ex As Exception
                    End Try
                End If
                ' Option 21 adds trailing blank lines after the footer.
                Cory += Val(Plt_Opciones(21)) * incremento

                ' The last page was reached, so both counters go back to zero for the next job.
                ItemsImpresos = 0
                ItemsActuales = 0
                CorX = 0
                Cory = 0
                copia = False
            Else
                ' Not the last page: ItemsImpresos is kept, so the next page resumes at the first
                ' unprinted grid row.
                If Plt_Opciones(4) = 1 Then
                    ' On earlier sheets, option 4 prints a running count and a continuation note
                    ' instead of totals.
                    Cory += incremento
                    ev.Graphics.DrawString("Items Impresos " & ItemsImpresos & ",  Continua en la siguiente página ", New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(24) + CorX, Cory)
                End If
                ' Only the per-sheet row count is reset. ItemsImpresos keeps the next row, and
                ' setting copia requests another sheet.
                ItemsActuales = 0
                Cory = 0
                CorX = 0
                copia = True

            End If

            ' The following pass is offset 20 pixels past the option 23 right-aligned edge. This
            ' assignment does not depend on the pass number.
            CorX = Plt_Opciones(23) + 20

        Next 'contador de secciones fiscal, nofiscal, copia...

        ' copia holds the result of the third pass, and because every pass starts from the same
        ' row, the three sections reach the same outcome.
        If copia = False Then
            ev.HasMorePages = False
        Else
            ev.HasMorePages = True
        End If

    End Sub

End Class
