' Two report builders fill the shared Lreports.dbh grid from MySQL. One lists lots with an expiry
' status and stock per location. The other lists products flagged for size or color, each followed
' by one sub-row per size/color entry. Both open the connection with ConectaLe, reuse the shared
' MyData, MyCommand, MyAdapter and CoN objects, and close the connection with CN_Close. Both
' return True only when the grid ends up with at least one row, and an exception inside the Try
' closes the connection and returns False. The lot report writes rows during the query loop and
' then makes a second pass that adds product details; the size/color report first stages rows in
' VirtualGrid and copies them across once the headers are set.
Imports MySql.Data.MySqlClient
Partial Public Class ReportsAll

    ''' <summary>
    ''' Builds the lot report. When sivencido is True, only lots that are expired or near expiry are
    ''' kept. When siexistencia is True, the query keeps only lots with stock above zero in at least
    ''' one location.
    ''' </summary>
    Friend Function Rep_LotesAll_List(ByVal sivencido As Boolean, ByVal siexistencia As Boolean) As Boolean
        ' On a failed connection the grid is left untouched and the caller gets False.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Return False
        Else
            Dim contadores As Integer

            ' Columns are rebuilt on every call, so positions 0 to 21 are fixed. Later code writes
            ' by index (5 for the red mark; 1 and 18 to 21 for product details), so reordering
            ' these headers means changing those indexes too.
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Codigo")
            Lreports.dbh.Columns.Add(1, "Producto")
            Lreports.dbh.Columns.Add(2, "Nro. Lote")
            Lreports.dbh.Columns.Add(3, "Vencimiento")
            Lreports.dbh.Columns.Add(4, "Status Vence ")
            Lreports.dbh.Columns.Add(5, "Total Existencias")
            Lreports.dbh.Columns.Add(6, "Precio *")

            Lreports.dbh.Columns.Add(7, "Exist. Local")
            Lreports.dbh.Columns.Add(8, "Deposito 1")
            Lreports.dbh.Columns.Add(9, "Deposito 2")
            Lreports.dbh.Columns.Add(10, "Deposito 3")
            Lreports.dbh.Columns.Add(11, "Deposito 4")
            Lreports.dbh.Columns.Add(12, "Deposito 5")
            Lreports.dbh.Columns.Add(13, "Deposito 6")
            Lreports.dbh.Columns.Add(14, "Deposito 7")
            Lreports.dbh.Columns.Add(15, "Deposito 8")
            Lreports.dbh.Columns.Add(16, "Deposito 9")
            Lreports.dbh.Columns.Add(17, "Deposito 10")

            Lreports.dbh.Columns.Add(18, "Departamento")
            Lreports.dbh.Columns.Add(19, "Sub-Departamento")
            Lreports.dbh.Columns.Add(20, "Marca")
            Lreports.dbh.Columns.Add(21, "Referencia")


            Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' MyData is shared, so a fresh table keeps rows from an earlier query out of this
            ' result.
            MyData = New DataTable
            MyCommand.Connection = CoN

            Dim stsTmp As String = "Select lpcode,lpcombo,lpvence,lexiste,lexiste1,lexiste2,lexiste3,lexiste4,lexiste5,lexiste6,lexiste7,lexiste8,lexiste9,lexiste10,lpprecio,lpcosto,lpor from Lotes"
            Dim caObse As String = ""

            ' Only this branch adds the order by lpcode clause. Without siexistencia there is no
            ' filter and no ordering, so rows come back in server order.
            If siexistencia Then caObse = " where lexiste>0 or lexiste1>0 or lexiste2>0 or lexiste3>0 or lexiste4>0 or lexiste5>0 or lexiste6>0 or lexiste7>0 or lexiste8>0 or lexiste9>0 or lexiste10>0 order by lpcode asc"


            MyCommand.CommandText = stsTmp & caObse & ";"
            Try
                MyAdapter.SelectCommand = MyCommand
                MyAdapter.Fill(MyData)
                If MyData.Rows.Count > 0 Then
                    Lreports.BorrarAqui()
                    For contadores = 0 To MyData.Rows.Count - 1
                        Dim ms0 As String = "Indeterminado"
                        Dim SiProcesar As Boolean = True
                        ' The reference date comes from the text of Main.LblFecaja. If that text
                        ' is not a date, CDate throws, the Catch runs and the report returns
                        ' False.
                        Dim Fechactual As Date = CDate(Main.LblFecaja.Text)

                        Dim Modo As Integer = 0
                        Dim FechTmpLote As String = MyData.Rows(contadores).Item("lpvence").ToString()

                        Dim FechaHoy As Date

                        FechaHoy = Today.Date

                        Dim FechaFinal As Date
                        ' The near-expiry window ends one month after the system date, not after
                        ' the label date. When the two are the same day, a lot expiring in two
                        ' weeks is "Por Vencer" and one expiring in six weeks is "Correcto".
                        FechaFinal = DateAdd(DateInterval.Month, 1, FechaHoy)

                        ' Each stock figure is read as text and converted through
                        ' Reemplazardecimales. TotsEx is the main stock plus the ten deposits, so
                        ' a lot with 4 in lexiste and 6 in lexiste3 totals 10.
                        Dim ExistTmp As Double = Reemplazardecimales(MyData.Rows(contadores).Item("lexiste").ToString())
                        Dim ExistTmp1 As Double = Reemplazardecimales(MyData.Rows(contadores).Item("lexiste1").ToString())
                        Dim ExistTmp2 As Double = Reemplazardecimales(MyData.Rows(contadores).Item("lexiste2").ToString())
                        Dim ExistTmp3 As Double = Reemplazardecimales(MyData.Rows(contadores).Item("lexiste3").ToString())
                        Dim ExistTmp4 As Double = Reemplazardecimales(MyData.Rows(contadores).Item("lexiste4").ToString())
                        Dim ExistTmp5 As Double = Reemplazardecimales(MyData.Rows(contadores).Item("lexiste5").ToString())
                        Dim ExistTmp6 As Double = Reemplazardecimales(MyData.Rows(contadores).Item("lexiste6").ToString())
                        Dim ExistTmp7 As Double = Reemplazardecimales(MyData.Rows(contadores).Item("lexiste7").ToString())
                        Dim ExistTmp8 As Double = Reemplazardecimales(MyData.Rows(contadores).Item("lexiste8").ToString())
                        Dim ExistTmp9 As Double = Reemplazardecimales(MyData.Rows(contadores).Item("lexiste9").ToString())
                        Dim ExistTmp10 As Double = Reemplazardecimales(MyData.Rows(contadores).Item("lexiste10").ToString())
                        Dim TotsEx As Double = ExistTmp + ExistTmp1 + ExistTmp2 + ExistTmp3 + ExistTmp4 + ExistTmp5 + ExistTmp6 + ExistTmp7 + ExistTmp8 + ExistTmp9 + ExistTmp10

                        ' If lpvence does not parse as a date, ms0 stays "Indeterminado" and Modo
                        ' stays 0. Because the first test wins, a lot expiring exactly on the
                        ' reference date counts as "Vencido", not "Por Vencer".
                        If IsDate(FechTmpLote) Then
                            If CDate(FechTmpLote) <= Fechactual Then
                                Modo = 1
                                ms0 = "Vencido"
                            ElseIf CDate(FechTmpLote) <= FechaFinal And CDate(FechTmpLote) >= Fechactual Then
                                Modo = 2
                                ms0 = "Por Vencer"
                            Else
                                ms0 = "Correcto"
                            End If
                        End If

                        ' With sivencido, only Modo 1 (expired) and Modo 2 (near expiry) pass.
                        ' Correct and undated lots are dropped. Without it, every fetched lot is
                        ' shown.
                        If sivencido = True Then
                            SiProcesar = False
                            If Modo > 0 Then SiProcesar = True
                        End If

                        If SiProcesar Then
                            Dim ms As String() = New String(22) {}
                            Dim Prce As Double = 0

                            ' Column 1 and columns 18 to 21 stay blank here and are filled by the
                            ' product pass after the connection closes.
                            ms(0) = "" & MyData.Rows(contadores).Item("lpcode").ToString()
                            ms(1) = ""
                            ms(2) = "" & MyData.Rows(contadores).Item("lpcombo").ToString()
                            ms(3) = "" & FechaFormatedCustomFromYMD(MyData.Rows(contadores).Item("lpvence").ToString())
                            ms(4) = "" & ms0
                            ' Stock values are turned into text by plain concatenation, so they
                            ' are not formatted. Only the price goes through My_Formati with
                            ' decTot decimals.
                            ms(5) = "" & TotsEx

                            ms(6) = "" & My_Formati(Reemplazardecimales(MyData.Rows(contadores).Item("lpprecio").ToString()), decTot, 1)


                            ms(7) = "" & ExistTmp
                            ms(8) = "" & ExistTmp1
                            ms(9) = "" & ExistTmp2
                            ms(10) = "" & ExistTmp3
                            ms(11) = "" & ExistTmp4
                            ms(12) = "" & ExistTmp5
                            ms(13) = "" & ExistTmp6
                            ms(14) = "" & ExistTmp7
                            ms(15) = "" & ExistTmp8
                            ms(16) = "" & ExistTmp9
                            ms(17) = "" & ExistTmp10

                            ms(18) = ""
                            ms(19) = ""
                            ms(20) = ""
                            ms(21) = ""

                            Lreports.dbh.Rows.Add(ms)
                            Dim iro As Integer = Lreports.dbh.Rows.Count - 1
                            ' The red mark applies only to the total-stock cell of the row just
                            ' added, found as the last row index.
                            If ms0 = "Vencido" Then Lreports.dbh(5, iro).Style.ForeColor = Color.Red

                        End If
                    Next
                End If
                ' The connection is closed before the product-detail pass, so that pass does not
                ' use CoN.
                CN_Close(CoN)

                For contadores = 0 To Lreports.dbh.Rows.Count - 1
                    ' Rows with an empty code are skipped and keep blank product fields.
                    If Lreports.dbh.Item(0, contadores).Value <> "" Then
                        ' RellenarDatosProducto returns pipe-separated text whose pieces 0 to 4 go
                        ' to Producto, Departamento, Sub-Departamento, Marca and Referencia. A
                        ' reply with no pipe leaves the row as it was.
                        Dim OtDel As String() = Split(RellenarDatosProducto(Lreports.dbh.Item(0, contadores).Value), "|")
                        If UBound(OtDel) > 0 Then
                            Lreports.dbh.Item(1, contadores).Value = OtDel(0)
                            Lreports.dbh.Item(18, contadores).Value = OtDel(1)
                            Lreports.dbh.Item(19, contadores).Value = OtDel(2)
                            Lreports.dbh.Item(20, contadores).Value = OtDel(3)
                            Lreports.dbh.Item(21, contadores).Value = OtDel(4)
                        End If
                    End If
                Next

                ' The result can be False even when the query returned lots, for example when
                ' sivencido filtered every one out.
                If Lreports.dbh.Rows.Count > 0 Then Return True Else Return False
            Catch myerror As Exception
                CN_Close(CoN)
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Builds the size/color report: products whose ptallais or pcoloris is above zero and whose
    ''' total stock is positive, each followed by its size/color breakdown.
    ''' </summary>
    Friend Function Rep_TallasyColores_List(ByVal aul As Short) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Return False
        Else
            Dim contadores, VirtualRow As Integer


            MyData = New DataTable
            MyCommand.Connection = CoN
            Dim stsTmp As String = "select pcode,preferencia,pdescribe,pmedida,pdepartamento,psublinea,pmarca,piva,pexiste,pdeposito1,pdeposito2,pdeposito3,pdeposito4,pdeposito5,pdeposito6,pdeposito7,pdeposito8,pdeposito9,pdeposito10,pden,pcosto,pventa1,pmoneydif,ptallais,pcoloris from productos"
            ' The filter and the description order are fixed, so the staging order and therefore
            ' the report order follow pdescribe.
            Dim caObse As String = " where ptallais>0 or pcoloris>0 Order By pdescribe asc;"

            Try
                MyCommand.CommandText = stsTmp & caObse
                MyAdapter.SelectCommand = MyCommand
                MyAdapter.Fill(MyData)
                If MyData.Rows.Count > 0 Then

                    ' The staging grid is prepared only when the query returned rows. Rows are
                    ' collected there before the visible grid is rebuilt.
                    PreparaVirtualGrid(13)

                    For contadores = 0 To MyData.Rows.Count - 1
                        Dim prcnet As Double = Reemplazardecimales(MyData.Rows(contadores).Item("pcosto").ToString())
                        Dim prcnetv As Double = Reemplazardecimales(MyData.Rows(contadores).Item("pventa1").ToString())
                        Dim tots As Double
                        ' The total is pexiste plus ten deposit quantities. Each deposit value is
                        ' first passed through My_Formati with the unit-dependent format from
                        ' DevFormatoUnidadINT(pmedida) and then converted. pexiste is converted
                        ' directly without that step.
                        tots = CDbl(Reemplazardecimales(MyData.Rows(contadores).Item("pexiste").ToString())) + Reemplazardecimales(My_Formati(MyData.Rows(contadores).Item("pdeposito1").ToString(), DevFormatoUnidadINT(MyData.Rows(contadores).Item("pmedida").ToString()), 0)) + Reemplazardecimales(My_Formati(MyData.Rows(contadores).Item("pdeposito2").ToString(), DevFormatoUnidadINT(MyData.Rows(contadores).Item("pmedida").ToString()), 0)) + Reemplazardecimales(My_Formati(MyData.Rows(contadores).Item("pdeposito3").ToString(), DevFormatoUnidadINT(MyData.Rows(contadores).Item("pmedida").ToString()), 0)) + Reemplazardecimales(My_Formati(MyData.Rows(contadores).Item("pdeposito4").ToString(), DevFormatoUnidadINT(MyData.Rows(contadores).Item("pmedida").ToString()), 0)) + Reemplazardecimales(My_Formati(MyData.Rows(contadores).Item("pdeposito5").ToString(), DevFormatoUnidadINT(MyData.Rows(contadores).Item("pmedida").ToString()), 0)) + Reemplazardecimales(My_Formati(MyData.Rows(contadores).Item("pdeposito6").ToString(), DevFormatoUnidadINT(MyData.Rows(contadores).Item("pmedida").ToString()), 0)) + Reemplazardecimales(My_Formati(MyData.Rows(contadores).Item("pdeposito7").ToString(), DevFormatoUnidadINT(MyData.Rows(contadores).Item("pmedida").ToString()), 0)) + Reemplazardecimales(My_Formati(MyData.Rows(contadores).Item("pdeposito8").ToString(), DevFormatoUnidadINT(MyData.Rows(contadores).Item("pmedida").ToString()), 0)) + Reemplazardecimales(My_Formati(MyData.Rows(contadores).Item("pdeposito9").ToString(), DevFormatoUnidadINT(MyData.Rows(contadores).Item("pmedida").ToString()), 0)) + Reemplazardecimales(My_Formati(MyData.Rows(contadores).Item("pdeposito10").ToString(), DevFormatoUnidadINT(MyData.Rows(contadores).Item("pmedida").ToString()), 0))

                        ' Only products with positive total stock are staged. The eleven values
                        ' follow the header order set below, with the tax and currency codes
                        ' turned into names by DevTaxNameSTR and DevMonedaSTR.
                        If tots > 0 Then VirtualGrid.Rows.Add({MyData.Rows(contadores).Item("pcode").ToString(), MyData.Rows(contadores).Item("pdescribe").ToString(), MyData.Rows(contadores).Item("pdepartamento").ToString(), MyData.Rows(contadores).Item("psublinea").ToString(), MyData.Rows(contadores).Item("pmarca").ToString(), tots, DevTaxNameSTR(Val(MyData.Rows(contadores).Item("piva").ToString())), prcnet, prcnetv, DevMonedaSTR(Val(MyData.Rows(contadores).Item("pmoneydif").ToString())), MyData.Rows(contadores).Item("preferencia").ToString()})
                    Next
                End If
                CN_Close(CoN)

                ' When nothing was staged, the grid is neither cleared nor rebuilt, so the final
                ' row count reflects whatever the grid already held.
                If VirtualGrid.Rows.Count > 0 Then
                    Lreports.BorrarAqui()


                    Lreports.dbh.Columns.Clear()
                    Lreports.dbh.Rows.Clear()
                    Lreports.dbh.Columns.Add(0, "Código")
                    Lreports.dbh.Columns.Add(1, "Descripción")
                    Lreports.dbh.Columns.Add(2, "Depart / Talla")
                    Lreports.dbh.Columns.Add(3, "Sub-Depa / Color")
                    Lreports.dbh.Columns.Add(4, "Marca")
                    Lreports.dbh.Columns.Add(5, "Existencia")
                    ' The tax column header is taken from IVApais, not from a fixed label.
                    Lreports.dbh.Columns.Add(6, IVApais.ToString)
                    Lreports.dbh.Columns.Add(7, "Precio Costo *")
                    Lreports.dbh.Columns.Add(8, "Precio Venta *")
                    Lreports.dbh.Columns.Add(9, "Moneda")
                    Lreports.dbh.Columns.Add(10, "Referencia")
                    Lreports.dbh.Columns(1).Width = 200
                    Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    Lreports.dbh.Rows.Clear()
                    For VirtualRow = 0 To VirtualGrid.Rows.Count - 1
                        ' Existence, cost and sale price are formatted with decTot decimals only
                        ' at this copy step. They stay numeric in the staging grid.
                        Lreports.dbh.Rows.Add({VirtualGrid(0, VirtualRow).Value, VirtualGrid(1, VirtualRow).Value, VirtualGrid(2, VirtualRow).Value, VirtualGrid(3, VirtualRow).Value, VirtualGrid(4, VirtualRow).Value, My_Formati(VirtualGrid(5, VirtualRow).Value, decTot, 1), VirtualGrid(6, VirtualRow).Value, My_Formati(VirtualGrid(7, VirtualRow).Value, decTot, 1), My_Formati(VirtualGrid(8, VirtualRow).Value, decTot, 1), VirtualGrid(9, VirtualRow).Value, VirtualGrid(10, VirtualRow).Value})
                        ' DevTallyCol returns the product's entries separated by "[/]", each
                        ' holding tab-separated size, color and quantity.
                        Dim Resultado As String = DevTallyCol(VirtualGrid(0, VirtualRow).Value)

                        If Resultado <> "" Then
                            Dim Inst As String() = Split(Resultado, "[/]")
                            Dim contant As Integer
                            ' The loop stops one short of the last piece, so the text is expected
                            ' to end with "[/]". For example, "S\tRed\t3[/]M\tBlue\t2[/]" splits
                            ' into three pieces, and only the first two are read. An entry written
                            ' after the final separator is not read.
                            For contant = 0 To UBound(Inst) - 1

                                Dim separarcadfactor As String() = Split(Inst(contant), vbTab)
                                ' Entries with an empty size field are skipped.
                                If separarcadfactor(0) <> "" Then
                                    Dim Cantidador As Double = 0
                                    ' A quantity that is not numeric is shown as 0 instead of
                                    ' raising a conversion error.
                                    If IsNumeric(separarcadfactor(2)) Then
                                        Cantidador = separarcadfactor(2)
                                    End If
                                    ' The sub-row puts size under "Depart / Talla", color under
                                    ' "Sub-Depa / Color" and quantity under Existencia. Dashes
                                    ' fill the remaining columns, which is why those two headers
                                    ' carry both names.
                                    Lreports.dbh.Rows.Add({"   *", "   -------> Talla y Color ---->", separarcadfactor(0), separarcadfactor(1), "-", Cantidador, "-", "-", "-", "-", "-"})
                                End If
                            Next
                        End If
                    Next
                End If

                ' True only when at least one product row was copied into the grid, or when the
                ' grid already held rows.
                If Lreports.dbh.Rows.Count > 0 Then Return True Else Return False
            Catch myerror As Exception
                ' A failure anywhere in the Try, including in the copy loop after the normal
                ' close, calls CN_Close again and returns False.
                CN_Close(CoN)
                Return False
            End Try
        End If
    End Function

End Class
