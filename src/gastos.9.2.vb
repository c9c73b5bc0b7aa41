' Builds and exports the expense lists for this form. PreparaCosas rebuilds the DBPrepara grid
' from the lista_gastos table, filtered by period, fiscal flag and status. It prints the records
' in status groups, each with a header row and a subtotal row. It uses the shared CoN connection,
' MyCommand, MyAdapter and MyData objects, which it opens and closes itself. The toolbar handlers
' reload the list through CargarGastos, export the Dbcompra grid to a tab-delimited file after a
' confirmation, or forward a click to tlnew.
Imports MySql.Data.MySqlClient

Partial Public Class gastos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when at least one record was found and listed. If no rows match, it leaves
    ''' the grid empty and returns the default False, and it also returns False on a connection
    ''' failure or any error while loading.
    ''' </summary>
    Public Function PreparaCosas(ByVal Fecha1 As String, ByVal Fecha2 As String, ByVal MyOpcion1 As String) As Boolean

        HistoricoB_Suma()
        ' Columns are cleared first so repeated calls do not stack duplicate columns. Headers 2,
        ' 7, 8 and 9 take their text from IDpais, Mone and Monex1.
        DBPrepara.Columns.Clear()
        DBPrepara.Columns.Add(0, "Fecha")
        DBPrepara.Columns.Add(1, "Proveedor")
        DBPrepara.Columns.Add(2, IDpais.ToString)
        DBPrepara.Columns.Add(3, "Descripción")
        DBPrepara.Columns.Add(4, "Docmto. #")
        DBPrepara.Columns.Add(5, "Control #")
        DBPrepara.Columns.Add(6, "Referencia")
        DBPrepara.Columns.Add(7, "Total " & Mone.ToString)
        DBPrepara.Columns.Add(8, "Total " & Monex1.ToString)
        DBPrepara.Columns.Add(9, "T. Cambio " & Mone.ToString)

        DBPrepara.Columns.Item(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DBPrepara.Columns.Item(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DBPrepara.Columns.Item(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim SqlWhere As String
        Dim StatusFiltro As String = ""
        ' CDate runs before the Try block, so date text that cannot be parsed throws to the caller
        ' instead of returning False.
        Dim F1 As DateTime = CDate(Fecha1)
        Dim F2 As DateTime = CDate(Fecha2)

        ' Month modes cover the whole month span. For example, day 15 of month 3 in F1 becomes
        ' "01/03/year", and F2's date is passed to Fin_del_Mes to get that month's last day.
        ' Strings are built as dd/MM/yyyy before FechaFormatedYMD converts them.
        If MyOpcion1 = "MES ACTUAL" Or MyOpcion1 = "MES ANTERIOR" Or MyOpcion1 = "MES" Then
            Dim EsF1, EsF2 As String
            EsF1 = "01/" & Format(F1.Month, "00") & "/" & F1.Year
            EsF2 = Fin_del_Mes(Format(F2.Day, "00") & "/" & Format(F2.Month, "00") & "/" & F2.Year)
            SqlWhere = "gfechaa BETWEEN '" & FechaFormatedYMD(EsF1) & "' and '" & FechaFormatedYMD(EsF2) & "'"

        ElseIf MyOpcion1 = "AÑO ACTUAL" Or MyOpcion1 = "AÑO ANTERIOR" Then
            Dim EsF1, EsF2 As String
            ' Year modes run from January 1 of F1's year to the month end of December in F2's
            ' year.
            EsF1 = "01/01/" & F1.Year
            EsF2 = Fin_del_Mes("01/12/" & F2.Year)
            SqlWhere = "gfechaa BETWEEN '" & FechaFormatedYMD(EsF1) & "' and '" & FechaFormatedYMD(EsF2) & "'"

        ElseIf MyOpcion1 = "POR RANGO" Then
            SqlWhere = "gfechaa BETWEEN '" & FechaFormatedYMD(Fecha1) & "' and '" & FechaFormatedYMD(Fecha2) & "'"
        Else
            ' Any other option filters a single day, Fecha1, and shows "HOY" in an empty period
            ' combo.
            If cmbmoving.Text = "" Then cmbmoving.Text = "HOY"
            SqlWhere = "gfechaa='" & FechaFormatedYMD(Fecha1) & "'"
        End If

        ' Label texts other than the two listed add no fiscal condition.
        If lblpordonde.Text = "Fiscales" Then
            SqlWhere = SqlWhere & " and gfiscal =1"
        ElseIf lblpordonde.Text = "No fiscales" Then
            SqlWhere = SqlWhere & " and gfiscal =0"
        End If

        If cmbtiposall.Text = "0 - Todos" Or cmbtiposall.Text = "" Then
        Else
            StatusFiltro = Strings.Left(cmbtiposall.Text, 15)
            SqlWhere = SqlWhere & " and gstatus=@gstatus"
        End If

        tl1.Text = ""
        pb1.Value = 0
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            PreparaCosas = False
            Exit Function
        End If

        Dim i As Integer

        MyData = New DataTable
        MyCommand.Connection = CoN
        pb1.Value = 0
        ' Sorting by gstatus first is required. The loop below detects group boundaries only when
        ' the status changes, so unsorted data would split one status into several groups.
        MyCommand.CommandText = "select * from lista_gastos where " & _
        SqlWhere & " order by gstatus asc,gfecha asc"
        ' MyCommand is shared, so stale parameters are removed before binding and removed again
        ' after Fill.
        MyCommand.Parameters.Clear()
        If StatusFiltro <> "" Then MyCommand.Parameters.AddWithValue("@gstatus", StatusFiltro)

        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            DBPrepara.Rows.Clear()
            ' The progress bar maximum is the row count. The loop sets Value up to Count - 1.
            pb1.Maximum = MyData.Rows.Count
            Dim SubStatT1 As String = ""
            Dim SubTotalT1 As Double = 0
            Dim TotalT1 As Double = 0
            Dim SubTasaCambio As Double = 0
            Dim Subitemscount As Integer = 0
            Dim IsAnySerchList1 As Boolean = False

            If MyData.Rows.Count > 0 Then

                For i = 0 To MyData.Rows.Count - 1

                    Dim LeStatus As String = MyData.Rows(i).Item("gstatus").ToString
                    Dim LeTotal As Double = MyData.Rows(i).Item("gbtotal").ToString
                    Dim LeTotalD As Double = 0
                    Dim LeMoneda As String = DevMonedaSTR(Val(MyData.Rows(i).Item("gmoneda").ToString))
                    ' The exchange rate is rounded through My_Formati to decTot decimals before it
                    ' is used in sums and conversions.
                    Dim LeTasaCambio As Double = My_Formati(CDbl(MyData.Rows(i).Item("gtasacambio").ToString), decTot, 1)

                    ' The converted total is computed only for rows whose currency differs from
                    ' Mone. Otherwise that column shows a formatted 0.
                    If LeMoneda <> Mone.ToString Then
                        LeTotalD = PriceInDifMoneyDownS(LeTotal, LeTasaCambio)
                    End If

                    ' The first row opens the first status group with a header row.
                    If SubStatT1 = "" And i = 0 Then
                        SubStatT1 = LeStatus
                        DBPrepara.Rows.Add("", "", "", "<Bfont=5>" & SubStatT1, "", "", "", "", "", "")
                    End If
                    '>>>>> Creando una columna SUMA por Tipo que cambia:
                    If SubStatT1 <> LeStatus Then
                        ' The previous group is closed with the average exchange rate of its rows.
                        ' For example, rates 10 and 12 give 11, and the group subtotal is
                        ' converted at that average. Subitemscount is at least 1 here, because
                        ' every group gets a row before its status can change.
                        Dim mitasatotal As Double = SubTasaCambio / Subitemscount
                        Dim mitasatotal1 As Double = PriceInDifMoneyDownS(SubTotalT1, mitasatotal)
                        DBPrepara.Rows.Add("", "", "", "<Bfont=1>Totales " & SubStatT1, "", "", "", My_Formati(SubTotalT1, decTot, 1), My_Formati(mitasatotal1, decTot, 1), My_Formati(mitasatotal, decTot, 1))
                        ' A blank separator row goes in, then the new status header, and the group
                        ' accumulators are reset.
                        DBPrepara.Rows.Add("", "", "", "", "", "", "", "", "", "")
                        SubStatT1 = LeStatus
                        DBPrepara.Rows.Add("", "", "", "<Bfont=5>" & SubStatT1, "", "", "", "", "", "")
                        TotalT1 = TotalT1 + SubTotalT1
                        SubTotalT1 = 0
                        SubTasaCambio = 0
                        Subitemscount = 0
                    End If
                    SubTotalT1 = SubTotalT1 + LeTotal
                    SubTasaCambio = SubTasaCambio + LeTasaCambio
                    Subitemscount = Subitemscount + 1
                    DBPrepara.Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(i).Item("gfecha").ToString), MyData.Rows(i).Item("gprovnombre").ToString, MyData.Rows(i).Item("gprovrif").ToString, MyData.Rows(i).Item("gdescribe").ToString, MyData.Rows(i).Item("gnumerof").ToString, MyData.Rows(i).Item("gncontrol").ToString, MyData.Rows(i).Item("gref").ToString, My_Formati(LeTotal, decTot, 1), My_Formati(LeTotalD, decTot, 1), My_Formati(LeTasaCambio, decTot, 1))

                    ' The last record closes the final group with the same subtotal logic, since
                    ' no later status change will trigger it.
                    If i = (MyData.Rows.Count - 1) Then
                        Dim mitasatotal As Double = SubTasaCambio / Subitemscount
                        Dim mitasatotal1 As Double = PriceInDifMoneyDownS(SubTotalT1, mitasatotal)
                        DBPrepara.Rows.Add("", "", "", "<Bfont=1>Totales " & SubStatT1, "", "", "", My_Formati(SubTotalT1, decTot, 1), My_Formati(mitasatotal1, decTot, 1), My_Formati(mitasatotal, decTot, 1))
                        TotalT1 = TotalT1 + SubTotalT1
                    End If

                    pb1.Value = i
                    IsAnySerchList1 = True
                Next
                'Totales.
                pb1.Value = 0
                ' On success the connection is closed before returning True.
                CN_Close(CoN)
                HistoricoB_Suma()
                PreparaCosas = True
                Exit Function
            End If
            ' With no rows, the connection is closed and the function falls through to return
            ' False.
            CN_Close(CoN)

        Catch ERRSQL3 As Exception
            'Podria haber un error al conectar o Leer la Tabla directa del Servidor:
            CN_Close(CoN)
            ' Any exception, including one from Fill, closes the connection and reports False.
            PreparaCosas = False
        End Try
    End Function

    Private Sub Tlbutton1_Click(sender As Object, e As EventArgs) Handles tlbutton1.Click
        ' Reloading is refused while btnaplica is enabled, meaning an expense is being processed.
        ' Otherwise the list reloads from the two date boxes and the period combo.
        If btnaplica.Enabled Then
            MsgBox("¡Se esta procesando un gasto en este momento!", MsgBoxStyle.Exclamation, "Gastos / Servicios")
            Exit Sub
        End If
        CargarGastos(date1.Text, date2.Text, cmbmoving.Text)
    End Sub

    Private Sub btnrevisar_Click(sender As Object, e As EventArgs) Handles btnrevisar.Click
        ' Export needs rows in Dbcompra. Seguro(15, …) asks for confirmation and sets HrespA, and
        ' only True continues.
        If Dbcompra.Rows.Count = 0 Then Exit Sub
        HrespA = False
        Seguro(15, lblopcione.Text & " " & lblpordonde.Text)
        If HrespA = False Then Exit Sub
        Dim SaveF2 As New SaveFileDialog
        SaveF2.Title = "Exportar Todas las compras"
        SaveF2.Filter = "Archivo de Excel (*.xls) |*.xls| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try
            If SaveF2.ShowDialog = DialogResult.OK Then
                ' The report title is built from the two labels, and fields are separated by tabs
                ' whichever file extension is chosen. Exceptions are caught and ignored, so a
                ' failure there shows no message.
                If ExportarReporteS(Dbcompra, lblopcione.Text & " " & lblpordonde.Text, SaveF2.FileName, "", vbTab, False) = True Then
                    MsgBox("¡Lista de Gastos Exportada satisfactoriamente!", MsgBoxStyle.Information, "Exportar")
                Else
                    MsgBox("¡No se pudo exportar la lista de gastos!", MsgBoxStyle.Exclamation, "Exportar")
                End If
            End If
        Catch ERRSQL As Exception
        End Try
    End Sub
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' Acts as a shortcut that triggers the tlnew button's click.
        tlnew.PerformClick()
    End Sub

End Class
