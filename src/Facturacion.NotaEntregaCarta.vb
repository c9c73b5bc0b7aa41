' Draws a delivery note ("Orden de Entrega") page by page as a PrintPage handler. Positions, font
' sizes and which columns appear all come from the Plt_Opciones settings array. Each call draws
' the header and client block, then the column headings, then item rows read from the Objtt grid.
' It then decides whether the document ends on this page or continues. The class-level counters
' ItemsImpresos (next grid row), ItemsActuales (lines used on this page) and the cursor Cory carry
' state between calls. The printing system keeps calling the handler while HasMorePages is True.
Imports MySql.Data.MySqlClient
Imports Clinicas.ModMain
Imports System.Drawing.Printing
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows
Imports System.Web
Imports System
Imports TfhkaNet.IF

Partial Public Class Facturacion

    ''' <summary>
    ''' Cory is the vertical cursor and is advanced after every drawn line. ItemsImpresos persists
    ''' across pages so the next page resumes at the first undrawn row. ItemsActuales is reset per
    ''' page, and reaching MaxItems ends the page.
    ''' </summary>
    Private Sub NotadeEntrega_prt1(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim centrar As New StringFormat
        Dim tfont As New System.Drawing.Font("Arial", 8, FontStyle.Bold)

        ' Line heights are the configured font size plus padding. For example, option 47 = 9 gives
        ' 17 units between header lines, and option 48 = 8 gives 15 units per item row.
        Dim AltoLinea As Integer = Plt_Opciones(47) + 8
        Dim AltoLineaItem As Integer = Plt_Opciones(48) + 7
        Dim AltoLineaTOTAL As Integer = Plt_Opciones(53) + 7

        Dim StrFor As New StringFormat(StringFormatFlags.NoClip)
        StrFor.Alignment = StringAlignment.Near

        ' With Far alignment a string ends at the given X, so "centrar" right-aligns rather than
        ' centres. Labels drawn with it end at X+80 (or X+POSIX) and their values start 5 units to
        ' the right.
        centrar.Alignment = StringAlignment.Far

        ' The header starts lower as option 17 grows; option 17 = 3 starts at Y 60.
        Cory = 20 * Plt_Opciones(17) ' espacio del encabezado

        ' Starts 70 units left of the printer margin; the frame and client box widths below add
        ' the margin width back.
        CorX = ev.MarginBounds.Left - 70

        ' Option 58 turns on the outer page frame, and later also the box around the client data.
        If Plt_Opciones(58) = 1 Then ev.Graphics.DrawRectangle(System.Drawing.Pens.Black, 5, 5, ev.MarginBounds.Width + 180, ev.MarginBounds.Bottom + 50)
        '*****Imprimir TITULO Y DATOS EMPRESA****
        If Plt_Opciones(3) = 1 Then Cory = TituloReportes(ev, Cory, CorX, CShort((Val(Plt_Opciones(9)))), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Page1, Val(Plt_Opciones(44)))

        '******CAJAS CON DATOS DEL CLIENTE
        Dim CorY2 As Integer = Cory + 2 'ESPACIO DESPUES DE HABER IMPRESO EL TITULO DE LA FACTURA


        ' CorY2 was captured before this advance, so the client box drawn later spans from just
        ' under the title to the end of the client rows.
        Cory += AltoLinea + 5

        ' The title and the date lines below are right-aligned to the X given by option 23.
        If Plt_Opciones(8) = 1 Then ev.Graphics.DrawString("Orden de Entrega # " & NNotadeEntrega, New System.Drawing.Font("Arial", 12, FontStyle.Bold), Brushes.Black, Plt_Opciones(23), Cory, centrar)

        Cory += AltoLinea + 5
        ev.Graphics.DrawString("Fecha Emisión: " & FechaEmite1.ToString, New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, centrar)

        Cory += AltoLinea + 5
        ' Only credit sales show a due date.
        If Cond_pago1 = True Then
            ev.Graphics.DrawString("Condición de Pago: CREDITO,   Vence: " & FechaVence1.ToString, tfont, Brushes.Black, Plt_Opciones(23), Cory, centrar)
        Else
            ev.Graphics.DrawString("Condición de Pago: CONTADO", tfont, Brushes.Black, Plt_Opciones(23), Cory, centrar)
        End If
        Cory += AltoLinea
        tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular)
        ' The label is right-aligned to end at X+80 and the bold value starts at X+85, forming a
        ' label/value pair on one row.
        ev.Graphics.DrawString(ClienteSTR.ToString, tfont, Brushes.Black, Plt_Opciones(22) + 80, Cory, centrar)

        tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold)
        ev.Graphics.DrawString(clinti1.ToString, tfont, Brushes.Black, Plt_Opciones(22) + 85, Cory)

        Cory += AltoLinea

        tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular)
        ev.Graphics.DrawString(IDpais.ToString & ":", tfont, Brushes.Black, Plt_Opciones(22) + 80, Cory, centrar)

        tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold)
        ev.Graphics.DrawString(cii1.ToString, tfont, Brushes.Black, Plt_Opciones(22) + 85, Cory)
        ' POSIX is the X offset shared by the phone and seller fields. When a phone is printed the
        ' seller moves to 560; otherwise the seller takes the 280 slot.
        Dim POSIX As Integer = 280
        ' In VB a string compared with Nothing is compared with the empty string, so an empty
        ' phone skips this block.
        If tili1.ToString <> Nothing Then
            tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular)
            ev.Graphics.DrawString("Telefono:", tfont, Brushes.Black, Plt_Opciones(22) + POSIX, Cory, centrar)

            tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold)
            ev.Graphics.DrawString(Strings.Left(tili1.ToString, 30), tfont, Brushes.Black, Plt_Opciones(22) + (POSIX + 5), Cory)
            POSIX = 560
        End If

        ' The seller is shown only when it is non-empty and option 5 is on.
        If vendedor1.ToString <> Nothing And Plt_Opciones(5) = 1 Then

            tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular)
            ev.Graphics.DrawString("Vendedor:", tfont, Brushes.Black, Plt_Opciones(22) + POSIX, Cory, centrar)

            tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold)
            ev.Graphics.DrawString(Strings.Left(vendedor1.ToString, 25), tfont, Brushes.Black, Plt_Opciones(22) + (POSIX + 5), Cory)

        End If

        Cory += AltoLinea

        tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular)
        ev.Graphics.DrawString("Dirección:", tfont, Brushes.Black, Plt_Opciones(22) + 80, Cory, centrar)

        tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold)
        ' The address wraps inside a rectangle from X+85 up to option 23 minus 5. For example,
        ' option 22 = 20 and option 23 = 700 give X 105 and width 610. The height is twice the
        ' font size.
        Dim r2 As New Rectangle(Plt_Opciones(22) + 85, Cory, Val(Plt_Opciones(23)) - Val(Plt_Opciones(22) + 90), Val(Plt_Opciones(47)) * 2)
        ev.Graphics.DrawString(diri1.ToString, New System.Drawing.Font("Arial", Plt_Opciones(47)), Brushes.Black, r2, StrFor)
        ' Advances by the font size only, leaving room for a wrapped second address line before
        ' the next AltoLinea step.
        Cory += Val(Plt_Opciones(47))

        ' DibujoLinea records whether the packages row already advanced Cory, so transport shares
        ' that row. POSIX goes back to 80 and becomes 230 when packages are printed, placing
        ' transport beside them.
        Dim DibujoLinea As Boolean = False
        POSIX = 80
        If Plt_Opciones(6) = 1 Then
            Cory += AltoLinea
            DibujoLinea = True
            ' Packages are shown only for document type 0 and a non-empty value.
            If CajasBulticos1.ToString <> "" And Me.EtipoDoc = 0 Then
                tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular)
                ev.Graphics.DrawString("Bultos:", tfont, Brushes.Black, Plt_Opciones(22) + POSIX, Cory, centrar)
                tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold)
                ev.Graphics.DrawString(CajasBulticos1.ToString, tfont, Brushes.Black, Plt_Opciones(22) + (POSIX + 5), Cory)
                POSIX = 230
            End If

        End If

        If Plt_Opciones(7) = 1 Then
            ' When the packages section is off, transport still gets its own row via a fixed
            ' 20-unit step.
            If DibujoLinea = False Then Cory += 20

            If Transportes1.ToString <> Nothing Then
                tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular)
                ev.Graphics.DrawString("Transporte: ", tfont, Brushes.Black, Plt_Opciones(22) + POSIX, Cory, centrar)
                tfont = New System.Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold)
                ev.Graphics.DrawString(Strings.Left(Transportes1.ToString, 50), tfont, Brushes.Black, Plt_Opciones(22) + (POSIX + 5), Cory)
            End If

        End If
        Cory += AltoLinea


        ' The client box height is the distance the cursor moved since CorY2.
        If Plt_Opciones(58) = 1 Then ev.Graphics.DrawRectangle(System.Drawing.Pens.Black, CorX - 2, CorY2, ev.MarginBounds.Width + 145, Cory - CorY2)
        ' Option 18 sets how many blank header-height lines separate the client box from the item
        ' headings.
        Cory += AltoLinea * Plt_Opciones(18)

        tfont = New System.Drawing.Font("Arial", CSng(Plt_Opciones(48)), FontStyle.Bold)
        ' Column headings are drawn only when option 69 is 0; each heading's X comes from its own
        ' option.
        If Plt_Opciones(69) = 0 Then

            If Plt_Opciones(26) = 1 Then ev.Graphics.DrawString("Cantidad", tfont, Brushes.Black, Plt_Opciones(33), Cory, centrar)
            If Plt_Opciones(27) = 1 Then ev.Graphics.DrawString("Código", tfont, Brushes.Black, Plt_Opciones(34), Cory)
            ev.Graphics.DrawString("Descripción", tfont, Brushes.Black, Plt_Opciones(35), Cory)

            If Plt_Opciones(29) = 1 Then ev.Graphics.DrawString(GarantiaCampo.ToString, tfont, Brushes.Black, Plt_Opciones(36), Cory)

            ' This is a nested single-line If. The unit-price heading needs both a country other
            ' than Venezuela and option 30.
            If MyCodeCountry <> CodigosPaises.Vzla Then If Plt_Opciones(30) = 1 Then ev.Graphics.DrawString("Precio " + MonedaSe.ToString, tfont, Brushes.Black, Plt_Opciones(37), Cory, centrar)
            If Plt_Opciones(50) = 1 Then ev.Graphics.DrawString("Descuento", tfont, Brushes.Black, Plt_Opciones(51), Cory, centrar)

            If MyCodeCountry <> CodigosPaises.Vzla Then
                ' The two extra-currency price columns appear only when the selected currency
                ' MonedaSe equals Mone.
                If MonedaSe.ToString = Mone.ToString Then
                    If Plt_Opciones(12) = 1 Then ev.Graphics.DrawString("Precio " + Monex1.ToString, tfont, Brushes.Black, Plt_Opciones(14), Cory, centrar)
                    If Plt_Opciones(13) = 1 Then ev.Graphics.DrawString("Precio " + Monex2.ToString, tfont, Brushes.Black, Plt_Opciones(15), Cory, centrar)
                End If
                If Plt_Opciones(31) = 1 Then ev.Graphics.DrawString("Sub Total " + MonedaSe.ToString, tfont, Brushes.Black, Plt_Opciones(38), Cory, centrar)
            End If

            If Plt_Opciones(32) = 1 Then ev.Graphics.DrawString(IVApais.ToString, tfont, Brushes.Black, Plt_Opciones(39), Cory, centrar)
            Cory += AltoLineaItem
        End If

        ' Fills the page until its line budget MaxItems is used. The early exit fires once every
        ' row up to index MaximoTotal has been drawn, so MaximoTotal = 4 prints five rows.
        Do Until ItemsActuales >= MaxItems

            If ItemsImpresos > MaximoTotal Then
                Exit Do
            End If

            tfont = New System.Drawing.Font("Arial", CSng(Plt_Opciones(48)), FontStyle.Regular)

            ' Rows with a quantity of zero or less still print code and description, but no
            ' quantity, prices or tax.
            If Objtt(0, ItemsImpresos).Value > 0 Then
                If Plt_Opciones(26) = 1 Then

                    Dim DImpLoteSerie As String = ""
                    ' Option 49 appends column 6 to the quantity. Column 22 is appended instead
                    ' when column 23 is numerically above 1.
                    If Plt_Opciones(49) = 1 Then
                        DImpLoteSerie = "  " & Objtt(6, ItemsImpresos).Value
                        If Val(Objtt(23, ItemsImpresos).Value) > 1 Then DImpLoteSerie = "  " & Objtt(22, ItemsImpresos).Value
                    End If

                    ev.Graphics.DrawString(Objtt(0, ItemsImpresos).Value & DImpLoteSerie, tfont, Brushes.Black, Plt_Opciones(33), Cory, centrar)

                End If
            End If
            If Plt_Opciones(27) = 1 Then ev.Graphics.DrawString(Strings.Left(Objtt(1, ItemsImpresos).Value, 15), tfont, Brushes.Black, Plt_Opciones(34), Cory)

            Dim DescripcionLote As String = ""
            ' A lot line needs both columns 18 and 19 filled; they are printed as "Lote # a-b".
            If Plt_Opciones(10) = 1 Then
                If Objtt(18, ItemsImpresos).Value <> "" And Objtt(19, ItemsImpresos).Value <> "" Then
                    DescripcionLote = "Lote # " & Objtt(18, ItemsImpresos).Value & "-" & Objtt(19, ItemsImpresos).Value
                End If
            End If

            Dim Marc As String = ""
            ' The demo prefix is added unless Ltrue is True or LdemoX is 2; it counts toward the
            ' description length below.
            If Ltrue = False And LdemoX <> 2 Then Marc = "VERSIÓN DEMOSTRATIVA "
            Dim Descripcion As String = Marc & Objtt(2, ItemsImpresos).Value

            ' Only the first option-42 characters are drawn on this line. Only the exact spellings
            ' "total" and "TOTAL" are replaced.
            ev.Graphics.DrawString(Strings.Left(Descripcion.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Val(Plt_Opciones(42))), tfont, Brushes.Black, Plt_Opciones(35), Cory)
            If Plt_Opciones(29) = 1 Then ev.Graphics.DrawString(Objtt(7, ItemsImpresos).Value, tfont, Brushes.Black, Plt_Opciones(36), Cory)

            If Objtt(0, ItemsImpresos).Value > 0 Then

                ' DatoLocalNew is the unit price after any discount. DatoLocalNew2 is the line
                ' subtotal, which defaults to grid column 4 when no discount applies.
                Dim DatosLocalP, DatoLocalNew, DatoLocalNew2 As Double
                DatosLocalP = Objtt(3, ItemsImpresos).Value
                DatoLocalNew = DatosLocalP

                DatoLocalNew2 = Objtt(4, ItemsImpresos).Value

                If MyCodeCountry <> CodigosPaises.Vzla Then
                    If Plt_Opciones(30) = 1 Then ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, DatosLocalP, MonedaSe.ToString), decTot, 1), tfont, Brushes.Black, Plt_Opciones(37), Cory, centrar)
                End If

                'debetener el valor del item 
                If (IsNumeric(Objtt(16, ItemsImpresos).Value)) Then
                    ' The discount is recomputed from the percentage in column 16. For example,
                    ' price 100 at 15 gives a discount of 15 and a unit price of 85; with quantity
                    ' 3 the subtotal is 255. Each step passes through My_Formati with decTot.
                    If Plt_Opciones(50) = 1 And Objtt(16, ItemsImpresos).Value > 0 Then
                        Dim ValorDescuento, DatosLocalPNEW As Double
                        Dim DescEn As String
                        ValorDescuento = Objtt(16, ItemsImpresos).Value
                        DatosLocalPNEW = My_Formati(DatosLocalP * ValorDescuento / 100, decTot, 0)

                        DatoLocalNew = My_Formati(DatosLocalP - DatosLocalPNEW, decTot, 0)
                        DescEn = My_Formati(Objtt(16, ItemsImpresos).Value, decTot, 1) + "%   " & My_Formati(LTmonedaCH(LocalVmoneda1, DatoLocalNew, MonedaSe.ToString), decTot, 1)

                        DatoLocalNew2 = My_Formati(DatoLocalNew * Objtt(0, ItemsImpresos).Value, decTot, 0)
                        ' The discount text uses half the item font size plus 2, so option 48 = 8
                        ' gives size 6. This smaller font also applies to the extra-currency
                        ' prices drawn next, until it is reset after them.
                        tfont = New System.Drawing.Font("Arial", CInt(Val(Plt_Opciones(48)) / 2) + 2, FontStyle.Regular)
                        ev.Graphics.DrawString(DescEn, tfont, Brushes.Black, Plt_Opciones(51), Cory, centrar)

                    End If
                End If


                'es obvio que las monedas anteriores venian con el valor obtenido originalmente en la nota de entrega
                '(cualquiera que esta fuese)

                If MyCodeCountry <> CodigosPaises.Vzla Then
                    If MonedaSe.ToString = Mone.ToString Then

                        If Plt_Opciones(12) = 1 Then
                            ev.Graphics.DrawString( _
                            My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex1.ToString), DatoLocalNew, Monex1.ToString), decTot, 1), _
                            tfont, Brushes.Black, Plt_Opciones(14), Cory, centrar)
                        End If

                        If Plt_Opciones(13) = 1 Then
                            ev.Graphics.DrawString( _
                            My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex2.ToString), DatoLocalNew, Monex2.ToString), decTot, 1), _
                           tfont, Brushes.Black, Plt_Opciones(15), Cory, centrar)
                        End If
                    End If
                    tfont = New System.Drawing.Font("Arial", CSng(Plt_Opciones(48)), FontStyle.Regular)

                    If Plt_Opciones(31) = 1 Then ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, DatoLocalNew2, MonedaSe.ToString), decTot, 1), tfont, Brushes.Black, Plt_Opciones(38), Cory, centrar)
                End If
                ' The Venezuela path skips that reset, so the item font is restored here before
                ' the tax column.
                If MyCodeCountry = CodigosPaises.Vzla Then tfont = New System.Drawing.Font("Arial", CSng(Plt_Opciones(48)), FontStyle.Regular)
            End If

            If Plt_Opciones(32) = 1 Then
                If Objtt(0, ItemsImpresos).Value > 0 Then
                    Dim TaxC As String
                    Dim TaxCval As Double
                    ' The tax column shows "(E)" unless the rate looked up from column 5 is above
                    ' zero.
                    TaxCval = DevTaxNowValorDbl(Objtt(5, ItemsImpresos).Value)

                    TaxC = "(E)"
                    If TaxCval > 0 Then TaxC = My_Formati(TaxCval, decTot, 0)

                    ev.Graphics.DrawString(TaxC, tfont, Brushes.Black, Plt_Opciones(39), Cory, centrar)
                End If
            End If

            ' Descriptions longer than option 42 get a second line holding the next option-42
            ' characters. With 40, a 95-character description shows characters 41 to 80 there, and
            ' nothing beyond 80 is drawn. Each extra line uses one unit of the page budget.
            If Descripcion.Length > Val(Plt_Opciones(42)) Then
                ItemsActuales += 1
                Cory += AltoLineaItem
                ev.Graphics.DrawString(Mid(Descripcion.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Val(Plt_Opciones(42)) + 1, Val(Plt_Opciones(42))), tfont, Brushes.Black, Plt_Opciones(35), Cory)
            End If

            If DescripcionLote <> "" Then
                Cory += AltoLineaItem
                ev.Graphics.DrawString(Strings.Left(DescripcionLote, 90), tfont, Brushes.Black, Plt_Opciones(35), Cory)
                ItemsActuales += 1
            End If

            ' Serials print only when both Serfact and PREPARAsERIAL are False. "#" separators
            ' become two spaces, and at most 180 characters are drawn over two lines.
            If Serfact = False And PREPARAsERIAL = False Then
                If Trim(Objtt(10, ItemsImpresos).Value) <> Nothing Then

                    Cory += AltoLineaItem
                    Dim Serial As String = "S/N: " & Replace(Objtt(10, ItemsImpresos).Value, "#", "  ")
                    ev.Graphics.DrawString(Strings.Left(Serial, 90), tfont, Brushes.Black, Plt_Opciones(35), Cory)
                    ItemsActuales += 1
                    If Serial.Length > 90 Then
                        Cory += AltoLineaItem
                        ev.Graphics.DrawString(Mid(Serial, 91, 90), tfont, Brushes.Black, Plt_Opciones(35), Cory)
                        ItemsActuales += 1
                    End If

                End If
            End If


            ' Moves to the next grid row; the trailing line step covers the row just drawn.
            ItemsImpresos += 1
            ItemsActuales += 1
            Cory += AltoLineaItem
        Loop

        ' This sits before the last-page check, so a non-empty coupon text is drawn on every page,
        ' under the items.
        If CuponDesco.ToString <> "" Then
            ev.Graphics.DrawString(Strings.Left(CuponDesco.ToString, 90), tfont, Brushes.Black, Plt_Opciones(35), Cory)
            Cory += AltoLineaItem
        End If

        ' This branch runs once all rows are consumed. The unused budget becomes blank space so
        ' totals land at a fixed height; for example, MaxItems 30 with 22 lines used adds 8 item
        ' heights.
        If ItemsImpresos > MaximoTotal Then
            Cory += Max(0, MaxItems - ItemsActuales) * AltoLineaItem

            CorY2 = Cory - 1
            '**************
            tfont = New System.Drawing.Font("Arial", 8, FontStyle.Bold)

            If Plt_Opciones(4) = 1 Then ev.Graphics.DrawString("Total Items " + CStr(ItemsImpresos), tfont, Brushes.Black, Plt_Opciones(24), Cory)


            ' For Venezuela the grand total is forced off by writing 0 into the shared settings
            ' array itself.
            If MyCodeCountry = CodigosPaises.Vzla Then Plt_Opciones(55) = 0

            If Plt_Opciones(55) = 1 Then
                Cory += AltoLinea
                Dim NPos As Integer = Abs(30 * CInt(Val(Plt_Opciones(53))))


                tfont = New System.Drawing.Font("Arial", 14, FontStyle.Bold)
                ' "TOTAL" is drawn at the option 54 X, and the amount is right-aligned at the
                ' option 25 X in the fixed "#,##0.00" pattern rather than decTot.
                ev.Graphics.DrawString("TOTAL " + MonedaSe.ToString, tfont, Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString( _
                Format( _
                LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), _
                "#,##0.00"), tfont, Brushes.Black, Plt_Opciones(25), Cory, centrar)
                '**************
                Cory += AltoLineaTOTAL * Plt_Opciones(60)
                ' Option 2 adds the converted total spelled out by Num2Text.
                If Plt_Opciones(2) = 1 Then
                    Cory += AltoLinea
                    tfont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
                    ev.Graphics.DrawString("Son " + MonedaSe.ToString + " " + Num2Text(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString)), tfont, Brushes.Black, Plt_Opciones(24), Cory)
                End If
            End If


            If FisMsgDynamic.ToString <> Nothing Then
                Cory += AltoLinea
                tfont = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
                ev.Graphics.DrawString(FisMsgDynamic.ToString, tfont, Brushes.Black, Plt_Opciones(24), Cory)
            End If

            If mensajeNuevo1.ToString <> Nothing Then
                Cory += AltoLinea
                tfont = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
                ev.Graphics.DrawString(mensajeNuevo1.ToString, tfont, Brushes.Black, Plt_Opciones(24), Cory)

            End If

            ' Messages longer than 100 characters get a box two item heights tall and 760 wide to
            ' wrap in; shorter ones get one header line.
            If MensajeEnFacturayNotas.ToString <> Nothing Then
                Dim AltoLineaLarga As Integer = AltoLinea
                Cory += AltoLinea
                If MensajeEnFacturayNotas.ToString.Length > 100 Then AltoLineaLarga = AltoLineaItem * 2
                Dim r3 As New Rectangle(Plt_Opciones(24), Cory, 760, AltoLineaLarga)
                ev.Graphics.DrawString(MensajeEnFacturayNotas.ToString.ToUpper, New System.Drawing.Font("Arial", 7, FontStyle.Regular), Brushes.Black, r3, StrFor)
                Cory += AltoLineaLarga
            End If
            If MensajeINAlldocs.ToString <> Nothing Then
                Dim AltoLineaLarga As Integer = AltoLinea
                Cory += AltoLinea
                If MensajeINAlldocs.ToString.Length > 100 Then AltoLineaLarga = AltoLineaItem * 2
                Dim r3 As New Rectangle(Plt_Opciones(24), Cory, 760, AltoLineaLarga)
                ev.Graphics.DrawString(MensajeINAlldocs.ToString.ToUpper, New System.Drawing.Font("Arial", 7, FontStyle.Regular), Brushes.Black, r3, StrFor)
                Cory += AltoLineaLarga
            End If

            If NdetallesExtras.ToString <> Nothing Then
                Cory += AltoLinea
                tfont = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
                ev.Graphics.DrawString("Importante: " & NdetallesExtras.ToString, tfont, Brushes.Black, Plt_Opciones(24), Cory)
            End If


            ' The barcode is centred: CORXC = (margin width + 60) / 2 - 50. A margin width of 650
            ' places it at CorX + 305. Any exception is swallowed so the rest of the page still
            ' prints.
            If Plt_Opciones(16) = 1 Then
                Try
                    Cory += AltoLinea
                    Dim CORXC As Integer
                    Dim Width As Short = 100
                    Dim Height As Short = 50
                    CORXC = ((ev.MarginBounds.Width + 60) / 2) - (Width / 2)


                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + CORXC, Cory, Width, Height)
                Catch ex As Exception

                End Try
            End If


            ' Resetting the counters and cursor lets a later print job start from the first row
            ' again. HasMorePages False ends the current job.
            ItemsImpresos = 0
            ItemsActuales = 0
            CorX = 0
            Cory = 0
            ev.HasMorePages = False
        Else
            ' The page budget ran out first. Only the per-page counter and cursor are reset;
            ' ItemsImpresos is kept so the next PrintPage call resumes at the first undrawn row.
            If Plt_Opciones(4) = 1 Then
                Cory += AltoLinea
                ev.Graphics.DrawString("Items Impresos " & CStr(ItemsActuales) & ",  Continua en la siguiente página ", New System.Drawing.Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            End If
            ItemsActuales = 0
            Cory = 0
            ev.HasMorePages = True
        End If
    End Sub

End Class
