' Builds a product and service movement report in a chosen currency from the rows of the Db1 grid,
' then fills the Lreports grid and its total labels. Phase one expands each qualifying Db1 row
' into product lines through EncontrarProdutsEn. It applies that row's percentage discount and
' exchange rate to each line and merges the lines into a dictionary keyed by code plus product
' type. Phase two sorts the merged entries by description, adds department name, current stock and
' current cost, and writes one report row per entry while summing the totals. ReportPreparing
' shows progress through both phases and is closed on the empty, normal and error paths.
Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when at least one report row was written. It returns False when nothing
    ''' qualified or an exception was caught. Nmoneda is compared as text with Mone and Monex2 to
    ''' decide whether, and with which rate, amounts are converted.
    ''' </summary>
    Private Function Otr_ReportedeMovtoProdServ(ByVal Nmoneda As String) As Boolean
        Try


            ' Merges lines that share the same code and product type, so each pair yields one
            ' report row.
            Dim lstaux As New Dictionary(Of String, NProductoSeal)
            Dim xobjstock As New Stock
            ' The progress bar is sized to the Db1 row count and advanced once per row, whether or
            ' not the row contributes lines.
            ReportPreparing.PreparaEntornoBar(Db1.Rows.Count, "Fase 1 de 2 - Preparando los datos")
            ReportPreparing.Show()
            For i = 0 To Db1.Rows.Count - 1
                Dim existefactura As Integer = Val(Db1.Item(2, i).Value)
                Dim xcodprod As String = Db1.Item(0, i).Value
                Dim xconcepto As String = Db1.Item(1, i).Value
                Dim dctoenporcentaje As Double = Db1.Item(33, i).Value
                Dim valorcambio As Double = Db1.Item(30, i).Value
                Dim valorcambio2 As Double = Db1.Item(31, i).Value
                Dim oestado As String = Db1.Item(5, i).Value
                Dim anulada As Boolean = False
                If oestado.ToUpper = "ANULADO" Then
                    anulada = True
                End If
                ' Only rows whose column 29 evaluates to zero are expanded; Val also gives zero
                ' for non-numeric text.
                If Val(Db1.Item(29, i).Value) = 0 Then
                    Dim xprods As String = EncontrarProdutsEn("", existefactura, xconcepto, xcodprod, anulada)
                    ' The product text is CRLF-separated. The loop stops before the last element,
                    ' so text after the final CRLF is ignored, and a result with no CRLF adds
                    ' nothing.
                    Dim arrprods As String() = Split(xprods, vbCrLf)
                    If UBound(arrprods) > 0 Then
                        For a As Integer = 0 To UBound(arrprods) - 1
                            Dim arrprodsSend As String() = Split(arrprods(a), "|")
                            ' Lines with six or fewer pipe-separated fields are skipped.
                            If UBound(arrprodsSend) > 5 Then
                                Dim codprodigo As String = arrprodsSend(2)
                                Dim nomproducto As String = arrprodsSend(3)
                                Dim departament As Integer = Val(arrprodsSend(4))
                                Dim subdepartament As Integer = Val(arrprodsSend(14))
                                Dim salidas As Double = 0
                                ' A non-numeric quantity leaves salidas at 0, so the line still
                                ' creates or merges an entry but adds no exits.
                                If IsNumeric(arrprodsSend(1)) Then
                                    salidas = arrprodsSend(1)

                                End If
                                Dim precioVenta As Double = arrprodsSend(8)
                                Dim countsalida As Double = salidas
                                ' Cost uses the absolute quantity, so a negative quantity still
                                ' adds positive cost while salidas itself stays negative.
                                If salidas < 0 Then countsalida = Math.Abs(salidas)
                                Dim precioCosto As Double = 0

                                If IsNumeric(arrprodsSend(11)) Then
                                    ' Example: unit cost 12 and quantity -3 give a line cost of
                                    ' 36.
                                    precioCosto = arrprodsSend(11) * countsalida
                                End If

                                ' Example: price 200 with a 10 percent discount gives a discount
                                ' of 20 and a new price of 180, before any rounding My_Formati
                                ' applies.
                                If dctoenporcentaje > 0 Then


                                    Dim valordcto As Double = precioVenta * dctoenporcentaje / 100
                                    valordcto = My_Formati(valordcto, decTot, 1)
                                    Dim nuevopreciovent As Double = precioVenta - valordcto
                                    precioVenta = nuevopreciovent
                                End If

                                Dim xmedida As String = arrprodsSend(13)

                                ' Conversion happens only for a currency other than Mone. Both
                                ' price and cost are divided by the row's rate, for example 180 /
                                ' 4 = 45.
                                If Not Nmoneda = Mone.ToString Then

                                    Dim vcambio As Double = valorcambio
                                    ' Column 30 holds the rate for every foreign currency except
                                    ' Monex2, which uses column 31.
                                    If Nmoneda = Monex2.ToString Then vcambio = valorcambio2
                                    ' A zero row rate falls back to the internal rate for that
                                    ' currency, so the division below does not use a stored zero.
                                    If vcambio = 0 Then
                                        vcambio = DevMonedaValorcambioInternaDBL(Nmoneda)
                                    End If
                                    Dim calculoprecioventa As Double = precioVenta

                                    Dim xdivideprecioventa = calculoprecioventa
                                    ' Zero amounts skip the division and stay zero.
                                    If Not xdivideprecioventa = 0 Then
                                        precioVenta = My_Formati((calculoprecioventa / vcambio), decTot, 0)
                                    End If


                                    Dim calculocosto As Double = precioCosto

                                    Dim xdividePreciocosto = calculocosto

                                    If Not xdividePreciocosto = 0 Then

                                        precioCosto = My_Formati((calculocosto / vcambio), decTot, 0)
                                    End If
                                End If

                                Dim xtipoprod As String = arrprodsSend(12)


                                Dim existeproducto As Boolean = False
                                Dim xposicion As Integer = 0
                                ' The key is the plain concatenation of code and type, so the same
                                ' code sold as a different type stays a separate entry.
                                Dim xclaveCampo As String = codprodigo + xtipoprod
                                If lstaux.ContainsKey(xclaveCampo) Then


                                    Dim xobjProducto As NProductoSeal = lstaux(xclaveCampo)


                                    ' Merged entries add up exits, sale amounts and exit costs;
                                    ' description, department and measure keep the values of the
                                    ' first line seen.
                                    xobjProducto.NTotalSalidas += salidas
                                    xobjProducto.NPrecioVenta += precioVenta
                                    xobjProducto.NPreciocosto += precioCosto
                                Else
                                    Dim nproduct As New NProductoSeal With {.NCodigo = codprodigo, .NDescripcion = nomproducto, .NDepartament = departament, .NsubDepartament = subdepartament, .NTotalSalidas = salidas, .NPrecioVenta = precioVenta, .NtipoProducto = xtipoprod, .Nmedida = xmedida, .NPreciocosto = precioCosto}
                                    lstaux.Add(xclaveCampo, nproduct)

                                End If
                            End If
                        Next

                    End If
                End If

                ReportPreparing.ProgresoBar(i)
            Next
            Dim tventa As Double = 0 'totales
            Dim tcosto As Double = 0 'totales
            Dim tpreciopromedio As Double = 0
            Dim tcosteopromedio As Double = 0
            Dim totalventas As Double = 0
            Dim Txferencia As Double = 0
            Dim tsalidas As Double = 0
            Dim tcostosalida As Double = 0
            Dim texistencias As Double = 0
            Dim titems As Integer = 0
            Dim xfila As Integer = 0
            Dim Rfmodel As String = ""
            Dim count As Integer = lstaux.Count
            ' An empty result returns before Lreports is touched, so the grid keeps its previous
            ' contents.
            If count = 0 Then

                ReportPreparing.Terminar()
                Return False

            End If
            Me.Refresh()
            ReportPreparing.PreparaEntornoBar(count, "Fase 2 de 2 - Incluyendo los datos")
            'Campo para modificar el detalle
            Dim NameCampo As String = "Departamento"


            ' Column order here must match the value order passed to Rows.Add in the loop below.
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Codigo")
            Lreports.dbh.Columns.Add(1, "Producto")
            Lreports.dbh.Columns.Add(2, NameCampo)
            Lreports.dbh.Columns.Add(3, "Salidas")
            Lreports.dbh.Columns.Add(4, "P. Venta Uni. Promedio " + Nmoneda)
            Lreports.dbh.Columns.Add(5, "Total Venta Promedio " + Nmoneda)
            Lreports.dbh.Columns.Add(6, "Existencia actual")
            Lreports.dbh.Columns.Add(7, "Total Costo Ext. actual " + Nmoneda)
            Lreports.dbh.Columns.Add(8, "Tipo producto")
            Lreports.dbh.Columns.Add(9, "Medida")
            Lreports.dbh.Columns.Add(10, "Costo Uni. Salida " + Nmoneda)
            Lreports.dbh.Columns.Add(11, "Total Costo Salida " + Nmoneda)


            Lreports.dbh.Columns(1).Width = 300
            Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Rows are listed alphabetically by description.
            Dim lstcuad = (From xproducto In lstaux.Values
                           Order By xproducto.NDescripcion).ToList

            Dim objProduct As New NProductoSeal
            Dim existedepar As Integer = 0
            Dim departamstr As String = ""
            For Each objProduct In lstcuad
                Dim departament As String = ""
                Dim xdepartament As Integer = objProduct.NDepartament


                ' Only the last department looked up is cached. A lookup is skipped only when
                ' neighbours in description order share a department, and zero or negative
                ' departments are never looked up.
                If xdepartament > 0 Then


                    If xdepartament = existedepar Then
                        departament = departamstr
                    Else
                        existedepar = xdepartament
                        departament = DevolverDepartayMarcaSTR(0, xdepartament)
                        departamstr = departament


                    End If
                End If
                Dim departamento = departament
                Dim xcodprodigo = objProduct.NCodigo


                If departamento = "" Then departamento = "Sin Departamentos"
                Dim xexistenciasInventario As Double
                Dim xprecioCostoreal As Double
                ' Types 4 and 5 are treated as having no stock. Their cost comes from the service
                ' cost lookup instead of stock and product cost.
                If objProduct.NtipoProducto = DevTipoProdVendidoSTR(4) Or objProduct.NtipoProducto = DevTipoProdVendidoSTR(5) Then
                    xexistenciasInventario = 0

                    xprecioCostoreal = DevPcostoServicio(xcodprodigo)
                Else
                    xexistenciasInventario = xobjstock.Get_ExistenceTotal(objProduct.NCodigo)
                    xprecioCostoreal = DevPcostoProducto(xcodprodigo)
                End If

                Dim xTcosto As Double = xprecioCostoreal * xexistenciasInventario

                ' Current cost is converted with the internal rate, not the per-row rates used in
                ' phase one. Example: cost 40 at rate 4 gives 10, and a stock of 5 gives a total
                ' of 50.
                If Not Nmoneda = Mone.ToString Then
                    Dim conversion As Double = DevMonedaValorcambioInternaDBL(Nmoneda)
                    xprecioCostoreal = My_Formati(xprecioCostoreal / conversion, decTot, 0)
                    xTcosto = xprecioCostoreal * xexistenciasInventario


                End If
                Dim xsalidas As Double = objProduct.NTotalSalidas

                Dim xpreciocosto As Double = objProduct.NPreciocosto
                Dim xpreciocostoUni As Double = 0
                Dim xcountsalidasdivide = xsalidas
                If xsalidas < 0 Then xcountsalidasdivide = Math.Abs(xsalidas)
                ' Unit exit cost divides by absolute exits and stays 0 when there are none.
                ' Example: exit cost 36 over -3 exits gives 12.
                If xcountsalidasdivide > 0 Then xpreciocostoUni = xpreciocosto / xcountsalidasdivide

                tpreciopromedio += objProduct.NPrecioVenta
                tsalidas += xsalidas
                texistencias += xexistenciasInventario
                tcostosalida += xpreciocosto

                Dim xpreciopromedio As Double = 0
                Dim xdividePpromedio = xcountsalidasdivide

                ' The average price is the summed sale amount over absolute exits. Example: merged
                ' amounts 100 and 150 with exits 2 and 3 give 250 / 5 = 50.
                If Not xdividePpromedio = 0 Then xpreciopromedio = objProduct.NPrecioVenta / xdividePpromedio
                Lreports.dbh.Rows.Add(xcodprodigo, objProduct.NDescripcion, departamento, My_Formati(xsalidas, DevFormatoUnidadINT(objProduct.Nmedida), 1), My_Formati(xpreciopromedio, decTot, 1), My_Formati(objProduct.NPrecioVenta, decTot, 1), My_Formati(xexistenciasInventario, DevFormatoUnidadINT(objProduct.Nmedida), 1), My_Formati(xTcosto, decTot, 1), objProduct.NtipoProducto, objProduct.Nmedida, My_Formati(xpreciocostoUni, decTot, 1), My_Formati(xpreciocosto, decTot, 1))

                ' These accumulators feed the total labels set after the loop.
                tventa += objProduct.NTotalSalidas
                totalventas += objProduct.NPrecioVenta
                Txferencia += xexistenciasInventario
                tcosto += xTcosto
                tcosteopromedio += xpreciocosto
                ' Entries with an empty code appear as rows but are not counted as items.
                If Not xcodprodigo = "" Then

                    titems += 1
                End If
                ReportPreparing.ProgresoBar(xfila)
                xfila += 1
            Next
            Lreports.BorrarAqui()

            Lreports.lbl1.Text = "Total Items"
            Lreports.lbl2.Text = "Total Salidas"
            Lreports.lbl3.Text = "Total Ventas " + Nmoneda
            Lreports.lbl4.Text = "Total Exist. Actuales"
            Lreports.lbl5.Text = "Total Costo Actual " + Nmoneda
            Lreports.lbl6.Text = "Total Costos Salida " + Nmoneda


            Lreports.lblp1.Text = titems
            Lreports.lblp2.Text = FormatearTotalesenCantidades(My_Formati(tventa, 3, 0))
            Lreports.lblp3.Text = My_Formati(totalventas, decTot, 1)

            Lreports.lblp4.Text = FormatearTotalesenCantidades(My_Formati(Txferencia, 3, 0))
            Lreports.lblp5.Text = My_Formati(tcosto, decTot, 1)

            Lreports.lblp6.Text = My_Formati(tcosteopromedio, decTot, 1)
            ReportPreparing.Terminar()


            ' Rows were added once per merged entry, so this is True whenever the loop ran at
            ' least once.
            If Lreports.dbh.Rows.Count > 0 Then

                Return True
            Else


                Return False
            End If

        Catch ex As Exception
            ' No value is returned here, so the function yields the Boolean default False.
            ReportPreparing.Terminar()
        End Try
    End Function
End Class
