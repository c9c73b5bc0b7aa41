' Draws one page of an invoice, credit note or debit note in the modern layout as a PrintPage
' handler of the partial Facturacion class. Every position, font size and on/off choice comes from
' Plt_Opciones. Each call draws the header and customer block, then item rows from the shared row
' index ItemsImpresos until the page's line budget MaxItems is used or the row past MaximoTotal is
' reached. While rows remain, it writes an optional continuation note and sets HasMorePages so the
' print engine calls it again. On the last page it draws totals, taxes, legends and an optional
' image, then resets the shared counters and coordinates.
Imports MySql.Data.MySqlClient
Imports System
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports PrtFiscal_DevPrSeInst
Imports System.Math
Imports DFiscalCOM
Imports DTPDFiscalCOM

Partial Public Class Facturacion
#Region "Impresion"
    ''' <summary>
    ''' Reads and advances Cory, CorX, ItemsImpresos and ItemsActuales. They are not declared here,
    ''' so they keep their values between the page calls of one print job. The first call relies on
    ''' them being zero, which is how the last page leaves them.
    ''' </summary>
    Private Sub FlegalModerna(sender As Object, ev As PrintPageEventArgs)
        ' Grouped documents are drawn by a separate routine, and nothing below runs for them.
        If Estagrupada = True Then
            FlegalModerna_AGR(sender, ev)
            Exit Sub
        End If
        Dim Sf As New StringFormat
        Dim fuente1 As Font = New Font("Arial", 8.0F, FontStyle.Bold)
        Dim Filah1, filainter1, IncENumeroFactura1 As Integer
        Filah1 = Plt_Opciones(47) + 8
        Filainter1 = Plt_Opciones(48) + 7
        IncENumeroFactura1 = Plt_Opciones(53) + 7
        Dim cs As StringFormat
        cs = New StringFormat(StringFormatFlags.NoClip)
        cs.Alignment = StringAlignment.Near
        Dim dr As StringFormat
        ' dr right-aligns text, so its X coordinate is the right edge. This lines up amounts at
        ' columns such as Plt_Opciones(23) and (38) whatever their width.
        dr = Sf
        dr.Alignment = StringAlignment.Far
        ' The start height is configured in steps of 20, so option 17 at 3 starts at 60. The title
        ' block is drawn only when option 58 is on, and TituloFactura then returns the Y below it.
        Cory = (Plt_Opciones(17) * 20)
        CorX = ev.MarginBounds.Left - 70
        If (Plt_Opciones(58) = 1) Then
            Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, Val(Plt_Opciones(9)), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Val(Plt_Opciones(44)))
        End If
        Dim Tipdocu1, TipDoc2 As String
        ' corrector1 is overwritten in the footer, where it marks the top of the optional frame.
        Dim corrector1 = Cory + 2

        ' Option 0 adds a series row, right-aligned in 10-point bold, above the document number.
        If (Plt_Opciones(0) = 1) Then
            Cory = Cory + Filah1
            fuente1 = New Font("Arial", 10.0F, FontStyle.Bold)
            ev.Graphics.DrawString("Serie " & NserieLocal.ToString, fuente1, Brushes.Black, Plt_Opciones(23), Cory, dr)
        End If

        Cory = Cory + Filah1
        Tipdocu1 = DocSTR.ToString & " "
        TipDoc2 = NFacturaGeneral
        ' The document kind picks the label and number: 1 is a credit note, 2 a debit note, and
        ' any other value the configured document name with the invoice number.
        If (EtipoDoc = 1) Then
            Tipdocu1 = "Nota de Crédito "
            TipDoc2 = NCreditoGeneral
        ElseIf (EtipoDoc = 2) Then
            Tipdocu1 = "Nota de Débito "
            TipDoc2 = NDebitogeneral
        Else
            Tipdocu1 = DocSTR.ToString & " "
            TipDoc2 = NFacturaGeneral
        End If

        ' Numeric numbers are zero-padded to option 19 digits, so 6 turns 125 into 000125.
        ' Non-numeric numbers, or a setting of zero, leave the text unchanged.
        If Plt_Opciones(19) > 0 And IsNumeric(TipDoc2) = True Then
            TipDoc2 = Format(Val(TipDoc2), StrDup(Plt_Opciones(19), "0"))
        End If
        ' Option 8 only controls whether the label and number are drawn; Cory advances either way,
        ' so the rows below keep their positions.
        If (Plt_Opciones(8) = 1) Then ev.Graphics.DrawString(Tipdocu1 & TipDoc2, New Font("Arial", 12.0F, FontStyle.Bold), Brushes.Black, Plt_Opciones(23), Cory, dr)
        Cory = Cory + (Filah1 + 5)
        ev.Graphics.DrawString("Fecha: " & FechaEmite1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, dr)
        Cory = Cory + (Filah1)
        ' Invoices show the payment condition and due date. Notes show instead which document and
        ' date they are linked to.
        If (EtipoDoc = 0) Then
            If (Cond_pago1 = True) Then
                ev.Graphics.DrawString("Condición de Pago: CREDITO,   Vence: " & FechaVence1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, dr)
            Else
                ev.Graphics.DrawString("Condición de Pago: CONTADO,   Vence: " & FechaVence1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, dr)
            End If
        Else
            ev.Graphics.DrawString(Tipdocu1 & " Vinculada a la " & DocSTR.ToString & " " & NdocAfectado1.ToString & ", de Fecha: " & FechaAfecta1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, dr)
        End If
        Cory = Cory + (Filah1)
        ' Customer rows put a regular label at option 22 and the bold value 90 units to its right.
        ev.Graphics.DrawString(ClienteSTR.ToString, New Font("Arial", (Plt_Opciones(47)), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
        ev.Graphics.DrawString(clinti1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
        Cory = Cory + (Filah1)
        ev.Graphics.DrawString(IDpais.ToString & ":", New Font("Arial", (Plt_Opciones(47)), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
        ev.Graphics.DrawString(cii1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
        ' Phone and seller share the ID row at fixed offsets further right, each only when
        ' non-empty. The seller also needs option 5 and is cut to 25 characters.
        If (tili1.ToString <> vbNullString) Then
            ev.Graphics.DrawString("Telefono:", New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 250, Cory)
            ev.Graphics.DrawString(tili1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 330, Cory)
        End If
        If (vendedor1.ToString <> vbNullString And Plt_Opciones(5) = 1) Then
            ev.Graphics.DrawString("Vendedor:", New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 500, Cory)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(vendedor1.ToString, 25), New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 580, Cory)
        End If
        Cory = Cory + (Filah1)
        ev.Graphics.DrawString("Dirección:", New Font("Arial", (Plt_Opciones(47)), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
        ' The address wraps inside a box running from the value column to the right edge
        ' Plt_Opciones(23), two font sizes tall, so a long address takes a second line without
        ' Cory moving further.
        Dim RectangleNew As New Rectangle(Plt_Opciones(22) + 90, Cory, Val(Plt_Opciones(23)) - Val(Plt_Opciones(22) + 90), CInt(Val(Plt_Opciones(47)) * 2))
        ev.Graphics.DrawString(diri1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47)))), Brushes.Black, RectangleNew, cs)

        Cory = Cory + (Filah1)
        ' band1 records that the bultos row already opened a new line, so transport shares that
        ' row. With only transport enabled, the row is opened with a fixed step of 20 instead.
        Dim band1 As Boolean = False
        If (Plt_Opciones(6) = 1) Then
            Cory = Cory + (Filah1)
            band1 = True
            If (CajasBulticos1.ToString <> vbNullString) Then
                ev.Graphics.DrawString("Bultos: ", New Font("Arial", (Plt_Opciones(47)), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
                ev.Graphics.DrawString(CajasBulticos1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 50, Cory)
            End If

        End If
        If (Plt_Opciones(7) = 1) Then
            If band1 = False Then Cory = Cory + 20
            If (Transportes1.ToString <> vbNullString) Then
                ev.Graphics.DrawString("Transporte: ", New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 130, Cory)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(Transportes1.ToString, 50), New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 230, Cory)
            End If
        End If

        ' The three patient rows print only when the patient ID has more than two characters.
        If (ciipaciente1.ToString.Length > 2) Then
            Cory = Cory + (Filah1)
            ev.Graphics.DrawString("Paciente:", New Font("Arial", (Plt_Opciones(47)), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
            ev.Graphics.DrawString(cpaciente1.ToString & "," & ciipaciente1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
            Cory = Cory + (Filah1)
            ev.Graphics.DrawString("Carta Aval", New Font("Arial", (Plt_Opciones(47)), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(CartaAval1.ToString, 50), New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
            Cory = Cory + (Filah1)
            ev.Graphics.DrawString("Intervencion: ", New Font("Arial", (Plt_Opciones(47)), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(cintervencion1.ToString, 50), New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
        End If
        Cory = Cory + (Filah1)
        ' Option 18 adds that many blank rows before the item table.
        Cory = Cory + (Filah1 * Plt_Opciones(18))
        ' Column headings print only when option 69 is 0. Each heading uses the same X as its data
        ' column, right-aligned for quantity, price, subtotal and tax.
        If Plt_Opciones(69) = 0 Then
            ev.Graphics.DrawString("Cantidad", New Font("Arial", CInt(Val(Plt_Opciones(48))), FontStyle.Bold), Brushes.Black, Plt_Opciones(33), Cory, dr)
            If Plt_Opciones(27) = 1 Then ev.Graphics.DrawString("Código", New Font("Arial", CInt(Val(Plt_Opciones(48))), FontStyle.Bold), Brushes.Black, Plt_Opciones(34), Cory)
            ev.Graphics.DrawString("Descripción", New Font("Arial", CInt(Val(Plt_Opciones(48))), FontStyle.Bold), Brushes.Black, Plt_Opciones(35), Cory)
            If Plt_Opciones(29) = 1 Then ev.Graphics.DrawString(GarantiaCampo.ToString, New Font("Arial", CInt(Val(Plt_Opciones(48))), FontStyle.Bold), Brushes.Black, Plt_Opciones(36), Cory)
            ev.Graphics.DrawString("Precio " & MonedaSe.ToString, New Font("Arial", CInt(Val(Plt_Opciones(48))), FontStyle.Bold), Brushes.Black, Plt_Opciones(37), Cory, dr)
            ev.Graphics.DrawString("Sub Total " & MonedaSe.ToString, New Font("Arial", CInt(Val(Plt_Opciones(48))), FontStyle.Bold), Brushes.Black, Plt_Opciones(38), Cory, dr)
            If Plt_Opciones(32) = 1 Then ev.Graphics.DrawString(IVApais.ToString, New Font("Arial", CInt(Val(Plt_Opciones(48))), FontStyle.Bold), Brushes.Black, Plt_Opciones(39), Cory, dr)
            Cory = Cory + Filainter1
        End If

        ' ItemsActuales counts lines used on this page against MaxItems, while ItemsImpresos is
        ' the Objtt row index carried across pages. The check below stops once the index passes
        ' MaximoTotal, so MaximoTotal is the last row index printed.
        Do Until ItemsActuales >= MaxItems

            If ItemsImpresos > MaximoTotal Then
                Exit Do
            End If

            ' The previous font is released each row before a fresh regular font at the item size
            ' is made.
            fuente1.Dispose()
            fuente1 = New Font(("Arial"), CInt(Val(Plt_Opciones(48))), FontStyle.Regular)
            ' Quantity, prices and tax print only when column 0 of the row is above zero. Other
            ' rows show only code and description.
            If Objtt(0, ItemsImpresos).Value > 0 Then
                Dim CorrectorStr As String = ""
                If Plt_Opciones(49) = 1 Then
                    CorrectorStr = "  " & Objtt(6, ItemsImpresos).Value
                End If
                ev.Graphics.DrawString(Objtt(0, ItemsImpresos).Value & CorrectorStr, fuente1, Brushes.Black, Plt_Opciones(33), Cory, dr)
            End If

            If Plt_Opciones(27) = 1 Then ev.Graphics.DrawString(Objtt(1, ItemsImpresos).Value, fuente1, Brushes.Black, Plt_Opciones(34), Cory)

            Dim CampoLote = ""
            If (Plt_Opciones(10) = 1) Then
                If Objtt(18, ItemsImpresos).Value <> "" And Objtt(19, ItemsImpresos).Value <> "" Then
                    CampoLote = "Lote # " & Objtt(18, ItemsImpresos).Value & "-" & Objtt(19, ItemsImpresos).Value
                End If
            End If
            ' The description is cut to option 42 characters. Lowercase and uppercase "total"
            ' become "t*tal", a same-length swap, so the length test below on the unmodified text
            ' still matches the printed text. Mixed-case forms are left as they are.
            Dim Descripcion As String = Objtt(2, ItemsImpresos).Value
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(Descripcion.replace("total", "t*tal").
                                                                         Replace("TOTAL", "T*TAL"), Plt_Opciones(42)), fuente1, Brushes.Black, Plt_Opciones(35), Cory)

            ' With option 42 at 40, a 95-character description prints characters 1 to 40, then 41
            ' to 80 on a second line; the rest is not printed. The extra line is charged to
            ' ItemsActuales so the page budget stays correct.
            If Descripcion.Length > Plt_Opciones(42) Then
                ItemsActuales = ItemsActuales + 1

                Cory = Cory + Filainter1
                ev.Graphics.DrawString(Mid(Descripcion.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42) + 1, Plt_Opciones(42)), fuente1, Brushes.Black, Plt_Opciones(35), Cory)
            End If

            If Plt_Opciones(29) = 1 Then ev.Graphics.DrawString(Objtt(7, ItemsImpresos).Value, fuente1, Brushes.Black, Plt_Opciones(36), Cory)
            If Objtt(0, ItemsImpresos).Value > 0 Then
                ' Unit price and line subtotal go through LTmonedaCH with the local rate and print
                ' currency, then are formatted with thousands separators and two decimals.
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Objtt(3, ItemsImpresos).Value, MonedaSe.ToString), "#,##0.00"), fuente1, Brushes.Black, Plt_Opciones(37), Cory, dr)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Objtt(4, ItemsImpresos).Value, MonedaSe.ToString), "#,##0.00"), fuente1, Brushes.Black, Plt_Opciones(38), Cory, dr)
                ' Column 16 prints at option 51 in 00.00 form (5 becomes 05.00). This happens only
                ' when the value is numeric and positive and option 50 is on.
                If IsNumeric(Objtt(16, ItemsImpresos).Value) = True Then
                    If Plt_Opciones(50) = 1 And Objtt(16, ItemsImpresos).Value > 0 Then
                        ev.Graphics.DrawString(Format(CDbl(Objtt(16, ItemsImpresos).Value), "00.00"), fuente1, Brushes.Black, Plt_Opciones(51), Cory)
                    End If
                End If
            End If
            If Plt_Opciones(32) = 1 Then
                If Objtt(0, ItemsImpresos).Value > 0 Then
                    ' The row's tax name is matched against DevTaxNameSTR(1) to (4). The first
                    ' three print rates Iva1 to Iva3, the fourth prints 0, and any other name
                    ' prints (E).
                    If Objtt(5, ItemsImpresos).Value = DevTaxNameSTR(1) Then
                        ev.Graphics.DrawString(Iva1, fuente1, Brushes.Black, Plt_Opciones(39), Cory, dr)
                    ElseIf Objtt(5, ItemsImpresos).Value = DevTaxNameSTR(2) Then
                        ev.Graphics.DrawString(Iva2, fuente1, Brushes.Black, Plt_Opciones(39), Cory, dr)
                    ElseIf Objtt(5, ItemsImpresos).Value = DevTaxNameSTR(3) Then
                        ev.Graphics.DrawString(Iva3, fuente1, Brushes.Black, Plt_Opciones(39), Cory, dr)
                    ElseIf Objtt(5, ItemsImpresos).Value = DevTaxNameSTR(4) Then
                        ev.Graphics.DrawString(0, fuente1, Brushes.Black, Plt_Opciones(39), Cory, dr)
                    Else
                        ev.Graphics.DrawString("(E)", fuente1, Brushes.Black, Plt_Opciones(39), Cory, dr)
                    End If
                End If
            End If

            ' Serial lines appear only when Serfact and PREPARAsERIAL are both False and the row's
            ' serial column is not blank. Each "#" in the serial becomes two spaces.
            If Serfact = False And PREPARAsERIAL = False Then

                If Trim(Objtt(10, ItemsImpresos).Value) <> vbNullString Then
                    Cory = Cory + Filainter1
                    Dim Serial As String = "S/N: " & Replace(Objtt(10, ItemsImpresos).Value, "#", "  ")
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Left(Serial, 90), fuente1, Brushes.Black, Plt_Opciones(35), Cory)
                    ItemsActuales = ItemsActuales + 1
                    ' Serial text over 90 characters gets one more line with characters 91 to 180.
                    ' For example, 130 characters print as 90 then 40, using two extra lines of
                    ' the budget.
                    If Serial.Length > 90 Then
                        Cory = Cory + Filainter1
                        ev.Graphics.DrawString(Mid(Serial, 91, 90), fuente1, Brushes.Black, Plt_Opciones(35), Cory)
                        ItemsActuales = ItemsActuales + 1
                    End If
                End If
            End If
            ' Every row advances the shared index and uses one budget line, on top of any extra
            ' lines counted above.
            ItemsImpresos = ItemsImpresos + 1
            ItemsActuales = ItemsActuales + 1
            Cory = Cory + Filainter1
        Loop

        ' True only when the last row has been printed on this page, making this the final page.
        ' Otherwise the else branch requests another page.
        If ItemsImpresos > MaximoTotal Then

            ' Pads down to where a full page would end, so the footer sits at the same height on
            ' every document. With MaxItems 20, 14 lines used and 15 per line, Cory moves 90 down;
            ' an overfull page adds nothing.
            Cory = Cory + Math.Max(0, MaxItems - ItemsActuales) * Filainter1
            Dim rtrning1 As String

            ' ggty1 will hold the Y below the totals column, mmty1 the Y of the next legend line
            ' and nny1 the legend width. If the totals block is skipped they stay at 0, Cory and
            ' 800, so legends start right below the items at full width.
            Dim ggty1 As Integer
            Dim mmty1, nny1 As Integer
            ggty1 = 0
            mmty1 = Cory
            nny1 = 800
            fuente1 = New Font(("Arial"), 8.0F, FontStyle.Bold)
            ' corrector1 becomes the top edge of the frame drawn around the footer when option 58
            ' is on.
            corrector1 = Cory - 1
            If Plt_Opciones(4) = 1 Then ev.Graphics.DrawString("Total Items " & ItemsImpresos, fuente1, Brushes.Black, Plt_Opciones(24), Cory)
            ' Option 55 enables the whole totals block. FormaPago1 is the width of the left
            ' column, which ends 50 units before the totals labels at option 54.
            If Plt_Opciones(55) = 1 Then
                Dim FormaPago1 As Integer = Plt_Opciones(54) - 50
                If Plt_Opciones(1) = 1 Then
                    Cory = Cory + Filah1
                    ' Option 1 adds the payment-methods text, wrapped in a 50-unit-tall box the
                    ' width of the left column.
                    Dim FormaRectangle = New Rectangle(Plt_Opciones(24), Cory, FormaPago1, 50)
                    fuente1 = New Font(("Arial"), 6.0F, FontStyle.Regular)
                    ev.Graphics.DrawString("Forma de Pago/Cobro: " & MontosPagos1.ToString, fuente1, Brushes.Black, FormaRectangle, cs)
                End If

                Cory = Cory + Filah1
                ' NiutaAcumulaPie tracks the left column downward from this row, while Cory tracks
                ' the totals column on the right. Both columns start level and grow independently.
                Dim NiutaAcumulaPie As Integer = Cory
                ' A third-party amount adds three left-column lines (a marker, the third party's
                ' name and ID, and nmensajeterceros), then leaves two rows of space after the last
                ' one.
                If MontoApagaraTerceros > 0 Then
                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(48)), FontStyle.Bold)
                    Dim Mensaje1 = "(**)  Venta por cuenta de Terceros"
                    Dim FormaRectangle = New Rectangle(Plt_Opciones(24), NiutaAcumulaPie, FormaPago1, NiutaAcumulaPie)
                    fuente1 = New Font(("Arial"), 6.0F, FontStyle.Regular)
                    ev.Graphics.DrawString(Mensaje1, fuente1, Brushes.Black, FormaRectangle, cs)

                    NiutaAcumulaPie = NiutaAcumulaPie + Filah1
                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(48)), FontStyle.Regular)
                    FormaRectangle = New Rectangle(Plt_Opciones(24), NiutaAcumulaPie, FormaPago1, NiutaAcumulaPie + Filah1)
                    fuente1 = New Font(("Arial"), 6.0F, FontStyle.Regular)
                    ev.Graphics.DrawString(ClienteSTR.ToString & ": " & clintiTercerosSTR.ToString & " - " & IDpais.ToString & ": " & ciiTercerosStr.ToString, fuente1, Brushes.Black, FormaRectangle, cs)

                    NiutaAcumulaPie = NiutaAcumulaPie + Filah1 * 2
                    fuente1 = New Font(("Arial"), 6.0F, FontStyle.Regular)
                    FormaRectangle = New Rectangle(Plt_Opciones(24), NiutaAcumulaPie, FormaPago1, NiutaAcumulaPie + Filah1)
                    fuente1 = New Font(("Arial"), 6.0F, FontStyle.Regular)
                    ev.Graphics.DrawString(nmensajeterceros, fuente1, Brushes.Black, FormaRectangle, cs)

                    NiutaAcumulaPie = NiutaAcumulaPie + Filah1 * 2
                End If

                ' Retention lines print in the left column below any third-party lines, 18 units
                ' each.
                If RetIva > 0 Then
                    ev.Graphics.DrawString("Retención " & IVApais.ToString & " " & Mone.ToString & "   " & My_Formati(RetIva, decTot, 1), New Font(("Arial"), 8.0F, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), NiutaAcumulaPie)
                    NiutaAcumulaPie = NiutaAcumulaPie + 18
                End If

                If RetIslr > 0 Then
                    ev.Graphics.DrawString("Retención ISLR " & Mone.ToString & "   " & My_Formati(RetIslr, decTot, 1), New Font(("Arial"), 8.0F, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), NiutaAcumulaPie)
                    NiutaAcumulaPie = NiutaAcumulaPie + 18
                End If

                ' Each totals line draws a regular label at option 54 and a bold amount
                ' right-aligned at option 25, then steps down by IncENumeroFactura1.
                fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                ev.Graphics.DrawString("SUB TOTAL ", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, montoSub, MonedaSe.ToString), "#,##0.00"), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                Cory = Cory + IncENumeroFactura1

                fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                ev.Graphics.DrawString("DESCUENTOS " & prdes1 & " % ", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString), "#,##0.00"), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                Cory = Cory + IncENumeroFactura1

                ' The surcharge line appears only when there is a surcharge, whereas the discount
                ' line above always prints, even at zero.
                If Tot_Recargo1 > 0 Then
                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                    ev.Graphics.DrawString("RECARGOS " & prRec1 & " % ", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString), "#,##0.00"), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                    Cory = Cory + IncENumeroFactura1
                End If
                ' When option 59 is positive and the print currency equals Mone, totals in up to
                ' two other currencies are drawn in the left column from the current row. Monex1
                ' uses the local rate and Monex2 a collection rate looked up by its name. Neither
                ' moves Cory or NiutaAcumulaPie.
                If Plt_Opciones(59) > 0 Then
                    If MonedaSe.ToString = Mone.ToString Then
                        Dim corx1 = Cory
                        Dim fuente2 = New Font(("Arial"), 7.0F, FontStyle.Bold)
                        If Plt_Opciones(12) = 1 And Monex1.ToString <> "" Then
                            ev.Graphics.DrawString("Total en " & Monex1.ToString & " " & My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, Monex1.ToString), decTot, 1), fuente2, Brushes.Black, Plt_Opciones(24), corx1)
                            corx1 = corx1 + 15
                        End If

                        If Plt_Opciones(13) = 1 And Monex2.ToString <> "" Then
                            ev.Graphics.DrawString("Total en " & Monex2.ToString & " " & My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex2.ToString), MontoApagar1, Monex2.ToString), decTot, 1), fuente2, Brushes.Black, Plt_Opciones(24), corx1)
                        End If

                    End If

                End If
                ' The exempt line and the first base and tax lines always print. The second, third
                ' and fourth groups below print only when their base is above zero.
                fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                ev.Graphics.DrawString("TOTAL EXENTO ", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Be, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                Cory = Cory + IncENumeroFactura1

                fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva1 & " %", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B1, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                Cory = Cory + IncENumeroFactura1

                fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " %", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I1, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                Cory = Cory + IncENumeroFactura1

                If B2 > 0 Then
                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                    ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva2 & " %", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B2, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                    Cory = Cory + IncENumeroFactura1

                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " %", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I2, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                    Cory = Cory + IncENumeroFactura1
                End If

                If B3 > 0 Then
                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                    ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva3 & " %", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B3, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                    Cory = Cory + IncENumeroFactura1

                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " %", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I3, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                    Cory = Cory + IncENumeroFactura1
                End If
                If B4 > 0 Then
                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                    ev.Graphics.DrawString(DevTaxNameSTR(4), fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B4, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                    Cory = Cory + IncENumeroFactura1
                End If


                ' With a third-party amount, the first TOTAL is the seller's own share:
                ' MontoApagar1 minus the third-party amount and the DevCalculoTotalIGTF charge,
                ' e.g. 1030 - 200 - 30 = 800. A rule then introduces the third-party breakdown,
                ' which ends with its own total of 200.
                If MontoApagaraTerceros > 0 Then
                    ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString, fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, (MontoApagar1 - MontoApagaraTerceros - DevCalculoTotalIGTF(LocalTaxIGTF)), MonedaSe.ToString), "#,##0.00"), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                    ' The extra 2 units leave room for the rule drawn 4 units above the new row.
                    Cory = Cory + IncENumeroFactura1 + 2
                    ev.Graphics.DrawLine(Pens.Black, Plt_Opciones(54), Cory - 4, Plt_Opciones(25), Cory - 4)
                    ev.Graphics.DrawString("TOTALES POR CUENTA DE TERCEROS", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                    Cory = Cory + IncENumeroFactura1

                    If Bet > 0 Then
                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                        ev.Graphics.DrawString("TOTAL EXENTO ", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Bet, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                        Cory = Cory + IncENumeroFactura1
                    End If


                    If B1t > 0 Then
                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                        ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva1 & " %", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B1t, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                        Cory = Cory + IncENumeroFactura1

                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                        ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " %", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I1t, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                        Cory = Cory + IncENumeroFactura1
                    End If

                    If B2t > 0 Then
                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                        ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva2 & " %", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B2t, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                        Cory = Cory + IncENumeroFactura1

                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                        ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " %", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I2t, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                        Cory = Cory + IncENumeroFactura1
                    End If

                    If B3t > 0 Then
                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                        ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva3 & " %", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B3t, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                        Cory = Cory + IncENumeroFactura1

                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                        ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " %", fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I3t, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                        Cory = Cory + IncENumeroFactura1

                    End If

                    If B4t > 0 Then
                        fuente1 = New Font(("Arial"), 8.0F, FontStyle.Regular)
                        ev.Graphics.DrawString(DevTaxNameSTR(4), fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B4t, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                        Cory = Cory + IncENumeroFactura1

                    End If

                    ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString, fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagaraTerceros, MonedaSe.ToString), "#,##0.00"), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                    Cory = Cory + IncENumeroFactura1
                End If


                ' The operation total is MontoApagar1 without the DevCalculoTotalIGTF charge. The
                ' next line shows the base LocalTaxIGTF and the charge, so the example above
                ' prints 1000, then 30, then 1030 to pay.
                ev.Graphics.DrawString("TOTAL Operación " & MonedaSe.ToString, fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1 - DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString), "#,##0.00"), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                Cory = Cory + IncENumeroFactura1
                fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Regular)
                ev.Graphics.DrawString("IGTF Percibido 03% Sobre: " & My_Formati(LTmonedaCH(LocalVmoneda1, LocalTaxIGTF, MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53)), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString), decTot, 1), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                Cory = Cory + IncENumeroFactura1

                ' The amount to pay uses a font 3 points larger than the other totals lines.
                fuente1 = New Font(("Arial"), CInt(Plt_Opciones(53) + 3), FontStyle.Bold)
                ev.Graphics.DrawString("TOTAL A Pagar " & MonedaSe.ToString, fuente1, Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), "#,##0.00"), fuente1, Brushes.Black, Plt_Opciones(25), Cory, dr)
                Cory = Cory + IncENumeroFactura1

                ' ggty1 keeps the Y just below the last totals line; legends below it may use the
                ' full width.
                ggty1 = Cory

                ' Option 60 adds that many totals-row steps of space before the legends.
                Cory = Cory + (IncENumeroFactura1 * Plt_Opciones(60))
                mmty1 = Cory
                ' On pages with fewer than 12 item lines, legends start in the left column at
                ' NiutaAcumulaPie, ending 50 units before option 54. They then run beside the
                ' totals instead of below them.
                If MaxItems < 12 Then
                    nny1 = Plt_Opciones(54) - 50
                    mmty1 = NiutaAcumulaPie
                End If
                Dim RectangleNew3 = New Rectangle(Plt_Opciones(24), mmty1, nny1, mmty1 + Filah1 + 3)
                ' Each legend that is present moves mmty1 down one row before drawing into a box
                ' nny1 wide.
                rtrning1 = DevolverLeyendaformlIbreVzla()
                If rtrning1 <> "" Then
                    mmty1 = mmty1 + Filah1
                    RectangleNew3 = New Rectangle(Plt_Opciones(24), mmty1, nny1, mmty1 + Filah1 + 3)
                    fuente1 = New Font(("Arial"), 7.0F, FontStyle.Regular)
                    ev.Graphics.DrawString(rtrning1, fuente1, Brushes.Black, RectangleNew3, cs)
                End If

                If Plt_Opciones(56) = 1 Then
                    mmty1 = mmty1 + Filah1
                    RectangleNew3 = New Rectangle(Plt_Opciones(24), mmty1, nny1, mmty1 + Filah1 + 3)
                    fuente1 = New Font(("Arial"), 7.0F, FontStyle.Regular)
                    ' Option 56 adds the text ColetillaTasaCambio builds from MontoApagar1, B1,
                    ' I1, Be and LocalTaxIGTF.
                    ev.Graphics.DrawString(ColetillaTasaCambio(MontoApagar1, B1, I1, Be, LocalTaxIGTF), fuente1, Brushes.Black, RectangleNew3, cs)
                End If

                If Plt_Opciones(2) = 1 Then
                    mmty1 = mmty1 + Filah1
                    RectangleNew3 = New Rectangle(Plt_Opciones(24), mmty1, nny1, mmty1 + Filah1 + 3)
                    fuente1 = New Font(("Arial"), 8.0F, FontStyle.Regular)
                    ' The converted total, formatted by My_Formati, is passed to Num2Text and
                    ' prefixed with "Son" and the currency name.
                    ev.Graphics.DrawString("Son " & MonedaSe.ToString & " " & Num2Text(My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), decTot, 0)), fuente1, Brushes.Black, RectangleNew3, cs)
                End If

                If Plt_Opciones(57) = 1 Then
                    mmty1 = mmty1 + Filah1 * 2
                    fuente1 = New Font(("Arial"), 7.0F, FontStyle.Regular)
                    RectangleNew3 = New Rectangle(Plt_Opciones(24), mmty1, nny1, mmty1 + Filah1 + 3)
                    ev.Graphics.DrawString("Responsable: _____________________________________________", fuente1, Brushes.Black, RectangleNew3, cs)
                End If

                If Plt_Opciones(58) = 1 Then
                    ' The frame runs from corrector1 down to the final totals Y, starting two
                    ' units right of CorX and spanning the margin width plus 140.
                    ev.Graphics.DrawRectangle(Pens.Black, CorX + 2, corrector1, ev.MarginBounds.Width + 140, Cory - corrector1)
                End If
            End If

            ' Once the legend line is below the totals (mmty1 past ggty1), the box widens to 800.
            ' The check repeats after each legend because any of them can move mmty1 past the
            ' totals.
            If mmty1 > ggty1 And nny1 < 800 Then
                nny1 = 800
            End If


            Dim RectangleNew2 = New Rectangle(Plt_Opciones(24), mmty1, nny1, mmty1 + Filah1 + 3)
            ' The remaining messages print in order, each two rows below the previous one and only
            ' when non-empty.
            If FisMsgDynamic.ToString <> vbNullString Then
                mmty1 = mmty1 + Filah1 * 2
                fuente1 = New Font(("Arial"), 7.0F, FontStyle.Regular)
                RectangleNew2 = New Rectangle(Plt_Opciones(24), mmty1, nny1, mmty1 + Filah1 + 3)
                ev.Graphics.DrawString(FisMsgDynamic.ToString, fuente1, Brushes.Black, RectangleNew2, cs)
            End If
            If mmty1 > ggty1 And nny1 < 800 Then
                nny1 = 800
            End If
            If mmty1 > ggty1 And nny1 < 800 Then
                nny1 = 800
            End If

            If Cuufe1 <> "" Then
                mmty1 = mmty1 + Filah1 * 2
                fuente1 = New Font(("Arial"), 7.0F, FontStyle.Regular)
                RectangleNew2 = New Rectangle(Plt_Opciones(24), mmty1, nny1, mmty1 + Filah1 + 3)
                ev.Graphics.DrawString(Cuufe1, fuente1, Brushes.Black, RectangleNew2, cs)
            End If
            If mmty1 > ggty1 And nny1 < 800 Then
                nny1 = 800
            End If
            If mensajeNuevo1.ToString <> "" Then
                mmty1 = mmty1 + Filah1 * 2
                fuente1 = New Font(("Arial"), 7.0F, FontStyle.Regular)
                RectangleNew2 = New Rectangle(Plt_Opciones(24), mmty1, nny1, mmty1 + Filah1 + 3)
                ev.Graphics.DrawString(mensajeNuevo1.ToString, fuente1, Brushes.Black, RectangleNew2, cs)
            End If
            If mmty1 > ggty1 And nny1 < 800 Then
                nny1 = 800
            End If

            If MensajeEnFacturayNotas.ToString <> vbNullString Then
                mmty1 = mmty1 + Filah1 * 2
                fuente1 = New Font(("Arial"), 7.0F, FontStyle.Regular)
                RectangleNew2 = New Rectangle(Plt_Opciones(24), mmty1, nny1, mmty1 + Filah1 + 3)
                ev.Graphics.DrawString(MensajeEnFacturayNotas.ToString, fuente1, Brushes.Black, RectangleNew2, cs)
            End If

            If mmty1 > ggty1 And nny1 < 800 Then
                nny1 = 800
            End If
            If MensajeINAlldocs.ToString <> vbNullString Then
                mmty1 = mmty1 + Filah1 * 2
                fuente1 = New Font(("Arial"), 7.0F, FontStyle.Regular)
                RectangleNew2 = New Rectangle(Plt_Opciones(24), mmty1, nny1, mmty1 + Filah1 + 3)
                ev.Graphics.DrawString(MensajeINAlldocs.ToString, fuente1, Brushes.Black, RectangleNew2, cs)
            End If

            If mmty1 > ggty1 And nny1 < 800 Then
                nny1 = 800
            End If

            ' Option 16 draws the image from ax.ReturnCodeBarCode128 for PedNum1, 100 by 50,
            ' centred. With a margin width of 650, posmedia1 is (650 + 60) / 2 - 50 = 305 from
            ' CorX. An exception while making or drawing it leaves the page without the image.
            If Plt_Opciones(16) = 1 Then
                Try
                    mmty1 = mmty1 + Filah1 * 2
                    Dim Anchu1 As Short = 100
                    Dim Altura1 As Short = 50
                    Dim posmedia1 As Integer = (ev.MarginBounds.Width + 60) / 2 - Anchu1 / 2
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + posmedia1, mmty1, Anchu1, Altura1)
                Catch ex As Exception
                End Try
            End If
            ' Final page: the shared counters and coordinates return to zero so the next print job
            ' starts at the first row and the top. HasMorePages False ends the job.
            Cory = mmty1
            ItemsImpresos = 0
            ItemsActuales = 0
            CorX = 0
            Cory = 0
            ev.HasMorePages = False
        Else

            ' With option 4, a note gives how many rows have been printed so far.
            If (Plt_Opciones(4) = 1) Then
                Cory = Cory + Filah1
                ev.Graphics.DrawString("Items Impresos " & ItemsImpresos & ",  Continua en la siguiente página ", New Font(("Arial"), 8.0F, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            End If
            ' Only the per-page line count and Y reset; ItemsImpresos keeps the next row index.
            ' HasMorePages True makes the print engine call this handler again, which redraws the
            ' header on the new page.
            ItemsActuales = 0
            Cory = 0
            ev.HasMorePages = True
        End If
    End Sub
#End Region

End Class
