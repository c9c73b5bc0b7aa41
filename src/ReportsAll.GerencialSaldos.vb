' Builds a three-column management summary in the shared Lreports.dbh grid, with each amount shown
' in the Mone currency and converted into the Monex1 currency, and also loads a tab-separated
' own-consumption file into the same grid. Inf_PreparaGerenAdmiSaldos works out a date range, then
' fills three gray-headed sections in a fixed order: sales from the ventas table, inventory from
' iestainvent or from a same-day inventory report, and expenses from lista_gastos. Each section
' opens the connection with ConectaLe and fills the shared MyData, MyCommand and MyAdapter. It
' then closes CoN before the next section reuses them. The exchange rate found in the inventory
' section is also the fallback rate for expenses, so the sections can't be reordered freely.
' Rep_ConsumosPropios replaces the grid's columns and adds one row per matching file line.
Partial Public Class ReportsAll
#Region "Reportes indicadores, para revisión gerencial"
    ''' <summary>
    ''' Returns False only when idate isn't a date; after that it always returns True, and failures
    ''' appear as grid rows instead. An ntipo of 0 asks for the month around idate, while any other
    ''' value reports that single day and hides the inventory detail rows.
    ''' </summary>
    Public Function Inf_PreparaGerenAdmiSaldos(ByVal ntipo As Short, ByVal idate As String) As Boolean
        Inf_PreparaGerenAdmiSaldos = False
        If Not IsDate(idate) Then Exit Function
        Dim fini As Date = CDate(idate)
        Dim ffin As Date = fini

        ' For ntipo 0, fini and ffin are moved by Inicio_del_Mes and Fin_del_Mes, and the end is
        ' capped at the date in Main.LblFecaja so the range never runs past it; otherwise both
        ' stay equal to idate.
        If ntipo = 0 Then
            fini = Inicio_del_Mes(fini)
            ffin = Fin_del_Mes(fini)
            If ffin > CDate(Main.LblFecaja.Text) Then
                ffin = CDate(Main.LblFecaja.Text)
            End If
        End If
        ' The grid is rebuilt from scratch: column 0 holds the label, and columns 1 and 2 hold the
        ' amount in Mone and its Monex1 conversion, so every row added below supplies exactly
        ' three cells.
        Lreports.BorrarAqui()
        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.dbh.Columns.Add(0, "Descripción")
        Lreports.dbh.Columns.Add(1, "Total en " & Mone.ToString)
        Lreports.dbh.Columns.Add(2, "Total en " & Monex1.ToString)
        Lreports.dbh.Columns(0).Width = 300
        Lreports.dbh.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Rows.Clear()

        'VENTAS
        Lreports.dbh.Rows.Add("VENTAS", "", "")
        ' A section header is always the row just added, so RowCount - 1 is the index to color.
        ColorearUnaLinea(Lreports.dbh, Lreports.dbh.RowCount - 1, Color.LightGray)
        ' When ConectaLe fails, the sales section shows only its header and no message.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Try
                ' BETWEEN includes both ends of the range, so when fini equals ffin the query
                ' targets that single date.
                Dim fwhere As String = " fdate BETWEEN '" & FechaFormatedYMD(CStr(fini)) & "' and '" & FechaFormatedYMD(CStr(ffin)) & "'"
                MyData = New DataTable
                MyCommand.Connection = CoN
                MyCommand.CommandText = "select ftipo,fcondicion,fexento,fbase1,fbase2,fbase3,fbase4,fcobros,fameri from ventas where" & fwhere & " Order By fdate asc;"
                MyAdapter.SelectCommand = MyCommand
                MyAdapter.Fill(MyData)
                If MyData.Rows.Count > 0 Then

                    Dim dt_ventascontado As Double = 0.0
                    Dim dt_ventascredito As Double = 0.0
                    Dim dt_ventascontado_mon1 As Double = 0.0
                    Dim dt_ventascredito_mon1 As Double = 0.0
                    Dim r As Integer
                    For r = 0 To MyData.Rows.Count - 1
                        Dim ftipo = MyData.Rows(r)("ftipo").ToString
                        ' Only FCT, NCD and NDB rows count, and any other ftipo is skipped. The
                        ' row total is the exempt amount plus the four bases: for example, fexento
                        ' 10, fbase1 20, fbase2 30 and the others 0 give 60.
                        If ftipo = "FCT" Or ftipo = "NCD" Or ftipo = "NDB" Then
                            Dim fftax = CDbl(MyData.Rows(r)("fexento").ToString)
                            Dim ffbase1 = CDbl(MyData.Rows(r)("fbase1").ToString)
                            Dim ffbase2 = CDbl(MyData.Rows(r)("fbase2").ToString)
                            Dim ffbase3 = CDbl(MyData.Rows(r)("fbase3").ToString)
                            Dim ffbase4 = CDbl(MyData.Rows(r)("fbase4").ToString)
                            Dim ffbasemoney0 = CDbl(0)
                            ' fameri goes to PriceInDifMoneyDownS in the place where other calls
                            ' pass an exchange rate, so each sale converts at its own row's value.
                            Dim ffvuelto = CDbl(MyData.Rows(r)("fameri").ToString)
                            Dim total As Double = fftax + ffbase1 + ffbase2 + ffbase3 + ffbase4 + ffbasemoney0
                            ' Only an exact "CONTADO" counts as cash; any other condition,
                            ' including an empty one, is added to credit.
                            If MyData.Rows(r)("fcondicion").ToString = "CONTADO" Then
                                dt_ventascontado = dt_ventascontado + total
                                dt_ventascontado_mon1 = dt_ventascontado_mon1 + PriceInDifMoneyDownS(total, ffvuelto)
                            Else
                                dt_ventascredito = dt_ventascredito + total
                                dt_ventascredito_mon1 = dt_ventascredito_mon1 + PriceInDifMoneyDownS(total, ffvuelto)
                            End If

                        End If
                    Next
                    Lreports.dbh.Rows.Add("Ventas de Contado", My_Formati(dt_ventascontado, decTot, 1), My_Formati(dt_ventascontado_mon1, decTot, 1))
                    Lreports.dbh.Rows.Add("Ventas a Crédito", My_Formati(dt_ventascredito, decTot, 1), My_Formati(dt_ventascredito_mon1, decTot, 1))
                    ' Gross sales is the sum of the cash and credit totals in each currency, so
                    ' the three rows always agree.
                    Lreports.dbh.Rows.Add("Total Ventas Brutas", My_Formati(dt_ventascredito + dt_ventascontado, decTot, 1), My_Formati(dt_ventascredito_mon1 + dt_ventascontado_mon1, decTot, 1))
                Else
                    Lreports.dbh.Rows.Add("No hay ventas registradas en la fecha", "", "")
                End If
                ' CN_Close runs in both the success and the error branch, so the shared CoN is
                ' closed before the inventory section reopens it.
                CN_Close(CoN)
            Catch ex As Exception
                CN_Close(CoN)
                ' The error text becomes a grid row and the report goes on to the next section.
                Lreports.dbh.Rows.Add("Error al leer las ventas: " & ex.Message, "", "")
            End Try
        End If

        'INVENTARIOS
        Dim finventary As Boolean = False
        Lreports.dbh.Rows.Add("INVENTARIOS", "", "")
        ColorearUnaLinea(Lreports.dbh, Lreports.dbh.RowCount - 1, Color.LightGray)

        Dim itarinv As Double = 0.0
        Dim itarinv_qty As Double = 0.0

        Dim ifinalinv As Double = 0.0
        Dim ifinalinv_qty As Double = 0.0

        Dim iininv As Double = 0.0
        Dim iininv_qty As Double = 0.0

        Dim ioutvinv As Double = 0.0
        Dim ioutvinv_qty As Double = 0.0

        Dim ioutajinv As Double = 0.0
        Dim ioutajinv_qty As Double = 0.0

        Dim iinprodinv As Double = 0.0
        Dim iinprodinv_qty As Double = 0.0

        Dim ioutprodinv As Double = 0.0
        Dim ioutprodinv_qty As Double = 0.0

        Dim isendsuc As Double = 0.0
        Dim isendsuc_qty As Double = 0.0

        ' Default Monex1 rate, kept when no iestainvent row is read; it then also converts the
        ' fallback inventory figures and any expense without its own rate.
        Dim itasacambio As Double = DevMonedaValorcambioDeCobroDBL(Monex1.ToString)
        finventary = False
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            MyData = New DataTable
            MyCommand.Connection = CoN
            Dim fwhere As String = " idate BETWEEN '" & FechaFormatedYMD(CStr(fini)) & "' and '" & FechaFormatedYMD(CStr(ffin)) & "'"
            ' The loop below depends on this descending order; an ascending order would take the
            ' initial inventory from the newest row and everything else from the oldest.
            MyCommand.CommandText = "select * from iestainvent where" & fwhere & " Order By idate Desc;"
            Try
                MyAdapter.SelectCommand = MyCommand
                MyAdapter.Fill(MyData)
                If MyData.Rows.Count > 0 Then
                    Dim r As Integer = 0
                    ' Rows come newest first. The initial inventory is overwritten on each row, so
                    ' it is left from the last row read, the earliest date in the range. Each row
                    ' holds the movements of the month so far, so the final inventory and the
                    ' movements come from the first row, the newest date. The earliest row's
                    ' exchange rate replaces the default rate.
                    For r = 0 To MyData.Rows.Count - 1
                        itasacambio = CDbl(MyData.Rows(r)("itasacambio").ToString)
                        itarinv = CDbl(MyData.Rows(r)("istarinv").ToString)
                        itarinv_qty = CDbl(MyData.Rows(r)("istarinv_qty").ToString)

                        If r = 0 Then ifinalinv = CDbl(MyData.Rows(r)("ifinalinv").ToString)
                        If r = 0 Then ifinalinv_qty = CDbl(MyData.Rows(r)("ifinalinv_qty").ToString)

                        If r = 0 Then iininv = CDbl(MyData.Rows(r)("iininv").ToString)
                        If r = 0 Then iininv_qty = CDbl(MyData.Rows(r)("iininv_qty").ToString)

                        If r = 0 Then ioutvinv = CDbl(MyData.Rows(r)("ioutvinv").ToString)
                        If r = 0 Then ioutvinv_qty = CDbl(MyData.Rows(r)("ioutvinv_qty").ToString)

                        If r = 0 Then ioutajinv = CDbl(MyData.Rows(r)("ioutajinv").ToString)
                        If r = 0 Then ioutajinv_qty = CDbl(MyData.Rows(r)("ioutajinv_qty").ToString)

                        If r = 0 Then iinprodinv = CDbl(MyData.Rows(r)("iinprodinv").ToString)
                        If r = 0 Then iinprodinv_qty = CDbl(MyData.Rows(r)("iinprodinv_qty").ToString)

                        If r = 0 Then ioutprodinv = CDbl(MyData.Rows(r)("ioutprodinv").ToString)
                        If r = 0 Then ioutprodinv_qty = CDbl(MyData.Rows(r)("ioutprodinv_qty").ToString)

                        If r = 0 Then isendsuc = CDbl(MyData.Rows(r)("isendsuc").ToString)
                        If r = 0 Then isendsuc_qty = CDbl(MyData.Rows(r)("isendsuc_qty").ToString)
                    Next
                    ' Set only after the whole loop succeeds, so an exception partway leaves
                    ' finventary False and leads to the fallback below, even if some values were
                    ' already overwritten.
                    finventary = True
                End If

                CN_Close(CoN)
            Catch ex As Exception
                ' Errors here add no row of their own; finventary stays False, and the fallback or
                ' the "not found" row covers the gap.
                CN_Close(CoN)
            End Try
        End If

        If finventary = False Then
            ' The fallback applies only when fini equals the Main.LblFecaja date;
            ' ReportedeInventarios is expected to leave its answer in DFactureAnswerSTR as
            ' pipe-separated fields.
            If CDate(fini) = CDate(Main.LblFecaja.Text) Then
                ReportedeInventarios("Itempo", True)
                If DFactureAnswerSTR.ToString <> "" Then
                    Dim sc = Split(DFactureAnswerSTR.ToString, "|")
                    ' UBound > 15 requires at least 17 fields, though only sc(0) to sc(15) are
                    ' read, as value and quantity pairs in the same order as the iestainvent
                    ' columns; each string converts implicitly to Double.
                    If UBound(sc) > 15 Then
                        itarinv = sc(0)
                        itarinv_qty = sc(1)

                        ifinalinv = sc(2)
                        ifinalinv_qty = sc(3)

                        iininv = sc(4)
                        iininv_qty = sc(5)

                        ioutvinv = sc(6)
                        ioutvinv_qty = sc(7)

                        ioutajinv = sc(8)
                        ioutajinv_qty = sc(9)

                        iinprodinv = sc(10)
                        iinprodinv_qty = sc(11)

                        ioutprodinv = sc(12)
                        ioutprodinv_qty = sc(13)

                        isendsuc = sc(14)
                        isendsuc_qty = sc(15)
                        finventary = True
                    End If
                    ' DFactureAnswerSTR is emptied after use so a later call doesn't read a stale
                    ' answer.
                    DFactureAnswerSTR.Length = 0
                End If
            End If
        End If
        If finventary = True Then
            ' Every amount below converts with the single itasacambio, which is either the
            ' earliest row's rate or the default.
            Dim sValue As Double = itarinv
            Dim sValuemon1 = PriceInDifMoneyDownS(sValue, itasacambio)
            ' With any ntipo other than 0, only the final inventory row appears; the initial and
            ' movement rows belong to the monthly view.
            If ntipo = 0 Then
                Lreports.dbh.Rows.Add("Costo de Inventario Inicial", My_Formati(sValue, decTot, 1), My_Formati(sValuemon1, decTot, 1))
            End If

            sValue = iininv
            ' Movement rows with a zero or negative value are left out, so a month without
            ' purchases shows no purchase row.
            If sValue > 0 Then
                sValuemon1 = PriceInDifMoneyDownS(sValue, itasacambio)
                If ntipo = 0 Then
                    Lreports.dbh.Rows.Add("Costo de Ingresos por Compras y Ajustes", My_Formati(sValue, decTot, 1), My_Formati(sValuemon1, decTot, 1))
                End If
            End If

            sValue = ioutvinv
            If sValue > 0 Then
                sValuemon1 = PriceInDifMoneyDownS(sValue, itasacambio)
                If ntipo = 0 Then
                    Lreports.dbh.Rows.Add("Costo de Salidas por Ventas", My_Formati(sValue, decTot, 1), My_Formati(sValuemon1, decTot, 1))
                End If
            End If

            sValue = ioutajinv
            If sValue > 0 Then
                sValuemon1 = PriceInDifMoneyDownS(sValue, itasacambio)
                If ntipo = 0 Then
                    Lreports.dbh.Rows.Add("Costo de Salidas por Ajustes", My_Formati(sValue, decTot, 1), My_Formati(sValuemon1, decTot, 1))
                End If
            End If

            sValue = ioutprodinv
            If sValue > 0 Then
                sValuemon1 = PriceInDifMoneyDownS(sValue, itasacambio)
                If ntipo = 0 Then
                    Lreports.dbh.Rows.Add("Costo de Salidas por Producción", My_Formati(sValue, decTot, 1), My_Formati(sValuemon1, decTot, 1))
                End If
            End If

            sValue = isendsuc
            If sValue > 0 Then
                sValuemon1 = PriceInDifMoneyDownS(sValue, itasacambio)
                If ntipo = 0 Then
                    Lreports.dbh.Rows.Add("Costo de Salidas por Envíos a Sucursales", My_Formati(sValue, decTot, 1), My_Formati(sValuemon1, decTot, 1))
                End If
            End If

            ' Once inventory data was found, the final inventory row is always shown, even when it
            ' is zero.
            sValue = ifinalinv
            sValuemon1 = PriceInDifMoneyDownS(sValue, itasacambio)
            Lreports.dbh.Rows.Add("Costo de Inventario Final", My_Formati(sValue, decTot, 1), My_Formati(sValuemon1, decTot, 1))
        Else
            Lreports.dbh.Rows.Add("No encontrado el reporte de inventarios", "", "")
        End If

        'GASTOS
        Dim fgastos As Boolean = False
        Lreports.dbh.Rows.Add("GASTOS", "", "")
        ColorearUnaLinea(Lreports.dbh, Lreports.dbh.RowCount - 1, Color.LightGray)

        fgastos = False
        ' A failed connection leaves fgastos False, so the section reports no expenses rather than
        ' an error.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            MyData = New DataTable
            MyCommand.Connection = CoN
            Dim fwhere As String = " gfecha BETWEEN '" & FechaFormatedYMD(CStr(fini)) & "' and '" & FechaFormatedYMD(CStr(ffin)) & "'"
            MyCommand.CommandText = "select * from lista_gastos where" & fwhere
            Try
                MyAdapter.SelectCommand = MyCommand
                MyAdapter.Fill(MyData)
                If MyData.Rows.Count > 0 Then
                    Dim r As Integer = 0
                    Dim g_ta As Double
                    Dim g_monto As Double = 0.0
                    Dim g_monto1 As Double = 0.0
                    For r = 0 To MyData.Rows.Count - 1
                        g_ta = CDbl(MyData.Rows(r)("gtasacambio").ToString)
                        Dim g_fila As Double = CDbl(MyData.Rows(r)("gbtotal").ToString)
                        g_monto = g_monto + g_fila
                        ' Each expense converts at its own gtasacambio, and a zero rate falls back
                        ' to itasacambio: for example, gbtotal 100 with gtasacambio 0 converts at
                        ' the inventory or default rate.
                        If g_ta = 0 Then g_ta = itasacambio
                        g_monto1 = g_monto1 + PriceInDifMoneyDownS(g_fila, g_ta)
                    Next
                    Lreports.dbh.Rows.Add("Total de gastos registrados", My_Formati(g_monto, decTot, 1), My_Formati(g_monto1, decTot, 1))
                    fgastos = True
                End If

                CN_Close(CoN)
            Catch ex As Exception
                CN_Close(CoN)
                Lreports.dbh.Rows.Add("Error al leer los gastos: " & ex.Message, "", "")
                ' Setting fgastos here keeps the "no expenses" row from being added under the
                ' error row.
                fgastos = True
            End Try
        End If
        If fgastos = False Then
            Lreports.dbh.Rows.Add("No hay gastos registrados en la fecha", "", "")
        End If

        Return True
    End Function
#End Region
#Region "Consumos propios"
    ''' <summary>
    ''' Lists the lines of the own-consumption file chosen by nfile, keeping only lines for
    ''' fechaexacta when it isn't empty. Returns True only if the grid ends with rows; a missing
    ''' file returns False and leaves the grid untouched.
    ''' </summary>
    Friend Function Rep_ConsumosPropios(ByVal nfile As String, ByVal fechaexacta As String) As Boolean
        Dim DirResultado As String = RutaMain.ToString & EmpFolder & "Data\RCPi-CPP" & nfile & ".Res"
        If Not My.Computer.FileSystem.FileExists(DirResultado) Then
            Return False
        End If
        Dim linea As System.Text.StringBuilder = New System.Text.StringBuilder
        Try
            Lreports.lblmor.Text = ""
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Fecha")
            Lreports.dbh.Columns.Add(1, "Hora")
            Lreports.dbh.Columns.Add(2, "Cantidad")
            Lreports.dbh.Columns.Add(3, "Código")
            Lreports.dbh.Columns.Add(4, "Descripción")
            Lreports.dbh.Columns.Add(5, "Precio " & Mone.ToString)
            Lreports.dbh.Columns.Add(6, "Sub Total " & Mone.ToString)
            Lreports.dbh.Columns.Add(7, IVApais.ToString)
            Lreports.dbh.Columns.Add(8, "Tipo")
            Lreports.dbh.Columns.Add(9, "Departemento")
            Lreports.dbh.Columns.Add(10, "Denomina")
            Lreports.dbh.Columns.Add(11, "Beneficiario")
            Lreports.dbh.Columns.Add(12, "Motivo-Detalle")
            Lreports.dbh.Columns.Add(13, "Lugar")
            Lreports.dbh.Columns.Add(14, "Cuenta")
            Lreports.dbh.Columns.Add(15, "Usuario")
            Lreports.dbh.Columns.Add(16, "Equipo")

            ' File number 1 is fixed, and it is closed both after the loop and in the Catch, so a
            ' failed line doesn't leave it open.
            FileOpen(1, DirResultado, OpenMode.Input, OpenAccess.Default)
            Do While Not EOF(1)
                Dim sc(20) As String
                linea.Length = 0
                linea.Append(LineInput(1))
                ' The appended tab means a line with 16 fields still yields sc(16), as an empty
                ' Equipo cell. The Split result replaces the 21-slot array, so a line with fewer
                ' fields, or a non-numeric price or subtotal, raises an exception that ends the
                ' load and returns False.
                sc = Split(linea.ToString & vbTab, vbTab)
                Dim Fpasa As Boolean = True
                ' The filter compares sc(0) to fechaexacta as plain text, so both must be written
                ' the same way to match.
                If fechaexacta <> "" Then
                    If fechaexacta <> sc(0) Then
                        Fpasa = False
                    End If
                End If
                If Fpasa = True Then
                    Lreports.dbh.Rows.Add(sc(0), sc(1), sc(2), sc(3), sc(4), My_Formati(CDbl(sc(5)), decTot, 1), My_Formati(CDbl(sc(6)), decTot, 1), sc(7), sc(8), sc(9), sc(10), sc(11), sc(12), sc(13), sc(14), sc(15), sc(16))
                End If
            Loop
            FileClose(1)
            ' SumaConsPropios runs after all rows are loaded, and before the row count decides the
            ' result.
            SumaConsPropios()
            If Lreports.dbh.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            FileClose(1)
            Return False
        End Try
    End Function
#End Region

End Class
