' Builds report output from the document rows already loaded in the Db1 grid and from the
' docventas table. Two report routines set up the columns of Lreports.dbh, sort Db1 by its first
' column, and fold consecutive rows with the same date into one grid row. They then call a footer
' routine that sums the grid columns into Lreports labels; it must run after the grid is filled
' because it reads the formatted cells back. Two string builders serve other output: one totals
' received payment means per title, the other lists a document's product lines as pipe-separated
' text. Failures inside their try blocks come back as an empty string or False rather than an
' exception.
Imports Clinicas.ModMain
Imports Clinicas.Module1
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Math
Imports TfhkaNet.IF.VE
Imports DFiscalCOM
Imports DTPDFiscalCOM
Imports zxing
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading.Thread
Imports System.Drawing.Printing

Imports VmaxComVe
Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each record in the result is a title and its summed amount joined by "|", and records are
    ''' separated by "/D@/".
    ''' </summary>
    Private Function Print_GetRepMediosPagosTotSTR(Nmoneda As String) As String
        Try
            ' One "title|amount" record per means received by the documents in Db1, read as
            ' Otr_ReporteMediosPagos reads them. Change and refunds (sdebehaber, a "-" amount) stay
            ' out: the section shows what came in.
            Dim Medios As New Dictionary(Of String, Double)
            ' Column 2 is passed as a number and column 1 is mapped through
            ' DevTipoDocumentoSoloPagosByte; the reply is a list of records separated by ":x:".
            For f As Integer = 0 To Db1.Rows.Count - 1
                For Each Pago In Split(IncluirPagosFromIspagos(Val(Db1(2, f).Value), Val(DevTipoDocumentoSoloPagosByte(Db1(1, f).Value))), ":x:")
                    ' Appending "|" gives any record with at least one pipe a third element, e.g.
                    ' "Efectivo|x" splits into "Efectivo", "x" and an empty string; an empty
                    ' record is stopped by the cadc(0) test before cadc(2) is read, because
                    ' AndAlso short-circuits.
                    Dim cadc = Split(Pago & "|", "|")
                    If cadc(0) <> "" AndAlso IsNumeric(cadc(2)) AndAlso CDbl(cadc(2)) > 0 Then
                        ' Amounts are summed per title: "Efectivo|a|100" and "Efectivo|b|50" leave
                        ' Medios("Efectivo") at 150, while a record with a non-numeric or zero
                        ' amount adds nothing.
                        If Not Medios.ContainsKey(cadc(0)) Then Medios(cadc(0)) = 0
                        Medios(cadc(0)) += CDbl(cadc(2))
                    End If
                Next
            Next
            ' Each title yields one record closed by "/D@/", so the 150 above becomes "Efectivo|"
            ' plus 150 formatted by My_Formati with decTot decimals; no documents, or no positive
            ' amounts, give an empty string.
            Dim Suma As String = ""
            For Each Medio In Medios
                Suma = Suma & Medio.Key & "|" & My_Formati(Medio.Value, decTot, 1) & "/D@/"
            Next
            Return Suma

        Catch ex As Exception
            ' Any exception while reading rows or splitting records drops the whole list, so
            ' callers never get a partial one.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns one text line per docventas row matching order number Nfile, the type code Ante and
    ''' the date Ndate, each starting with DataLoca; Estaaunalado flips the sign put on quantities
    ''' and amounts. An empty string means no connection, no matching rows or an error.
    ''' </summary>
    Private Function EncontrarProdutsEn(DataLoca As String, Nfile As String, Ante As String, Ndate As String, Estaaunalado As Boolean) As String
        Dim CadenasSql As New System.Text.StringBuilder
        CadenasSql.Length = 0
        ' The connection opened here into CoN is closed on both the success and the error path
        ' below.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Return ""
        End If

        Dim Ntyse As Byte
        ' The same type mapping used for the payment lookup; a result of 1 marks documents whose
        ' quantities and amounts are written negative.
        Ntyse = DevTipoDocumentoSoloPagosByte(Ante)
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Nfile is forced numeric by Val, and the date is formatted by FechaFormatedYMD before it
        ' is quoted into the filter.
        MyCommand.CommandText = "select dv_qty,dv_code,dv_details,dv_priceunit,dv_taxid,dv_taxvalue,dv_medida,dv_iddeparta,dv_idsupdep" & _
                                ",dv_costo,dv_dctos,dv_cce from docventas where dv_idpedido=" & Val(Nfile) & " and dv_freenow=" & Ntyse & " and dv_dateseals='" & FechaFormatedYMD(Ndate) & "'"
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            Dim Suma As String = ""
            Dim intI As Integer = 0

            If MyData.Rows.Count > 0 Then
                For cont As Integer = 0 To MyData.Rows.Count - 1
                    ' Lineas_th holds the formatted fields that the output line picks from by
                    ' index.
                    Dim Lineas_th(14) As String
                    Dim Und As Double = Reemplazardecimales(MyData.Rows(cont).Item("dv_qty").ToString)
                    Lineas_th(0) = Und
                    Lineas_th(1) = MyData.Rows(cont).Item("dv_code").ToString()
                    Lineas_th(2) = MyData.Rows(cont).Item("dv_details").ToString()
                    Dim CostoBaseProd As Double = MyData.Rows(cont).Item("dv_priceunit").ToString
                    Dim CostoDctoProd As Double = MyData.Rows(cont).Item("dv_dctos").ToString
                    ' The discount is a percentage of the unit price: price 100 with dv_dctos 10
                    ' gives a discount of 10 and a net unit price of 90, and 3 units give a line
                    ' net of 270, passed through My_Formati mode 0 so it stays usable as a Double.
                    Dim Monto_Desc As Double = (CostoBaseProd * CostoDctoProd / 100)
                    Dim NetoProd As Double = (CostoBaseProd - Monto_Desc)
                    Dim NetoMoPro As Double = My_Formati((NetoProd * Und), decTot, 0)
                    Lineas_th(3) = My_Formati(CostoBaseProd, decTot, 1)
                    Lineas_th(4) = My_Formati(NetoMoPro, decTot, 1)
                    Dim Ntax As Integer = Val(MyData.Rows(cont).Item("dv_taxid").ToString)
                    Dim Ndedica As Integer = Val(MyData.Rows(cont).Item("dv_medida").ToString)
                    Dim Nroparta As Integer = Val(MyData.Rows(cont).Item("dv_iddeparta").ToString)
                    Dim Nsupdep As Integer = Val(MyData.Rows(cont).Item("dv_idsupdep").ToString)
                    Lineas_th(5) = DevTaxNameSTR(Ntax)
                    ' The tax rate starts as the current rate of the named tax, but a numeric
                    ' dv_taxvalue stored on the row replaces it.
                    Dim Tx As Double = DevTaxNowValorDbl(Lineas_th(5))
                    If IsNumeric(MyData.Rows(cont).Item("dv_taxvalue").ToString) Then
                        Tx = MyData.Rows(cont).Item("dv_taxvalue").ToString
                    End If

                    Lineas_th(6) = DevUniMedidaStr(Ndedica)
                    Lineas_th(8) = Nroparta
                    Lineas_th(13) = Nsupdep
                    Dim Ncosto As Double = MyData.Rows(cont).Item("dv_costo").ToString
                    Lineas_th(11) = My_Formati(Ncosto, decTot, 1)
                    Dim Ntipprodu As Integer = Val(MyData.Rows(cont).Item("dv_cce").ToString())
                    Lineas_th(12) = DevTipoProdVendidoSTR(Ntipprodu)

                    ' Sign rule: "-" when exactly one of Ntyse = 1 and Estaaunalado holds, nothing
                    ' when both or neither do. It prefixes quantity, net unit, line net and cost,
                    ' but not the discount, tax rate or tax amount.
                    Dim sistring As String = ""
                    If Ntyse = 1 Then
                        sistring = "-"
                    End If

                    If Estaaunalado Then
                        sistring = "-"
                        If Ntyse = 1 Then
                            sistring = ""
                        End If
                    End If
                    Dim MonTaxCurrent As Double = 0
                    ' Tax is taken on the formatted line net after rounding the rate to two
                    ' decimals through Format: a 270 net at 16 percent gives 43.2, written without
                    ' the sign prefix.
                    MonTaxCurrent = My_Formati(CDbl(Lineas_th(4)) * CDbl(Format(Tx, "00.00")) / 100, decTot, 0)
                    ' Field order: DataLoca, quantity, dv_code, dv_details, dv_iddeparta, line
                    ' net, discount percent, net unit, line net again, tax rate, tax amount, cost,
                    ' product type text, unit text, dv_idsupdep, each followed by "|" and the line
                    ' ending in a newline.
                    CadenasSql.Append(DataLoca & "| " & sistring & Lineas_th(0) & "|" & Lineas_th(1) & "|" & Lineas_th(2) & "|" & Lineas_th(8) _
                          & "|" & sistring & My_Formati(NetoMoPro, decTot, 1) & "|" & My_Formati(CostoDctoProd, decTot, 1) & "|" & sistring & My_Formati(NetoProd, decTot, 1) & "|" & sistring & My_Formati(NetoMoPro, decTot, 1) _
                          & "|" & My_Formati(Tx, decTot, 1) & "|" & My_Formati(MonTaxCurrent, decTot, 1) & "|" & sistring & My_Formati(Ncosto, decTot, 1) _
                          & "|" & Lineas_th(12) & "|" & Lineas_th(6) & "|" & Lineas_th(13) & "|" & vbNewLine)
                    intI += 1
                Next
            End If
            CN_Close(CoN)
            ' MyData is not local, so its rows are cleared after use; intI counts the appended
            ' lines, and a count of zero returns an empty string.
            MyData.Rows.Clear()
            If intI > 0 Then
                Return CadenasSql.ToString
            Else
                Return ""
            End If

        Catch ex As Exception
            CN_Close(CoN)
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Fills Lreports.dbh with one row per date found in Db1 and returns True, or False when a cell
    ''' cannot be converted; rows added before such a failure stay in the grid.
    ''' </summary>
    Friend Function Otr_ReportedeUtilidad(Nmoneda As String) As Boolean
        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.lblmor.Text = ""
        Lreports.dbh.Columns.Add(0, "Fecha")
        Lreports.dbh.Columns.Add(1, "Total Ventas Brutas " & Nmoneda)
        Lreports.dbh.Columns.Add(2, "Total Costos " & Nmoneda)
        Lreports.dbh.Columns.Add(3, "Total Impuestos " & Nmoneda)
        Lreports.dbh.Columns.Add(4, "Total Recargos " & Nmoneda)
        Lreports.dbh.Columns.Add(5, "Total Utilidad " & Nmoneda)
        Lreports.dbh.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The date column follows the month-first or day-first choice that EF_fechas makes for
        ' Main.LblFecaja.
        If EF_fechas(Main.LblFecaja.Text) Then
            Lreports.dbh.Columns(0).DefaultCellStyle.Format = "MM/dd/yyyy"
        Else
            Lreports.dbh.Columns(0).DefaultCellStyle.Format = "dd/MM/yyyy"
        End If
        Try
            Dim TotalVtaNeta As Double = 0 'ok
            Dim DevTotales As Double = 0 'ok
            Dim PromoTotal As Double = 0 'ok
            Dim CostoTotal As Double = 0
            Dim TotTaxSale As Double = 0 'ok
            Dim TotFreeReVal As Double = 0 'ok
            Dim intI As Integer
            Dim StrFechaAnt As String = ""
            Dim FechaDealer As String = ""
            Dim Aquivalida As Boolean
            ' Sorting on the date column keeps rows of one date adjacent, which the grouping below
            ' needs; a date that reappeared later would otherwise produce a second grid row.
            Db1.Sort(Db1.Columns(0), 0) 'Columna ,modo (asc:0 /desc:1)
            For intI = 0 To Db1.Rows.Count - 1
                Aquivalida = False
                If FechaDealer = "" Then
                    FechaDealer = Db1.Item(0, intI).Value
                End If
                ' Columns 11 to 15 are read for every row whatever its type, so a non-numeric cell
                ' there makes CDbl throw and the whole report return False.
                Dim TotMovimientos As Double = CDbl(Db1.Item(11, intI).Value) + CDbl(Db1.Item(12, intI).Value) + CDbl(Db1.Item(13, intI).Value) + CDbl(Db1.Item(14, intI).Value) + CDbl(Db1.Item(15, intI).Value)
                Dim TotCostos As Double = CDbl(Db1.Item(16, intI).Value) + CDbl(Db1.Item(17, intI).Value) 'Costo en Mov
                Dim UtilidadBruta As Double = Db1.Item(22, intI).Value
                Dim MonTax As Double = Db1.Item(18, intI).Value

                Dim AquivaliApunto As Boolean = False

                ' Look-ahead grouping: when the next row has the same date as FechaDealer the
                ' running sums stay open; when it differs, FechaDealer moves to that date and this
                ' row closes the group. The last row always closes its group. With dates A, A, B,
                ' the second row writes the A row and the third writes B.
                If Db1.Rows.Count - 1 > intI Then
                    StrFechaAnt = Db1.Item(0, intI + 1).Value
                    If FechaDealer = StrFechaAnt Then
                        AquivaliApunto = True
                    Else
                        AquivaliApunto = False
                        FechaDealer = StrFechaAnt
                    End If

                Else

                    StrFechaAnt = Db1.Item(0, intI).Value

                End If
                ' Invoices add sales, tax, cost and column 22; delivery notes add their column 8
                ' amount and tax; credit notes subtract absolute values, so the sign they are
                ' stored with does not matter. Other types add nothing but can still close a date.
                If Db1.Item(1, intI).Value = "FCT" Then
                    TotalVtaNeta += TotMovimientos
                    TotTaxSale += MonTax
                    CostoTotal += TotCostos
                    PromoTotal += UtilidadBruta
                End If

                If Db1.Item(1, intI).Value = "NTE" Then
                    TotFreeReVal += Db1.Item(8, intI).Value
                    TotTaxSale += MonTax
                End If

                If Db1.Item(1, intI).Value = "NCD" Then
                    DevTotales += Math.Abs(TotMovimientos)
                    TotTaxSale -= Math.Abs(MonTax)
                    CostoTotal -= Math.Abs(TotCostos)
                    PromoTotal -= Math.Abs(UtilidadBruta)
                End If

                If AquivaliApunto = False Then
                    Aquivalida = True
                End If

                If Aquivalida Then
                    ' Total_HR is invoices plus delivery notes minus credit notes, and the last
                    ' cell subtracts the day's tax: an invoice of 100 with tax 16 and a credit
                    ' note of 20 with tax 3.2 give 80 and 67.2. The sums then reset so the next
                    ' date starts from zero.
                    Dim Total_HR As Double = TotalVtaNeta + TotFreeReVal - DevTotales
                    Lreports.dbh.Rows.Add(Db1.Item(0, intI).Value, My_Formati(Total_HR, decTot, 1), My_Formati(TotTaxSale, decTot, 1), My_Formati(CostoTotal, decTot, 1), My_Formati(PromoTotal, decTot, 1), My_Formati(Total_HR - TotTaxSale, decTot, 1))
                    TotalVtaNeta = 0
                    TotFreeReVal = 0
                    DevTotales = 0
                    TotTaxSale = 0
                    CostoTotal = 0
                    PromoTotal = 0

                End If

            Next
            ' The footer reads the grid cells back, so it has to run after the loop.
            SumaReporteUtilidades(Nmoneda)
            Return True
        Catch ex As Exception
            Return False
        End Try


    End Function



    ''' <summary>
    ''' Sums the five value columns of the grid into the footer labels, skipping cells that
    ''' IsNumeric rejects; an empty grid exits before BorrarAqui and leaves the labels as they were.
    ''' </summary>
    Private Sub SumaReporteUtilidades(Nmoneda As String)
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim Row As Integer
        Dim Valores(6) As Double
        Lreports.BorrarAqui()
        For Row = 0 To Lreports.dbh.Rows.Count - 1
            If IsNumeric(Lreports.dbh.Item(1, Row).Value) Then Valores(0) += CDbl(Lreports.dbh.Item(1, Row).Value)
            If IsNumeric(Lreports.dbh.Item(2, Row).Value) Then Valores(1) += CDbl(Lreports.dbh.Item(2, Row).Value)
            If IsNumeric(Lreports.dbh.Item(3, Row).Value) Then Valores(2) += CDbl(Lreports.dbh.Item(3, Row).Value)
            If IsNumeric(Lreports.dbh.Item(4, Row).Value) Then Valores(3) += CDbl(Lreports.dbh.Item(4, Row).Value)
            If IsNumeric(Lreports.dbh.Item(5, Row).Value) Then Valores(4) += CDbl(Lreports.dbh.Item(5, Row).Value)
        Next

        Lreports.lbl1.Text = "Total Venta Brutas " & Nmoneda
        Lreports.lbl2.Text = "Total Costos " & Nmoneda
        Lreports.lbl3.Text = "Total Impuestos " & Nmoneda
        Lreports.lbl4.Text = "Total Recargos " & Nmoneda
        Lreports.lbl5.Text = "Total Utilidad " & Nmoneda
        Lreports.lblp1.Text = My_Formati(Valores(0), decTot, 1)
        Lreports.lblp2.Text = My_Formati(Valores(1), decTot, 1)
        Lreports.lblp3.Text = My_Formati(Valores(2), decTot, 1)
        Lreports.lblp4.Text = My_Formati(Valores(3), decTot, 1)
        Lreports.lblp5.Text = My_Formati(Valores(4), decTot, 1)

    End Sub

    ''' <summary>
    ''' Uses the same date grouping as the profit report, but keeps invoice sales, delivery-note
    ''' amounts, credit-note returns and COB amounts in separate columns; returns False on any
    ''' conversion failure.
    ''' </summary>
    Friend Function Otr_ReporteVentaseIngresos(Nmoneda As String) As Boolean
        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.lblmor.Text = ""
        Lreports.dbh.Columns.Add(0, "Fecha")
        Lreports.dbh.Columns.Add(1, "Ventas Brutas Facturas " & Nmoneda)
        Lreports.dbh.Columns.Add(2, "Ventas con Notas Entrega  " & Nmoneda)
        Lreports.dbh.Columns.Add(3, "Devoluciones Brutas N.Crédito " & Nmoneda)
        Lreports.dbh.Columns.Add(4, "Total Saldo de Ventas " & Nmoneda)
        Lreports.dbh.Columns.Add(5, "Otros Ingresos " & Nmoneda)
        Lreports.dbh.Columns.Add(6, "Total Saldo Venta + Ingresos " & Nmoneda)
        Lreports.dbh.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        If EF_fechas(Main.LblFecaja.Text) Then
            Lreports.dbh.Columns(0).DefaultCellStyle.Format = "MM/dd/yyyy"
        Else
            Lreports.dbh.Columns(0).DefaultCellStyle.Format = "dd/MM/yyyy"
        End If
        Try
            Dim TotalVtaNeta As Double = 0 'ok
            Dim DevTotales As Double = 0 'ok
            Dim PromoTotal As Double = 0 'ok
            Dim TotTaxSaleSurch As Double = 0 'Ok
            Dim intI As Integer
            Dim StrFechaAnt As String = ""
            Dim FechaDealer As String = ""
            Dim Aquivalida As Boolean
            Db1.Sort(Db1.Columns(0), 0) 'Columna ,modo (asc:0 /desc:1)
            For intI = 0 To Db1.Rows.Count - 1
                Aquivalida = False
                If FechaDealer = "" Then
                    FechaDealer = Db1.Item(0, intI).Value
                End If
                ' As in the profit report, columns 11 to 15 must be numeric on every row or the
                ' report returns False; for delivery notes and COB rows this sum is then replaced
                ' by the column 8 amount.
                Dim TotMovimientos As Double = CDbl(Db1.Item(11, intI).Value) + CDbl(Db1.Item(12, intI).Value) + CDbl(Db1.Item(13, intI).Value) + CDbl(Db1.Item(14, intI).Value) + CDbl(Db1.Item(15, intI).Value)
                Dim AquivaliApunto As Boolean = False
                If Db1.Rows.Count - 1 > intI Then
                    StrFechaAnt = Db1.Item(0, intI + 1).Value
                    If FechaDealer = StrFechaAnt Then
                        AquivaliApunto = True
                    Else
                        AquivaliApunto = False
                        FechaDealer = StrFechaAnt
                    End If

                Else
                    StrFechaAnt = Db1.Item(0, intI).Value

                End If
                If Db1.Item(1, intI).Value = "FCT" Then
                    TotalVtaNeta += TotMovimientos

                End If
                If Db1.Item(1, intI).Value = "NTE" Then
                    TotMovimientos = Db1.Item(8, intI).Value
                    PromoTotal += TotMovimientos

                End If
                ' Credit notes count by absolute value, so the sign they are stored with does not
                ' change the result.
                If Db1.Item(1, intI).Value = "NCD" Then
                    DevTotales += Math.Abs(TotMovimientos)
                End If
                If Db1.Item(1, intI).Value = "COB" Or Db1.Item(1, intI).Value = "COB" Then
                    TotMovimientos = Db1.Item(8, intI).Value
                    TotTaxSaleSurch += TotMovimientos

                End If

                If AquivaliApunto = False Then
                    Aquivalida = True
                End If

                If Aquivalida Then
                    ' Example for one date: invoices 500, delivery notes 100, credit notes 50 and
                    ' COB 30 give a sales balance of 550 and a final cell of 580.
                    Dim Total_HR As Double = TotalVtaNeta + PromoTotal - DevTotales
                    Lreports.dbh.Rows.Add(Db1.Item(0, intI).Value, My_Formati(TotalVtaNeta, decTot, 1), My_Formati(PromoTotal, decTot, 1), My_Formati(DevTotales, decTot, 1), My_Formati(Total_HR, decTot, 1), My_Formati(TotTaxSaleSurch, decTot, 1), My_Formati(TotTaxSaleSurch + Total_HR, decTot, 1))
                    TotalVtaNeta = 0
                    PromoTotal = 0
                    DevTotales = 0
                    TotTaxSaleSurch = 0

                End If

            Next
            SumaReporteVentasIngresos(Nmoneda)
            Return True
        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Footer for the sales and income report: sums the six value columns into six labels, skipping
    ''' non-numeric cells and leaving the labels unchanged when the grid has no rows.
    ''' </summary>
    Private Sub SumaReporteVentasIngresos(Nmoneda As String)
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim Row As Integer
        Dim Valores(7) As Double
        Lreports.BorrarAqui()
        For Row = 0 To Lreports.dbh.Rows.Count - 1
            If IsNumeric(Lreports.dbh.Item(1, Row).Value) Then Valores(0) += CDbl(Lreports.dbh.Item(1, Row).Value)
            If IsNumeric(Lreports.dbh.Item(2, Row).Value) Then Valores(1) += CDbl(Lreports.dbh.Item(2, Row).Value)
            If IsNumeric(Lreports.dbh.Item(3, Row).Value) Then Valores(2) += CDbl(Lreports.dbh.Item(3, Row).Value)
            If IsNumeric(Lreports.dbh.Item(4, Row).Value) Then Valores(3) += CDbl(Lreports.dbh.Item(4, Row).Value)
            If IsNumeric(Lreports.dbh.Item(5, Row).Value) Then Valores(4) += CDbl(Lreports.dbh.Item(5, Row).Value)
            If IsNumeric(Lreports.dbh.Item(6, Row).Value) Then Valores(5) += CDbl(Lreports.dbh.Item(6, Row).Value)
        Next
        Lreports.lbl1.Text = "Total Venta Facturas " & Nmoneda
        Lreports.lbl2.Text = "Total Venta N.Entrega " & Nmoneda
        Lreports.lbl3.Text = "Total Devoluciones " & Nmoneda
        Lreports.lbl4.Text = "Total Saldo Ventas " & Nmoneda
        Lreports.lbl5.Text = "Total Otros Ingresos " & Nmoneda
        Lreports.lbl6.Text = "Tot Saldo Ventas+Ingresos " & Nmoneda
        Lreports.lblp1.Text = My_Formati(Valores(0), decTot, 1)
        Lreports.lblp2.Text = My_Formati(Valores(1), decTot, 1)
        Lreports.lblp3.Text = My_Formati(Valores(2), decTot, 1)
        Lreports.lblp4.Text = My_Formati(Valores(3), decTot, 1)
        Lreports.lblp5.Text = My_Formati(Valores(4), decTot, 1)
        Lreports.lblp6.Text = My_Formati(Valores(5), decTot, 1)

    End Sub

End Class
