' Builds three reports in the shared grid Lreports.dbh from the rows of Db1: a collections list
' filtered by document type, a credit-sales list, and a product and service detail list. The first
' two work the same way: they redefine the columns, clear old rows, call Lreports.BorrarAqui, copy
' matching rows, sum column 8 and write the count and total into the summary labels. The third
' passes each eligible row to one ReportsAll instance, shows progress in ReportPreparing, and then
' asks that instance for totals. Each function returns False if any exception occurs.
Imports MySql.Data
Imports MySql.Data.MySqlClient

Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form
    'aqui van todos los reportes de comprobantes y otros.

#Region "Veriable local"

#End Region
    ''' <summary>
    ''' Slon picks the document type to keep. Values 0 and 1 both keep "COB" rows, and 2 keeps "ADM"
    ''' rows. Any other value leaves Stype empty, so every row passes. For example, Slon = 2 lists
    ''' only rows whose column 1 is "ADM", while Slon = 7 lists them all.
    ''' </summary>
    Friend Function Otr_ReportedeCobranza(ByVal Slon As Integer) As Boolean
        ' Columns and rows are rebuilt on every call because all the report functions here reuse
        ' the same grid.
        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.dbh.Columns.Add(0, "Fecha")
        Lreports.dbh.Columns.Add(1, "Documento")
        Lreports.dbh.Columns.Add(2, "NOMBRE O RAZON SOCIAL")
        Lreports.dbh.Columns.Add(3, IDpais.ToString)
        Lreports.dbh.Columns.Add(4, "Total Cobro " + Lblmoneda.Text)
        Lreports.dbh.Columns.Item(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.BorrarAqui()
        Dim k As Integer
        Dim sumtot As Double
        Try
            For k = 0 To Db1.Rows.Count - 1
                Dim swyes As Boolean = False
                Dim Stype As String = ""
                If Slon = 0 Then
                    Stype = "COB"
                ElseIf Slon = 1 Then
                    Stype = "COB"
                ElseIf Slon = 2 Then
                    Stype = "ADM"
                End If
                If Stype <> "" Then
                    If Db1.Item(1, k).Value = Stype Then swyes = True
                Else
                    swyes = True
                End If
                If swyes Then
                    Dim total As Double = 0
                    ' A cell that is empty or not numeric adds 0 to the total, but its row is
                    ' still listed. For example, "150.5" and "" give a total of 150.5 and a count
                    ' of 2.
                    If IsNumeric(Db1.Item(8, k).Value) = True Then total = CDbl(Db1.Item(8, k).Value)
                    ' The output takes Db1 columns 0, 3, 5 and 6 plus the formatted total. Column
                    ' 1 is left out because it was only used for the filter.
                    Lreports.dbh.Rows.Add(Db1.Item(0, k).Value, Db1.Item(3, k).Value, Db1.Item(5, k).Value, Db1.Item(6, k).Value, My_Formati(total, decTot, 1))
                    sumtot = sumtot + total
                End If
            Next
            Lreports.lbl1.Text = "Documentos a Crédito"
            ' This counts the listed rows, the ones that passed the type filter.
            Lreports.lblp1.Text = My_Formati(Lreports.dbh.Rows.Count, 0, 1)
            Lreports.lbl2.Text = "Total " + Lblmoneda.Text
            Lreports.lblp2.Text = My_Formati(sumtot, decTot, 1)
            Return True
        Catch ex As Exception
            ' When an exception occurs, the rows added so far stay in the grid and the summary
            ' labels are not updated.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Only rows whose column 7 equals exactly "CREDITO" are listed. Db1 column 37 goes under
    ''' "Vencimiento", and the condition text itself is copied into "Condición".
    ''' </summary>
    Friend Function Otr_ReporteVentasaCredito() As Boolean
        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.dbh.Columns.Add(0, "Fecha")
        Lreports.dbh.Columns.Add(1, "Tipo")
        Lreports.dbh.Columns.Add(2, "N. Doc.")
        Lreports.dbh.Columns.Add(3, "NOMBRE O RAZON SOCIAL")
        Lreports.dbh.Columns.Add(4, IDpais.ToString)
        Lreports.dbh.Columns.Add(5, "Condición")
        Lreports.dbh.Columns.Add(6, "Vencimiento")
        ' No space is inserted before Lblmoneda.Text here, so the header reads "Total Venta"
        ' followed directly by the currency text. The same happens with the label set further
        ' down.
        Lreports.dbh.Columns.Add(7, "Total Venta" + Lblmoneda.Text)
        Lreports.dbh.Columns.Item(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.BorrarAqui()
        Dim k As Integer
        Dim sumtot As Double
        Try
            For k = 0 To Db1.Rows.Count - 1
                If Db1.Item(7, k).Value = "CREDITO" Then
                    Dim total As Double = 0
                    If IsNumeric(Db1.Item(8, k).Value) = True Then total = CDbl(Db1.Item(8, k).Value)
                    Lreports.dbh.Rows.Add(Db1.Item(0, k).Value, Db1.Item(1, k).Value, Db1.Item(3, k).Value, Db1.Item(5, k).Value, Db1.Item(6, k).Value, Db1.Item(7, k).Value, Db1.Item(37, k).Value, My_Formati(total, decTot, 1))
                    sumtot = sumtot + total
                End If
            Next
            Lreports.lbl1.Text = "Documentos a Crédito"
            ' As in the collections report, this counts the listed credit rows.
            Lreports.lblp1.Text = My_Formati(Lreports.dbh.Rows.Count, 0, 1)
            Lreports.lbl2.Text = "Total Creditos" + Lblmoneda.Text
            Lreports.lblp2.Text = My_Formati(sumtot, decTot, 1)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#Region "Reportes"
    ''' <summary>
    ''' The function returns True only when the per-document calls on repo together report at least
    ''' one item. An empty Db1, or a Db1 where every row is annulled or flagged, returns False even
    ''' though the progress window still opens and closes.
    ''' </summary>
    Private Function Otr_ReportedeProductosAndServicesVendidosInDoc(ByVal NIDCliente As String, ByVal Nmoneda As String) As Boolean
        Dim i As Integer
        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.dbh.Columns.Add(0, "Codigo")
        Lreports.dbh.Columns.Add(1, "Producto")
        Lreports.dbh.Columns.Add(2, "Departamento")
        Lreports.dbh.Columns.Add(3, "Cantidad")
        Lreports.dbh.Columns.Add(4, "Precio Uni. " + Nmoneda)
        Lreports.dbh.Columns.Add(5, "% Dcto x Producto")
        Lreports.dbh.Columns.Add(6, "Total Dcto x Producto " + Nmoneda)
        Lreports.dbh.Columns.Add(7, "Total Precio Uni Ajustado " + Nmoneda)
        Lreports.dbh.Columns.Add(8, "Sub-Total " + Nmoneda)
        Lreports.dbh.Columns.Add(9, "% Dcto Global")
        Lreports.dbh.Columns.Add(10, "Total Dcto Global " + Nmoneda)
        Lreports.dbh.Columns.Add(11, "Total - Dcto Global " + Nmoneda)
        Lreports.dbh.Columns.Add(12, IVApais.ToString)
        Lreports.dbh.Columns.Add(13, "Total " + IVApais.ToString + " " + Nmoneda)
        Lreports.dbh.Columns.Add(14, "Total + " + IVApais.ToString + " " + Nmoneda)
        Lreports.dbh.Columns.Add(15, "Tipo Unidad")
        Lreports.dbh.Columns.Add(16, "Tipo Producto")
        Lreports.dbh.Columns.Add(17, "Pedido Nro.")
        Lreports.dbh.Columns.Add(18, "Fecha Documento")
        Lreports.dbh.Columns.Add(19, "Cliente")
        Lreports.dbh.Columns.Add(20, IDpais.ToString)
        Lreports.dbh.Columns.Add(21, "Vendedor")
        Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' A single ReportsAll instance is used both for every row and for the final summing call,
        ' so it must not be recreated inside the loop.
        Dim repo As New ReportsAll
        Dim k As Integer
        Try
            ReportPreparing.PreparaEntornoBar(Db1.Rows.Count, "Fase 1 de 1 - Recopilando e incluyendo los datos")
            ReportPreparing.Show()
            For k = 0 To (Db1.Rows.Count - 1)
                ' Val turns a non-numeric id into 0, and a string like "12abc" into 12. CInt then
                ' truncates nothing further.
                Dim id As Integer = CInt(Val(Db1.Item(2, k).Value))
                Dim Letra As String = CStr(Db1.Item(0, k).Value)
                Dim tipo As String = CStr(Db1.Item(1, k).Value)
                ' These CDbl conversions have no IsNumeric guard. An empty cell in column 33, 30
                ' or 31 throws, and the Catch block then closes progress and returns False.
                Dim descxitem As Double = CDbl(Db1.Item(33, k).Value)
                Dim subtot As Double = CDbl(Db1.Item(30, k).Value)
                Dim toltot As Double = CDbl(Db1.Item(31, k).Value)
                Dim est As String = CStr(Db1.Item(5, k).Value)
                Dim fecha As String = CStr(Db1.Item(6, k).Value)
                Dim nped As String = CStr(Db1.Item(25, k).Value)
                ' A row is skipped if column 5, uppercased, is "ANULADO" (so "anulado" is skipped
                ' too) or if column 29 is not zero. Because the operator is And, both tests are
                ' always evaluated.
                If (CStr(Db1.Item(5, k).Value).ToUpper <> "ANULADO" And Val(Db1.Item(29, k).Value) = 0) Then
                    i = i + repo.Inf_ProductosAndServiciosVendidosInDoc(id, descxitem, subtot, toltot, Nmoneda, Letra, est, nped, fecha)
                End If
                ' Progress advances for skipped rows as well, so the bar always reaches the count
                ' it was prepared with.
                ReportPreparing.ProgresoBar(k)
            Next
            ' This runs only after every row has been passed to repo, so the totals cover the
            ' whole list.
            repo.Suma_Inf_ProdVendidosEnRangoX2(Nmoneda)
            ReportPreparing.Terminar()
            If i > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' The progress window is closed on failure too, so it is not left open after an
            ' exception.
            ReportPreparing.Terminar()
            Return False
        End Try
    End Function
#End Region
End Class
