' Builds the "products sold by unit in a date range" report. Inf_EPrepareRangoFullNew reads the
' non-voided sales headers in the range, optionally narrowed to one seller or one client RIF. It
' then calls Inf_ProductosVendidosEnRangoNew once per order to load that order's item lines
' through Inf_CargarLosItemsHereNew and merge them into VirtualGrid, using _EncuentraResultadoNew
' to find the row to accumulate into. A last call with prepararfinal=True copies VirtualGrid into
' Lreports.dbh and totals it. The shared MyCommand, MyAdapter, MyData and CoN objects are reused
' by each query, so every query opens the connection first and closes it again before the next
' one.
Imports MySql.Data.MySqlClient

Partial Public Class ReportsAll


#Region "Productos Vendidos por Unidad en Rango"


    ''' <summary>
    ''' Returns False when the connection fails, no header matches, or no item line passes the
    ''' filters. Otherwise it fills Lreports.dbh and returns True. shinforme selects the item-type
    ''' filter and the grouping mode.
    ''' </summary>
    Friend Function Inf_EPrepareRangoFullNew(fecha1 As String, fecha2 As String, MyOpcion1 As String, MyCriterio1 As String, shinforme As Short,
                                             idBusCriterio As Short, idconsulta As String, EltipoDocaBuscar As Short) As Boolean
        ' Running total of item lines accepted across all orders. If it is still zero after the
        ' loop, the report is treated as empty.
        Dim tempNrows As Integer
        Dim tmp_row As Integer
        ' Off-screen grid holding the order headers. Only columns 0 to 3 receive values.
        Dim grd1 As New DataGridView()
        grd1.Columns.Clear()

        For i As Integer = 0 To 6
            grd1.Columns.Add(i, "list" + CStr(i))
        Next
        grd1.Rows.Clear()
        grd1.AllowUserToAddRows = False

        'Si es reporte.. entonces la logica cambia si es detallado o no 
        '** Primer paso revisamos los pedidos dentro del rango de fechas

        Dim qywhere As String
        ' Both dates are converted to Y-M-D text, and BETWEEN includes both ends of the range.
        qywhere = "fdate" + " " + "BETWEEN" + " " + "'" + FechaFormatedYMD(fecha1) + "'" + " and " + "'" + FechaFormatedYMD(fecha2) + "'"
        Dim encontrado As Boolean = False
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Exit Function
        End If

        Dim inner As String = ""
        MyData = New DataTable()
        MyCommand.Connection = CoN
        ' An empty idconsulta means no extra filter. idBusCriterio 1 filters by seller id, which
        ' is forced to a number through Val. Any other value filters by client RIF.
        If idconsulta <> "" Then
            If idBusCriterio = 1 Then
                inner = " and fidvende='" + CStr(Val(idconsulta)) + "'"
            Else
                ' Dashes and dots are removed from both the stored RIF and the typed one, so
                ' "J-12.345" and "J12345" match.
                inner = " and replace(replace(fclienterif,'-',''),'.','') ='" + MySqlHelper.EscapeString(Trim(Replace(Replace(idconsulta, "-", ""), ".", ""))) + "'"
            End If
        End If
        MyCommand.CommandText = "select fpedid, fdate, ftipo, fpdesc from ventas where " + qywhere + inner + " and fclienten<>'Anulado' Order By fdate Desc;"

        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                For i As Integer = 0 To MyData.Rows.Count - 1
                    ' Header columns end up as 0 = date, 1 = ftipo (document type), 2 = fpedid, 3
                    ' = fpdesc (global discount percent).
                    grd1.Rows.Add(CDate(FechaFormatedCustomFromYMD(MyData.Rows(i)("fdate").ToString())), MyData.Rows(i)("ftipo").ToString(), MyData.Rows(i)("fpedid").ToString(),
                                  CDbl(Reemplazardecimales(MyData.Rows(i)("fpdesc").ToString())))
                Next
            End If
            ' Closed here because Inf_CargarLosItemsHereNew opens the same shared connection again
            ' for each order.
            CN_Close(CoN)

            If grd1.Rows.Count > 0 Then
                encontrado = True
            End If
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
        ' Also reached after the Catch has already returned. At this point it only triggers when
        ' the query returned no rows.
        If encontrado = False Then
            Return False
        End If

        '*** reprepa grid virtual 
        PreparaVirtualGrid(14)

        ' The virtual grid is reset before this loop, so totals from an earlier run do not carry
        ' over into this one.
        For tmp_row = 0 To grd1.Rows.Count - 1

            ' The order number, document type and date are passed to the next method in that
            ' order, landing in its nfile, ante and ndate parameters.
            Dim nPedido As Integer = Val(grd1.Item(2, tmp_row).Value)
            Dim nFile As String = grd1.Item(0, tmp_row).Value
            Dim nDate As String = grd1.Item(1, tmp_row).Value
            Dim GlobalDescuentodouble As Double = grd1.Item(3, tmp_row).Value
            Dim nTipoventa, nDocRealFind As Integer
            nTipoventa = 0 : nDocRealFind = 0

            ' First value is the item-type filter (eserv) and second is the grouping mode
            ' (comitem). Values not listed, such as 3, keep 0/0, meaning products and type-2 items
            ' grouped by code only.
            If shinforme = 0 Then
                nTipoventa = 0 : nDocRealFind = 0
            ElseIf shinforme = 1 Then
                nTipoventa = 1 : nDocRealFind = 0
            ElseIf shinforme = 2 Then
                nTipoventa = 0 : nDocRealFind = 1
            ElseIf shinforme = 4 Then
                nTipoventa = 0 : nDocRealFind = 2
            ElseIf shinforme = 5 Then
                nTipoventa = 5 : nDocRealFind = 0
            End If

            ' Each order adds its count of lines that were either appended or merged. Orders whose
            ' document type is rejected add 0.
            tempNrows = tempNrows + Inf_ProductosVendidosEnRangoNew(nPedido, nDate, nFile, nTipoventa, nDocRealFind, GlobalDescuentodouble, False, EltipoDocaBuscar)

        Next

        If tempNrows <= 0 Then
            Return False
        End If

        ' Same shinforme mapping as inside the loop, applied to the final rendering call.
        Dim NTipoVentaSearch, nDocRealSearch As Integer
        NTipoVentaSearch = 0 : nDocRealSearch = 0
        If shinforme = 0 Then
            NTipoVentaSearch = 0 : nDocRealSearch = 0
        ElseIf shinforme = 1 Then
            NTipoVentaSearch = 1 : nDocRealSearch = 0
        ElseIf shinforme = 2 Then
            NTipoVentaSearch = 0 : nDocRealSearch = 1
        ElseIf shinforme = 4 Then
            NTipoVentaSearch = 0 : nDocRealSearch = 2
        ElseIf shinforme = 5 Then
            NTipoVentaSearch = 5 : nDocRealSearch = 0
        End If

        ' With prepararfinal=True, the order arguments are not read. This call only renders
        ' VirtualGrid.
        Inf_ProductosVendidosEnRangoNew("", "", "", NTipoVentaSearch, nDocRealSearch, 0, True, EltipoDocaBuscar)
        Return True
    End Function

    ''' <summary>
    ''' In load mode it merges one order's lines into VirtualGrid and returns how many lines it
    ''' accepted. In final mode it builds the report grid from VirtualGrid and returns its row
    ''' count.
    ''' </summary>
    Private Function Inf_ProductosVendidosEnRangoNew(nfile As String, ante As String, ndate As String, eserv As Short, comitem As Short, GlobalDescuento As Double, prepararfinal As Boolean, EltipoDocaBuscar As Short) As Integer
        '*** comitem -> este valor me define si es detallado o no 
        ' eserv -> servicio, producto , ambos 
        Dim tmp_row As Integer

        If prepararfinal = False Then
            Dim gq As New DataGridView()
            Dim ii As Integer
            ' Column 34 is added but never filled. The loader writes indices 0 to 33.
            For ii = 0 To 34
                gq.Columns.Add(ii, "c" + CStr(ii))
            Next

            gq.AllowUserToAddRows = False
            Dim sh As Boolean = Inf_CargarLosItemsHereNew(Val(nfile), ante, ndate, gq, EltipoDocaBuscar)
            If sh = False Then Return 0
            Dim n As Integer
            Dim tmpcodx As String = ""
            For n = 0 To gq.RowCount - 1
                Dim meqServ As Short, meqserv1 As Short
                ' eserv 0 accepts item types 0 and 2, eserv 1 accepts only 1, and eserv 5 accepts
                ' only 5. eserv 5 also forces grouping by code and unit price.
                If eserv = 0 Then meqServ = 0 : meqserv1 = 2
                If eserv = 1 Then meqServ = 1 : meqserv1 = 1
                If eserv = 5 Then meqServ = 5 : meqserv1 = 5 : comitem = 1

                If Val(gq(13, n).Value) = meqServ Or Val(gq(13, n).Value) = meqserv1 Then
                    ' Grouping key: mode 0 uses code only, mode 1 uses code plus unit price
                    ' (column 3), and mode 2 uses code plus column 24 (dv_utcode).
                    If comitem = 0 Then
                        tmpcodx = _EncuentraResultadoNew(gq(1, n).Value, 1, 0, "", 0)
                    ElseIf comitem = 1 Then
                        tmpcodx = _EncuentraResultadoNew(gq(1, n).Value, 1, 1, gq(3, n).Value, 3)
                    ElseIf comitem = 2 Then
                        tmpcodx = _EncuentraResultadoNew(gq(1, n).Value, 1, 1, gq(24, n).Value, 10)
                    End If

                    ' Column 4 is the line total, not the unit price. With a total of 200 and a
                    ' 10% order discount, dsmcx is 20 and the total becomes 180.
                    Dim pricev As Double = gq(4, n).Value
                    Dim dsmcx As Double = 0.0#
                    dsmcx = (pricev * GlobalDescuento) / 100
                    If dsmcx > 0 Then pricev = My_Formati(pricev - dsmcx, decTot, 1)

                    ' Quantity is scaled by the pack size (dv_qtyemp) only when that size is above
                    ' 1. For example, 3 packs of 12 count as 36 units.
                    Dim AnulaPedidoAtributo As Double
                    AnulaPedidoAtributo = 1.0#
                    If IsNumeric(gq(23, n).Value) Then
                        If CDbl(gq(23, n).Value) > 1 Then AnulaPedidoAtributo = gq(23, n).Value
                    End If

                    ' "x" means no matching row yet. A new row is appended with 14 values: 0 qty,
                    ' 1 code, 2 details, 3 unit price, 4 total, 5 tax name, 6 unit, 7 warranty, 8
                    ' department id, 9 cost, 10 utcode, 13 item type.
                    If tmpcodx = "x" Then
                        Try
                            VirtualGrid.Rows.Add((CDbl(gq(0, n).Value) * AnulaPedidoAtributo), gq(1, n).Value, gq(2, n).Value, gq(3, n).Value,
                                                 My_Formati(pricev, decTot, 1),
                                                 gq(5, n).Value, gq(6, n).Value, gq(7, n).Value,
                                                 gq(8, n).Value, gq(11, n).Value, gq(24, n).Value, "", "", gq(13, n).Value)
                            ' A row that throws while being added is skipped and not counted.
                            tmp_row = tmp_row + 1
                        Catch ex As Exception

                        End Try

                    Else
                        ' Merges into the existing row by summing qty, total and cost. The unit
                        ' price in column 3 keeps the value from the first line that created the
                        ' row.
                        With VirtualGrid
                            Dim nNum As Integer = Val(tmpcodx)
                            .Item(0, nNum).Value += (CDbl(gq(0, n).Value) * AnulaPedidoAtributo)
                            .Item(4, nNum).Value += pricev
                            .Item(9, nNum).Value += CDbl(gq(11, n).Value)
                        End With

                        tmp_row = tmp_row + 1
                    End If

                End If
            Next

            Return tmp_row
        Else
            ' Final mode rebuilds the report grid from scratch. Currency and tax labels come from
            ' Mone and IVApais.
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Dim n As Integer
            Lreports.dbh.Columns.Add(0, "Codigo")
            Lreports.dbh.Columns.Add(1, "Producto")
            Lreports.dbh.Columns.Add(2, "Departamento")
            Lreports.dbh.Columns.Add(3, "Precio " + Mone.ToString)
            Lreports.dbh.Columns.Add(4, IVApais.ToString)
            Lreports.dbh.Columns.Add(5, "Salidas")
            Lreports.dbh.Columns.Add(6, "Total Salidas S/" + IVApais.ToString + " " + Mone.ToString)
            Lreports.dbh.Columns.Add(7, "Total Costo " + Mone.ToString)
            Lreports.dbh.Columns.Add(8, "Total " + IVApais.ToString + " " + Mone.ToString)
            Lreports.dbh.Columns.Add(9, "Tipo Unidad")
            Lreports.dbh.Columns.Add(10, "Tipo Producto")


            Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            For n = 0 To VirtualGrid.RowCount - 1
                Dim Tempvaltax As Double
                Dim TaxvalCalc As String
                ' Tax is recomputed from the accumulated total and the rate looked up by tax name.
                ' A total of 180 at a rate of 16 gives 28.8.
                Tempvaltax = DevTaxNowValorDbl(VirtualGrid(5, n).Value)
                TaxvalCalc = My_Formati((CDbl(VirtualGrid(4, n).Value) * CDbl(Format(Tempvaltax, "00.00"))) / 100, decTot, 1)
                ' Department names are resolved from the numeric id stored in column 8.
                Dim depnamex As String = DevolverDepartayMarcaSTR(0, Val(VirtualGrid(8, n).Value))
                Lreports.dbh.Rows.Add(VirtualGrid(1, n).Value, VirtualGrid(2, n).Value, depnamex, My_Formati(VirtualGrid(3, n).Value, decTot, 1),
                                      VirtualGrid(5, n).Value, VirtualGrid(0, n).Value,
                                      My_Formati(VirtualGrid(4, n).Value, decTot, 1),
                                      My_Formati(VirtualGrid(9, n).Value, decTot, 1),
                                      TaxvalCalc, VirtualGrid(6, n).Value, DevTipoProdVendidoSTR(Val(VirtualGrid(13, n).Value)))
            Next

            ' Rows are sorted by product code, which is column 1 of the report grid.
            Lreports.dbh.Sort(Lreports.dbh.Columns(1), System.ComponentModel.ListSortDirection.Ascending)

            ' Called after the sort, so the totals are computed over the final rows.
            Suma_Inf_ProdVendidosEnRango()

            ' After the loop, n equals VirtualGrid.RowCount.
            Return n
        End If


    End Function
    ''' <summary>
    ''' Returns the first matching VirtualGrid row index as text, or "x" when nothing matches. Both
    ''' comparisons ignore case. With ifirst=1, both the ubicafield and ubicafield1 columns must
    ''' match. Otherwise only ubicafield is compared.
    ''' </summary>
    Function _EncuentraResultadoNew(icomp As String, ubicafield As Integer, ifirst As Short, icomp1 As String, ubicafield1 As Integer) As String
        'Busca y asigna la fila del item del pedido 
        If VirtualGrid.Rows.Count = 0 Then Return "x"
        Dim DyGrid As Integer
        Dim nResult As String = "x"
        For DyGrid = 0 To VirtualGrid.RowCount - 1
            If ifirst = 1 Then
                If UCase(icomp) = UCase(VirtualGrid.Item(ubicafield, DyGrid).Value) And UCase(icomp1) = UCase(VirtualGrid.Item(ubicafield1, DyGrid).Value) Then
                    nResult = DyGrid
                    Exit For
                End If
            Else
                If UCase(icomp) = UCase(VirtualGrid.Item(ubicafield, DyGrid).Value) Then
                    nResult = DyGrid
                    Exit For
                End If
            End If

        Next
        Return nResult
    End Function
    ''' <summary>
    ''' Loads one order's item lines into obju, which must be a DataGridView with at least 34
    ''' columns. Returns True only if at least one line was loaded.
    ''' </summary>
    Private Function Inf_CargarLosItemsHereNew(Npedido As Integer, ante As String, ndate As String, obju As Object, tipoDocSearch As Short) As Boolean
        Dim gdPrepara As DataGridView
        gdPrepara = obju
        Dim multipliT As String = ""
        Dim ntmsx As Integer
        ' The document type selects the dv_freenow value stored with the lines: FCT 0, NCD 1, NDB
        ' 3. NTE and any other type use 0.
        Select Case ante
            Case "FCT"
                ntmsx = 0
            Case "NCD"
                ntmsx = 1
            Case "NDB"
                ntmsx = 3
            Case Else
                ntmsx = 0
        End Select
        ' tipoDocSearch 1 accepts only FCT and 2 accepts only NTE. 3 accepts FCT, NTE and NDB,
        ' plus NCD with the sign flipped. Any other value accepts FCT, NTE and NDB. A rejected
        ' type returns False without querying.
        If tipoDocSearch = 1 Then
            If ante = "FCT" Then
                multipliT = ""
            Else
                Return False
            End If
        ElseIf tipoDocSearch = 2 Then
            If ante = "NTE" Then
                multipliT = ""
            Else
                Return False
            End If
        ElseIf tipoDocSearch = 3 Then
            If ante = "FCT" Or ante = "NTE" Or ante = "NDB" Then
                multipliT = ""
            ElseIf ante = "NCD" Then
                ' Prefixing "-" before the string is converted makes credit-note quantity, price
                ' and cost negative, so they subtract from the merged totals.
                multipliT = "-"
            Else
                Return False
            End If
        Else
            If ante = "FCT" Or ante = "NTE" Or ante = "NDB" Then
                multipliT = ""
            Else
                Return False
            End If
        End If


        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
        MyData = New DataTable()
        MyCommand.Connection = CoN
        ' Lines are matched on order id, document flag and sale date together, because the same
        ' order number alone does not select the lines.
        MyCommand.CommandText = "select * from docventas where dv_idpedido=" + Npedido.ToString + " and dv_freenow=" + ntmsx.ToString + " and dv_dateseals='" + FechaFormatedYMD(ndate) + "'"
        MyAdapter.SelectCommand = MyCommand
        Try
            ' The target grid is cleared so that lines from the previous order do not remain.
            gdPrepara.Rows.Clear()
            MyAdapter.Fill(MyData)
            Dim tmpx As String = ""
            Dim encontrado As Boolean = False
            If MyData.Rows.Count > 0 Then
                For n As Integer = 0 To MyData.Rows.Count - 1
                    Dim wH(0 To 33) As String
                    Dim cantoriginal As Double
                    cantoriginal = Reemplazardecimales(MyData.Rows(n)("dv_qty").ToString())
                    wH(0) = multipliT + CStr(cantoriginal)
                    wH(1) = MyData.Rows(n)("dv_code").ToString
                    wH(2) = MyData.Rows(n)("dv_details").ToString
                    ' Only the price carries the sign, so the line total nprice*qty is negative
                    ' for credit notes. For example, -12.5 × 3 gives -37.5.
                    Dim nprice As Double = multipliT + Reemplazardecimales(MyData.Rows(n)("dv_priceunit").ToString())
                    Dim ntextotal As Double = My_Formati(nprice * cantoriginal, decTot, 0)
                    wH(3) = My_Formati(nprice, decTot, 1)
                    wH(4) = My_Formati(ntextotal, decTot, 1)
                    Dim pestd As Integer = Val(MyData.Rows(n)("dv_taxid").ToString())
                    Dim pestd1 As Integer = Val(MyData.Rows(n)("dv_medida").ToString())
                    Dim pestd2 As Integer = Val(MyData.Rows(n)("dv_iddeparta").ToString())
                    wH(5) = DevTaxNameSTR(pestd)
                    wH(6) = DevUniMedidaStr(pestd1)
                    wH(7) = MyData.Rows(n)("dv_garantia").ToString
                    wH(8) = pestd2
                    Dim txcss As Double
                    txcss = Reemplazardecimales(MyData.Rows(n)("dv_costo").ToString())
                    wH(11) = multipliT + My_Formati(txcss, decTot, 1)
                    wH(12) = Val(MyData.Rows(n)("dv_obliga").ToString())
                    wH(13) = Val(MyData.Rows(n)("dv_cce").ToString())
                    wH(14) = FechaFormatedCustomFromYMD(MyData.Rows(n)("dv_vencelote").ToString())
                    wH(15) = Val(MyData.Rows(n)("dv_ubica").ToString())
                    wH(16) = Reemplazardecimales(MyData.Rows(n)("dv_dctos").ToString())
                    wH(17) = Reemplazardecimales(MyData.Rows(n)("dv_comision").ToString())
                    wH(18) = MyData.Rows(n)("dv_lotes").ToString()
                    wH(19) = FechaFormatedCustomFromYMD(MyData.Rows(n)("dv_fechalote").ToString())
                    wH(20) = Val(MyData.Rows(n)("dv_talla").ToString())
                    wH(21) = Val(MyData.Rows(n)("dv_color").ToString())
                    wH(22) = MyData.Rows(n)("dv_empaque").ToString
                    wH(23) = Reemplazardecimales(MyData.Rows(n)("dv_qtyemp").ToString())
                    wH(24) = MyData.Rows(n)("dv_utcode").ToString()
                    wH(25) = Reemplazardecimales(MyData.Rows(n)("dv_taxvalue").ToString())
                    wH(26) = Val(MyData.Rows(n)("dv_msellers").ToString())
                    wH(27) = Val(MyData.Rows(n)("dv_thirds").ToString())
                    wH(28) = MyData.Rows(n)("dv_ref").ToString()
                    Dim refaddx As Integer
                    refaddx = Val(MyData.Rows(n)("dv_idsupdep").ToString())
                    wH(29) = refaddx
                    wH(30) = Reemplazardecimales(MyData.Rows(n)("dv_devueltos").ToString())
                    wH(31) = 0
                    wH(32) = 0
                    wH(33) = ""
                    ' The 34-element array fills columns 0 to 33 in order. Indices 9 and 10 are
                    ' left as Nothing.
                    gdPrepara.Rows.Add(wH)
                    encontrado = True
                Next
            End If
            CN_Close(CoN)
            Return encontrado
        Catch ex As Exception
            ' On any error the connection is closed and the method falls through to return False.
            CN_Close(CoN)
        End Try

        Return False
    End Function
#End Region


End Class
