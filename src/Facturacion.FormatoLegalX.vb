' Draws one page of a legal-format sale document (invoice, credit note or debit note) with GDI+
' inside a PrintPageEventArgs handler, placing every element by coordinates and flags taken from
' the Plt_Opciones settings array. Control runs top to bottom: optional title, document number and
' dates, customer and patient data, column headers, item rows from the Objtt grid (read as column,
' row), then either a continuation notice or the totals, legends and barcode on the final page.
' The vertical cursor Cory, the left origin CorX and the two item counters are class fields, so
' state carries from one PrintPage call to the next. The document, customer and amount fields this
' reads must already hold the current document before printing starts. The counters are zeroed
' only when the final page is drawn.
Imports ZXing
Imports DFiscalCOM
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports PrtFiscal_DevPrSeInst
Imports Clinicas.ModMain
Imports System.Web.Script.Serialization
Imports TfhkaNet


Partial Public Class Facturacion

    ''' <summary>
    ''' Print handler for one page of a legal-format document; grouped documents go to Flegal_AGR
    ''' instead. State survives between pages in fields: ItemsImpresos is the next item row in Objtt
    ''' across the whole job, and ItemsActuales counts rows used on the current page. A page
    ''' continues only while ItemsImpresos has not passed MaximoTotal.
    ''' </summary>
    Private Sub Flegalx(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        If Estagrupada Then
            Flegal_AGR(sender, ev)
        Else
            Dim formato As New StringFormat
            Dim fuente As Font = New Font("Arial", 8, FontStyle.Bold)
            ' Row spacings are derived from font sizes: option 47 is also the header font size and
            ' option 48 the item font size, so with option 47 = 9 the header lines step 17 units
            ' and with option 48 = 8 item rows step 15.
            Dim margencasillas As Integer = Plt_Opciones(47) + 8
            Dim alturaitems As Integer = Plt_Opciones(48) + 7
            ' Option 53 is the font size of the totals block, and each totals line advances by
            ' that size plus 7.
            Dim AlturaTotales As Integer = Plt_Opciones(53) + 7
            ' This local is named System and shadows the namespace inside this method; its
            ' no-clip, near-aligned format is used for every text that wraps inside a rectangle.
            Dim System As StringFormat
            System = New StringFormat(StringFormatFlags.NoClip)
            System.Alignment = StringAlignment.Near
            ' With Far alignment, a string drawn at a point ends at that x coordinate, so numbers
            ' and right-hand header texts line up on their right edge.
            formato.Alignment = StringAlignment.Far

            ' Cory restarts here on every page: option 17 counts 20-unit steps of top margin, and
            ' CorX sits 70 units left of the printer's margin.
            Cory = (Plt_Opciones(17)) * 20
            Me.CorX = ev.MarginBounds.Left - 70
            If Plt_Opciones(58) = 1 Then
                ' TituloFactura draws the title and returns the cursor below it, so everything
                ' after it is pushed down by the title's height.
                Cory = TituloFactura(ev, Plt_Opciones(3), Cory, Me.CorX, Val(Plt_Opciones(9)), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Val(Plt_Opciones(44)))
            End If

            ' The header top is saved for the frame, but the totals section overwrites it before
            ' the frame is drawn, so the frame starts just above the totals.
            Dim ls_y_encabezado As Integer = Cory + 2
            If Plt_Opciones(0) = 1 Then
                Cory += margencasillas
                fuente = New Font("Arial", 10, FontStyle.Bold)
                ev.Graphics.DrawString("Serie " & NserieLocal.ToString(), fuente, Brushes.Black, Plt_Opciones(23), Cory, formato)
            End If

            Cory += margencasillas
            Dim tipoDoc$ = ModMain.DocSTR.ToString & " " : Dim nfact$ = ModMain.NFacturaGeneral
            ' Credit notes (1) and debit notes (2) take their own label and number; every other
            ' EtipoDoc value keeps the general document label and invoice number.
            If EtipoDoc = 1 Then : tipoDoc = "Nota de Crédito " : nfact$ = NCreditoGeneral : End If
            If EtipoDoc = 2 Then : tipoDoc = "Nota de Débito " : nfact$ = NDebitogeneral : End If
            If Not EtipoDoc = 1 AndAlso Not EtipoDoc = 2 Then : tipoDoc = ModMain.DocSTR.ToString & " " : nfact$ = ModMain.NFacturaGeneral : End If
            ' Numeric document numbers are zero-padded to option 19 digits, e.g. option 19 = 8
            ' turns "125" into "00000125"; non-numeric numbers or option 19 = 0 print unchanged.
            If Plt_Opciones(19) > 0 And IsNumeric(nfact) Then
                nfact = Format(Val(nfact), StrDup(Plt_Opciones(19), "0"))
            End If
            If Plt_Opciones(8) = 1 Then ev.Graphics.DrawString(tipoDoc & nfact, New Font("Arial", 12, FontStyle.Bold), Brushes.Black, Plt_Opciones(23), Cory, formato)
            Cory += margencasillas + 5  'MAYO 2023

            ev.Graphics.DrawString("Fecha: " & FechaEmite1.ToString(), New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, formato) : Cory += margencasillas
            ' Only EtipoDoc 0 prints payment terms, with CREDITO or CONTADO chosen by Cond_pago1;
            ' any other type prints the line that links it to the affected document and its date.
            If EtipoDoc = 0 Then
                If Cond_pago1 Then
                    ev.Graphics.DrawString("Condición de Pago: CREDITO,   Vence: " & FechaVence1.ToString(), New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, formato) : Cory += margencasillas 'Fecha de Venc
                Else
                    ev.Graphics.DrawString("Condición de Pago: CONTADO,   Vence: " & FechaVence1.ToString(), New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, formato) : Cory += margencasillas ' Fecha de Venc
                End If
            Else
                ev.Graphics.DrawString(tipoDoc & " Vinculada a la " & ModMain.DocSTR.ToString() & " " & NdocAfectado1.ToString() & ", de Fecha: " & FechaAfecta1.ToString(), New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, formato) : Cory += margencasillas
            End If


            ' Customer labels start at option 22 and their values 90 units to the right, a column
            ' offset shared by the ID, address, patient and guarantee-letter lines below.
            ev.Graphics.DrawString(ModMain.ClienteSTR.ToString(), New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory) : ev.Graphics.DrawString(clinti1.ToString(), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
            Cory += margencasillas : ev.Graphics.DrawString(ModMain.IDpais.ToString() & ":", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory) : ev.Graphics.DrawString(cii1.ToString(), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
            ' In VB a string compared with Nothing by = treats Nothing as empty, so an empty phone
            ' skips the label too; phone and seller share the ID line at offsets 250 and 500.
            If Not tili1.ToString() = Nothing Then : ev.Graphics.DrawString("Telefono:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 250, Cory) : ev.Graphics.DrawString(tili1.ToString(), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 330, Cory) : End If
            ' The seller is shown only when option 5 is 1 and a name exists, cut to its first 25
            ' characters.
            If Not vendedor1.ToString() = Nothing And Plt_Opciones(5) = 1 Then : ev.Graphics.DrawString("Vendedor:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 500, Cory) : ev.Graphics.DrawString(Microsoft.VisualBasic.Left(vendedor1.ToString(), 25), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 580, Cory) : End If
            Cory += margencasillas : ev.Graphics.DrawString("Dirección:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
            ' The address box spans from the value column to option 23, the right edge used by the
            ' heading lines, and is twice the header font size in height so a long address wraps
            ' instead of running off.
            Dim rectDireccion As Rectangle = New Rectangle((Plt_Opciones(22) + 90), Cory, Val(Plt_Opciones(23)) - Val(Plt_Opciones(22) + 90), Val(Plt_Opciones(47)) * 2)
            ev.Graphics.DrawString(diri1.ToString(), New Font("Arial", Plt_Opciones(47)), Brushes.Black, rectDireccion, System) : Cory += margencasillas


            Dim bandBultosDoc As Boolean = False ' Bultos y Transporte
            ' Packages add their own line; when they are off, a transport line still advances a
            ' fixed 20 units, so transport prints on the same line at offset 130 either way.
            If Plt_Opciones(6) = 1 Then ' Bultos
                Cory += margencasillas
                bandBultosDoc = True
                If Not CajasBulticos1.ToString() = Nothing Then : ev.Graphics.DrawString("Bultos: ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory) : ev.Graphics.DrawString(CajasBulticos1.ToString(), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 50, Cory) : End If
            End If
            If Plt_Opciones(7) = 1 Then ' Transporte
                If Not bandBultosDoc Then : Cory += 20 : End If
                If Not Transportes1.ToString() = Nothing Then : ev.Graphics.DrawString("Transporte: ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 130, Cory) : ev.Graphics.DrawString(Microsoft.VisualBasic.Left(Transportes1.ToString(), 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 230, Cory) : End If
            End If

            'Mod Abril 2023
            If ciipaciente1.ToString.Length > 2 Then
                ' The patient, guarantee-letter and intervention lines appear only when the
                ' patient ID has more than two characters; letter and intervention are cut to 50
                ' characters.
                Cory += margencasillas : ev.Graphics.DrawString("Paciente:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory) : ev.Graphics.DrawString(cpaciente1.ToString & "," & ciipaciente1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
                Cory += margencasillas : ev.Graphics.DrawString("Carta Aval", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory) : ev.Graphics.DrawString(Microsoft.VisualBasic.Left(CartaAval1.ToString(), 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
                Cory += margencasillas : ev.Graphics.DrawString("Intervencion: ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory) : ev.Graphics.DrawString(Microsoft.VisualBasic.Left(cintervencion1.ToString(), 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
            End If


            ' Option 18 adds that many extra blank header lines before the item table.
            Cory += margencasillas : Cory += margencasillas * Plt_Opciones(18)
            fuente = New Font("Arial", Plt_Opciones(48), FontStyle.Bold)
            ' Column headers are drawn only when option 69 is 0, each at the same x option its
            ' item column uses below; the quantity, price, discount, subtotal, tax and piece
            ' headers are right-aligned.
            If Plt_Opciones(69) = 0 Then ' sin encabezados columnas

                ev.Graphics.DrawString("Cantidad", fuente, Brushes.Black, Plt_Opciones(33), Cory, formato)
                If Plt_Opciones(27) = 1 Then ev.Graphics.DrawString("Código", fuente, Brushes.Black, Plt_Opciones(34), Cory)
                ev.Graphics.DrawString("Descripción", fuente, Brushes.Black, Plt_Opciones(35), Cory)
                If Plt_Opciones(29) = 1 Then ev.Graphics.DrawString(ModMain.GarantiaCampo.ToString(), fuente, Brushes.Black, Plt_Opciones(36), Cory)
                If Plt_Opciones(30) = 1 Then ev.Graphics.DrawString("Precio " & MonedaSe.ToString(), fuente, Brushes.Black, Plt_Opciones(37), Cory, formato)
                If Plt_Opciones(50) = 1 Then ev.Graphics.DrawString("Descuento", fuente, Brushes.Black, Plt_Opciones(51), Cory, formato)

                If Plt_Opciones(31) = 1 Then ev.Graphics.DrawString("Sub Total " & MonedaSe.ToString(), fuente, Brushes.Black, Plt_Opciones(38), Cory, formato)
                If Plt_Opciones(32) = 1 Then ev.Graphics.DrawString(ModMain.IVApais.ToString(), fuente, Brushes.Black, Plt_Opciones(39), Cory, formato)
                If Plt_Opciones(45) = 1 Then ev.Graphics.DrawString("Nro. Piezas", fuente, Brushes.Black, Plt_Opciones(46), Cory, formato)
                Cory += alturaitems

            End If
            ' The page fills until MaxItems lines are used or the grid runs out; lot and serial
            ' lines also raise ItemsActuales, so a page holds fewer items when they are printed.
            While ItemsActuales < MaxItems
                ' MaximoTotal is the last row index and is printed too: with MaximoTotal = 24 and
                ' MaxItems = 20, page one prints rows 0 to 19 and page two rows 20 to 24.
                If ItemsImpresos > MaximoTotal Then Exit While ' flegal
                fuente = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)

                Dim AstApa As String = ""
                ' Rows with column 27 equal to 1 get a "(**) " prefix only while a third-party
                ' amount exists; the same marker is explained by the legend in the totals block.
                If MontoApagaraTerceros > 0 Then If Val(Objtt(27, ItemsImpresos).Value) = 1 Then AstApa = "(**) "

                ' Column 0 is the quantity and must be numeric, since CDbl would throw; rows with
                ' zero or negative quantity print only their text columns and no price, discount,
                ' subtotal or tax.
                If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                    Dim descrip As String = ""
                    ' With option 49 on, the unit text from column 6 follows the quantity, or
                    ' column 22 when column 23 is greater than 1.
                    If Plt_Opciones(49) = 1 Then
                        descrip = "  " & Objtt(6, ItemsImpresos).Value
                        If Val(Objtt(23, ItemsImpresos).Value) > 1 Then descrip = "  " & Objtt(22, ItemsImpresos).Value
                    End If
                    ev.Graphics.DrawString(Objtt(0, ItemsImpresos).Value & descrip, fuente, Brushes.Black, Plt_Opciones(33), Cory, formato)
                End If
                If Plt_Opciones(27) = 1 Then ev.Graphics.DrawString(Microsoft.VisualBasic.Left(Objtt(1, ItemsImpresos).Value, 15), fuente, Brushes.Black, Plt_Opciones(34), Cory)


                Dim LoteSAoVe$ = ""
                If Plt_Opciones(10) = 1 Then
                    ' The lot line needs both column 18 and column 19 filled; it is drawn below
                    ' the item and uses one extra line of the page.
                    If CStr(Objtt(18, ItemsImpresos).Value) <> "" And CStr(Objtt(19, ItemsImpresos).Value) <> "" Then
                        LoteSAoVe$ = "Lote # " & Objtt(18, ItemsImpresos).Value & "-" & Objtt(19, ItemsImpresos).Value

                    End If
                End If

                Dim leyendaDemo As String = ""
                ' Unless Ltrue is set or LdemoX is 2, every description is prefixed with the demo
                ' legend.
                If Not Ltrue And Not LdemoX = 2 Then : leyendaDemo = "VERSIÓN DEMOSTRATIVA " : End If
                Dim oldDesc As String = AstApa & leyendaDemo & Objtt(2, ItemsImpresos).Value

                ' Lowercase "total" and uppercase "TOTAL" in the description are printed with an
                ' asterisk, so the item text never carries those two spellings; other casings pass
                ' through, and the text is cut to option 42 characters.
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(oldDesc.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42)), fuente, Brushes.Black, Plt_Opciones(35), Cory)
                If Plt_Opciones(29) = 1 Then ev.Graphics.DrawString(Objtt(7, ItemsImpresos).Value, fuente, Brushes.Black, Plt_Opciones(36), Cory)
                If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                    ' Pre is the unit price (column 3) and preT the line amount (column 4); both
                    ' may be replaced below when a discount applies.
                    Dim Pre As Double = Objtt(3, ItemsImpresos).Value : Dim Precio As Double = Pre : Dim preT As Double = Objtt(4, ItemsImpresos).Value
                    If Plt_Opciones(30) = 1 Then ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Pre, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(37), Cory, formato)
                    If IsNumeric(Objtt(16, ItemsImpresos).Value) Then
                        If Plt_Opciones(50) = 1 And CDbl(Objtt(16, ItemsImpresos).Value) > 0 Then
                            ' The discount reprices the line from column 16, e.g. Pre 100 and 10%
                            ' give Factor 10, Precio 90 and, for quantity 3, preT 270, each value
                            ' passed through My_Formati with decTot decimals.
                            Dim PorcDesc As Double = Objtt(16, ItemsImpresos).Value : Dim Factor As Double = My_Formati(Pre * PorcDesc / 100, decTot, 0) : Precio = My_Formati(Pre - Factor, decTot, 0) : Dim TextoDesc$ = My_Formati(Objtt(16, ItemsImpresos).Value, decTot, 1) & "%   " & My_Formati(Precio, decTot, 1) : preT = My_Formati(Precio * CDbl(Objtt(0, ItemsImpresos).Value), decTot, 0)
                            ' The discount text uses half the item font size plus 2 so percent and
                            ' net price fit the column; the font is restored just after.
                            fuente = New Font("Arial", CInt(Val(Plt_Opciones(48)) / 2) + 2, FontStyle.Regular) : ev.Graphics.DrawString(TextoDesc, fuente, Brushes.Black, Plt_Opciones(51), Cory, formato)
                        End If
                    End If
                    fuente = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)
                    If Plt_Opciones(31) = 1 Then ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, preT, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(38), Cory, formato)
                End If
                If Plt_Opciones(32) = 1 Then
                    If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                        ' The tax column shows the value DevTaxNowValorDbl returns for the tax
                        ' code in column 5, or "(E)" when that value is not above zero.
                        Dim Impuesto As Double = DevTaxNowValorDbl(Objtt(5, ItemsImpresos).Value)
                        Dim TextoImp$ = "(E)"
                        If Impuesto > 0 Then TextoImp$ = My_Formati(Impuesto, decTot, 0)
                        ev.Graphics.DrawString(TextoImp$, fuente, Brushes.Black, Plt_Opciones(39), Cory, formato)
                    End If
                End If
                ' Pieces come from column 38 and print only when positive and option 45 is on.
                If Plt_Opciones(45) = 1 Then If CDbl(Objtt(38, ItemsImpresos).Value) > 0 Then ev.Graphics.DrawString(CStr(CDbl(Objtt(38, ItemsImpresos).Value)), fuente, Brushes.Black, Plt_Opciones(46), Cory, formato)
                If Not LoteSAoVe$ = "" Then
                    Cory += alturaitems
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Left(LoteSAoVe$, 90), fuente, Brushes.Black, Plt_Opciones(35), Cory)
                    ItemsActuales += 1
                End If
                ' The serial number is printed only when neither Serfact nor PREPARAsERIAL is set;
                ' '#' separators become two spaces.
                If Not Serfact And Not PREPARAsERIAL Then
                    If Trim(Objtt(10, ItemsImpresos).Value) <> Nothing Then
                        Cory += alturaitems
                        Dim Serial$ = "S/N: " & Replace(Objtt(10, ItemsImpresos).Value, "#", "  ")
                        ev.Graphics.DrawString(Microsoft.VisualBasic.Left(Serial$, 90), fuente, Brushes.Black, Plt_Opciones(35), Cory)
                        ItemsActuales += 1
                        ' Serials longer than 90 characters continue on a second line with
                        ' characters 91 to 180; anything after that is not printed.
                        If Serial$.Length > 90 Then
                            Cory += alturaitems
                            ev.Graphics.DrawString(Mid(Serial$, 91, 90), fuente, Brushes.Black, Plt_Opciones(35), Cory)
                            ItemsActuales += 1
                        End If
                    End If
                End If

                ' Each grid row moves ItemsImpresos by exactly one, whatever extra lines it took,
                ' while ItemsActuales counts physical lines on this page.
                ItemsImpresos += 1
                ItemsActuales += 1 : Cory += alturaitems
            End While

            ' Totals appear only after the last row has been drawn; otherwise the page ends with a
            ' continuation notice.
            If ItemsImpresos > MaximoTotal Then
                ' Blank rows are skipped so the totals start at the same height on every last
                ' page, e.g. MaxItems 20, 7 used lines and step 15 add 195; Max keeps this at zero
                ' when extra lines pushed ItemsActuales past MaxItems.
                Cory += (Math.Max(0, MaxItems - ItemsActuales) * alturaitems)

                fuente = New Font("Arial", 8, FontStyle.Bold)

                '____________________________________
                ls_y_encabezado = Cory - 1
                ' CoryTotalesImp remains 0 when the totals block (option 55) is off, which makes
                ' the later LargoBox checks widen the legends to 800 at once.
                Dim CoryTotalesImp As Integer = 0
                Dim AltoXTotales As Integer = Cory
                Dim LargoBox As Integer = 800

                ' At this point ItemsImpresos equals MaximoTotal + 1, the number of grid rows,
                ' e.g. 25 for MaximoTotal 24.
                If Plt_Opciones(4) = 1 Then ev.Graphics.DrawString("Total Items " & ItemsImpresos, fuente, Brushes.Black, Plt_Opciones(24), Cory)
                If Plt_Opciones(45) = 1 Then
                    Cory += margencasillas
                    ev.Graphics.DrawString("Total Piezas " & nqtyTotaReallPiezas, fuente, Brushes.Black, Plt_Opciones(24), Cory)
                End If
                If Plt_Opciones(55) = 1 Then
                    ' Left-column texts are kept 50 units short of where the totals labels start
                    ' (option 54) so they do not run into them.
                    Dim ancTotales As Integer = Plt_Opciones(54) - 50
                    If Plt_Opciones(1) = 1 Then
                        Cory += margencasillas
                        Dim rectangleCajones As Rectangle = New Rectangle(Plt_Opciones(24), Cory, ancTotales, 50)
                        fuente = New Font("Arial", 06, FontStyle.Regular)
                        ev.Graphics.DrawString("Forma de Pago/Cobro: " & MontosPagos1.ToString(), fuente, Brushes.Black, rectangleCajones, System)
                    End If
                    Cory += margencasillas

                    ' ACoTmpAST is a separate cursor for the left column (third-party legend and
                    ' withholdings), while Cory moves down the right column of totals; both start
                    ' at the same height.
                    Dim ACoTmpAST As Integer = Cory
                    If MontoApagaraTerceros > 0 Then
                        fuente = New Font("Arial", Plt_Opciones(48), FontStyle.Bold)
                        Dim leyenda As String = "(**)  Venta por cuenta de Terceros"
                        ' The rectangle height is computed from the cursor, so the legend may wrap
                        ' over several lines within ancTotales.
                        Dim rectangleLEY As Rectangle = New Rectangle(Plt_Opciones(24), ACoTmpAST, ancTotales, ACoTmpAST)
                        fuente = New Font("Arial", 06, FontStyle.Regular)
                        ev.Graphics.DrawString(leyenda, fuente, Brushes.Black, rectangleLEY, System)

                        ACoTmpAST += margencasillas
                        fuente = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)
                        rectangleLEY = New Rectangle(Plt_Opciones(24), ACoTmpAST, ancTotales, ACoTmpAST + margencasillas)
                        fuente = New Font("Arial", 06, FontStyle.Regular)
                        ev.Graphics.DrawString(ModMain.ClienteSTR.ToString() & ": " & clintiTercerosSTR.ToString() & " - " & ModMain.IDpais.ToString() & ": " & ciiTercerosStr.ToString(), fuente, Brushes.Black, rectangleLEY, System)

                        ACoTmpAST += margencasillas * 2
                        fuente = New Font("Arial", 06, FontStyle.Regular)
                        rectangleLEY = New Rectangle(Plt_Opciones(24), ACoTmpAST, ancTotales, ACoTmpAST + margencasillas)
                        fuente = New Font("Arial", 06, FontStyle.Regular)
                        ev.Graphics.DrawString(nmensajeterceros, fuente, Brushes.Black, rectangleLEY, System)

                        ACoTmpAST += margencasillas * 2
                    End If

                    ' Withholding lines print only when the amount is positive, each 18 units
                    ' below the last, in the left column.
                    If RetIva > 0 Then
                        ev.Graphics.DrawString("Retención " & ModMain.IVApais.ToString & " " & ModMain.Mone.ToString & "   " & My_Formati(RetIva, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), ACoTmpAST)
                        ACoTmpAST += 18
                    End If

                    If RetIslr > 0 Then
                        ev.Graphics.DrawString("Retención ISLR " & ModMain.Mone.ToString & "   " & My_Formati(RetIslr, decTot, 1), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), ACoTmpAST)
                        ACoTmpAST += 18
                    End If


                    fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ' Each totals line puts its label at option 54 and its amount right-aligned at
                    ' option 25; every amount is converted through LTmonedaCH to the document
                    ' currency MonedaSe.
                    ev.Graphics.DrawString("SUB TOTAL ", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, montoSub, MonedaSe.ToString), "#,##0.00"), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)


                    Cory += AlturaTotales

                    fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ' Discounts always print, even at zero; surcharges below print only when
                    ' positive.
                    ev.Graphics.DrawString("DESCUENTOS " & prdes1 & " % ", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString), "#,##0.00"), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                    Cory += AlturaTotales


                    If Tot_Recargo1 > 0 Then
                        fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("RECARGOS " & prRec1 & " % ", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString), "#,##0.00"), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)
                        Cory += AlturaTotales
                    End If

                    If Plt_Opciones(59) > 0 Then
                        ' Extra currency totals are shown only when the document currency is the
                        ' base currency Mone; the first uses LocalVmoneda1 as its rate, the second
                        ' the collection rate returned for Monex2.
                        If MonedaSe.ToString = Mone.ToString Then
                            Dim CoSe As Integer = Cory
                            fuente = New Font("Arial", 07, FontStyle.Bold)

                            If Plt_Opciones(12) = 1 And Not Monex1.ToString() = "" Then ev.Graphics.DrawString("Total en " & ModMain.Monex1.ToString & " " & My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, MontoApagar1, ModMain.Monex1.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(24), CoSe) : CoSe += 15
                            If Plt_Opciones(13) = 1 And Not Monex2.ToString() = "" Then ev.Graphics.DrawString("Total en " & ModMain.Monex2.ToString & " " & My_Formati(ModMain.LTmonedaCH(ModMain.DevMonedaValorcambioDeCobroDBL(ModMain.Monex2.ToString()), MontoApagar1, ModMain.Monex2.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(24), CoSe)

                        End If
                    End If

                    fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ' Exempt amount and the first base with its tax always print; the second and
                    ' third bases print only when positive.
                    ev.Graphics.DrawString("TOTAL EXENTO ", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Be, MonedaSe.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                    Cory += AlturaTotales


                    fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva1 & " %", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B1, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                    Cory += AlturaTotales

                    fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString(ModMain.IVApais.ToString() & " " & Iva1 & " %", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I1, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                    Cory += AlturaTotales


                    If B2 > 0 Then

                        fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva2 & " %", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B2, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                        Cory += AlturaTotales

                        fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString(ModMain.IVApais.ToString() & " " & Iva2 & " %", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I2, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                        Cory += AlturaTotales

                    End If
                    If B3 > 0 Then

                        fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva3 & " %", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B3, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                        Cory += AlturaTotales

                        fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString(ModMain.IVApais.ToString() & " " & Iva3 & " %", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I3, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                        Cory += AlturaTotales

                    End If

                    ' The fourth tax bucket prints only the base under the name from
                    ' DevTaxNameSTR(4), with no separate tax line.
                    If B4 > 0 Then

                        fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString(DevTaxNameSTR(4), fuente, Brushes.Black, Plt_Opciones(54), Cory)
                        fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B4, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                        Cory += AlturaTotales

                    End If


                    ' With third-party sales the first TOTAL leaves out both the third-party
                    ' amount and the IGTF, e.g. 1000 to pay, 200 third-party and 30 IGTF show 770,
                    ' followed by a ruled block of the third-party bases (suffix t).
                    If MontoApagaraTerceros > 0 Then
                        ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString(), fuente, Brushes.Black, Plt_Opciones(54), Cory)
                        ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1 - MontoApagaraTerceros - DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString), "#,##0.00"), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)
                        Cory += AlturaTotales + 2

                        Dim UpTope As Integer = Cory - 4
                        ev.Graphics.DrawLine(Pens.Black, Plt_Opciones(54), UpTope, Plt_Opciones(25), UpTope)
                        ev.Graphics.DrawString("TOTALES POR CUENTA DE TERCEROS", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                        Cory += AlturaTotales


                        If Bet > 0 Then
                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                            ev.Graphics.DrawString("TOTAL EXENTO ", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                            ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Bet, MonedaSe.ToString), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)
                            Cory += AlturaTotales

                        End If


                        If B1t > 0 Then
                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                            ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva1 & " %", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                            ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B1t, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)
                            Cory += AlturaTotales


                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                            ev.Graphics.DrawString(ModMain.IVApais.ToString() & " " & Iva1 & " %", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                            ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I1t, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                            Cory += AlturaTotales

                        End If
                        If B2t > 0 Then

                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                            ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva2 & " %", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                            ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B2t, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                            Cory += AlturaTotales

                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                            ev.Graphics.DrawString(ModMain.IVApais.ToString() & " " & Iva2 & " %", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                            ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I2t, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                            Cory += AlturaTotales

                        End If
                        If B3t > 0 Then

                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                            ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva3 & " %", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                            ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B3t, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                            Cory += AlturaTotales

                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                            ev.Graphics.DrawString(ModMain.IVApais.ToString() & " " & Iva3 & " %", fuente, Brushes.Black, Plt_Opciones(54), Cory)
                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                            ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I3t, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                            Cory += AlturaTotales
                        End If

                        If B4t > 0 Then

                            fuente = New Font("Arial", 08, FontStyle.Regular)
                            ev.Graphics.DrawString(DevTaxNameSTR(4), fuente, Brushes.Black, Plt_Opciones(54), Cory)
                            fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                            ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B4t, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)
                            Cory += AlturaTotales
                        End If


                        ' The third-party block closes with its own total, MontoApagaraTerceros,
                        ' converted like every other amount.
                        ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString(), fuente, Brushes.Black, Plt_Opciones(54), Cory)
                        ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagaraTerceros, MonedaSe.ToString), "#,##0.00"), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                        Cory += AlturaTotales

                    End If

                    ' The operation total is the amount to pay minus the IGTF, so with 1000 to pay
                    ' and 30 IGTF it shows 970.
                    ev.Graphics.DrawString("TOTAL Operación " & MonedaSe.ToString(), fuente, Brushes.Black, Plt_Opciones(54), Cory)

                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1 - DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString), "#,##0.00"), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)

                    Cory += AlturaTotales

                    fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ' The label shows the base the IGTF was computed on (LocalTaxIGTF); the amount
                    ' is whatever DevCalculoTotalIGTF returns for that base.
                    ev.Graphics.DrawString("IGTF Percibido 03% Sobre: " & My_Formati(LTmonedaCH(LocalVmoneda1, LocalTaxIGTF, MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(54), Cory)
                    fuente = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString()), decTot, 1), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato) : Cory += AlturaTotales

                    ' The final amount to pay is drawn 3 points larger than the other totals.
                    fuente = New Font("Arial", Plt_Opciones(53) + 3, FontStyle.Bold)
                    ev.Graphics.DrawString("TOTAL A Pagar " & MonedaSe.ToString(), fuente, Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(Format(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), "#,##0.00"), fuente, Brushes.Black, Plt_Opciones(25), Cory, formato)
                    Cory += AlturaTotales


                    '_____________________CUADROS_GRIS___________________

                    CoryTotalesImp = Cory
                    ' Option 60 reserves that many extra totals lines of space below the last
                    ' total.
                    Cory += AlturaTotales * Plt_Opciones(60)  '  si es x RetIva o Islr este dato altura

                    AltoXTotales = Cory
                    ' On short forms (fewer than 12 lines) the legends start under the left column
                    ' at ACoTmpAST and narrow to end 50 units before the totals labels, so they
                    ' sit beside the totals instead of below them.
                    If MaxItems < 12 Then
                        LargoBox = Plt_Opciones(54) - 50
                        AltoXTotales = ACoTmpAST
                    End If
                    Dim rectangletextos As Object = New Rectangle(Plt_Opciones(24), AltoXTotales, LargoBox, AltoXTotales + margencasillas + 3)

                    '___________________________________ Ley Vzla
                    Dim LeyendaVenezuela As String = DevolverLeyendaformlIbreVzla()
                    ' Each legend moves AltoXTotales down by one header step before drawing, so
                    ' enabled legends stack in the order written here.
                    If LeyendaVenezuela <> "" Then
                        AltoXTotales += margencasillas

                        rectangletextos = New Rectangle(Plt_Opciones(24), AltoXTotales, LargoBox, AltoXTotales + margencasillas + 3)
                        fuente = New Font("Arial", 7, FontStyle.Regular)
                        ev.Graphics.DrawString(LeyendaVenezuela, fuente, Brushes.Black, rectangletextos, System)
                    End If

                    '___Ley de tasa
                    If (Plt_Opciones(56) = 1) Then
                        AltoXTotales += margencasillas

                        rectangletextos = New Rectangle(Plt_Opciones(24), AltoXTotales, LargoBox, AltoXTotales + margencasillas + 3)
                        fuente = New Font("Arial", 7, FontStyle.Regular)
                        ' ColetillaTasaCambio builds the exchange-rate note from the amount to
                        ' pay, the first base and its tax, the exempt amount and the IGTF base.
                        ev.Graphics.DrawString(ColetillaTasaCambio(MontoApagar1, B1, I1, Be, LocalTaxIGTF), fuente, Brushes.Black, rectangletextos, System)
                    End If


                    '_____________________
                    If Plt_Opciones(2) = 1 Then
                        AltoXTotales += margencasillas
                        rectangletextos = New Rectangle(Plt_Opciones(24), AltoXTotales, LargoBox, AltoXTotales + margencasillas + 3) ' compatible con windows
                        fuente = New Font("Arial", 8, FontStyle.Regular)
                        ' The amount in words comes from Num2Text applied to the converted total
                        ' to pay.
                        ev.Graphics.DrawString("Son " & MonedaSe.ToString & " " & Num2Text(My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), decTot, 0)), fuente, Brushes.Black, rectangletextos, System)
                    End If

                    If Plt_Opciones(57) = 1 Then
                        AltoXTotales += margencasillas * 2
                        fuente = New Font("Arial", 7, FontStyle.Regular)
                        rectangletextos = New Rectangle(Plt_Opciones(24), AltoXTotales, LargoBox, AltoXTotales + margencasillas + 3)
                        ev.Graphics.DrawString("Responsable: _____________________________________________", fuente, Brushes.Black, rectangletextos, System)
                    End If


                    If Plt_Opciones(58) = 1 Then
                        ' The frame is drawn only when the title option (58) is on, from just
                        ' above the totals down to the current Cory, 140 units wider than the
                        ' printer's margin width.
                        ev.Graphics.DrawRectangle(Pens.Black, Me.CorX + 2, ls_y_encabezado, ev.MarginBounds.Width + 140, Cory - ls_y_encabezado)
                    End If
                End If
                '_________________Texto Formas Libres___________________________________________
                If AltoXTotales > CoryTotalesImp And LargoBox < 800 Then LargoBox = 800
                Dim rectanguleyendas As Object = New Rectangle(Plt_Opciones(24), AltoXTotales, LargoBox, AltoXTotales + margencasillas + 3)
                ' Each optional message (dynamic fiscal text, CUFE code, new message, note
                ' message, all-documents message) is drawn only when set, two header steps below
                ' the previous one.
                If FisMsgDynamic.ToString() <> Nothing Then
                    AltoXTotales += (margencasillas * 2)
                    fuente = New Font("Arial", 7, FontStyle.Regular)
                    rectanguleyendas = New Rectangle(Plt_Opciones(24), AltoXTotales, LargoBox, AltoXTotales + margencasillas + 3)
                    ev.Graphics.DrawString(FisMsgDynamic.ToString(), fuente, Brushes.Black, rectanguleyendas, System)
                End If
                If AltoXTotales > CoryTotalesImp And LargoBox < 800 Then LargoBox = 800

                If AltoXTotales > CoryTotalesImp And LargoBox < 800 Then LargoBox = 800

                If Cuufe1 <> "" Then
                    AltoXTotales += (margencasillas * 2)
                    fuente = New Font("Arial", 7, FontStyle.Regular)
                    rectanguleyendas = New Rectangle(Plt_Opciones(24), AltoXTotales, LargoBox, AltoXTotales + margencasillas + 3)
                    ev.Graphics.DrawString(Cuufe1, fuente, Brushes.Black, rectanguleyendas, System)
                End If

                If AltoXTotales > CoryTotalesImp And LargoBox < 800 Then LargoBox = 800

                If mensajeNuevo1.ToString() <> "" Then
                    AltoXTotales += (margencasillas * 2)
                    fuente = New Font("Arial", 7, FontStyle.Regular)
                    rectanguleyendas = New Rectangle(Plt_Opciones(24), AltoXTotales, LargoBox, AltoXTotales + margencasillas + 3)
                    ev.Graphics.DrawString(mensajeNuevo1.ToString(), fuente, Brushes.Black, rectanguleyendas, System)
                End If
                If AltoXTotales > CoryTotalesImp And LargoBox < 800 Then LargoBox = 800

                If MensajeEnFacturayNotas.ToString() <> Nothing Then
                    AltoXTotales += (margencasillas * 2)
                    fuente = New Font("Arial", 7, FontStyle.Regular)
                    rectanguleyendas = New Rectangle(Plt_Opciones(24), AltoXTotales, LargoBox, AltoXTotales + margencasillas + 3)
                    ev.Graphics.DrawString(MensajeEnFacturayNotas.ToString(), fuente, Brushes.Black, rectanguleyendas, System)
                End If
                If AltoXTotales > CoryTotalesImp And LargoBox < 800 Then LargoBox = 800

                If MensajeINAlldocs.ToString() <> Nothing Then
                    AltoXTotales += (margencasillas * 2)
                    fuente = New Font("Arial", 7, FontStyle.Regular)
                    rectanguleyendas = New Rectangle(Plt_Opciones(24), AltoXTotales, LargoBox, AltoXTotales + margencasillas + 3)
                    ev.Graphics.DrawString(MensajeINAlldocs.ToString(), fuente, Brushes.Black, rectanguleyendas, System)
                End If
                If AltoXTotales > CoryTotalesImp And LargoBox < 800 Then LargoBox = 800
                '_______________typo imp2ss_________________________

                If Plt_Opciones(16) = 1 Then
                    ' Any exception from building or drawing the barcode is discarded, so the page
                    ' still finishes without it.
                    Try
                        AltoXTotales += (margencasillas * 2)
                        Dim xx As Short = 100 : Dim yy As Short = 50
                        Dim pagewidth As Integer = ev.MarginBounds.Width
                        ' The 100-by-50 barcode is centred, e.g. a margin width of 650 gives (710
                        ' / 2) - 50 = 305 to the right of CorX.
                        Dim pagerizdob As Integer = (((pagewidth + 60) / 2) - (xx / 2))
                        ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + pagerizdob, AltoXTotales, xx, yy)

                    Catch

                    End Try
                End If
                Cory = AltoXTotales
                ' Resetting the counters and coordinates here is what lets the next print job
                ' start from row 0 at the top.
                ItemsImpresos = 0 : ItemsActuales = 0 : CorX = 0 : Cory = 0
                ' No more pages are requested, which ends the print job.
                ev.HasMorePages = False
            Else
                ' The continuation notice is shown only when option 4 is on and reports how many
                ' rows have been printed so far.
                If Plt_Opciones(4) = 1 Then
                    Cory += margencasillas
                    ev.Graphics.DrawString("Items Impresos " & ItemsImpresos & ",  Continua en la siguiente página ", New Font("Arial", 08, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
                End If
                ' Only the per-page line count and cursor are reset; ItemsImpresos keeps its
                ' value, so the next page resumes at the first unprinted row.
                ItemsActuales = 0
                Cory = 0
                ' Requesting another page makes the print framework call this handler again for
                ' the rest of the rows.
                ev.HasMorePages = True
            End If
        End If
    End Sub

End Class
