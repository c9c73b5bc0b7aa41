' Builds two sales reports in the shared grid Lreports.dbh from the ventas and docventas tables.
' Rep_ReportedeProductosAndServicesVendidosInDoc lists every sold line, one row each, with
' discounts and tax worked out; Inf_ProductosMasVendidosInDoc totals quantities and subtotals per
' product code. The first report reads the matching sale headers into a hidden grid and closes the
' connection. It then calls Inf_ProductosAndServiciosVendidosInDoc once per header, and each call
' opens, queries and closes its own connection. All three methods share CoN, MyCommand, MyAdapter
' and MyData, so a nested call replaces MyData, and each method clears the command parameters
' before it adds its own.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class ReportsAll


    ''' <summary>
    ''' Returns True only when at least one document line was added to Lreports.dbh. It returns
    ''' False when the connection fails, the query throws, no sale headers match or the matching
    ''' headers have no lines. Fecha1 and Fecha2 go through FechaFormatedYMD before use, and an
    ''' empty NIDCliente means any client.
    ''' </summary>
    Friend Function Rep_ReportedeProductosAndServicesVendidosInDoc(ByVal Fecha1 As String, ByVal Fecha2 As String,
                                                             ByVal NIDCliente As String, ByVal Nmoneda As String) As Boolean
        '-----------------------------------------------------------------------------------
        '--LLENAR EL LISTVIEW
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then
            Return False
        End If

        '----------------------
        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        '------------------------------------------------------------------------------------
        Lreports.dbh.Columns.Add(0, "Codigo")
        Lreports.dbh.Columns.Add(1, "Producto")
        Lreports.dbh.Columns.Add(2, "Departamento")
        Lreports.dbh.Columns.Add(3, "Cantidad")
        Lreports.dbh.Columns.Add(4, "Precio Uni. " & Nmoneda)
        Lreports.dbh.Columns.Add(5, "% Dcto x Producto")
        Lreports.dbh.Columns.Add(6, "Total Dcto x Producto " & Nmoneda)
        Lreports.dbh.Columns.Add(7, "Total Precio Uni Ajustado " & Nmoneda)
        Lreports.dbh.Columns.Add(8, "Sub-Total " & Nmoneda)
        Lreports.dbh.Columns.Add(9, "% Dcto Global")
        Lreports.dbh.Columns.Add(10, "Total Dcto Global " & Nmoneda)
        Lreports.dbh.Columns.Add(11, "Total - Dcto Global " & Nmoneda)
        Lreports.dbh.Columns.Add(12, IVApais.ToString)
        Lreports.dbh.Columns.Add(13, "Total " & IVApais.ToString & " " & Nmoneda)
        Lreports.dbh.Columns.Add(14, "Total + " & IVApais.ToString & " " & Nmoneda)
        Lreports.dbh.Columns.Add(15, "Tipo Unidad")
        Lreports.dbh.Columns.Add(16, "Tipo Producto")
        Lreports.dbh.Columns.Add(17, "Pedido Nro.")
        Lreports.dbh.Columns.Add(18, "Fecha Documento")
        Lreports.dbh.Columns.Add(19, "Cliente")
        Lreports.dbh.Columns.Add(20, IDpais.ToString)
        Lreports.dbh.Columns.Add(21, "Vendedor")
        ' Only the money, percentage and quantity columns are right-aligned; the tax-name column
        ' (12) and the text columns keep the default alignment.
        Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '----------------------------------------------------------
        Dim GridTransfer As New DataGridView
        GridTransfer.Columns.Clear()

        For i As Integer = 0 To 8
            GridTransfer.Columns.Add(i, "list" & i)
        Next
        GridTransfer.Rows.Clear()

        ' Turning off the new-row placeholder keeps Rows.Count equal to the number of real
        ' headers, which the nMarcador test and the loop rely on.
        GridTransfer.AllowUserToAddRows = False
        ' BETWEEN includes both end dates.
        Dim WSQL As String = "fdate BETWEEN @fecha1 and @fecha2"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@fecha1", ModMain.FechaFormatedYMD(Fecha1))
        MyCommand.Parameters.AddWithValue("@fecha2", ModMain.FechaFormatedYMD(Fecha2))
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim nMarcador As Boolean = False
        Dim strCli As String = ""
        ' The client ID is compared with dashes and dots removed on both sides, so "J-12.345"
        ' entered here matches "J12345" or "J-123.45" stored in fclienterif.
        If Not NIDCliente = "" Then
            strCli = " and replace(replace(fclienterif,'-',''),'.','') =@rifcliente"
            MyCommand.Parameters.AddWithValue("@rifcliente", Trim(Replace(Replace(NIDCliente, "-", ""), ".", "")))
        End If
        '------------------------------------------------------------------------------------------------
        MyCommand.CommandText = "select fpedid, fdate, ftipo, fpdesc,fche,fameri,fclienterif,fclienten,fvende from ventas where " & WSQL & strCli & " and fclienten<>'Anulado' Order By fdate Desc;"
        ' The query string (set just above) also leaves out sales whose client name is 'Anulado'
        ' and puts the newest sales first; that order carries through to the report rows.
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            ' Parameters are cleared right after the fill so they do not leak into the next
            ' command, which uses the same shared MyCommand.
            MyCommand.Parameters.Clear()
            ' fpdesc, fche and fameri are turned into numbers here through Reemplazardecimales.
            ' They later become the global discount and the two rates passed to each per-order
            ' call.
            If MyData.Rows.Count > 0 Then
                For i = 0 To MyData.Rows.Count - 1
                    ' Cell layout is 0 date, 1 ftipo, 2 fpedid, 3 fpdesc, 4 fche, 5 fameri, 6 client ID, 7 client,
                    ' 8 seller.
                    GridTransfer.Rows.Add(New Object() {
                                      CDate(FechaFormatedCustomFromYMD(MyData.Rows(i)("fdate").ToString)),
                                      MyData.Rows(i)("ftipo").ToString,
                                      MyData.Rows(i)("fpedid").ToString,
                                      CDbl(Reemplazardecimales(MyData.Rows(i)("fpdesc").ToString)),
                                      CDbl(Reemplazardecimales(MyData.Rows(i)("fche").ToString)),
                                      CDbl(Reemplazardecimales(MyData.Rows(i)("fameri").ToString)),
                                      MyData.Rows(i)("fclienterif").ToString, MyData.Rows(i)("fclienten").ToString, MyData.Rows(i)("fvende").ToString
                                      })
                Next i
            End If

            ' The connection is closed before the per-order loop because each call to
            ' Inf_ProductosAndServiciosVendidosInDoc opens its own.
            CN_Close(CoN)

            '------------------------------------------validar si hay datos en el listview
            If GridTransfer.Rows.Count > 0 Then nMarcador = True

        Catch ex As Exception
            ' Any failure while reading or converting a header aborts the whole report, and the
            ' headers already buffered are thrown away.
            CN_Close(CoN)
            Return False
        End Try


        '-------------------------------------------------------------------------------------------------
        If Not nMarcador Then Return False
        ' These locals hold one header's fields at a time; they are overwritten on each pass of
        ' the loop below.
        Dim mPedido As Integer
        Dim nDate As String = ""
        Dim nCliente As String = ""
        Dim nRifcliente As String = ""
        Dim nVendedor As String = ""
        Dim nContar As Integer = 0
        ' For each header, the matching document lines are appended to Lreports.dbh in the same
        ' newest-first order, and nContar adds up how many lines each call reported.
        For i = 0 To GridTransfer.Rows.Count() - 1
            ' Val turns the stored order number into an integer. The cell 0 Date is read back into
            ' a String here and is reformatted with FechaFormatedYMD inside the called method.
            mPedido = Val(GridTransfer.Rows(i).Cells(2).Value)
            nDate = GridTransfer.Rows(i).Cells(0).Value
            nCliente = GridTransfer.Rows(i).Cells(7).Value
            nRifcliente = GridTransfer.Rows(i).Cells(6).Value
            nVendedor = GridTransfer.Rows(i).Cells(8).Value
            ' The arguments are, in order, global discount (cell 3), first rate (cell 4), second
            ' rate (cell 5), currency, date, client name, seller and client ID. The called method
            ' places the client ID in column 20 and the seller in column 21.
            nContar = nContar + Inf_ProductosAndServiciosVendidosInDoc(mPedido, GridTransfer.Rows(i).Cells(3).Value,
                        GridTransfer.Rows(i).Cells(4).Value, GridTransfer.Rows(i).Cells(5).Value, Nmoneda, nDate, nCliente, nVendedor, nRifcliente)
        Next
        '----------------------------------
        Suma_Inf_ProdVendidosEnRangoX2(Nmoneda)
        ' Suma_Inf_ProdVendidosEnRangoX2 runs (just above) after all rows are in place, whether or
        ' not any were added, before the result is decided from nContar.
        If nContar > 0 Then
            Return True
        Else

            Return False
        End If
    End Function

    ''' <summary>
    ''' Adds one grid row to Lreports.dbh for each docventas line of the given order and date, and
    ''' returns how many lines the query returned. It returns 0 if the connection fails or anything
    ''' throws; the connection is closed on both paths.
    ''' </summary>
    Friend Function Inf_ProductosAndServiciosVendidosInDoc(ByVal NPedido As Integer, ByVal GlobalDescuento As Double,
                                ByVal NtasaA As Double, ByVal NtasaB As Double, ByVal Nmoneda As String, ByVal Ndate As String,
                                ByVal nCliente As String, ByVal nVendedorx As String, ByVal nRifcliente As String) As Integer
        '-----------------------------------------------------------------------------------
        '--LLENAR EL LISTVIEW
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then
            Return 0
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim nNeg As String = ""
        ' The order number is placed into the SQL text as an integer, while the document date is
        ' bound as a parameter. Both must match, so lines of another order with the same number on
        ' another date are not picked up.
        Dim Q1 As String = "select * from docventas where dv_idpedido=" & NPedido & " and dv_dateseals=@fechadoc"
        MyCommand.CommandText = Q1
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@fechadoc", FechaFormatedYMD(Ndate))
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            Dim Cbuilder As String = ""
            If MyData.Rows.Count > 0 Then

                ' Each pass computes the money columns in a chain: unit price, line discount,
                ' adjusted price, subtotal, global discount, net, tax and total. Each value feeds
                ' the next.
                For i = 0 To MyData.Rows.Count - 1
                    Dim Obj(22 - 1) As String
                    ' dv_freenow equal to 1 marks a negative line. The "-" prefix is applied to
                    ' the displayed quantity and to the unit price, so every money value after it
                    ' comes out negative.
                    Dim nNega As Short = Val(MyData.Rows(i)("dv_freenow").ToString)
                    nNeg = ""
                    If nNega = 1 Then
                        nNeg = "-"
                    End If
                    ' The quantity itself stays positive. The sign reaches the totals only through
                    ' CamPrecUni.
                    Dim nCanti As Double = Reemplazardecimales(MyData.Rows(i)("dv_qty").ToString)

                    Obj(0) = MyData.Rows(i)("dv_code").ToString
                    Obj(1) = MyData.Rows(i)("dv_details").ToString
                    Dim nIdDepartamento As Integer = Val(MyData.Rows(i)("dv_iddeparta").ToString)
                    Obj(2) = nIdDepartamento
                    Obj(3) = nNeg & nCanti
                    '----------------------------------------------------
                    Dim nPrecUni As Double = Reemplazardecimales(MyData.Rows(i)("dv_priceunit").ToString)
                    ' Prices are divided by a rate only when the requested currency differs from
                    ' Mone. Monex1 uses the sale's first rate, and any other currency uses its
                    ' internal rate, falling back to the sale rate when that is 0. For example,
                    ' 400 at a rate of 40 becomes 10.
                    If Not Nmoneda = Mone.ToString Then
                        Dim xTasaEmi As Double = NtasaA
                        If Nmoneda = Monex1.ToString Then
                            xTasaEmi = NtasaA
                        Else
                            xTasaEmi = DevMonedaValorcambioInternaDBL(Nmoneda)
                        End If
                        If xTasaEmi = 0 Then xTasaEmi = NtasaA
                        nPrecUni = nPrecUni / xTasaEmi
                    End If
                    '------------------------------------------------------
                    Dim CamPrecUni As Double = nNeg & nPrecUni
                    Obj(4) = My_Formati(CamPrecUni, decTot, 1)
                    '----------------------------------------------------
                    '----------------------------------------------------
                    Dim nprecDcto As Double = Reemplazardecimales(MyData.Rows(i)("dv_dctos").ToString)
                    Obj(5) = My_Formati(nprecDcto, decTot, 1)

                    '----------------------------------------------------
                    Dim ritem3 As Double = CamPrecUni * nprecDcto / 100
                    Obj(6) = My_Formati(ritem3, decTot, 1)
                    '----------------------------------------------
                    Dim ritem4 As Double = CamPrecUni - ritem3
                    Obj(7) = My_Formati(ritem4, decTot, 1)
                    '----------------------------------------------
                    Dim ritem5 As Double = ritem4 * nCanti
                    Obj(8) = My_Formati(ritem5, decTot, 1)
                    '-----------------------------------------------------------------------------------
                    Obj(9) = My_Formati(GlobalDescuento, decTot, 1)
                    ' The order's global discount is applied to the line subtotal. Continuing the
                    ' example, 5 % of 180 is 9, which leaves 171.
                    Dim rGlobal As Double = ritem5 * GlobalDescuento / 100
                    Obj(10) = My_Formati(rGlobal, decTot, 1)


                    Dim r_Subtot3 As Double = ritem5 - rGlobal
                    Obj(11) = My_Formati(r_Subtot3, decTot, 1)
                    ' The tax name shown in column 12 is also the key used to look up the current
                    ' rate. If that rate is 16, the tax on 171 is 27.36 and the total is 198.36.
                    Dim nTaxIDx As Integer = Val(MyData.Rows(i)("dv_taxid").ToString)
                    Obj(12) = DevTaxNameSTR(nTaxIDx)

                    Dim r_Tax As Double = r_Subtot3 * DevTaxNowValorDbl(Obj(12)) / 100
                    Obj(13) = My_Formati(r_Tax, decTot, 1)
                    Dim r_TOTAL As Double = r_Subtot3 + r_Tax
                    Obj(14) = My_Formati(r_TOTAL, decTot, 1)
                    ' The unit, the dv_cce flag and the order number are shown as stored, except
                    ' that the unit ID is turned into its name.
                    Dim nIDmed As Integer = Val(MyData.Rows(i)("dv_medida").ToString)
                    Obj(15) = DevUniMedidaStr(nIDmed)
                    Obj(16) = Val(MyData.Rows(i)("dv_cce").ToString)
                    Obj(17) = Val(MyData.Rows(i)("dv_idpedido").ToString)
                    ' The date is taken from the document line, not from the header, though the
                    ' query already forces the two to be equal.
                    Obj(18) = FechaFormatedCustomFromYMD(MyData.Rows(i)("dv_dateseals").ToString)
                    Obj(19) = nCliente
                    Obj(20) = nRifcliente
                    Obj(21) = nVendedorx
                    ' Obj has exactly 22 entries, one per grid column set up by the caller.
                    Lreports.dbh.Rows.Add(Obj)
                Next i

            End If

            ' The count is the number of lines the query returned; that is also the number of rows
            ' added, since every row is added without filtering.
            Dim nMarcadorfinal As Integer = 0
            nMarcadorfinal = MyData.Rows.Count
            CN_Close(CoN)

            Return nMarcadorfinal

        Catch ex As Exception
            ' Rows added before the failure stay in the grid, but the caller counts none of them.
            CN_Close(CoN)
            Return 0
        End Try


    End Function

    ''' <summary>
    ''' Builds a per-product-code summary of docventas lines within a date range and sorts it by
    ''' quantity descending. srervOprod equal to 1 selects lines with dv_cce=1 and any other value
    ''' selects dv_cce=0. It returns True only if the grid ends with rows, and shows a two-phase
    ''' progress window while it works.
    ''' </summary>
    Friend Function Inf_ProductosMasVendidosInDoc(ByVal fechaA As String, ByVal fechaB As String,
                              ByVal srervOprod As Byte, ByVal Nmoneda As String) As Boolean
        '-----------------------------------------------------------------------------------
        '--LLENAR EL LISTVIEW
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then
            Return False
        End If
        Dim nMarcador As Boolean = False

        '-----------------------------------------------------------------------------------
        '----CREAR TABLA VIRTUAL
        Dim DataSet1 As New DataSet("TestOne")
        Dim Table1 As DataTable = DataSet1.Tables.Add("Temp")
        Dim row As DataRow
        Table1.Columns.Add("ncode")
        Table1.Columns.Add("ndetails")
        Table1.Columns.Add("ndepart")
        Table1.Columns.Add("nsubdepart")
        Table1.Columns.Add("nmedida")
        Table1.Columns.Add("ncanti")
        Table1.Columns.Add("nsubtot")

        Dim oRows() As DataRow
        Dim WSQL As String = " and dv_cce=0"
        If srervOprod = 1 Then
            WSQL = " and dv_cce=1"
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Ordering by dv_code groups lines of the same product together; the merging below still
        ' finds rows by code and does not rely on this order.
        MyCommand.CommandText = "select * from docventas where dv_dateseals BETWEEN @fechaA and @fechaB" & WSQL & " order by dv_code asc"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@fechaA", FechaFormatedYMD(fechaA))
        MyCommand.Parameters.AddWithValue("@fechaB", FechaFormatedYMD(fechaB))
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            Dim Cbuilder As String = ""
            If MyData.Rows.Count > 0 Then
                ' Phase 1 has one step for each document line; ProgresoBar receives the loop
                ' index.
                Call ReportPreparing.PreparaEntornoBar((MyData.Rows.Count), "Fase 1 de 2 - Recopilando datos")
                Call ReportPreparing.Show()
                For i = 0 To MyData.Rows.Count - 1
                    Dim Observ As String = ""
                    ' Obj is declared but never filled; each line is written straight into Table1.
                    Dim Obj(8) As String
                    Dim nNega As Short = Val(MyData.Rows(i)("dv_freenow").ToString)
                    If nNega = 1 Then
                        Observ = "-"
                    End If
                    Dim referx As String = MyData.Rows(i)("dv_code").ToString
                    ' Unlike the per-order report, this report takes its rate and global discount
                    ' from each line's own dv_tasac1 and dv_globaldesc fields.
                    Dim nCanti As Double = MyData.Rows(i)("dv_qty").ToString

                    Dim nDetails As String = MyData.Rows(i)("dv_details").ToString
                    Dim nIDDep As Integer = Val(MyData.Rows(i)("dv_iddeparta").ToString)
                    Dim nIDsubDep As Integer = Val(MyData.Rows(i)("dv_idsupdep").ToString)
                    Dim nIDMed As Integer = Val(MyData.Rows(i)("dv_medida").ToString)
                    '-----PARA TEMPORAL------------------------------------------------
                    Dim precioUnitarioOriginal As Double = MyData.Rows(i)("dv_priceunit").ToString
                    Dim monedaIDDoc As Byte = Val(MyData.Rows(i)("dv_moneda").ToString)
                    Dim nTasaEmi As Double = MyData.Rows(i)("dv_tasac1").ToString
                    Dim nTasaOp As Double = MyData.Rows(i)("dv_tasac2").ToString
                    Dim nGlobalDesc As Double = MyData.Rows(i)("dv_globaldesc").ToString
                    '----------------------------------------------------
                    If Not Nmoneda = Mone.ToString Then
                        Dim xTasaEmi As Double = nTasaEmi
                        If Nmoneda = Monex1.ToString Then
                            xTasaEmi = nTasaEmi
                        Else
                            xTasaEmi = DevMonedaValorcambioInternaDBL(Nmoneda)
                        End If
                        If xTasaEmi = 0 Then xTasaEmi = nTasaEmi

                        precioUnitarioOriginal = precioUnitarioOriginal / xTasaEmi
                    End If
                    '----------------------------------------------------
                    Dim CamPrecUni As Double = Observ & precioUnitarioOriginal

                    Dim nprecDcto As Double = Reemplazardecimales(MyData.Rows(i)("dv_dctos").ToString)

                    ' The same chain as the detail report, stopping at the net amount before tax:
                    ' 100, less 10 %, is 90; times 2 is 180; less 5 % global is 171.
                    Dim ritem3 As Double = CamPrecUni * nprecDcto / 100
                    Dim rSubtot1 As Double = CamPrecUni - ritem3
                    Dim rSubtot2 As Double = rSubtot1 * nCanti
                    Dim rGlobal As Double = rSubtot2 * nGlobalDesc / 100
                    Dim r_Subtot3 As Double = rSubtot2 - rGlobal
                    '---------------------- validar fila. repetida.
                    Dim nSiRepetido As Boolean = False
                    ' The product code is matched as text. The first matching row, if any,
                    ' collects this line's quantity and net amount.
                    oRows = Table1.Select("ncode='" & referx & "'")
                    If oRows.Length > 0 Then
                        nSiRepetido = True
                    End If
                    ' A negative line lowers both totals. For example, a stored quantity of 5 plus
                    ' "-" & 2 gives 3.
                    If nSiRepetido Then
                        Dim nCantiGuardada As Double = oRows(0).Item(5)
                        Dim nSubTotGuardada As Double = oRows(0).Item(6)

                        oRows(0).Item(5) = nCantiGuardada + (Observ & nCanti)
                        oRows(0).Item(6) = nSubTotGuardada + r_Subtot3
                    Else
                        ' A new code starts a summary row. The unit name is stored rather than its
                        ' ID, because phase 2 uses it to pick the quantity's decimals.
                        row = DataSet1.Tables(0).NewRow
                        row("ncode") = referx
                        row("ndetails") = nDetails
                        row("ndepart") = nIDDep
                        row("nsubdepart") = nIDsubDep
                        row("nmedida") = DevUniMedidaStr(nIDMed)
                        row("ncanti") = Observ & nCanti
                        row("nsubtot") = r_Subtot3
                        DataSet1.Tables(0).Rows.Add(row)
                    End If
                    '-------------------------

                    '-----------------------------------------------------------------------------------------------
                    Call ReportPreparing.ProgresoBar(i)
                Next i
                ' The marker is set only when the query returned lines, so an empty range returns
                ' False before the grid is touched.
                nMarcador = True
            End If
            ' The rest of the work uses only Table1 and lookup helpers; the main query's
            ' connection is no longer needed.
            CN_Close(CoN)

            If Not nMarcador Then Return False
            '------------------------------------------------------------------------------------
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            '------------------------------------------------------------------------------------
            Lreports.dbh.Columns.Add(0, "Codigo")
            Lreports.dbh.Columns.Add(1, "Producto")
            Lreports.dbh.Columns.Add(2, "Departamento")
            Lreports.dbh.Columns.Add(3, "Sub Departamento")
            Lreports.dbh.Columns.Add(4, "Tipo Unidad")
            Lreports.dbh.Columns.Add(5, "Cantidad")
            Lreports.dbh.Columns.Add(6, "Sub-Total " & Nmoneda)
            Lreports.dbh.Columns.Add(7, "Precio Promedio " & Nmoneda)
            Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            '-------------------------
            Dim n As Integer
            Dim MyRows() As DataRow
            Dim Cuantos As Integer
            ' Phase 2 has one progress step for each distinct product code.
            Cuantos = Table1.Rows.Count
            '---
            Call ReportPreparing.PreparaEntornoBar((Cuantos), "Fase 2 de 2 - Incluyendo los datos")

            Dim ncount As Short = 0
            '----------------
            MyRows = Table1.Select("", "ncanti desc")
            While Not n = Cuantos
                ' Department and sub-department IDs are swapped for names in place. The IsNumeric
                ' check skips any value that is already text.
                If IsNumeric(MyRows(n).Item(2)) Then
                    MyRows(n).Item(2) = DevolverDepartayMarcaSTR(0, Val(MyRows(n).Item(2)))
                End If
                If IsNumeric(MyRows(n).Item(3)) Then
                    MyRows(n).Item(3) = DevolverDepartayMarcaSTR(1, Val(MyRows(n).Item(3)))
                End If
                ' The quantity's decimal places come from its unit. The subtotal and average use
                ' decTot.
                Dim nCamCanti As String = My_Formati(MyRows(n).Item(5), DevFormatoUnidadINT(MyRows(n).Item(4)), 1)
                ' The average price is the net amount divided by the quantity: 441 over 5 units
                ' gives 88.2.
                Dim PrecioPromedio As String = My_Formati(CDbl(MyRows(n).Item(6)) / CDbl(MyRows(n).Item(5)), decTot, 1)
                Dim nSubTOT As String = My_Formati(MyRows(n).Item(6), decTot, 1)
                Lreports.dbh.Rows.Add(MyRows(n).Item(0), MyRows(n).Item(1), MyRows(n).Item(2), MyRows(n).Item(3),
                                      MyRows(n).Item(4), nCamCanti, nSubTOT, PrecioPromedio)
                ncount = ncount + 1
                n = n + 1
                Call ReportPreparing.ProgresoBar(n)
            End While
            ' OrdenarColumnaNumerica is given column 5 (Cantidad) and a descending order to
            ' arrange the finished rows.
            If Lreports.dbh.RowCount > 0 Then
                Lreports.dbh.Sort(New OrdenarColumnaNumerica(SortOrder.Descending, 5))

            End If
            ' The temporary table and its set are disposed, as they are not needed once their
            ' values are copied into the grid.
            DataSet1.Dispose()
            Table1.Dispose()
            '----------------------------------
            Suma_Inf_Prod20Vendidos(Nmoneda)

            ' Suma_Inf_Prod20Vendidos runs (just above) before the progress window is closed; the
            ' return value depends only on whether the grid has rows.
            Call ReportPreparing.Terminar()

            If Lreports.dbh.Rows.Count > 0 Then
                Return True

            Else
                Return False

            End If
        Catch ex As Exception
            ' On failure the progress window is closed too, so it is not left open when the method
            ' returns False.
            CN_Close(CoN)
            Call ReportPreparing.Terminar()
            Return False
        End Try
    End Function


End Class
