' Builds the customer accounts-receivable grid from the deudacustomerlist source, converts amounts
' into the chosen currency, and derives summaries from whatever rows the grid holds.
' CuentasxCobrar_Clientes builds the columns and a WHERE clause from CmbMoving and lblcriterio,
' then fills Db1. SumarClientesCtasporCobrar then fills in customer names, colours overdue rows
' and writes the totals. For the group filter, BuscarTodosClientesEnGrupo stores a pipe-separated
' id list in LblDetallado.Text, and BuscarClienteEnGrupoAqui reads that label once per row, so the
' list must be loaded before the rows are filtered. PreparaCategorizacionCustomers reads the
' finished Db1 and writes a month-grouped report into DbTemp. The shared CoN, MyCommand, MyAdapter
' and MyData are reused by every query.
Imports System.ComponentModel

Partial Public Class Cuenta
    Inherits System.Windows.Forms.Form

    Private Sub CuentasxCobrar_Clientes(ByVal fecha1 As String, ByVal fecha2 As String, ByVal Nmoneda As String)

        ' Column positions are a contract: SumarClientesCtasporCobrar reads columns 1, 2, 6, 7, 8,
        ' 11 and 14, and PreparaCategorizacionCustomers reads columns 0, 1, 3, 4, 8, 10 and 14.
        ' Reordering these columns breaks both methods.
        Db1.Columns.Clear()

        Db1.Columns.Add(0, "Fecha")
        Db1.Columns.Add(1, "Cliente")
        Db1.Columns.Add(2, IDpais.ToString)
        Db1.Columns.Add(3, "Tipo Documento")
        Db1.Columns.Add(4, "Nro. Documento")
        Db1.Columns.Add(5, "Fecha Vence")
        Db1.Columns.Add(6, "Total Documento " & Nmoneda)
        Db1.Columns.Add(7, "Total Pagado " & Nmoneda)

        Db1.Columns.Add(8, "Total Saldo Actual " & Nmoneda)
        Db1.Columns.Add(9, "Pedido Interno")
        Db1.Columns.Add(10, "Vendedor")
        Db1.Columns.Add(11, "Caducidad")
        Db1.Columns.Add(12, "Identifica")
        Db1.Columns.Add(13, "Detalles")
        Db1.Columns.Add(14, "ID")
        Db1.Columns.Add(15, "Tasa Cambio " & Mone.ToString)
        Db1.Columns.Add(16, "Moneda Doc")
        Db1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db1.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db1.Columns(1).Width = 250
        ' EF_fechas is probed with a fixed date string. When it returns True, the date column is
        ' shown month first; otherwise it is shown day first.
        If EF_fechas("28/01/2013") Then
            Db1.Columns(0).DefaultCellStyle.Format = "MM/dd/yyyy"
        Else
            Db1.Columns(0).DefaultCellStyle.Format = "dd/MM/yyyy"
        End If
        SumarClientesCtasporCobrar()
        ' Nfecha names the column the date range filters on. NVence selects a filter applied per
        ' row after the query: 0 means none, 1 keeps only overdue rows, 2 keeps only rows not yet
        ' due, and 3 keeps only customers in the group.
        Dim Nfecha As String = "lfecha"
        Dim NVence As Int16 = 0
        Dim condic_adicional As String = ""
        If lblcriterio.Text <> "No filtrar" Then
            Select Case (lblcriterio.Text)
                Case "Documentos Vencidos"
                    NVence = 1
                Case "Documentos Vigentes"
                    NVence = 2
                Case "Fecha Vencimiento"
                    Nfecha = "lfechavence"
                Case "Por Cliente"
                    condic_adicional = "lidcliente=" & nidProveeOrCustomer
                Case "Por Vendedor"
                    condic_adicional = "lidvendedor=" & nidProveeOrCustomer

                Case "Por Grupo"
                    NVence = 3
                    ' BuscarTodosClientesEnGrupo opens and closes its own connection, so it must
                    ' run before ConectaLe below. It leaves the list as "id|id|" in
                    ' LblDetallado.Text.
                    LblDetallado.Text = BuscarTodosClientesEnGrupo(nidProveeOrCustomer)
            End Select
        End If
        If (ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False) Then
            Exit Sub
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim consulta As String = ""
        Dim fecha_desde As Date = CDate(fecha1)
        Dim fecha_hasta As Date = CDate(fecha2)
        ' For any month option, the range runs from day 01 of fecha1's month to Fin_del_Mes of
        ' fecha2's date. For the year options, it runs from 01/01 of fecha1's year to the end of
        ' December of fecha2's year. Any other CmbMoving text leaves consulta empty, so no date
        ' restriction is applied.
        Select Case (CmbMoving.Text)
            Case "MES ACTUAL", "MES ANTERIOR", "MES"
                Dim x1 As String = "01/" & Format(fecha_desde.Month, "00") & "/" & fecha_desde.Year
                Dim X2 As String = Fin_del_Mes(Format(fecha_hasta.Day, "00") & "/" & Format(fecha_hasta.Month, "00") & "/" & fecha_hasta.Year)
                consulta = " where " & Nfecha & " BETWEEN '" & FechaFormatedYMD(x1) & "' and '" & FechaFormatedYMD(X2) & "'"

            Case "AÑO ACTUAL", "AÑO ANTERIOR"
                Dim x1 As String = "01/01/" & fecha_desde.Year
                Dim X2 As String = Fin_del_Mes("01/12/" & fecha_hasta.Year)
                consulta = " where " & Nfecha & " BETWEEN '" & FechaFormatedYMD(x1) & "' and '" & FechaFormatedYMD(X2) & "'"

            Case "POR RANGO"
                consulta = " where " & Nfecha & " BETWEEN '" & FechaFormatedYMD(fecha1) & "' and '" & FechaFormatedYMD(fecha2) & "'"
            Case "HOY"
                consulta = " where " & Nfecha & "='" & FechaFormatedYMD(fecha1) & "'"

        End Select
        ' With "Por Grupo", condic_adicional stays empty here, because group membership is checked
        ' per row instead.
        If nidProveeOrCustomer > 0 And condic_adicional <> "" Then
            If consulta = "" Then
                consulta = " where " & condic_adicional
            Else
                consulta = consulta & " And " & condic_adicional
            End If
        End If
        ' condic_adicional is reused for the mandatory condition: the document is still unpaid
        ' after rounding both amounts to two decimals, and lidtipodeuda is 0. Because this text
        ' ends with ORDER BY, it must be the last piece appended.
        condic_adicional = "ROUND(ltotalpagado,2) < ROUND(ltotaldeuda,2) And lidtipodeuda = 0 order by lfecha Desc"
        If consulta = "" And condic_adicional <> "" Then
            consulta = " where " & condic_adicional
        Else
            consulta = consulta & " And " & condic_adicional
        End If

        Dim consculta As String = "Select * from deudacustomerlist" & consulta
        Try
            MyCommand.CommandText = consculta
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            ' The old rows are cleared only after Fill succeeds. If the query throws, the grid
            ' keeps its previous rows.
            Db1.Rows.Clear()
            If MyData.Rows.Count > 0 Then
                Dim i As Integer
                For i = 0 To MyData.Rows.Count - 1
                    Dim Nestatu As String = "A Tiempo"
                    Dim miFetchaStr As String = FechaFormatedCustomFromYMD(MyData.Rows(i).Item("lfecha").ToString)
                    Dim mifechavenceSTR As String = FechaFormatedCustomFromYMD(MyData.Rows(i).Item("lfechavence").ToString)
                    ' When the due date is not a valid date, the document date stands in for it.
                    ' That document then counts as overdue once the cash date passes the document
                    ' date.
                    If Not IsDate(mifechavenceSTR) Then
                        mifechavenceSTR = miFetchaStr
                    End If
                    Dim miFetcha As Date = FechaFormatedFixStrToDate(eformatTime(miFetchaStr))
                    Dim mifechavence As Date = FechaFormatedFixStrToDate(eformatTime(mifechavenceSTR))
                    ' Overdue status compares against the date in Main's LblFecaja, not the system
                    ' clock. Because the test is strictly greater, a document is still "A Tiempo"
                    ' on its due date itself.
                    If eformatTime(My.Forms.Main.LblFecaja.Text) > mifechavence Then
                        Nestatu = "Vencida"
                    End If
                    Dim mindoc As Integer = Val(MyData.Rows(i).Item("lpedidodoc").ToString)
                    If Not IsNumeric(mindoc) Then mindoc = 0

                    Dim vafiche As Boolean = True

                    ' Amounts are first scaled up by the current collection rate of the document's
                    ' currency. If the report currency differs from Mone, they are then scaled
                    ' down: by the document's stored ltasacambio when its currency code is 0,
                    ' otherwise by the current rate of Nmoneda.
                    Dim midouda As Double = CDbl(MyData.Rows(i).Item("ltotaldeuda").ToString)
                    Dim miabonado As Double = CDbl(MyData.Rows(i).Item("ltotalpagado").ToString)

                    Dim midmoden As Byte = Val(MyData.Rows(i).Item("lmonedeuda").ToString)
                    Dim midccambio As Double = CDbl(MyData.Rows(i).Item("ltasacambio").ToString)

                    Dim midccambio2 As Double = DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(midmoden))

                    midouda = PriceInDifMoneyUPS(midouda, midccambio2)
                    miabonado = PriceInDifMoneyUPS(miabonado, midccambio2)

                    If Nmoneda <> Mone.ToString Then
                        If midmoden = 0 Then
                            midccambio2 = midccambio
                        Else
                            midccambio2 = DevMonedaValorcambioDeCobroDBL(Nmoneda)
                        End If
                        midouda = PriceInDifMoneyDownS(midouda, midccambio2)
                        miabonado = PriceInDifMoneyDownS(miabonado, midccambio2)

                    End If

                    ' The balance is taken after conversion, so it is in the report currency, like
                    ' the two amounts it comes from.
                    Dim msaldo As Double = midouda - miabonado
                    Dim mcustomerid As Integer
                    ' Rows failing the NVence filter are skipped here, which means they also stay
                    ' out of every total computed later.
                    If NVence > 0 Then
                        If NVence = 1 Then
                            vafiche = False
                            If Nestatu = "Vencida" Then vafiche = True

                        ElseIf NVence = 2 Then
                            If Nestatu = "Vencida" Then vafiche = False
                        ElseIf NVence = 3 Then
                            mcustomerid = Val(MyData.Rows(i).Item("lidcliente").ToString)
                            If Not BuscarClienteEnGrupoAqui(mcustomerid) Then vafiche = False
                        End If
                    End If

                    If vafiche Then
                        ' Columns 1 and 2 get placeholder text that SumarClientesCtasporCobrar
                        ' replaces using the id in column 14. Columns 6 to 8 hold formatted text,
                        ' not numbers. Column 15 shows the stored rate, not the rate used for
                        ' conversion.
                        Db1.Rows.Add(
                                     CDate(FechaFormatedCustomFromYMD(miFetcha)),
                                     "ClienteVacio",
                                     "ClienteRifVacio",
                                     DevTipoDocsOficialSTR(Val(MyData.Rows(i).Item("ltipodoc").ToString)),
                                     MyData.Rows(i).Item("ldocnumber").ToString,
                                     FechaFormatedCustomFromYMD(MyData.Rows(i).Item("lfechavence").ToString),
                                     My_Formati(midouda, decTot, 1),
                                     My_Formati(miabonado, decTot, 1),
                                     My_Formati(msaldo, decTot, 1),
                                     mindoc,
                                     Val(MyData.Rows(i).Item("lidvendedor").ToString),
                                     Nestatu,
                                     Val(MyData.Rows(i).Item("lyo").ToString),
                                     MyData.Rows(i).Item("lobservaciones").ToString,
                                     Val(MyData.Rows(i).Item("lidcliente").ToString), My_Formati(midccambio, decTot, 1), DevMonedaSTR(midmoden))
                    End If


                Next
            End If
            CN_Close(CoN)

            ' Customer names and totals are filled only after the connection is closed.
            SumarClientesCtasporCobrar()
        Catch ex As Exception
            CN_Close(CoN)
            ' On error, only a message box is shown, and the grid keeps its previous rows.
            MsgBox(ex.Message)

        End Try


    End Sub

    ''' <summary>
    ''' Returns the ids of customers whose cigrupo equals bfind, as "id|id|" with a trailing pipe.
    ''' It returns an empty string for a zero group, on connection failure, on error, or when no
    ''' customer matches. The caller stores the result in LblDetallado, which this method clears
    ''' first.
    ''' </summary>
    Private Function BuscarTodosClientesEnGrupo(ByVal bfind As Integer) As String
        If (ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False) Then
            Return ""
        End If
        ' The connection is opened before bfind is checked, so it must be closed on this early
        ' return.
        If bfind = 0 Then CN_Close(CoN) : Return ""
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select cid FROM clientes where cigrupo=" & bfind & ";"
        LblDetallado.Text = ""

        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim agrupar As String = ""
            If MyData.Rows.Count > 0 Then
                Dim i As Integer
                For i = 0 To MyData.Rows.Count - 1
                    ' Val normalises each id, so "0012" is stored as 12.
                    agrupar = agrupar & Val(MyData.Rows(i).Item("cid").ToString) & "|"

                Next
            End If
            CN_Close(CoN)

            Return agrupar


        Catch ex As Exception
            CN_Close(CoN)

            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Linear search of the id list in LblDetallado.Text. For id 0, Exit Function returns the
    ''' default False. Example: with "4|9|", Split gives "4", "9" and ""; the empty piece is
    ''' skipped, 9 matches at index 1, and the result is True.
    ''' </summary>
    Private Function BuscarClienteEnGrupoAqui(ByVal bfind As Integer) As Boolean
        If bfind = 0 Then Exit Function
        If LblDetallado.Text = "" Then Return False
        Dim arre() As String = Split(LblDetallado.Text, "|")
        Dim i As Integer
        Dim yx As Boolean = False
        For i = 0 To UBound(arre)
            If arre(i) <> "" Then
                If bfind = Val(arre(i)) Then
                    yx = True
                    Exit For
                End If
            End If
        Next
        If yx Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Works on whatever rows Db1 holds, so the first call in CuentasxCobrar_Clientes only resets
    ''' the labels. Cells that are not numeric are left out of the sums rather than raising an
    ''' error.
    ''' </summary>
    Private Sub SumarClientesCtasporCobrar()

        Dim midouda As Double
        Dim miabonado As Double
        Dim msaldo As Double
        Dim i As Integer

        Dim midocsvencidos As Integer
        For i = 0 To Db1.Rows.Count - 1
            If Db1.Item(11, i).Value = "Vencida" Then
                midocsvencidos = midocsvencidos + 1
                ColorearUnaLinea(Db1, i, Color.LightPink)
            End If
            If IsNumeric(Db1.Item(6, i).Value) Then midouda = midouda + CDbl(Db1.Item(6, i).Value)
            If IsNumeric(Db1.Item(7, i).Value) Then miabonado = miabonado + CDbl(Db1.Item(7, i).Value)
            If IsNumeric(Db1.Item(8, i).Value) Then msaldo = msaldo + CDbl(Db1.Item(8, i).Value)
            ' Makes one customer lookup for every row that has a positive id, each time this
            ' method runs.
            If Val(Db1.Item(14, i).Value) > 0 Then
                Dim xc As String = ObtenerDatosdeClientes(Val(Db1.Item(14, i).Value), 0)
                If xc <> "" Then
                    ' Fields 1 and 2 of the pipe-separated result go into the name column and the
                    ' IDpais column; field 0 is not used here.
                    Dim xcs() As String = Split(xc, "|")
                    Db1.Item(1, i).Value = xcs(1)
                    Db1.Item(2, i).Value = xcs(2)

                End If


            End If
        Next
        Label2.Text = "Total Pagado " & Lblmoneda.Text
        LblMainTot.Text = "Total Deuda Actual " & Lblmoneda.Text
        LblNroDocs.Text = "Documentos Totales " & Db1.RowCount
        LblNroDocsVenc.Text = "Documentos Vencidos " & midocsvencidos
        lbltsubtotal.Text = My_Formati(midouda, decTot, 1)
        lbltpagado.Text = My_Formati(miabonado, decTot, 1)
        lbltotalfull.Text = My_Formati(msaldo, decTot, 1)
        ' Shows the totals in the other currency. If the grid is in Monex1, amounts are scaled up
        ' by Monex1's rate and labelled Mone; otherwise they are scaled down and labelled Monex1.
        ' Any exception leaves these labels unchanged.
        Try
            Dim Mtotal119 As Double = midouda
            Dim Mpagado219 As Double = miabonado
            Dim NMone As String = Mone.ToString
            Dim dvalue As Double = DevMonedaValorcambioDeCobroDBL(Monex1.ToString)
            If Lblmoneda.Text = Monex1.ToString Then
                Mtotal119 = PriceInDifMoneyUPS(Mtotal119, dvalue)
                Mpagado219 = PriceInDifMoneyUPS(Mpagado219, dvalue)
                NMone = Mone.ToString
            Else
                Mtotal119 = PriceInDifMoneyDownS(Mtotal119, dvalue)
                Mpagado219 = PriceInDifMoneyDownS(Mpagado219, dvalue)
                NMone = Monex1.ToString
            End If
            lbldocstotalClon.Text = NMone & " " & My_Formati(Mtotal119, decTot, 1)
            lblpagadoinfClon.Text = NMone & " " & My_Formati(Mpagado219, decTot, 1)
            lblsaldoinfClon.Text = NMone & " " & My_Formati(Mtotal119 - Mpagado219, decTot, 1)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Expects a grid layout where columns 3, 4 and 5 hold numbers. It uses CDbl without a check,
    ''' outside the Try, so a non-numeric cell raises an error. The paid label shows column 4 plus
    ''' column 5, and the full total adds all three columns.
    ''' </summary>
    Private Sub SumarClientesCtasporPagar()
        Dim midouda As Double
        Dim miabonado As Double
        Dim msaldo As Double
        Dim i As Integer
        For i = 0 To Db1.Rows.Count - 1
            midouda = midouda + CDbl(Db1.Item(3, i).Value)
            miabonado = miabonado + CDbl(Db1.Item(4, i).Value)
            msaldo = msaldo + CDbl(Db1.Item(5, i).Value)
        Next
        Label3.Text = "Saldo a Favor (" & Mone.ToString & ") " & Lblmoneda.Text
        Label2.Text = "Saldo a Favor (Otras Monedas) " & Lblmoneda.Text

        LblMainTot.Text = "Total Suma Saldos " & Lblmoneda.Text
        LblNroDocs.Text = "Cuentas encontradas " & Db1.RowCount
        LblNroDocsVenc.Text = ""
        lbltsubtotal.Text = My_Formati(midouda, decTot, 1)
        lbltpagado.Text = My_Formati(miabonado + msaldo, decTot, 1)
        lbltotalfull.Text = My_Formati(midouda + miabonado + msaldo, decTot, 1)
        Try
            Dim Mtotal119 As Double = midouda
            Dim Mpagado219 As Double = miabonado + msaldo
            Dim NMone As String = Mone.ToString
            Dim dvalue As Double = DevMonedaValorcambioDeCobroDBL(Monex1.ToString)
            If Lblmoneda.Text = Monex1.ToString Then
                Mtotal119 = PriceInDifMoneyUPS(Mtotal119, dvalue)
                Mpagado219 = PriceInDifMoneyUPS(Mpagado219, dvalue)
                NMone = Mone.ToString
            Else
                Mtotal119 = PriceInDifMoneyDownS(Mtotal119, dvalue)
                Mpagado219 = PriceInDifMoneyDownS(Mpagado219, dvalue)
                NMone = Monex1.ToString
            End If
            lbldocstotalClon.Text = NMone & " " & My_Formati(Mtotal119, decTot, 1)
            lblpagadoinfClon.Text = NMone & " " & My_Formati(Mpagado219, decTot, 1)
            lblsaldoinfClon.Text = NMone & " " & My_Formati(Mtotal119 + Mpagado219, decTot, 1)
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Turns the sorted receivables into report rows in DbTemp. The first cell marks each row's
    ''' kind: "*" is a month header, "=" a month total, "/" the grand total, and "!1" to "!4" the
    ''' classification summary. Returns False only when Db1 is empty.
    ''' </summary>
    Private Function PreparaCategorizacionCustomers() As Boolean
        If Db1.RowCount = 0 Then Return False
        ' Sorting by date makes each month one contiguous block. Without it, the same month would
        ' reopen and be totalled more than once, since the query returns rows newest first.
        Db1.Sort(Db1.Columns(0), ListSortDirection.Ascending)
        DbTemp.Columns.Clear()
        DbTemp.Columns.Add(0, "Fecha")
        DbTemp.Columns.Add(1, "Cliente")
        DbTemp.Columns.Add(2, "Tipo Doc.")
        DbTemp.Columns.Add(3, "Nro. Documento")
        DbTemp.Columns.Add(4, "Vendedor")
        DbTemp.Columns.Add(5, "Categoría")
        DbTemp.Columns.Add(6, "Total Deuda " & Lblmoneda.Text)
        Dim i As Integer
        Dim vieneclase As String
        Dim categ As String = ""
        Dim t1 As Date
        Dim stmes As String
        Dim midatasub As Double
        Dim midatareal As Double

        Dim subtiposA As Double
        Dim subtiposB As Double
        Dim subtiposC As Double
        Dim subtiposD As Double

        For i = 0 To Db1.Rows.Count - 1
            ' Relies on column 0 holding a Date value, as CuentasxCobrar_Clientes adds it with
            ' CDate.
            t1 = Db1.Item(0, i).Value

            ' The grouping key includes the year, so the same month in two different years forms
            ' separate blocks.
            stmes = Dev_Mes(t1.Month) & " " & t1.Year
            ' Any classification other than "Tipo A", "Tipo B" or "Tipo C" is counted in the
            ' unclassified total, subtiposD.
            vieneclase = ClasificaCustomerSTR(Val(Db1.Item(14, i).Value))
            Dim midat As Double = Db1.Item(8, i).Value
            Dim b1 As Boolean = False


            Dim secambiodeperiodo As Boolean = False


            ' The first row only opens a header. Each month change writes the previous month's
            ' total before the new header. For rows Jan, Jan, Feb this gives: header Jan, row,
            ' row, total Jan, header Feb, row, total Feb.
            If categ = "" Then
                categ = stmes
                b1 = True
            End If
            Dim sigmes As Boolean = False
            If categ = stmes Then sigmes = True Else sigmes = False
            If sigmes = False Then
                categ = stmes
                secambiodeperiodo = True
                b1 = True
            End If
            'si cambio de mes colocamos un fin de linea
            If secambiodeperiodo Then
                DbTemp.Rows.Add("=", "", "", "", "", "Total Mes " & Lblmoneda.Text, My_Formati(midatasub, decTot, 1))
                midatasub = 0
            End If
            'cuando inicia una rama colocamos el nombre de dicha rama
            If b1 Then
                DbTemp.Rows.Add("*", categ)
            End If


            midatasub = midatasub + midat
            midatareal = midatareal + midat

            If vieneclase = "Tipo A" Then
                subtiposA = subtiposA + midat
            ElseIf vieneclase = "Tipo B" Then
                subtiposB = subtiposB + midat
            ElseIf vieneclase = "Tipo C" Then
                subtiposC = subtiposC + midat
            Else
                subtiposD = subtiposD + midat
            End If

            DbTemp.Rows.Add(Db1.Item(0, i).Value, Db1.Item(1, i).Value, Db1.Item(3, i).Value, Db1.Item(4, i).Value, RellenarVendedorSTR(Val(Db1.Item(10, i).Value)), vieneclase, Db1.Item(8, i).Value)
            ' The last row closes the final month, so each month gets exactly one total row.
            If i = Db1.Rows.Count - 1 Then

                DbTemp.Rows.Add("=", "", "", "", "", "Total Mes " & Lblmoneda.Text, My_Formati(midatasub, decTot, 1))
                midatasub = 0

            End If

        Next
        'agregamos un total
        DbTemp.Rows.Add("/", "", "", "", "", "Total deuda " & Lblmoneda.Text, My_Formati(midatareal, decTot, 1))
        'agregamos otra linea
        DbTemp.Rows.Add("!1", "Total Deuda por Clasificación de Clientes")

        'agregamos otra linea
        DbTemp.Rows.Add("!2", "Total Tipo A " & Lblmoneda.Text, "Total Tipo B " & Lblmoneda.Text, "Total Tipo C " & Lblmoneda.Text, "Total Sin Clasificar " & Lblmoneda.Text)
        'agregamos otra linea
        DbTemp.Rows.Add("!3", My_Formati(subtiposA, decTot, 1), My_Formati(subtiposB, decTot, 1), My_Formati(subtiposC, decTot, 1), My_Formati(subtiposD, decTot, 1))
        ' This sum leaves out the unclassified total. Example: with A=100, B=50, C=0 and
        ' unclassified 30, "!4" shows 150 while the "/" row shows 180.
        DbTemp.Rows.Add("!4", "Total Clasificaciones A,B,C", My_Formati(subtiposA + subtiposB + subtiposC, decTot, 1))
        ' Maximototal holds the index of the last report row.
        Maximototal = DbTemp.RowCount - 1

        If Maximototal > 0 Then
            Return True
        Else
            Return False
        End If


    End Function

End Class
