Imports MySql.Data.MySqlClient

''' <summary>
''' Shows one stored sales document (header labels, lines in db1, payments in Db2) as ModMain
''' loads it (MostrarMyDocumento); AutosumaEmisiones totals it with its taxes, ExportarFacturita writes
''' the document to a file. Reimprimir prints it again under its own number through the route that
''' issues it (StarInvoiceService, StarOrdenEntregaService for a delivery note). On an invoice, the
''' credit note button first turns the grid into the quantities still to return of each line;
''' pressed again it takes the refund through Egresosmultip (its movement 6 writes the means back
''' into the ...NC labels and lblfulprot), issues the credit note against the invoice, saves it,
''' returns the units to stock, marks them returned on the invoice and posts the refund.
''' </summary>
Partial Public Class Emisiones
    ''' <summary>
    ''' True from PrepararDevolucion until FinDevolucion. While set, the credit note button issues
    ''' the note instead of preparing it, and each finished cell edit recomputes the total.
    ''' </summary>
    Private Devolviendo As Boolean = False

    ''' <summary>
    ''' Returns 0 for any value that IsNumeric rejects. Empty cells, DBNull fields and non-numeric
    ''' label text therefore all count as zero in the sums and checks below.
    ''' </summary>
    Private Shared Function Num(ByVal Valor As Object) As Double
        If IsNumeric(Valor) Then Return CDbl(Valor)
        Return 0
    End Function

    ''' <summary>
    ''' Totals the grid through TotalDevolucion, which writes lbltotal and whose result is dropped
    ''' here. The same totalling serves both the shown document and the quantities being returned.
    ''' </summary>
    Friend Sub AutosumaEmisiones()
        TotalDevolucion()
    End Sub

    ''' <summary>The shown document's payments (ispagos) in Db2; money given out shows negative.</summary>
    Friend Sub CargarPagos()
        ' The columns are created only on the first call. Later loads reuse them, so the sixth
        ' title keeps the text Mone had on that first call.
        If Db2.ColumnCount = 0 Then
            For Each Titulo As String In {"Fecha", "Medio", "Moneda", "Monto", "Tasa", "Monto " & Mone.ToString, "Referencia"}
                Db2.Columns.Add(Titulo, Titulo)
            Next
        End If
        ' Rows are cleared before the query, so a failed read shows an empty list rather than the
        ' previous document's payments.
        Db2.Rows.Clear()
        Dim Tabla As New DataTable
        Try
            Using con As MySqlConnection = NuevaConexionDB()
                con.Open()
                Dim micommand As New MySqlCommand("select * from ispagos where sidped=@p and stipodoc=@t order by sidpayme", con)
                micommand.Parameters.AddWithValue("@p", Val(lblpedido.Text))
                ' Payments are matched by order number and by a byte derived from the document
                ' type text, not by the document number.
                micommand.Parameters.AddWithValue("@t", DevTipoDocumentoSoloPagosByte(ltipo.Text))
                Using Adaptador As New MySqlDataAdapter(micommand)
                    Adaptador.Fill(Tabla)
                End Using
            End Using
        Catch ex As Exception
            ' After an error the loop below only sees what Fill had put in Tabla, normally
            ' nothing.
            Errores_locales(Err.Number, ex.Message, "Leyendo pagos de " & ltipo.Text & " " & ldoc.Text)
        End Try
        For Each Pago As DataRow In Tabla.Rows
            ' Any nonzero sdebehaber flips the sign of both amount columns. For example, smontob
            ' 50 with sdebehaber 1 shows as -50.
            Dim Signo As Integer = If(Num(Pago("sdebehaber")) <> 0, -1, 1)
            ' Values are added in title order: the date is converted from its stored YMD form, the
            ' currency id becomes its text, and the amounts are formatted with decTot decimals.
            Db2.Rows.Add(FechaFormatedCustomFromYMD(Pago("sdatepay").ToString), Pago("sdeta").ToString, DevMonedaSTR(CInt(Num(Pago("smoneda")))), My_Formati(Signo * Num(Pago("smontob")), decTot, 1),
                         My_Formati(Num(Pago("stcambio")), decTot, 1), My_Formati(Signo * Num(Pago("smontoa")), decTot, 1), Pago("sref").ToString)
        Next
    End Sub

    ''' <summary>
    ''' Exports db1 tab-separated, titled with the given type plus number, date, client and RIF,
    ''' with the total as the closing line. Returns ExportarReporteS's own result.
    ''' </summary>
    Friend Function ExportarFacturita(ByVal Nfile As String, ByVal Ntipo As String) As Boolean
        Dim titulo As String = Ntipo & " " & ldoc.Text & " " & lfecha.Text & " " & lblcliente.Text & " " & lblrif.Text
        Return ExportarReporteS(db1, titulo, Nfile, "Total: " & lbltotal.Text, vbTab, False)
    End Function

    Private Sub btncerrar_Click(sender As Object, e As EventArgs) Handles btncerrar.Click
        Close()
    End Sub

    ''' <summary>
    ''' Closing in the middle of a return resets the return state, so the button caption and the
    ''' read-only grid are back for the next use of the form.
    ''' </summary>
    Private Sub Emisiones_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        FinDevolucion()
    End Sub

    ''' <summary>
    ''' Called on close and after a note is issued. Setting db1.ReadOnly back to True makes the
    ''' per-column flags set by PrepararDevolucion irrelevant.
    ''' </summary>
    Private Sub FinDevolucion()
        Devolviendo = False
        db1.ReadOnly = True
        btnnotacredito.Text = "Nota de Crédito"
        btnreimprimir.Enabled = True
    End Sub

    ''' <summary>The shown document's row of ventas (its stored totals), or Nothing.</summary>
    Private Function LeerDocumento() As DataRow
        ' On a read error the table stays empty, so the function returns Nothing and Reimprimir
        ' reports failure.
        Dim Tabla As New DataTable
        Try
            Using con As MySqlConnection = NuevaConexionDB()
                con.Open()
                Dim micommand As New MySqlCommand("select * from ventas where fpedid=@p and fnumero=@n and ftipo=@t", con)
                micommand.Parameters.AddWithValue("@p", Val(lblpedido.Text))
                micommand.Parameters.AddWithValue("@n", ldoc.Text)
                micommand.Parameters.AddWithValue("@t", ltipo.Text)
                Using Adaptador As New MySqlDataAdapter(micommand)
                    Adaptador.Fill(Tabla)
                End Using
            End Using
        Catch ex As Exception
            Errores_locales(Err.Number, ex.Message, "Leyendo documento " & ltipo.Text & " " & ldoc.Text)
        End Try
        ' Only the first matching row is used.
        If Tabla.Rows.Count = 0 Then Return Nothing
        Return Tabla.Rows(0)
    End Function

    ''' <summary>
    ''' Patient fields in the fixed order StarInvoiceService receives them; shared by the reprint
    ''' and the credit note.
    ''' </summary>
    Private Function DatosPaciente() As String()
        Return {lblcartaA.Text, lblfechacarta.Text, lblcipaciente.Text, lblnpaciente.Text, lblhistoria.Text, lblinterv.Text}
    End Function

    Private Sub btnreimprimir_Click(sender As Object, e As EventArgs) Handles btnreimprimir.Click
        If Not Reimprimir() Then MsgBox("¡No se pudo reimprimir el documento!", MsgBoxStyle.Exclamation, "Reimpresión")
    End Sub

    ''' <summary>
    ''' Prints the shown document again with its number, lines and stored totals, on the station's
    ''' invoice model and printer (ImpFact, tipoFact) or, for a delivery note, its order ones.
    ''' </summary>
    Friend Function Reimprimir() As Boolean
        Dim Doc As DataRow = LeerDocumento()
        If Doc Is Nothing Then Return False
        ' Reads a ventas field as a number; a null field becomes 0.
        Dim d = Function(Campo As String) Num(Doc(Campo))
        ' Four tax bases followed by the exempt amount; BasesT holds the same five for the
        ' third-party part.
        Dim Bases() As Double = {d("fbase1"), d("fbase2"), d("fbase3"), d("fbase4"), d("fexento")}
        Dim Impuestos() As Double = {d("fiva1"), d("fiva2"), d("fiva3")}
        Dim BasesT() As Double = {d("fbase1t"), d("fbase2t"), d("fbase3t"), d("fbase4t"), d("fexentot")}
        ' The subtotal is recomputed from column 4 of every grid line, while the remaining figures
        ' come from the stored row.
        Dim SubTotal As Double = 0
        For Each Fila As DataGridViewRow In db1.Rows
            SubTotal += Num(Fila.Cells(4).Value)
        Next
        ' All 13 payment slots stay 0 with empty details, so a reprint carries no breakdown of
        ' means of payment.
        Dim Pagos(12) As Double, Detalles(12) As String
        For i As Integer = 0 To 12 : Detalles(i) = "" : Next
        ' A positive fpco marks the document as credit. Pagado is the total less that part: ftotal
        ' 100 and fpco 40 give Credito True and Pagado 60.
        Dim Credito As Boolean = d("fpco") > 0
        Dim Pagado As Double = d("ftotal") - d("fpco")
        ' Delivery notes go through the order service, model and printer; every other type goes
        ' through the invoice service below.
        If ltipo.Text = "NTE" Then
            Return StarOrdenEntregaService(ImpOrde.ToString, ldoc.Text, tipoOrde.ToString, lcondicion.Text, "", db1, SubTotal, d("ftotal"), d("ftotalthirds"),
                                           d("fpdesc"), d("fdescuento"), d("fprec"), d("frecargo"), Credito, lblcliente.Text, lblrif.Text, lbldir.Text, lbltel.Text, "",
                                           "", "", "", "", lfecha.Text, lvence.Text, lhora.Text, lblvendedor.Text, lblcipaciente.Text, lblbultos.Text, Pagos, Detalles,
                                           Pagado, "", Val(lblpedido.Text), Bases, Impuestos, BasesT, {0.0, 0, 0}, lblmoneda.Text, Num(lbltasacambio1.Text), 0, 0, "", lctrl.Text,
                                           lbleuuid.Text, d("fespec"), False)
        End If
        ' The type code comes from DevCodDocTipoINT. Whatever the service returns is passed back
        ' as the reprint result.
        Return StarInvoiceService(DevCodDocTipoINT(ltipo.Text), False, ImpFact.ToString, ldoc.Text, tipoFact.ToString, lcondicion.Text, "", db1, SubTotal, d("ftotal"), d("ftotalthirds"),
                                  d("fpdesc"), d("fdescuento"), d("fprec"), d("frecargo"), Credito, lblcliente.Text, lblrif.Text, lbldir.Text, lbltel.Text, "", Val(lblidcliente.Text),
                                  "", "", "", "", "", "", lfecha.Text, lvence.Text, lhora.Text, lblvendedor.Text, DatosPaciente(), lblbultos.Text, Pagos, Detalles, Pagado, "",
                                  Val(lblpedido.Text), Bases, Impuestos, BasesT, {0.0, 0, 0}, lblmoneda.Text, Num(lbltasacambio1.Text), 0, 0, "", lctrl.Text, lbleuuid.Text,
                                  lafec.Text, ldateafec.Text, lserial.Text, "", False, 0, d("fespec"), 0, False)
    End Function

#Region "Nota de crédito"
    ''' <summary>
    ''' The first press prepares the return quantities and the second press issues the note.
    ''' </summary>
    Private Sub btnnotacredito_Click(sender As Object, e As EventArgs) Handles btnnotacredito.Click
        If Devolviendo Then
            EmitirNotaCredito()
        Else
            PrepararDevolucion()
        End If
    End Sub

    ''' <summary>
    ''' Turns the invoice's lines into the quantities to return: each line offers (and keeps in its
    ''' Tag) what was sold less what earlier credit notes returned; only the quantity is edited.
    ''' </summary>
    Friend Function PrepararDevolucion() As Boolean
        ' Any type other than FCT is refused before the grid is touched.
        If ltipo.Text <> "FCT" Then
            MsgBox("¡Sólo se emiten notas de crédito sobre facturas!", MsgBoxStyle.Exclamation, "Nota de Crédito")
            Return False
        End If
        For Each Fila As DataGridViewRow In db1.Rows
            ' Column 0 (sold) minus column 30 (already returned). Sold 5 with 2 returned offers 3,
            ' and Tag keeps 3 as the upper bound EmitirNotaCredito checks.
            Fila.Tag = Num(Fila.Cells(0).Value) - Num(Fila.Cells(30).Value)
            Fila.Cells(0).Value = Fila.Tag
        Next
        ' The grid becomes editable, but only column 0 accepts input.
        db1.ReadOnly = False
        For Each Columna As DataGridViewColumn In db1.Columns
            Columna.ReadOnly = Columna.Index <> 0
        Next
        Devolviendo = True
        btnnotacredito.Text = "Emitir Nota de Crédito"
        ' Reprinting is blocked while the grid holds return quantities instead of the invoice's
        ' lines.
        btnreimprimir.Enabled = False
        ' The total immediately reflects returning everything still returnable.
        TotalDevolucion()
        Return True
    End Function

    ''' <summary>
    ''' Totals the grid with the header's global discount and surcharge percentages, shows the
    ''' total, and returns the object so the note is issued and saved with exactly these figures.
    ''' </summary>
    Private Function TotalDevolucion() As TotalesVenta
        Dim t As New TotalesVenta(db1, Num(lblPorcenDescGlogalFCT.Text), Num(lblprr.Text))
        lbltotal.Text = My_Formati(t.Total, decTot, 1)
        Return t
    End Function

    ''' <summary>
    ''' Keeps the total in step with each edited return quantity.
    ''' </summary>
    Private Sub db1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles db1.CellEndEdit
        If Devolviendo Then TotalDevolucion()
    End Sub

    ''' <summary>
    ''' Issues the credit note for the quantities in the grid: checks them, takes the refund, prints
    ''' the note (its number comes back in NCreditoGeneral), then saves it and shows it. Returns
    ''' True once the note is saved.
    ''' </summary>
    Friend Function EmitirNotaCredito() As Boolean
        ' Commits a cell still being edited, so its value is the one validated.
        db1.EndEdit()
        For Each Fila As DataGridViewRow In db1.Rows
            Dim Cantidad As Double = Num(Fila.Cells(0).Value)
            ' Rejects non-numeric, negative or excessive quantities. With Tag 3, any value from 0
            ' to 3 passes, 4 fails, and a row without a Tag only accepts 0.
            If Not IsNumeric(Fila.Cells(0).Value) Or Cantidad < 0 Or Cantidad > Num(Fila.Tag) Then
                MsgBox("¡La cantidad a devolver de " & CStr(Fila.Cells(2).Value) & " debe estar entre 0 y " & Num(Fila.Tag) & "!", MsgBoxStyle.Exclamation, "Nota de Crédito")
                Return False
            End If
        Next
        Dim t As TotalesVenta = TotalDevolucion()
        ' A return where every quantity is 0 gives a total of 0 and is refused.
        If t.Total + t.TotalTerceros <= 0 Then
            MsgBox("¡Indique la cantidad a devolver de al menos una línea!", MsgBoxStyle.Exclamation, "Nota de Crédito")
            Return False
        End If
        ' The refund covers the grid total plus the third-party total.
        Dim Monto As Double = t.Total + t.TotalTerceros
        ' Both labels are cleared so that an empty lblfulprot after the refund form shows no means
        ' of return was given.
        lblfulprot.Text = "" : lblpgoNC.Text = ""
        ' Movement 6 takes the refund of Monto for the client. The description and reference
        ' strings carry the invoice number and the amount.
        PrepararCtrlEgresos(6, accionEnlace.cancelando, Monto, "Devolución de la Factura " & ldoc.Text, ldoc.Text & "***Devolución***" & Monto & "~", ldoc.Text, lfecha.Text,
                            0, Monto, 0, 0, 0, False, Val(lblidcliente.Text), OperadorDiariodeTurno, DevMonedaID(lblmoneda.Text))
        If lblfulprot.Text = "" Then
            MsgBox("¡Indique cómo se devuelve el dinero para emitir la nota de crédito!", MsgBoxStyle.Exclamation, "Nota de Crédito")
            Return False
        End If
        ' Runs backwards so that removing a zero-quantity line does not shift the indices still to
        ' be visited.
        For i As Integer = db1.Rows.Count - 1 To 0 Step -1
            If Num(db1.Item(0, i).Value) = 0 Then db1.Rows.RemoveAt(i)
        Next
        Dim Pagos(12) As Double, Detalles(12) As String
        ' Montos and Textos are parallel: slot i of Pagos takes the amount label, and Detalles
        ' takes the detail label where one exists. Slots 0 to 7 are filled here, cheques go to
        ' slot 11, and the rest stay 0 and empty.
        Dim Montos() As Label = {lblcashNC, lbltdebitNC, lbltcreditNC, lblotrosnc, lblespecialNC, lblpmovilnc, lblsaldofavNC, lblretenidoNC}
        Dim Textos() As Label = {Nothing, lbldet_tdebitNC, lbldet_tcreditNC, lbldet_otrnacionalNC, lbldet_especialNC, lbldet_pmovilnc, Nothing, Nothing}
        For i As Integer = 0 To 12 : Detalles(i) = "" : Next
        For i As Integer = 0 To Montos.Length - 1
            Pagos(i) = Num(Montos(i).Text)
            If Textos(i) IsNot Nothing Then Detalles(i) = Textos(i).Text
        Next
        Pagos(11) = Num(lblchequeNC.Text) : Detalles(11) = lbldet_chequesNC.Text
        ' The note gets a new order number of its own.
        Dim Pedido As Integer = ventas.NuevoPedido()
        ' The note is dated with the cash date from Main, not the invoice's date.
        Dim Fecha As String = Main.LblFecaja.Text
        Dim Tasa As Double = Num(lbltasacambio1.Text)
        ' Issued with type 1 and number "0", carrying the invoice number and date as its
        ' reference, the machine serial and the DEVOLUCION mark.
        If Not StarInvoiceService(1, False, ImpFact.ToString, "0", tipoFact.ToString, lblpgoNC.Text, SerieNroUniqueA, db1, t.SubTotal, t.Total, t.TotalTerceros,
                                  Num(lblPorcenDescGlogalFCT.Text), t.Descuento, Num(lblprr.Text), t.Recargo, False, lblcliente.Text, lblrif.Text, lbldir.Text, lbltel.Text, "",
                                  Val(lblidcliente.Text), "", "", "", "", "", "", Fecha, Fecha, PrepararFormatoTimeFree(Main.lblhora.Text), lblvendedor.Text, DatosPaciente(),
                                  lblbultos.Text, Pagos, Detalles, Monto, "", Pedido, t.Bases, t.Impuesto, t.BasesT, t.ImpuestoT, lblmoneda.Text, Tasa, 0, 0, "", "",
                                  lbleuuid.Text, ldoc.Text, lfecha.Text, SerialMaquinaN.ToString, "DEVOLUCION", False, Monto, 0, t.Piezas, False) Then
            ' On failure nothing is written to ventas, docventas or stock.
            MsgBox("¡No se pudo emitir la nota de crédito!", MsgBoxStyle.Exclamation, "Nota de Crédito")
            Return False
        End If
        ' Read right after printing, since the note's number comes back through NCreditoGeneral.
        Dim Numero As String = NCreditoGeneral
        ' Saves the note's header as NCD, cash, referring to the invoice, with the same totals
        ' that were printed.
        Inst_int_Ventas(Pedido, Numero, NControlft, ldoc.Text, Fecha, "NCD", PrepararFormatoTimeFree(Main.lblhora.Text), Val(lblidcliente.Text), lblcliente.Text, lblrif.Text,
                        lbldir.Text, lbltel.Text, "", t.Costo, t.Total, Num(lblPorcenDescGlogalFCT.Text), Num(lblprr.Text), t.Bases(0), t.Bases(1), t.Bases(2), t.Bases(3), t.Bases(4),
                        t.Impuesto(0), t.Impuesto(1), t.Impuesto(2), Iva1, Iva2, Iva3, t.BasesT(0), t.BasesT(1), t.BasesT(2), t.BasesT(3), t.BasesT(4), t.TotalTerceros,
                        t.Descuento, t.Recargo, 0, Tasa, "CONTADO", lfecha.Text, "", Val(lblidvende.Text), lblvendedor.Text, "", "NCD", SerialMaquinaN.ToString, t.Total, 0, 0,
                        "", 0, lblmoneda.Text, Fecha, 0, 0, 0, YoSoy, OperadorDiariodeTurno, Val(lblidterceros.Text))
        ' Quantity, code and details are captured before column 30 is cleared, because these
        ' values drive the invoice and stock updates below.
        Dim Devueltos As New List(Of Object())
        For Each Fila As DataGridViewRow In db1.Rows
            Devueltos.Add({Num(Fila.Cells(0).Value), CStr(Fila.Cells(1).Value), CStr(Fila.Cells(2).Value)})
            ' The note's own lines are stored with nothing returned yet.
            Fila.Cells(30).Value = 0
        Next
        ' The surviving lines are saved under the note's new order number.
        GuardaVenta_New(db1, Pedido, "NCD", Fecha, Num(lblPorcenDescGlogalFCT.Text), Tasa, 0)
        Try
            Using con As MySqlConnection = NuevaConexionDB()
                con.Open()
                For Each Linea As Object() In Devueltos
                    ' Marks one matching invoice line as returned only if enough remains on it:
                    ' quantity 5, already returned 2, q 3 passes and the line reaches 5. The stock
                    ' increase is keyed by product code alone.
                    Dim micommand As New MySqlCommand("update docventas set dv_devueltos=dv_devueltos+@q where dv_idpedido=@p and dv_freenow=@f and dv_dateseals=@d and dv_code=@c and dv_details=@x and dv_qty-dv_devueltos>=@q limit 1;" &
                                                      " update productos set pexiste=pexiste+@q where pcode=@c;", con)
                    micommand.Parameters.AddWithValue("@q", Linea(0))
                    micommand.Parameters.AddWithValue("@c", Linea(1))
                    micommand.Parameters.AddWithValue("@x", Linea(2))
                    micommand.Parameters.AddWithValue("@p", Val(lblpedido.Text))
                    micommand.Parameters.AddWithValue("@f", DevTipoDocumentoSoloPagosByte("FCT"))
                    micommand.Parameters.AddWithValue("@d", FechaFormatedYMD(lfecha.Text))
                    micommand.ExecuteNonQuery()
                Next
            End Using
        Catch ex As Exception
            ' An error stops the loop at that line; the note itself is already saved.
            Errores_locales(Err.Number, ex.Message, "Devolviendo productos de la factura " & ldoc.Text)
        End Try
        ' Posts the refund means that the refund form wrote into lblfulprot, under the note's
        ' order number.
        PosteriorPayProtocolMain(lblfulprot.Text, "Devolución NCD " & Numero, "-", Val(lblidcliente.Text), True, Val(lblchequestyle.Text), Pedido, False, 1, "NCD")
        FinDevolucion()
        ' The form then shows the new note in place of the invoice.
        MostrarMyDocumento(CStr(Pedido), Numero, "NCD", Fecha, False, 1)
        MsgBox("¡Nota de Crédito " & Numero & " emitida por " & My_Formati(Monto, decTot, 1) & "!", MsgBoxStyle.Information, "Nota de Crédito")
        Return True
    End Function
#End Region
End Class
