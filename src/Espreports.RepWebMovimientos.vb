' Builds HTML report fragments for a web view by reading grids and labels from other report
' objects after asking each to load its data. Each function calls a loader first
' (Rfinanciero.SetDatosIniciales, BalanceEmpresa.preparartodo, ReportePorDepartDiario with
' aloma.Inf_DepMarProv_diario, aloma.Rep_Product_VenceAgota_list, RventasNew.CargarRepDocs), then
' checks that the filled grid has rows, returning an empty string when it does not. After that, it
' appends headings and table rows to a StringBuilder and returns the text. The grids and labels
' are shared state, so reads are only meaningful after the matching loader has run. Lreports is
' read by two of these functions and is closed and disposed by both once they finish reading it.
' Mone supplies the currency name used in column titles.
Imports System.Text

Partial Public Class Espreports

    ''' <summary>
    ''' Produces up to four sections for the cash date: every money movement from Dbcaja, totals per
    ''' payment medium from DbTotalMedios, then general and fiscal totals copied from RventasNew
    ''' labels. The last two sections are added only when CargarRepDocs succeeds and its Db1 grid
    ''' has rows. Otherwise the result holds just the first two sections.
    ''' </summary>
    Public Function RepWeb_MovimientosDiarios() As String

        ' Reporte - Reporte Financiero 

        Dim blist As New System.Text.StringBuilder
        ' Both ends of the range are Main.LblFecaja.Text, so the financial data covers the single
        ' day shown in that label.
        Rfinanciero.SetDatosIniciales("", "", Main.LblFecaja.Text, Main.LblFecaja.Text, "Reporte Financiero", 0, 0, 0, False, True)


        ' The gate tests DbTotalMedios, not Dbcaja, so an empty totals grid yields an empty report
        ' even if Dbcaja has rows.
        If Rfinanciero.DbTotalMedios.RowCount = 0 Then
            Return ""
        End If

        blist.Length = 0

        blist.Append("<h2 style=""color:#039"">" & "Reporte financiero Todos los movimientos" & "</h2>")
        blist.Append("<h5 style=""color:#900"">" & "Todos los movimientos de dinero" & "</h5>")

        blist.Append("<table width=auto border='1'>")
        blist.Append("<tr><th bgcolor='#D0DFDF'  scope='col'>#</th><th bgcolor='#D0DFDF' align='left' scope='col'>Descripción de Medio</th><th bgcolor='#D0DFDF' align='left' scope='col'>Moneda</th><th bgcolor='#D0DFDF' align='right' scope='col'>Total Medio</th><th bgcolor='#D0DFDF' align='right' scope='col'>Total " & Mone.ToString & "</th><th bgcolor='#D0DFDF' align='left' scope='col'>Referencia</th><th bgcolor='#D0DFDF' align='left' scope='col'>Extras</th></tr>")

        ' i + 1 gives 1-based numbering, so grid row 0 appears as row 1. Item(column, row) reads
        ' the cell at that column of row i.
        For i = 0 To Rfinanciero.Dbcaja.Rows.Count - 1
            ' Each row writes the running number and then grid columns 1, 2, 3, 9 and 20 in that
            ' order. Cell values are concatenated as they are, without HTML encoding. The
            ' multi-line literal also carries its line breaks and indentation into the output.
            blist.Append("<tr><td>" & i + 1 & "</td>
            <td align='left'>" & Rfinanciero.Dbcaja.Item(1, i).Value & "</td>
              <td align='left'>" & Rfinanciero.Dbcaja.Item(2, i).Value & "</td>
          <td align='right'>" & Rfinanciero.Dbcaja.Item(3, i).Value & "</td>
            <td align='right'>" & Rfinanciero.Dbcaja.Item(9, i).Value & "</td>
            <td align='left'>" & Rfinanciero.Dbcaja.Item(20, i).Value & "</td>
            </tr>")
        Next
        blist.Append("</table>")

        blist.Append("<h2 style=""color:#039"">" & "Reporte financiero - Total de Medios" & "</h2>")
        blist.Append("<h5 style=""color:#900"">" & "Suma de todos los medios de Pago y Cobro" & "</h5>")
        blist.Append("" & vbCrLf)

        blist.Append("<table width=auto border='1'>")
        ' Four header cells, matching the four cells per row written below: number plus columns 1,
        ' 2 and 3 of DbTotalMedios.
        blist.Append("<tr><th bgcolor='#D0DFDF'  scope='col'>#</th><th bgcolor='#D0DFDF' align='left' scope='col'>Descripción de Medio</th><th bgcolor='#D0DFDF' align='right' scope='col'>Total Medio</th><th bgcolor='#D0DFDF' align='right' scope='col'>Total " & Mone.ToString & "</th></tr>")

        For i = 0 To Rfinanciero.DbTotalMedios.Rows.Count - 1
            blist.Append("<tr><td>" & i + 1 & "</td>
            <td align='left'>" & Rfinanciero.DbTotalMedios.Item(1, i).Value & "</td>
          <td align='right'>" & Rfinanciero.DbTotalMedios.Item(2, i).Value & "</td>
            <td align='right'>" & Rfinanciero.DbTotalMedios.Item(3, i).Value & "</td>
            </tr>")
        Next

        blist.Append("</table>")
        blist.Append("" & vbCrLf)

        ' Prepares RventasNew before loading. The date pickers are enabled, the form is
        ' initialised, and then range mode and criterion are fixed so the load matches this
        ' report.
        RventasNew.Date1.Enabled = True
        RventasNew.Date2.Enabled = True

        RventasNew.InicioReporte()
        RventasNew.CmbMoving.Enabled = False
        RventasNew.CmbMoving.Text = "POR RANGO"
        RventasNew.lblCriterio.Text = "Todos"

        ' Assigns label text to Value, which relies on implicit string-to-date conversion. If the
        ' label text cannot be read as a date, this throws at runtime.
        RventasNew.Date1.Value = Main.LblFecaja.Text
        RventasNew.Date2.Value = Main.LblFecaja.Text

        ' Loads all documents for the same single day, passing Mone as the currency name. When
        ' this returns False, or Db1 comes back empty, the function returns only the sections
        ' built so far.
        If RventasNew.CargarRepDocs("Todos", "", Main.LblFecaja.Text, Main.LblFecaja.Text, RventasNew.CmbMoving.Text, RventasNew.lblCriterio.Text, True, False, Mone.ToString, 0) = True Then

            If RventasNew.Db1.Rows.Count > 0 Then

                blist.Append("<h2 style=""color:#039"">" & "Totales Generales" & "</h2>")
                blist.Append("<h5 style=""color:#900"">" & "Discriminación de sumas de forma general" & "</h5>")

                blist.Append("<table width=auto border='1'>")
                blist.Append("<tr>
<th bgcolor='#D0DFDF' align='right' scope='col'>Conceptos</th>
<th bgcolor='#D0DFDF' align='right' scope='col'>Monto Valor</th></tr>")
                ' Each of the 24 lines pairs LblTitN with LblCampoN, adding the currency label
                ' after the title. For example, a title "T" with currency "C" and value "V" gives
                ' a row showing "T C" and "V". Values are the already formatted label texts, so
                ' RventasNew decides their format.
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit1.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo1.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit2.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo2.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit3.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo3.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit4.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo4.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit5.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo5.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit6.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo6.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit7.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo7.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit8.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo8.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit9.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo9.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit10.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo10.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit11.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo11.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit12.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo12.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit13.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo13.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit14.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo14.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit15.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo15.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit16.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo16.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit17.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo17.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit18.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo18.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit19.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo19.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit20.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo20.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit21.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo21.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit22.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo22.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit23.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo23.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.LblTit24.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.LblCampo24.Text & "</td></tr>")

                blist.Append("</table>")
                blist.Append("" & vbCrLf)

                blist.Append("<h2 style=""color:#039"">" & "Totales fiscales" & "</h2>")
                blist.Append("<h5 style=""color:#900"">" & "Discriminación de totales fiscales afectados" & "</h5>")

                blist.Append("<table width=auto border='1'>")
                blist.Append("<tr>
<th bgcolor='#D0DFDF' align='right' scope='col'>Conceptos</th>
<th bgcolor='#D0DFDF' align='right' scope='col'>Monto Valor</th></tr>")

                ' The sixteen fiscal rows follow the same pattern, pairing ltN with lteN.
                blist.Append("<tr><td align='right'>" & RventasNew.lt1.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte1.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt2.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte2.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt3.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte3.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt4.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte4.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt5.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte5.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt6.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte6.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt7.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte7.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt8.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte8.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt9.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte9.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt10.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte10.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt11.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte11.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt12.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte12.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt13.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte13.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt14.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte14.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt15.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte15.Text & "</td></tr>")
                blist.Append("<tr><td align='right'>" & RventasNew.lt16.Text & " " & RventasNew.Lblmoneda.Text & "</td><td align='right'>" & RventasNew.lte16.Text & "</td></tr>")

                blist.Append("</table>")

                ' Close and Dispose come only after every label above has been read. Any read of
                ' RventasNew controls must stay before these two calls.
                RventasNew.Close()
                RventasNew.Dispose()
            End If
        End If

        ' Returns the accumulated HTML for every section that was added.
        Return blist.ToString()
    End Function
    ''' <summary>
    ''' Administrative balance report: preparartodo fills BalanceEmpresa.db1 and its lbla and lblb
    ''' total labels. An empty grid gives an empty string; otherwise each grid row becomes a
    ''' numbered row of three values, followed by a totals row and a currency footnote.
    ''' </summary>
    Public Function RepWeb_Administrativo() As String

        Dim blist As New System.Text.StringBuilder
        BalanceEmpresa.preparartodo()
        Dim i As Integer
        If BalanceEmpresa.db1.RowCount = 0 Then
            Return ""
        End If
        blist.Length = 0
        blist.Append("<h2 style=""color:#039"">" & "Reporte Administrativo" & "</h2>")
        blist.Append("<h5 style=""color:#900"">" & "Detalle de las transacciones relevantes." & "</h5>")
        blist.Append("<table width=auto border='1'>")
        blist.Append("<tr><th bgcolor='#D0D5FD'  scope='col'>#</th><th bgcolor='#D0D5FD' align='right' scope='col'>Descripci&oacute;n</th><th bgcolor='D0D5FD' align='right' scope='col'>Monto Valor A</th><th bgcolor='D0D5FD' align='right' scope='col'>Monto Valor B</th></tr>")
        i = 0
        For i = 0 To BalanceEmpresa.db1.RowCount - 1
            ' Copies columns 0, 1 and 2 of each row, numbered from 1.
            blist.Append("<tr><td>" & i + 1 & "</td> <td align='right'>" & BalanceEmpresa.db1.Item(0, i).Value & "</td><td align='right'>" & BalanceEmpresa.db1.Item(1, i).Value & "</td><td align='right'>" & BalanceEmpresa.db1.Item(2, i).Value & "</td></tr>")
        Next
        ' The totals row takes lbla and lblb as displayed by BalanceEmpresa rather than summing
        ' the grid here. The totals therefore match whatever preparartodo computed.
        blist.Append("<tr><td>&nbsp;</td> <td align='right'><strong>" & "Total General " & Mone.ToString & "</strong></td><td align='right'><strong>" & BalanceEmpresa.lbla.Text & "</strong></td><td align='right'><strong>" & BalanceEmpresa.lblb.Text & "</strong></td></tr>")

        blist.Append("</table>")
        ' Footnote stating that amounts in currencies other than Mone are included in the Mone
        ' total.
        blist.Append("<h6>(**) En la suma aparecen las monedas distintas a (" & Mone.ToString & ") sumadas como parte del monto en " & Mone.ToString & "</h6>")
        Return blist.ToString()

    End Function

    ''' <summary>
    ''' Department sales report for the day: both loaders are called with "Itempo" and must return
    ''' True, after which Lreports.dbh supplies the rows. Each row shows grid columns 0 to 4,
    ''' followed by a totals row built from lblp1 to lblp3 and a footnote. Lreports is closed and
    ''' disposed once read.
    ''' </summary>
    Public Function RepWeb_MovimientosDepart() As String
        Dim blist As New System.Text.StringBuilder
        Dim selec As String
        selec = "Itempo"
        ' Returns an empty string if ReportePorDepartDiario returns False, or if it returns True
        ' and Inf_DepMarProv_diario then returns False. Inf_DepMarProv_diario only runs after the
        ' first call succeeds.
        If ReportePorDepartDiario(selec, 0) = True Then
            If aloma.Inf_DepMarProv_diario(selec, 0) = False Then Return ""
        Else
            Return ""
        End If

        If Lreports.dbh.RowCount = 0 Then
            Return ""
        End If

        blist.Length = 0
        blist.Append("<h2 style=""color:#039"">" & "Reporte de Ventas por Departamentos" & "</h2>")
        blist.Append("<h5 style=""color:#900"">" & "Listado resumido de Ventas por departamentos." & "</h5>")
        blist.Append("<table width=auto border='1'>")
        ' The gross total column title embeds IVApais along with the currency name.
        blist.Append("<tr><th bgcolor='#D0D5FD'  scope='col'>#</th><th bgcolor='#D0D5FD' scope='col'>ID</th><th bgcolor='#D0D5FD' align='right' scope='col'>Descripci&oacute;n</th><th bgcolor='#D0D5FD' align='right' scope='col'>Cantidades</th><th bgcolor='#D0D5FD' align='right' scope='col'>Total Bruto (S/" + IVApais.ToString + ") " & Mone.ToString & "</th><th bgcolor='#D0D5FD' align='right' scope='col'>Costo Salidas " & Mone.ToString & "</th></tr>")


        Dim i As Integer = 0

        For i = 0 To Lreports.dbh.RowCount - 1
            blist.Append("<tr><td>" & i + 1 & "</td><td align='right'>" & Lreports.dbh.Item(0, i).Value & "</td><td align='right'>" & Lreports.dbh.Item(1, i).Value & "</td><td align='right'>" & Lreports.dbh.Item(2, i).Value & "</td>" &
"<td align='right'>" & Lreports.dbh.Item(3, i).Value & "</td><td align='right'>" & Lreports.dbh.Item(4, i).Value & "</td></tr>")
        Next
        ' Leaves the number and ID cells blank and places lblp1, lblp2 and lblp3 under Cantidades,
        ' Total Bruto and Costo Salidas respectively.
        blist.Append("<tr><td>&nbsp;</td><td>&nbsp;</td><td align='right'><strong>" & "Totales " & Mone.ToString & "</strong></td><td align='right'>" & Lreports.lblp1.Text & "</td><td align='right'>" & Lreports.lblp2.Text & "</td><td align='right'>" & Lreports.lblp3.Text & "</td></tr>")
        blist.Append("</table>")
        blist.Append("<h6>(**) Los totales de ventas por departamentos no incluyen los montos vendidos por servicios CTRL+S, ya que estos no pertenecen a ningún departamento</h6>")
        ' Lreports is released only after its grid and labels have been read. RepWeb_ProdAgotados
        ' also reads Lreports, so it depends on its own loader filling it again.
        Lreports.Close()
        Lreports.Dispose()
        Return blist.ToString()

    End Function
    ''' <summary>
    ''' Out-of-stock product list: Rep_Product_VenceAgota_list(0) fills Lreports.dbh. Nothing is
    ''' produced when that call fails or the grid is empty; otherwise every row becomes one table
    ''' line.
    ''' </summary>
    Public Function RepWeb_ProdAgotados() As String

        If aloma.Rep_Product_VenceAgota_list(0) = False Then
            Return ""
        End If

        If Lreports.dbh.RowCount = 0 Then
            Return ""
        End If


        Dim blist As New System.Text.StringBuilder


        blist.Length = 0

        blist.Append("<h2 style=""color:#039"">" & "Productos Agotados" & "</h2>")
        ' The heading count is the grid's row count, so seven rows give "Existen 7 Productos...".
        blist.Append("<h5 style=""color:#900"">" & "Existen " & CType(Lreports.dbh.RowCount, String) & " Productos que alcanzaron la existencia agotada!" & "</h5>")

        Dim i As Integer = 0

        blist.Append("<table width=auto border='1'><tr><th class='ftit4' scope='col'>#</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Código</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Descripcón y Departamento</th><th scope='col' align='right' class='ftit4'>Existencia Actual</th><th scope='col' align='right' class='ftit4'>Existencia Minima</th></tr>")
        i = 0
        For i = 0 To Lreports.dbh.Rows.Count - 1
            ' Columns 1 and 2 share one cell joined by " - ", so values "A" and "B" show as "A -
            ' B". Columns 3 and 4 follow as current and minimum stock.
            blist.Append("<tr><td class='ftit5'>" & i + 1 & "</td> <td class='ftit5'>" & Lreports.dbh.Item(0, i).Value & "</td>" &
            "<td class='ftit5'>" & Lreports.dbh.Item(1, i).Value & " - " & Lreports.dbh.Item(2, i).Value & "</td><td align='right' class='ftit5'>" & Lreports.dbh.Item(3, i).Value & "</td><td align='right' class='ftit5'>" & Lreports.dbh.Item(4, i).Value & "</td>")
            blist.Append("</tr>")
        Next
        blist.Append("</table>")

        ' Lreports is closed and disposed after the last read of dbh; any further reads must come
        ' before these calls.
        Lreports.Close()
        Lreports.Dispose()

        Return blist.ToString()

    End Function

End Class
