' Builds an HTML activity report for one operator and one day, writes it to a file under
' ModMain.RutaLocal, and opens it in the web1 viewer inside Main. The single method collects data
' from three places: newline-separated, pipe-delimited text returned by aloma, the grid that
' RventasNew.CargarRepDocs loads, and the pipe-delimited header passed in as parametrer. It then
' writes the sections in a fixed order: funds, sales, operator transactions, register balances,
' the four payment details, and the cash count. Every write goes through one HTM_print instance,
' which StarHTM opens first and EndtHTM closes last. Amounts are grouped under the labels Mone,
' Monex1 and Monex2.
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports System.IO.StreamReader
Partial Public Class Espreports
    ''' <summary>
    ''' nuserlo is the operator key used in every query. nequipol is joined to it only for the
    ''' transaction query. ndate is the day sent to every query and used as both ends of the sales
    ''' range. parametrer is the pipe-delimited header. Amount fields that are not numeric are read
    ''' as zero throughout. Most rows print only when their amount is above zero, so zero, negative
    ''' and unreadable amounts are left out of every listing.
    ''' </summary>
    Friend Sub VitacoradeUsuario(ByVal nuserlo As String, ByVal nequipol As String, ByVal ndate As String, ByVal parametrer As String)
        Dim otxt As Integer = 0
        Dim dataR8 As String = nuserlo
        ' An empty operator is displayed as "Caja Unica", and a caller passing "Caja Unica" is
        ' queried with an empty key, so both inputs give the same report. From here on, dataR8
        ' holds only the display name and nuserlo holds only the query key.
        If dataR8 = "" Then dataR8 = "Caja Unica"
        If nuserlo = "Caja Unica" Then nuserlo = ""
        ' The operator key and nequipol are joined with no separator to form the key for this
        ' query. The result becomes one array element per line, and each line is split on "|" in
        ' the transactions section.
        Dim cTrans() As String = Split(aloma.GetUserTransSess(nuserlo & nequipol, ndate), vbNewLine) 'Transacciones combinadas Salvado en BD punto de venta
        ' The first field of each line is a tag. The cash-count section at the end renders only
        ' lines tagged "x21" and "x22" and passes over any others.
        Dim cCuadrecajaU() As String = Split(aloma.GetUserCuadreCaja(nuserlo, ndate), vbNewLine) 'cuadres combinado para un usuario y dia mas el x22
        ' The register date comes from the text of Main.LblFecaja through an implicit conversion.
        ' That label must therefore hold text that converts to a Date, or the method fails before
        ' any output is started.
        Dim fechac As Date = Main.LblFecaja.Text
        ' The period is the month padded to two digits, a dash, then the year. Month 7 gives "07-"
        ' followed by the four-digit year. This string is sent, together with ndate, to each of
        ' the four payment queries below.
        Dim nFecha As String = Format(fechac.Month, "00") & "-" & fechac.Year
        ' The fourth argument selects the payment kind. The four results are printed later in a
        ' different order: kind 0 first, then kind 3, then kind 2, and kind 1 last.
        Dim ncuenta1() As String = Split(aloma.GetUserOtherPay(nuserlo, nFecha, ndate, 0), vbNewLine) 'Pagos otros (transferencias)
        Dim ncuenta2() As String = Split(aloma.GetUserOtherPay(nuserlo, nFecha, ndate, 1), vbNewLine) 'Pagos cheques
        Dim ncuenta3() As String = Split(aloma.GetUserOtherPay(nuserlo, nFecha, ndate, 2), vbNewLine) 'Pagos cuenta Otra moneda
        Dim ncuenta4() As String = Split(aloma.GetUserOtherPay(nuserlo, nFecha, ndate, 3), vbNewLine) 'Pago movil
        ' Every piece of output goes to this one instance in call order, so the order of the
        ' PrintHTM calls below is the order of the sections in the file.
        Dim Myrhtm As New HTM_print
        ' The output path is RutaLocal, then "Update\vit", then the query key with every "/" and
        ' "-" removed, then ".htm". A key of "AB-1/2" gives vitAB12.htm. For "Caja Unica" the key
        ' was emptied above, so the file is vit.htm. The same path is handed to the viewer at the
        ' end.
        Dim xfila As String = ModMain.RutaLocal.ToString & "Update\" & "vit" & Replace(Replace(nuserlo, "/", ""), "-", "") & ".htm"
        ' When StarHTM returns False, the method leaves before writing or showing anything. Every
        ' later PrintHTM call relies on this having succeeded.
        Dim Mys As Boolean = Myrhtm.StarHTM(xfila)
        If Mys = False Then Exit Sub
        'al final insertar usuario incicio de turno etc
        Myrhtm.PrintHTM("Exploración de Usuario", "span", 1, True, "<br /><br />")
        ' The heading shows dataR8, so a report on the empty key still carries a readable operator
        ' name.
        Myrhtm.PrintHTM("Usuario: <strong>" & dataR8 & "</strong>", "span", 3, False, "<br />")
        ' Header fields are read by position. 0 is the status and 1 the shift start. 2 to 4 are
        ' cash per label, 5 to 13 are three further categories per label, 14 to 21 are further
        ' categories and extras, and 22 to 24 are the funds per label.
        Dim header() As String = Split(parametrer, "|")
        ' A header with only one field skips the shift lines and the funds table. With two or more
        ' fields, positions up to 24 are read here and again in the balances section, so a
        ' supplied header must carry all 25 fields.
        If UBound(header) > 0 Then
            ' Position 1 is printed as the shift start before position 0 is printed as the status.
            Myrhtm.PrintHTM("Inicio del turno: <strong>" & header(1) & "</strong>", "span", 3, False, "<br />")
            Myrhtm.PrintHTM("Status actual del Operador: <strong>" & header(0) & "</strong>", "span", 3, False, "<br />")
            'Separar ahora en tres zonas fondo inicio transacciones y cuadre de caja
            'Fondo de caja 
            Myrhtm.PrintHTM("", "span", 1, False, "<br />")
            Myrhtm.PrintHTM("Fondos de Caja", "span", 1, False, "<br />")
            ' The subtotal only decides whether the table appears; each row then tests its own
            ' field. Example: field 22 "100", field 23 blank and field 24 "-20" give a subtotal of
            ' 80. The table is shown, and it holds only row 1 with 100.
            Dim SubtotalFondo As Double = 0
            If IsNumeric(header(22)) Then SubtotalFondo += CDbl(header(22))
            If IsNumeric(header(23)) Then SubtotalFondo += CDbl(header(23))
            If IsNumeric(header(24)) Then SubtotalFondo += CDbl(header(24))
            If SubtotalFondo > 0 Then
                Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                Dim tituloD As String = "<th bgcolor='#CCCCCC' scope='col'>#</th><th bgcolor='#CCCCCC' scope='col'>Concepto</th><th align='right' scope='col' bgcolor='#CCCCCC'>Total</th>"
                Myrhtm.PrintHTM(tituloD, "tr", 0, False, "")
                If IsNumeric(header(22)) AndAlso CDbl(header(22)) > 0 Then
                    ' The amount cell prints the header text exactly as received, not through
                    ' My_Formati as the other tables do.
                    tituloD = "<td class='ftit5'>1</td> <td class='ftit5'>Efectivo en " & Mone.ToString & "</td><td class='ftit5'>" & header(22) & "</td>"
                    Myrhtm.PrintHTM(tituloD, "tr", 0, False, "")
                End If
                If IsNumeric(header(23)) AndAlso CDbl(header(23)) > 0 Then
                    tituloD = "<td class='ftit5'>2</td> <td class='ftit5'>Efectivo en " & Monex1.ToString & "</td><td class='ftit5'>" & header(23) & "</td>"
                    Myrhtm.PrintHTM(tituloD, "tr", 0, False, "")
                End If
                If IsNumeric(header(24)) AndAlso CDbl(header(24)) > 0 Then
                    tituloD = "<td class='ftit5'>3</td> <td class='ftit5'>Efectivo en " & Monex2.ToString & "</td><td class='ftit5'>" & header(24) & "</td>"
                    Myrhtm.PrintHTM(tituloD, "tr", 0, False, "")
                End If
                Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
            Else
                ' This line prints when the three funds add up to zero or less, including when
                ' none of them is numeric.
                Myrhtm.PrintHTM("Sin saldo en los fondos de Caja", "span", 2, False, "<br />")
            End If
        End If
        'Lista de ventas
        Myrhtm.PrintHTM("", "span", 1, False, "<br />")
        Myrhtm.PrintHTM("Movimientos por Ventas y otros Ingresos", "span", 1, False, "<br />")
        ' Both ends of the date range are set to ndate, so the sales list covers that one day
        ' only.
        Dim fDesda As String = ndate
        Dim fhasta As String = ndate
        ' This call loads the operator's documents for the day into RventasNew.Db1, passing Mone
        ' as the label. The loop below reads that grid by column index: 4 time, 1 document type, 3
        ' number, 5 client, 7 condition and 8 amount.
        RventasNew.CargarRepDocs(nuserlo, "", fDesda, fhasta, "EL DIA", "Todos", False, False, Mone.ToString, 0)
        ' When the grid is empty, the "Sin Ingreso" line replaces both the table and the per-type
        ' summary lines.
        If RventasNew.Db1.RowCount > 0 Then
            Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
            ' The amount column is headed with Mone alone, so every sales amount is presented
            ' under that one label.
            Myrhtm.PrintHTM("<tr><th bgcolor='#D0DFDF'  scope='col'>#</th><th bgcolor='#D0DFDF' align='left' scope='col'>Hora</th><th bgcolor='#D0DFDF' align='left' scope='col'>Tipo Doc.</th><th bgcolor='#D0DFDF' align='left' scope='col'>Documento</th><th bgcolor='#D0DFDF' align='left' scope='col'>Cliente</th><th bgcolor='#D0DFDF' align='left' scope='col'>Condición</th><th bgcolor='#D0DFDF' align='right' scope='col'>Monto " & Mone.ToString & "</th></tr>", "", 0, False, "")
            Dim i1 As Integer = 0
            Dim ifct As Integer = 0
            Dim intcnte As Integer = 0
            Dim intnce As Integer = 0
            Dim intnde As Integer = 0
            Dim inco As Integer = 0
            Dim icobros As Integer = 0
            'Acumular totales 
            Dim decfct As Double = 0
            Dim decnte As Double = 0
            Dim decnce As Double = 0
            Dim decnde As Double = 0
            Dim deccob As Double = 0
            Dim deccco As Double = 0
            Dim DEBTot As Double = 0
            ' Column 8 goes through CDbl on every row, so every loaded row needs a numeric amount
            ' or the report stops with an error.
            For i1 = 0 To RventasNew.Db1.RowCount - 1
                Myrhtm.PrintHTM("<tr><td>" & i1 + 1 & "</td> " & "<td align='left'>" & RventasNew.Db1.Item(4, i1).Value & "</td>" & "<td align='left'>" & RventasNew.Db1.Item(1, i1).Value & "</td>" & "<td align='left'>" & RventasNew.Db1.Item(3, i1).Value & "</td>" & "<td align='left' class='ftit5'>" & RventasNew.Db1.Item(5, i1).Value & "</td>" & "<td align='left'>" & RventasNew.Db1.Item(7, i1).Value & "</td>" & "<td align='right'>" & RventasNew.Db1.Item(8, i1).Value & "</td></tr>", "", 0, False, "")
                'Acumula
                If RventasNew.Db1.Item(1, i1).Value = "FCT" Then
                    ' Counts and sums are split by the document type code in column 1. A row whose
                    ' code matches none of the tests is still counted by i1 and added to DEBTot.
                    ifct += 1 : decfct += CDbl(RventasNew.Db1.Item(8, i1).Value)
                End If
                If RventasNew.Db1.Item(1, i1).Value = "NTE" Then
                    intcnte += 1 : decnte += CDbl(RventasNew.Db1.Item(8, i1).Value)
                End If
                If RventasNew.Db1.Item(1, i1).Value = "NCD" Then
                    intnce += 1 : decnce += CDbl(RventasNew.Db1.Item(8, i1).Value)
                End If
                If RventasNew.Db1.Item(1, i1).Value = "NDB" Then
                    intnde += 1 : decnde += CDbl(RventasNew.Db1.Item(8, i1).Value)
                End If
                If RventasNew.Db1.Item(1, i1).Value = "COB" Then
                    inco += 1 : deccob += CDbl(RventasNew.Db1.Item(8, i1).Value)
                End If
                If RventasNew.Db1.Item(1, i1).Value = "COB" Then
                    icobros += 1 : deccco += CDbl(RventasNew.Db1.Item(8, i1).Value)
                End If
                ' DEBTot adds each row's amount whatever its type, so it can differ from the sum
                ' of the per-type lines printed below.
                DEBTot += CDbl(RventasNew.Db1.Item(8, i1).Value)
            Next
            ' When the For loop ends, i1 has been stepped one past the last index, so it equals
            ' the row count. With 3 rows it ends at 3, and "Total Operaciones 3" is printed.
            Myrhtm.PrintHTM("<tr><td align='right' th colspan='6' bgcolor='#AED6F1'>Total Operaciones <strong>" & i1 & "</strong> por " & Mone.ToString & "</td><td align='right' bgcolor='#AED6F1'>" & My_Formati(DEBTot, decTot, 1) & "</td></tr>", "", 0, True, "")
            Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
            ' Each per-type summary line is printed only when at least one row of that type was
            ' found.
            If ifct > 0 Then
                Myrhtm.PrintHTM("Facturas Realizadas <strong>" & ifct & "</strong> por " & Mone.ToString & " <strong>" & My_Formati(decfct, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If intcnte > 0 Then
                Myrhtm.PrintHTM("Notas de Entrega Realizadas <strong>" & intcnte & "</strong> por " & Mone.ToString & " <strong>" & My_Formati(decnte, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If intnce > 0 Then
                Myrhtm.PrintHTM("Notas de Crédito Realizadas <strong>" & intnce & "</strong> por " & Mone.ToString & " <strong>" & My_Formati(decnce, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If intnde > 0 Then
                Myrhtm.PrintHTM("Notas de Debito Realizas <strong>" & intnde & "</strong> por " & Mone.ToString & " <strong>" & My_Formati(decnde, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If inco > 0 Then
                Myrhtm.PrintHTM("Ingresos por Aumento de Saldo a favor o Abonos de Apartados <strong>" & inco & "</strong> por " & Mone.ToString & " <strong>" & My_Formati(deccob, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If icobros > 0 Then
                Myrhtm.PrintHTM("Ingresos por Cobros de Facturas a Crédito <strong>" & icobros & "</strong> por " & Mone.ToString & " <strong>" & My_Formati(deccco, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
        Else
            ' This message appears only when CargarRepDocs left no rows in Db1.
            Myrhtm.PrintHTM("Sin Ingreso por movimientos", "span", 2, False, "<br />")
        End If
        'Detalle de movimientos de Operador
        Myrhtm.PrintHTM("", "span", 1, False, "<br />")
        Myrhtm.PrintHTM("Transacciones de Operador", "span", 1, False, "<br />")
        ' The section needs the query text to contain at least one line break. Text with none
        ' falls to the "Sin transacciones" message.
        If UBound(cTrans) > 0 Then
            Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
            ' The five header columns match the fields each line provides: concept, label, income
            ' and expense, after the row number.
            Myrhtm.PrintHTM("<tr><th bgcolor='#D0DFDF'  scope='col'>#</th><th bgcolor='#D0DFDF' align='left' scope='col'>Concepto</th><th bgcolor='#D0DFDF' align='left' scope='col'>Moneda</th><th bgcolor='#D0DFDF' align='right' scope='col'>Ingresos</th><th bgcolor='#D0DFDF' align='right' scope='col'>Egresos</th></tr>", "", 0, False, "")
            Dim i1 As Integer = 0
            Dim TotEM3 As Double = 0
            Dim TotES3 As Double = 0
            Dim TotEM1 As Double = 0
            Dim TotES1 As Double = 0
            Dim TotEM2 As Double = 0
            Dim TotES2 As Double = 0
            Dim inrc As Integer = 0
            ' Row numbers come from the line's position in the array, while inrc counts only
            ' printed lines. Skipped lines therefore leave gaps in the numbering, and the total
            ' can be lower than the last row number.
            For i1 = 0 To UBound(cTrans)
                Dim cadtrans() As String = Split(cTrans(i1), "|")
                ' A line without "|" is skipped. Any line that has one must carry at least four
                ' fields, because fields 2 and 3 are read directly.
                If UBound(cadtrans) > 0 Then
                    Dim TotEM As Double = 0
                    Dim TotES As Double = 0
                    ' Income and expense stay at zero when their fields are not numeric, and they
                    ' are printed through My_Formati.
                    If IsNumeric(cadtrans(2)) Then TotEM = CDbl(cadtrans(2))
                    If IsNumeric(cadtrans(3)) Then TotES = CDbl(cadtrans(3))
                    Myrhtm.PrintHTM("<tr><td>" & i1 + 1 & "</td>" & "<td align='left'>" & cadtrans(0) & "</td>" & "<td align='left'>" & cadtrans(1) & "</td>" & "<td align='right'>" & My_Formati(TotEM, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(TotES, decTot, 1) & "</td></tr>", "", 0, False, "")
                    'Acumula
                    inrc += 1
                    ' Totals are bucketed by comparing the label field with the text of Monex1 and
                    ' Monex2. Any other text lands in the third pair, which is reported under
                    ' Mone. Example: labels Monex1, Mone and "X" with incomes 10, 20 and 5 give
                    ' TotEM1 = 10 and TotEM3 = 25.
                    If cadtrans(1) = Monex1.ToString Then
                        TotEM1 += TotEM : TotES1 += TotES
                    ElseIf cadtrans(1) = Monex2.ToString Then
                        TotEM2 += TotEM : TotES2 += TotES
                    Else
                        TotEM3 += TotEM : TotES3 += TotES
                    End If
                End If
            Next
            ' The total shown is inrc, the count of printed lines, not the last row number.
            Myrhtm.PrintHTM("<tr><td align='right' th colspan='5' bgcolor='#AED6F1'>Total Transacciones <strong>" & inrc & "</strong> </td></tr>", "", 0, True, "")
            Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
            ' Income and expense lines are printed separately and only when above zero. A label
            ' with only expenses therefore shows only its Egresos line.
            If TotEM3 > 0 Then
                Myrhtm.PrintHTM("Ingresos en " & Mone.ToString & " por " & Mone.ToString & " <strong>" & My_Formati(TotEM3, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If TotEM1 > 0 Then
                Myrhtm.PrintHTM("Ingresos en " & Monex1.ToString & " por " & Monex1.ToString & " <strong>" & My_Formati(TotEM1, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If TotEM2 > 0 Then
                Myrhtm.PrintHTM("Ingresos en " & Monex2.ToString & " por " & Monex2.ToString & " <strong>" & My_Formati(TotEM2, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If TotES3 > 0 Then
                Myrhtm.PrintHTM("Egresos en " & Mone.ToString & " por " & Mone.ToString & " <strong>" & My_Formati(TotES3, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If TotES1 > 0 Then
                Myrhtm.PrintHTM("Egresos en " & Monex1.ToString & " por " & Monex1.ToString & " <strong>" & My_Formati(TotES1, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If TotES2 > 0 Then
                Myrhtm.PrintHTM("Egresos en " & Monex2.ToString & " por " & Monex2.ToString & " <strong>" & My_Formati(TotES2, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
        Else
            ' This message prints when the transaction query text had no line break.
            Myrhtm.PrintHTM("Sin transacciones de Operador", "span", 2, False, "<br />")
        End If
        'Saldo en Caja 
        Myrhtm.PrintHTM("", "span", 1, False, "<br />")
        Myrhtm.PrintHTM("Saldos en Caja", "span", 1, False, "<br />")
        ' This is the same header test as the funds section. The balances read positions 2 to 24,
        ' so the 25-field rule applies here too.
        If UBound(header) > 0 Then
            Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
            Myrhtm.PrintHTM("<tr><th bgcolor='#D0DFDF'  scope='col'>#</th><th bgcolor='#D0DFDF' align='left' scope='col'>Detalle</th><th bgcolor='#D0DFDF' align='left' scope='col'>Moneda</th><th bgcolor='#D0DFDF' align='right' scope='col'>Saldo</th></tr>", "", 0, False, "")
            Dim imt As Integer = 0
            Dim ivx As Double = 0
            Dim ibs As Double = 0
            Dim ibs1 As Double = 0
            Dim ibs2 As Double = 0
            Dim TotTrx As Double = 0
            Dim TotTrx1 As Double = 0
            Dim TotTrx2 As Double = 0
            ' ivx is reused for every field. This first read needs no Else because ivx is still 0.
            ' Every later read sets ivx back to 0 when the field is not numeric, so an earlier
            ' value is never printed twice.
            If IsNumeric(header(2)) Then ivx = CDbl(header(2))
            If ivx > 0 Then
                ' ibs, ibs1 and ibs2 keep the cash fields per label for the cash totals after the
                ' table. TotTrx, TotTrx1 and TotTrx2 add every category printed for that label.
                ibs = ivx : TotTrx += ivx
                ' The Detalle text comes from amores.DevCategoriaMedioPagoSTR with a category
                ' index. Positions 2 to 4 use index 1, 5 to 7 use 2, 8 to 10 use 3, and 11 to 13
                ' and 19 to 21 use 4.
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(1) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                ' imt numbers the rows and, after the table, serves as the count of printed rows.
                imt += 1
            End If
            If IsNumeric(header(3)) Then ivx = CDbl(header(3)) Else ivx = 0
            If ivx > 0 Then
                ibs1 = ivx : TotTrx1 += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(1) & "</td><td align='left'>" & Monex1.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            If IsNumeric(header(4)) Then ivx = CDbl(header(4)) Else ivx = 0
            If ivx > 0 Then
                ibs2 = ivx : TotTrx2 += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(1) & "</td><td align='left'>" & Monex2.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            'Transferencia# 2 
            If IsNumeric(header(5)) Then ivx = CDbl(header(5)) Else ivx = 0
            ' Positions 5 to 7 keep the Mone, Monex1, Monex2 order of the cash fields. They add
            ' only to the TotTrx sums and never to ibs, so the cash lines after the table exclude
            ' them.
            If ivx > 0 Then
                TotTrx += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(2) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            If IsNumeric(header(6)) Then ivx = CDbl(header(6)) Else ivx = 0
            If ivx > 0 Then
                TotTrx1 += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(2) & "</td><td align='left'>" & Monex1.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            If IsNumeric(header(7)) Then ivx = CDbl(header(7)) Else ivx = 0
            If ivx > 0 Then
                TotTrx2 += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(2) & "</td><td align='left'>" & Monex2.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            'cheques #3 
            If IsNumeric(header(8)) Then ivx = CDbl(header(8)) Else ivx = 0
            ' Positions 8 to 10 follow the same per-label order with category index 3.
            If ivx > 0 Then
                TotTrx += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(3) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            If IsNumeric(header(9)) Then ivx = CDbl(header(9)) Else ivx = 0
            If ivx > 0 Then
                TotTrx1 += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(3) & "</td><td align='left'>" & Monex1.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            If IsNumeric(header(10)) Then ivx = CDbl(header(10)) Else ivx = 0
            If ivx > 0 Then
                TotTrx2 += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(3) & "</td><td align='left'>" & Monex2.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            'pagos móviles #4
            If IsNumeric(header(11)) Then ivx = CDbl(header(11)) Else ivx = 0
            ' Positions 11 to 13 follow the same per-label order with category index 4.
            If ivx > 0 Then
                TotTrx += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(4) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            If IsNumeric(header(12)) Then ivx = CDbl(header(12)) Else ivx = 0
            If ivx > 0 Then
                TotTrx1 += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(4) & "</td><td align='left'>" & Monex1.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            If IsNumeric(header(13)) Then ivx = CDbl(header(13)) Else ivx = 0
            If ivx > 0 Then
                TotTrx2 += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(4) & "</td><td align='left'>" & Monex2.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            'Pago mobil CC
            If IsNumeric(header(19)) Then ivx = CDbl(header(19)) Else ivx = 0
            ' Positions 19 to 21 are printed with the same category 4 text as positions 11 to 13.
            ' A label can therefore show two rows with the same Detalle, and both add to that
            ' label's sum.
            If ivx > 0 Then
                TotTrx += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(4) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            If IsNumeric(header(20)) Then ivx = CDbl(header(20)) Else ivx = 0
            If ivx > 0 Then
                TotTrx1 += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(4) & "</td><td align='left'>" & Monex1.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            If IsNumeric(header(21)) Then ivx = CDbl(header(21)) Else ivx = 0
            If ivx > 0 Then
                TotTrx2 += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(4) & "</td><td align='left'>" & Monex2.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            'Chicos 
            If IsNumeric(header(14)) Then ivx = CDbl(header(14)) Else ivx = 0
            ' Positions 14 to 18 have no per-label split. Each is printed under Mone and added
            ' only to TotTrx. Position 14 uses category index 0.
            If ivx > 0 Then
                TotTrx += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(0) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            If IsNumeric(header(15)) Then ivx = CDbl(header(15)) Else ivx = 0
            ' Position 15 uses category index 5.
            If ivx > 0 Then
                TotTrx += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(5) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            'Puntos
            If IsNumeric(header(16)) Then ivx = CDbl(header(16)) Else ivx = 0
            ' Positions 16 and 17 use category indexes 6 and 7.
            If ivx > 0 Then
                TotTrx += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(6) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")

                imt += 1
            End If
            If IsNumeric(header(17)) Then ivx = CDbl(header(17)) Else ivx = 0
            If ivx > 0 Then
                TotTrx += ivx
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(7) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            'Tickets extra 
            If IsNumeric(header(18)) Then ivx = CDbl(header(18)) Else ivx = 0
            If ivx > 0 Then
                TotTrx += ivx
                ' Position 18 is labelled with the fixed text Extra rather than a category lookup.
                Myrhtm.PrintHTM("<tr><td>" & imt + 1 & "</td><td align='left'>Extra</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(ivx, decTot, 1) & "</td></tr>", "", 0, False, "")
                imt += 1
            End If
            'Saldo Fondos 
            Dim tfondos As Double = 0
            Dim tfondos1 As Double = 0
            Dim tfondos2 As Double = 0
            ' The funds are read again here, apart from the funds section, so the cash lines below
            ' can separate funds from income.
            If IsNumeric(header(22)) Then tfondos = CDbl(header(22))
            If IsNumeric(header(23)) Then tfondos1 = CDbl(header(23))
            If IsNumeric(header(24)) Then tfondos2 = CDbl(header(24))
            ' The count shown is imt, so only fields with a positive amount are counted.
            Myrhtm.PrintHTM("<tr><td align='right' th colspan='4' bgcolor='#AED6F1'>Total Transacciones <strong>" & imt & "</strong> </td></tr>", "", 0, True, "")
            Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
            If ibs > 0 Then
                ' Cash income is the cash field minus the funds. With ibs 500 and tfondos 100,
                ' this line shows 400, the funds line shows 100, and the Ingresos + Fondos line
                ' shows 500. The test is on ibs, not on the difference, so the printed difference
                ' can be zero or negative.
                Myrhtm.PrintHTM("Total Ingresos por Ventas y Otros conceptos en EFECTIVO " & Mone.ToString & " por " & Mone.ToString & " <strong>" & My_Formati(ibs - tfondos, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If

            If ibs1 > 0 Then
                Myrhtm.PrintHTM("Total Ingresos por Ventas y Otros conceptos en EFECTIVO " & Monex1.ToString & " por " & Monex1.ToString & " <strong>" & My_Formati(ibs1 - tfondos1, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If ibs2 > 0 Then
                Myrhtm.PrintHTM("Total Ingresos por Ventas y Otros conceptos en EFECTIVO " & Monex2.ToString & " por " & Monex2.ToString & " <strong>" & My_Formati(ibs2 - tfondos2, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            Myrhtm.PrintHTM("", "span", 1, False, "<br />")
            ' Each funds line prints only when that label's funds are positive, whatever the cash
            ' field holds.
            If tfondos > 0 Then
                Myrhtm.PrintHTM("Total Fondos en EFECTIVO " & Mone.ToString & " por " & Mone.ToString & " <strong>" & My_Formati(tfondos, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If tfondos1 > 0 Then
                Myrhtm.PrintHTM("Total Fondos en EFECTIVO " & Monex1.ToString & " por " & Monex1.ToString & " <strong>" & My_Formati(tfondos1, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If tfondos2 > 0 Then
                Myrhtm.PrintHTM("Total Fondos en EFECTIVO " & Monex2.ToString & " por " & Monex2.ToString & " <strong>" & My_Formati(tfondos2, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If

            Myrhtm.PrintHTM("", "span", 1, False, "<br />")
            ' These lines print the whole cash field, which the lines above split into income and
            ' funds.
            If ibs > 0 Then
                Myrhtm.PrintHTM("Total Ingresos + Fondos en EFECTIVO " & Mone.ToString & " por " & Mone.ToString & " <strong>" & My_Formati(ibs, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If

            If ibs1 > 0 Then
                Myrhtm.PrintHTM("Total Ingresos + Fondos en EFECTIVO " & Monex1.ToString & " por " & Monex1.ToString & " <strong>" & My_Formati(ibs1, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If ibs2 > 0 Then
                Myrhtm.PrintHTM("Total Ingresos + Fondos en EFECTIVO " & Monex2.ToString & " por " & Monex2.ToString & " <strong>" & My_Formati(ibs2, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If

            ' Each sum includes the full cash field plus every positive category of its label. For
            ' Mone this also covers positions 14 to 18.
            If TotTrx > 0 Then
                Myrhtm.PrintHTM("Total Ingresos Sumados en " & Mone.ToString & " por " & Mone.ToString & " <strong>" & My_Formati(TotTrx, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If TotTrx1 > 0 Then
                Myrhtm.PrintHTM("Total Ingresos Sumados en " & Monex1.ToString & " por " & Monex1.ToString & " <strong>" & My_Formati(TotTrx1, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If
            If TotTrx2 > 0 Then
                Myrhtm.PrintHTM("Total Ingresos Sumados en " & Monex2.ToString & " por " & Monex2.ToString & " <strong>" & My_Formati(TotTrx2, decTot, 1) & "</strong>", "span", 3, False, "<br />")
            End If

        Else
            ' This message prints when parametrer has a single field, so none of the balances are
            ' read.
            Myrhtm.PrintHTM("Sin Saldos definidos en Caja", "span", 2, False, "<br />")
        End If
        'Detalle de movimientos (Transferencia)
        Myrhtm.PrintHTM("", "span", 1, False, "<br />")
        Myrhtm.PrintHTM("Detalle de Movimientos por Transferencias", "span", 1, False, "<br />")
        ' This section and the three after it share one layout. Each line must carry fields 0 to
        ' 12, printed in header order. Fields 8 to 10 are parsed as amount, rate and converted
        ' amount, and the other fields are printed as received.
        If UBound(ncuenta1) > 0 Then
            Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
            Myrhtm.PrintHTM("<tr><th bgcolor='#D0DFDF'  scope='col'>#</th><th bgcolor='#D0DFDF' align='left' scope='col'>Fecha</th><th bgcolor='#D0DFDF' align='left' scope='col'>Hora</th><th bgcolor='#D0DFDF' align='left' scope='col'>Operaci&oacute;n</th><th bgcolor='#D0DFDF' align='left' scope='col'>Fecha Trans.</th><th bgcolor='#D0DFDF' align='left' scope='col'>Transacci&oacute;n</th><th bgcolor='#D0DFDF' align='left' scope='col'>Banco</th><th bgcolor='#D0DFDF' align='left' scope='col'>Referencia</th><th bgcolor='#D0DFDF' align='left' scope='col'>Moneda</th><th bgcolor='#D0DFDF' align='right' scope='col'>Monto</th><th bgcolor='#D0DFDF' align='right' scope='col'>T. Cambio " & Mone.ToString & "</th><th bgcolor='#D0DFDF' align='right' scope='col'>T. al Cambio " & Mone.ToString & "</th><th bgcolor='#D0DFDF' align='left' scope='col'>Pedido</th><th bgcolor='#D0DFDF' align='left' scope='col'>Descripci&oacute;n</th></tr>", "", 0, False, "")
            Dim i1 As Integer = 0
            Dim nxcuantas As Integer = 0
            ' Each detail section calls PreparaVirtualGrid(5) before its loop. In this method
            ' VirtualGrid is touched only through this call and VerificaSiestaOnoEstaenLista, and
            ' the summary table below reads it back.
            PreparaVirtualGrid(5)
            For i1 = 0 To UBound(ncuenta1)
                Dim ncuenta5() As String = Split(ncuenta1(i1), "|")
                ' A line without "|" is skipped. Any other line is read up to field 12.
                If UBound(ncuenta5) > 0 Then
                    Dim montoe As Double = 0
                    Dim tcambioe As Double = 0
                    Dim cambioe As Double = 0
                    ' Amounts that are not numeric stay at 0, so they show as zero in the row and
                    ' are passed on as zero.
                    If IsNumeric(ncuenta5(8)) Then montoe = CDbl(ncuenta5(8))
                    If IsNumeric(ncuenta5(9)) Then tcambioe = CDbl(ncuenta5(9))
                    If IsNumeric(ncuenta5(10)) Then cambioe = CDbl(ncuenta5(10))
                    ' Row numbers follow the line position, while nxcuantas counts printed lines.
                    ' Skipped lines therefore leave gaps, as in the transactions table.
                    Myrhtm.PrintHTM("<tr><td>" & i1 + 1 & "</td>" & "<td align='left'>" & ncuenta5(0) & "</td>" & "<td align='left'>" & ncuenta5(1) & "</td>" & "<td align='left'>" & ncuenta5(2) & "</td>" & "<td align='left'>" & ncuenta5(3) & "</td>" & "<td align='left'>" & ncuenta5(4) & "</td>" & "<td align='left'>" & ncuenta5(5) & "</td>" & "<td align='left'>" & ncuenta5(6) & "</td>" & "<td align='left'>" & ncuenta5(7) & "</td>" & "<td align='right'>" & My_Formati(montoe, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(tcambioe, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(cambioe, decTot, 1) & "</td>" & "<td align='left'>" & ncuenta5(11) & "</td>" & "<td align='left'>" & ncuenta5(12) & "</td></tr>", "", 0, False, "")
                    nxcuantas += 1
                    ' This call receives the Banco field (5) and the Moneda field (7), together
                    ' with the three parsed amounts, once for each printed line.
                    VerificaSiestaOnoEstaenLista(ncuenta5(5), ncuenta5(7), montoe, tcambioe, cambioe)
                End If
            Next
            ' The colspan of 14 spans all fourteen header columns.
            Myrhtm.PrintHTM("<tr><td align='right' th colspan='14' bgcolor='#AED6F1'>Total Transacciones <strong>" & nxcuantas & "</strong> </td></tr>", "", 0, True, "")
            Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
            ' Summary rows read Banco from column 0, Moneda from 1, amount from 2, a rate figure
            ' from 3, the converted total from 4 and the operation count from 5. Cells that are
            ' not numeric leave their value at 0.
            If VirtualGrid.Rows.Count > 0 Then
                Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                Myrhtm.PrintHTM("<tr><th bgcolor='#AED6F1' align='left' scope='col'>Banco</th><th bgcolor='#AED6F1' align='left' scope='col'>Moneda</th><th bgcolor='#AED6F1' align='right' scope='col'>Monto</th><th bgcolor='#AED6F1' align='right' scope='col'>Promedio Tasa Cambio " & Mone.ToString & "</th><th bgcolor='#AED6F1' align='right' scope='col'>Total al Cambio " & Mone.ToString & "</th><th bgcolor='#AED6F1' align='left' scope='col'>Operaciones</th></tr>", "", 0, False, "")
                For i1 = 0 To VirtualGrid.Rows.Count - 1
                    Dim montoe As Double = 0
                    Dim cambioe As Double = 0
                    Dim tcambioe As Double = 0
                    Dim nops As Integer = 0
                    Dim nomcta As String = VirtualGrid.Item(1, i1).Value
                    If IsNumeric(VirtualGrid.Item(2, i1).Value) Then montoe = VirtualGrid.Item(2, i1).Value
                    If IsNumeric(VirtualGrid.Item(3, i1).Value) Then tcambioe = VirtualGrid.Item(3, i1).Value
                    If IsNumeric(VirtualGrid.Item(4, i1).Value) Then cambioe = VirtualGrid.Item(4, i1).Value
                    ' The operation count is read with Val once the cell passes IsNumeric.
                    If IsNumeric(VirtualGrid.Item(5, i1).Value) Then nops = Val(VirtualGrid.Item(5, i1).Value)
                    ' Grid rows with an empty Banco cell are left out of the summary.
                    If VirtualGrid.Item(0, i1).Value <> "" Then
                        ' The average rate is column 3 divided by the operation count. A rate cell
                        ' of 72 over 2 operations prints 36.
                        Myrhtm.PrintHTM("<tr><td align='left'>" & VirtualGrid.Item(0, i1).Value & "</td>" & "<td align='left'>" & nomcta & "</td>" & "<td align='right'>" & My_Formati(montoe, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(tcambioe / nops, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(cambioe, decTot, 1) & "</td>" & "<td align='left'>" & nops & "</td></tr>", "", 0, False, "")
                    End If
                Next
                Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
            End If
            'esta es la forma de hacerlo pero se ajusto a tabla normal 
        Else
            ' This message prints when the kind 0 payment query returned text with no line break.
            Myrhtm.PrintHTM("Sin detalles específicos de Transferencias", "span", 2, False, "<br />")

        End If
        Myrhtm.PrintHTM("", "span", 1, False, "<br />")
        Myrhtm.PrintHTM("Detalle de Movimientos por Pago Movil", "span", 1, False, "<br />")
        ' The kind 3 results use the same fields, grid calls and summary as the transfers section.
        ' Only the heading and the total label differ.
        If UBound(ncuenta4) > 0 Then
            Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
            Myrhtm.PrintHTM("<tr><th bgcolor='#D0DFDF'  scope='col'>#</th><th bgcolor='#D0DFDF' align='left' scope='col'>Fecha</th><th bgcolor='#D0DFDF' align='left' scope='col'>Hora</th><th bgcolor='#D0DFDF' align='left' scope='col'>Operaci&oacute;n</th><th bgcolor='#D0DFDF' align='left' scope='col'>Fecha Trans.</th><th bgcolor='#D0DFDF' align='left' scope='col'>Transacci&oacute;n</th><th bgcolor='#D0DFDF' align='left' scope='col'>Banco</th><th bgcolor='#D0DFDF' align='left' scope='col'>Referencia</th><th bgcolor='#D0DFDF' align='left' scope='col'>Moneda</th><th bgcolor='#D0DFDF' align='right' scope='col'>Monto</th><th bgcolor='#D0DFDF' align='right' scope='col'>T. Cambio " & Mone.ToString & "</th><th bgcolor='#D0DFDF' align='right' scope='col'>T. al Cambio " & Mone.ToString & "</th><th bgcolor='#D0DFDF' align='left' scope='col'>Pedido</th><th bgcolor='#D0DFDF' align='left' scope='col'>Descripci&oacute;n</th></tr>", "", 0, False, "")
            Dim i1 As Integer = 0
            Dim nxcuantas As Integer = 0
            ' The grid is prepared again here before this section's lines are passed on.
            PreparaVirtualGrid(5)
            For i1 = 0 To UBound(ncuenta4)
                Dim ncuenta5() As String = Split(ncuenta4(i1), "|")
                If UBound(ncuenta5) > 0 Then
                    Dim montoe As Double = 0
                    Dim tcambioe As Double = 0
                    Dim cambioe As Double = 0
                    If IsNumeric(ncuenta5(8)) Then montoe = CDbl(ncuenta5(8))
                    If IsNumeric(ncuenta5(9)) Then tcambioe = CDbl(ncuenta5(9))
                    If IsNumeric(ncuenta5(10)) Then cambioe = CDbl(ncuenta5(10))
                    Myrhtm.PrintHTM("<tr><td>" & i1 + 1 & "</td>" & "<td align='left'>" & ncuenta5(0) & "</td>" & "<td align='left'>" & ncuenta5(1) & "</td>" & "<td align='left'>" & ncuenta5(2) & "</td>" & "<td align='left'>" & ncuenta5(3) & "</td>" & "<td align='left'>" & ncuenta5(4) & "</td>" & "<td align='left'>" & ncuenta5(5) & "</td>" & "<td align='left'>" & ncuenta5(6) & "</td>" & "<td align='left'>" & ncuenta5(7) & "</td>" & "<td align='right'>" & My_Formati(montoe, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(tcambioe, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(cambioe, decTot, 1) & "</td>" & "<td align='left'>" & ncuenta5(11) & "</td>" & "<td align='left'>" & ncuenta5(12) & "</td></tr>", "", 0, False, "")
                    nxcuantas += 1
                    ' Same fields as in the transfers section: Banco, Moneda and the three
                    ' amounts.
                    VerificaSiestaOnoEstaenLista(ncuenta5(5), ncuenta5(7), montoe, tcambioe, cambioe)
                End If
            Next
            Myrhtm.PrintHTM("<tr><td align='right' th colspan='14' bgcolor='#AED6F1'>Total de Pago Movil <strong>" & nxcuantas & "</strong> </td></tr>", "", 0, True, "")
            Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
            ' This summary reads the same six columns as in the transfers section.
            If VirtualGrid.Rows.Count > 0 Then
                Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                Myrhtm.PrintHTM("<tr><th bgcolor='#AED6F1' align='left' scope='col'>Banco</th><th bgcolor='#AED6F1' align='left' scope='col'>Moneda</th><th bgcolor='#AED6F1' align='right' scope='col'>Monto</th><th bgcolor='#AED6F1' align='right' scope='col'>Promedio Tasa Cambio " & Mone.ToString & "</th><th bgcolor='#AED6F1' align='right' scope='col'>Total al Cambio " & Mone.ToString & "</th><th bgcolor='#AED6F1' align='left' scope='col'>Operaciones</th></tr>", "", 0, False, "")
                For i1 = 0 To VirtualGrid.Rows.Count - 1
                    Dim montoe As Double = 0
                    Dim cambioe As Double = 0
                    Dim tcambioe As Double = 0
                    Dim nops As Integer = 0
                    Dim nomcta As String = VirtualGrid.Item(1, i1).Value
                    If IsNumeric(VirtualGrid.Item(2, i1).Value) Then montoe = VirtualGrid.Item(2, i1).Value
                    If IsNumeric(VirtualGrid.Item(3, i1).Value) Then tcambioe = VirtualGrid.Item(3, i1).Value
                    If IsNumeric(VirtualGrid.Item(4, i1).Value) Then cambioe = VirtualGrid.Item(4, i1).Value
                    If IsNumeric(VirtualGrid.Item(5, i1).Value) Then nops = Val(VirtualGrid.Item(5, i1).Value)
                    If VirtualGrid.Item(0, i1).Value <> "" Then
                        Myrhtm.PrintHTM("<tr><td align='left'>" & VirtualGrid.Item(0, i1).Value & "</td>" & "<td align='left'>" & nomcta & "</td>" & "<td align='right'>" & My_Formati(montoe, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(tcambioe / nops, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(cambioe, decTot, 1) & "</td>" & "<td align='left'>" & nops & "</td></tr>", "", 0, False, "")
                    End If
                Next
                Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
            End If
            'esta es la forma de hacerlo pero se ajusto a tabla normal 
        Else
            ' This message prints when the kind 3 result has no line break.
            Myrhtm.PrintHTM("Sin detalles específicos de Pago Movil", "span", 2, False, "<br />")
        End If
        Myrhtm.PrintHTM("", "span", 1, False, "<br />")
        Myrhtm.PrintHTM("Detalle de Movimientos por Otras Monedas", "span", 1, False, "<br />")
        ' The kind 2 results repeat the transfers layout, including the grid preparation and the
        ' averaged-rate summary.
        If UBound(ncuenta3) > 0 Then
            Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
            Myrhtm.PrintHTM("<tr><th bgcolor='#D0DFDF'  scope='col'>#</th><th bgcolor='#D0DFDF' align='left' scope='col'>Fecha</th><th bgcolor='#D0DFDF' align='left' scope='col'>Hora</th><th bgcolor='#D0DFDF' align='left' scope='col'>Operaci&oacute;n</th><th bgcolor='#D0DFDF' align='left' scope='col'>Fecha Trans.</th><th bgcolor='#D0DFDF' align='left' scope='col'>Transacci&oacute;n</th><th bgcolor='#D0DFDF' align='left' scope='col'>Banco</th><th bgcolor='#D0DFDF' align='left' scope='col'>Referencia</th><th bgcolor='#D0DFDF' align='left' scope='col'>Moneda</th><th bgcolor='#D0DFDF' align='right' scope='col'>Monto</th><th bgcolor='#D0DFDF' align='right' scope='col'>T. Cambio " & Mone.ToString & "</th><th bgcolor='#D0DFDF' align='right' scope='col'>T. al Cambio " & Mone.ToString & "</th><th bgcolor='#D0DFDF' align='left' scope='col'>Pedido</th><th bgcolor='#D0DFDF' align='left' scope='col'>Descripci&oacute;n</th></tr>", "", 0, False, "")
            Dim i1 As Integer = 0
            Dim nxcuantas As Integer = 0
            ' The grid is prepared once more before the kind 2 lines are passed on.
            PreparaVirtualGrid(5)
            For i1 = 0 To UBound(ncuenta3)
                Dim ncuenta5() As String = Split(ncuenta3(i1), "|")
                If UBound(ncuenta5) > 0 Then
                    Dim montoe As Double = 0
                    Dim tcambioe As Double = 0
                    Dim cambioe As Double = 0
                    If IsNumeric(ncuenta5(8)) Then montoe = CDbl(ncuenta5(8))
                    If IsNumeric(ncuenta5(9)) Then tcambioe = CDbl(ncuenta5(9))
                    If IsNumeric(ncuenta5(10)) Then cambioe = CDbl(ncuenta5(10))
                    Myrhtm.PrintHTM("<tr><td>" & i1 + 1 & "</td>" & "<td align='left'>" & ncuenta5(0) & "</td>" & "<td align='left'>" & ncuenta5(1) & "</td>" & "<td align='left'>" & ncuenta5(2) & "</td>" & "<td align='left'>" & ncuenta5(3) & "</td>" & "<td align='left'>" & ncuenta5(4) & "</td>" & "<td align='left'>" & ncuenta5(5) & "</td>" & "<td align='left'>" & ncuenta5(6) & "</td>" & "<td align='left'>" & ncuenta5(7) & "</td>" & "<td align='right'>" & My_Formati(montoe, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(tcambioe, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(cambioe, decTot, 1) & "</td>" & "<td align='left'>" & ncuenta5(11) & "</td>" & "<td align='left'>" & ncuenta5(12) & "</td></tr>", "", 0, False, "")
                    nxcuantas += 1
                    ' Each printed kind 2 line is passed on with its Banco, Moneda and three
                    ' amounts.
                    VerificaSiestaOnoEstaenLista(ncuenta5(5), ncuenta5(7), montoe, tcambioe, cambioe)
                End If
            Next
            Myrhtm.PrintHTM("<tr><td align='right' th colspan='14' bgcolor='#AED6F1'>Total Transacciones <strong>" & nxcuantas & "</strong> </td></tr>", "", 0, True, "")
            Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
            ' This summary reads columns 0 to 5 as in the transfers section and skips rows with an
            ' empty Banco.
            If VirtualGrid.Rows.Count > 0 Then
                Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                Myrhtm.PrintHTM("<tr><th bgcolor='#AED6F1' align='left' scope='col'>Banco</th><th bgcolor='#AED6F1' align='left' scope='col'>Moneda</th><th bgcolor='#AED6F1' align='right' scope='col'>Monto</th><th bgcolor='#AED6F1' align='right' scope='col'>Promedio Tasa Cambio " & Mone.ToString & "</th><th bgcolor='#AED6F1' align='right' scope='col'>Total al Cambio " & Mone.ToString & "</th><th bgcolor='#AED6F1' align='left' scope='col'>Operaciones</th></tr>", "", 0, False, "")
                For i1 = 0 To VirtualGrid.Rows.Count - 1
                    Dim montoe As Double = 0
                    Dim cambioe As Double = 0
                    Dim tcambioe As Double = 0
                    Dim nops As Integer = 0
                    Dim nomcta As String = VirtualGrid.Item(1, i1).Value
                    If IsNumeric(VirtualGrid.Item(2, i1).Value) Then montoe = VirtualGrid.Item(2, i1).Value
                    If IsNumeric(VirtualGrid.Item(3, i1).Value) Then tcambioe = VirtualGrid.Item(3, i1).Value
                    If IsNumeric(VirtualGrid.Item(4, i1).Value) Then cambioe = VirtualGrid.Item(4, i1).Value
                    If IsNumeric(VirtualGrid.Item(5, i1).Value) Then nops = Val(VirtualGrid.Item(5, i1).Value)
                    If VirtualGrid.Item(0, i1).Value <> "" Then
                        Myrhtm.PrintHTM("<tr><td align='left'>" & VirtualGrid.Item(0, i1).Value & "</td>" & "<td align='left'>" & nomcta & "</td>" & "<td align='right'>" & My_Formati(montoe, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(tcambioe / nops, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(cambioe, decTot, 1) & "</td>" & "<td align='left'>" & nops & "</td></tr>", "", 0, False, "")
                    End If
                Next
                Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
            End If
            'esta es la forma de hacerlo pero se ajusto a tabla normal 
        Else
            ' This message prints when the kind 2 result has no line break.
            Myrhtm.PrintHTM("Sin detalles específicos de Otras Monedas", "span", 2, False, "<br />")
        End If
        Myrhtm.PrintHTM("", "span", 1, False, "<br />")
        Myrhtm.PrintHTM("Detalle de Movimientos por Cheques", "span", 1, False, "<br />")
        ' The kind 1 results close the payment details with the same layout as the sections above.
        If UBound(ncuenta2) > 0 Then
            Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
            Myrhtm.PrintHTM("<tr><th bgcolor='#D0DFDF'  scope='col'>#</th><th bgcolor='#D0DFDF' align='left' scope='col'>Fecha</th><th bgcolor='#D0DFDF' align='left' scope='col'>Hora</th><th bgcolor='#D0DFDF' align='left' scope='col'>Operaci&oacute;n</th><th bgcolor='#D0DFDF' align='left' scope='col'>Fecha Trans.</th><th bgcolor='#D0DFDF' align='left' scope='col'>Transacci&oacute;n</th><th bgcolor='#D0DFDF' align='left' scope='col'>Banco</th><th bgcolor='#D0DFDF' align='left' scope='col'>Referencia</th><th bgcolor='#D0DFDF' align='left' scope='col'>Moneda</th><th bgcolor='#D0DFDF' align='right' scope='col'>Monto</th><th bgcolor='#D0DFDF' align='right' scope='col'>T. Cambio " & Mone.ToString & "</th><th bgcolor='#D0DFDF' align='right' scope='col'>T. al Cambio " & Mone.ToString & "</th><th bgcolor='#D0DFDF' align='left' scope='col'>Pedido</th><th bgcolor='#D0DFDF' align='left' scope='col'>Descripci&oacute;n</th></tr>", "", 0, False, "")
            Dim i1 As Integer = 0
            Dim nxcuantas As Integer = 0
            ' The grid is prepared once more before the kind 1 lines are passed on.
            PreparaVirtualGrid(5)
            For i1 = 0 To UBound(ncuenta2)
                Dim ncuenta5() As String = Split(ncuenta2(i1), "|")
                If UBound(ncuenta5) > 0 Then
                    Dim montoe As Double = 0
                    Dim tcambioe As Double = 0
                    Dim cambioe As Double = 0
                    If IsNumeric(ncuenta5(8)) Then montoe = CDbl(ncuenta5(8))
                    If IsNumeric(ncuenta5(9)) Then tcambioe = CDbl(ncuenta5(9))
                    If IsNumeric(ncuenta5(10)) Then cambioe = CDbl(ncuenta5(10))
                    Myrhtm.PrintHTM("<tr><td>" & i1 + 1 & "</td>" & "<td align='left'>" & ncuenta5(0) & "</td>" & "<td align='left'>" & ncuenta5(1) & "</td>" & "<td align='left'>" & ncuenta5(2) & "</td>" & "<td align='left'>" & ncuenta5(3) & "</td>" & "<td align='left'>" & ncuenta5(4) & "</td>" & "<td align='left'>" & ncuenta5(5) & "</td>" & "<td align='left'>" & ncuenta5(6) & "</td>" & "<td align='left'>" & ncuenta5(7) & "</td>" & "<td align='right'>" & My_Formati(montoe, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(tcambioe, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(cambioe, decTot, 1) & "</td>" & "<td align='left'>" & ncuenta5(11) & "</td>" & "<td align='left'>" & ncuenta5(12) & "</td></tr>", "", 0, False, "")
                    nxcuantas += 1
                    ' Each printed kind 1 line is passed on with its Banco, Moneda and three
                    ' amounts.
                    VerificaSiestaOnoEstaenLista(ncuenta5(5), ncuenta5(7), montoe, tcambioe, cambioe)
                End If
            Next
            Myrhtm.PrintHTM("<tr><td align='right' th colspan='14' bgcolor='#AED6F1'>Total Transacciones <strong>" & nxcuantas & "</strong> </td></tr>", "", 0, True, "")
            Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
            ' This summary reads the same six columns, and the rate is again averaged over the
            ' operation count.
            If VirtualGrid.Rows.Count > 0 Then
                Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                Myrhtm.PrintHTM("<tr><th bgcolor='#AED6F1' align='left' scope='col'>Banco</th><th bgcolor='#AED6F1' align='left' scope='col'>Moneda</th><th bgcolor='#AED6F1' align='right' scope='col'>Monto</th><th bgcolor='#AED6F1' align='right' scope='col'>Promedio Tasa Cambio " & Mone.ToString & "</th><th bgcolor='#AED6F1' align='right' scope='col'>Total al Cambio " & Mone.ToString & "</th><th bgcolor='#AED6F1' align='left' scope='col'>Operaciones</th></tr>", "", 0, False, "")
                For i1 = 0 To VirtualGrid.Rows.Count - 1
                    Dim montoe As Double = 0
                    Dim cambioe As Double = 0
                    Dim tcambioe As Double = 0
                    Dim nops As Integer = 0
                    Dim nomcta As String = VirtualGrid.Item(1, i1).Value
                    If IsNumeric(VirtualGrid.Item(2, i1).Value) Then montoe = VirtualGrid.Item(2, i1).Value
                    If IsNumeric(VirtualGrid.Item(3, i1).Value) Then tcambioe = VirtualGrid.Item(3, i1).Value
                    If IsNumeric(VirtualGrid.Item(4, i1).Value) Then cambioe = VirtualGrid.Item(4, i1).Value
                    If IsNumeric(VirtualGrid.Item(5, i1).Value) Then nops = Val(VirtualGrid.Item(5, i1).Value)
                    If VirtualGrid.Item(0, i1).Value <> "" Then
                        Myrhtm.PrintHTM("<tr><td align='left'>" & VirtualGrid.Item(0, i1).Value & "</td>" & "<td align='left'>" & nomcta & "</td>" & "<td align='right'>" & My_Formati(montoe, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(tcambioe / nops, decTot, 1) & "</td>" & "<td align='right'>" & My_Formati(cambioe, decTot, 1) & "</td>" & "<td align='left'>" & nops & "</td></tr>", "", 0, False, "")
                    End If
                Next
                Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
            End If
            'esta es la forma de hacerlo pero se ajusto a tabla normal 
        Else
            ' This message prints when the kind 1 result has no line break.
            Myrhtm.PrintHTM("Sin detalles específicos de Cheques", "span", 2, False, "<br />")
        End If
        'Detalle de cuadre de Caja
        Myrhtm.PrintHTM("", "span", 1, False, "<br />")
        Myrhtm.PrintHTM("Cuadre de Caja Operador", "span", 1, False, "<br />")
        ' The cash-count text must contain at least one line break, or the "Sin cuadre" message
        ' prints instead.
        If UBound(cCuadrecajaU) > 0 Then
            Dim i1 As Integer = 0
            For i1 = 0 To UBound(cCuadrecajaU)
                Dim zzsplit8() As String = Split(cCuadrecajaU(i1), "|")
                ' Split always returns at least one element, so field 0 can be read on any line,
                ' including a blank one. Lines whose tag is neither "x21" nor "x22" produce no
                ' output.
                If zzsplit8(0) = "x21" Then
                    ' An x21 line is drawn only when it has more than eleven fields, yet fields up
                    ' to 16 are read, so such a line needs seventeen fields. Fields 1 to 12 are
                    ' four categories (indexes 1 to 4), each split across Mone, Monex1 and Monex2.
                    If UBound(zzsplit8) > 10 Then
                        Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                        Myrhtm.PrintHTM("<tr><th bgcolor='#D0DFDF'  scope='col'>#</th><th bgcolor='#D0DFDF' align='left' scope='col'>Concepto</th><th bgcolor='#D0DFDF' align='left' scope='col'>Moneda</th><th bgcolor='#D0DFDF' align='right' scope='col'>Total</th></tr>", "", 0, False, "")
                        ' indx numbers the rows and becomes the count in this table's total line.
                        Dim indx As Integer = 0
                        Dim Vm1 As Double = 0
                        If IsNumeric(zzsplit8(1)) Then Vm1 = CDbl(zzsplit8(1))
                        ' Fields that are zero, negative or not numeric add no row and do not
                        ' advance indx, so the numbering here stays consecutive.
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(1) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        ' Vm1 is set back to 0 on each field that is not numeric, so an earlier
                        ' value is not printed twice.
                        If IsNumeric(zzsplit8(2)) Then Vm1 = CDbl(zzsplit8(2)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(1) & "</td><td align='left'>" & Monex1.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        If IsNumeric(zzsplit8(3)) Then Vm1 = CDbl(zzsplit8(3)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(1) & "</td><td align='left'>" & Monex2.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        If IsNumeric(zzsplit8(4)) Then Vm1 = CDbl(zzsplit8(4)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(2) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        If IsNumeric(zzsplit8(5)) Then Vm1 = CDbl(zzsplit8(5)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(2) & "</td><td align='left'>" & Monex1.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        If IsNumeric(zzsplit8(6)) Then Vm1 = CDbl(zzsplit8(6)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(2) & "</td><td align='left'>" & Monex2.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        If IsNumeric(zzsplit8(7)) Then Vm1 = CDbl(zzsplit8(7)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(3) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        If IsNumeric(zzsplit8(8)) Then Vm1 = CDbl(zzsplit8(8)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(3) & "</td><td align='left'>" & Monex1.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        If IsNumeric(zzsplit8(9)) Then Vm1 = CDbl(zzsplit8(9)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(3) & "</td><td align='left'>" & Monex2.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        If IsNumeric(zzsplit8(10)) Then Vm1 = CDbl(zzsplit8(10)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(4) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        If IsNumeric(zzsplit8(11)) Then Vm1 = CDbl(zzsplit8(11)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(4) & "</td><td align='left'>" & Monex1.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        If IsNumeric(zzsplit8(12)) Then Vm1 = CDbl(zzsplit8(12)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(4) & "</td><td align='left'>" & Monex2.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        ' Field 13 is category index 0 under Mone. This is where the x21 layout
                        ' departs from the header layout, where category 0 sits at position 14.
                        If IsNumeric(zzsplit8(13)) Then Vm1 = CDbl(zzsplit8(13)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(0) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        'puntos 
                        If IsNumeric(zzsplit8(14)) Then Vm1 = CDbl(zzsplit8(14)) Else Vm1 = 0
                        ' Fields 14 to 16 are category indexes 5 to 7, all under Mone.
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(5) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        If IsNumeric(zzsplit8(15)) Then Vm1 = CDbl(zzsplit8(15)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(6) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        If IsNumeric(zzsplit8(16)) Then Vm1 = CDbl(zzsplit8(16)) Else Vm1 = 0
                        If Vm1 > 0 Then
                            Myrhtm.PrintHTM("<tr><td>" & indx + 1 & "</td><td align='left'>" & amores.DevCategoriaMedioPagoSTR(7) & "</td><td align='left'>" & Mone.ToString & "</td><td align='right'>" & My_Formati(Vm1, decTot, 1) & "</td></tr>", "", 0, False, "")
                            indx += 1
                        End If
                        ' The total counts the rows actually printed, taken from indx.
                        Myrhtm.PrintHTM("<tr><td align='right' th colspan='5' bgcolor='#AED6F1'>Total Transacciones <strong>" & indx & "</strong> </td></tr>", "", 0, True, "")
                        Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
                        Myrhtm.PrintHTM("", "span", 1, False, "<br />")
                    End If
                ElseIf zzsplit8(0) = "x22" Then
                    ' An x22 line needs a second field. Its blocks are rendered in the order Mone,
                    ' Monex1, Monex2, each after its own heading.
                    If UBound(zzsplit8) > 0 Then
                        ' The second field is split on "*~" into three blocks, one per label. With
                        ' fewer than three blocks, nothing from this line is shown.
                        Dim zhba() As String = Split(zzsplit8(1), "*~")
                        If UBound(zhba) > 1 Then
                            Dim huboInsertado As Boolean = False
                            If zhba(0) <> "" Then
                                ' A block is detailed only when it holds more than one character,
                                ' so a one-character block counts as empty.
                                If zhba(0).Length > 1 Then
                                    'Se detalla 
                                    huboInsertado = True
                                End If
                            End If
                            If huboInsertado = True Then
                                Myrhtm.PrintHTM("Discriminación de Billetes o Monedas en Efectivo en " & Mone.ToString, "span", 3, False, "<br />")
                                Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
                                Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                                Myrhtm.PrintHTM("<tr><th bgcolor='#D0DFDF'  scope='col'>#</th><th bgcolor='#D0DFDF' align='left' scope='col'>Cantidad</th><th bgcolor='#D0DFDF' align='right' scope='col'>Monto</th><th bgcolor='#D0DFDF' align='right' scope='col'>Total</th></tr>", "", 0, False, "")
                                ' Entries are split on "@". Each entry is then split on "Çç" into
                                ' quantity, unit amount and line total.
                                Dim myhn() As String = Split(zhba(0), "@")
                                Dim ms As Integer = 0
                                Dim totP As Double = 0
                                ' Empty entries, and entries with fewer than three parts, are
                                ' skipped. They still use up a number, because nn5 + 1 is printed.
                                For nn5 = 0 To UBound(myhn)
                                    If myhn(nn5) <> "" Then
                                        Dim mym() As String = Split(myhn(nn5), "Çç")
                                        If UBound(mym) > 1 Then
                                            ' Unit amounts and totals that are not numeric are
                                            ' replaced with 0 before formatting, so the CDbl below
                                            ' works on every entry that is kept.
                                            If IsNumeric(mym(1)) = False Then mym(1) = 0
                                            If IsNumeric(mym(2)) = False Then mym(2) = 0
                                            Myrhtm.PrintHTM("<tr><td>" & nn5 + 1 & "</td><td align='left'>" & mym(0) & "</td><td align='left'>" & My_Formati(mym(1), decTot, 1) & "</td><td align='right'>" & My_Formati(mym(2), decTot, 1) & "</td></tr>", "", 0, False, "")
                                            ' ms adds the quantities through Val, and totP adds
                                            ' the line totals. Example: block "2Çç10Çç20@1Çç5Çç5"
                                            ' gives two rows, with ms = 3 and totP = 25.
                                            ms += Val(mym(0))
                                            totP += CDbl(mym(2))
                                        End If
                                    End If
                                Next
                                Myrhtm.PrintHTM("<tr><td align='right' th colspan='3' bgcolor='#AED6F1'>Total billetes o monedas <strong>" & ms & "</strong> Por " & Mone.ToString & "</td><td align='right'>" & My_Formati(totP, decTot, 1) & "</td></tr>", "", 0, True, "")
                                Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
                                Myrhtm.PrintHTM("", "span", 1, False, "<br />")
                            End If
                            ' The flag is cleared before each block, so whether one block is shown
                            ' never depends on the block before it.
                            huboInsertado = False
                            If zhba(1) <> "" Then
                                If zhba(1).Length > 1 Then
                                    'Se detalla 
                                    huboInsertado = True
                                End If
                            End If
                            If huboInsertado = True Then
                                Myrhtm.PrintHTM("Discriminación de Billetes o Monedas en Efectivo en " & Monex1.ToString, "span", 3, False, "<br />")
                                Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
                                Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                                Myrhtm.PrintHTM("<tr><th bgcolor='#D0DFDF'  scope='col'>#</th><th bgcolor='#D0DFDF' align='left' scope='col'>Cantidad</th><th bgcolor='#D0DFDF' align='right' scope='col'>Monto</th><th bgcolor='#D0DFDF' align='right' scope='col'>Total</th></tr>", "", 0, False, "")
                                ' The Monex1 block is split and summed exactly like the Mone block
                                ' above.
                                Dim myhn() As String = Split(zhba(1), "@")
                                Dim ms As Integer = 0
                                Dim totP As Double = 0
                                For nn5 = 0 To UBound(myhn)
                                    If myhn(nn5) <> "" Then
                                        Dim mym() As String = Split(myhn(nn5), "Çç")
                                        If UBound(mym) > 1 Then
                                            If IsNumeric(mym(1)) = False Then mym(1) = 0
                                            If IsNumeric(mym(2)) = False Then mym(2) = 0
                                            Myrhtm.PrintHTM("<tr><td>" & nn5 + 1 & "</td><td align='left'>" & mym(0) & "</td><td align='left'>" & My_Formati(mym(1), decTot, 1) & "</td><td align='right'>" & My_Formati(mym(2), decTot, 1) & "</td></tr>", "", 0, False, "")
                                            ms += Val(mym(0))
                                            totP += CDbl(mym(2))
                                        End If
                                    End If
                                Next
                                Myrhtm.PrintHTM("<tr><td align='right' th colspan='3' bgcolor='#AED6F1'>Total billetes o monedas <strong>" & ms & "</strong> Por " & Monex1.ToString & "</td><td align='right'>" & My_Formati(totP, decTot, 1) & "</td></tr>", "", 0, True, "")
                                Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
                                Myrhtm.PrintHTM("", "span", 1, False, "<br />")
                            End If
                            ' The flag is cleared again before the Monex2 block is tested.
                            huboInsertado = False
                            If zhba(2) <> "" Then
                                If zhba(2).Length > 1 Then
                                    'Se detalla 
                                    huboInsertado = True
                                End If
                            End If
                            If huboInsertado = True Then
                                Myrhtm.PrintHTM("Discriminación de Billetes o Monedas en Efectivo en " & Monex2.ToString, "span", 3, False, "<br />")
                                Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
                                Myrhtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                                Myrhtm.PrintHTM("<tr><th bgcolor='#D0DFDF'  scope='col'>#</th><th bgcolor='#D0DFDF' align='left' scope='col'>Cantidad</th><th bgcolor='#D0DFDF' align='right' scope='col'>Monto</th><th bgcolor='#D0DFDF' align='right' scope='col'>Total</th></tr>", "", 0, False, "")
                                ' The Monex2 block is split and summed exactly like the blocks
                                ' above.
                                Dim myhn() As String = Split(zhba(2), "@")
                                Dim ms As Integer = 0
                                Dim totP As Double = 0
                                For nn5 = 0 To UBound(myhn)
                                    If myhn(nn5) <> "" Then
                                        Dim mym() As String = Split(myhn(nn5), "Çç")
                                        If UBound(mym) > 1 Then
                                            If IsNumeric(mym(1)) = False Then mym(1) = 0
                                            If IsNumeric(mym(2)) = False Then mym(2) = 0
                                            Myrhtm.PrintHTM("<tr><td>" & nn5 + 1 & "</td><td align='left'>" & mym(0) & "</td><td align='left'>" & My_Formati(mym(1), decTot, 1) & "</td><td align='right'>" & My_Formati(mym(2), decTot, 1) & "</td></tr>", "", 0, False, "")
                                            ms += Val(mym(0))
                                            totP += CDbl(mym(2))
                                        End If
                                    End If
                                Next
                                Myrhtm.PrintHTM("<tr><td align='right' th colspan='3' bgcolor='#AED6F1'>Total billetes o monedas <strong>" & ms & "</strong> Por " & Monex2.ToString & "</td><td align='right'>" & My_Formati(totP, decTot, 1) & "</td></tr>", "", 0, True, "")
                                Myrhtm.PrintHTM("</tr></table>", "", 0, False, "")
                                Myrhtm.PrintHTM("", "span", 1, False, "<br />")
                            End If

                        End If
                    End If 'x22 Analisis de Efectivo
                End If
            Next
        Else
            ' This message prints when the cash-count query text has no line break.
            Myrhtm.PrintHTM("Sin cuadre de caja de Operador", "span", 2, False, "<br />")
        End If
        Myrhtm.PrintHTM("", "span", 1, False, "<br />")
        ' The viewer opens only when EndtHTM returns True. Otherwise the file is left as written
        ' and nothing is shown.
        If Myrhtm.EndtHTM = True Then
            ' The window title uses the query key, which is empty when the report is for "Caja
            ' Unica".
            web1.Text = "Vitacora de Usuario " & nuserlo
            web1.EsconderBarra(False)
            ' wbro1 is pointed at the same path the report was written to.
            web1.wbro1.Navigate(xfila)
            'No Imprimir
            web1.MdiParent = Main
            web1.Show()
        End If

    End Sub

End Class
