Imports System.Data.OleDb
Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    Private Sub ExportarTodosLosProductosEnCadaCompraListadaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarTodosLosProductosEnCadaCompraListadaToolStripMenuItem.Click
        ' Nothing to export when the purchase list is empty.
        If Dbcompra.RowCount < 1 Then Exit Sub
        ' HrespA is reset before Seguro(15) so that a True left over from an earlier check cannot
        ' let the export through; the method goes on only if the flag is True after the call.
        HrespA = False
        Call Seguro(15, "")
        If Not HrespA Then Exit Sub

        Dim db As New DataGridView
        If db.ColumnCount > 1 Then Exit Sub

        ' The grid is built only in memory, as the source for ExportarReporteS, and is never
        ' shown. The column order here must match the argument order of db.Rows.Add below.
        db.Columns.Clear()
        db.Columns.Add(0, "Cantidad")
        db.Columns.Add(1, "Codigo")
        db.Columns.Add(2, "Detalle")
        db.Columns.Add(3, "Desc %")
        db.Columns.Add(4, IVApais.ToString + " Compra")
        db.Columns.Add(5, "Costo " + Mone.ToString)
        db.Columns.Add(6, "Sub Total " + Mone.ToString)
        db.Columns.Add(7, "Costo Full " + Mone.ToString)
        db.Columns.Add(8, "Fecha")
        db.Columns.Add(9, "Documento")
        db.Columns.Add(10, "Proveedor")
        db.Rows.Clear()
        ' total11 counts listed purchases whose support file was missing or could not be read to
        ' the end.
        Dim ix, total11 As Integer
        For ix = 0 To Dbcompra.RowCount - 1
            ' Each purchase's lines come from a .dat file named after the upper-cased value in
            ' column 5 of the list. For example, "ab12" reads "...Servicios\AB12.dat".
            Dim fic As String = RutaMain.ToString + EmpFolder + "Servicios\" + Dbcompra.Item(5, ix).Value.ToString.ToUpper + ".dat"
            If My.Computer.FileSystem.FileExists(fic) Then
                Dim lector As String
                Dim y As String()
                Try
                    ' File number 1 is fixed, so the Finally block must close it before the next
                    ' purchase opens the same number.
                    FileOpen(1, fic, OpenMode.Input)
                    Do While Not EOF(1)
                        ' Twelve tabs are appended here and 27 more in the Split, so even an empty
                        ' line has 39 tabs and splits into 40 fields (0 to 39). That covers every
                        ' index read below, including the old-style copy of fields 0 to 38.
                        lector = LineInput(1) + Chr(9) + Chr(9) + Chr(9) + Chr(9) + Chr(9) + Chr(9) + Chr(9) + Chr(9) + Chr(9) + Chr(9) + Chr(9) + Chr(9)
                        Dim A1(50) As String
                        A1 = Split(lector + StrDup(27, Chr(9)), Chr(9))
                        ' y is emptied for each line, so no value from the previous line can reach
                        ' the new row.
                        ReDim y(40)
                        ' Lines that start with "*" already use the wide layout and are copied
                        ' position by position. Other lines use the short layout and are spread
                        ' into the same slots. Fields 0-2 go to quantity, code and detail, fields
                        ' 3-4 go to discount and tax (slots 22 and 23), and fields 5-7 go to cost,
                        ' subtotal and full cost.
                        If A1(0) = "*" Then
                            'old style
                            For ixab = 0 To UBound(y) - 1
                                y(ixab) = A1(ixab)
                            Next
                        Else
                            'extraemos esto de la linea de servicio
                            y(0) = "*"
                            y(1) = A1(0)
                            y(2) = A1(1)
                            y(3) = A1(2)
                            y(22) = A1(3)
                            y(23) = A1(4)

                            y(4) = A1(5)
                            y(5) = A1(6)
                            y(6) = A1(7)
                        End If
                        ' The last three cells come from the purchase list: column 0 as date,
                        ' column 3 as document and column 1, upper-cased, as supplier.
                        db.Rows.Add(y(1), y(2), y(3), y(22), y(23), y(4), y(5), y(6), Dbcompra.Item(0, ix).Value, Dbcompra.Item(3, ix).Value, Dbcompra.Item(1, ix).Value.ToString.ToUpper)
                    Loop
                Catch ex As Exception
                    ' A read error counts the purchase as missing. Rows already added from that
                    ' file stay in the grid.
                    total11 += 1
                Finally
                    FileClose(1)
                End Try
            Else
                total11 += 1
            End If
        Next
        ' When no file produced any row, the method ends without a message.
        If db.Rows.Count = 0 Then Exit Sub
        ' A single missing or failed file cancels the whole export, even if other purchases
        ' produced rows.
        If total11 > 0 Then
            MsgBox("¡No se pudo encontrar toda la información relacionada con las compras!" + vbNewLine +
                       "Faltaron " + CStr(total11) + " Soportes de Documentos", vbExclamation, "Error de Soporte de Archivos")
            Exit Sub
        End If
        Dim file1 As New SaveFileDialog
        file1.Title = "Exportar Productos en Listado Historico"
        file1.Filter = "Archivo de Excel (*.xls) |*.xls| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try
            If file1.ShowDialog() = DialogResult.OK Then
                ' Rows are written tab-separated. The report title includes the period chosen in
                ' cmbmoving.
                If ExportarReporteS(db, "Productos Incluidos en Historico de Compras (" + cmbmoving.Text + ")", file1.FileName, "", vbTab, False) Then
                    MsgBox("¡Reporte Exportado Satisfactoriamente!", vbInformation, "Reporte Satisfactorio")
                Else
                    MsgBox("Imposible Exportar archivo", vbExclamation, file1.Title)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The return value is True only when the purchase was fully applied and the screen was reset.
    ''' Every early exit returns the default False. With ncomoes 0 the inventory step APlicarTe runs
    ''' first. With any other value the purchase is marked as partially applied.
    ''' </summary>
    Friend Function AplicarEstaCompraAqui(ncomoes As Short) As Boolean
        Dim minifact As Boolean = False
        ' Document type codes 0, 2, 3 and 5 are treated as invoice-like. Together with condition
        ' 0, they require payment to cover the total.
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 0 Or
            TipoDocCompraGastosINT(cmbtipodoc.Text) = 2 Or
            TipoDocCompraGastosINT(cmbtipodoc.Text) = 3 Or
            TipoDocCompraGastosINT(cmbtipodoc.Text) = 5 Then minifact = True
        If minifact And LoDevConditionINT(cmbcondicion.Text) = 0 Then 'tipo de factura de venta
            ' With nothing paid, the user may go on anyway. The paid label is then set equal to
            ' the total, so later steps treat the purchase as paid in full. With a partial payment
            ' the method stops: a total of 100 and 60 paid is blocked, while 120 paid passes.
            If CDbl(lblpagado.Text) <= 0 Then
                Dim cuadre11 As Short = MsgBox("¿Desea Aplicar esta compra sin definir los medios de pago?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Faltan los medios de pago")
                If cuadre11 = vbNo Then
                    MsgBox("¡Debe definir los medios de pago de esta compra!", vbExclamation, "Faltan los medios de pago por definir")
                    Exit Function
                Else
                    lblpagado.Text = lbltotalcompra.Text
                End If
            Else
                If CDbl(lblpagado.Text) < CDbl(lbltotalcompra.Text) Then
                    MsgBox("¡El total pagado es inferior al total de esta compra!", vbExclamation, "Falta completar el pago total previo por compra")
                    Exit Function
                End If
            End If
        End If
        'resumen
        'para aplicar esta compra, dado que es menos de 1000 rows, preguntar si esta seguro antes de todo un resumen terrible
        If LoDevAmbitoINT(cmbambito.Text) = 1 Then
            MsgBox("Total Renglones agregados:  " + CStr(db3.Rows.Count) +
           vbNewLine + "* Documento de Importación Combinado *" +
           vbNewLine + "Total Factura Nacional: " + Mone.ToString + " " + Label81.Text +
           vbNewLine + "Total compras de Importación: " + Mone.ToString + " " + lblgt1.Text +
           vbNewLine + "¡Si aplica esta compra no podrá Modificarla posteriormente!", vbInformation, "Resumen de Compra Final")
        Else
            MsgBox("Total Renglones agregados:  " + CStr(db3.Rows.Count) +
           vbNewLine + "Total Factura: " + Mone.ToString + " " + lbltotalcompra.Text +
           vbNewLine + "¡Si aplica esta compra no podrá Modificarla posteriormente!", vbInformation, "Resumen de Compra Final")
        End If
        'preguntamos si quiere aplicar o no esta compra sobre el inventario
        'Si acepta, activamos el estado de la compra
        'si no, nos vamos
        Dim ums As String = "¿Seguro que desea Aplicar esta compra sobre el Inventario?"
        ' estiloapli is stored in Buy_conforma. It is 1 for a full application, 2 when a previous
        ' process already ran, and 3 when PreAplicado is also set.
        Dim estiloapli As Integer = 1
        Dim cuadre As Short = MsgBox(ums, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Aplicar Compra")
        If cuadre = vbNo Then
            Exit Function
        Else
            ' Authorization is asked only when ClaveAplicarCompra is set. The shared HrespA flag
            ' decides the outcome.
            If ClaveAplicarCompra Then
                Seguro(112, "Aplicar compra " + txtnumfac.Text + " " + txtprov.Text)
                If Not HrespA Then
                    MsgBox("¡No autorizado para Aplicar compras de productos!", MsgBoxStyle.Exclamation, "Usuario no autorizado")
                    Exit Function
                End If
            End If
            If ncomoes = 0 Then 'sino quedo aplicada anteriormente
                'aplicamos si es completamente aplicada esta compra los productos
                If Not APlicarTe() Then 'proceso previo
                    Return False
                End If
                tlaplicar.Enabled = False
                lblestaaplicada.Text = "Aplicada"
            Else
                estiloapli = 2 'Hubo un proceso previo y esto complementa el total final
                If PreAplicado Then estiloapli = 3
                lblestaaplicada.Text = "Aplicada parcialmente"
            End If

            Dim xtota, xtotao, pagado1 As Double
            Dim nmoned As Byte = 0
            ' Buy_total always keeps the final total in the local currency. Only xtotao and
            ' pagado1 may be converted below.
            xtota = CDbl(lbltotalfinal.Text)
            xtotao = CDbl(lbltotalfinal.Text)
            pagado1 = CDbl(lblpagadodeuda.Text)
            ' For an invoice-like cash purchase, the amount stored as paid is the full purchase
            ' total, not the value from lblpagadodeuda.
            If minifact Then
                If LoDevConditionINT(cmbcondicion.Text) = 0 Then 'tipo de factura de venta
                    pagado1 = CDbl(lbltotalcompra.Text)
                End If
            End If
            'llevar a moneda OTR si esta configurado para "otra moneda"
            If CDbl(txttasacambio.Text) > 0 And DevolverDeudadefineINT(cmbdeudadefine.Text) = 2 Then 'otr
                nmoned = DevMonedaID(cmbtipomenda.Text)
                xtotao = My_Formati(xtotao / CDbl(txttasacambio.Text), decTot, 0)
                pagado1 = My_Formati(pagado1 / CDbl(txttasacambio.Text), decTot, 0)
            End If
            ' This single UPDATE records the totals, global discounts, converted balance, rate,
            ' user, station, status 0 and application style for the purchase code in lblcompran.
            CrearVarios("UPDATE lista_compras SET Buy_total=" + PrepararMontosDBLparaDB(CDbl(lbltotalfinal.Text)) +
                        ",Buy_desc5=" + PrepararMontosDBLparaDB(CDbl(txtdescuentog1.Text)) +
                        ",Buy_desc6=" + PrepararMontosDBLparaDB(CDbl(txtdescuentog2.Text)) +
                        ",Buy_desc7=" + PrepararMontosDBLparaDB(CDbl(txtdescuentog3.Text)) +
                        ",Buy_desc8=" + PrepararMontosDBLparaDB(CDbl(txtdescuentog4.Text)) +
                        ",Buy_desc9=" + PrepararMontosDBLparaDB(CDbl(txtdescuentogex.Text)) +
                        ",buy_otrsaldoajustado=" + PrepararMontosDBLparaDB(xtotao) +
                        ",buy_tasacambio=" + PrepararMontosDBLparaDB(CDbl(txttasacambio.Text)) +
                        ",buy_define=" + CStr(DevolverDeudadefineINT(cmbdeudadefine.Text)) +
                        ",Buy_usuario ='" + UsuarioEnMemoriaTemporal + "',buy_equipo ='" + Yosoy + "'" +
                        ",Buy_status=0,Buy_conforma=" + CStr(estiloapli) +
                        ",Buy_pagado=" + PrepararMontosDBLparaDB(pagado1) + " where buy_codigo='" + lblcompran.Text + "';", 0)
            ' The finishing task runs only for ncomoes 1, after the record is updated.
            If ncomoes = 1 Then
                Call AplicarTareaAlFinalizar()
            End If
            'agregar al libro de compras
            AplicaLibroCompras(False, TipoDocCompraGastosINT(cmbtipodoc.Text))
            'LLevar el pago al modulo CONTABLE BANCOS por medios de pago
            If CDbl(lblpagado.Text) > 0 Then 'agregamos los pagos ¡SIEMPRE!
                AgregarPagoyRegistrar()
            End If
            GuardaOrdenCompraAqui()
            'Registrar la deuda por pagar (tipo credito siempre es 1 para compras inventario)
            If DevolverDeudadefineINT(cmbdeudadefine.Text) > 0 Then
                If Inst_CrearEditarDeudaSupplierxDocs(DevIDCreditoSupplierAndMoneda(Val(txtidprov.Text), Val(lblcompran.Text))(0), 1, Val(txtidprov.Text), 0, ConvertTipoDocForDeuda(TipoDocCompraGastosINT(cmbtipodoc.Text)), txtnumfac.Text, txtdateemite.Text, txtdatevence.Text, nmoned, xtotao, pagado1, CDbl(txttasacambio.Text), 0, Val(lblcompran.Text), "", GetIdNombreCaja(EstacionDiarioTurno), UsuarioEnMemoriaTemporal, 0, "Compra Doc Nro." + txtnumfac.Text + " x " + LblTotItems.Text + " Items") Then
                    If LoDevConditionINT(cmbcondicion.Text) = 1 Then
                        MsgBox("¡Nueva Deuda por Pagar Creada satisfactoriamente!", vbInformation, "Cuentas por pagar en proceso")
                    End If
                End If
                ' Supplier payments open modally, so the reset below waits until that window
                ' closes.
                If Not FormIsOpenYet("PagoProveedores") Then
                    PagoProveedores.PrepararEntorno(1, Val(txtidprov.Text), Val(lblcompran.Text), 1, LoDevConditionINT(cmbcondicion.Text), Main.LblFecaja.Text)
                    PagoProveedores.ShowDialog()
                End If
            End If
            'limpiamos la pantalla
            LIMPIAR_tODOS(True, True)
            TabControl1.SelectTab(0)
            lockPanelPPal(True) 'apagar panel principal
            LockProdts(True) 'apagamos todo menos : No_Buscar_en_el_inventario_de_la_DB (seagregacomocategoria)
            cmbivacompra.Text = ""
            cmbtipomenda.Text = Mone.ToString
            Button10.Enabled = False
            sumarexis()
            tlaplicar.Enabled = False
            tlsalvar.Enabled = False
            tlnueva.Enabled = True
            tlkill.Enabled = False
            tledit.Enabled = False
            Indedicion = False
            tlcancel.Enabled = False
            TipTon = False
            siloimporta = False

            Call functionpaneloc(0, False)
            cmbmoving.Text = "MES ACTUAL"
            Call CargarCompras(CStr(date1.Value), CStr(date2.Value), cmbmoving.Text, CStr(Val(lbl26.Text)), False)
            ' The purchase code is cleared only after the list reload, so no later step can act on
            ' the applied purchase.
            lblcompran.Text = Nothing
            LimpiarAbajo()
            txtlote.Text = ""
            datelote.Value = Main.LblFecaja.Text
            cmbpricelote.Text = "No Especificar"
            lblpreciolote.Text = 0
            lbltalla.Text = 0
            lblcolor.Text = 0
            lblcostofullMain.Text = 0
            lblCostoOtrMoney.Text = 0
            txtcosto.Text = ""
            sumarexis()
            txtsearch.Clear()
            Return True
        End If
    End Function

End Class
