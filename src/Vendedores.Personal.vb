Imports MySql.Data.MySqlClient

Partial Public Class Vendedores
    Inherits System.Windows.Forms.Form

    ' The documents layout of the query grid, which Suma_Inf_Ventas and Sumar_Inf_Tradicional total.
    Private Sub PrepararColumnasDb2()
        ' Columns and rows are both cleared, so running the query again rebuilds this layout
        ' instead of adding to the grid a previous layout left behind.
        Db2.Columns.Clear()
        Db2.Rows.Clear()
        Db2.Columns.Add(0, "ID")
        Db2.Columns.Add(1, "Fecha")
        Db2.Columns.Add(2, "Documento")
        Db2.Columns.Add(3, "Tipo")
        Db2.Columns.Add(4, "Cliente")
        ' The currency code in lblmoneda goes into the headers of the four amount columns, which
        ' ListarDocumentos fills with amounts converted to that currency.
        Db2.Columns.Add(5, "Venta " + lblmoneda.Text)
        Db2.Columns.Add(6, "Descuento " + lblmoneda.Text)
        Db2.Columns.Add(7, "Total Neto " + lblmoneda.Text)
        Db2.Columns.Add(8, "Comisión " + lblmoneda.Text)
        Db2.Columns.Add(9, "Condición")
        ' Columns 5 to 8 hold the amounts. LoimprimoAqui reads this MiddleRight alignment back to
        ' decide which columns it prints right-aligned.
        For c As Integer = 5 To 8
            Db2.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
    End Sub

    ' i = 2 prints the list of sellers.
    Public Sub Imprimirtodos(ByVal i As Short, ByVal iNorma As Boolean)
        ' Any other value of i returns without printing anything.
        If i <> 2 Then Exit Sub
        Dim prnX As New OpcionPrint
        ' Rows.Count - 1 is the index of the last row. Columns 0 to 4 of Db1 are printed. The
        ' offsets array is the widths array shifted by one place and starting at 0, and the flag
        ' array marks only column 4 with 1, the same layout LoimprimoAqui builds for right-aligned
        ' columns.
        prnX.MadeReportPrinted(iNorma, Db1, Db1.Rows.Count - 1, "Listado de Vendedores", "", 7, 8, False, {0, 1, 2, 3, 4}, {60, 250, 100, 200, 100},
                               {0, 60, 250, 100, 200}, {0, 0, 0, 0, 1}, {"", "", "", "", ""}, {60, 250, 100, 200, 100}, 0, True)
    End Sub

    Private Sub cmdsalvar_Click(sender As Object, e As EventArgs) Handles cmdsalvar.Click
        ' Trim makes a name made only of spaces count as empty.
        If Trim(Txtvendedor.Text) = "" Then
            MsgBox("¡Debe indicar el nombre del vendedor!", MsgBoxStyle.Exclamation, "Datos incompletos")
            Txtvendedor.Focus()
            Exit Sub
        End If
        ' An empty percentage passes and is stored as 0. Only text that is present but not numeric
        ' is rejected.
        If TxtPOrcent.Text <> "" And Not IsNumeric(TxtPOrcent.Text) Then
            MsgBox("¡El porcentaje de comisión no es válido!", MsgBoxStyle.Exclamation, "Datos incompletos")
            TxtPOrcent.Focus()
            Exit Sub
        End If
        ' In insert mode the label may be empty, and Val then gives 0. The INSERT has no @id, so
        ' the value is only used by the UPDATE.
        Dim idvende As Integer = Val(LblIdVende.Text)
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                ' Both statements use the same parameter names, so the single block below fills
                ' whichever statement is chosen. The UPDATE is the default, and Isnuevo 0 switches
                ' it to the INSERT.
                Dim nsql As String = "UPDATE vendedores SET vnombre=@nombre,vrif=@rif,varea=@area,vporcnt=@porc,vidnomina=@nomina WHERE vidvende=@id"
                If Isnuevo = 0 Then nsql = "INSERT INTO vendedores(vnombre,vrif,varea,vporcnt,vidnomina) VALUES(@nombre,@rif,@area,@porc,@nomina)"
                Using cmd As New MySqlCommand(nsql, cn)
                    ' The name is trimmed and then cut to its first 70 characters. An 80-character
                    ' name keeps the first 70.
                    cmd.Parameters.AddWithValue("@nombre", Microsoft.VisualBasic.Left(Trim(Txtvendedor.Text), 70))
                    cmd.Parameters.AddWithValue("@rif", Trim(txtrif.Text))
                    cmd.Parameters.AddWithValue("@area", Trim(Txtarea.Text))
                    ' The check above has already rejected non-numeric text that is not empty, so
                    ' this 0 covers only an empty box.
                    cmd.Parameters.AddWithValue("@porc", If(IsNumeric(TxtPOrcent.Text), CDbl(TxtPOrcent.Text), 0))
                    ' Val reads the leading number and stops at the first character that is not
                    ' part of it. "12abc" gives 12, and empty text gives 0.
                    cmd.Parameters.AddWithValue("@nomina", CInt(Val(Txtnnomina.Text)))
                    cmd.Parameters.AddWithValue("@id", idvende)
                    cmd.ExecuteNonQuery()
                    ' After an INSERT, the id generated for the new row replaces the 0, so
                    ' FindVende can select the record that was just created.
                    If Isnuevo = 0 Then idvende = CInt(cmd.LastInsertedId)
                End Using
            End Using
        Catch ex As Exception
            ' On failure the save and cancel buttons stay enabled and the fields stay unlocked, so
            ' the user can correct the data and save again.
            MsgBox("¡No se pudo guardar el vendedor!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Error al guardar")
            Exit Sub
        End Try
        ' The buttons are reset and the fields locked only after a successful save.
        cmdsalvar.Enabled = False
        cmdcancel.Enabled = False
        TlNuevo.Enabled = True
        BloquearF(True)
        ' The list is reloaded before FindVende, so a new or renamed seller can be found in it.
        Cargar_Vendedores()
        FindVende(idvende)
    End Sub

    Private Sub cmdcancel_Click(sender As Object, e As EventArgs) Handles cmdcancel.Click
        cmdsalvar.Enabled = False
        cmdcancel.Enabled = False
        TlNuevo.Enabled = True
        BloquearF(True)
        ' Isnuevo 1 means an edit was in progress, so the stored record is shown again by its id.
        ' An insert has no record to return to, so the fields are cleared.
        If Isnuevo = 1 Then
            FindVende(Val(LblIdVende.Text))
        Else
            LimpiarCtrl()
        End If
    End Sub

    ''' <summary>
    ''' Runs the query of the third tab: the sales documents of the chosen period and origin, of the
    ''' seller shown in LblNombreVende (or of all sellers), laid out as the filter asks.
    ''' </summary>
    Private Sub BtnConsulta_Click(sender As Object, e As EventArgs) Handles BtnConsulta.Click
        ' No query runs while an add or edit is still waiting to be saved.
        If cmdsalvar.Enabled Then Exit Sub
        Dim idvende As Integer = 0
        If LblNombreVende.Text <> "Todos los Vendedores" Then idvende = Val(LblIdVende.Text)
        ClearReport()
        ' The pay button stays disabled until one of the layouts below returns rows.
        TlPagar.Enabled = False
        ' The documents are loaded into VirtualGridBackup first, and ListarDocumentos builds its
        ' rows from that grid.
        If Not CargarDocumentosEnRango(idvende) Then
            MsgBox("¡No hay ventas para la consulta indicada!", MsgBoxStyle.Information, "Consulta de Vendedores")
            Exit Sub
        End If
        Dim hay As Boolean
        ' Any text other than the three named layouts, including empty text, lists the documents
        ' one by one.
        Select Case CmbFiltros.Text
            Case "Documentos Agrupados"
                hay = Rep_VentasyComisionesAgrup(idvende)
            Case "Productos y Servicios"
                hay = Rep_PrepararRango(idvende, 1)
            Case "Productos y Servicios Agrupados"
                hay = Rep_VentasyComisionesAgrupxProductos(idvende)
            Case Else
                hay = ListarDocumentos()
        End Select
        If hay Then
            TlPagar.Enabled = True
        Else
            MsgBox("¡No hay resultados para la consulta indicada!", MsgBoxStyle.Information, "Consulta de Vendedores")
        End If
    End Sub

    ' From and to dates of the period chosen in Cmbmoving: a day, a month, a year or the range.
    Private Sub RangoConsulta(ByRef desde As Date, ByRef hasta As Date)
        ' Both ends start at Date1 with the time removed, so HOY, AYER and EL DIA query a single
        ' day.
        desde = Date1.Value.Date
        hasta = Date1.Value.Date
        Select Case Cmbmoving.Text
            Case "MES ACTUAL", "MES ANTERIOR", "MES"
                desde = New Date(desde.Year, desde.Month, 1)
                ' The first of the month plus one month, minus one day, is always the last day of
                ' that month, whether it has 28, 29, 30 or 31 days.
                hasta = desde.AddMonths(1).AddDays(-1)
            Case "AÑO ACTUAL", "AÑO ANTERIOR"
                desde = New Date(desde.Year, 1, 1)
                ' The year comes from desde, which the line above has already set from Date1.
                hasta = New Date(desde.Year, 12, 31)
            Case "POR RANGO"
                ' In range mode desde keeps Date1. If Date2 is earlier than Date1, the SQL BETWEEN
                ' matches no rows.
                hasta = Date2.Value.Date
        End Select
    End Sub

    ''' <summary>
    ''' Loads the sales documents of the query into VirtualGridBackup, one row each: seller, date,
    ''' order, number, type, client, client id, amount before taxes (credit notes negative),
    ''' condition, seller name, the document's rate, 0, its global discount %. Voided ones are left
    ''' out. True when there is at least one.
    ''' </summary>
    Private Function CargarDocumentosEnRango(ByVal idvende As Integer) As Boolean
        Dim desde, hasta As Date
        RangoConsulta(desde, hasta)
        ' This origin applies the period to the payment date instead of the document date.
        Dim campoFecha As String = If(CmbOrigen.Text = "Solo ventas a Crédito Pagadas en rango de fecha", "fdatepago", "fdate")
        ' neto adds up the four bases and the exempt amount and is read back by its index, 7. Only
        ' the four listed document types are read, and a client name equal to ANULADO in any
        ' letter case is left out.
        Dim nsql As String = "select fidvende, fdate, fpedid, fnumero, ftipo, fclienten, fclienterif, fbase1+fbase2+fbase3+fbase4+fexento as neto, fcondicion, fvende, fameri, fpdesc " &
            "from ventas where ftipo in ('FCT','NTE','NCD','NDB') and upper(fclienten)<>'ANULADO' and " & campoFecha & " between @desde and @hasta"
        ' Origins not listed here add no condition. The two "Pagadas" options both require a
        ' payment date and differ only in which date the period applies to.
        Select Case CmbOrigen.Text
            Case "Solo ventas de Contado"
                nsql &= " and fcondicion='CONTADO'"
            Case "Solo ventas a Crédito"
                nsql &= " and fcondicion<>'CONTADO'"
            Case "Solo ventas a Crédito Pagadas", "Solo ventas a Crédito Pagadas en rango de fecha"
                nsql &= " and fcondicion<>'CONTADO' and fdatepago is not null"
        End Select
        ' With a seller chosen, documents whose fidvende is 0 are also included, so documents with
        ' no seller appear in every seller's query.
        If idvende > 0 Then nsql &= " and fidvende in (0,@vende)"
        PreparaVirtualGridBacup(14)
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand(nsql & " order by fdate, fpedid", cn)
                    cmd.Parameters.AddWithValue("@desde", desde)
                    cmd.Parameters.AddWithValue("@hasta", hasta)
                    ' @vende is always added, even when the seller condition is missing from the
                    ' SQL and the parameter is not used.
                    cmd.Parameters.AddWithValue("@vende", idvende)
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            ' In SQL the sum is NULL when any of its parts is NULL, and that case
                            ' counts here as 0.
                            Dim neto As Double = If(rd.IsDBNull(7), 0, rd.GetDouble(7))
                            ' Credit notes are made negative so that totals subtract them.
                            If rd("ftipo").ToString = "NCD" Then neto = -neto
                            ' The row positions are 0 seller id, 7 net amount, 10 rate, 11 always
                            ' 0 and 12 discount %. ListarDocumentos reads these by index. Val
                            ' turns an empty or null rate or discount into 0.
                            VirtualGridBackup.Rows.Add(rd("fidvende").ToString, CDate(rd("fdate")).ToShortDateString, rd("fpedid").ToString, rd("fnumero").ToString,
                                                       rd("ftipo").ToString, rd("fclienten").ToString, rd("fclienterif").ToString, neto, rd("fcondicion").ToString,
                                                       rd("fvende").ToString, Val(rd("fameri").ToString), 0, Val(rd("fpdesc").ToString))
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' On error the result is False, so the caller shows its "no sales" message.
            Errores_locales("SQL", ex.Message, "Consulta de vendedores")
            Return False
        End Try
        Return VirtualGridBackup.RowCount > 0
    End Function

    ' One row a document in the currency of lblmoneda, its commission at the query's percentage
    ' or else at its seller's own.
    Private Function ListarDocumentos() As Boolean
        PrepararColumnasDb2()
        For i As Integer = 0 To VirtualGridBackup.RowCount - 1
            ' Column 7 holds the net amount as stored, with credit notes already negative.
            Dim bruto As Double = VirtualGridBackup.Item(7, i).Value
            ' For Monex1 the amount is divided by the document's own rate, or by the current rate
            ' when that rate is 0. For Monex2 it is always divided by the current rate. Any other
            ' currency keeps the stored amount. An amount of 1000 at a rate of 40 gives 25.
            If lblmoneda.Text = Monex1.ToString() Then
                Dim tasa As Double = VirtualGridBackup.Item(10, i).Value
                bruto /= If(tasa > 0, tasa, DevMonedaValorcambioInternaDBL(Monex1.ToString))
            ElseIf lblmoneda.Text = Monex2.ToString() Then
                bruto /= DevMonedaValorcambioInternaDBL(Monex2.ToString)
            End If
            ' The discount percentage in column 12 applies to the converted amount. 25 with 10%
            ' gives a discount of 2.5 and a net of 22.5.
            Dim dcto As Double = bruto * CDbl(VirtualGridBackup.Item(12, i).Value) / 100
            ' A positive percentage typed in TxtComiCalculo applies to every row. An empty,
            ' non-numeric, zero or negative entry falls back to each row's seller percentage.
            Dim porc As Double = If(IsNumeric(TxtComiCalculo.Text), CDbl(TxtComiCalculo.Text), 0)
            If porc <= 0 Then porc = PorcentajeVendedor(Val(VirtualGridBackup.Item(0, i).Value))
            ' The order of the values follows PrepararColumnasDb2. Backup columns 2 (order) and 6
            ' (client id) are not shown, and column 3, the number, fills the Documento column.
            Db2.Rows.Add(VirtualGridBackup.Item(0, i).Value, VirtualGridBackup.Item(1, i).Value, VirtualGridBackup.Item(3, i).Value,
                         VirtualGridBackup.Item(4, i).Value, VirtualGridBackup.Item(5, i).Value, My_Formati(bruto, decTot, 1), My_Formati(dcto, decTot, 1),
                         My_Formati(bruto - dcto, decTot, 1), My_Formati(CalcularComisionTodas(bruto - dcto, 0, 0, porc), decTot, 1), VirtualGridBackup.Item(8, i).Value)
        Next
        ' The totals are computed once, after all the rows have been added.
        Suma_Inf_Ventas()
        Return Db2.Rows.Count > 0
    End Function

    ' The commission percentage of a seller as the list of sellers shows it.
    Private Function PorcentajeVendedor(ByVal idvende As Integer) As Double
        ' The search goes through Db1, with the id in column 0 and the percentage in column 4. The
        ' first matching row with a numeric percentage wins. No match, or a non-numeric value,
        ' gives 0.
        For i As Integer = 0 To Db1.RowCount - 1
            If Val(Db1.Item(0, i).Value) = idvende AndAlso IsNumeric(Db1.Item(4, i).Value) Then Return CDbl(Db1.Item(4, i).Value)
        Next
        Return 0
    End Function
End Class
