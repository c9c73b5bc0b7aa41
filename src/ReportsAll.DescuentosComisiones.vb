' Builds discount, commission and IGTF reports over the ventas table for a date range, filling the
' shared Lreports.dbh grid with one row per document and then calling a totals routine. Each
' report reuses the class-level CoN, MyCommand, MyAdapter and MyData, so each one clears
' MyCommand's parameters and replaces MyData before filling. The general discount and IGTF reports
' read every figure straight from ventas. The per-product report works in two stages: documents
' first go into VirtualGrid, then MontoGlobalDctComixProd loads each document's item lines into a
' temporary grid and recomputes the discount or commission from the per-line percentages.
Partial Public Class ReportsAll

    Friend Function Inf_ReporteDescuentosGral(ByVal fecha1 As String, ByVal fecha2 As String, ByVal RecargooDescuento As Int16) As Boolean
        ' Dash-separated input becomes slash-separated before FechaFormatedYMD sees it, so both
        ' separators are accepted.
        fecha1 = Replace(fecha1, "-", "/")
        fecha2 = Replace(fecha2, "-", "/")
        ' A New Boolean is False, so a failed connection makes the function return False.
        Dim nr As New Boolean
        Dim desde As String = FechaFormatedYMD(fecha1)
        Dim hasta As String = FechaFormatedYMD(fecha2)
        Dim cadena As String = " fdate BETWEEN @fecha1 and @fecha2"

        ' Returns before any shared command or grid state is changed, so dbh keeps whatever the
        ' previous report left.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Inf_ReporteDescuentosGral = nr
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' AND binds tighter than OR in SQL, so the date range is repeated in each branch: the
        ' filter is (in range and fpdesc>0) or (in range and fprec>0), which picks documents with
        ' a discount, a surcharge, or both.
        MyCommand.CommandText = "select fpedid,fnumero,fdate,ftipo,fpdesc,fprec,fclienten,fclienterif,fcondicion,ftotal,fdescuento,frecargo,fmoneda,fncd from ventas where" + cadena + " and fpdesc>0 or" + cadena + " and fprec>0 Order By fdate Desc;"
        ' MyCommand is shared across reports, so parameters from an earlier query must go before
        ' the two date parameters are added again.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@fecha1", desde)
        MyCommand.Parameters.AddWithValue("@fecha2", hasta)
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)

            'Transferimos a la dbh
            Dim cont As New Boolean
            cont = False
            ' The grid is rebuilt only when the query returns rows; with no rows dbh is left
            ' unchanged and the function returns False.
            If MyData.Rows.Count > 0 Then
                Lreports.dbh.Columns.Clear()
                Lreports.dbh.Rows.Clear()

                Lreports.dbh.Columns.Add(0, "Fecha")
                Lreports.dbh.Columns.Add(1, "Pedido")
                Lreports.dbh.Columns.Add(2, "Documento")
                Lreports.dbh.Columns.Add(3, "Nro. Doc.")
                Lreports.dbh.Columns.Add(4, "Cliente")
                ' The header text comes from IDpais, while the cells under it hold fclienterif.
                Lreports.dbh.Columns.Add(5, IDpais.ToString())
                Lreports.dbh.Columns.Add(6, "Condición")
                Lreports.dbh.Columns.Add(7, "Total Doc. " + Mone.ToString())
                Lreports.dbh.Columns.Add(8, "% Desc.")
                Lreports.dbh.Columns.Add(9, "Total Descuento. " + Mone.ToString())
                Lreports.dbh.Columns.Add(10, "% Recargo.")
                Lreports.dbh.Columns.Add(11, "Total Recargo. " + Mone.ToString())
                Lreports.dbh.Columns.Add(12, "Moneda")
                Lreports.dbh.Columns.Add(13, "Tasa de Cambio")

                Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
                Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
                Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
                Lreports.dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
                Lreports.dbh.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha

                ' Rows whose client name is exactly "Anulado" are skipped; the match is
                ' case-sensitive here.
                For i As Integer = 0 To MyData.Rows.Count - 1
                    Dim CCC As Boolean = True
                    If MyData.Rows(i).Item("fclienten").ToString() = "Anulado" Then
                        CCC = False
                    End If
                    If CCC Then
                        ' Cell order follows the headers: ftipo goes under Documento and fnumero
                        ' under Nro. Doc. The money and percentage fields pass through
                        ' Reemplazardecimales and then My_Formati with decTot and mode 1. The last
                        ' column, Tasa de Cambio, is always 0 in this report.
                        Lreports.dbh.Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(i).Item("fdate").ToString()), MyData.Rows(i).Item("fpedid").ToString(), MyData.Rows(i).Item("ftipo").ToString(), MyData.Rows(i).Item("fnumero").ToString(), MyData.Rows(i).Item("fclienten").ToString(), MyData.Rows(i).Item("fclienterif").ToString(), MyData.Rows(i).Item("fcondicion").ToString(), My_Formati(Reemplazardecimales(MyData.Rows(i).Item("ftotal").ToString()), decTot, 1), My_Formati(Reemplazardecimales(MyData.Rows(i).Item("fpdesc").ToString()), decTot, 1), My_Formati(Reemplazardecimales(MyData.Rows(i).Item("fdescuento").ToString()), decTot, 1), My_Formati(Reemplazardecimales(MyData.Rows(i).Item("fprec").ToString()), decTot, 1), My_Formati(Reemplazardecimales(MyData.Rows(i).Item("frecargo").ToString()), decTot, 1), MyData.Rows(i).Item("fmoneda").ToString(), 0)
                    End If
                Next
                ' Totals are computed only after every row is in dbh. cont becomes True even if
                ' every fetched row was skipped as Anulado.
                Suma_DctsGral()
                cont = True
            End If
            ' The connection is closed on both the success path and the Catch path.
            CN_Close(CoN)

            Inf_ReporteDescuentosGral = cont
        Catch ex As Exception
            CN_Close(CoN)
            Inf_ReporteDescuentosGral = False
        End Try
    End Function


    ''' <summary>
    ''' Stage one reads every ventas document in the range into VirtualGrid. Stage two, in
    ''' _DctsoComisionesxProductos, builds dbh from VirtualGrid. It returns True only when stage two
    ''' adds at least one row. ndesoorec = 1 selects commissions; any other value selects discounts.
    ''' </summary>
    Friend Function Inf_ReporteDctoComisionesXProductos(ByVal fecha1 As String, ByVal fecha2 As String, ByVal ndesoorec As Int16) As Boolean
        fecha1 = Replace(fecha1, "-", "/")
        fecha2 = Replace(fecha2, "-", "/")
        Dim nr As New Boolean
        Dim desde As String = FechaFormatedYMD(fecha1)
        Dim hasta As String = FechaFormatedYMD(fecha2)
        Dim cadena As String = " fdate BETWEEN @fecha1 and @fecha2"
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Inf_ReporteDctoComisionesXProductos = nr
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN

        ' There is no discount filter in this query; documents without an item-level amount drop
        ' out later, where the recomputed amount must be above zero.
        MyCommand.CommandText = "select Fpedid, fnumero, fdate, ftipo, fclienten, fclienterif, fbase1, fbase2, fbase3, fbase4, fexento,fbase4t,fameri,fempty2,fncd,fidvende, fvende, fcondicion, fpdesc from ventas where" + cadena + " Order By fdate ASC;"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@fecha1", desde)
        MyCommand.Parameters.AddWithValue("@fecha2", hasta)
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            'Transferimos a la dbh
            Dim nr2 As New Boolean
            nr2 = False
            Dim cont As Integer
            ' VirtualGrid is filled below by position, so its layout comes from this call and must
            ' match the nine values added per row.
            PreparaVirtualGrid(14)
            If MyData.Rows.Count > 0 Then
                For i As Integer = 0 To MyData.Rows.Count - 1
                    Dim cc As Boolean = False
                    ' Only FCT, NCD, NTE and NDB documents are kept, and within those any client
                    ' name equal to "ANULADO" in any letter case is excluded.
                    If MyData.Rows(i).Item("ftipo").ToString() = "FCT" Or MyData.Rows(i).Item("ftipo").ToString() = "NCD" Or MyData.Rows(i).Item("ftipo").ToString() = "NTE" Or MyData.Rows(i).Item("ftipo").ToString() = "NDB" Then
                        cc = True
                        If MyData.Rows(i).Item("fclienten").ToString().ToUpper() = "ANULADO" Then
                            cc = False
                        End If
                    End If
                    ' V1 is the document total: the four bases, the exempt amount and fbase4t. For
                    ' example, 100 + 50 + 0 + 0 + 20 + 0 gives 170. The CDbl on the first term
                    ' keeps the + chain a numeric sum. V1 is computed for every row, including
                    ' rows that are then skipped.
                    Dim V1 As Double = CDbl(Reemplazardecimales(MyData.Rows(i).Item("fbase1").ToString())) + Reemplazardecimales(MyData.Rows(i).Item("fbase2").ToString()) + Reemplazardecimales(MyData.Rows(i).Item("fbase3").ToString()) + Reemplazardecimales(MyData.Rows(i).Item("fbase4").ToString()) + Reemplazardecimales(MyData.Rows(i).Item("fexento").ToString()) + Reemplazardecimales(MyData.Rows(i).Item("fbase4t").ToString())

                    If cc Then
                        ' VirtualGrid columns are 0 date, 1 fpedid, 2 fnumero, 3 ftipo, 4 client,
                        ' 5 fclienterif, 6 V1, 7 fameri and 8 fempty2. fnumero and ftipo are in
                        ' the reverse of dbh's order, and the second stage swaps them back.
                        VirtualGrid.Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(i).Item("fdate").ToString()), MyData.Rows(i).Item("fpedid").ToString(), MyData.Rows(i).Item("fnumero").ToString(), MyData.Rows(i).Item("ftipo").ToString(), MyData.Rows(i).Item("fclienten").ToString(), MyData.Rows(i).Item("fclienterif").ToString(), My_Formati(V1, decTot, 1), My_Formati(Reemplazardecimales(MyData.Rows(i).Item("fameri").ToString()), decTot, 1), My_Formati(Reemplazardecimales(MyData.Rows(i).Item("fempty2").ToString()), decTot, 1))
                    End If
                    cont += 1
                Next
            End If

            ' The connection is closed before stage two, which loads each document's item lines
            ' through its own call.
            CN_Close(CoN)
            ' With an empty VirtualGrid, stage two is never run, dbh is left as it was, and the
            ' result is False.
            If VirtualGrid.RowCount > 0 Then
                If Not _DctsoComisionesxProductos(ndesoorec) Then
                    nr2 = False
                Else
                    nr2 = True
                End If
            End If
            Inf_ReporteDctoComisionesXProductos = nr2
        Catch ex As Exception
            CN_Close(CoN)
            Inf_ReporteDctoComisionesXProductos = False
        End Try
    End Function
    ''' <summary>
    ''' Turns each VirtualGrid document into a dbh row with its recomputed discount or commission,
    ''' shown in Mone, Monex1 and Monex2. ndesoorec only changes the amount headers and which item
    ''' percentage MontoGlobalDctComixProd reads.
    ''' </summary>
    Private Function _DctsoComisionesxProductos(ndesoorec As Int16) As Boolean
        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.dbh.Columns.Add(0, "Fecha")
        Lreports.dbh.Columns.Add(1, "Pedido")
        Lreports.dbh.Columns.Add(2, "Documento")
        Lreports.dbh.Columns.Add(3, "Nro. Doc.")
        Lreports.dbh.Columns.Add(4, "Cliente")
        Lreports.dbh.Columns.Add(5, IDpais.ToString())
        Lreports.dbh.Columns.Add(6, "Total Doc. " + Mone.ToString())
        Dim ndek As String = "Total Descuentos "
        If ndesoorec = 1 Then ndek = "Total Comisiones "
        Lreports.dbh.Columns.Add(7, ndek + Mone.ToString())
        Lreports.dbh.Columns.Add(8, "Tasa de Cambio A")
        Lreports.dbh.Columns.Add(9, "Tasa de Cambio B")
        Lreports.dbh.Columns.Add(10, "Total Doc. " + Monex1.ToString())
        Lreports.dbh.Columns.Add(11, ndek + Monex1.ToString())
        Lreports.dbh.Columns.Add(12, "Total Doc. " + Monex2.ToString())
        Lreports.dbh.Columns.Add(13, ndek + Monex2.ToString())

        Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
        Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
        Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
        Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
        Lreports.dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
        Lreports.dbh.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
        Lreports.dbh.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
        Lreports.dbh.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
        Try
            Dim cc As Integer = 0
            For xx As Integer = 0 To VirtualGrid.RowCount - 1
                ' DMone is fameri, the first stored rate, and is the divisor for the Monex1
                ' columns. TasaA is fempty2 and is the divisor for the Monex2 columns.
                Dim DMone As Double = VirtualGrid.Item(7, xx).Value

                Dim TasaA As Double = VirtualGrid.Item(8, xx).Value
                ' A document saved without its second rate uses the current rate of Monex2.
                If TasaA = 0 Then TasaA = DevMonedaValorcambioInternaDBL(Monex2.ToString)
                ' The third argument is the document's date, which its item lines carry.
                Dim monto As Double = MontoGlobalDctComixProd(VirtualGrid.Item(1, xx).Value, VirtualGrid.Item(3, xx).Value, CStr(CDate(VirtualGrid.Item(0, xx).Value)), ndesoorec)
                ' Documents whose item lines yield no positive amount are left out of the report.
                If monto > 0 Then
                    ' Example: with a total of 1000, a monto of 50, DMone 10 and TasaA 40, the
                    ' Monex1 columns show 100 and 5, and the Monex2 columns show 25 and 1.25.
                    ' VirtualGrid columns 3 and 2 put ftipo under Documento and fnumero under Nro.
                    ' Doc.
                    Lreports.dbh.Rows.Add(VirtualGrid.Item(0, xx).Value, VirtualGrid.Item(1, xx).Value, VirtualGrid.Item(3, xx).Value, VirtualGrid.Item(2, xx).Value, VirtualGrid.Item(4, xx).Value, VirtualGrid.Item(5, xx).Value, My_Formati(CDbl(VirtualGrid.Item(6, xx).Value), decTot, 1), My_Formati(monto, decTot, 1), My_Formati(CDbl(VirtualGrid.Item(7, xx).Value), decTot, 1), My_Formati(TasaA, decTot, 1), My_Formati(CDbl(VirtualGrid.Item(6, xx).Value) / DMone, decTot, 1), My_Formati(monto / DMone, decTot, 1), My_Formati(CDbl(VirtualGrid.Item(6, xx).Value) / TasaA, decTot, 1), My_Formati(monto / TasaA, decTot, 1))
                    cc = cc + 1
                End If
            Next

            ' VirtualGrid is emptied once its rows are copied, so the next run starts from an
            ' empty staging grid.
            VirtualGrid.Rows.Clear()
            SumaInformeDctosxProduct(ndesoorec)
            ' Success means at least one document produced a positive amount.
            If Lreports.dbh.Rows.Count > 0 Then
                _DctsoComisionesxProductos = True
            Else
                _DctsoComisionesxProductos = False
            End If
        Catch ex As Exception
            _DctsoComisionesxProductos = False
        End Try

    End Function
    ''' <summary>
    ''' Loads the item lines of document nfile (which must convert with CInt), of type ante, on date
    ''' ndate, and returns the sum of each line's column 4 times its percentage over 100. The
    ''' percentage comes from column 17 when ndesoorec = 1 and from column 16 otherwise. Returns 0
    ''' when the load fails or no line has a positive numeric percentage.
    ''' </summary>
    Public Function MontoGlobalDctComixProd(ByVal nfile As String, ByVal ante As String, ByVal ndate As String, ByVal ndesoorec As Int16) As Double
        Dim I As Int32
        Dim DgridVirt As New DataGridView
        ' Each item line fills 34 cells, so the grid gets the same 35 columns as the other reader
        ' of Inf_CargarLosItemsHereNew; the loop below reads columns 4, 16 and 17.
        For I = 0 To 34
            DgridVirt.Columns.Add(CStr(I), "c" + I.ToString())
        Next
        ' Without this the grid would count an empty new-row placeholder in RowCount, and the loop
        ' would read it as an item line.
        DgridVirt.AllowUserToAddRows = False
        'la siguiente funcion carga un archivo de la base de datos a un datagridview que se especifique
        If Not Inf_CargarLosItemsHereNew(CInt(nfile), ante, ndate, DgridVirt, 0) Then
            MontoGlobalDctComixProd = 0
            Exit Function
        End If

        Dim TvECMP As Double = 0
        For I = 0 To DgridVirt.RowCount - 1 ' Se recorre cada producto de la factura
            Dim porcReca As Double = 0
            If ndesoorec = 1 Then
                ' A blank or non-numeric percentage cell counts as 0, so that line adds nothing.
                If IsNumeric(DgridVirt.Item(17, I).Value) Then
                    porcReca = DgridVirt.Item(17, I).Value
                End If
            Else
                If IsNumeric(DgridVirt.Item(16, I).Value) Then
                    porcReca = DgridVirt.Item(16, I).Value
                End If
            End If

            Dim vv As Boolean = False
            If porcReca > 0 Then
                vv = True
            End If
            If vv Then
                ' Each line is rounded with My_Formati in mode 0 before it is added, so the total
                ' is a sum of rounded line amounts. For example, lines of 200 at 5% and 150 at 0%
                ' give 10.
                Dim resul As Double = My_Formati(CDbl(DgridVirt.Item(4, I).Value) * porcReca / 100, decTot, 0)
                TvECMP = TvECMP + resul
            End If
        Next
        Return TvECMP 'Retorna valor del monto enviado para el calculo.'

    End Function


    ''' <summary>
    ''' Lists documents carrying an IGTF base (fespec) in the range, and shows the base and a 3%
    ''' IGTF in the requested currency Nmoneda. Amounts are converted only when Nmoneda differs from
    ''' Mone.
    ''' </summary>
    Friend Function Inf_ReporteDocsIGTF(ByVal fecha1 As String, ByVal fecha2 As String, ByVal Nmoneda As String) As Boolean
        fecha1 = Replace(fecha1, "-", "/")
        fecha2 = Replace(fecha2, "-", "/")
        Dim nr As New Boolean
        Dim desde As String = FechaFormatedYMD(fecha1)
        Dim hasta As String = FechaFormatedYMD(fecha2)
        Dim cadena As String = " fdate BETWEEN @fecha1 and @fecha2"

        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Inf_ReporteDocsIGTF = nr
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' The fespec<>0 branch already covers fespec>0, so the effective filter is every in-range
        ' document with a nonzero fespec, negative values included.
        MyCommand.CommandText = "select fpedid,fnumero,fdate,ftipo,fclienten,fclienterif,fcondicion,ftotal,fespec,fameri,fempty2 from ventas where" + cadena + " and fespec>0 or" + cadena + " and fespec<>0 Order By fdate Desc;"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@fecha1", desde)
        MyCommand.Parameters.AddWithValue("@fecha2", hasta)
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)

            'Transferimos a la dbh
            Dim cont As New Boolean
            cont = False
            If MyData.Rows.Count > 0 Then
                Lreports.dbh.Columns.Clear()
                Lreports.dbh.Rows.Clear()

                Lreports.dbh.Columns.Add(0, "Fecha")
                Lreports.dbh.Columns.Add(1, "Pedido")
                Lreports.dbh.Columns.Add(2, "Documento")
                Lreports.dbh.Columns.Add(3, "Nro. Doc.")
                Lreports.dbh.Columns.Add(4, "Cliente")
                Lreports.dbh.Columns.Add(5, IDpais.ToString())
                Lreports.dbh.Columns.Add(6, "Condición")
                Lreports.dbh.Columns.Add(7, "Total Doc. " + Nmoneda)
                Lreports.dbh.Columns.Add(8, "Total Base IGTF " + Nmoneda)
                Lreports.dbh.Columns.Add(9, "Total IGTF " + Nmoneda)

                Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
                Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha
                Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'alinea a la derecha


                For i As Integer = 0 To MyData.Rows.Count - 1
                    ' A value that CDbl cannot convert raises an exception; the Catch then closes
                    ' the connection and returns False, and dbh may already hold some rows.
                    Dim baseIGTF As Double = CDbl(MyData.Rows(i).Item("fespec").ToString())
                    Dim tectM As Double
                    Dim ppo As Boolean
                    ' For a foreign currency, the stored rate is fameri by default, or fempty2
                    ' when Nmoneda is Monex2. A stored rate of 0 falls back to the rate returned
                    ' by DevMonedaValorcambioInternaDBL. For example, a base of 4000 at rate 40
                    ' becomes 100.
                    If Nmoneda <> Mone.ToString() Then
                        Dim tectA As Double = CDbl(MyData.Rows(i).Item("fameri").ToString())
                        Dim tectB As Double = CDbl(MyData.Rows(i).Item("fempty2").ToString())

                        Dim ytet As Double = tectA
                        If Nmoneda = Monex2.ToString() Then
                            ytet = tectB
                        End If

                        If ytet = 0 Then
                            ytet = DevMonedaValorcambioInternaDBL(Nmoneda)
                        End If
                        If baseIGTF <> 0 Then
                            baseIGTF = My_Formati(baseIGTF / ytet, decTot, 0)
                        End If
                    End If
                    tectM = 0
                    If baseIGTF <> 0 Then
                        ' IGTF is a fixed 3% of the (possibly converted) base, so a base of 100
                        ' gives 3. A zero base gives 0.
                        tectM = baseIGTF * 3 / 100
                    End If


                    ppo = True
                    ' As in the general discount report, only the exact spelling "Anulado" is
                    ' excluded.
                    If MyData.Rows(i).Item("fclienten").ToString() = "Anulado" Then
                        ppo = False
                    End If
                    If ppo Then
                        ' ftotal is shown as stored and is not divided by the rate; only the base
                        ' and IGTF columns are converted.
                        Lreports.dbh.Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(i).Item("fdate").ToString()), MyData.Rows(i).Item("fpedid").ToString(), MyData.Rows(i).Item("ftipo").ToString(), MyData.Rows(i).Item("fnumero").ToString(), MyData.Rows(i).Item("fclienten").ToString(), MyData.Rows(i).Item("fclienterif").ToString(), MyData.Rows(i).Item("fcondicion").ToString(), My_Formati(CDbl(MyData.Rows(i).Item("ftotal").ToString()), decTot, 1), My_Formati(baseIGTF, decTot, 1), My_Formati(tectM, decTot, 1))

                    End If
                Next
                ' Totals are computed with the same currency name used in the headers, after all
                ' rows are in dbh.
                Suma_DIGTF(Nmoneda)
                cont = True
            End If
            CN_Close(CoN)

            Inf_ReporteDocsIGTF = cont
        Catch ex As Exception
            CN_Close(CoN)
            Inf_ReporteDocsIGTF = False
        End Try
    End Function

End Class
