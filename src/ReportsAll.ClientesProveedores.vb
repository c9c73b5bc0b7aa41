' Builds four reports into the shared Lreports.dbh grid: product sales totals for a date range,
' open customer receivables, a customer balance list, and open supplier payables. Each function
' connects with ConectaLe and returns False at once if that fails. It then runs a query through
' the shared MyCommand and MyAdapter into a fresh MyData table, rebuilds the grid's columns and
' rows from that table, and calls CN_Close(CoN) on both the normal and the exception path. The
' result is True only when the grid ends up holding rows.
Partial Public Class ReportsAll

    Friend Function Inf_ProductSealedEstruturated(ByVal fecha1 As String, ByVal fecha2 As String) As Boolean

        ' Without an open CoN the command below has no connection, so the function stops here and
        ' leaves the grid as it was.
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then Return False

        Dim MyWhere1 As String
        MyWhere1 = "dv.dv_dateseals BETWEEN @fechaIni and @fechaFin and dv.dv_cce IN(0,2,3)" 'cce: 0 Es un producto que se le dio salida por venta se suma la cantidad, 1 es un producto que no se le dio salida (es un servicio o comanda) no se suma la cantidad, 2 Es una salida de itemes para Produccion, 3 Es una venta por empaquetado final de un producto en produccion

        ' The dates are passed as parameters after FechaFormatedYMD reformats them, so the range
        ' is inclusive at both ends through BETWEEN.
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@fechaIni", FechaFormatedYMD(fecha1))
        MyCommand.Parameters.AddWithValue("@fechaFin", FechaFormatedYMD(fecha2))

        ' The price per line includes tax only when dv_taxvalue > 0, for example priceunit 10 with
        ' tax 16 gives 10 + 10*16/100 = 11.6. With dv_qty 3 the line adds 34.8 to the total. The
        ' unit price is the average of these taxed prices over the grouped lines. The LEFT JOINs
        ' keep sales that have no department (ltipolinea 0) or sub-department (ltipolinea 1),
        ' returning nulls for those columns.
        MyCommand.CommandText = "SELECT dv.dv_code AS Codigo,dv.dv_details AS Descripcion,
    SUM(dv.dv_qty) AS SalidasQTY,
    AVG(CASE WHEN dv.dv_taxvalue > 0 THEN dv.dv_priceunit + (dv.dv_priceunit * dv.dv_taxvalue / 100) ELSE dv.dv_priceunit END) AS PrecioVentamasiva,
    SUM((CASE WHEN dv.dv_taxvalue > 0 THEN dv.dv_priceunit + (dv.dv_priceunit * dv.dv_taxvalue / 100) ELSE dv.dv_priceunit END) * dv.dv_qty) AS TotalVentamasiva,
    dpto.lcodigo AS IDDepartamento,
    dpto.llinea AS Departamento,
    subdpto.lcodigo AS IDSubDpto,
    subdpto.llinea AS SubDpto,
    dv.dv_utcode AS CodigoInterno From docventas AS dv
LEFT JOIN mlinea AS dpto ON dv.dv_iddeparta = dpto.lcodigo AND dpto.ltipolinea = 0
LEFT JOIN mlinea AS subdpto ON dv.dv_idsupdep = subdpto.lcodigo AND subdpto.ltipolinea = 1
WHERE " & MyWhere1 & " GROUP BY
    dv.dv_code,
    dv.dv_details,
    dpto.lcodigo,
    dpto.llinea,
    subdpto.lcodigo,
    subdpto.llinea,
    dv.dv_utcode"

        Dim totQTY As Double = 0
        Dim totval As Double = 0

        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            ' The grid is emptied before the row check, so an empty result shows an empty grid
            ' instead of the previous report.
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            If MyData.Rows.Count > 0 Then
                With Lreports.dbh
                    .Columns.Clear()
                    .Columns.Add(0, "Codigo Empresa")
                    .Columns.Add(1, "Codigo")
                    .Columns.Add(2, "Descripción")
                    .Columns.Add(3, "Salidas QTY")
                    .Columns.Add(4, "Precio Venta con " & IVApais.ToString)
                    .Columns.Add(5, "Total Venta con " & IVApais.ToString)
                    .Columns.Add(6, "ID Dpto")
                    .Columns.Add(7, "Departamento")
                    .Columns.Add(8, "ID Sub-Dpto.")
                    .Columns.Add(9, "Sub-Dpto.")
                    .Columns.Add(10, "Código Interno")
                    .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Rows.Clear()
                    .Columns(2).Width = 250
                    For ee As Integer = 0 To MyData.Rows.Count - 1
                        ' A null department or sub-department id from the LEFT JOIN arrives as an
                        ' empty string, and Val turns it into 0.
                        Dim MyIdDepartamento As Integer = Val(MyData.Rows(ee).Item("IDDepartamento").ToString())
                        Dim MyDepartamento As String = MyData.Rows(ee).Item("Departamento").ToString()
                        Dim MyIdSubDepartamento As Integer = Val(MyData.Rows(ee).Item("IDSubDpto").ToString())
                        Dim MySubDepartamento As String = MyData.Rows(ee).Item("SubDpto").ToString()
                        Dim MyCodeInter As String = MyData.Rows(ee).Item("CodigoInterno").ToString()

                        ' Quantities are formatted to 3 decimals and money to decTot decimals,
                        ' then passed through PrepararMontosDBLparaDB before being shown.
                        Dim QtyOutx As String = PrepararMontosDBLparaDB(My_Formati(MyData.Rows(ee).Item("SalidasQTY").ToString, 3, 0))
                        Dim PriceOutUnx As String = PrepararMontosDBLparaDB(My_Formati(MyData.Rows(ee).Item("PrecioVentamasiva").ToString, decTot, 0))
                        Dim PriceOutTotx As String = PrepararMontosDBLparaDB(My_Formati(MyData.Rows(ee).Item("TotalVentamasiva").ToString, decTot, 0))
                        ' Commas are stripped from the description before it is placed in its
                        ' cell.
                        .Rows.Add(CodigoEmpresaX, MyData.Rows(ee).Item("Codigo").ToString, MyData.Rows(ee).Item("Descripcion").ToString.Replace(",", ""), QtyOutx, PriceOutUnx, PriceOutTotx, MyIdDepartamento, MyDepartamento, MyIdSubDepartamento, MySubDepartamento, MyCodeInter)
                        ' The running totals add the already formatted strings, so they sum the
                        ' rounded values shown in the grid rather than the raw query values.
                        totQTY += QtyOutx
                        totval += PriceOutTotx
                    Next
                End With
            End If


            CN_Close(CoN)
            ' BorrarAqui runs before the summary labels are written, and the labels are then
            ' filled even when no rows were found.
            Lreports.BorrarAqui()

            Lreports.lbl1.Text = "Productos Encontrados"
            Lreports.lblp1.Text = Lreports.dbh.Rows.Count
            Lreports.lbl3.Text = "Total Cantidades"
            Lreports.lblp3.Text = My_Formati(totQTY, 3, 1)
            Lreports.lbl5.Text = "Total Vendido " & Mone.ToString
            Lreports.lblp5.Text = My_Formati(totval, decTot, 1)

            If Lreports.dbh.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try

    End Function

    Public Function Rep_ClientesCtasPorCobrar_List(ByVal todos As Integer) As Boolean

        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then Return False

        MyData = New DataTable
        MyCommand.Connection = CoN

        Dim IntruX As String = "select ljdoc,ljfecha,ljfechavence,ljotros,ljdebe,ljTototr1 from lugarprod"
        Dim w As String = ""
        If todos = 0 Then
            w = "  where ljclave='FCT' or ljclave='NDB' or ljclave='NTE' order by ljfechavence asc;"
        ElseIf todos = 1 Then
            w = "  where ljclave='FCT' or ljclave='NDB' or ljclave='NTE' order by ljfechavence asc;"
        End If

        Try
            MyCommand.CommandText = IntruX & w
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)

            With Lreports.dbh
                .Columns.Clear()
                .Rows.Clear()

                .Columns.Add(0, "Vencimiento")
                .Columns.Add(1, "Emisión")
                .Columns.Add(2, "Cliente")
                .Columns.Add(3, "Deuda " & Mone.ToString)
                .Columns.Add(4, "Documento")
                .Columns.Add(5, "Total en " & Monex1.ToString)
                .Columns.Add(6, "Tasa de Cambio " & Mone.ToString)
                .Columns.Add(7, "Status")
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                For ee As Integer = 0 To MyData.Rows.Count - 1

                    Dim mOKaddX As Boolean = True

                    ' In overdue mode a row is added only when its due date, reformatted by
                    ' FechaFormatedCustomFromYMD, parses as a date and is earlier than the cash
                    ' date in Main.LblFecaja. Rows whose date does not parse are dropped.
                    If todos = 1 Then
                        mOKaddX = False
                        Dim fechaP As String = FechaFormatedCustomFromYMD(MyData.Rows(ee).Item("ljfechavence").ToString)
                        If IsDate(fechaP) Then
                            If CDate(fechaP) < CDate(eformatTime(Main.LblFecaja.Text)) Then
                                mOKaddX = True
                            End If
                        End If
                    End If

                    Dim Elstatus As String = "A Tiempo"
                    If CDate(Main.LblFecaja.Text) > CDate(MyData.Rows(ee).Item("ljfechavence").ToString) Then
                        Elstatus = "Vencida"
                    End If

                    Dim TotDebe As Double = Reemplazardecimales(MyData.Rows(ee).Item("ljdebe").ToString)
                    Dim TotdolNQTY As Double = Reemplazardecimales(MyData.Rows(ee).Item("ljTototr1").ToString)
                    Dim TotalDeudaEnDOLARNOMINAL As Double = TotDebe

                    ' ljTototr1 is shown as the exchange rate, and the debt is divided by it. For
                    ' example, ljdebe 1000 with ljTototr1 40 gives 25. A rate of zero or below
                    ' yields 0 instead of dividing.
                    If TotdolNQTY > 0 Then
                        TotalDeudaEnDOLARNOMINAL = My_Formati(TotDebe / TotdolNQTY, decTot, 0)
                    Else
                        TotalDeudaEnDOLARNOMINAL = 0
                    End If

                    If mOKaddX Then
                        .Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(ee).Item("ljfechavence").ToString), FechaFormatedCustomFromYMD(MyData.Rows(ee).Item("ljfecha").ToString), MyData.Rows(ee).Item("ljotros").ToString, My_Formati(TotDebe, decTot, 1), MyData.Rows(ee).Item("ljdoc").ToString, My_Formati(TotalDeudaEnDOLARNOMINAL, decTot, 1), My_Formati(TotdolNQTY, decTot, 1), Elstatus)
                    End If

                Next
            End With
            CN_Close(CoN)
            If Lreports.dbh.Rows.Count > 0 Then Return True Else Return False
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try

    End Function

    Public Function Rep_ClientesAll_List(ByVal todos As Integer) As Boolean

        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then Return False

        MyData = New DataTable
        MyCommand.Connection = CoN

        Dim WhereSQL As String = ""

        ' Because the filters in modes 1 and 3 test columns of the LEFT JOINed debt table,
        ' customers with no matching debt row are excluded in those modes.
        If todos = 1 Then
            WhereSQL = "WHERE round(d.ltotaldeuda,2) > round(d.ltotalpagado,2)  AND d.lidtipodeuda = 0 AND d.lstatus = 0"
        ElseIf todos = 2 Then
            WhereSQL = "WHERE (c.ciafavor + c.ciafavor1 + c.ciafavor2) > 0"
        ElseIf todos = 3 Then
            WhereSQL = "WHERE round(d.ltotaldeuda,2) > round(d.ltotalpagado,2)  AND d.lidtipodeuda = 0 AND d.lstatus = 0 and (c.ciafavor + c.ciafavor1 + c.ciafavor2) > 0"
        End If

        ' Each debt row contributes ltotaldeuda - ltotalpagado only when the debt, rounded to 2
        ' decimals, exceeds the amount paid. Paid-up or overpaid rows add 0.
        Dim IntruX As String = "SELECT c.cid,c.crif,c.cnombre,c.cdireccion,c.ctelefono,SUM(CASE WHEN round(d.ltotaldeuda,2) > round(d.ltotalpagado,2) THEN d.ltotaldeuda - d.ltotalpagado ELSE 0 END) AS totaldeuda,
    c.ciafavor,c.ciafavor1,c.ciafavor2,c.cigrupo FROM clientes AS c LEFT JOIN deudacustomerlist AS d ON c.cid = d.lidcliente " & WhereSQL & " GROUP BY c.cid,c.crif,c.cnombre,c.cdireccion,c.ctelefono,c.ciafavor,c.ciafavor1,c.ciafavor2,c.cigrupo"
        Dim result = False
        Try
            MyCommand.CommandText = IntruX
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)

            ' When the query returns no rows, the grid is not cleared and the function returns
            ' False.
            If MyData.Rows.Count > 0 Then
                With Lreports.dbh
                    .Columns.Clear()
                    .Rows.Clear()

                    .Columns.Add(0, "Código")
                    .Columns.Add(1, "Nombre de Cliente")
                    .Columns.Add(2, IDpais.ToString)
                    .Columns.Add(3, "Teléfono")
                    .Columns.Add(4, "Dirección")
                    .Columns.Add(5, "Saldo a Favor " & DevMonedaSTR(CuentasEnDivisasShort))
                    .Columns.Add(6, "Deuda " & DevMonedaSTR(CuentasEnDivisasShort))
                    .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    For ee As Integer = 0 To MyData.Rows.Count - 1

                        Dim fa As Double = MyData.Rows(ee).Item("ciafavor").ToString
                        Dim fa2 As Double = MyData.Rows(ee).Item("ciafavor1").ToString
                        Dim fa3 As Double = MyData.Rows(ee).Item("ciafavor2").ToString
                        ' The credit in ciafavor is added as it stands. ciafavor1 and ciafavor2
                        ' are each passed through PriceInDifMoneyUPS with the collection rate of
                        ' Monex1 and Monex2 respectively.
                        Dim totfa As Double = fa + PriceInDifMoneyUPS(fa2, DevMonedaValorcambioDeCobroDBL(Monex1.ToString)) + PriceInDifMoneyUPS(fa3, DevMonedaValorcambioDeCobroDBL(Monex2.ToString))
                        Dim totdeuda As Double = MyData.Rows(ee).Item("totaldeuda").ToString
                        ' When CuentasEnDivisasShort is positive, a positive total credit is
                        ' converted back with the Monex1 rate. This matches the column headers,
                        ' which use DevMonedaSTR(CuentasEnDivisasShort).
                        If CuentasEnDivisasShort > 0 And totfa > 0 Then
                            totfa = PriceInDifMoneyDownS(totfa, DevMonedaValorcambioDeCobroDBL(Monex1.ToString))
                        End If
                        .Rows.Add(MyData.Rows(ee).Item("cid").ToString, MyData.Rows(ee).Item("cnombre").ToString, MyData.Rows(ee).Item("crif").ToString, MyData.Rows(ee).Item("ctelefono").ToString, MyData.Rows(ee).Item("cdireccion").ToString, My_Formati(totfa, decTot, 1), My_Formati(totdeuda, decTot, 1))
                    Next

                    If .Rows.Count > 0 Then
                        result = True
                    End If
                    ' SumaRepClientesAll runs after all rows are added and only when the query
                    ' returned rows.
                    SumaRepClientesAll()
                End With
            End If
            CN_Close(CoN)
            Return result
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function

    Public Function Rep_ProveedoresCtasPorPagar_list(ByVal todos As Integer) As Boolean

        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then Return False

        MyData = New DataTable
        MyCommand.Connection = CoN

        Dim IntruX As String = "select buy_numerof, buy_fecha, buy_fechavence, buy_provnombre, buy_otrsaldoajustado, buy_pagado from lista_compras"
        Dim w As String = ""
        If todos = 0 Then
            w = "  where buy_pagado < buy_otrsaldoajustado and Buy_conforma=1 and buy_doc<>1 order by buy_fecha Desc;"
        ElseIf todos = 1 Then
            w = "  where buy_pagado < buy_otrsaldoajustado and Buy_conforma=1 and buy_doc<>1 order by buy_fecha Desc;"
        End If

        Try
            MyCommand.CommandText = IntruX & w
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)


            With Lreports.dbh
                .Columns.Clear()
                .Rows.Clear()

                .Columns.Add(0, "Vencimiento")
                .Columns.Add(1, "Emisión")
                .Columns.Add(2, "Cliente")
                .Columns.Add(3, "Deuda " & Mone.ToString)
                .Columns.Add(4, "Documento")
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                For ee As Integer = 0 To MyData.Rows.Count - 1

                    Dim mOKaddX As Boolean = True

                    If todos = 1 Then
                        mOKaddX = False
                        Dim fechaP As String = FechaFormatedCustomFromYMD(MyData.Rows(ee).Item("buy_fechavence").ToString)
                        If IsDate(fechaP) Then
                            If CDate(fechaP) < CDate(eformatTime(Main.LblFecaja.Text)) Then
                                mOKaddX = True
                            End If
                        End If
                    End If
                    ' The adjusted balance and the paid amount are each rounded to decTot decimals
                    ' before subtracting. For example, 500 minus 200 gives a debt of 300.
                    Dim montoX As Double = My_Formati(Reemplazardecimales(MyData.Rows(ee).Item("buy_otrsaldoajustado").ToString), decTot, 0)
                    Dim montoX2 As Double

                    ' A paid value that is not numeric is treated as fully paid, so the debt for
                    ' that row becomes 0.
                    If IsNumeric(Reemplazardecimales(MyData.Rows(ee).Item("Buy_pagado").ToString)) Then
                        montoX2 = My_Formati(Reemplazardecimales(MyData.Rows(ee).Item("Buy_pagado").ToString), decTot, 0)
                    Else
                        montoX2 = montoX
                    End If

                    Dim DeudaX As Double = My_Formati(montoX - montoX2, decTot, 0)

                    ' Rows rejected by the overdue filter are still computed but not added, so the
                    ' row count reflects only the rows shown.
                    If mOKaddX Then
                        .Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(ee).Item("buy_fechavence").ToString), FechaFormatedCustomFromYMD(MyData.Rows(ee).Item("buy_fecha").ToString), MyData.Rows(ee).Item("buy_provnombre").ToString, My_Formati(DeudaX, decTot, 1), MyData.Rows(ee).Item("buy_numerof").ToString)
                    End If
                Next
            End With
            CN_Close(CoN)
            If Lreports.dbh.Rows.Count > 0 Then Return True Else Return False
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
End Class
