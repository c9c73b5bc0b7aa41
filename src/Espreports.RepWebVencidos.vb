' Builds HTML fragments for four alert reports: expired or soon-to-expire products, lots of those
' products, overdue customer documents and the day's security notices. Each public method calls a
' list method on aloma and then reads the rows from the shared Lreports.dbh grid. It returns an
' empty string when that call returns False or the grid has no rows. Otherwise it writes a
' heading, a message with the row count and a table with one row per grid row, passing every data
' cell through HtmlCell. On that path it then closes and disposes Lreports, so the grid must be
' filled again before another report reads it.
Imports System.Net
Imports System.Text
Partial Public Class Espreports

    ''' <summary>
    ''' Turns one grid cell value into text that is safe inside a td. Nothing and DBNull become an
    ''' empty cell, because CStr on DBNull would throw. Encoding keeps markup characters in the data
    ''' from breaking the table, for example "A&amp;B" is written as "A&amp;amp;B".
    ''' </summary>
    Private Shared Function HtmlCell(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return WebUtility.HtmlEncode(CStr(value))
    End Function

    Public Function RepWeb_ProdVencidos() As String
        Dim Str As New StringBuilder
        Dim wi As Integer
        ' A False result and an empty grid both give the caller the same empty string, so the
        ' caller cannot tell failure from no data.
        If Not aloma.Rep_Product_VenceAgota_list(1) Then Return ""
        If Lreports.dbh.RowCount = 0 Then
            Return ""
        End If

        Str.Length = 0
        Str.Append("<h2 style=""color:#039"">Productos Vencidos o Proximos a Vencer</h2>")
        ' The count in the message is the grid's row count, so it always matches the number of
        ' table rows written below.
        Str.Append("<h5 style=""color:#900"">Existen " & Lreports.dbh.RowCount & " Productos cuya fecha de vencimiento es Inferior a la fecha de Hoy o su vencimiento esta dentro de un (1) Mes!</h5>")
        wi = 0
        Str.Append("<table width=auto border='1'><tr><th bgcolor='#CCCCCC' class='ftit4' scope='col'>#</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Código</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Descripcón y Departamento</th><th scope='col' align='right' bgcolor='#CCCCCC' class='ftit4'>Existencia</th><th scope='col' bgcolor='#CCCCCC' class='ftit4'>Fecha Vence</th><th scope='col' bgcolor='#CCCCCC' class='ftit4'>Status Vence</th></tr>")
        Dim Color As String
        wi = 0
        With Lreports
            For wi = 0 To .dbh.Rows.Count - 1
                Color = ""
                ' Column 6 holds the status text. Only the exact values "Vencido" and "Por Vencer"
                ' get a background color, and any other status leaves Color empty so those cells
                ' are not shaded.
                If .dbh.Item(6, wi).Value = "Vencido" Then
                    Color = "bgcolor='#F76759'"
                ElseIf .dbh.Item(6, wi).Value = "Por Vencer" Then
                    Color = "bgcolor='#F7A659'"
                End If
                ' wi + 1 numbers the rows from 1. Columns 1 and 2 share one cell, joined by " - ".
                ' Column 4 is never written. The date (column 5) and the status (column 6) both
                ' use the same color.
                Str.Append("<tr><td class='ftit5'>" & wi + 1 & "</td> <td class='ftit5'>" & HtmlCell(.dbh.Item(0, wi).Value) & "</td>" &
                          "<td class='ftit5'>" & HtmlCell(.dbh.Item(1, wi).Value) & " - " & HtmlCell(.dbh.Item(2, wi).Value) & "</td>" &
                          "<td align='right' class='ftit5'>" & HtmlCell(.dbh.Item(3, wi).Value) & "</td>" &
                          "<td " & Color & "class='ftit5'>" & HtmlCell(.dbh.Item(5, wi).Value) & "</td>" &
                          "<td " & Color & "class='ftit5'>" & HtmlCell(.dbh.Item(6, wi).Value) & "</td>")
                Str.Append("</tr>")
            Next
        End With
        Str.Append("</table>")
        ' Close and Dispose run only after a table is built, and the early returns above skip
        ' them.
        Lreports.Close()
        Lreports.Dispose()

        Return Str.ToString
    End Function
 

    Public Function RepWeb_LotesProdVencidos() As String
        Dim Str As New StringBuilder
        Dim wi As Integer

        ' The status comes from a different column than in the product report, so the column
        ' indices below belong to this query's grid.
        If Not aloma.Rep_LotesAll_List(True, True) Then Return ""
        If Lreports.dbh.RowCount = 0 Then Return ""

        Str.Length = 0
        Str.Append("<h2 style=""color:#039"">LOTES de productos Vencidos o Proximos a Vencer</h2>")
        Str.Append("<h5 style=""color:#900"">Existen " & Lreports.dbh.RowCount & " Lotes vinculados a Productos cuya fecha de vencimiento es Inferior a la fecha de Hoy o su vencimiento esta dentro de un (1) Mes!</h5>")
        wi = 0
        Str.Append("<table width=auto border='1'><tr>" &
                   "<th bgcolor='#CCCCCC' class='ftit4' scope='col'>#</th>" &
                   "<th bgcolor='#CCCCCC' class='ftit4' scope='col'>Código</th>" &
                   "<th bgcolor='#CCCCCC' class='ftit4' scope='col'>Producto</th>" &
                   "<th align='right' scope='col' bgcolor='#CCCCCC' class='ftit4'>Total Existencias</th>" &
                   "<th align='right' scope='col' bgcolor='#CCCCCC' class='ftit4'>Precio *</th>" &
                   "<th scope='col' bgcolor='#CCCCCC' class='ftit4'>Fecha Vence</th>" &
                   "<th scope='col' bgcolor='#CCCCCC' class='ftit4'>Status Vence</th>" &
                   "</tr>")

        Dim Color As String
        wi = 0
        With Lreports
            For wi = 0 To .dbh.Rows.Count - 1
                Color = ""
                ' Column 4 holds the status here and column 3 the due date, so the color test
                ' reads column 4.
                If .dbh.Item(4, wi).Value = "Vencido" Then
                    Color = "bgcolor='#F76759'"
                ElseIf .dbh.Item(4, wi).Value = "Por Vencer" Then
                    Color = "bgcolor='#F7A659'"
                End If
                ' The output order differs from the grid order: stock (5) and price (6) come
                ' before the date (3) and the status (4).
                Str.Append("<tr>" &
                           "<td class='ftit5'>" & wi + 1 & "</td>" &
                           "<td class='ftit5'>" & HtmlCell(.dbh.Item(0, wi).Value) & "</td>" &
                           "<td class='ftit5'>" & HtmlCell(.dbh.Item(1, wi).Value) & " - " & HtmlCell(.dbh.Item(2, wi).Value) & "</td>" &
                           "<td align='right' class='ftit5'>" & HtmlCell(.dbh.Item(5, wi).Value) & "</td>" &
                           "<td align='right' class='ftit5'>" & HtmlCell(.dbh.Item(6, wi).Value) & "</td>" &
                           "<td " & Color & "class='ftit5'>" & HtmlCell(.dbh.Item(3, wi).Value) & "</td>" &
                           "<td " & Color & "class='ftit5'>" & HtmlCell(.dbh.Item(4, wi).Value) & "</td>" &
                           "</tr>")
            Next
        End With
        Str.Append("</table>")
        Lreports.Close()
        Lreports.Dispose()

        Return Str.ToString
    End Function


    ''' <summary>
    ''' Lists customer documents from the receivables query as one table, with no row coloring.
    ''' </summary>
    Public Function RepWeb_ctasPorCobrar() As String
        Dim Str As New StringBuilder
        Dim wi As Integer
        If Not aloma.Rep_ClientesCtasPorCobrar_List(1) Then Return ""
        If Lreports.dbh.RowCount = 0 Then Return ""


        Str.Length = 0
        Str.Append("<h2 style=""color:#039"">Documentos Vencidos por Cobrar a Clientes</h2>")
        Str.Append("<h5 style=""color:#900"">Existen " & Lreports.dbh.RowCount & " Documentos con fecha vencimiento superior a la fecha de hoy</h5>")
        wi = 0
        ' The currency headers take their labels from Mone and Monex1 at build time, so the same
        ' column heads change with those settings.
        Str.Append("<table width=auto border='1'><tr><th class='ftit4' scope='col'>#</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Vencimiento</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Emisión</th><th scope='col' class='ftit4'>Cliente</th><th scope='col' align='right' class='ftit4'>Total " & Mone.ToString & "</th><th scope='col' align='right' class='ftit4'>Total en " & Monex1.ToString & "</th><th scope='col' align='right' class='ftit4'>Tasa de Cambio " & Mone.ToString & "</th><th scope='col' class='ftit4'>Nro. Documento</th><th scope='col' class='ftit4'>Status</th></tr>")

        Dim Color As String = ""

        With Lreports
            For wi = 0 To .dbh.Rows.Count - 1
                ' Grid columns are written in the order 0, 1, 2, 3, 5, 6, 4, 7. The document
                ' number (column 4) follows the exchange-rate column (column 6), matching the
                ' header order above.
                Str.Append("<tr><td class='ftit5'>" & wi + 1 & "</td>" &
                           "<td class='ftit5'>" & HtmlCell(.dbh.Item(0, wi).Value) & "</td>" &
                           "<td class='ftit5'>" & HtmlCell(.dbh.Item(1, wi).Value) & "</td>" &
                           "<td class='ftit5'>" & HtmlCell(.dbh.Item(2, wi).Value) & "</td>" &
                           "<td align='right' class='ftit5'>" & HtmlCell(.dbh.Item(3, wi).Value) & "</td>" &
                           "<td align='right' class='ftit5'>" & HtmlCell(.dbh.Item(5, wi).Value) & "</td>" &
                           "<td align='right' class='ftit5'>" & HtmlCell(.dbh.Item(6, wi).Value) & "</td>" &
                           "<td class='ftit5'>" & HtmlCell(.dbh.Item(4, wi).Value) & "</td>" &
                           "<td class='ftit5'>" & HtmlCell(.dbh.Item(7, wi).Value) & "</td>")
                Str.Append("</tr>")
            Next
        End With
        Str.Append("</table>")
        Lreports.Close()
        Lreports.Dispose()
        Return Str.ToString
    End Function

    Public Function RepWeb_security() As String
        Dim diahoy As Date = Today.Date
        ' wsigla is the two-digit month followed by the four-digit year, for example month 3 gives
        ' "03" and then the year.
        Dim wsigla As String = Format(diahoy.Month, "00") & diahoy.Year
        ' wfecha1 is today's date as dd/MM/yyyy with zero padding, for example day 5 of month 3
        ' gives "05/03/" and then the year. wfecha2 is passed empty.
        Dim wfecha1 As String = Format(diahoy.Day, "00") & "/" & Format(diahoy.Month, "00") & "/" & diahoy.Year
        Dim wfecha2 As String = ""
        If Not aloma.Inf_Seguridad(wsigla, wfecha1, wfecha2) Then Return ""
        If Lreports.dbh.RowCount = 0 Then Return ""
        Dim Str As New System.Text.StringBuilder
        Str.Length = 0
        ' The heading shows the text of Main.LblFecaja rather than diahoy, so the title date and
        ' the queried date can differ.
        Str.Append("<h2 style=""color:#039"">Informe de Seguridad del día " & Main.LblFecaja.Text & "</h2>")
        Str.Append("<h5 style=""color:#900"">Notificaciones de seguridad del sistema</h5>")
        Dim wi As Integer = 0
        Str.Append("<table width=auto border='1'><tr><th class='ftit4' scope='col'>#</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Fecha</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Hora</th><th scope='col' class='ftit4'>Usuario</th><th scope='col' class='ftit4'>Equipo</th><th scope='col' class='ftit4'>Descripci&oacute;n</th></tr>")
        Dim Color As String = ""
        For wi = 0 To Lreports.dbh.Rows.Count - 1
            Dim rest As String = ""
            If Val(Lreports.dbh.Item(7, wi).Value) = 1 Then
                rest = "Vencido" : Color = "bgcolor='#F76759'"
            Else
                rest = "Por Vencer" : Color = "bgcolor='#F7A659'"
            End If
            ' After the 1-based number, the five data cells take grid columns 0 through 4 in grid
            ' order.
            Str.Append("<tr><td class='ftit5'>" & wi + 1 & "</td> <td class='ftit5'>" & HtmlCell(Lreports.dbh.Item(0, wi).Value) & "</td>" &
                  "<td class='ftit5'>" & HtmlCell(Lreports.dbh.Item(1, wi).Value) & "</td>" &
                  "<td class='ftit5'>" & HtmlCell(Lreports.dbh.Item(2, wi).Value) & "</td>" &
                                        "</td>" &
                  "<td class='ftit5'>" & HtmlCell(Lreports.dbh.Item(3, wi).Value) & "</td>" &
                                        "</td>" &
                  "<td class='ftit5'>" & HtmlCell(Lreports.dbh.Item(4, wi).Value) & "</td>")
            Str.Append("</tr>")
        Next
        Str.Append("</table>")
        ' As in the other reports, Lreports is released only when rows were found.
        Lreports.Close()
        Lreports.Dispose()

        Return Str.ToString
    End Function

End Class
