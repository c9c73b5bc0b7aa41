' Builds a sales movement report of products and services grouped by department or sub-department,
' reading sale rows from the Db1 grid and writing the result into the Lreports.dbh grid. The work
' runs in two phases, both shown on the ReportPreparing progress bar. First it fetches each
' eligible sale's movement lines and adds up quantity, discounted price and exit cost per product
' key in a dictionary. Then it sorts those records by group and description, looks up current
' stock and cost, and writes header, detail and subtotal rows, with grand totals on Lreports'
' labels. Amounts are converted into the requested currency whenever it differs from Mone.
Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nmoneda is the currency the report is shown in. Nopciones = 2 groups by sub-department, and
    ''' any other value groups by department. Returns True when the grid ends up with rows, and
    ''' False when no product lines were gathered or an exception was caught, since the Catch leaves
    ''' the Function's default False.
    ''' </summary>
    Private Function Otr_ReportedeMovtoProdServDepAndSub(Nmoneda As String, Nopciones As Integer) As Boolean
        Try
            ' Keyed by product code joined with the product-type field, so one code sold under two
            ' types gives two separate report lines.
            Dim Dictionary_Productos_Calculando As New Dictionary(Of String, NProductoSeal)
            Dim Clase_Stock As New Stock
            ReportPreparing.PreparaEntornoBar(Db1.Rows.Count, "Fase 1 de 2 - Preparando los datos")
            ReportPreparing.Show()
            For j As Integer = 0 To Db1.Rows.Count - 1
                ' Each Db1 row is one sale with fixed column positions: 0 payment form, 1 invoice
                ' number, 2 deposit, 5 state, 29 exclusion value, 30 and 31 exchange rates, 33
                ' discount percentage.
                Dim Codigo_Deposito As Integer = Val(Db1.Item(2, j).Value)
                Dim Forma_Pago As String = Db1.Item(0, j).Value
                Dim Numero_factura As String = Db1.Item(1, j).Value
                Dim Porcentaje_Descuento As Double = Db1.Item(33, j).Value
                Dim ValorCambio1 As Double = Db1.Item(30, j).Value 'exter
                Dim ValorCambio2 As Double = Db1.Item(31, j).Value 'inter
                Dim Estado_Venta As String = Db1.Item(5, j).Value
                Dim Es_Anulada As Boolean = False
                ' Upper-casing the state makes 'Anulado' or 'anulado' count as voided too; the
                ' flag is passed on to the movement lookup.
                If Estado_Venta.ToUpper = "ANULADO" Then Es_Anulada = True
                ' Only rows whose column 29 evaluates to zero contribute movement lines. Val also
                ' gives 0 for empty or non-numeric text, so those rows are included.
                If Val(Db1.Item(29, j).Value) = 0 Then
                    ' The sale's lines come back as one string, one line per CRLF, with fields
                    ' separated by '|'.
                    Dim Elmovimiento As String = EncontrarProdutsEn("", Codigo_Deposito, Numero_factura, Forma_Pago, Es_Anulada)
                    Dim Separarmovi As String() = Split(Elmovimiento, vbCrLf)
                    ' The loop stops before the last element, which is the text after the final
                    ' CRLF. A result with no CRLF at all has UBound 0 and is skipped entirely.
                    If UBound(Separarmovi) > 0 Then
                        For i As Integer = 0 To UBound(Separarmovi) - 1
                            Dim Sectorproducto As String() = Split(Separarmovi(i), "|")
                            ' Lines with six or fewer fields are ignored; the fields read below go
                            ' up to index 14.
                            If UBound(Sectorproducto) > 5 Then
                                Dim Codigoproducto As String = Sectorproducto(2) ' Codigo del Producto
                                Dim NombreProducto As String = Sectorproducto(3) ' Descripcion del Producto
                                Dim NDepartament As Integer = Val(Sectorproducto(4))
                                Dim NsubDepartament As Integer = Val(Sectorproducto(14))
                                ' Under sub-department grouping the department value is
                                ' overwritten, so from here NDepartament holds the sub-department
                                ' id and the record stores it in both fields.
                                If Nopciones = 2 Then NDepartament = NsubDepartament
                                Dim Salidas_Unimedidad_Fraccion As Double = 0
                                ' A non-numeric quantity counts as zero, which also makes this
                                ' line's cost zero.
                                If IsNumeric(Sectorproducto(1)) Then Salidas_Unimedidad_Fraccion = Sectorproducto(1)
                                Dim Precioventa_BEF_Desc As Double = Sectorproducto(8)
                                Dim AbsSalida As Double = Salidas_Unimedidad_Fraccion
                                ' Quantities may be negative. Cost uses the absolute value, while
                                ' the signed quantity is what gets summed into the totals.
                                If Salidas_Unimedidad_Fraccion < 0 Then AbsSalida = Math.Abs(Salidas_Unimedidad_Fraccion)
                                Dim CostoPromedio As Double = 0
                                ' Field 11 is multiplied by the absolute quantity, giving the
                                ' line's exit cost; e.g. 4 with quantity -3 gives 12.
                                If IsNumeric(Sectorproducto(11)) Then CostoPromedio = CDbl(Sectorproducto(11)) * AbsSalida ' Total Costo 
                                ' The sale-wide percentage lowers the line price; e.g. a price of
                                ' 50 at 10 gives a discount of 5 (passed through My_Formati with
                                ' decTot) and a price of 45.
                                If Porcentaje_Descuento > 0 Then
                                    Dim Monto_Descuento As Double = Precioventa_BEF_Desc * Porcentaje_Descuento / 100
                                    Monto_Descuento = My_Formati(Monto_Descuento, decTot, 1)
                                    Dim PrecioventaCon_Descuento As Double = Precioventa_BEF_Desc - Monto_Descuento
                                    Precioventa_BEF_Desc = PrecioventaCon_Descuento
                                End If
                                Dim UMedida = Sectorproducto(13)
                                ' Converts only when the report currency is not Mone. The rate is
                                ' the sale's column 30, or column 31 when the currency is Monex2,
                                ' and falls back to DevMonedaValorcambioInternaDBL when that
                                ' stored rate is zero. Amounts are divided by it, e.g. 45 at rate
                                ' 2 becomes 22.5.
                                If Nmoneda <> Mone.ToString Then
                                    Dim VCambio As Double = ValorCambio1
                                    If Nmoneda = Monex2.ToString Then VCambio = ValorCambio2
                                    If VCambio = 0 Then VCambio = DevMonedaValorcambioInternaDBL(Nmoneda)
                                    If Precioventa_BEF_Desc <> 0 Then Precioventa_BEF_Desc = My_Formati(Precioventa_BEF_Desc / VCambio, decTot, 0)
                                    ' Cost is divided only when positive, so a zero cost stays
                                    ' zero.
                                    If CostoPromedio > 0 Then CostoPromedio = My_Formati(CostoPromedio / VCambio, decTot, 0)
                                End If
                                Dim PBarra As String = Sectorproducto(12)
                                Dim AgregadoListadeProductoSeal As Boolean = False
                                Dim Cantidad_de_Productos_Agregados As Integer = 0
                                Dim ClaveProducto As String = Codigoproducto & PBarra ' Codigo del Producto
                                ' A repeated key adds this line's quantity, price and cost to the
                                ' record fetched for it. Description, group ids, type and measure
                                ' keep the values from the first line seen.
                                If Dictionary_Productos_Calculando.ContainsKey(ClaveProducto) Then
                                    Dim miNProducto As NProductoSeal = Dictionary_Productos_Calculando(ClaveProducto)
                                    With miNProducto
                                        .NTotalSalidas += Salidas_Unimedidad_Fraccion
                                        .NPrecioVenta += Precioventa_BEF_Desc
                                        .NPreciocosto += CostoPromedio
                                    End With
                                Else
                                    ' The first line for a key creates the record, storing both
                                    ' group ids and the measure unit used later to format
                                    ' quantities.
                                    Dim mm As New NProductoSeal With {
                                        .NCodigo = Codigoproducto,
                                        .NDescripcion = NombreProducto,
                                        .NDepartament = NDepartament,
                                        .NsubDepartament = NsubDepartament,
                                        .NTotalSalidas = Salidas_Unimedidad_Fraccion,
                                        .NPrecioVenta = Precioventa_BEF_Desc,
                                        .NtipoProducto = PBarra,
                                        .Nmedida = UMedida,
                                        .NPreciocosto = CostoPromedio
                                        }
                                    Dictionary_Productos_Calculando.Add(ClaveProducto, mm)
                                End If
                            End If
                        Next
                    End If
                End If
                ' Progress advances for every Db1 row, excluded ones included.
                ReportPreparing.ProgresoBar(j)
            Next
            ' Group accumulators are reset on each group change. Total_Ventas_Promedio sums sale
            ' amounts, SubTotales_X_Departam signed quantities, Total_Costo_TotalPromedio current
            ' stock quantities, and SubTotal_Existencia exit costs.
            Dim MontodepartamentoPromedio As Double = 0
            Dim Total_Ventas_Promedio As Double = 0
            Dim SubTotales_X_Departam As Double = 0
            Dim SubTotal_Existencia As Double = 0
            Dim Total_Costo_TotalPromedio As Double = 0
            Dim DepartamentoSale As String = ""
            Dim TotalItems As Integer = Dictionary_Productos_Calculando.Count
            ' With nothing collected, the progress window is closed and the grid is left as it
            ' was, so the caller gets False.
            If TotalItems = 0 Then
                ReportPreparing.Terminar()
                Return False
            End If
            Refresh()
            ReportPreparing.PreparaEntornoBar(TotalItems, "Fase 2 de 2 - Incluyendo los datos")
            Dim xOdenar As String = "Departamento"
            If Nopciones = 2 Then xOdenar = "Sub Departamento" Else xOdenar = "Departamento"
            Dim Ydisp As Integer
            Dim Yxi As Integer
            ' The grid is rebuilt with twelve columns, and the rows below are added positionally
            ' in this column order.
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Codigo")
            Lreports.dbh.Columns.Add(1, "Producto")
            Lreports.dbh.Columns.Add(2, xOdenar)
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
            ' Sorting by group, then description, keeps each group's products together, and the
            ' subtotal logic depends on that because it closes a group whenever the label changes.
            ' Under option 2 NDepartament already holds the sub-department id, so both orderings
            ' group the same way.
            Dim liql = (From xproducto In Dictionary_Productos_Calculando.Values Order By xproducto.NDepartament, xproducto.NDescripcion).ToList()
            If Nopciones = 2 Then
                liql = (From xproducto In Dictionary_Productos_Calculando.Values Order By xproducto.NsubDepartament, xproducto.NDescripcion).ToList()
            End If
            Dim lxxproducto As New NProductoSeal
            Dim Departamento_Actual As Integer = 0
            Dim DepartamentoNombreSale As String = ""
            Dim MonVentaTotal As Double
            Dim MonTotCosto As Double
            Dim TotalGjle As Double
            Dim MonTotExisten As Double
            For Each lxxproducto In liql
                Dim Categoria_Depar_y_SubDepart As String = ""
                Dim Departam_Actual As Integer = lxxproducto.NDepartament
                Dim SubDepart_Actual As Integer = lxxproducto.NsubDepartament
                If Nopciones = 2 Then Departam_Actual = SubDepart_Actual
                ' The group name is cached. DevolverDepartayMarcaSTR is called only when the id
                ' differs from the last looked-up one, and ids of zero or less get no name.
                If Departam_Actual > 0 Then
                    If Departam_Actual = Departamento_Actual Then
                        Categoria_Depar_y_SubDepart = DepartamentoNombreSale
                    Else
                        Departamento_Actual = Departam_Actual
                        Categoria_Depar_y_SubDepart = DevolverDepartayMarcaSTR(0, Departam_Actual)
                        DepartamentoNombreSale = Categoria_Depar_y_SubDepart
                    End If
                End If
                Dim Categoria_Depart_o_Subdepart As String = Categoria_Depar_y_SubDepart
                Dim Codigoproducto As String = lxxproducto.NCodigo
                ' Products with no group id, or whose name lookup comes back empty, are labelled
                ' under a 'Sin ...' group.
                If Categoria_Depart_o_Subdepart = "" Then
                    Categoria_Depart_o_Subdepart = "Sin Departamentos"
                    If Nopciones = 2 Then Categoria_Depart_o_Subdepart = "Sin Sub-Departamentos"
                End If
                Dim Existencia As Double
                Dim PCosto As Double
                ' Items whose type matches DevTipoProdVendidoSTR(4) or (5) carry no stock:
                ' existence is zero and cost comes from DevPcostoServicio. All other items take
                ' total stock from Stock and cost from DevPcostoProducto.
                If lxxproducto.NtipoProducto = DevTipoProdVendidoSTR(4) Or lxxproducto.NtipoProducto = DevTipoProdVendidoSTR(5) Then
                    Existencia = 0
                    PCosto = DevPcostoServicio(Codigoproducto)
                Else
                    Existencia = Clase_Stock.Get_ExistenceTotal(Codigoproducto)
                    PCosto = DevPcostoProducto(Codigoproducto)
                End If
                Dim TotalCostoProducto As Double
                ' Current cost uses the rate from DevMonedaValorcambioInternaDBL, not the per-sale
                ' rates used in phase one, because it is not tied to any sale.
                If Nmoneda <> Mone.ToString Then
                    Dim VCambio As Double = DevMonedaValorcambioInternaDBL(Nmoneda)
                    PCosto = My_Formati(PCosto / VCambio, decTot, 0)
                End If
                ' Stock value is the converted cost times current existence, and is zero for the
                ' stock-less types.
                TotalCostoProducto = PCosto * Existencia
                ' Only the first product opens a header row this way, since Ydisp is zero only on
                ' that pass.
                If DepartamentoSale = "" And Ydisp = 0 Then
                    DepartamentoSale = Categoria_Depart_o_Subdepart
                    Lreports.dbh.Rows.Add("", DepartamentoSale, "", "", "", "", "", "")
                    ColorearUnaLinea(Lreports.dbh, Lreports.dbh.RowCount - 1, Color.LightBlue)
                    Lreports.dbh.Item(1, Lreports.dbh.RowCount - 1).Style.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
                End If
                ' The finished group is closed before the current product is added to the
                ' accumulators, so the current product counts toward the new group. The subtotal
                ' row puts the sale total in columns 2 and 5, signed quantity in 3, summed stock
                ' quantity in 6 and summed exit cost in 11. A blank row and the new header follow,
                ' and the accumulators restart at zero.
                If DepartamentoSale <> Categoria_Depart_o_Subdepart Then
                    Lreports.dbh.Rows.Add("", "Totales " & DepartamentoSale, Nmoneda & " " & My_Formati(Total_Ventas_Promedio, decTot, 1), FormatearTotalesenCantidades(My_Formati(SubTotales_X_Departam, 3, 0)), "", My_Formati(Total_Ventas_Promedio, decTot, 1), FormatearTotalesenCantidades(My_Formati(Total_Costo_TotalPromedio, 3, 0)), "", "", "", "", My_Formati(SubTotal_Existencia, decTot, 1))
                    ColorearUnaLinea(Lreports.dbh, Lreports.dbh.RowCount - 1, Color.LightGray)
                    Lreports.dbh.Item(1, Lreports.dbh.RowCount - 1).Style.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
                    Lreports.dbh.Item(2, Lreports.dbh.RowCount - 1).Style.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
                    Lreports.dbh.Item(3, Lreports.dbh.RowCount - 1).Style.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
                    Lreports.dbh.Item(5, Lreports.dbh.RowCount - 1).Style.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
                    Lreports.dbh.Item(6, Lreports.dbh.RowCount - 1).Style.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
                    Lreports.dbh.Rows.Add("", "", "", "", "", "", "", "", "", "")
                    DepartamentoSale = Categoria_Depart_o_Subdepart
                    Lreports.dbh.Rows.Add("", DepartamentoSale, "", "", "", "", "", "")
                    ColorearUnaLinea(Lreports.dbh, Lreports.dbh.RowCount - 1, Color.LightBlue)
                    Total_Ventas_Promedio = 0
                    SubTotales_X_Departam = 0
                    Total_Costo_TotalPromedio = 0
                    SubTotal_Existencia = 0
                End If
                Dim Total_Salidas_Unimedidad_Fraccion As Double = lxxproducto.NTotalSalidas
                Dim PCostox100 As Double = lxxproducto.NPreciocosto
                Dim Promedio_Costo_Unitario As Double = 0
                Dim X100_Absolute As Double = Total_Salidas_Unimedidad_Fraccion
                If Total_Salidas_Unimedidad_Fraccion < 0 Then X100_Absolute = Math.Abs(Total_Salidas_Unimedidad_Fraccion)
                ' Average exit cost is the total exit cost over the absolute quantity, e.g. 12
                ' over 3 gives 4. A zero quantity leaves it at 0 instead of dividing by zero.
                If X100_Absolute > 0 Then Promedio_Costo_Unitario = PCostox100 / X100_Absolute
                Total_Ventas_Promedio += lxxproducto.NPrecioVenta
                SubTotales_X_Departam += Total_Salidas_Unimedidad_Fraccion
                Total_Costo_TotalPromedio += Existencia
                SubTotal_Existencia += PCostox100
                Dim Precio_X_Total_Venta As Double = 0 ' importe unitario
                ' Average unit sale price works the same way, e.g. a total of 67.5 over 3 units
                ' gives 22.5.
                If X100_Absolute > 0 Then Precio_X_Total_Venta = lxxproducto.NPrecioVenta / X100_Absolute
                ' Quantities and existence use the decimals DevFormatoUnidadINT gives for the
                ' product's measure unit; amounts use decTot.
                Lreports.dbh.Rows.Add(lxxproducto.NCodigo, lxxproducto.NDescripcion, Categoria_Depart_o_Subdepart, My_Formati(Total_Salidas_Unimedidad_Fraccion, DevFormatoUnidadINT(lxxproducto.Nmedida), 1), My_Formati(Precio_X_Total_Venta, decTot, 1), My_Formati(lxxproducto.NPrecioVenta, decTot, 1), My_Formati(Existencia, DevFormatoUnidadINT(lxxproducto.Nmedida), 1), My_Formati(TotalCostoProducto, decTot, 1), lxxproducto.NtipoProducto, lxxproducto.Nmedida, My_Formati(Promedio_Costo_Unitario, decTot, 1), My_Formati(PCostox100, decTot, 1))
                ' Grand totals for the summary labels run across all groups and are never reset.
                TotalGjle += lxxproducto.NTotalSalidas
                MonVentaTotal += lxxproducto.NPrecioVenta
                MonTotExisten += Existencia
                ' This adds the stock cost TotalCostoProducto, matching column 7.
                MonTotCosto += TotalCostoProducto
                MontodepartamentoPromedio += PCostox100
                ' Counts detail rows with a non-empty code; header, subtotal and blank rows are
                ' not counted.
                If Codigoproducto <> "" Then Yxi += 1
                ' The last product also closes its group, because no later label change will come
                ' to write that final subtotal row.
                If Ydisp = (TotalItems - 1) Then
                    Lreports.dbh.Rows.Add("", "Totales " & DepartamentoSale, Nmoneda & " " & My_Formati(Total_Ventas_Promedio, decTot, 1), FormatearTotalesenCantidades(My_Formati(SubTotales_X_Departam, 3, 0)), "", My_Formati(Total_Ventas_Promedio, decTot, 1), FormatearTotalesenCantidades(My_Formati(Total_Costo_TotalPromedio, 3, 0)), "", "", "", "", My_Formati(SubTotal_Existencia, decTot, 1))
                    ColorearUnaLinea(Lreports.dbh, Lreports.dbh.RowCount - 1, Color.LightGray)
                    Lreports.dbh.Item(1, Lreports.dbh.RowCount - 1).Style.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
                    Lreports.dbh.Item(2, Lreports.dbh.RowCount - 1).Style.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
                    Lreports.dbh.Item(3, Lreports.dbh.RowCount - 1).Style.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
                    Lreports.dbh.Item(5, Lreports.dbh.RowCount - 1).Style.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
                    Lreports.dbh.Item(6, Lreports.dbh.RowCount - 1).Style.Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
                End If
                ReportPreparing.ProgresoBar(Ydisp)
                Ydisp += 1
            Next
            Lreports.BorrarAqui()
            Lreports.lbl1.Text = "Total Items"
            Lreports.lbl2.Text = "Total Salidas"
            Lreports.lbl3.Text = "Total Ventas " & Nmoneda
            Lreports.lbl4.Text = "Total Exist. Actuales"
            Lreports.lbl5.Text = "Total Costo Actual " & Nmoneda
            Lreports.lbl6.Text = "Total Costos Salida " & Nmoneda

            ' Values follow the captions above: items, signed quantity, sales, stock quantity,
            ' stock value, exit cost.
            Lreports.lblp1.Text = Yxi
            Lreports.lblp2.Text = FormatearTotalesenCantidades(My_Formati(TotalGjle, 3, 0))
            Lreports.lblp3.Text = My_Formati(MonVentaTotal, decTot, 1)
            Lreports.lblp4.Text = FormatearTotalesenCantidades(My_Formati(MonTotExisten, 3, 0))
            Lreports.lblp5.Text = My_Formati(MonTotCosto, decTot, 1)
            Lreports.lblp6.Text = My_Formati(MontodepartamentoPromedio, decTot, 1)

            ReportPreparing.Terminar()

            ' Once the loop has run at least once, the first pass has already added a header and a
            ' detail row.
            If Lreports.dbh.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' On any exception the progress window is closed and False is returned; rows already
            ' written stay in the grid.
            ReportPreparing.Terminar()
        End Try
    End Function
End Class
