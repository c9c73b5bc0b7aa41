' Loads expense records from the MySQL view lista_gastos into the Dbcompra grid, filtered by a
' date period, a fiscal flag and a status, and then totals them into the currency labels.
' CargarGastos rebuilds the grid columns, builds the WHERE clause, opens the shared connection,
' fills MyData, adds and colours one row per record, and then calls Historico_Suma. Historico_Suma
' reads cells by fixed column index (16, 24, 33, 34), so it depends on the column order set up in
' CargarGastos. HistoricoB_Suma writes the same labels from the DBPrepara grid instead. The
' remaining members convert codes to and from their display texts, or keep Slrow in step with the
' grid selection.
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient

Partial Public Class gastos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the query and grid fill succeed. A failed connection or any exception
    ''' leaves the default False.
    ''' </summary>
    Private Function CargarGastos(ByVal fecha1 As String, ByVal fecha2 As String, ByVal MyOpcion1 As String) As Boolean
        ' The grid is rebuilt with 41 columns, indexed 0 to 40. The row coloring and
        ' Historico_Suma read cells by these indexes, so inserting or reordering a column shifts
        ' what they read.
        Dbcompra.Columns.Clear()
        Dbcompra.Columns.Add(0, "Referencia")
        Dbcompra.Columns.Add(1, "Fecha")
        Dbcompra.Columns.Add(2, "Docmto. #")
        Dbcompra.Columns.Add(3, "Control #")
        Dbcompra.Columns.Add(4, "ID")
        Dbcompra.Columns.Add(5, "Proveedor")
        Dbcompra.Columns.Add(6, IDpais.ToString)
        Dbcompra.Columns.Add(7, "Vencimiento")
        Dbcompra.Columns.Add(8, "Descripción")
        Dbcompra.Columns.Add(9, "Base Imp. 1")
        Dbcompra.Columns.Add(10, IVApais.ToString)
        Dbcompra.Columns.Add(11, "Base Imp. 2")
        Dbcompra.Columns.Add(12, IVApais.ToString)
        Dbcompra.Columns.Add(13, "Base Imp. 3")
        Dbcompra.Columns.Add(14, IVApais.ToString)
        Dbcompra.Columns.Add(15, DevTaxNameSTR(0))
        Dbcompra.Columns.Add(16, "Total Gasto")
        Dbcompra.Columns.Add(17, "Tipo")
        Dbcompra.Columns.Add(18, "Fiscal")
        Dbcompra.Columns.Add(19, "Usuario")
        Dbcompra.Columns.Add(20, "Equipo")
        Dbcompra.Columns.Add(21, "Fecha Aplica")
        Dbcompra.Columns.Add(22, "Fact. Afec")
        Dbcompra.Columns.Add(23, "Tipo Doc")
        Dbcompra.Columns.Add(24, "Tipo Acc")
        Dbcompra.Columns.Add(25, "Tipo Cuenta")
        Dbcompra.Columns.Add(26, "Base Imp. 4")
        Dbcompra.Columns.Add(27, IVApais.ToString)
        Dbcompra.Columns.Add(28, "Valor Tax 1")
        Dbcompra.Columns.Add(29, "Valor Tax 2")
        Dbcompra.Columns.Add(30, "Valor Tax 3")
        Dbcompra.Columns.Add(31, "Valor Tax 4")
        Dbcompra.Columns.Add(32, "Pagado " & Mone.ToString)
        Dbcompra.Columns.Add(33, "Moneda")
        Dbcompra.Columns.Add(34, "Cambio " & Mone.ToString)
        Dbcompra.Columns.Add(35, "Deducible")
        Dbcompra.Columns.Add(36, "Vinculo Doc")
        Dbcompra.Columns.Add(37, "Deuda define")
        Dbcompra.Columns.Add(38, DevTaxNameSTR(5))
        Dbcompra.Columns.Add(39, Label44.Text)
        Dbcompra.Columns.Add(40, "Total " & Monex1.ToString)
        Dbcompra.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
        Dbcompra.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dbcompra.Columns(26).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(27).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(32).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dbcompra.Columns(34).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(40).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dbcompra.Columns(0).Width = 100
        Dbcompra.Columns(1).Width = 80
        Dbcompra.Columns(2).Width = 80
        Dbcompra.Columns(3).Width = 80
        Dbcompra.Columns(4).Width = 40
        Dbcompra.Columns(5).Width = 200
        Dbcompra.Columns(6).Width = 80
        Dbcompra.Columns(7).Width = 70
        Dbcompra.Columns(8).Width = 200
        ' If EF_fechas returns True for this sample day-first string, the date column shows month
        ' first. Otherwise it shows day first.
        If EF_fechas("28/01/2013") = True Then
            Dbcompra.Columns(1).DefaultCellStyle.Format = "MM/dd/yyyy"
        Else
            Dbcompra.Columns(1).DefaultCellStyle.Format = "dd/MM/yyyy"
        End If
        Dim consulta_sql As String
        Dim fch1 As Date
        Dim fch2 As Date
        ' CDate parses with the current culture and sits outside the Try, so an unparseable fecha1
        ' or fecha2 throws out of this function.
        fch1 = CDate(fecha1)
        fch2 = CDate(fecha2)
        '
        If MyOpcion1 = "MES ACTUAL" Or MyOpcion1 = "MES ANTERIOR" Or MyOpcion1 = "MES" Then
            ' Month options widen the period to whole months. The start is day 01 of fch1's month,
            ' and the end is whatever Fin_del_Mes returns for fch2's date. For example, fch1 in
            ' month 3 gives a start of "01/03/" followed by its year.
            Dim nfecha1 As String = "01/" & Format(fch1.Month, "00") & "/" & fch1.Year
            Dim nfecha2 As String = Fin_del_Mes(Format(fch2.Day, "00") & "/" & Format(fch2.Month, "00") & "/" & fch2.Year)
            consulta_sql = "gfechaa BETWEEN '" & FechaFormatedYMD(nfecha1) & "' and '" & FechaFormatedYMD(nfecha2) & "'"
        ElseIf MyOpcion1 = "AÑO ACTUAL" Or MyOpcion1 = "AÑO ANTERIOR" Then
            ' Year options run from January 1 of fch1's year to the end of month 12 of fch2's
            ' year.
            Dim nfecha1 As String = "01/01/" & fch1.Year
            Dim nfecha2 As String = Fin_del_Mes("01/12/" & fch2.Year)
            consulta_sql = "gfechaa BETWEEN '" & FechaFormatedYMD(nfecha1) & "' and '" & FechaFormatedYMD(nfecha2) & "'"
        ElseIf MyOpcion1 = "POR RANGO" Then
            ' A custom range uses the two input strings as given, without widening them to month
            ' boundaries.
            consulta_sql = "gfechaa BETWEEN '" & FechaFormatedYMD(fecha1) & "' and '" & FechaFormatedYMD(fecha2) & "'"
        Else
            ' Any other option filters a single day, fecha1. A blank period combo is set to "HOY"
            ' so the selector matches that filter.
            If cmbmoving.Text = "" Then cmbmoving.Text = "HOY"
            consulta_sql = "gfechaa='" & FechaFormatedYMD(fecha1) & "'"
        End If
        '
        If lblpordonde.Text = "Fiscales" Then
            consulta_sql = consulta_sql & " and gfiscal =1"
        ElseIf lblpordonde.Text = "No fiscales" Then
            consulta_sql = consulta_sql & " and gfiscal =0"
        End If
        '
        If cmbtiposall.Text = "0 - Todos" Or cmbtiposall.Text = "" Then
        Else
            ' Only the first 15 characters of the status combo are compared against gstatus, after
            ' being escaped for MySQL.
            consulta_sql = consulta_sql & " and gstatus='" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(cmbtiposall.Text, 15)) & "'"
        End If
        '
        tl1.Text = ""
        pb1.Value = 0
        ' On a failed connection the function returns False. The columns have already been
        ' rebuilt, and no totals are recalculated.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Exit Function
        End If
        ' MyCommand, MyAdapter and CoN are shared objects reused by each call. The command is
        ' rebound to the current connection every time.
        MyData = New DataTable
        MyCommand.Connection = CoN
        pb1.Value = 0
        ' The filter applies to gfechaa, but rows are ordered by gfecha, newest first.
        MyCommand.CommandText = "select * from lista_gastos where " & consulta_sql & " order by gfecha Desc;"
        '
        MyAdapter.SelectCommand = MyCommand
        '
        Try
            MyAdapter.Fill(MyData)
            ' Existing rows are cleared only after Fill has returned without an exception.
            Dbcompra.Rows.Clear()
            ' The bar is later set to iLoop, which peaks at Count - 1. It is reset to 0 after the
            ' loop.
            pb1.Maximum = MyData.Rows.Count
            If MyData.Rows.Count > 0 Then
                Dim iLoop As Int32
                For iLoop = 0 To MyData.Rows.Count - 1
                    'La moneda contable corresponde al valor del gasto
                    Dim moneda_compra As String = DevMonedaSTR(Val(MyData.Rows(iLoop)("gmoneda").ToString))
                    ' The string gbtotal is converted implicitly to Double. A non-numeric value
                    ' throws and is handled by the Catch below.
                    Dim totaldefinomoneda As Double = MyData.Rows(iLoop)("gbtotal").ToString
                    Dim tasacambio As String = My_Formati(MyData.Rows(iLoop)("gtasacambio").ToString, decTot, 1)
                    Dim TotalD As Double = 0
                    '
                    If moneda_compra <> Mone.ToString And CDbl(tasacambio) > 0 Then
                        TotalD = PriceInDifMoneyDownS(totaldefinomoneda, CDbl(tasacambio))
                    End If
                    ' The argument order must match the column order. For example, gprovrif goes
                    ' to column 6, gbtotal to column 16, Val(gnota) to column 24, gstatus to
                    ' column 25, the currency name to column 33, the rate to column 34 and TotalD
                    ' to column 40.
                    Dbcompra.Rows.Add(MyData.Rows(iLoop)("gref").ToString, FechaFormatedCustomFromYMD(MyData.Rows(iLoop)("gfecha").ToString), MyData.Rows(iLoop)("gnumerof").ToString, MyData.Rows(iLoop)("gncontrol").ToString, MyData.Rows(iLoop)("gidprov").ToString, MyData.Rows(iLoop)("gprovnombre").ToString, MyData.Rows(iLoop)("gprovrif").ToString, FechaFormatedCustomFromYMD(MyData.Rows(iLoop)("gfechavence").ToString), MyData.Rows(iLoop)("gdescribe").ToString, My_Formati(MyData.Rows(iLoop)("gb1").ToString, decTot, 1), My_Formati(MyData.Rows(iLoop)("gbiva1").ToString, decTot, 1), My_Formati(MyData.Rows(iLoop)("gb2").ToString, decTot, 1), My_Formati(MyData.Rows(iLoop)("gbiva2").ToString, decTot, 1), My_Formati(MyData.Rows(iLoop)("gb3").ToString, decTot, 1), My_Formati(MyData.Rows(iLoop)("gbiva3").ToString, decTot, 1), My_Formati(MyData.Rows(iLoop)("gbex").ToString, decTot, 1), My_Formati(totaldefinomoneda, decTot, 1), MyData.Rows(iLoop)("gtipo").ToString, MyData.Rows(iLoop)("gfiscal").ToString, MyData.Rows(iLoop)("gusuario").ToString, MyData.Rows(iLoop)("gequipo").ToString, FechaFormatedCustomFromYMD(MyData.Rows(iLoop)("gfechaa").ToString), MyData.Rows(iLoop)("gnafect").ToString, MyData.Rows(iLoop)("gintro").ToString, Val(MyData.Rows(iLoop)("gnota").ToString), MyData.Rows(iLoop)("gstatus").ToString, My_Formati(MyData.Rows(iLoop)("gb4").ToString, decTot, 1), My_Formati(MyData.Rows(iLoop)("gbiva4").ToString, decTot, 1), My_Formati(MyData.Rows(iLoop)("gvaliv1").ToString, decTot, 1), My_Formati(MyData.Rows(iLoop)("gvaliv2").ToString, decTot, 1), My_Formati(MyData.Rows(iLoop)("gvaliv3").ToString, decTot, 1), My_Formati(MyData.Rows(iLoop)("gvaliv4").ToString, decTot, 1), My_Formati(MyData.Rows(iLoop)("gpagado").ToString, decTot, 1), moneda_compra, tasacambio, Val(MyData.Rows(iLoop)("g_flete2").ToString), MyData.Rows(iLoop)("gnumerovinculo").ToString, Val(MyData.Rows(iLoop)("gdefine").ToString), My_Formati(MyData.Rows(iLoop)("gpercibido").ToString, decTot, 1), My_Formati(MyData.Rows(iLoop)("gigtf").ToString, decTot, 1), My_Formati(TotalD, decTot, 1))
                    '
                    If Val(Dbcompra.Item(24, Dbcompra.RowCount - 1).Value) = 1 Then
                        ColorearUnaLinea(Dbcompra, Dbcompra.RowCount - 1, Color.LightCoral) 'Borrados
                    ElseIf Val(Dbcompra.Item(24, Dbcompra.RowCount - 1).Value) = 2 Then
                        ColorearUnaLinea(Dbcompra, Dbcompra.RowCount - 1, Color.LightBlue) ' Notas de Credito al Proveedor
                    Else
                        ColorearUnaLinea(Dbcompra, Dbcompra.RowCount - 1, Color.WhiteSmoke)
                    End If
                    pb1.Value = iLoop
                Next
                pb1.Value = 0
            End If
            ' On success the connection is closed before totalling, so Historico_Suma works only
            ' from grid cells.
            CN_Close(CoN)
            Historico_Suma()
            CargarGastos = True
        Catch ex As Exception
            CN_Close(CoN)
            pb1.Value = 0
            ' "Unknown column" is 14 characters, followed by a space. Mid from position 16
            ' therefore keeps only the column name and the rest of the message for the title. This
            ' path skips totalling.
            If Microsoft.VisualBasic.Left(ex.Message, 14) = "Unknown column" Then
                MsgBox("¡Existe un problema con la estructura de tabla Reportes, Se intentara realizar un soporte de Reparación!", MsgBoxStyle.Exclamation, "Error en Tabla (" & Mid(ex.Message, 16) & ")")
                Exit Function
            End If
            CN_Close(CoN)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            ' For other errors the totals are recalculated from whatever rows the grid still
            ' holds, and the function returns False.
            Historico_Suma()
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Maps a display text to a characteristic code: "Documento Manual" gives 2 and "Maquina
    ''' Fiscal" gives 1. Any other text, including empty, gives 0.
    ''' </summary>
    Public Function DevolverCaracteristicasINT(ByVal alol As String) As Int16
        If alol = "Documento Manual" Then
            DevolverCaracteristicasINT = 2
        ElseIf alol = "Maquina Fiscal" Then
            DevolverCaracteristicasINT = 1
        Else
            DevolverCaracteristicasINT = 0
        End If
    End Function

    ''' <summary>
    ''' The inverse of DevolverCaracteristicasINT. Codes other than 1 and 2 become "Forma Libre", so
    ''' unknown texts round-trip as "Forma Libre".
    ''' </summary>
    Public Function DevolverCaracteristicasSTR(ByVal alol As Int16) As String
        If alol = 1 Then
            DevolverCaracteristicasSTR = "Maquina Fiscal"
        ElseIf alol = 2 Then
            DevolverCaracteristicasSTR = "Documento Manual"
        Else
            DevolverCaracteristicasSTR = "Forma Libre"
        End If
    End Function

    ''' <summary>
    ''' Only the exact text "Contado" gives 0. Every other text, including empty, gives 1.
    ''' </summary>
    Public Function LoDevConditionINT(ByVal alu1 As String) As Int32
        If alu1 = "Contado" Then
            LoDevConditionINT = 0
        Else
            LoDevConditionINT = 1
        End If
    End Function

    ''' <summary>
    ''' Code 0 gives "Contado", and any other number gives "Crédito".
    ''' </summary>
    Public Function LoDevConditionSTR(ByVal alu1 As Int32) As String
        If alu1 = 0 Then
            LoDevConditionSTR = "Contado"
        Else
            LoDevConditionSTR = "Crédito"
        End If
    End Function
    ''' <summary>
    ''' Sirve para Sumar los Totales de la Columna del Historico
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Historico_Suma()
        Dim i As Int16
        Dim cont1 As Integer = 0
        Dim totalacumuladomone1 As Double
        Dim totalacumuladomone2 As Double
        Dim totalacumuladomone2b As Double
        ' Rows whose column 24 equals 1 are left out of both totals and the row count. Non-numeric
        ' totals count as 0 but still add to cont1.
        For i = 0 To Dbcompra.Rows.Count - 1
            Dim suma1 As Double = 0
            Dim totalmone2 As Double = 0

            If IsNumeric(Dbcompra.Item(16, i).Value) = True Then suma1 = Dbcompra.Item(16, i).Value
            If Val(Dbcompra.Item(24, i).Value) = 1 Then
            Else
                totalacumuladomone1 = totalacumuladomone1 + suma1
                cont1 = cont1 + 1
                'Evaluando si hay diferencia en las Monedas

                Dim iplotmone As String = Dbcompra.Item(33, i).Value
                ' The rate comes from column 34. It is added to the rate sum for every counted
                ' row, including rows already in Mone.
                Dim tasapaymone As Double = My_Formati(Dbcompra.Item(34, i).Value, decTot, 1)
                ' Only rows whose currency text in column 33 differs from Mone add a converted
                ' amount to the second total.
                If iplotmone <> Mone.ToString Then totalmone2 = PriceInDifMoneyDownS(suma1, tasapaymone)
                totalacumuladomone2 = totalacumuladomone2 + totalmone2
                totalacumuladomone2b = totalacumuladomone2b + tasapaymone
            End If
        Next
        LblTotalMoneda1.Text = My_Formati(totalacumuladomone1, decTot, 1)
        LblTotalMoneda2.Text = My_Formati(totalacumuladomone2, decTot, 1)
        ' The Tag holds the average rate over the counted rows. For example, rates 10 and 20 give
        ' 15. When cont1 is 0 the Tag holds 0, which avoids dividing by zero.
        LblTotalMoneda2.Tag = My_Formati(If(cont1 > 0, totalacumuladomone2b / cont1, 0), decTot, 1)
        '
        lblitemsall.Text = Dbcompra.RowCount
    End Sub

    ''' <summary>
    ''' Fills the same labels from the DBPrepara grid. Only rows with a non-empty column 0 are
    ''' counted. Columns 7 and 8 are summed directly, and column 9 is averaged over the counted
    ''' rows.
    ''' </summary>
    Private Sub HistoricoB_Suma()
        Dim i As Int16
        Dim cont1 As Integer = 0
        Dim totalacumuladomone1 As Double
        Dim totalacumuladomone2 As Double
        Dim totalacumuladomone2b As Double
        For i = 0 To DBPrepara.Rows.Count - 1
            If DBPrepara.Item(0, i).Value <> "" Then
                cont1 = cont1 + 1
                ' Non-numeric cells are skipped, but their row still counts toward cont1 and the
                ' average.
                If IsNumeric(DBPrepara.Item(7, i).Value) = True Then totalacumuladomone1 = totalacumuladomone1 + CDbl(DBPrepara.Item(7, i).Value)
                If IsNumeric(DBPrepara.Item(8, i).Value) = True Then totalacumuladomone2 = totalacumuladomone2 + CDbl(DBPrepara.Item(8, i).Value)
                If IsNumeric(DBPrepara.Item(9, i).Value) = True Then totalacumuladomone2b = totalacumuladomone2b + CDbl(DBPrepara.Item(9, i).Value)
            End If
        Next
        LblTotalMoneda1.Text = My_Formati(totalacumuladomone1, decTot, 1)
        LblTotalMoneda2.Text = My_Formati(totalacumuladomone2, decTot, 1)
        LblTotalMoneda2.Tag = My_Formati(If(cont1 > 0, totalacumuladomone2b / cont1, 0), decTot, 1)
        lblitemsall.Text = cont1
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' When CheckBox1 is checked, the supplier dialog opens with lblaccion set to 4. If showing
        ' it throws, the form is closed, disposed and shown once more.
        If CheckBox1.CheckState = CheckState.Checked Then
            Try
                txtdateemite.Focus()
                proveedor.lblaccion.Text = 4
                proveedor.ShowDialog()
            Catch ex As Exception
                proveedor.Close()
                proveedor.Dispose()
                txtdateemite.Focus()
                proveedor.lblaccion.Text = 4
                proveedor.ShowDialog()
            End Try
        Else
            If Lastprov.ToString <> "" Then
                Try
                    ' Lastprov holds fields separated by "ƒ": name, tax id and then id. With fewer
                    ' than three fields the index error is swallowed, and nothing is filled.
                    Dim myprovlas() As String = Split(Lastprov.ToString, "ƒ")
                    Dim txt_pre1 As Int16 = MsgBox("¿Desea Utilizar el Ultimo Proveedor Utilizado?" & vbNewLine & myprovlas(0), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Ultimo Proveedor Utilizado")
                    If txt_pre1 = vbYes Then
                        ' Val turns a non-numeric id into 0.
                        txtidprov.Text = Val(myprovlas(2))
                        txtprov.Text = myprovlas(0)
                        txtrifprov.Text = myprovlas(1)
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
    Private Sub dbcompra_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dbcompra.CellEnter
        ' Slrow keeps the grid's current row index for other handlers to use.
        Slrow = Dbcompra.CurrentRow.Index
    End Sub
    Private Sub dbcompra_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dbcompra.Click
        ' This guard avoids reading CurrentRow when the grid has no rows.
        If Dbcompra.Rows.Count = 0 Then Exit Sub
        Slrow = Dbcompra.CurrentRow.Index
    End Sub
    Private Sub dbcompra_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dbcompra.DoubleClick
        If Dbcompra.Rows.Count = 0 Then Exit Sub
        ' A double-click runs laccion1, but only when the grid holds rows.
        Call laccion1()
    End Sub
End Class
