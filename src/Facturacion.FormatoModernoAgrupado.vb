' Draws one printed page of an invoice, credit note or debit note as a PrintPage handler, with
' positions, fonts and optional sections all taken from the Plt_Opciones settings. Each page
' repeats the header and client block and then prints rows of the Objtt grid, which is indexed
' column first and row second. Only the page where the rows run out also gets the totals, tax
' breakdown, third-party totals, legends and barcode. State shared across pages lives in class
' fields: ItemsImpresos is the next grid row, ItemsActuales counts the physical lines used on this
' page, and Cory/CorX are the drawing cursor. The counters must be zero when a job starts; the
' final page sets them back to zero.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient
Imports Clinicas.ModMain
Partial Public Class Facturacion

    ''' <summary>
    ''' Each call fills one page and sets ev.HasMorePages so PrintDocument calls it again. A page
    ''' ends when ItemsActuales reaches MaxItems or the grid index passes MaximoTotal. MaximoTotal
    ''' is the last row index, which is inclusive. The totals block is drawn only on the page where
    ''' the rows ran out, even if that page also filled exactly.
    ''' </summary>
    Private Sub FlegalModerna_AGR(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim sf As New StringFormat
        Dim TFont As New Font("Arial", 8, FontStyle.Bold)

        ' Line heights come from font sizes plus padding. Plt_Opciones(47) is the header font
        ' size, (48) the item font size and (53) the totals font size. For example, a header font
        ' of 9 gives a 17-unit header line.
        Dim EsPANTALLA As Integer = Plt_Opciones(47) + 8
        Dim FilaMinima As Integer = Plt_Opciones(48) + 7
        Dim Facpie As Integer = Plt_Opciones(53) + 7
        Dim sf1 As StringFormat
        sf1 = New StringFormat(StringFormatFlags.NoClip)
        sf1.Alignment = StringAlignment.Near

        sf.Alignment = StringAlignment.Far

        ' The top offset is counted in steps of 20 units, so a setting of 3 starts drawing at y =
        ' 60 on every page.
        Cory = Plt_Opciones(17) * 20

        ' Plt_Opciones(58) controls both the title block here and the frame drawn around the
        ' totals near the end of the method.
        CorX = ev.MarginBounds.Left - 70


        ' TituloFactura draws the title and returns the y position below it, so the rest of the
        ' page continues from there.
        If Plt_Opciones(58) = 1 Then
            Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, Val(Plt_Opciones(9)), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Val(Plt_Opciones(44)))
        End If
        Dim corxMarco As Integer = Cory + 2

        If Plt_Opciones(0) = 1 Then
            Cory += EsPANTALLA
            TFont = New Font("Arial", 10, FontStyle.Bold)
            ' sf is Far-aligned, so text drawn at a point with sf ends at x = Plt_Opciones(23).
            ' This right-aligns the serie, document number, date and payment lines against that
            ' column.
            ev.Graphics.DrawString("Serie " & NserieLocal.ToString, TFont, Brushes.Black, Plt_Opciones(23), Cory, sf)
        End If
        Cory += EsPANTALLA


        Dim NTipo As String = DocSTR.ToString & " "
        Dim NERO As String = NFacturaGeneral
        ' EtipoDoc picks the label and the number: 1 is a credit note, 2 is a debit note, and any
        ' other value uses the general document label with the invoice number.
        If EtipoDoc = 1 Then
            NTipo = "Nota de Crédito "
            NERO = NCreditoGeneral
        ElseIf EtipoDoc = 2 Then
            NTipo = "Nota de Débito "
            NERO = NDebitogeneral
        Else
            NTipo = DocSTR.ToString & " "
            NERO = NFacturaGeneral
        End If


        ' The number is zero-padded to Plt_Opciones(19) digits, and only when it is numeric. For
        ' example, with a width of 8, "123" becomes "00000123". A non-numeric number is printed
        ' unchanged.
        If Plt_Opciones(19) > 0 And IsNumeric(NERO) Then
            NERO = Format(Val(NERO), StrDup(Plt_Opciones(19), "0"))
        End If


        If Plt_Opciones(8) = 1 Then
            ev.Graphics.DrawString(NTipo & NERO, New Font("Arial", 12, FontStyle.Bold), Brushes.Black, Plt_Opciones(23), Cory, sf)
        End If

        Cory += EsPANTALLA + 5

        ev.Graphics.DrawString("Fecha: " & FechaEmite1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, sf)
        Cory += EsPANTALLA
        ' Only EtipoDoc 0 shows the payment condition and due date. Credit and debit notes instead
        ' name the document they modify and that document's date.
        If EtipoDoc = 0 Then
            If Cond_pago1 Then
                ev.Graphics.DrawString("Condición de Pago: CREDITO,   Vence: " & FechaVence1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, sf)
            Else
                ev.Graphics.DrawString("Condición de Pago: CONTADO,   Vence: " & FechaVence1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, sf)
            End If
        Else
            ev.Graphics.DrawString(NTipo & " Vinculada a la " & DocSTR.ToString & " " & NdocAfectado1.ToString & ", de Fecha: " & FechaAfecta1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, sf)
        End If
        Cory += EsPANTALLA

        ' The client block uses two columns: labels at Plt_Opciones(22) and values 90 units to the
        ' right of it.
        ev.Graphics.DrawString(ClienteSTR.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
        ev.Graphics.DrawString(clinti1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, CInt(Plt_Opciones(22)) + 90, Cory)

        Cory += EsPANTALLA
        ev.Graphics.DrawString(IDpais.ToString & ":", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
        ev.Graphics.DrawString(cii1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, CInt(Plt_Opciones(22)) + 90, Cory)

        ' In Visual Basic, comparing a string to Nothing treats Nothing as an empty string, so
        ' this test and the similar ones below mean "the text is not empty".
        If tili1.ToString <> Nothing Then
            ev.Graphics.DrawString("Telefono:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, CInt(Plt_Opciones(22)) + 250, Cory)
            ev.Graphics.DrawString(tili1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, CInt(Plt_Opciones(22)) + 330, Cory)
        End If
        If vendedor1.ToString <> Nothing And Plt_Opciones(5) = 1 Then
            ev.Graphics.DrawString("Vendedor:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, CInt(Plt_Opciones(22)) + 500, Cory)
            ' The seller name is cut to its first 25 characters so it fits to the right of the
            ' phone.
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(vendedor1.ToString, 25), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, CInt(Plt_Opciones(22)) + 580, Cory)
        End If

        Cory += EsPANTALLA

        ev.Graphics.DrawString("Dirección:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
        ' The address box spans from the value column to the right-aligned column at
        ' Plt_Opciones(23), and its height is twice the header font size. Long addresses wrap by
        ' width, and the NoClip flag on sf1 lets wrapped lines that go past that height still
        ' show.
        Dim rect As New Rectangle(Plt_Opciones(22) + 90, (Cory), Val(Plt_Opciones(23)) - Val(Plt_Opciones(22) + 90), Val(Plt_Opciones(47)) * 2)
        ev.Graphics.DrawString(diri1.ToString, New Font("Arial", Plt_Opciones(47)), Brushes.Black, rect, sf1)
        Cory += EsPANTALLA
        ' jd records whether the packages line already moved Cory down. The transport text shares
        ' that same line, offset 130 to the right.
        Dim jd As Boolean = False
        If Plt_Opciones(6) = 1 Then
            Cory += EsPANTALLA
            jd = True
            If CajasBulticos1.ToString <> Nothing Then
                ev.Graphics.DrawString("Bultos: ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
                ev.Graphics.DrawString(CajasBulticos1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, CInt(Plt_Opciones(22)) + 50, Cory)
            End If
        End If

        If Plt_Opciones(7) = 1 Then
            ' When the packages line is turned off, the transport line makes its own 20-unit step
            ' down instead.
            If jd = False Then
                Cory += 20
            End If
            If Transportes1.ToString <> Nothing Then
                ev.Graphics.DrawString("Transporte: ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, CInt(Plt_Opciones(22)) + 130, Cory)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(Transportes1.ToString, 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, CInt(Plt_Opciones(22)) + 230, Cory)
            End If
        End If

        ' The patient, authorisation letter and procedure lines appear only when the patient ID is
        ' longer than two characters.
        If ciipaciente1.ToString.Length > 2 Then
            Cory += EsPANTALLA
            ev.Graphics.DrawString("Paciente:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
            ev.Graphics.DrawString(cpaciente1.ToString & "," & ciipaciente1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, CInt(Plt_Opciones(22)) + 90, Cory)
            Cory += EsPANTALLA
            ev.Graphics.DrawString("Carta Aval", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(CartaAval1.ToString, 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, CInt(Plt_Opciones(22)) + 90, Cory)
            Cory += EsPANTALLA
            ev.Graphics.DrawString("Intervencion: ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(cintervencion1.ToString, 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, CInt(Plt_Opciones(22)) + 90, Cory)
        End If

        Cory += EsPANTALLA

        ' Plt_Opciones(18) adds that many blank header lines between the client block and the item
        ' table.
        Cory += EsPANTALLA * Plt_Opciones(18)
        ' Column headings are drawn only when Plt_Opciones(69) is 0. The column x positions are 33
        ' for quantity (right-aligned), 34 for code, 35 for description, 36 for the guarantee
        ' field, 37 for price and 38 for subtotal (both right-aligned), and 39 for tax.
        If Plt_Opciones(69) = 0 Then
            ev.Graphics.DrawString("Cantidad", New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(33), Cory, sf)
            If Plt_Opciones(27) = 1 Then
                ev.Graphics.DrawString("Código", New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(34), Cory)
            End If
            ev.Graphics.DrawString("Descripción", New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(35), Cory)
            If Plt_Opciones(29) = 1 Then
                ev.Graphics.DrawString(GarantiaCampo.ToString, New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(36), Cory)
            End If
            ev.Graphics.DrawString("Precio " & MonedaSe.ToString, New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(37), Cory, sf)
            ev.Graphics.DrawString("Sub Total " & MonedaSe.ToString, New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(38), Cory, sf)
            If Plt_Opciones(32) = 1 Then
                ev.Graphics.DrawString(IVApais.ToString, New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(39), Cory, sf)
            End If
            Cory += FilaMinima
        End If

        ' The Until test runs only at the top of each pass. A wrapped description or serial lines
        ' can therefore push ItemsActuales past MaxItems before the loop stops.
        Do Until ItemsActuales >= MaxItems
            If ItemsImpresos > MaximoTotal Then
                Exit Do
            End If

            TFont = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)
            ' Rows with a quantity of zero or less print only their description, plus the code,
            ' guarantee field and serials when those are enabled. This lets text-only rows appear
            ' in the table without quantity, price or tax.
            If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                Dim Obsc As String = ""
                ' With Plt_Opciones(49) set, column 6 of the row is appended after the quantity,
                ' separated by two spaces.
                If Plt_Opciones(49) = 1 Then
                    Obsc = "  " & Objtt(6, ItemsImpresos).Value
                End If

                ev.Graphics.DrawString(Objtt(0, ItemsImpresos).Value & Obsc, TFont, Brushes.Black, Plt_Opciones(33), Cory, sf)
            End If

            If Plt_Opciones(27) = 1 Then
                ev.Graphics.DrawString(Objtt(1, ItemsImpresos).Value, TFont, Brushes.Black, Plt_Opciones(34), Cory)
            End If

            Dim LaLote As String = ""
            If Plt_Opciones(10) = 1 Then
                If CStr(Objtt(18, ItemsImpresos).Value) <> "" And CStr(Objtt(19, ItemsImpresos).Value) <> "" Then
                    LaLote = "Lote # " & Objtt(18, ItemsImpresos).Value & "-" & Objtt(19, ItemsImpresos).Value

                End If
            End If

            Dim NombreProducto As String = Objtt(2, ItemsImpresos).Value
            ' The description is cut to Plt_Opciones(42) characters, and the exact forms "total"
            ' and "TOTAL" become "t*tal" and "T*TAL"; other letter cases, such as "Total", are
            ' left as they are. The replacement keeps the length the same, so the length check
            ' below still matches the printed text.
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(NombreProducto.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42)), TFont, Brushes.Black, Plt_Opciones(35), Cory)

            ' An overlong description gets exactly one extra line and is counted as an extra
            ' physical line on the page. For example, with a limit of 40, a 95-character name
            ' prints characters 1–40, then 41–80, and characters 81–95 are not printed.
            If NombreProducto.Length > Plt_Opciones(42) Then
                ItemsActuales += 1
                Cory += FilaMinima
                ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(NombreProducto.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42) + 1, Plt_Opciones(42)), TFont, Brushes.Black, Plt_Opciones(35), Cory)
            End If

            ' Because Cory has already moved down for a wrapped description, the guarantee, price,
            ' subtotal and tax of that row land on its second line.
            If Plt_Opciones(29) = 1 Then
                ev.Graphics.DrawString(Objtt(7, ItemsImpresos).Value, TFont, Brushes.Black, Plt_Opciones(36), Cory)
            End If
            If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                ' Price (column 3) and line subtotal (column 4) go through LTmonedaCH with
                ' LocalVmoneda1 and the document currency, then are formatted with thousands
                ' separators and two decimals.
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, CDbl(Objtt(3, ItemsImpresos).Value), MonedaSe.ToString), "#,##0.00"), TFont, Brushes.Black, Plt_Opciones(37), Cory, sf)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, CDbl(Objtt(4, ItemsImpresos).Value), MonedaSe.ToString), "#,##0.00"), TFont, Brushes.Black, Plt_Opciones(38), Cory, sf)
                ' Column 16 is printed at Plt_Opciones(51) only when it is numeric, positive and
                ' Plt_Opciones(50) is 1, formatted as "00.00". For example, 5 prints as "05.00".
                If IsNumeric(Objtt(16, ItemsImpresos).Value) Then
                    If Plt_Opciones(50) = 1 And CDbl(Objtt(16, ItemsImpresos).Value) > 0 Then
                        ev.Graphics.DrawString(Format(CDbl(Objtt(16, ItemsImpresos).Value), "00.00"), TFont, Brushes.Black, Plt_Opciones(51), Cory)
                    End If
                End If
            End If
            If Plt_Opciones(32) = 1 Then
                If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                    ' The row's tax name in column 5 is matched against the four configured tax
                    ' names. The first three print the rates Iva1–Iva3, the fourth prints 0, and
                    ' any unmatched name prints "(E)".
                    If Objtt(5, ItemsImpresos).Value = DevTaxNameSTR(1) Then
                        ev.Graphics.DrawString(Iva1, TFont, Brushes.Black, Plt_Opciones(39), Cory, sf)
                    ElseIf Objtt(5, ItemsImpresos).Value = DevTaxNameSTR(2) Then
                        ev.Graphics.DrawString(Iva2, TFont, Brushes.Black, Plt_Opciones(39), Cory, sf)
                    ElseIf Objtt(5, ItemsImpresos).Value = DevTaxNameSTR(3) Then
                        ev.Graphics.DrawString(Iva3, TFont, Brushes.Black, Plt_Opciones(39), Cory, sf)
                    ElseIf Objtt(5, ItemsImpresos).Value = DevTaxNameSTR(4) Then
                        ev.Graphics.DrawString(CStr(0), TFont, Brushes.Black, Plt_Opciones(39), Cory, sf)
                    Else
                        ev.Graphics.DrawString("(E)", TFont, Brushes.Black, Plt_Opciones(39), Cory, sf)
                    End If

                End If
            End If
            ' Serial numbers go on their own rows under the item, with '#' separators shown as two
            ' spaces. Each row holds up to 90 characters and counts against MaxItems; text longer
            ' than 90 characters gets a second row, starting at character 91.
            If Serfact = False And PREPARAsERIAL = False Then
                If Trim(Objtt(10, ItemsImpresos).Value) <> Nothing Then
                    Cory += FilaMinima
                    Dim SS As String = "S/N: " & Replace(Objtt(10, ItemsImpresos).Value, "#", "  ")
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Left(SS, 90), TFont, Brushes.Black, Plt_Opciones(35), Cory)
                    ItemsActuales += 1
                    If SS.Length > 90 Then
                        Cory += FilaMinima
                        ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(SS, 91, 90), TFont, Brushes.Black, Plt_Opciones(35), Cory)
                        ItemsActuales += 1
                    End If

                End If
            End If


            ' ItemsImpresos moves to the next grid row, while ItemsActuales counts the row's own
            ' line on this page.
            ItemsImpresos += 1
            ItemsActuales += 1
            Cory += FilaMinima
        Loop

        ' Once the index has passed MaximoTotal, all rows are printed, and this page receives the
        ' totals and closing text.
        If ItemsImpresos > MaximoTotal Then

            ' The totals are pushed down to where the item area would end if full, so their
            ' position does not depend on how many rows the last page had. For example, with
            ' MaxItems 20, 12 lines used and FilaMinima 16, Cory moves down 128. Math.Max stops
            ' the shift from going negative when wrapped lines overran MaxItems.
            Cory += Math.Max(0, MaxItems - ItemsActuales) * FilaMinima
            TFont = New Font("Arial", 8, FontStyle.Bold)


            ' CorreBase is the top edge of the frame drawn around the totals area when
            ' Plt_Opciones(58) is 1.
            Dim CorreBase As Integer = Cory - 1



            ' TotaleX will hold the y just below the grand total. TotaleY is the y of the next
            ' legend line. Small is the legend width, 800 by default.
            Dim TotaleX As Integer = 0
            Dim TotaleY As Integer = Cory
            Dim Small As Integer = 800


            ' The item count is drawn at the left column, Plt_Opciones(24), on the same y where
            ' the totals block begins.
            If Plt_Opciones(4) = 1 Then
                ev.Graphics.DrawString("Total Items " & ItemsImpresos, TFont, Brushes.Black, Plt_Opciones(24), Cory)
            End If
            ' Plt_Opciones(55) turns on the whole totals block. When it is off, TotaleX stays 0
            ' and the messages below start at the current Cory.
            If Plt_Opciones(55) = 1 Then
                ' Left-column text is made 50 units narrower than the space up to the totals label
                ' column, Plt_Opciones(54), so it wraps before it reaches the totals.
                Dim ancho As Integer = Plt_Opciones(54) - 50

                If Plt_Opciones(1) = 1 Then
                    Cory += EsPANTALLA
                    Dim rect133 As New Rectangle(Plt_Opciones(24), (Cory), ancho, 50)
                    TFont = New Font("Arial", 6, FontStyle.Regular)
                    ev.Graphics.DrawString("Forma de Pago/Cobro: " & MontosPagos1.ToString, TFont, Brushes.Black, rect133, sf1)


                End If

                Cory += EsPANTALLA
                ' From here the page has two cursors. CoryTeceros moves down the left column
                ' (third-party notice and retentions), while Cory moves down the right column of
                ' totals. Both start at the same y.
                Dim CoryTeceros As Integer = Cory
                ' The third-party notice, the third party's name and ID, and its message are drawn
                ' in a 6-point font, each in a rectangle that wraps by the width ancho.
                If MontoApagaraTerceros > 0 Then
                    Dim ToA As String = "(**)  Venta por cuenta de Terceros"
                    TFont = New Font("Arial", Plt_Opciones(48), FontStyle.Bold)
                    Dim recta1 As New Rectangle(Plt_Opciones(24), (CoryTeceros), ancho, CoryTeceros)
                    TFont = New Font("Arial", 6, FontStyle.Regular)
                    ev.Graphics.DrawString(ToA, TFont, Brushes.Black, recta1, sf1)

                    CoryTeceros += EsPANTALLA
                    TFont = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)
                    Dim recta2 As New Rectangle(Plt_Opciones(24), (CoryTeceros), ancho, CoryTeceros + EsPANTALLA)
                    TFont = New Font("Arial", 6, FontStyle.Regular)
                    ev.Graphics.DrawString(ClienteSTR.ToString & ": " & clintiTercerosSTR.ToString & " - " & IDpais.ToString & ": " & ciiTercerosStr.ToString, TFont, Brushes.Black, recta2, sf1)

                    CoryTeceros += EsPANTALLA * 2
                    TFont = New Font("Arial", 6, FontStyle.Regular)
                    Dim recta3 As New Rectangle(Plt_Opciones(24), (CoryTeceros), ancho, CoryTeceros + EsPANTALLA)
                    TFont = New Font("Arial", 6, FontStyle.Regular)
                    ev.Graphics.DrawString(nmensajeterceros, TFont, Brushes.Black, recta3, sf1)

                    CoryTeceros += EsPANTALLA * 2


                End If


                ' Retentions are listed under the third-party notice in the left column, 18 units
                ' apart, and only when greater than zero.
                If RetIva > 0 Then
                    ev.Graphics.DrawString("Retención " & IVApais.ToString & " " & Mone.ToString & "   " & My_Formati(RetIva, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), CoryTeceros)
                    CoryTeceros += 18
                End If

                If RetIslr > 0 Then
                    ev.Graphics.DrawString("Retención ISLR " & Mone.ToString & "   " & My_Formati(RetIslr, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), CoryTeceros)
                    CoryTeceros += 18
                End If

                ' Each totals line has its label at Plt_Opciones(54) and its amount right-aligned
                ' at Plt_Opciones(25), and each line moves Cory down by Facpie.
                TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString("SUB TOTAL ", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, montoSub, MonedaSe.ToString), "#,##0.00"), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                Cory += Facpie
                TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString("DESCUENTOS " & prdes1 & " % ", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString), "#,##0.00"), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                Cory += Facpie
                If Tot_Recargo1 > 0 Then
                    TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString("RECARGOS " & prRec1 & " % ", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                    TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString), "#,##0.00"), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                    Cory += Facpie
                End If

                ' Totals in up to two other currencies are drawn in the left column starting at
                ' the current totals y, but only when the document currency equals Mone. The first
                ' uses LocalVmoneda1, and the second uses the collection rate returned for Monex2.
                If Plt_Opciones(59) > 0 Then
                    If MonedaSe.ToString = Mone.ToString Then
                        Dim Corremoneda As Integer = Cory
                        Dim TFontMoneda As New Font("Arial", 7, FontStyle.Bold)
                        If Plt_Opciones(12) = 1 And Monex1.ToString <> "" Then
                            ev.Graphics.DrawString("Total en " & Monex1.ToString & " " & My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, Monex1.ToString), decTot, 1), TFontMoneda, Brushes.Black, Plt_Opciones(24), Corremoneda)
                            Corremoneda += 15
                        End If
                        If Plt_Opciones(13) = 1 And Monex2.ToString <> "" Then
                            ev.Graphics.DrawString("Total en " & Monex2.ToString & " " & My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex2.ToString), MontoApagar1, Monex2.ToString), decTot, 1), TFontMoneda, Brushes.Black, Plt_Opciones(24), Corremoneda)
                        End If
                    End If
                End If


                ' The exempt total, the first tax base and the first tax amount are always
                ' printed, even when zero. The second and third rates appear only when their base
                ' is positive, and the fourth tax shows its base under its own name with no tax
                ' line.
                TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString("TOTAL EXENTO ", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Be, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                Cory += Facpie
                TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva1 & " %", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B1, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                Cory += Facpie
                TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " %", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I1, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                Cory += Facpie
                If B2 > 0 Then
                    TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva2 & " %", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                    TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B2, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                    Cory += Facpie
                    TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " %", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                    TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I2, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                    Cory += Facpie
                End If
                If B3 > 0 Then
                    TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva3 & " %", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                    TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B3, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                    Cory += Facpie
                    TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " %", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                    TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I3, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                    Cory += Facpie
                End If

                If B4 > 0 Then
                    TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString(DevTaxNameSTR(4), TFont, Brushes.Black, Plt_Opciones(54), Cory)
                    TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B4, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                    Cory += Facpie

                End If

                'Totales de Terceros
                If MontoApagaraTerceros > 0 Then
                    ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString, TFont, Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1 - MontoApagaraTerceros - DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString), "#,##0.00"), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                    Cory += Facpie + 2
                    ' The rule is drawn 4 units above the heading, across the span from the label
                    ' column to the amount column.
                    ev.Graphics.DrawLine(Pens.Black, Plt_Opciones(54), Cory - 4, Plt_Opciones(25), Cory - 4)
                    ev.Graphics.DrawString("TOTALES POR CUENTA DE TERCEROS", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                    Cory += Facpie
                    ' The third-party breakdown uses the variables ending in t and prints each
                    ' pair only when its base is positive.
                    If Bet > 0 Then
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("TOTAL EXENTO ", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Bet, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                        Cory += Facpie
                    End If
                    If B1t > 0 Then
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva1 & " %", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B1t, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                        Cory += Facpie
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " %", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I1t, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                        Cory += Facpie
                    End If
                    If B2t > 0 Then
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva2 & " %", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B2t, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                        Cory += Facpie
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " %", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I2t, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                        Cory += Facpie
                    End If
                    If B3t > 0 Then
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva3 & " %", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B3t, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                        Cory += Facpie
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " %", TFont, Brushes.Black, Plt_Opciones(54), Cory)
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I3t, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                        Cory += Facpie
                    End If

                    If B4t > 0 Then
                        TFont = New Font("Arial", 8, FontStyle.Regular)
                        ev.Graphics.DrawString(DevTaxNameSTR(4), TFont, Brushes.Black, Plt_Opciones(54), Cory)
                        TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B4t, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                        Cory += Facpie
                    End If

                    ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString, TFont, Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagaraTerceros, MonedaSe.ToString), "#,##0.00"), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                    Cory += Facpie

                End If

                ' The operation total excludes the IGTF amount, which is shown on the next line
                ' together with the base it was computed on. That line is printed even when the
                ' base is zero.
                ev.Graphics.DrawString("TOTAL Operación " & MonedaSe.ToString, TFont, Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1 - DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString), "#,##0.00"), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                Cory += Facpie
                TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString("IGTF Percibido 03% Sobre: " & My_Formati(LTmonedaCH(LocalVmoneda1, LocalTaxIGTF, MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(54), Cory)
                TFont = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString), decTot, 1), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                Cory += Facpie

                If LocalTaxIGTF > 0 Then
                End If

                ' The amount to pay uses the totals font enlarged by 3 points so it stands out
                ' from the lines above.
                TFont = New Font("Arial", Plt_Opciones(53) + 3, FontStyle.Bold)
                ev.Graphics.DrawString("TOTAL A Pagar " & MonedaSe.ToString, TFont, Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), "#,##0.00"), TFont, Brushes.Black, Plt_Opciones(25), Cory, sf)
                Cory += Facpie
                ' TotaleX marks the bottom of the totals column. Plt_Opciones(60) then adds that
                ' many blank totals lines before the legends begin.
                TotaleX = Cory

                Cory += Facpie * Plt_Opciones(60)
                TotaleY = Cory


                ' On pages with fewer than 12 item lines, the legends move up into the left column
                ' beside the totals and are narrowed to stop 50 units before the label column. The
                ' later checks widen them back to 800 once TotaleY passes TotaleX.
                If MaxItems < 12 Then
                    Small = Plt_Opciones(54) - 50
                    TotaleY = CoryTeceros
                End If

                Dim ObjTamano = New Rectangle(Plt_Opciones(24), TotaleY, Small, TotaleY + EsPANTALLA + 3)
                ' A non-empty text from DevolverLeyendaformlIbreVzla is printed one header line
                ' down, wrapped to the width Small.
                Dim LeyendaPersonalizada As String = DevolverLeyendaformlIbreVzla()
                If LeyendaPersonalizada <> "" Then
                    TotaleY += EsPANTALLA
                    ObjTamano = New Rectangle(Plt_Opciones(24), TotaleY, Small, TotaleY + EsPANTALLA + 3)
                    TFont = New Font("Arial", 7, FontStyle.Regular)
                    ev.Graphics.DrawString(LeyendaPersonalizada, TFont, Brushes.Black, ObjTamano, sf1)
                End If
                If Plt_Opciones(56) = 1 Then
                    TotaleY += EsPANTALLA
                    ObjTamano = New Rectangle(Plt_Opciones(24), TotaleY, Small, TotaleY + EsPANTALLA + 3)
                    TFont = New Font("Arial", 7, FontStyle.Regular)
                    ' ColetillaTasaCambio builds its text from the grand total, the first base and
                    ' tax, the exempt amount and the IGTF base.
                    ev.Graphics.DrawString(ColetillaTasaCambio(MontoApagar1, B1, I1, Be, LocalTaxIGTF), TFont, Brushes.Black, ObjTamano, sf1)
                End If
                If Plt_Opciones(2) = 1 Then
                    TotaleY += EsPANTALLA
                    ObjTamano = New Rectangle(Plt_Opciones(24), TotaleY, Small, TotaleY + EsPANTALLA + 3)
                    TFont = New Font("Arial", 8, FontStyle.Regular)
                    ' The grand total is converted and formatted with the final flag set to 0,
                    ' then turned into words by Num2Text and prefixed with the currency.
                    ev.Graphics.DrawString("Son " & MonedaSe.ToString & " " & Num2Text(My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), decTot, 0)), TFont, Brushes.Black, ObjTamano, sf1)
                End If
                If Plt_Opciones(57) = 1 Then
                    TotaleY += EsPANTALLA * 2
                    TFont = New Font("Arial", 7, FontStyle.Regular)
                    ObjTamano = New Rectangle(Plt_Opciones(24), TotaleY, Small, TotaleY + EsPANTALLA + 3)
                    ev.Graphics.DrawString("Responsable: _____________________________________________", TFont, Brushes.Black, ObjTamano, sf1)

                End If

                ' The frame runs from CorreBase down to Cory, which is below the grand total and
                ' the gap, so legends placed further down fall outside it. Its left edge is CorX +
                ' 2 and its width is the margin width plus 140.
                If Plt_Opciones(58) = 1 Then
                    ev.Graphics.DrawRectangle(Pens.Black, CorX + 2, CorreBase, ev.MarginBounds.Width + 140, Cory - CorreBase)
                End If

            End If

            ' Once the legend cursor has moved below the end of the totals, legends no longer need
            ' to avoid the totals column and go back to full width.
            If TotaleY > TotaleX And Small < 800 Then
                Small = 800
            End If
            Dim ObjTamano1 = New Rectangle(Plt_Opciones(24), TotaleY, Small, TotaleY + EsPANTALLA + 3)
            ' Each non-empty message is drawn two header lines below the previous one, in a
            ' 7-point font, wrapped to the width Small.
            If FisMsgDynamic.ToString <> Nothing Then
                TotaleY += EsPANTALLA * 2
                TFont = New Font("Arial", 7, FontStyle.Regular)
                ObjTamano1 = New Rectangle(Plt_Opciones(24), TotaleY, Small, TotaleY + EsPANTALLA + 3)
                ev.Graphics.DrawString(FisMsgDynamic.ToString, TFont, Brushes.Black, ObjTamano1, sf1)
            End If

            If TotaleY > TotaleX And Small < 800 Then
                Small = 800
            End If
            If TotaleY > TotaleX And Small < 800 Then
                Small = 800
            End If
            If Cuufe1 <> "" Then
                TotaleY += EsPANTALLA * 2
                TFont = New Font("Arial", 7, FontStyle.Regular)
                ObjTamano1 = New Rectangle(Plt_Opciones(24), TotaleY, Small, TotaleY + EsPANTALLA + 3)
                ev.Graphics.DrawString(Cuufe1, TFont, Brushes.Black, ObjTamano1, sf1)
            End If

            If TotaleY > TotaleX And Small < 800 Then
                Small = 800
            End If
            If mensajeNuevo1.ToString <> "" Then
                TotaleY += EsPANTALLA * 2
                TFont = New Font("Arial", 7, FontStyle.Regular)
                ObjTamano1 = New Rectangle(Plt_Opciones(24), TotaleY, Small, TotaleY + EsPANTALLA + 3)
                ev.Graphics.DrawString(mensajeNuevo1.ToString, TFont, Brushes.Black, ObjTamano1, sf1)
            End If
            If TotaleY > TotaleX And Small < 800 Then
                Small = 800
            End If
            If MensajeEnFacturayNotas.ToString <> Nothing Then
                TotaleY += EsPANTALLA * 2
                TFont = New Font("Arial", 7, FontStyle.Regular)
                ObjTamano1 = New Rectangle(Plt_Opciones(24), TotaleY, Small, TotaleY + EsPANTALLA + 3)
                ev.Graphics.DrawString(MensajeEnFacturayNotas.ToString, TFont, Brushes.Black, ObjTamano1, sf1)
            End If
            If TotaleY > TotaleX And Small < 800 Then
                Small = 800
            End If

            If MensajeINAlldocs.ToString <> Nothing Then
                TotaleY += EsPANTALLA * 2
                TFont = New Font("Arial", 7, FontStyle.Regular)
                ObjTamano1 = New Rectangle(Plt_Opciones(24), TotaleY, Small, TotaleY + EsPANTALLA + 3)
                ev.Graphics.DrawString(MensajeINAlldocs.ToString, TFont, Brushes.Black, ObjTamano1, sf1)
            End If

            If TotaleY > TotaleX And Small < 800 Then
                Small = 800
            End If
            ' A Code 128 barcode of PedNum1, 100 by 50 units, is centred under the messages. Any
            ' exception while building or drawing it is caught, so the page still finishes without
            ' the barcode.
            If Plt_Opciones(16) = 1 Then
                Try
                    TotaleY += EsPANTALLA * 2
                    Dim wBarCode As Int16 = 100
                    Dim HBarCode As Int16 = 50
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + CInt((ev.MarginBounds.Width + 60) / 2 - (wBarCode / 2)), TotaleY, wBarCode, HBarCode)
                Catch ex As Exception

                End Try

            End If

            ' The shared counters and cursor are reset so the next print job starts again at grid
            ' row 0. HasMorePages False ends this job.
            Cory = TotaleY
            ItemsImpresos = 0
            ItemsActuales = 0
            CorX = 0
            Cory = 0
            ev.HasMorePages = False
        Else

            ' With Plt_Opciones(4) set, the page says how many rows have been printed so far and
            ' that the list continues on the next page.
            If Plt_Opciones(4) = 1 Then
                Cory += EsPANTALLA
                ev.Graphics.DrawString("Items Impresos " & ItemsImpresos & ",  Continua en la siguiente página ", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)

            End If
            ' ItemsImpresos is kept, so the next PrintPage call resumes at the next grid row. The
            ' line counter and cursor restart, and that call redraws the full header before the
            ' rest of the rows.
            ItemsActuales = 0
            Cory = 0
            ev.HasMorePages = True
        End If
    End Sub


End Class
