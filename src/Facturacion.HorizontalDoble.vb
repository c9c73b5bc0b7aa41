' Draws a sale document (invoice, credit note or debit note) as two identical copies side by side
' on each printed sheet, as a PrintPage handler in the Facturacion partial class. Each copy is
' drawn in turn with the same code: the left one at horizontal offset 0 and the right one shifted
' by option 23 plus 20. Vertical position, item index and per-page line count live outside the
' method in Cory, ItemsImpresos and ItemsActuales, and they carry over from one PrintPage event to
' the next. Layout, fonts, column positions and optional sections all come from the Plt_Opciones
' array. When the items run past one sheet, HasMorePages asks PrintDocument for another event,
' which resumes at the next unprinted item.
Option Strict Off
Option Explicit On
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports PrtFiscal
Imports TfhkaNet.IF.VE
Imports PrintDocument = System.Drawing.Printing.PrintDocument

Partial Public Class Facturacion

    ''' <summary>
    ''' Gets its output by running the same drawing sequence twice per sheet: header, column
    ''' headings, as many item rows as fit, then either the totals block or a continuation notice.
    ''' HayMasItems from the second pass decides whether PrintDocument raises another PrintPage
    ''' event.
    ''' </summary>
    Private Sub FlegalHorizontalDoble(sender As System.Object,
                                          ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        ' Grouped documents are drawn entirely by FlegalHorizontalDoble_AGR, and the exit leaves
        ' HasMorePages and the counters to that method.
        If Estagrupada Then
            Call FlegalHorizontalDoble_AGR(sender, ev)
            Exit Sub
        End If

        ' mifont is reassigned several times below. The extra-currency headings at options 14 and
        ' 15 use whatever it holds at that point: this bold Arial 8, or the italic font set when
        ' the digital-invoice notice was drawn.
        Dim mifont As Font = New Font("Arial", 8, FontStyle.Bold)
        Dim formatoDer As New StringFormat
        ' Right alignment makes the given x the right edge of the text, so quantities, prices,
        ' subtotals and tax values end flush under their right-aligned headings.
        formatoDer.Alignment = StringAlignment.Far
        Dim formatoIzq As New StringFormat(StringFormatFlags.NoClip)
        formatoIzq.Alignment = StringAlignment.Near
        Dim inc As Integer
        Dim incy As Integer
        ' Header line step is the header font size (option 47) plus 4, and item line step is the
        ' item font size (option 48) plus 4. For example, option 47 = 8 gives inc = 12 pixels per
        ' header line.
        inc = Plt_Opciones(47) + 4
        incy = Plt_Opciones(48) + 4
        ' Each pass sets this flag. Only the value left by the second pass reaches HasMorePages.
        Dim HayMasItems As Boolean = False
        CorX = 0 'Para manejar 2 rectangulo de impresion por hoja
        ' Both copies on a sheet start at the first item not yet printed on an earlier sheet.
        Dim PrimerItem As Integer = ItemsImpresos
        ' Pass 0 draws the left copy with CorX = 0, and pass 1 the right copy, after CorX is moved
        ' at the bottom of the loop.
        For Imp As Integer = 0 To 2 - 1
            ItemsImpresos = PrimerItem
            ' Each copy restarts from the top of the sheet, with option 17 blank header lines (for
            ' example 3 × 12 = 36). TituloFactura then draws the title block and returns the Cory
            ' below it.
            Cory = (Plt_Opciones(17) * inc) ''Espacio superior
            Cory = TituloFactura(ev, Plt_Opciones(3),
                                 Cory,
                                 CorX,
                                 Val(Plt_Opciones(9)),
                                 Val(Plt_Opciones(40)),
                                 Val(Plt_Opciones(41)),
                                 Val(Plt_Opciones(44)))
            ' corytop is the top edge of the optional border boxes drawn when option 58 is 1, both
            ' around the header and around the whole document once it is complete.
            Dim corytop As Integer = (Cory) + 2
            ' Series line only when option 0 is 1, and it takes one header line.
            If Plt_Opciones(0) = 1 Then
                ev.Graphics.DrawString("Serie " & NserieLocal.ToString, New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                             Brushes.Black,
                             CorX + Plt_Opciones(23),
                             Cory)
                Cory += inc
            End If

            Dim pre_prefijo As String = ""
            ' The prefix from Plt_Datos(1) is appended to the document label only when option 11
            ' is 1.
            If Plt_Opciones(11) = 1 Then
                pre_prefijo = Plt_Datos(1)
            End If

            Dim STRDOC As String = (DocSTR.ToString) & " "
            Dim Numerodocu As String = NFacturaGeneral
            ' EtipoDoc 1 prints a credit note numbered from NCreditoGeneral and 2 a debit note
            ' from NDebitogeneral. Any other value prints DocSTR with NFacturaGeneral, so the
            ' value set before the If is always replaced.
            If EtipoDoc = 1 Then
                STRDOC = "Nota de Crédito " & pre_prefijo
                Numerodocu = NCreditoGeneral
            ElseIf EtipoDoc = 2 Then
                STRDOC = "Nota de Débito " & pre_prefijo
                Numerodocu = NDebitogeneral
            Else
                STRDOC = (DocSTR.ToString) & " " & pre_prefijo
                Numerodocu = NFacturaGeneral
            End If

            ' Zero-pads numeric numbers to option 19 digits: option 19 = 8 turns "1234" into
            ' "00001234". Non-numeric numbers and option 19 = 0 leave the text as it is, and a
            ' longer number is not cut.
            If Plt_Opciones(19) > 0 And IsNumeric(Numerodocu) Then
                Numerodocu = Format(Val(Numerodocu), StrDup(Plt_Opciones(19), "0"))
            End If


            ' The affected-document number gets the same padding, because it appears on the
            ' linking line of credit and debit notes.
            Dim NumeroAfec As String = NdocAfectado1.ToString
            If Plt_Opciones(19) > 0 And IsNumeric(NumeroAfec) Then
                NumeroAfec = Format(Val(NumeroAfec), StrDup(Plt_Opciones(19), "0"))
            End If


            Dim NControl = ""
            Dim linea_control As Integer

            ' Runs only when digital invoicing is on and a control number exists. It appends the
            ' control number to the document line and draws a gray notice one header line above
            ' the current Cory, right-aligned so it ends at this copy's option 23 position.
            If UsingDigInvoice And NControlft <> "" Then
                NControl = "    Nro. Control: " & NControlft
                linea_control = Cory - inc
                mifont = New Drawing.Font("Arial", 8, FontStyle.Italic) ''Como debe ser para la impresora
                ev.Graphics.DrawString("Documento procesado mediante " & ImpFact.ToString, mifont, Brushes.Gray, CorX + Plt_Opciones(23), linea_control, formatoDer)
            End If

            ' Option 8 only controls drawing. Cory still advances below, so the space for the
            ' document line is kept when it is hidden.
            If Plt_Opciones(8) = 1 Then
                ev.Graphics.DrawString(STRDOC & Numerodocu & NControl, New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                            Brushes.Black,
                            CorX + Plt_Opciones(23),
                            Cory)
            End If

            Cory += inc
            ' Invoices (EtipoDoc 0) show the payment condition, with the due date only when
            ' Cond_pago1 marks credit. Credit and debit notes instead print a line linking them to
            ' the affected document's number and date.
            If EtipoDoc = 0 Then
                If Cond_pago1 Then
                    ev.Graphics.DrawString("Condición: CREDITO,  Fecha Emisión: " & Me.FechaEmite1.ToString & ",    Fecha Vencimiento: " & Me.FechaVence1.ToString, New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                 Brushes.Black,
                                 CorX + Plt_Opciones(23),
                                 Cory)
                Else
                    ev.Graphics.DrawString("Condición: CONTADO,  Fecha Emisión: " & Me.FechaEmite1.ToString, New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                 Brushes.Black,
                                 CorX + Plt_Opciones(23),
                                 Cory)
                End If
            Else
                ev.Graphics.DrawString(STRDOC & " Vinculada a la " & DocSTR.ToString & " " & NumeroAfec & ", de Fecha: " & FechaAfecta1.ToString, New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                             Brushes.Black,
                             CorX + Plt_Opciones(23),
                             Cory)
            End If
            Cory += inc

            ' Client, ID and address lines start at option 22, while the document lines start at
            ' option 23.
            ev.Graphics.DrawString(ClienteSTR.ToString + " " & clinti1.ToString, New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                             Brushes.Black,
                         CorX + Plt_Opciones(22),
                        Cory)
            Cory += inc

            ' The seller name is cut to its first 25 characters so the line stays within the copy.
            ev.Graphics.DrawString(IDpais.ToString + ": " & cii1.ToString & "   Telefono:" & tili1.ToString & "  Vendedor: " &
                             Microsoft.VisualBasic.Left(vendedor1.ToString, 25), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                             Brushes.Black,
                         CorX + Plt_Opciones(22),
                        Cory)
            Cory += inc

            ' The address wraps within the width from the left text position up to option 23,
            ' where the second copy begins; each copy gets that same width. NoClip lets text draw
            ' outside the box.
            Dim Rectangulodireccion = New Rectangle(CorX + Plt_Opciones(22), Cory, Val(Plt_Opciones(23)) - Plt_Opciones(22), Val(Plt_Opciones(47)) * 2)

            ' The address box is twice the font size high, but Cory moves only one header line
            ' here, so a wrapped second line sits in the gap added further down.
            ev.Graphics.DrawString("Dirección: " & diri1.ToString, New Drawing.Font("Arial", Plt_Opciones(47)),
                             Brushes.Black,
                         Rectangulodireccion,
                        formatoIzq)
            Cory += inc

            ' The patient block appears only when the patient ID is longer than 2 characters. It
            ' adds three lines, with each value 90 pixels right of its label, and the carta aval
            ' and intervention texts cut to 50 characters.
            If (ciipaciente1.ToString.Length > 2) Then
                Cory += inc
                ev.Graphics.DrawString("Paciente:", New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                 Brushes.Black,
                             Plt_Opciones(22) + CorX,
                            Cory)
                ev.Graphics.DrawString(cpaciente1.ToString + "," + ciipaciente1.ToString, New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                                 Brushes.Black,
                             Plt_Opciones(22) + CorX + 90,
                            Cory)

                Cory += inc
                ev.Graphics.DrawString("Carta Aval", New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                Brushes.Black,
                            Plt_Opciones(22) + CorX,
                           Cory)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(CartaAval1.ToString, 50), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                                    Brushes.Black,
                                Plt_Opciones(22) + CorX + 90,
                               Cory)

                Cory += inc
                ev.Graphics.DrawString("Intervencion: ", New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                Brushes.Black,
                                Plt_Opciones(22) + CorX,
                               Cory)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(cintervencion1.ToString, 50), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                                 Brushes.Black,
                             Plt_Opciones(22) + CorX + 90,
                            Cory)

            End If
            ' This extra header line is added whether or not the patient block was drawn, and it
            ' leaves room below the address.
            Cory += inc

            ' Border around the header: from corytop to the current Cory, with width
            ' MarginBounds.Width + 140, the same for both copies.
            If Plt_Opciones(58) = 1 Then
                ev.Graphics.DrawRectangle(Pens.Black, CorX - 2, corytop, ev.MarginBounds.Width + 140, Cory - corytop)
            End If

            ' Option 18 adds that many blank header lines before the column headings.
            Cory += Plt_Opciones(18) * inc ''Espacio superior

            ' Column headings are drawn only when option 69 is 0, and only then does Cory advance
            ' one item line for them.
            If Plt_Opciones(69) = 0 Then
                ev.Graphics.DrawString("Cantidad", New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Bold),
                                     Brushes.Black,
                             Plt_Opciones(33) + CorX,
                            Cory, formatoDer)

                ' Optional columns are controlled by flags: option 27 code, 29 warranty, 30 price,
                ' 31 subtotal, 50 discount and 32 tax. Their x positions come from options 34 to
                ' 39 and 51, and the quantity column is at option 33.
                If Plt_Opciones(27) = 1 Then
                    ev.Graphics.DrawString("Código", New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Bold),
                             Brushes.Black,
                         Plt_Opciones(34) + CorX,
                        Cory)
                End If
                ev.Graphics.DrawString("Descripción", New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Bold),
                                     Brushes.Black,
                         Plt_Opciones(35) + CorX,
                        Cory)
                If Plt_Opciones(29) = 1 Then
                    ev.Graphics.DrawString(GarantiaCampo.ToString, New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Bold),
                                         Brushes.Black,
                             Plt_Opciones(36) + CorX,
                            Cory)
                End If

                If Plt_Opciones(30) = 1 Then
                    ev.Graphics.DrawString("Precio " & MonedaSe.ToString, New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Bold),
                                 Brushes.Black,
                             Plt_Opciones(37) + CorX,
                            Cory, formatoDer)
                End If
                ' The two extra currency price columns appear only when the document currency
                ' MonedaSe equals Mone. Option 12 enables Monex1 at x option 14, and option 13
                ' enables Monex2 at option 15.
                If MonedaSe.ToString = Mone.ToString Then
                    If Plt_Opciones(12) = 1 Then
                        ev.Graphics.DrawString("Precio " & Monex1.ToString, mifont,
                                 Brushes.Black,
                             Plt_Opciones(14),
                            Cory, formatoDer)

                    End If
                    If Plt_Opciones(13) = 1 Then
                        ev.Graphics.DrawString("Precio " & Monex2.ToString, mifont,
                                 Brushes.Black,
                             Plt_Opciones(15),
                            Cory, formatoDer)
                    End If

                End If

                If Plt_Opciones(31) = 1 Then
                    ev.Graphics.DrawString("Sub Total " & MonedaSe.ToString, New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Bold),
                                         Brushes.Black,
                             Plt_Opciones(38) + CorX,
                            Cory, formatoDer)
                End If

                If Plt_Opciones(50) = 1 Then
                    ev.Graphics.DrawString("Dcto", New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Bold),
                                          Brushes.Black,
                              Plt_Opciones(51),
                             Cory)
                End If


                If Plt_Opciones(32) = 1 Then
                    ev.Graphics.DrawString(IVApais.ToString, New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Bold),
                                         Brushes.Black,
                             Plt_Opciones(39) + CorX,
                            Cory, formatoDer)
                End If
                Cory += incy
            End If

            ' ItemsImpresos indexes the rows of Objtt, and ItemsActuales counts the lines used on
            ' this page. The loop stops when MaxItems lines are used or the index passes
            ' MaximoTotal. With MaximoTotal = 4 and MaxItems = 10, rows 0 to 4 print and the loop
            ' leaves with ItemsImpresos = 5.
            While ItemsActuales < MaxItems
                If (ItemsImpresos > MaximoTotal) Then
                    Exit While
                End If
                mifont = New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Regular)
                ' The quantity test also gates the price, currency, subtotal, discount and tax
                ' cells. A row with quantity 0 or less shows only its code, description, warranty
                ' and extra lines.
                If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                    Dim Presentacion As String = ""
                    ' With option 49, the presentation text after the quantity comes from column
                    ' 6. When column 23 is above 1 (for example 12), column 22 is used instead.
                    If Plt_Opciones(49) = 1 Then
                        Presentacion = "  " & Objtt(6, ItemsImpresos).Value

                        If Val(Objtt(23, ItemsImpresos).Value) > 1 Then
                            Presentacion = "  " & Objtt(22, ItemsImpresos).Value
                        End If

                    End If

                    ev.Graphics.DrawString(Objtt(0, ItemsImpresos).Value & Presentacion, mifont,
                                         Brushes.Black,
                             Plt_Opciones(33) + CorX,
                            Cory, formatoDer)
                End If

                If Plt_Opciones(27) = 1 Then ''Si tiene código
                    ' The item code is cut to 15 characters so it does not run into the
                    ' description column.
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Left(Objtt(1, ItemsImpresos).Value, 15), mifont,
                                         Brushes.Black,
                             Plt_Opciones(34) + CorX,
                            Cory)
                End If


                Dim LOteText As String = ""

                ' The lot line is built only when option 10 is 1 and both column 18 and column 19
                ' are non-empty, giving "Lote # " + col18 + "-" + col19.
                If Plt_Opciones(10) = 1 Then

                    If Objtt(18, ItemsImpresos).Value <> "" And Objtt(19, ItemsImpresos).Value <> "" Then
                        LOteText = "Lote # " & Objtt(18, ItemsImpresos).Value & "-" & Objtt(19, ItemsImpresos).Value
                    End If
                End If
                Dim Item_descrip As String = Objtt(2, ItemsImpresos).Value

                ' The description is cut to option 42 characters. Only the exact spellings "total"
                ' and "TOTAL" are rewritten, so "Subtotal kit" becomes "Subt*tal kit" while "Total
                ' kit" stays as it is.
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left((Item_descrip.Replace("total", "t*tal")).Replace("TOTAL", "T*TAL"), Plt_Opciones(42)), mifont,
                                         Brushes.Black,
                             Plt_Opciones(35) + CorX,
                            Cory)

                If Plt_Opciones(29) = 1 Then ''Garantia
                    ev.Graphics.DrawString(Objtt(7, ItemsImpresos).Value,
                         New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Regular),
                                         Brushes.Black,
                             Plt_Opciones(36) + CorX,
                            Cory)

                End If
                If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                    If Plt_Opciones(30) = 1 Then
                        ' Price and subtotal are passed through LTmonedaCH with LocalVmoneda1 and
                        ' MonedaSe, then shown with thousands separators and two decimals, for
                        ' example 1,234.50.
                        ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, CDbl(Objtt(3, ItemsImpresos).Value), MonedaSe.ToString), "#,##0.00"), mifont,
                                 Brushes.Black,
                             Plt_Opciones(37) + CorX,
                            Cory, formatoDer)
                    End If

                    If MonedaSe.ToString = Mone.ToString Then
                        If Plt_Opciones(12) = 1 Then
                            ' Each extra currency column converts the unit price with that
                            ' currency's own rate from DevMonedaValorcambioDeCobroDBL, and formats
                            ' it with My_Formati to decTot decimals.
                            ev.Graphics.DrawString(My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex1.ToString), CDbl(Objtt(3, ItemsImpresos).Value), Monex1.ToString), decTot, 1), mifont,
                                     Brushes.Black,
                                 Plt_Opciones(14),
                                Cory, formatoDer)
                        End If
                        If Plt_Opciones(13) = 1 Then
                            ev.Graphics.DrawString(My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex2.ToString), CDbl(Objtt(3, ItemsImpresos).Value), Monex2.ToString), decTot, 1), mifont,
                                     Brushes.Black,
                                 Plt_Opciones(15),
                                Cory, formatoDer)
                        End If

                    End If


                    If Plt_Opciones(31) = 1 Then
                        ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, CDbl(Objtt(4, ItemsImpresos).Value), MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Regular),
                                     Brushes.Black,
                             Plt_Opciones(38) + CorX,
                            Cory, formatoDer)
                    End If


                    ' The discount shows only when column 16 is numeric, option 50 is 1 and the
                    ' value is above 0. The "00.00" format turns 5 into 05.00.
                    If IsNumeric(Objtt(16, ItemsImpresos).Value) Then
                        If Plt_Opciones(50) = 1 And CDbl(Objtt(16, ItemsImpresos).Value) > 0.0 Then
                            ev.Graphics.DrawString(Format(CDbl(Objtt(16, ItemsImpresos).Value), "00.00"), New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Regular),
                                     Brushes.Black,
                               Plt_Opciones(51),
                              Cory)
                        End If
                    End If

                End If
                If Plt_Opciones(32) = 1 Then
                    If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then

                        If Plt_Opciones(32) = 1 Then

                            ' The tax rate comes from DevTaxNowValorDbl applied to column 5. A
                            ' rate of 0 or less prints "(E)", and any other rate goes through
                            ' My_Formati. The inner check of option 32 repeats the outer one.
                            Dim Devtasa As Double = DevTaxNowValorDbl(Objtt(5, ItemsImpresos).Value)
                            Dim txtivaitem As String = "(E)"
                            If Devtasa > 0 Then
                                txtivaitem = My_Formati(Devtasa, decTot, 0)

                            End If

                            ev.Graphics.DrawString(txtivaitem, New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Regular),
                                     Brushes.Black,
                                 Plt_Opciones(39) + CorX,
                                Cory, formatoDer)


                        End If
                    End If

                End If

                ' The second description line holds characters option 42 + 1 to 2 × option 42 and
                ' counts as one more page line. With option 42 = 40 and 95 characters, lines show
                ' characters 1–40 and 41–80, and characters 81–95 are not drawn.
                If Item_descrip.Length > Plt_Opciones(42) Then
                    ItemsActuales += 1
                    Cory += incy
                    ev.Graphics.DrawString(Mid(Item_descrip.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42) + 1, Plt_Opciones(42)), mifont,
                                         Brushes.Black,
                             Plt_Opciones(35) + CorX,
                            Cory)

                End If

                ' The lot line, cut to 90 characters, also uses one page line of the MaxItems
                ' budget.
                If LOteText <> "" Then
                    Cory += incy
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Left(LOteText, 90), New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Regular),
                                         Brushes.Black,
                             Plt_Opciones(35) + CorX,
                            Cory)
                    ItemsActuales += 1
                End If

                ' The serial line needs Serfact and PREPARAsERIAL both false and a non-blank
                ' column 10. Each "#" in the serial text is shown as two spaces.
                If Not Serfact Then
                    If Not PREPARAsERIAL Then
                        If Trim(Objtt(10, ItemsImpresos).Value) <> Nothing Then
                            Cory += incy
                            ev.Graphics.DrawString("S/N: " & Replace(Objtt(10, ItemsImpresos).Value, "#", "  "),
                                  New Drawing.Font("Arial", Plt_Opciones(48), FontStyle.Regular),
                                             Brushes.Black,
                                 Plt_Opciones(35) + CorX,
                                Cory)

                        End If
                    End If
                End If

                ' The next row starts one item line down. MaxItems is checked only before a row,
                ' so a row that also takes a continuation line and a lot line can push
                ' ItemsActuales past it; for example, 9 lines used plus one such row gives 12.
                ItemsImpresos += 1
                ItemsActuales += 1
                Cory += incy
            End While
            ' The coupon text is drawn when non-empty, cut to 90 characters, with the item font
            ' mifont holds after the loop.
            If CuponDesco.ToString <> "" Then
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(CuponDesco.ToString, 90), mifont,
                                     Brushes.Black,
                         Plt_Opciones(35),
                        Cory)
                Cory += incy
            End If


            ' All rows are done, so totals follow. Blank item lines are added for the unused part
            ' of the page budget, so totals land where a full page would put them: MaxItems 10, 6
            ' lines used and incy 12 add 48 pixels. Math.Max keeps an overfilled page from moving
            ' Cory up.
            If ItemsImpresos > MaximoTotal Then 'Si se totalizo la materia
                Cory += Math.Max(0, MaxItems - ItemsActuales) * incy

                If Plt_Opciones(4) = 1 Then
                    ' At this point ItemsImpresos is MaximoTotal + 1, so it equals the count of
                    ' rows printed, for example 5 for rows 0 to 4.
                    ev.Graphics.DrawString("Total Items " & ItemsImpresos, New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                                 Brushes.Black,
                             Plt_Opciones(24) + CorX,
                            Cory)

                End If
                ' Option 55 gates only the totals and the closing border. The legend, messages and
                ' barcode below print either way.
                If Plt_Opciones(55) = 1 Then ''Mostrar Totales
                    If Plt_Opciones(1) = 1 Then

                        If EtipoDoc = 0 Then

                            Cory += inc

                            ' The payment breakdown appears only on invoices with option 1 set, in
                            ' a fixed 6-point font.
                            ev.Graphics.DrawString("Pagado en: " & MontosPagos1.ToString, New Drawing.Font("Arial", 6, FontStyle.Bold),
                               Brushes.Black,
                           Plt_Opciones(24),
                          Cory)
                        End If
                    End If

                    Cory += inc
                    ' Each totals label starts at option 25, and its amount is right-aligned to
                    ' end 250 pixels further right.
                    ev.Graphics.DrawString("Sub Total ", New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                 Brushes.Black,
                             Plt_Opciones(25) + CorX,
                            Cory, formatoIzq)

                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, montoSub, MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                             Brushes.Black,
                         Plt_Opciones(25) + CorX + 250,
                        Cory, formatoDer)

                    Cory += inc
                    ' The discount row is always printed, even at zero, while the surcharge row
                    ' appears only when prRec1 is above 0.
                    ev.Graphics.DrawString("Descuentos " & prdes1 & " % ", New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                 Brushes.Black,
                             Plt_Opciones(25) + CorX,
                            Cory)

                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                                 Brushes.Black,
                             Plt_Opciones(25) + CorX + 250,
                            Cory, formatoDer)

                    Cory += inc

                    If prRec1 > 0 Then
                        ev.Graphics.DrawString("Recargos " & prRec1 & " % ", New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                     Brushes.Black,
                                 Plt_Opciones(25) + CorX,
                                Cory)

                        ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                                     Brushes.Black,
                                 Plt_Opciones(25) + CorX + 250,
                                Cory, formatoDer)

                        Cory += inc
                    End If
                    ' Totals in Monex1 and Monex2 need option 59 above 0 and MonedaSe equal to
                    ' Mone. They are drawn downward from the current Cory at x option 24 in
                    ' 15-pixel steps. Cory does not move, so they sit beside the tax rows that
                    ' follow.
                    If Plt_Opciones(59) > 0 Then
                        If MonedaSe.ToString = Mone.ToString Then

                            Dim lastlineCor As Integer = Cory
                            Dim mifont2 As Drawing.Font = New Drawing.Font("Arial", 7, FontStyle.Bold)

                            If Plt_Opciones(12) = 1 And Monex1.ToString <> "" Then

                                ev.Graphics.DrawString("Total en " & Monex1.ToString & " " & My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, Monex1.ToString), decTot, 1), mifont2,
                                                     Brushes.Black,
                                                 Plt_Opciones(24),
                                                lastlineCor
                                                )
                                lastlineCor += 15
                            End If
                            If Plt_Opciones(13) = 1 And Monex2.ToString <> "" Then
                                ev.Graphics.DrawString("Total en " & Monex2.ToString & " " & My_Formati(LTmonedaCH(DevMonedaValorcambioDeCobroDBL(Monex2.ToString), MontoApagar1, Monex2.ToString), decTot, 1), mifont2,
                                                     Brushes.Black,
                                                 Plt_Opciones(24),
                                                lastlineCor
                                                )
                            End If
                        End If
                    End If


                    ev.Graphics.DrawString("Total Exento ", New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                 Brushes.Black,
                             Plt_Opciones(25) + CorX,
                            Cory, formatoIzq)

                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Be, MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                             Brushes.Black,
                         Plt_Opciones(25) + CorX + 250,
                        Cory, formatoDer)

                    Cory += inc
                    ' The first tax rate row is always drawn. The second and third appear only
                    ' when B2 and B3 are above zero, and the fourth shows the name from
                    ' DevTaxNameSTR(4) with a base but no tax amount.
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " % Sobre B.I. " & Format(LTmonedaCH(LocalVmoneda1, B1, MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                 Brushes.Black,
                             Plt_Opciones(25) + CorX,
                            Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, I1, MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                             Brushes.Black,
                         Plt_Opciones(25) + CorX + 250,
                        Cory, formatoDer)

                    If B2 > 0 Then
                        Cory += inc
                        ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " % Sobre B.I. " & Format(LTmonedaCH(LocalVmoneda1, B2, MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                     Brushes.Black,
                                 Plt_Opciones(25) + CorX,
                                Cory)
                        ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, I2, MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                                 Brushes.Black,
                             Plt_Opciones(25) + CorX + 250,
                            Cory, formatoDer)
                    End If

                    If B3 > 0 Then
                        Cory += inc
                        ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " % Sobre B.I. " & Format(LTmonedaCH(LocalVmoneda1, B3, MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                     Brushes.Black,
                                 Plt_Opciones(25) + CorX,
                                Cory)
                        ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, I3, MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                                 Brushes.Black,
                             Plt_Opciones(25) + CorX + 250,
                            Cory, formatoDer)
                    End If

                    If B4 > 0 Then
                        Cory += inc
                        ev.Graphics.DrawString("B.I. " & DevTaxNameSTR(4) & " " & Format(LTmonedaCH(LocalVmoneda1, B4, MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                     Brushes.Black,
                                 Plt_Opciones(25) + CorX,
                                Cory)


                    End If
                    ' The IGTF row appears only when its base is above zero. The amount comes from
                    ' DevCalculoTotalIGTF over that base.
                    If LocalTaxIGTF > 0 Then
                        Cory += inc
                        ' The IGTF label starts at option 54, and its amount is right-aligned to
                        ' end at option 25.
                        ev.Graphics.DrawString("BASE IMP. IGTF AL 03 % " & Format(LTmonedaCH(LocalVmoneda1, LocalTaxIGTF, MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                                 Brushes.Black,
                             Plt_Opciones(54),
                            Cory)
                        ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                                 Brushes.Black,
                             Plt_Opciones(25),
                            Cory, formatoDer)

                    End If


                    Cory += inc
                    ' The grand total is converted like the other amounts. Option 60 then adds
                    ' that many blank lines after it.
                    ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString, New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                             Brushes.Black,
                         Plt_Opciones(25) + CorX,
                        Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), "#,##0.00"), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                             Brushes.Black,
                         Plt_Opciones(25) + CorX + 250,
                        Cory, formatoDer)

                    Cory += inc * Plt_Opciones(60)
                    ''FAC UREL
                    If Plt_Opciones(56) = 1 Then
                        Cory += inc
                        Dim Rect = New Rectangle(Plt_Opciones(24), Cory, Val(Plt_Opciones(25)) + 100, 20 * 2)
                        mifont = New Drawing.Font("Arial", 7, FontStyle.Regular)
                        ev.Graphics.DrawString(
                            ColetillaTasaCambio(
                                MontoApagar1, B1, I1, Be, LocalTaxIGTF
                                ), mifont, Brushes.Black, Rect, formatoIzq
                            )
                        Cory = Cory + 20
                    End If
                    ' With option 2, the "Son" line shows the text Num2Text returns for the
                    ' converted total.
                    If Plt_Opciones(2) = 1 Then
                        Cory += inc
                        ev.Graphics.DrawString("Son " & MonedaSe.ToString & " " & Num2Text(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString)), New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Regular),
                             Brushes.Black,
                         Plt_Opciones(24) + CorX,
                        Cory)

                    End If

                    ' With option 57, a signature line is drawn two header lines further down, in
                    ' 7-point text.
                    If Plt_Opciones(57) = 1 Then
                        Cory += inc * 2
                        mifont = New Drawing.Font("Arial", 7, FontStyle.Regular)
                        ev.Graphics.DrawString("Responsable: _____________________________________________", mifont, Brushes.Black, Plt_Opciones(24), Cory)
                    End If

                    ' The second border starts again at corytop, so on the final sheet it encloses
                    ' header, items and totals in one box.
                    If Plt_Opciones(58) = 1 Then
                        ev.Graphics.DrawRectangle(Pens.Black, (CorX - 2), corytop, ev.MarginBounds.Width + 140, Cory - corytop)
                    End If
                End If
                ' The legend from DevolverLeyendaformlIbreVzla is drawn whenever it is non-empty,
                ' at the copy's left edge with no margin option.
                Dim textoformilbre As String = DevolverLeyendaformlIbreVzla()
                If textoformilbre <> "" Then
                    Cory += inc
                    mifont = New Font("Arial", 8, FontStyle.Bold)
                    ev.Graphics.DrawString(textoformilbre, mifont, Brushes.Black, CorX, Cory)
                End If


                ' In Visual Basic, comparing a string with Nothing treats Nothing as an empty
                ' string, so this message prints only when it has text. It moves down a fixed 15
                ' pixels.
                If FisMsgDynamic.ToString <> Nothing Then
                    Cory += 15
                    mifont = New Font("Arial", 8, FontStyle.Bold)
                    ev.Graphics.DrawString(FisMsgDynamic.ToString, mifont, Brushes.Black, Plt_Opciones(24), Cory)

                End If

                If mensajeNuevo1.ToString <> Nothing Then

                    Cory += 15

                    ev.Graphics.DrawString(mensajeNuevo1.ToString, New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                                 Brushes.Black,
                             Plt_Opciones(24) + CorX,
                            Cory)

                End If

                ' The 100×50 barcode of PedNum1 is centred on MarginBounds.Width + 60: a width of
                ' 700 gives co = 380 − 50 = 330. Any exception is caught and ignored, so the page
                ' still prints, and Cory then skips the barcode height.
                If Plt_Opciones(16) = 1 Then ''Codigo de barra
                    Try
                        Cory += inc

                        Dim w As Int16 = 100
                        Dim h As Int16 = 50
                        Dim co As Integer = ((ev.MarginBounds.Width + 60) / 2) - (w / 2)
                        ev.Graphics.DrawImage(
                            ax.ReturnCodeBarCode128(
                                PedNum1, False), CorX + co, Cory, w, h
                            )
                        Cory += h
                    Catch ex As Exception

                    End Try
                End If

                Cory = Cory + (Val(Plt_Opciones(21)) * inc)

                ' Resetting both counters and Cory leaves the job ready to start again at item 0;
                ' the right-hand copy starts again at the sheet's first item and repeats the same
                ' items and totals as the left-hand one.
                ItemsImpresos = 0
                ItemsActuales = 0
                CorX = 0
                Cory = 0
                ' Once all items are printed, the flag stays false, so no further page is
                ' requested.
                HayMasItems = False
            Else

                ' With option 4, the continuation notice reports how many rows this copy has
                ' printed so far.
                If Plt_Opciones(4) = 1 Then
                    Cory += inc
                    ev.Graphics.DrawString("Items Impresos " & ItemsImpresos & ",  Continua en la siguiente página ", New Drawing.Font("Arial", Plt_Opciones(47), FontStyle.Bold),
                                 Brushes.Black,
                             Plt_Opciones(24) + CorX,
                            Cory)
                End If

                ' On a continued page only the per-page line count is reset. ItemsImpresos keeps
                ' its value, so the next page resumes at the next item, not at item 0.
                ItemsActuales = 0
                Cory = 0
                CorX = 0
                HayMasItems = True

            End If
            ' Moves the second pass to the right half. The value left after the second pass is not
            ' used, because the next event sets CorX to 0 before drawing.
            CorX = Plt_Opciones(23) + 20

        Next

        ' Both copies start from PrimerItem with the same MaxItems, so they end alike. When more
        ' items remain, PrintDocument raises another PrintPage and this method resumes at the
        ' saved ItemsImpresos.
        If HayMasItems = False Then
            ev.HasMorePages = False
        Else
            ev.HasMorePages = True
        End If

    End Sub

End Class
