' Applies a loaded purchase document to the product catalogue and stock. APlicarTe walks every row
' of the grid db3 and chooses a branch by purchase document type. For any type other than 1 it
' rewrites the product's supplier, tax, costs, sale prices and exchange rate in the productos
' table, then (unless PreAplicado) adds stock and lots and writes label and inventory log entries.
' Type 1 is handled as a credit note, which only removes stock and lots. Progress bar pb1 follows
' the rows, failed rows are counted and reported in one message at the end, and an exception stops
' the loop and returns False.
Imports MySql.Data.MySqlClient

Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

#Region "Aplicar"
    ''' <summary>
    ''' Returns True once the loop finishes, even when some rows failed; those failures only show up
    ''' in the closing message.
    ''' </summary>
    Public Function APlicarTe() As Boolean
        Try
            ' Value is later set to the zero-based index, so on the last row it is Count - 1, not
            ' Maximum.
            pb1.Maximum = db3.Rows.Count
            ' Defaults to 0 and counts rows whose product UPDATE or stock removal reported
            ' failure.
            Dim errores As Integer
            For i = 0 To db3.Rows.Count - 1
                Dim itax1 As Double = 0

                ' Tax from column 23 is added to the cost only when the ambit code is 1 or the
                ' business is not a contributor. Or evaluates both conditions.
                If LoDevAmbitoINT(cmbambito.Text) = 1 Or IsContribuyente = False Then
                    itax1 = DevTaxNowValorDbl(db3.Item(23, i).Value)
                Else
                    itax1 = 0
                End If

                ' Type 1 sends every row to the removal branch; any other type goes to the
                ' update-and-add branch.
                Dim tipodoccompra As Integer = TipoDocCompraGastosINT(cmbtipodoc.Text)
                Dim mayoresde As Boolean = True
                If tipodoccompra = 1 Then
                    mayoresde = False
                End If
                If mayoresde Then
                    ' The grid cell itself is filled with tax name 1, so both DevTaxNameINT below
                    ' and the label line later see that name instead of an empty one.
                    If db3.Item(33, i).Value = "" Then
                        db3.Item(33, i).Value = DevTaxNameSTR(1)
                    End If
                    ' Extra cost is the same header value for every row plus this row's tax. For
                    ' example, lblpr1 "5" with itax1 2 stores pgastos 7.
                    Dim mayorescosto As Double = CDbl(lblpr1.Text) + itax1
                    Dim menoresdesc As Double = CDbl(lblpr2.Text)
                    Dim pcostoreal As Double = CalcularCostoReal(CDbl(db3.Item(7, i).Value), CDbl(db3.Item(22, i).Value), CDbl(db3.Item(35, i).Value))
                    ' Doubles are turned into text with the current culture, so Replace changes a
                    ' decimal comma to a dot for MySQL; for example, 12,5 becomes 12.5. Text
                    ' fields are escaped, and the row is matched on the product code in column 2.
                    Dim eq As Boolean = CrearVarios("UPDATE productos SET " &
                                                                             "pproid='" & Val(txtidprov.Text) _
                                                                     & "',pproveedor='" & MySqlHelper.EscapeString(txtprov.Text) _
                                                                     & "',piva=" & DevTaxNameINT(db3.Item(33, i).Value) _
                                                                     & ",pcosto=" & Replace(CDbl(db3.Item(9, i).Value), ",", ".") _
                                                                     & ",pcostoreal=" & Replace(pcostoreal, ",", ".") _
                                                                     & ",pgastos=" & Replace(mayorescosto, ",", ".") _
                                                                     & ",pdesc1=" & Replace(menoresdesc, ",", ".") _
                                                                     & ",pventa1=" & Replace(CDbl(db3.Item(10, i).Value), ",", ".") _
                                                                     & ",pporc1=" & Replace(CDbl(db3.Item(11, i).Value), ",", ".") _
                                                                     & ",pventa2=" & Replace(CDbl(db3.Item(12, i).Value), ",", ".") _
                                                                     & ",pporc2=" & Replace(CDbl(db3.Item(13, i).Value), ",", ".") _
                                                                     & ",pventa3=" & Replace(CDbl(db3.Item(14, i).Value), ",", ".") _
                                                                     & ",pporc3=" & Replace(CDbl(db3.Item(15, i).Value), ",", ".") _
                                                                     & ",pventa4=" & Replace(CDbl(db3.Item(16, i).Value), ",", ".") _
                                                                     & ",pporc4=" & Replace(CDbl(db3.Item(17, i).Value), ",", ".") _
                                                                     & ",pventa5=" & Replace(CDbl(db3.Item(18, i).Value), ",", ".") _
                                                                     & ",pporc5=" & Replace(CDbl(db3.Item(19, i).Value), ",", ".") _
                                                                     & ",ptasac=" & PrepararMontosDBLparaDB(DevMonedaValorcambioInternaDBL(DevMonedaSTR(Val(lblmonedasem.Text)))) _
                                                                     & " WHERE pcode='" & MySqlHelper.EscapeString(Convert.ToString(db3.Item(2, i).Value)) & "';", 0)
                    ' Stock is touched only after the price update succeeds. A failed update
                    ' counts one error and skips stock for that row.
                    If eq Then
                        ' When PreAplicado is set, prices are still rewritten but no stock, lots
                        ' or log entries are added.
                        If PreAplicado Then

                        Else
                            Dim st As New Stock
                            ' The movement description keeps at most 40 characters of the supplier
                            ' name, and the invoice number is passed with it.
                            st.Set_AddIrrelevantProductos(db3.Item(2, i).Value, CDbl(db3.Item(1, i).Value), CDbl(db3.Item(35, i).Value), CDbl(db3.Item(6, i).Value), CDbl(db3.Item(28, i).Value), CDbl(db3.Item(29, i).Value), CDbl(db3.Item(30, i).Value), CDbl(db3.Item(31, i).Value), CDbl(db3.Item(48, i).Value), CDbl(db3.Item(49, i).Value), CDbl(db3.Item(50, i).Value), CDbl(db3.Item(51, i).Value), CDbl(db3.Item(52, i).Value), CDbl(db3.Item(53, i).Value), CDbl(db3.Item(54, i).Value), "Compra a: " & Microsoft.VisualBasic.Left(txtprov.Text, 40), txtnumfac.Text)

                            ' A lot is registered only when columns 37 and 38 both hold text. In
                            ' VB a Nothing cell compares equal to "", so it counts as empty.
                            If db3.Item(37, i).Value <> "" And db3.Item(38, i).Value <> "" Then
                                st.Set_AddIrrlevantLotes(db3.Item(2, i).Value,
                          db3.Item(37, i).Value, db3.Item(38, i).Value,
                          CDbl(db3.Item(35, i).Value), CDbl(db3.Item(41, i).Value),
                          CDbl(db3.Item(28, i).Value), CDbl(db3.Item(29, i).Value),
                  CDbl(db3.Item(30, i).Value), CDbl(db3.Item(31, i).Value), CDbl(db3.Item(48, i).Value), CDbl(db3.Item(49, i).Value), CDbl(db3.Item(50, i).Value), CDbl(db3.Item(51, i).Value), CDbl(db3.Item(52, i).Value), CDbl(db3.Item(53, i).Value), CDbl(db3.Item(54, i).Value))
                            End If

                            ' The log value starts from the first sale price in column 10. It is
                            ' converted only when the row's currency in column 20 differs from
                            ' Mone, using that currency's internal exchange rate.
                            Dim kardex As Double = db3.Item(10, i).Value
                            If db3.Item(20, i).Value <> Mone.ToString Then
                                kardex = PriceInDifMoneyUPS(kardex, DevMonedaValorcambioInternaDBL(db3.Item(20, i).Value))
                            End If

                            ' Stores one tab-separated line: code, column 3, converted price,
                            ' quantity (column 1 times column 35), a reference built from
                            ' supplier, invoice and date, the date, and the tax name. The label
                            ' name uses the first four characters of the date after its slashes
                            ' are removed.
                            EtiquetaGuarda(Main.LblFecaja.Text, db3.Item(2, i).Value & vbTab & db3.Item(3, i).Value & vbTab & kardex & vbTab & db3.Item(1, i).Value * CDbl(db3.Item(35, i).Value) & vbTab & "REF: *" & Val(txtidprov.Text) & "-" & txtnumfac.Text & "-" & txtdateemite.Text & "*" & vbTab & txtdateemite.Text & vbTab & db3.Item(33, i).Value, "Compra " & txtidprov.Text & " " & txtnumfac.Text & " " & Microsoft.VisualBasic.Left(Replace(txtdateemite.Text, "/", ""), 4))

                            ' Movement code 0 marks a purchase. The description keeps at most 20
                            ' characters of the supplier name.
                            InformaAlModificarInventario(Main.LblFecaja.Text, 0, db3.Item(2, i).Value, db3.Item(3, i).Value, CDbl(db3.Item(1, i).Value) * CDbl(db3.Item(35, i).Value), db3.Item(10, i).Value, db3.Item(6, i).Value, Main.LblFecaja.Text, PrepararFormatoTimeFree(Main.lblhora.Text), "Compra Factura # " & txtnumfac.Text & " " & Microsoft.VisualBasic.Left(txtprov.Text, 20), UsuarioEnMemoriaTemporal, Yosoy, False, DevMonedaID(db3.Item(20, i).Value))

                        End If
                    Else
                        errores = errores + 1
                    End If
                Else
                    ' The credit-note branch never updates prices in productos; it only takes
                    ' stock back out.
                    If PreAplicado Then

                    Else
                        Dim st As New Stock
                        ' Its Boolean result decides whether lots are removed and the movement is
                        ' logged; False counts as one error.
                        Dim itemp As Boolean = st.Set_RemoveIrrelevantProductos(db3.Item(2, i).Value, CDbl(db3.Item(1, i).Value), CDbl(db3.Item(35, i).Value), CDbl(db3.Item(6, i).Value), CDbl(db3.Item(28, i).Value), CDbl(db3.Item(29, i).Value), CDbl(db3.Item(30, i).Value), CDbl(db3.Item(31, i).Value), CDbl(db3.Item(48, i).Value), CDbl(db3.Item(49, i).Value), CDbl(db3.Item(50, i).Value), CDbl(db3.Item(51, i).Value), CDbl(db3.Item(52, i).Value), CDbl(db3.Item(53, i).Value), CDbl(db3.Item(54, i).Value), "Nota de Credito: " & Microsoft.VisualBasic.Left(txtprov.Text, 40), txtnumfac.Text)

                        If itemp = True Then

                            If db3.Item(37, i).Value <> "" And db3.Item(38, i).Value <> "" Then
                                st.Set_RemoveIrrlevantLotes(db3.Item(2, i).Value, db3.Item(37, i).Value, db3.Item(38, i).Value, CDbl(db3.Item(35, i).Value), CDbl(db3.Item(41, i).Value), CDbl(db3.Item(28, i).Value), CDbl(db3.Item(29, i).Value), CDbl(db3.Item(30, i).Value), CDbl(db3.Item(31, i).Value), CDbl(db3.Item(48, i).Value), CDbl(db3.Item(49, i).Value), CDbl(db3.Item(50, i).Value), CDbl(db3.Item(51, i).Value), CDbl(db3.Item(52, i).Value), CDbl(db3.Item(53, i).Value), CDbl(db3.Item(54, i).Value))
                            End If

                            If db3.Item(39, i).Value <> "" And db3.Item(40, i).Value <> "" Then
                            End If

                            ' Movement code 2 marks a credit note. Quantity and price use the same
                            ' columns as in the purchase branch.
                            InformaAlModificarInventario(Main.LblFecaja.Text, 2, db3.Item(2, i).Value, db3.Item(3, i).Value, CDbl(db3.Item(1, i).Value) * CDbl(db3.Item(35, i).Value), db3.Item(10, i).Value, db3.Item(6, i).Value, Main.LblFecaja.Text, PrepararFormatoTimeFree(Main.lblhora.Text), "Compra Nota de Crédito # " & txtnumfac.Text & " " & Microsoft.VisualBasic.Left(txtprov.Text, 20), UsuarioEnMemoriaTemporal, Yosoy, False, DevMonedaID(db3.Item(20, i).Value))
                        Else
                            errores = errores + 1
                        End If
                    End If
                End If
                pb1.Value = i
                ' Blocks the form's thread for 100 ms per row; for example, 50 rows add 5 seconds.
                System.Threading.Thread.Sleep(100)

            Next
            If errores > 0 Then
                MsgBox("¡Surgieron " & errores & " errores al aplicar la compra, por favor verifique la integridad de la misma", MsgBoxStyle.Exclamation, "Errores al aplicar la compra")
            End If

            ' Resets the bar for the next run, but only on the success path.
            pb1.Value = 0
            Return True
        Catch ex As Exception
            ' Rows processed before the exception keep their database changes, because this method
            ' does no rollback.
            MsgBox(Err.Number & " " & ex.Message)
            Return False
        End Try
    End Function
#End Region

End Class
