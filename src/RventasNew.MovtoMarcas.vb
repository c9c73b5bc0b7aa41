' Builds a product movement report grouped by brand or by classification, from the sales rows
' already loaded in the Db1 grid. The first pass runs over Db1 and, for each qualifying sale, asks
' EncontrarProdutsEn for its movement lines. It parses each pipe-separated line, applies the row's
' discount and the currency conversion, and sums the results into a dictionary of NProductoSeal
' entries. The second pass sorts those entries by group and description and writes them into
' Lreports.dbh, with a header row and a totals row for each group, then fills the summary labels.
' The ReportPreparing progress window is shown for both passes and closed through Terminar before
' the function returns.
Imports System.Web
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MarcaoClassif picks the grouping: when it equals tpClasificacion, field 10 of the product
    ''' data is used and the column is labelled "Clasificación"; otherwise field 3 is used under
    ''' "Marcas". Whenever Nmoneda differs from Mone, amounts are divided by an exchange rate.
    ''' Returns True only when the grid ends up with rows.
    ''' </summary>
    Private Function Otr_ReportedeMovtoProdMarcasClasffi(ByVal Nmoneda As String, ByVal MarcaoClassif As Byte) As Boolean
        Try
            ' Keys are the product id joined to the product type, so the same product sold as two
            ' different types gets two separate entries, e.g. "A12" & type.
            Dim MisProductos As New Dictionary(Of String, NProductoSeal)
            Dim ElStock As New Stock
            ' For the first pass the progress bar is sized to the number of Db1 rows.
            ReportPreparing.PreparaEntornoBar(Db1.Rows.Count, "Fase 1 de 2 - Preparando los datos")
            ReportPreparing.Show()

            Dim i As Integer
            For i = 0 To Db1.Rows.Count - 1
                ' Column positions used: 2 sale id, 0 code, 1 product id, 33 discount percent, and
                ' 30 and 31, which later serve as per-row exchange-rate divisors for the currency
                ' conversion.
                Dim IdVenta As Integer = Val(Db1.Item(2, i).Value)
                Dim CodNum As String = Db1.Item(0, i).Value
                Dim IdProductoFila As String = Db1.Item(1, i).Value
                Dim PorcentajeDescuento As Double = Db1.Item(33, i).Value
                Dim Pcosto As Double = Db1.Item(30, i).Value
                Dim PcostoM2 As Double = Db1.Item(31, i).Value

                Dim Estado As String = Db1.Item(5, i).Value
                Dim EsMicrovoc As Boolean = False
                ' The state is upper-cased before comparing, so "anulado" in any letter case sets
                ' the flag passed to EncontrarProdutsEn.
                If Estado.ToUpper = "ANULADO" Then
                    EsMicrovoc = True
                End If

                ' Rows whose column 29 is not zero add nothing to the report, but the progress bar
                ' still advances for them.
                If Val(Db1.Item(29, i).Value) = 0 Then
                    Dim ListaMovtos As String = EncontrarProdutsEn("", IdVenta, IdProductoFila, CodNum, EsMicrovoc)
                    Dim tbMovimiento() As String = Split(ListaMovtos, vbCrLf)

                    ' Requiring UBound > 0 means at least one CrLf must be present. The loop stops
                    ' before the last element, so any text after the final CrLf is ignored;
                    ' "a|..\r\nb|..\r\n" splits into 3 parts and 2 are processed.
                    If UBound(tbMovimiento) > 0 Then
                        For u = 0 To UBound(tbMovimiento) - 1
                            Dim tbCampos() As String = Split(tbMovimiento(u), "|")
                            ' Lines with seven or fewer fields are skipped.
                            If UBound(tbCampos) > 5 Then

                                Dim Idproducto As String = tbCampos(2)
                                Dim NombreProd As String = tbCampos(3)
                                Dim IdMedida As Integer = Val(tbCampos(4))
                                Dim Decimales As Integer = Val(tbCampos(14))
                                Dim Salidas As Double = 0
                                ' Salidas stays 0 when field 1 is not numeric. Its sign is kept
                                ' for the totals, but the cost uses the absolute quantity: Salidas
                                ' -3 with unit cost 10 in field 11 gives PCostoTotUnidades 30.
                                If IsNumeric(tbCampos(1)) Then Salidas = tbCampos(1)
                                Dim preciodvta As Double = tbCampos(8)
                                Dim QEsalida As Double = Salidas
                                If Salidas < 0 Then QEsalida = Math.Abs(Salidas)

                                Dim PCostoTotUnidades As Double = 0

                                If IsNumeric(tbCampos(11)) Then
                                    PCostoTotUnidades = tbCampos(11) * QEsalida
                                End If

                                ' The discount is rounded to decTot before it is subtracted. A
                                ' price of 200 at 15% gives a discount of 30 and a price of 170.
                                If PorcentajeDescuento > 0 Then
                                    Dim tmpDctoTot As Double = (preciodvta * PorcentajeDescuento) / 100
                                    tmpDctoTot = My_Formati(tmpDctoTot, decTot, 1)
                                    Dim tmpxpreciod As Double = preciodvta - tmpDctoTot
                                    preciodvta = tmpxpreciod
                                End If


                                Dim Medida As String = tbCampos(13)
                                ' The rate is column 30, or column 31 when the report uses Monex2,
                                ' and falls back to DevMonedaValorcambioInternaDBL when that
                                ' column is zero. Zero amounts are left as they are; otherwise 170
                                ' at a rate of 8.5 becomes 20.
                                If Nmoneda <> Mone.ToString Then
                                    Dim tmpTC As Double = Pcosto
                                    If Nmoneda = Monex2.ToString Then tmpTC = PcostoM2
                                    If tmpTC = 0 Then tmpTC = DevMonedaValorcambioInternaDBL(Nmoneda)
                                    If preciodvta = 0 Then
                                    Else
                                        preciodvta = My_Formati(preciodvta / tmpTC, decTot, 0)
                                    End If

                                    If PCostoTotUnidades = 0 Then
                                    Else
                                        PCostoTotUnidades = My_Formati(PCostoTotUnidades / tmpTC, decTot, 0)
                                    End If

                                End If


                                Dim TipoProd As String = tbCampos(12)
                                Dim EsServicio As Boolean = False

                                Dim linkigProducto As Integer = 0
                                Dim clavexProd As String = Idproducto & TipoProd
                                ' An entry that already exists accumulates quantity, sale price
                                ' and cost. Its description, grouping, type and measure stay as
                                ' they were when the product was first seen.
                                If MisProductos.ContainsKey(clavexProd) Then
                                    With MisProductos(clavexProd)
                                        .NTotalSalidas += Salidas
                                        .NPrecioVenta += preciodvta
                                        .NPreciocosto += PCostoTotUnidades
                                    End With
                                Else
                                    Dim myMedidadRel As String = ""
                                    ' On a product's first appearance its group comes from the
                                    ' pipe-separated product data; an empty result leaves the
                                    ' group blank, and the second pass shows it as "No Definida".
                                    Dim datosproducto As String = RellenarDatosProducto(Idproducto)
                                    If datosproducto <> "" Then
                                        Dim datoparte() As String = Split(datosproducto, "|")
                                        myMedidadRel = datoparte(3)
                                        If MarcaoClassif = tpClasificacion Then myMedidadRel = datoparte(10)
                                    End If
                                    Dim ElProducto As New NProductoSeal With {.NCodigo = Idproducto, .NDescripcion = NombreProd, .NmarcaoClasif = myMedidadRel, .NTotalSalidas = Salidas, .NPrecioVenta = preciodvta, .NtipoProducto = TipoProd,
                               .Nmedida = Medida, .NPreciocosto = PCostoTotUnidades}
                                    MisProductos.Add(clavexProd, ElProducto)
                                End If

                            End If
                        Next
                    End If

                End If
                ReportPreparing.ProgresoBar(i)
            Next

            ' TotalVta, TotalSalidas, totalExistencia and totalCostos are per-group and are reset
            ' at every group change. TotalSalida, TotalVtaUni, totalExistenciaTot, totalCostosTot,
            ' totalCostosGeneral and CuentaItems are grand totals for the summary labels. sd
            ' counts the products written so far.
            Dim TotalVta As Double = 0
            Dim TotalVtaUni As Double = 0
            Dim TotalSalidas As Double = 0
            Dim totalExistencia As Double = 0
            Dim totalCostos As Double = 0
            Dim totalCostosGeneral As Double = 0
            Dim TotalSalida As Double
            Dim totalExistenciaTot As Double
            Dim totalCostosTot As Double
            Dim CuentaItems As Integer
            Dim sd As Integer
            Dim sdmarcaActual As String = ""
            Dim xtot As Integer = MisProductos.Count
            Dim i3 As NProductoSeal
            ' When nothing was aggregated, the grid is left untouched and the function returns
            ' False.
            If xtot = 0 Then
                ReportPreparing.Terminar()
                Return False
            Else
                Me.Refresh()

                ReportPreparing.PreparaEntornoBar(xtot, "Fase 2 de 2 - Incluyendo los datos")
                Dim sdEtiquetaMarca = "Marcas"
                If MarcaoClassif = tpClasificacion Then sdEtiquetaMarca = "Clasificación"
                ' The report grid is rebuilt from scratch with 12 columns, and only the header of
                ' column 2 depends on the grouping.
                Lreports.dbh.Columns.Clear()
                Lreports.dbh.Rows.Clear()
                Lreports.dbh.Columns.Add(0, "Codigo")
                Lreports.dbh.Columns.Add(1, "Producto")
                Lreports.dbh.Columns.Add(2, sdEtiquetaMarca)
                Lreports.dbh.Columns.Add(3, "Salidas")
                Lreports.dbh.Columns.Add(4, "P. Venta Uni. Promedio " & Nmoneda)
                Lreports.dbh.Columns.Add(5, "Total Venta Promedio " & Nmoneda)
                Lreports.dbh.Columns.Add(6, "Existencia actual")
                Lreports.dbh.Columns.Add(7, "Total Costo Ext. actual " & Nmoneda)
                Lreports.dbh.Columns.Add(8, "Tipo producto")
                Lreports.dbh.Columns.Add(9, "Medida")
                Lreports.dbh.Columns.Add(10, "Costo Uni. Salida " & Nmoneda)
                Lreports.dbh.Columns.Add(11, "Total Costo Salida " & Nmoneda)

                Lreports.dbh.Columns(1).Width = 300
                Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Lreports.dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Lreports.dbh.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' Sorting by group first keeps each group's products next to each other, which the
                ' group-break logic below relies on. Within a group, products are ordered by
                ' description.
                Dim RES = From xproducto In MisProductos.Values Order By xproducto.NmarcaoClasif, xproducto.NDescripcion
                    Select xproducto
                Dim xx As Object = RES.ToList()

                i3 = New NProductoSeal
                For Each i3 In xx
                    Dim xsdmarcaLocal As String = i3.NmarcaoClasif
                    ' An empty group name is shown as "No Definida", so all products without a
                    ' group fall into one block.
                    If xsdmarcaLocal = "" Then
                        xsdmarcaLocal = "No Definida"
                    End If
                    Dim IdMarca As String = xsdmarcaLocal
                    Dim ProdId As String = i3.NCodigo
                    If IdMarca = "" Then
                        IdMarca = "No Definida"
                    End If
                    Dim ExistenciaActual As Double
                    Dim pcostoActual As Double

                    ' Products whose type matches DevTipoProdVendidoSTR(4) or (5) are given zero
                    ' stock and take their cost from DevPcostoServicio. All other products read
                    ' their total stock from Stock and their cost from DevPcostoProducto.
                    If i3.NtipoProducto = DevTipoProdVendidoSTR(4) Or i3.NtipoProducto = DevTipoProdVendidoSTR(5) Then
                        ExistenciaActual = 0
                        pcostoActual = DevPcostoServicio(ProdId)
                    Else
                        ExistenciaActual = ElStock.Get_ExistenceTotal(ProdId)
                        pcostoActual = DevPcostoProducto(ProdId)
                    End If

                    ' The current cost is always converted with the internal exchange rate, not
                    ' with the per-row columns 30 and 31 used in the first pass.
                    If Nmoneda <> Mone.ToString Then
                        Dim tmpTC As Double = DevMonedaValorcambioInternaDBL(Nmoneda)
                        pcostoActual = My_Formati(pcostoActual / tmpTC, decTot, 0)
                    End If

                    ' This is the value of the current stock: a cost of 12 with 5 units on hand
                    ' gives 60.
                    Dim TotExistenciasCosto As Double = pcostoActual * ExistenciaActual

                    ' Only on the first product is a light-blue header row written, naming the
                    ' first group.
                    If sdmarcaActual = "" And sd = 0 Then
                        sdmarcaActual = IdMarca
                        Lreports.dbh.Rows.Add({"", sdmarcaActual, "", "", "", "", "", ""})
                        ColorearUnaLinea(Lreports.dbh, Lreports.dbh.RowCount - 1, Color.LightBlue)
                        Lreports.dbh.Item(1, Lreports.dbh.RowCount - 1).Style.Font = New Font("Arial", 10, FontStyle.Bold)
                    End If
                    ' When the group changes, a gray totals row is written for the previous group,
                    ' with currency and sales in column 2 (repeated in column 5), outputs in
                    ' column 3, stock in column 6 and output cost in column 11. A blank spacer row
                    ' and the new group's header follow, and the per-group accumulators are reset.
                    If sdmarcaActual = IdMarca Then
                    Else
                        Lreports.dbh.Rows.Add({"", "Totales " & sdmarcaActual, Nmoneda & " " & My_Formati(TotalVta, decTot, 1), FormatearTotalesenCantidades(My_Formati(TotalSalidas, 3, 0)), "", My_Formati(TotalVta, decTot, 1), FormatearTotalesenCantidades(My_Formati(totalExistencia, 3, 0)), "", "", "", "", My_Formati(totalCostos, decTot, 1)})
                        ColorearUnaLinea(Lreports.dbh, Lreports.dbh.RowCount - 1, Color.LightGray)
                        Lreports.dbh.Item(1, Lreports.dbh.RowCount - 1).Style.Font = New Font("Arial", 10, FontStyle.Bold)
                        Lreports.dbh.Item(2, Lreports.dbh.RowCount - 1).Style.Font = New Font("Arial", 10, FontStyle.Bold)
                        Lreports.dbh.Item(3, Lreports.dbh.RowCount - 1).Style.Font = New Font("Arial", 10, FontStyle.Bold)
                        Lreports.dbh.Item(5, Lreports.dbh.RowCount - 1).Style.Font = New Font("Arial", 10, FontStyle.Bold)
                        Lreports.dbh.Item(6, Lreports.dbh.RowCount - 1).Style.Font = New Font("Arial", 10, FontStyle.Bold)
                        Lreports.dbh.Rows.Add({"", "", "", "", "", "", "", "", "", ""})
                        sdmarcaActual = IdMarca
                        Lreports.dbh.Rows.Add({"", sdmarcaActual, "", "", "", "", "", ""})
                        ColorearUnaLinea(Lreports.dbh, Lreports.dbh.RowCount - 1, Color.LightBlue)

                        TotalVta = 0 : TotalSalidas = 0 : totalExistencia = 0 : totalCostos = 0
                    End If
                    'totales marca actuales
                    Dim TotalSalida1 As Double = i3.NTotalSalidas
                    ' Unit cost and unit price are divided by the absolute quantity, and a zero
                    ' quantity leaves both at 0. With outputs of -4, a cost of 60 and a sale total
                    ' of 100, this gives 15 and 25.
                    Dim PrecioCosto1 As Double = CDbl(i3.NPreciocosto)
                    Dim PrecioCostoUni As Double = 0
                    Dim Cantidadreg As Double = TotalSalida1
                    If TotalSalida1 < 0 Then Cantidadreg = Math.Abs(TotalSalida1)
                    If Cantidadreg > 0 Then PrecioCostoUni = PrecioCosto1 / Cantidadreg
                    TotalVta += i3.NPrecioVenta
                    TotalSalidas += TotalSalida1
                    totalExistencia += ExistenciaActual
                    totalCostos += PrecioCosto1

                    Dim preciovent As Double = 0
                    If Cantidadreg > 0 Then preciovent = i3.NPrecioVenta / Cantidadreg

                    Lreports.dbh.Rows.Add({ProdId, i3.NDescripcion, IdMarca, My_Formati(TotalSalida1, DevFormatoUnidadINT(i3.Nmedida), 1),
                                          My_Formati(preciovent, decTot, 1),
                                          My_Formati(i3.NPrecioVenta, decTot, 1),
                                          My_Formati(ExistenciaActual, DevFormatoUnidadINT(i3.Nmedida), 1),
                                          My_Formati(TotExistenciasCosto, decTot, 1),
                                          i3.NtipoProducto, i3.Nmedida, My_Formati(PrecioCostoUni, decTot, 1), My_Formati(PrecioCosto1, decTot, 1)})
                    ' Grand totals add up every product. CuentaItems counts only products with a
                    ' non-empty code.
                    TotalSalida += i3.NTotalSalidas
                    TotalVtaUni += i3.NPrecioVenta

                    totalExistenciaTot += ExistenciaActual
                    totalCostosTot += TotExistenciasCosto
                    totalCostosGeneral += PrecioCosto1
                    If ProdId <> "" Then CuentaItems += 1

                    ' sd is incremented after this check, so it equals xtot - 1 exactly on the
                    ' last product. That is where the final group's totals row is written, since
                    ' no later group change exists to trigger it.
                    If sd = xtot - 1 Then
                        Lreports.dbh.Rows.Add({"", "Totales " & sdmarcaActual, Nmoneda & " " & My_Formati(TotalVta, decTot, 1), FormatearTotalesenCantidades(My_Formati(TotalSalidas, 3, 0)), "", My_Formati(TotalVta, decTot, 1), FormatearTotalesenCantidades(My_Formati(totalExistencia, 3, 0)), "", "", "", "", My_Formati(totalCostos, decTot, 1)})
                        ColorearUnaLinea(Lreports.dbh, Lreports.dbh.RowCount - 1, Color.LightGray)
                        Lreports.dbh.Item(1, Lreports.dbh.RowCount - 1).Style.Font = New Font("Arial", 10, FontStyle.Bold)
                        Lreports.dbh.Item(2, Lreports.dbh.RowCount - 1).Style.Font = New Font("Arial", 10, FontStyle.Bold)
                        Lreports.dbh.Item(3, Lreports.dbh.RowCount - 1).Style.Font = New Font("Arial", 10, FontStyle.Bold)
                        Lreports.dbh.Item(5, Lreports.dbh.RowCount - 1).Style.Font = New Font("Arial", 10, FontStyle.Bold)
                        Lreports.dbh.Item(6, Lreports.dbh.RowCount - 1).Style.Font = New Font("Arial", 10, FontStyle.Bold)
                    End If

                    ' In the second pass the progress bar is driven by the product counter, sized
                    ' to xtot.
                    ReportPreparing.ProgresoBar(sd)
                    sd += 1
                Next

                ' The six summary captions and their values are written after the grid is
                ' complete, using the grand totals gathered in the loop.
                Lreports.BorrarAqui()
                Lreports.lbl1.Text = "Total Items"
                Lreports.lbl2.Text = "Total Salidas"
                Lreports.lbl3.Text = "Total Ventas " & Nmoneda
                Lreports.lbl4.Text = "Total Exist. Actuales"
                Lreports.lbl5.Text = "Total Costo Actual " & Nmoneda
                Lreports.lbl6.Text = "Total Costos Salida " & Nmoneda

                Lreports.lblp1.Text = CuentaItems
                Lreports.lblp2.Text = FormatearTotalesenCantidades(My_Formati(TotalSalida, 3, 0))
                Lreports.lblp3.Text = My_Formati(TotalVtaUni, decTot, 1)
                Lreports.lblp4.Text = FormatearTotalesenCantidades(My_Formati(totalExistenciaTot, 3, 0))
                Lreports.lblp5.Text = My_Formati(totalCostosTot, decTot, 1)
                Lreports.lblp6.Text = My_Formati(totalCostosGeneral, decTot, 1)

                ReportPreparing.Terminar()
                ' True is returned only when the grid actually holds rows.
                If Lreports.dbh.Rows.Count > 0 Then Return True Else Return False
            End If

        Catch ex As Exception
            ' On any exception the progress window is closed and the function returns the Boolean
            ' default, False, without reporting the error.
            ReportPreparing.Terminar()
        End Try
    End Function

End Class
