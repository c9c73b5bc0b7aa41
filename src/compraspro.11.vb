' Applies a purchase document to the product catalogue and stock, one grid row at a time. For
' ordinary purchases each row first rewrites the product's cost, prices, tax and provider in the
' productos table, then adds stock, lots, a label entry and an inventory log entry. For documents
' whose type maps to 1 (the credit-note path), stock and lots are removed instead and no catalogue
' update is made. Column 56 of each row holds a status mark ("OK" or "NO"), so rows already
' applied are skipped when the method is run again. The method returns True and sets
' SiaplicaronUnaCompra only when no row failed.
Imports MySql.Data.MySqlClient

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Imaging


Partial Public Class compraspro
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Walks every row of DbProductos and returns True only if no row produced an error. Stock work
    ''' happens only while PreAplicado is False.
    ''' </summary>
    Function APlicarTe() As Boolean
        Try
            ' Counts rows whose catalogue update or stock call failed; any nonzero count makes the
            ' result False.
            Dim erroritems As Integer

            Dim iva As Double

            Dim myrow As Integer
            ' One Stock instance serves the stock and lot calls for all rows.
            Dim trowscount As New Stock

            'llenemos ahora el progres par
            pb1.Maximum = DbProductos.Rows.Count
            ' Rows are processed in grid order, and the catalogue, stock and saved purchase data
            ' are updated as each row is processed.
            For myrow = 0 To DbProductos.Rows.Count - 1
                iva = 0.0
                ' Tax applies when the selected scope maps to 1 or the business is not a taxpayer;
                ' otherwise it stays 0.
                If LoDevAmbitoINT(cmbambito.Text) = 1 Or IsContribuyente = False Then
                    iva = DevTaxNowValorDbl(DbProductos.Item(23, myrow).Value)
                Else
                    iva = 0.0
                End If

                ' Any document type other than 1 takes the purchase path; type 1 takes the
                ' credit-note path in the Else branch.
                If TipoDocCompraGastosINT(cmbtipodoc.Text) <> 1 Then
                    ' An empty tax name is replaced with the name for tax id 1 and written back
                    ' into the grid, so the UPDATE and the label below both use it.
                    If DbProductos.Item(33, myrow).Value = "" Then
                        DbProductos.Item(33, myrow).Value = DevTaxNameSTR(1)
                    End If
                    ' Expenses add the row's tax value to the amount in lblpr1, for example 5 plus
                    ' a tax value of 13 gives 18.
                    Dim gastos As Double = CDbl(lblpr1.Text) + iva
                    Dim descuento As Double = CDbl(lblpr2.Text)
                    Dim costoReal As Double = CalcularCostoReal(DbProductos.Item(7, myrow).Value, DbProductos.Item(22, myrow).Value, DbProductos.Item(35, myrow).Value)
                    ' Provider name and product code go through MySqlHelper.EscapeString and
                    ' amounts through PrepararMontosDBLparaDB. The row is matched by the code in
                    ' column 2, and ptasac takes the exchange rate of the currency in
                    ' lblmonedasem.
                    If CrearVarios("UPDATE productos SET pproid='" & Val(txtidprov.Text) & "',pproveedor='" & MySqlHelper.EscapeString(txtprov.Text) & "',piva=" & DevTaxNameINT(DbProductos.Item(33, myrow).Value) &
                                   ",pcosto=" & PrepararMontosDBLparaDB(CDbl(DbProductos.Item(9, myrow).Value)) &
                                   ",pcostoreal=" & PrepararMontosDBLparaDB(costoReal) &
                                   ",pgastos=" & PrepararMontosDBLparaDB(gastos) &
                                   ",pdesc1=" & PrepararMontosDBLparaDB(descuento) &
                                   ",pventa1=" & PrepararMontosDBLparaDB(CDbl(DbProductos.Item(10, myrow).Value)) &
                                   ",pporc1=" & PrepararMontosDBLparaDB(CDbl(DbProductos.Item(11, myrow).Value)) &
                                   ",pventa2=" & PrepararMontosDBLparaDB(CDbl(DbProductos.Item(12, myrow).Value)) &
                                   ",pporc2=" & PrepararMontosDBLparaDB(CDbl(DbProductos.Item(13, myrow).Value)) &
                                   ",pventa3=" & PrepararMontosDBLparaDB(CDbl(DbProductos.Item(14, myrow).Value)) &
                                   ",pporc3=" & PrepararMontosDBLparaDB(CDbl(DbProductos.Item(15, myrow).Value)) &
                                   ",pventa4=" & PrepararMontosDBLparaDB(CDbl(DbProductos.Item(16, myrow).Value)) &
                                   ",pporc4=" & PrepararMontosDBLparaDB(CDbl(DbProductos.Item(17, myrow).Value)) &
                                   ",pventa5=" & PrepararMontosDBLparaDB(CDbl(DbProductos.Item(18, myrow).Value)) &
                                   ",pporc5=" & PrepararMontosDBLparaDB(CDbl(DbProductos.Item(19, myrow).Value)) &
                                   ",ptasac=" & PrepararMontosDBLparaDB(DevMonedaValorcambioInternaDBL(DevMonedaSTR(CInt(Val(lblmonedasem.Text))))) &
                                   " WHERE pcode='" & MySqlHelper.EscapeString(DbProductos.Item(2, myrow).Value & "") & "';", 0) Then
                        ' When PreAplicado is True the catalogue is still updated but stock, lots,
                        ' labels and the inventory log are left untouched.
                        If PreAplicado = False Then
                            ' A row already marked "OK" was applied on an earlier run and is
                            ' skipped, so a retry only handles pending rows.
                            If DbProductos.Item(56, myrow).Value <> "OK" Then
                                ' Mode 0 adds the row's quantity to stock, tagged with the
                                ' provider name cut to 40 characters, the invoice number and the
                                ' purchase number.
                                If trowscount.Set_IncluirExcluirExistProducts(DbProductos.Item(2, myrow).Value, DbProductos.Item(1, myrow).Value, DbProductos.Item(35, myrow).Value, DbProductos.Item(6, myrow).Value, DbProductos.Item(28, myrow).Value, DbProductos.Item(29, myrow).Value, DbProductos.Item(30, myrow).Value, DbProductos.Item(31, myrow).Value, DbProductos.Item(48, myrow).Value, DbProductos.Item(49, myrow).Value, DbProductos.Item(50, myrow).Value, DbProductos.Item(51, myrow).Value, DbProductos.Item(52, myrow).Value, DbProductos.Item(53, myrow).Value, DbProductos.Item(54, myrow).Value, "Compra a: " & Microsoft.VisualBasic.Left(txtprov.Text, 40), txtnumfac.Text, 0, Val(lblcompran.Text)) = True Then
                                    System.Threading.Thread.Sleep(50)
                                    DbProductos.Item(56, myrow).Value = "OK"
                                    ' Lot data is recorded only when both column 37 and column 38
                                    ' are non-empty.
                                    If DbProductos.Item(37, myrow).Value <> "" And DbProductos.Item(38, myrow).Value <> "" Then
                                        trowscount.Set_AddIrrlevantLotes(DbProductos.Item(2, myrow).Value, DbProductos.Item(37, myrow).Value, DbProductos.Item(38, myrow).Value, DbProductos.Item(35, myrow).Value, DbProductos.Item(41, myrow).Value, DbProductos.Item(28, myrow).Value, DbProductos.Item(29, myrow).Value, DbProductos.Item(30, myrow).Value, DbProductos.Item(31, myrow).Value, DbProductos.Item(48, myrow).Value, DbProductos.Item(49, myrow).Value, DbProductos.Item(50, myrow).Value, DbProductos.Item(51, myrow).Value, DbProductos.Item(52, myrow).Value, DbProductos.Item(53, myrow).Value, DbProductos.Item(54, myrow).Value)
                                        System.Threading.Thread.Sleep(50)
                                    End If


                                    Dim PrecioAUlizar As Double = DbProductos.Item(10, myrow).Value
                                    ' If the row's currency in column 20 differs from Mone, the
                                    ' sale price is converted using that currency's internal
                                    ' exchange rate before it goes on the label.
                                    If DbProductos.Item(20, myrow).Value <> Mone.ToString Then
                                        PrecioAUlizar = PriceInDifMoneyUPS(PrecioAUlizar, DevMonedaValorcambioInternaDBL(DbProductos.Item(20, myrow).Value))
                                    End If
                                    ' The label quantity is column 1 times column 35, for example
                                    ' 3 times 12 gives 36. The title ends with the first four
                                    ' characters of the issue date after its slashes are removed.
                                    EtiquetaGuarda(Main.LblFecaja.Text, DbProductos.Item(2, myrow).Value & vbTab & DbProductos.Item(3, myrow).Value & vbTab & PrecioAUlizar & vbTab & DbProductos.Item(1, myrow).Value * CDbl(DbProductos.Item(35, myrow).Value) & vbTab & "REF: *" & Val(txtidprov.Text) & "-" & txtnumfac.Text & "-" & txtdateemite.Text & "*" & vbTab & txtdateemite.Text & vbTab & DbProductos.Item(33, myrow).Value, "Compra " & txtidprov.Text & " " & txtnumfac.Text & " " & Microsoft.VisualBasic.Left(Replace(txtdateemite.Text, "/", ""), 4))


                                    ' Logged with movement type 0 and the same quantity product as
                                    ' the label.
                                    InformaAlModificarInventario(Main.LblFecaja.Text, 0, DbProductos.Item(2, myrow).Value, DbProductos.Item(3, myrow).Value, DbProductos.Item(1, myrow).Value * DbProductos.Item(35, myrow).Value, DbProductos.Item(10, myrow).Value, DbProductos.Item(6, myrow).Value, Main.LblFecaja.Text, PrepararFormatoTimeFree(Main.lblhora.Text), "Compra Factura " & txtnumfac.Text & " " & Microsoft.VisualBasic.Left(txtprov.Text, 20), UsuarioEnMemoriaTemporal, YoSoy, False, DevMonedaID(DbProductos.Item(20, myrow).Value))
                                    DbProductos.Item(56, myrow).Value = "OK"

                                Else
                                    'SIN PRODUCTO
                                    DbProductos.Item(56, myrow).Value = "NO"
                                    ' A failed stock call marks the row "NO" so it stays pending
                                    ' for the next run.
                                    erroritems += 1
                                End If
                            End If
                        End If
                    Else
                        ' A failed catalogue UPDATE counts as an error but leaves the status
                        ' column unchanged and skips all stock work for the row.
                        erroritems += 1

                    End If
                Else

                    'NOTA DE CREDITO
                    If PreAplicado = False Then
                        ' Same skip rule as the purchase path: rows marked "OK" are not applied
                        ' again.
                        If DbProductos.Item(56, myrow).Value <> "OK" Then
                            ' Mode 1 is passed here instead of 0, with a credit-note description.
                            If trowscount.Set_IncluirExcluirExistProducts(DbProductos.Item(2, myrow).Value, DbProductos.Item(1, myrow).Value, DbProductos.Item(35, myrow).Value, DbProductos.Item(6, myrow).Value, DbProductos.Item(28, myrow).Value, DbProductos.Item(29, myrow).Value, DbProductos.Item(30, myrow).Value, DbProductos.Item(31, myrow).Value, DbProductos.Item(48, myrow).Value, DbProductos.Item(49, myrow).Value, DbProductos.Item(50, myrow).Value, DbProductos.Item(51, myrow).Value, DbProductos.Item(52, myrow).Value, DbProductos.Item(53, myrow).Value, DbProductos.Item(54, myrow).Value, "Nota de Credito: " & Microsoft.VisualBasic.Left(txtprov.Text, 40), txtnumfac.Text, 1, Val(lblcompran.Text)) = True Then
                                If DbProductos.Item(37, myrow).Value <> "" And DbProductos.Item(38, myrow).Value <> "" Then
                                    ' Lots are removed only when both column 37 and column 38 are
                                    ' non-empty, mirroring the add on the purchase path.
                                    trowscount.Set_RemoveIrrlevantLotes(DbProductos.Item(2, myrow).Value, DbProductos.Item(37, myrow).Value, DbProductos.Item(38, myrow).Value, DbProductos.Item(35, myrow).Value, DbProductos.Item(41, myrow).Value, DbProductos.Item(28, myrow).Value, DbProductos.Item(29, myrow).Value, DbProductos.Item(30, myrow).Value, DbProductos.Item(31, myrow).Value, DbProductos.Item(48, myrow).Value, DbProductos.Item(49, myrow).Value, DbProductos.Item(50, myrow).Value, DbProductos.Item(51, myrow).Value, DbProductos.Item(52, myrow).Value, DbProductos.Item(53, myrow).Value, DbProductos.Item(54, myrow).Value)
                                End If
                                If DbProductos.Item(39, myrow).Value <> "" And DbProductos.Item(40, myrow).Value <> "" Then
                                End If


                                'ENVIA AL INVENTARIO
                                InformaAlModificarInventario(Main.LblFecaja.Text, 2, DbProductos.Item(2, myrow).Value, DbProductos.Item(3, myrow).Value, DbProductos.Item(1, myrow).Value * DbProductos.Item(35, myrow).Value, DbProductos.Item(10, myrow).Value, DbProductos.Item(6, myrow).Value, Main.LblFecaja.Text, PrepararFormatoTimeFree(Main.lblhora.Text), "Compra Nota de Crédito # " & txtnumfac.Text & " " & Microsoft.VisualBasic.Left(txtprov.Text, 20), UsuarioEnMemoriaTemporal, YoSoy, False, DevMonedaID(DbProductos.Item(20, myrow).Value))
                                ' Marks the row "OK" only after the stock call succeeded and the
                                ' inventory log entry was written with movement type 2.
                                DbProductos.Item(56, myrow).Value = "OK"
                            Else
                                ' The row is counted as an error and marked "NO" for retry.
                                erroritems += 1
                                DbProductos.Item(56, myrow).Value = "NO"
                            End If

                        End If
                    End If

                End If
                ' The progress bar shows the row index, so its last value is the row count minus
                ' one.
                pb1.Value = myrow
                ' The method pauses 100 ms after every row, so a long grid takes at least that
                ' long per row.
                System.Threading.Thread.Sleep(100)
                'grabamos todo aqui
                GuardaCompraDatos(lblcompran.Text)
            Next
            ' The result defaults to False and becomes True only on the error-free branch below.
            APlicarTe = False
            If erroritems > 0 Then
                ' The message tells the user that a retry will only include pending rows, which
                ' matches the status-column skip above.
                MsgBox("¡Surgieron " & erroritems & " errores al incluir los productos de la compra, por favor verifique la integridad de la misma e intente de nuevo, solo se incluiran los productos pendientes", MsgBoxStyle.Exclamation, "Errores al aplicar la compra")
                ' SiaplicaronUnaCompra mirrors the result: False here and True on the error-free
                ' branch.
                SiaplicaronUnaCompra = False
            Else
                SiaplicaronUnaCompra = True
                APlicarTe = True
            End If
            ' The progress bar is reset on both normal exit and failure.
            pb1.Value = 0
        Catch ex As Exception
            ' Any exception stops the loop partway. Rows already marked "OK" keep that mark, so a
            ' later run continues with the remaining rows.
            MsgBox(Err.Number & " " & ex.Message)
            pb1.Value = 0
            APlicarTe = False
        End Try

    End Function
End Class
