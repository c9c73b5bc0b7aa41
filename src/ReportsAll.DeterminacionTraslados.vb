' Fills the shared report grid Lreports.dbh for two reports and returns True only when at least
' one row was added. Rep_Product_ByDetermination reads every product from the database and totals
' stock across the main count and ten deposits. It also expresses cost and sale price in two
' currencies and marks each row as profit or loss. Inf_InvTrasladoRecibido instead reads a
' pipe-delimited transfer file from the company data folder, copies selected fields into 28
' columns and writes item, quantity and cost totals into the report labels. Both clear the grid's
' columns and rows first, so whichever runs last decides the grid's layout and contents.
Partial Public Class ReportsAll

#Region "Modulo de Determinacion"
    ''' <summary>
    ''' Returns False when the connection fails, because the function value is never set on that
    ''' path and keeps Boolean's default. It also returns False when any step throws; otherwise it
    ''' returns True only if the query produced at least one grid row.
    ''' </summary>
    Public Function Rep_Product_ByDetermination() As Boolean

        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then

        Else

            MyData = New DataTable
            MyCommand.Connection = CoN
            Dim fieldsINV As String
            ' The leading comma lets these stock fields be appended straight after piva in the
            ' select list.
            fieldsINV = ",pexiste,pdeposito1,pdeposito2,pdeposito3,pdeposito4,pdeposito5,pdeposito6,pdeposito7,pdeposito8,pdeposito9,pdeposito10,pcomprometido,pproduce"
            Dim consulta As String = "select pcode,pdescribe,pmedida,pdepartamento,pmoneydif,pcosto,pventa1,pporc1,piva" + fieldsINV + " from productos order by pdescribe asc;"

            Try

                MyCommand.CommandText = consulta
                MyAdapter.SelectCommand = MyCommand
                MyAdapter.Fill(MyData)

                ' Columns are rebuilt on every call because the same grid holds other reports with
                ' other layouts. The indexes added here are the positions the Rows.Add call below
                ' fills.
                Lreports.dbh.Columns.Clear()
                Lreports.dbh.Rows.Clear()


                Lreports.dbh.Columns.Add(0, "Codigo")
                Lreports.dbh.Columns.Add(1, "Producto")
                Lreports.dbh.Columns.Add(2, "Departamento")
                Lreports.dbh.Columns.Add(3, "Existencia")
                Lreports.dbh.Columns.Add(4, "Costo " + Mone.ToString)
                Lreports.dbh.Columns.Add(5, "Costo " + Monex1.ToString)
                Lreports.dbh.Columns.Add(6, "P.Venta " + Mone.ToString)
                Lreports.dbh.Columns.Add(7, "P.Venta " + Monex1.ToString)
                Lreports.dbh.Columns.Add(8, "Tasa Cambio")
                Lreports.dbh.Columns.Add(9, "% Ganancia")
                Lreports.dbh.Columns.Add(10, "% Ganancia Afectada")
                Lreports.dbh.Columns.Add(11, "Ganancia Neta " + Mone.ToString)
                Lreports.dbh.Columns.Add(12, "Ganancia Neta " + Monex1.ToString)
                Lreports.dbh.Columns.Add(13, "Resultado")



                ' Every numeric column is right-aligned, from Existencia (3) through Ganancia Neta
                ' (12); the text columns 0-2 and Resultado (13) keep the default alignment.
                Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                Dim p As Boolean = False
                For d As Integer = 0 To MyData.Rows.Count - 1

                    ' Each stock figure is formatted with the decimal count DevFormatoUnidadINT
                    ' gives for the product's unit, normalized by Reemplazardecimales, and only
                    ' then parsed. A value CDbl cannot read throws, ends the whole report in the
                    ' Catch, and leaves the rows already added in the grid.
                    Dim pexiste As Double = CDbl(Reemplazardecimales(My_Formati(MyData.Rows(d)("pexiste").ToString, DevFormatoUnidadINT(MyData.Rows(d)("pmedida").ToString), 0)))
                    Dim dep1 As Double = CDbl(Reemplazardecimales(My_Formati(MyData.Rows(d)("pdeposito1").ToString, DevFormatoUnidadINT(MyData.Rows(d)("pmedida").ToString), 0)))
                    Dim dep2 As Double = CDbl(Reemplazardecimales(My_Formati(MyData.Rows(d)("pdeposito2").ToString, DevFormatoUnidadINT(MyData.Rows(d)("pmedida").ToString), 0)))
                    Dim dep3 As Double = CDbl(Reemplazardecimales(My_Formati(MyData.Rows(d)("pdeposito3").ToString, DevFormatoUnidadINT(MyData.Rows(d)("pmedida").ToString), 0)))
                    Dim dep4 As Double = CDbl(Reemplazardecimales(My_Formati(MyData.Rows(d)("pdeposito4").ToString, DevFormatoUnidadINT(MyData.Rows(d)("pmedida").ToString), 0)))
                    Dim dep5 As Double = CDbl(Reemplazardecimales(My_Formati(MyData.Rows(d)("pdeposito5").ToString, DevFormatoUnidadINT(MyData.Rows(d)("pmedida").ToString), 0)))
                    Dim dep6 As Double = CDbl(Reemplazardecimales(My_Formati(MyData.Rows(d)("pdeposito6").ToString, DevFormatoUnidadINT(MyData.Rows(d)("pmedida").ToString), 0)))
                    Dim dep7 As Double = CDbl(Reemplazardecimales(My_Formati(MyData.Rows(d)("pdeposito7").ToString, DevFormatoUnidadINT(MyData.Rows(d)("pmedida").ToString), 0)))
                    Dim dep8 As Double = CDbl(Reemplazardecimales(My_Formati(MyData.Rows(d)("pdeposito8").ToString, DevFormatoUnidadINT(MyData.Rows(d)("pmedida").ToString), 0)))
                    Dim dep9 As Double = CDbl(Reemplazardecimales(My_Formati(MyData.Rows(d)("pdeposito9").ToString, DevFormatoUnidadINT(MyData.Rows(d)("pmedida").ToString), 0)))
                    Dim dep10 As Double = CDbl(Reemplazardecimales(My_Formati(MyData.Rows(d)("pdeposito10").ToString, DevFormatoUnidadINT(MyData.Rows(d)("pmedida").ToString), 0)))

                    ' Existencia shows the sum of all eleven locations, later formatted with zero
                    ' decimals.
                    Dim totalExistencia As Double = pexiste + dep1 + dep2 + dep3 + dep4 + dep5 + dep6 + dep7 + dep8 + dep9 + dep10


                    Dim c1 As Double = 0
                    Dim v1 As Double = 0
                    Dim c1dif As Double = 0
                    Dim v1dif As Double = 0

                    c1 = CDbl(Reemplazardecimales(MyData.Rows(d)("pcosto").ToString))
                    v1 = CDbl(Reemplazardecimales(MyData.Rows(d)("pventa1").ToString))


                    ' pmoneydif selects the currency the stored cost and price are in. Both values
                    ' are adjusted with that currency's internal exchange rate before any tax or
                    ' margin math.
                    Dim MND As Integer = CInt(Val(MyData.Rows(d)("pmoneydif").ToString))
                    Dim valcambio As Double = DevMonedaValorcambioInternaDBL(DevMonedaSTR(MND))

                    c1 = PriceInDifMoneyUPS(c1, valcambio)
                    v1 = PriceInDifMoneyUPS(v1, valcambio)

                    ' piva indexes the tax table; the rate comes back as a percentage such as 16,
                    ' which the divisor below relies on.
                    Dim impproduct As Short = CShort(Val(MyData.Rows(d)("piva").ToString))
                    Dim taxper As Double = DevTaxNowValorDbl(DevTaxNameSTR(impproduct))

                    If yesIva = True Then
                        ' The divisor is built as text because Val always reads a period as the
                        ' decimal point. For taxper 16, Format gives "16.00" or "16,00", the
                        ' separator is dropped, and Val sees "1.1600" and returns 1.16. A sale price of 116 then
                        ' becomes 100. This only holds for rates below 100.
                        v1 = My_Formati(CDbl(v1) / Val("1." + Replace(Replace(Format(taxper, "00.00"), ",", ""), ".", "")), decTot, 0)
                    End If

                    ' Currency 1 drives the Monex1 columns. Because valcambio is overwritten here,
                    ' the Tasa Cambio column shows this rate rather than the product's own
                    ' currency rate.
                    Dim moneyu As Integer = 1
                    valcambio = DevMonedaValorcambioInternaDBL(DevMonedaSTR(moneyu))
                    c1dif = PriceInDifMoneyDownS(c1, valcambio)
                    v1dif = PriceInDifMoneyDownS(v1, valcambio)

                    ' The margin uses the tax-free sale price when yesIva is set. Example: a price
                    ' of 116 at 16% becomes 100, and with a cost of 80 the net gain in the main
                    ' currency is 20.
                    Dim proporcion As Double = DevPorcent(c1, v1)
                    Dim ganancianeta As Double = v1 - c1
                    Dim ganancianetadif As Double = v1dif - c1dif


                    ' Zero margin counts as a loss: only a proporcion above zero keeps "Con
                    ' Utilidad".
                    Dim resultadoganancia As String = "Con Utilidad"

                    If proporcion <= 0 Then
                        resultadoganancia = "En Perdida"
                    End If

                    ' Values are passed in column order 0-13. Column 9 is the stored pporc1 margin
                    ' and column 10 the recomputed one, so the two differ whenever the stored
                    ' margin no longer matches the current cost and price.
                    Lreports.dbh.Rows.Add(MyData.Rows(d)("pcode").ToString, MyData.Rows(d)("pdescribe").ToString, MyData.Rows(d)("pdepartamento").ToString, My_Formati(totalExistencia, 0, 0), _
                                          My_Formati(c1, decTot, 1), My_Formati(c1dif, decTot, 1), My_Formati(v1, decTot, 1), My_Formati(v1dif, decTot, 1), My_Formati(valcambio, decTot, 1), My_Formati(CDbl(Reemplazardecimales(MyData.Rows(d)("pporc1").ToString)), decTot, 1),
                                          My_Formati(proporcion, decTot, 1), My_Formati(ganancianeta, decTot, 1), My_Formati(ganancianetadif, decTot, 1), resultadoganancia)

                Next d
                ' SumaProdDetermi is called only after every product row is in the grid and the
                ' connection is closed.
                CN_Close(CoN)
                SumaProdDetermi()
                If Lreports.dbh.Rows.Count > 0 Then
                    Rep_Product_ByDetermination = True
                Else
                    Rep_Product_ByDetermination = False
                End If
            Catch ex As Exception
                ' The connection is closed here too, since the close at the end of the Try is
                ' skipped when a row throws.
                CN_Close(CoN)
                Rep_Product_ByDetermination = False
            End Try


        End If
    End Function
#End Region

#Region "Inf Traslados Recibidos Res"
    Friend Function Inf_InvTrasladoRecibido(ByVal nfile As String, Optional ByVal VeroImprimir As Single = 0) As Boolean

        ' The RTRRFS-IN file is preferred; when it does not exist, the R-IN file with the same
        ' identifier is read instead. If neither exists, FileOpen throws and the function returns
        ' False.
        Dim nfs As String = RutaMain.ToString + EmpFolder + "Data\RTRRFS-IN" + nfile + ".Res"

        Dim RefFile As Boolean
        If Not My.Computer.FileSystem.FileExists(nfs) Then
            nfs = RutaMain.ToString + EmpFolder + "Data\R-IN" + nfile + ".Res"
            RefFile = True
        End If


        ' One builder is reused for every line by resetting its Length to zero.
        Dim comprar As New Text.StringBuilder


        Try

            ' The grid is rebuilt with 28 columns, whose order matches the DArray slots filled
            ' below.
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()

            Lreports.dbh.Columns.Add(0, "ID Traslado")
            Lreports.dbh.Columns.Add(1, "Fecha Recepción")
            Lreports.dbh.Columns.Add(2, "Tipo")
            Lreports.dbh.Columns.Add(3, "Código")
            Lreports.dbh.Columns.Add(4, "Descripción")
            Lreports.dbh.Columns.Add(5, "Cantidad")
            Lreports.dbh.Columns.Add(6, "Costo Full * ")
            Lreports.dbh.Columns.Add(7, "Total Costos " + Mone.ToString)
            Lreports.dbh.Columns.Add(8, "Origen")
            Lreports.dbh.Columns.Add(9, "Destino")
            Lreports.dbh.Columns.Add(10, "Tipo Unidad")

            Lreports.dbh.Columns.Add(11, "Usuario Origen")
            Lreports.dbh.Columns.Add(12, "Equipo Origen")
            Lreports.dbh.Columns.Add(13, "Usuario Receptor")
            Lreports.dbh.Columns.Add(14, "Equipo Receptor")
            Lreports.dbh.Columns.Add(15, "Fecha Aplicación")
            Lreports.dbh.Columns.Add(16, "Cant. Faltante")
            Lreports.dbh.Columns.Add(17, "Ext. Local")
            Lreports.dbh.Columns.Add(18, "Deposito 1")
            Lreports.dbh.Columns.Add(19, "Deposito 2")
            Lreports.dbh.Columns.Add(20, "Deposito 3")

            Lreports.dbh.Columns.Add(21, "Deposito 4")
            Lreports.dbh.Columns.Add(22, "Deposito 5")
            Lreports.dbh.Columns.Add(23, "Deposito 6")
            Lreports.dbh.Columns.Add(24, "Deposito 7")
            Lreports.dbh.Columns.Add(25, "Deposito 8")
            Lreports.dbh.Columns.Add(26, "Deposito 9")
            Lreports.dbh.Columns.Add(27, "Deposito 10")


            Lreports.dbh.Columns(4).Width = 200
            Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(21).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(22).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(23).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(24).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(25).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(26).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(26).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(27).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' File number 1 is fixed, so it must not already be open elsewhere when this runs;
            ' Finally closes it on every path.
            FileOpen(1, nfs, OpenMode.Input)
            Dim cantsum As Double = 0
            Dim costotalsum As Double = 0
            Do While Not EOF(1)
                comprar.Length = 0
                comprar.Append(LineInput(1))
                Dim Arraycom As String() = Split(comprar.ToString, "|")
                ' Only lines with more than 31 fields (UBound above 30) are loaded. Shorter lines
                ' are skipped without error and add nothing to the totals.
                If UBound(Arraycom) > 30 Then
                    ' Fields are copied by position: 0-5 directly, 7-11 to slots 6-10 (field 6 is
                    ' skipped), 17-20 to 11-14 and 33-45 to 15-27. For example, file field 8 ends
                    ' up in Total Costos.
                    Dim DArray(30) As String
                    DArray(0) = Arraycom(0)
                    DArray(1) = Arraycom(1)
                    DArray(2) = Arraycom(2)

                    DArray(3) = Arraycom(3)
                    DArray(4) = Arraycom(4)
                    DArray(5) = Arraycom(5)

                    DArray(6) = Arraycom(7)
                    DArray(7) = Arraycom(8)
                    DArray(8) = Arraycom(9)

                    DArray(9) = Arraycom(10)
                    DArray(10) = Arraycom(11)
                    DArray(11) = Arraycom(17)
                    DArray(12) = Arraycom(18)
                    DArray(13) = Arraycom(19)
                    DArray(14) = Arraycom(20)

                    DArray(15) = Arraycom(33)
                    DArray(16) = Arraycom(34)
                    DArray(17) = Arraycom(35)
                    DArray(18) = Arraycom(36)
                    DArray(19) = Arraycom(37)
                    DArray(20) = Arraycom(38)
                    DArray(21) = Arraycom(39)
                    DArray(22) = Arraycom(40)
                    DArray(23) = Arraycom(41)
                    DArray(24) = Arraycom(42)
                    DArray(25) = Arraycom(43)
                    DArray(26) = Arraycom(44)
                    DArray(27) = Arraycom(45)

                    ' Quantity and total cost are summed only when the text parses as a number. An
                    ' empty or non-numeric field adds nothing to the totals, but its row is still
                    ' shown.
                    If IsNumeric(DArray(5)) = True Then
                        cantsum = cantsum + CDbl(DArray(5))
                    End If
                    If IsNumeric(DArray(7)) = True Then
                        costotalsum = costotalsum + CDbl(DArray(7))
                    End If

                    Lreports.dbh.Rows.Add(DArray)
                End If
            Loop
            ' Item count is the number of grid rows, the product total is the summed quantity with
            ' three decimals, and the cost total uses decTot decimals.
            Lreports.BorrarAqui()
            Lreports.lbl1.Text = "Total Items"
            Lreports.lbl2.Text = "Total Productos"
            Lreports.lbl3.Text = "Total Costos"
            Lreports.lblp1.Text = CStr(Lreports.dbh.Rows.Count)
            Lreports.lblp2.Text = FormatearTotalesenCantidades(My_Formati(cantsum, 3, 1))
            Lreports.lblp3.Text = FormatearTotalesenCantidades(My_Formati(costotalsum, decTot, 1))

            If Lreports.dbh.RowCount > 0 Then
                Inf_InvTrasladoRecibido = True
            Else
                Inf_InvTrasladoRecibido = False
            End If

        Catch ex As Exception
            FileClose(1)
            Inf_InvTrasladoRecibido = False

        Finally
            FileClose(1)
        End Try


    End Function
#End Region

End Class
