' Loads, totals, acts on and prints the open supplier balances shown in the Db1 grid.
' CuentasxPagar_Proveedores rebuilds the eighteen grid columns and builds a WHERE clause from
' lblcriterio and CmbMoving. It queries debt rows joined to their suppliers, converts amounts into
' the requested currency and marks overdue rows, then calls SumarProveedoresCtasporPagar_new to
' refresh the totals labels. Click and key handlers store the selected row in Slrow, which
' Laccion1 reads to link a document or open the supplier or customer form. Imprimirtodos and
' ImprimirAqui hand the grid to printing, and CorregirProveedor moves expense or purchase rows to
' another supplier id.
Imports System.Drawing.Printing
Partial Public Class Cuenta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes every totals label from what is currently in Db1, so it must run after rows are
    ''' added or removed. It counts rows whose column 11 reads "Vencida" and tints them pink. It
    ''' also sums columns 6, 7 and 8 (document total, paid, balance), and cells that are not numeric
    ''' add nothing.
    ''' </summary>
    Private Sub SumarProveedoresCtasporPagar_new()
        Dim miTotGastos0 As Double
        Dim miTotGastosCancel As Double
        Dim miTotGastosCC As Double
        Dim CountVenc As Int32

        For i = 0 To Db1.Rows.Count - 1
            If Db1.Item(11, i).Value = "Vencida" Then
                CountVenc += 1
                ColorearUnaLinea(Db1, i, Color.LightPink)
            End If
            If IsNumeric(Db1.Item(6, i).Value) Then miTotGastos0 += Db1.Item(6, i).Value
            If IsNumeric(Db1.Item(7, i).Value) Then miTotGastosCancel += Db1.Item(7, i).Value
            If IsNumeric(Db1.Item(8, i).Value) Then miTotGastosCC += Db1.Item(8, i).Value
        Next

        Label2.Text = "Total Pagado " & Lblmoneda.Text
        LblMainTot.Text = "Total Deuda Actual " & Lblmoneda.Text
        LblNroDocs.Text = "Documentos Totales " & CStr(Db1.RowCount)
        LblNroDocsVenc.Text = "Documentos Vencidos " & CStr(CountVenc)

        ' The three sums are shown in the grid's own currency, the one named by Lblmoneda.
        lbltsubtotal.Text = My_Formati(miTotGastos0, decTot, 1)
        lbltpagado.Text = My_Formati(miTotGastosCancel, decTot, 1)
        lbltotalfull.Text = My_Formati(miTotGastosCC, decTot, 1)

        ' Shows the same totals in the other currency. If the grid is already in Monex1, the
        ' amounts go through PriceInDifMoneyUPS with the Monex1 rate and are labelled Mone.
        ' Otherwise they go through PriceInDifMoneyDownS and are labelled Monex1. Any exception
        ' leaves the three clone labels as they were.
        Try
            Dim re1 As Double = miTotGastos0
            Dim re2 As Double = miTotGastosCancel
            Dim remone As String = Mone.ToString
            Dim vfactor = DevMonedaValorcambioDeCobroDBL(Monex1.ToString)
            If Lblmoneda.Text = Monex1.ToString Then
                re1 = PriceInDifMoneyUPS(re1, vfactor)
                re2 = PriceInDifMoneyUPS(re2, vfactor)
                remone = Mone.ToString
            Else
                re1 = PriceInDifMoneyDownS(re1, vfactor)
                re2 = PriceInDifMoneyDownS(re2, vfactor)
                remone = Monex1.ToString
            End If

            lbldocstotalClon.Text = remone & " " & My_Formati(re1, decTot, 1)
            lblpagadoinfClon.Text = remone & " " & My_Formati(re2, decTot, 1)
            ' The balance is derived from the converted figures, so a total of 1000 and a paid
            ' amount of 400 print as 600.
            lblsaldoinfClon.Text = remone & " " & My_Formati(re1 - re2, decTot, 1)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' fecha1 and fecha2 are date strings bounding the search. Nmoneda is the display currency: it
    ''' is added to the amount headers and compared with Mone to decide whether a second conversion
    ''' happens.
    ''' </summary>
    Private Sub CuentasxPagar_Proveedores(ByVal fecha1 As String, ByVal fecha2 As String, ByVal Nmoneda As String)'cc
        ' Clearing the columns also drops every row, so the grid is empty from here until the
        ' query refills it.
        Db1.Columns.Clear()

        ' Column positions are fixed by this order and are read by index elsewhere. Totals use 6,
        ' 7, 8 and 11, Laccion1 uses 10, 14 and 17, and the print layouts use them too, so
        ' inserting a column shifts all of them.
        Db1.Columns.Add(0, "Fecha")
        Db1.Columns.Add(1, "Proveedor")
        Db1.Columns.Add(2, IDpais.ToString)
        Db1.Columns.Add(3, "Tipo Documento")
        Db1.Columns.Add(4, "Nro. Documento")
        Db1.Columns.Add(5, "Fecha Vence")
        Db1.Columns.Add(6, "Total Documento " & Nmoneda)
        Db1.Columns.Add(7, "Total Pagado " & Nmoneda)
        Db1.Columns.Add(8, "Total Saldo Actual " & Nmoneda)
        Db1.Columns.Add(9, "Pedido Interno")
        Db1.Columns.Add(10, "Referencia Doc")
        Db1.Columns.Add(11, "Caducidad")
        Db1.Columns.Add(12, "Identifica")
        Db1.Columns.Add(13, "Detalles")
        Db1.Columns.Add(14, "ID")
        Db1.Columns.Add(15, "Tasa Cambio " & Mone.ToString)
        Db1.Columns.Add(16, "Moneda Doc")
        Db1.Columns.Add(17, "Origen Doc")

        Db1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Db1.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Db1.Columns(1).Width = 250

        ' The date 28/01/2013 has a day that cannot be a month, which makes it a probe. EF_fechas'
        ' answer picks month-first or day-first display for the Fecha column.
        If EF_fechas("28/01/2013") = True Then
            Db1.Columns(0).DefaultCellStyle.Format = "MM/dd/yyyy"
        Else
            Db1.Columns(0).DefaultCellStyle.Format = "dd/MM/yyyy"
        End If

        ' Run on the now empty grid, this resets the counts and totals labels to zero before the
        ' query.
        SumarProveedoresCtasporPagar_new()

        Dim eMovefield As String = "t1.lfecha"
        'now movements
        Dim eop As Int16 = 0 'TODOS

        Dim addstring As String
        addstring = ""

        ' eop 1 keeps only overdue rows and eop 2 keeps only rows that are not overdue. "Fecha
        ' Vencimiento" filters on the due date instead of the issue date, and "Por proveedor"
        ' prepares a supplier-id condition. Any other text keeps eop at 0.
        If lblcriterio.Text <> "No filtrar" Then
            Select Case lblcriterio.Text
                Case "Documentos Vencidos"
                    eop = 1
                Case "Documentos Vigentes"
                    eop = 2
                Case "Fecha Vencimiento"
                    eMovefield = "t1.lfechavence"
                Case "Por proveedor"
                    addstring = "t1.lidcliente=" & CStr(Me.nidProveeOrCustomer)
            End Select
        End If

        ' If the connection fails, the method returns with an empty grid and zeroed totals.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Exit Sub
        End If

        MyData = New DataTable
        MyCommand.Connection = CoN

        Dim strFrom As String
        strFrom = ""

        Dim fecha_1 As Date
        Dim fecha_2 As Date

        ' These are implicit String-to-Date conversions, so they follow the current culture's date
        ' order.
        fecha_1 = fecha1
        fecha_2 = fecha2

        ' Month modes run from the first day of fecha_1's month to the month end of fecha_2, as
        ' computed by Fin_del_Mes. For example, a fecha_1 in month 3 gives a busca1 of
        ' 01/03/<year>.
        Select Case CmbMoving.Text
            Case Is = "MES ACTUAL", "MES ANTERIOR", "MES"
                Dim busca1 As String = "01/" & Format(fecha_1.Month(), "00") & "/" & CStr(fecha_1.Year())

                Dim buscafinal As String = Fin_del_Mes(Format(fecha_2.Day(), "00") & "/" & Format(fecha_2.Month(), "00") & "/" & CStr(fecha_2.Year()))
                strFrom = " where " & eMovefield & " BETWEEN '" & FechaFormatedYMD(busca1) & "' and '" & FechaFormatedYMD(buscafinal) & "'"

            ' Year modes span the first of January of fecha_1's year through the end of December
            ' of fecha_2's year.
            Case Is = "AÑO ACTUAL", "AÑO ANTERIOR"
                Dim busca1 As String = "01/01/" & CStr(fecha_1.Year())

                Dim buscafinal As String = Fin_del_Mes("01/12/" & CStr(fecha_2.Year()))
                strFrom = " where " & eMovefield & " BETWEEN '" & FechaFormatedYMD(busca1) & "' and '" & FechaFormatedYMD(buscafinal) & "'"

            Case Is = "POR RANGO"
                ' POR RANGO uses the raw strings and HOY matches a single day. Any other CmbMoving
                ' text adds no date condition at all.
                strFrom = " where " & eMovefield & " BETWEEN '" & FechaFormatedYMD(fecha1) & "' and '" & FechaFormatedYMD(fecha2) & "'"

            Case Is = "HOY"
                strFrom = " where " & eMovefield & "='" & FechaFormatedYMD(fecha1) & "'"

        End Select

        ' The supplier condition is added only when a supplier id is set and "Por proveedor" was
        ' chosen.
        If nidProveeOrCustomer > 0 AndAlso addstring <> "" Then
            If strFrom = "" Then
                strFrom = " where " & addstring
            Else
                strFrom += " And " & addstring
            End If
        End If

        ' Only documents with an open balance are returned, and the comparison is made after
        ' rounding. A debt of 100.004 paid with 100.00 rounds to 100 on both sides and is
        ' excluded. The ORDER BY is part of this text, so it must be the last thing appended.
        addstring = "ROUND(t1.ltotalpagado, 2) < ROUND(t1.ltotaldeuda, 2) order by t1.lfecha Desc"

        If strFrom = "" Then
            strFrom = " where " & addstring
        Else
            strFrom += " And " & addstring
        End If
        Dim vout As String

        ' Each debt row is joined to its supplier so that the name and tax id can be shown.
        vout = "select t1.*,t2.snombre,t2.srif from deudasupplierlist t1 join proveedores t2 ON t1.lidcliente = t2.sproid" & strFrom

        Try
            MyCommand.CommandText = vout
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)

            ' Rows are cleared again here because the adapter fill can follow earlier calls that
            ' left rows behind.
            Db1.Rows.Clear()

            If MyData.Rows.Count > 0 Then

                Dim rowNum As Int32
                For rowNum = 0 To MyData.Rows.Count - 1
                    Dim Estado As String
                    Estado = "A Tiempo"
                    Dim fechaemision As String
                    fechaemision = FechaFormatedCustomFromYMD(MyData.Rows(rowNum).Item("lfecha").ToString)
                    Dim fechavence As String = FechaFormatedCustomFromYMD(MyData.Rows(rowNum).Item("lfechavence").ToString)
                    ' When the due date cannot be read, the issue date stands in for it, so the
                    ' document counts as overdue from the day after issue.
                    If Not IsDate(fechavence) Then
                        fechavence = fechaemision
                    End If

                    Dim dateEmi1 As Date = CDate(FechaFormatedFixStrToDate(eformatTime(fechaemision)))
                    Dim dateafter As Date = CDate(FechaFormatedFixStrToDate(eformatTime(fechavence)))

                    ' A document is "Vencida" only when the date in Main.LblFecaja is strictly
                    ' after the due date, so on the due date itself it is still "A Tiempo".
                    If CDate(eformatTime(Main.LblFecaja.Text)) > dateafter Then
                        Estado = "Vencida"
                    End If

                    Dim pedido As Int32 = Val(MyData.Rows(rowNum).Item("lpedidodoc").ToString)
                    If Not IsNumeric(pedido) Then
                        pedido = 0
                    End If
                    Dim condiA As Boolean = True
                    Dim gt1 As Double
                    Dim gt2 As Double
                    Dim gmone As Byte
                    Dim vctMTF As Double

                    ' Stored amounts are first scaled by the current rate of the document's own
                    ' currency, gmone.
                    gt1 = CDbl(MyData.Rows(rowNum).Item("ltotaldeuda").ToString)
                    gt2 = CDbl(MyData.Rows(rowNum).Item("ltotalpagado").ToString)
                    gmone = Val(MyData.Rows(rowNum).Item("lmonedeuda").ToString)
                    vctMTF = CDbl(MyData.Rows(rowNum).Item("ltasacambio").ToString)
                    Dim factorMoney As Double = DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(gmone))
                    gt1 = PriceInDifMoneyUPS(gt1, factorMoney)
                    gt2 = PriceInDifMoneyUPS(gt2, factorMoney)
                    ' A second step runs only when the display currency differs from Mone.
                    ' Currency code 0 uses the rate saved on the row, while any other code uses
                    ' the current rate for Nmoneda.
                    If Nmoneda <> Mone.ToString Then
                        If gmone = 0 Then
                            'cambiamos a esta moneda de nuevo dado que los montos se salvan en dolares US
                            factorMoney = vctMTF
                        Else
                            factorMoney = DevMonedaValorcambioDeCobroDBL(Nmoneda)
                        End If

                        gt1 = PriceInDifMoneyDownS(gt1, factorMoney)
                        gt2 = PriceInDifMoneyDownS(gt2, factorMoney)
                    End If
                    Dim gt3 As Double
                    gt3 = (gt1 - gt2)

                    ' eop 0 keeps every row and eop 3 keeps only suppliers found by
                    ' BuscarClienteEnGrupoAqui. This method itself never sets eop to 3.
                    Select Case eop
                        Case Is = 1
                            condiA = False
                            If Estado = "Vencida" Then
                                condiA = True
                            End If

                        Case Is = 2
                            If Estado = "Vencida" Then
                                condiA = False
                            End If

                        Case Is = 0
                        Case Is = 3
                            If BuscarClienteEnGrupoAqui(Val(MyData.Rows(rowNum).Item("lidcliente").ToString)) = False Then
                                condiA = False
                            End If
                    End Select

                    Dim tipodeuda As Int32 = Val(MyData.Rows(rowNum).Item("lidtipodeuda").ToString)

                    If condiA Then
                        ' The values must follow the column order set above. Column 11 receives
                        ' Estado, column 15 the row's saved rate, column 16 the currency name and
                        ' column 17 tipodeuda.
                        Db1.Rows.Add(CDate(FechaFormatedCustomFromYMD(CStr(dateEmi1))),
                                     MyData.Rows(rowNum).Item("snombre").ToString,
                                     MyData.Rows(rowNum).Item("srif").ToString,
                                     DevTipoDocsOficialSTR(Val(MyData.Rows(rowNum).Item("ltipodoc").ToString)),
                                     MyData.Rows(rowNum).Item("ldocnumber").ToString,
                                     FechaFormatedCustomFromYMD(MyData.Rows(rowNum).Item("lfechavence").ToString),
                                     My_Formati(gt1, decTot, 1),
                                     My_Formati(gt2, decTot, 1),
                                     My_Formati(gt3, decTot, 1),
                                     pedido,
                                     Val(MyData.Rows(rowNum).Item("lidreferencia").ToString),
                                     Estado,
                                     Val(MyData.Rows(rowNum).Item("lyo").ToString), MyData.Rows(rowNum).Item("lobservaciones").ToString,
                                     Val(MyData.Rows(rowNum).Item("lidcliente").ToString),
                                     My_Formati(vctMTF, decTot, 1), DevMonedaSTR(gmone),
                        tipodeuda)
                    End If

                Next

            End If

            ' The connection is closed before the totals are recomputed. The totals then cover
            ' only the rows that passed the eop filter.
            Call CN_Close(CoN)

            SumarProveedoresCtasporPagar_new()

        Catch ex As Exception
            ' On failure the connection is still closed and the message is shown. Rows added
            ' before the error remain in the grid.
            CN_Close(CoN)
            MessageBox.Show(ex.Message)


        End Try

    End Sub

    ''' <summary>
    ''' Closes this form.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub Db1_Click(sender As Object, e As EventArgs) Handles Db1.Click
        If Db1.Rows.Count = 0 Then
            Exit Sub
        End If
        ' Slrow is the row that Laccion1 acts on, so it is refreshed on every click.
        Slrow = Db1.CurrentRow.Index
    End Sub

    Private Sub Db1_DoubleClick(sender As Object, e As EventArgs) Handles Db1.DoubleClick
        If Db1.Rows.Count = 0 Then
            Exit Sub
        End If
        ' A double-click, like the Enter key below, runs the row action for the current Slrow.
        Laccion1()
    End Sub

    Private Sub Db1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Db1.KeyPress
        If Db1.Rows.Count = 0 Then
            Exit Sub
        End If
        ' Chr(13) is the Enter key.
        If e.KeyChar = Chr(13) Then
            Laccion1()
        End If
    End Sub

    Private Sub Db1_KeyUp(sender As Object, e As KeyEventArgs) Handles Db1.KeyUp
        If Db1.Rows.Count = 0 Then
            Exit Sub
        End If
        ' Arrow-key navigation updates Slrow in the same way that clicking does.
        Slrow = Db1.CurrentRow.Index
    End Sub

    ''' <summary>
    ''' Column 14 holds the supplier id (lidcliente). When nRespuestas is above 0 the form is
    ''' picking documents: column 17 is read as mone and column 10 as iddoc. With any other form
    ''' title both stay 0, and only nRespuestas = 1 passes them to PagoProveedores.ProcesarDoc.
    ''' </summary>
    Private Sub Laccion1()
        Dim PID As Int32 = Val(Db1.Item(14, Slrow).Value)
        If nRespuestas > 0 Then
            Dim mone As Byte = 0
            Dim iddoc As Int32 = 0
            Select Case Me.Text
                Case Is = "Cuentas por pagar a proveedores"
                    mone = Val(Db1.Item(17, Slrow).Value)
                    iddoc = Val(Db1.Item(10, Slrow).Value)
                Case Is = "Cuentas por cobrar a proveedores"
                    mone = Val(Db1.Item(17, Slrow).Value)
                    iddoc = Val(Db1.Item(10, Slrow).Value)
            End Select
            If nRespuestas = 1 Then
                If PagoProveedores.ProcesarDoc(iddoc, mone) = True Then
                    MsgBox("Se incluyó el documento ID Nro. " & CStr(iddoc), MsgBoxStyle.Information, "Documento vinculado Satsifactoriamente")
                Else
                    MsgBox("No se pudo incluir el documento ID Nro. " & CStr(iddoc), MsgBoxStyle.Exclamation, "Documento No vinculado")
                End If
            End If
        Else
            ' When not picking, the row opens the supplier form under the payables title and the
            ' customer form otherwise. An open instance is closed and disposed first, so the
            ' default instance is recreated and receives the new Tag, and then BtnSearch is
            ' clicked in code.
            If Me.Text = "Cuentas por pagar a proveedores" Then
                If FormIsOpenYet("proveedor") Then
                    proveedor.Close()
                    proveedor.Dispose()
                End If

                proveedor.Tag = PID
                proveedor.MdiParent = Main
                proveedor.Show()

                BtnSearch.PerformClick()
            Else
                If FormIsOpenYet("Clientes") Then
                    Clientes.Close()
                    Clientes.Dispose()
                End If

                Clientes.Tag = PID
                Clientes.MdiParent = Main
                Clientes.Show()

                BtnSearch.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finds the supplier whose tax id is RIFCHANGE through proveedor.FindProvee and reads its id
    ''' from proveedor's label, failing when the id is below 1. "Gastos" repoints
    ''' lista_gastos.gidprov from oldid to the new id, and any other value repoints
    ''' lista_compras.buy_idprov. The result is CrearVarios' answer.
    ''' </summary>
    Public Function CorregirProveedor(ByVal eltipoi As String, ByVal RIFCHANGE As String, ByVal oldid As Int32)
        If proveedor.FindProvee(RIFCHANGE, 1) = True Then
            Dim Idprove As Int32 = Val(proveedor.lblIdProveedor.Text)
            If Idprove < 1 Then
                Return False
            End If
            If eltipoi = "Gastos" Then
                If CrearVarios("UPDATE lista_gastos SET gidprov = '" & CStr(Idprove) & "' " &
                               " WHERE gidprov ='" & CStr(oldid) & "';", 0) = True Then
                    Return True
                Else
                    Return False
                End If
            Else

                If CrearVarios("UPDATE lista_compras SET buy_idprov = '" & CStr(Idprove) & "' " &
                               " WHERE buy_idprov ='" & CStr(oldid) & "';", 0) = True Then
                    Return True
                Else
                    Return False
                End If
            End If

        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Gives this form focus once it is first displayed.
    ''' </summary>
    Private Sub Cuenta_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Focus()
    End Sub

    ''' <summary>
    ''' il selects a print layout made of parallel arrays. aligndatagrid lists the grid columns in
    ''' print order and widthsColDG their widths. itextNumber flags numeric columns and strFooter
    ''' places the totals labels under the matching positions. An il outside 0 to 2 prints nothing.
    ''' </summary>
    Public Sub Imprimirtodos(il As Int16, iNorma As Boolean)
        Dim aligndatagrid() As Int32
        Dim widthsColDG() As Int32

        Dim columnXDG() As Int32
        Dim itextNumber() As Int32
        Dim eOpcionDado As Boolean = False
        Dim strFooter() As String
        Dim widthsColDGView() As Int32
        Dim objeto1 As New OpcionPrint
        Select Case il
            Case 0
                ' Layout 0 prints column 11 (the state) after the due date. Each columnXDG entry
                ' repeats the previous column's width, starting at 0. Footer positions 7, 8 and 9
                ' fall on grid columns 6, 7 and 8.
                aligndatagrid = {0, 1, 2, 3, 4, 5, 11, 6, 7, 8, 9}
                widthsColDG = {70, 200, 100, 50, 80, 70, 60, 100, 100, 100, 60}
                columnXDG = {0, 70, 200, 100, 50, 80, 70, 60, 100, 100, 100}
                itextNumber = {0, 0, 0, 0, 0, 0, 0, 1, 1, 1, 0}

                strFooter = {"", "", "Totales", "", "",
                             "", "", lbltsubtotal.Text, lbltpagado.Text, lbltotalfull.Text}
                widthsColDGView = {70, 200, 100, 50, 80, 70, 60, 100, 100, 100, 60}
                objeto1.MadeReportPrinted(iNorma, Db1, CInt(Db1.RowCount - 1),
                                          Me.LblOpcione.Text,
                                          "", 6, 7, eOpcionDado,
                                           aligndatagrid,
                                           widthsColDG, columnXDG,
                                           itextNumber, strFooter,
                                           widthsColDGView, 0, True)

            Case 1
                ' Layout 1 prints five columns starting at the supplier name, and it is the only
                ' layout that passes False as the last argument.
                aligndatagrid = {1, 2, 3, 4, 5}
                widthsColDG = {300, 100, 100, 100, 100}
                columnXDG = {0, 300, 100, 100, 100}
                itextNumber = {0, 0, 1, 1, 1}

                strFooter = {"Totales", "", lbltsubtotal.Text, lbltpagado.Text, lbltotalfull.Text}
                widthsColDGView = {300, 100, 100, 100, 100}
                objeto1.MadeReportPrinted(iNorma, Db1, CInt(Db1.RowCount - 1),
                                          Me.LblOpcione.Text,
                                          "", 6, 7, eOpcionDado,
                                           aligndatagrid,
                                           widthsColDG, columnXDG,
                                           itextNumber, strFooter,
                                           widthsColDGView, 0, False)
            Case 2
                ' Layout 2 moves the state column after the amounts, so the footer totals sit at
                ' positions 5, 6 and 8, which map to columns 6, 7 and 8.
                aligndatagrid = {0, 1, 2, 3, 4, 6, 7, 11, 8, 9, 10}
                widthsColDG = {70, 150, 100, 80, 80, 70, 70, 100, 100, 100, 100}
                columnXDG = {0, 70, 150, 100, 80, 80, 70, 70, 100, 100, 100}
                itextNumber = {0, 0, 0, 0, 0, 1, 1, 0, 1, 0, 0}

                strFooter = {"", "", "Totales", "", "",
                                                 lbltsubtotal.Text, lbltpagado.Text, "", lbltotalfull.Text, "", ""}
                widthsColDGView = {70, 150, 100, 80, 80, 70, 70, 100, 100, 100, 100}
                objeto1.MadeReportPrinted(iNorma, Db1, CInt(Db1.RowCount - 1),
                                          Me.LblOpcione.Text,
                                          "", 6, 7, eOpcionDado,
                                           aligndatagrid,
                                           widthsColDG, columnXDG,
                                           itextNumber, strFooter,
                                           widthsColDGView, 0, True)
        End Select
    End Sub

    ''' <summary>
    ''' Prints or previews through Print_RepCxCClienteCategorizado on portrait pages; i = 0 and i =
    ''' 1 behave identically, and any other i does nothing. iNorma true shows the printer dialog and
    ''' prints directly, and false opens a preview.
    ''' </summary>
    Public Sub ImprimirAqui(ByVal i As Int16, ByVal iNorma As Boolean)
        Dim myPageProjuridica As Printing.PageSettings = New Printing.PageSettings
        Dim pd As PrintPreviewDialog = New PrintPreviewDialog
        Dim DialogPrint As PrintDialog = New PrintDialog
        Dim Documento As Printing.PrintDocument = New Printing.PrintDocument

        DialogPrint.UseEXDialog = True
        Try
            ' Resets the shared Page1 counter before any PrintPage event fires.
            Page1 = 1
            Documento.DefaultPageSettings = myPageProjuridica
            DialogPrint.Document = Documento
            If i = 0 Then
                Dim _Result As DialogResult
                Documento.DefaultPageSettings.Landscape = False

                If iNorma Then
                    _Result = DialogPrint.ShowDialog()
                    If _Result = Windows.Forms.DialogResult.OK Then
                        ' The handler is attached only after OK, so cancelling the dialog prints
                        ' nothing. StandardPrintController prints without the progress window.
                        AddHandler Documento.PrintPage, AddressOf Print_RepCxCClienteCategorizado
                        Documento.PrintController = New StandardPrintController
                        Documento.Print()
                    End If
                Else
                    AddHandler Documento.PrintPage, AddressOf Print_RepCxCClienteCategorizado
                    pd.Document = Documento
                    pd.ShowDialog()
                End If
            ElseIf i = 1 Then
                Dim _Result As DialogResult
                Documento.DefaultPageSettings.Landscape = False

                If iNorma Then
                    _Result = DialogPrint.ShowDialog()
                    If _Result = Windows.Forms.DialogResult.OK Then
                        AddHandler Documento.PrintPage, AddressOf Print_RepCxCClienteCategorizado
                        Documento.PrintController = New StandardPrintController
                        Documento.Print()
                    End If
                Else
                    AddHandler Documento.PrintPage, AddressOf Print_RepCxCClienteCategorizado
                    pd.Document = Documento
                    pd.ShowDialog()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' The document and both dialogs are disposed whether printing succeeds, is cancelled
            ' or throws.
            Documento.Dispose()
            DialogPrint.Dispose()
            pd.Dispose()
        End Try
    End Sub


End Class
