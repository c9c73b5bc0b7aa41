Option Strict Off

Partial Public Class Vendedores
    Inherits System.Windows.Forms.Form

    Friend Function Rep_PrepararRango(idvendedor As Integer, ncuales As Short) As Boolean
        ' Adds up the count of selected lines over all documents, not the count of distinct
        ' products.
        Dim cResult As Integer
        Db2.Columns.Clear()
        Db2.Rows.Clear()
        Db2.Columns.Add(0, "Cantidades")
        Db2.Columns.Add(1, "Codigo")
        Db2.Columns.Add(2, "Producto")
        Db2.Columns.Add(3, "Departamento")
        Db2.Columns.Add(4, IVApais.ToString())
        Db2.Columns.Add(5, "Total Venta " + Mone.ToString) 'totvta
        Db2.Columns.Add(6, "Porc. Comi. %")
        Db2.Columns.Add(7, "Total Comisión " + Mone.ToString) 'totcomi
        Db2.Columns.Add(8, "Tipo Producto")
        Db2.Columns.Add(9, "Clasificación")
        Db2.Columns(0).Width = 80 'Cantidades
        Db2.Columns(1).Width = 80 'Codigo
        Db2.Columns(2).Width = 150 'Producto
        Db2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db2.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db2.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db2.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Gives VirtualGrid 15 empty columns (0 to 14) with no rows, so merging starts fresh for
        ' this report.
        PreparaVirtualGrid(14)
        Try
            Dim i As Integer
            For i = 0 To VirtualGridBackup.RowCount - 1 Step 1
                Dim neto0 As Double = VirtualGridBackup.Item(10, i).Value
                Dim ibruto0 As Double = VirtualGridBackup.Item(11, i).Value
                ' The document's date picks its lines. Columns 10 and 11 of the backup are passed
                ' as the rates for Monex1 and Monex2, and column 12 as the general discount.
                cResult = cResult + TodoVendidoEnRango(VirtualGridBackup.Item(2, i).Value, VirtualGridBackup.Item(4, i).Value, _
                VirtualGridBackup.Item(1, i).Value, _
                VirtualGridBackup.Item(12, i).Value, False, ncuales, idvendedor, neto0, ibruto0)
            Next i
            ' Zero means that no document gave a selected line, so the final pass is skipped and
            ' Db2 keeps only its headers.
            If cResult > 0 Then
                ' With prepararfinal True, every other argument is ignored. The call only moves
                ' VirtualGrid into Db2 and sets the totals.
                Dim cResult2 As Integer = TodoVendidoEnRango("", "", "", 0, True, 0, 0, 0, 0)
                Return True
            Else
                Return False
            End If
        Catch exx As Exception
            ' On an exception, Db2 may already hold its columns and part of VirtualGrid's rows.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ilo is inclusive, so 14 gives 15 columns. With AllowUserToAddRows off, RowCount counts only
    ''' data rows, which the loops over RowCount - 1 depend on.
    ''' </summary>
    Sub PreparaVirtualGrid(ByVal ilo As Integer)
        VirtualGrid.Columns.Clear()
        Dim i As Integer
        For i = 0 To ilo
            VirtualGrid.Columns.Add(i, "list" & i)
        Next
        VirtualGrid.Rows.Clear()
        VirtualGrid.AllowUserToAddRows = False
    End Sub

    ''' <summary>
    ''' Same as PreparaVirtualGrid, but for the per-document backup grid.
    ''' </summary>
    Sub PreparaVirtualGridBacup(ByVal ilop As Integer)
        VirtualGridBackup.Columns.Clear()
        Dim i As Integer
        For i = 0 To ilop
            VirtualGridBackup.Columns.Add(i, "list" & i)
        Next
        VirtualGridBackup.Rows.Clear()
        VirtualGridBackup.AllowUserToAddRows = False
    End Sub

    ''' <summary>
    ''' Works in two modes. With prepararfinal False it merges one document's selected lines into
    ''' VirtualGrid and returns how many lines it took, or 0 when Find_ItemsHereOnDocuments fails.
    ''' With prepararfinal True it moves VirtualGrid into Db2 and returns its row count.
    ''' </summary>
    Function TodoVendidoEnRango(nfile As String, _
                                ante As String, _
                                     ndate As String, _
                                     dctogral As Double, _
                                     prepararfinal As Boolean, _
                                     ncuales As Short, _
                                     nvender As Integer, ntasaONE As Double, ntasaTWO As Double) As Integer
        Dim i As Integer
        If prepararfinal = False Then
            Dim VirtualGrid2 As New DataGridView
            ' Columns 0 to 33, the 34 cells Find_ItemsHereOnDocuments fills; the loop below reads
            ' up to column 26.
            For i = 0 To 33 Step 1
                VirtualGrid2.Columns.Add(i, "c" & i)
            Next
            ' Without the new-row placeholder, itotfilas below is the last real line.
            VirtualGrid2.AllowUserToAddRows = False
            If Find_ItemsHereOnDocuments(nfile, ante, ndate, VirtualGrid2) = False Then
                Return 0
            End If
            Dim cPartbarra As String = ""
            Dim itotfilas As Integer = VirtualGrid2.RowCount - 1
            Dim icount As Integer = 0
            For i = 0 To itotfilas
                Dim impor As Double = 0
                ' A missing or non-numeric amount in column 17 counts as 0, so that line fails
                ' ncuales modes 2, 3 and 4.
                If IsNumeric(VirtualGrid2.Item(17, i).Value) Then impor = VirtualGrid2.Item(17, i).Value
                Dim icantpos As Double = 0
                If IsNumeric(VirtualGrid2.Item(16, i).Value) Then icantpos = VirtualGrid2.Item(16, i).Value
                Dim itipo As Int16 = 0
                If Val(VirtualGrid2.Item(13, i).Value) <> 0 Then itipo = Val(VirtualGrid2.Item(13, i).Value)
                Dim escampoOK As Boolean = False
                ' Column 17 as impor and column 13 as itipo give the rule: 1 takes every line, 2
                ' takes impor > 0 with type 0, 3 takes impor > 0 with type 1, and 4 takes impor >
                ' 0 with type 0 or 1. For example, with ncuales 2, a line with impor 5 and type 1
                ' is dropped. Any other ncuales value selects nothing.
                If ncuales = 1 Then escampoOK = True ' todos los productos vendidos
                If ncuales = 2 Then 'productos no aplicados descuentos
                    If impor > 0 And itipo = 0 Then escampoOK = True
                End If
                If ncuales = 3 Then 'productos aplicados descuentos
                    If impor > 0 And itipo = 1 Then escampoOK = True
                End If
                If ncuales = 4 Then 'productos aplicados descuentos y no aplicados descuentos
                    If impor > 0 And itipo < 2 Then escampoOK = True
                End If
                ' When a vendor is given and Solape is set, a line tagged in column 26 with a
                ' different vendor is dropped, and so is any line with impor 0. A line with no
                ' vendor id (0) is kept.
                If nvender > 0 And Solape = True Then 'Solape buscar el id
                    Dim iRompe As Boolean = False
                    Dim nVendx As Int16 = Val(VirtualGrid2.Item(26, i).Value)
                    If nVendx > 0 Then
                        If nvender <> nVendx Then iRompe = True
                    End If
                    If impor = 0 Then iRompe = True
                    If iRompe = True Then escampoOK = False
                End If
                If escampoOK = True Then
                    ' Looks for an existing VirtualGrid row with the same code (column 1) and type
                    ' (column 13 here, column 12 there). It returns "x" when there is none, or
                    ' else that row's index as text.
                    cPartbarra = EncuentraResultado(VirtualGrid2.Item(1, i).Value, 1, VirtualGrid2.Item(13, i).Value, 12)
                    Dim neto As Double = VirtualGrid2.Item(4, i).Value
                    ' The line amount is divided by the rate of the displayed currency. For
                    ' example, 1000 with a ntasaONE of 4 gives 250. A rate of 0 or less falls back
                    ' to DevMonedaValorcambioInternaDBL. Any other currency leaves the amount
                    ' unchanged.
                    If lblmoneda.Text = Monex1.ToString() Then
                        If ntasaONE > 0 Then
                            neto = neto / ntasaONE
                        Else
                            neto = neto / DevMonedaValorcambioInternaDBL(Monex1.ToString)
                        End If
                    ElseIf lblmoneda.Text = Monex2.ToString() Then
                        If ntasaTWO > 0 Then
                            neto = neto / ntasaTWO
                        Else
                            neto = neto / DevMonedaValorcambioInternaDBL(Monex2.ToString)
                        End If
                    End If
                    Dim iItrojok As Double = 0
                    If IsNumeric(VirtualGrid2.Item(16, i).Value) Then iItrojok = VirtualGrid2.Item(16, i).Value
                    ' The commission uses the converted amount, so it comes out in the displayed
                    ' currency.
                    Dim nCalcCom As Double = CalcularComisionTodas(neto, iItrojok, dctogral, impor)
                    If cPartbarra = "x" Then
                        ' A new row holds source columns 0 to 3, neto, source 5 to 8, source 11,
                        ' impor, the commission and the numeric type. That puts the type in
                        ' VirtualGrid column 12, where EncuentraResultado matches it.
                        VirtualGrid.Rows.Add(VirtualGrid2.Item(0, i).Value, VirtualGrid2.Item(1, i).Value, _
                                             VirtualGrid2.Item(2, i).Value, VirtualGrid2.Item(3, i).Value, neto, _
                                             VirtualGrid2.Item(5, i).Value, VirtualGrid2.Item(6, i).Value, _
                                             VirtualGrid2.Item(7, i).Value, VirtualGrid2.Item(8, i).Value, _
                                             VirtualGrid2.Item(11, i).Value, impor, nCalcCom, Val(VirtualGrid2.Item(13, i).Value))
                        icount = icount + 1
                    Else
                        ' Merges into the matching row by adding quantity, amount, source column
                        ' 11 and commission. Descriptive columns stay as the first line set them.
                        Dim ipos As Integer = Val(cPartbarra)
                        Dim lfactor As Double = 1
                        ' A positive column 23 multiplies the merged quantity. Otherwise the
                        ' factor is 1, so lines with quantities 2 and 3 and no factor give 5.
                        If IsNumeric(VirtualGrid2.Item(23, i).Value) Then
                            If CDbl(VirtualGrid2.Item(23, i).Value) > 0 Then lfactor = VirtualGrid2.Item(23, i).Value
                        End If
                        VirtualGrid(0, ipos).Value += CDbl(VirtualGrid2.Item(0, i).Value) * lfactor
                        VirtualGrid(4, ipos).Value += neto
                        VirtualGrid(9, ipos).Value += CDbl(VirtualGrid2.Item(11, i).Value)
                        VirtualGrid(11, ipos).Value += nCalcCom
                        icount = icount + 1
                    End If
                End If
            Next
            ' Counts the lines taken, whether they were new or merged, so two lines of the same
            ' product count as 2.
            Return icount
        Else
            ' Final mode reads VirtualGrid as it stands, across every document merged since
            ' PreparaVirtualGrid.
            For i = 0 To VirtualGrid.RowCount - 1 Step 1
                Dim totvta As Double = DevTaxNowValorDbl(VirtualGrid.Item(5, i).Value)
                Dim netov As Double = VirtualGrid.Item(4, i).Value
                Dim totcomi As String = My_Formati(netov * Format(totvta, "00.00") / 100, decTot, 1)
                ' Fills Db2 in header order: quantity, code, product, VirtualGrid column 8 as
                ' department, column 5 under the IVApais header, the amount, column 10 under the
                ' percentage header, the commission, column 6 as product type, and the
                ' classification label.
                Db2.Rows.Add(VirtualGrid.Item(0, i).Value, _
                                  VirtualGrid.Item(1, i).Value, _
                                  VirtualGrid.Item(2, i).Value, _
                                  VirtualGrid.Item(8, i).Value, _
                                  VirtualGrid.Item(5, i).Value, _
                                  My_Formati(netov, decTot, 1), _
                                  My_Formati(VirtualGrid.Item(10, i).Value, decTot, 1), _
                                  My_Formati(VirtualGrid.Item(11, i).Value, decTot, 1), _
                                  VirtualGrid.Item(6, i).Value, _
                                  LocalDevTipos(Val(VirtualGrid.Item(13, i).Value)))
            Next
            ' Sorting by column 1 orders the report by product code.
            Db2.Sort(Db2.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
            Suma_Inf_ProdVendidosEnRango()
            ' After the For loop ends, i equals VirtualGrid.RowCount. For example, three rows
            ' return 3.
            Return i
        End If
    End Function

    ''' <summary>
    ''' Only 1 maps to "Servicios". Every other value, 0 included, maps to "Productos".
    ''' </summary>
    Friend Function LocalDevTipos(cipo As Integer) As String
        If cipo = 1 Then
            Return "Servicios"
        Else
            Return "Productos"
        End If
    End Function

    ''' <summary>
    ''' Totals Db2 as laid out by Rep_PrepararRango: column 5 (sales) and column 7 (commission).
    ''' Non-numeric cells are skipped.
    ''' </summary>
    Private Sub Suma_Inf_ProdVendidosEnRango()
        ' With no rows, the labels keep whatever the previous report wrote.
        If Db2.RowCount = 0 Then Exit Sub
        Dim t As Integer
        Dim x(5) As Double
        For t = 0 To Db2.Rows.Count - 1 Step 1
            If IsNumeric(Db2.Item(5, t).Value) Then
                x(0) += CDbl(Db2.Item(5, t).Value)
            End If
            If IsNumeric(Db2.Item(7, t).Value) Then
                x(1) += CDbl(Db2.Item(7, t).Value)
            End If
        Next
        lb1.Text = "Resultados"
        lb2.Text = "Total Bruto " + lblmoneda.Text
        lb3.Text = "T. Comisión " + lblmoneda.Text
        lb4.Text = ""
        lb5.Text = ""
        Ltot1.Text = Db2.Rows.Count
        Ltot2.Text = My_Formati(x(0), decTot, 1)
        Ltot3.Text = My_Formati(x(1), decTot, 1)
        Ltot4.Text = 0
        Ltot5.Text = 0
    End Sub

    ''' <summary>
    ''' Expects a document-level Db2 layout: net in column 7, commission in column 8, and the
    ''' payment condition text in column 9.
    ''' </summary>
    Private Sub Suma_Inf_Ventas()
        If Db2.RowCount = 0 Then Exit Sub
        Dim t As Integer
        Dim x(5) As Double
        For t = 0 To Db2.Rows.Count - 1 Step 1
            'NETO
            If IsNumeric(Db2.Item(7, t).Value) Then
                x(0) += CDbl(Db2.Item(7, t).Value)
                ' When TxtComiCalculo holds a positive rate, the commission cell is rewritten from
                ' the net before it is summed, so the total matches the new cells.
                If CDbl(TxtComiCalculo.Text) > 0 Then
                    Db2(8, t).Value = My_Formati(CalcularComisionTodas(CDbl(Db2.Item(7, t).Value), 0, 0, CDbl(TxtComiCalculo.Text)), decTot, 1)
                End If
            End If
            'COMISION
            If IsNumeric(Db2.Item(8, t).Value) Then
                x(1) += CDbl(Db2.Item(8, t).Value)
            End If
            'DOCUMENTOS AL CONTADO
            If Db2.Item(9, t).Value = "CONTADO" Then
                x(2) += CDbl(Db2.Item(7, t).Value)
            Else
                x(3) += CDbl(Db2.Item(7, t).Value)
            End If
        Next
        lb1.Text = "Documentos"
        lb2.Text = "Total Documentos " + lblmoneda.Text
        lb3.Text = "T. Comisión " + lblmoneda.Text
        lb4.Text = "T. Doc. Contado " + lblmoneda.Text
        lb5.Text = "T. Doc. Crédito " + lblmoneda.Text
        Ltot1.Text = Db2.Rows.Count
        Ltot2.Text = My_Formati(x(0), decTot, 1)
        Ltot3.Text = My_Formati(x(1), decTot, 1)
        Ltot4.Text = My_Formati(x(2), decTot, 1)
        Ltot5.Text = My_Formati(x(3), decTot, 1)
    End Sub

    ''' <summary>
    ''' Totals Db2 columns 5, 6, 7 and 8 into x(0) to x(3), which are shown in Ltot2 to Ltot5 in
    ''' that order.
    ''' </summary>
    Private Sub Sumar_Inf_Tradicional()
        If Db2.RowCount = 0 Then Exit Sub
        Dim t As Integer
        Dim x(5) As Double
        For t = 0 To Db2.Rows.Count - 1 Step 1
            'VENTA NETA
            If IsNumeric(Db2.Item(5, t).Value) Then
                x(0) += CDbl(Db2.Item(5, t).Value)
            End If
            'DESCUENTO
            If IsNumeric(Db2.Item(6, t).Value) Then
                x(1) += CDbl(Db2.Item(6, t).Value)
            End If
            'TOTAL NETO
            If IsNumeric(Db2.Item(7, t).Value) Then
                x(2) += CDbl(Db2.Item(7, t).Value)
            End If
            'COMISION
            If IsNumeric(Db2.Item(8, t).Value) Then
                x(3) += CDbl(Db2.Item(8, t).Value)
            End If
        Next
        lb1.Text = "Documentos"
        lb2.Text = "Total Comisión " + lblmoneda.Text
        lb3.Text = "T. Venta " + lblmoneda.Text
        lb4.Text = "T. Anulado " + lblmoneda.Text
        lb5.Text = "Cantidades "
        Ltot1.Text = Db2.Rows.Count
        Ltot2.Text = My_Formati(x(0), decTot, 1)
        Ltot3.Text = My_Formati(x(1), decTot, 1)
        Ltot4.Text = My_Formati(x(2), decTot, 1)
        ' The last total is formatted with different My_Formati arguments than the others.
        Ltot5.Text = My_Formati(x(3), 3, 0)
    End Sub

    ''' <summary>
    ''' For a layout with the net in column 3 and the commission in column 5. The fourth and fifth
    ''' labels are blanked.
    ''' </summary>
    Private Sub Suma_Inf_VentasyComis()
        If Db2.RowCount = 0 Then Exit Sub
        Dim t As Integer
        Dim x(5) As Double
        For t = 0 To Db2.Rows.Count - 1 Step 1
            'NETO
            If IsNumeric(Db2.Item(3, t).Value) Then
                x(0) += CDbl(Db2.Item(3, t).Value)
            End If
            'COMISION
            If IsNumeric(Db2.Item(5, t).Value) Then
                x(1) += CDbl(Db2.Item(5, t).Value)
            End If
        Next
        lb1.Text = "Resultados"
        lb2.Text = "Total Venta Bruta " + lblmoneda.Text
        lb3.Text = "T. Comisión " + lblmoneda.Text
        lb4.Text = ""
        lb5.Text = ""
        Ltot1.Text = Db2.Rows.Count
        Ltot2.Text = My_Formati(x(0), decTot, 1)
        Ltot3.Text = My_Formati(x(1), decTot, 1)
        Ltot4.Text = ""
        Ltot5.Text = ""
    End Sub

    ''' <summary>
    ''' Matches the layout of Rep_VentasyComisionesAgrupxProductos, with the gross sale in column 6
    ''' and the commission in column 7.
    ''' </summary>
    Private Sub Suma_Inf_VentasyComisAgruDoc()
        If Db2.RowCount = 0 Then Exit Sub
        Dim t As Integer
        Dim x(5) As Double
        For t = 0 To Db2.Rows.Count - 1 Step 1
            'NETO
            If IsNumeric(Db2.Item(6, t).Value) Then
                x(0) += CDbl(Db2.Item(6, t).Value)
            End If
            'COMISION
            If IsNumeric(Db2.Item(7, t).Value) Then
                x(1) += CDbl(Db2.Item(7, t).Value)
            End If
        Next
        lb1.Text = "Resultados"
        lb2.Text = "Total Venta Bruta " + lblmoneda.Text
        lb3.Text = "T. Comisión " + lblmoneda.Text
        lb4.Text = ""
        lb5.Text = ""
        Ltot1.Text = Db2.Rows.Count
        Ltot2.Text = My_Formati(x(0), decTot, 1)
        Ltot3.Text = My_Formati(x(1), decTot, 1)
        Ltot4.Text = ""
        Ltot5.Text = ""
    End Sub

    ''' <summary>
    ''' The comparison ignores case, and the first matching row wins. For example, code "a1" with
    ''' type 0 matches a row holding "A1" and 0 at index 2 and returns "2". An empty grid returns
    ''' "x" at once.
    ''' </summary>
    Function EncuentraResultado(ByVal icomp1 As String, ByVal ubicafield1 As Integer, _
                 ByVal icomp2 As String, ByVal ubicafield2 As Integer) As String
        If VirtualGrid.Rows.Count = 0 Then Return "x"
        Dim i As Integer
        Dim cPart As String = "x"
        For i = 0 To VirtualGrid.RowCount - 1 Step 1
            If UCase(icomp1) = UCase(VirtualGrid.Item(ubicafield1, i).Value) And _
                UCase(icomp2) = UCase(VirtualGrid.Item(ubicafield2, i).Value) Then
                ' Option Strict Off turns the integer index into text. Callers read it back with
                ' Val.
                cPart = i
                Exit For
            End If
        Next
        Return cPart
    End Function

    ''' <summary>
    ''' Writes one Db2 row per document that has qualifying lines, with that document's gross and
    ''' commission summed. It empties VirtualGrid and VirtualGridBackup when done, so the backup has
    ''' to be filled again before another report.
    ''' </summary>
    Friend Function Rep_VentasyComisionesAgrupxProductos(idvendedor As Integer) As Boolean
        Db2.Columns.Clear()
        Db2.Rows.Clear()
        Db2.Columns.Add(0, "ID")
        Db2.Columns.Add(1, "Fecha")
        Db2.Columns.Add(2, "Documento")
        Db2.Columns.Add(3, "Tipo")
        Db2.Columns.Add(4, "Cliente")
        Db2.Columns.Add(5, IDpais.ToString())
        Db2.Columns.Add(6, "Total Venta Bruta " + lblmoneda.Text)
        Db2.Columns.Add(7, "T. Comision " + lblmoneda.Text) 'totcomi
        Db2.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db2.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        PreparaVirtualGrid(14)
        ' Db2 was just cleared, so this call finds no rows and returns at once. The totals come
        ' from the call after the loop.
        Suma_Inf_VentasyComisAgruDoc()
        Try
            Dim icountrows As Integer = 0
            Dim i As Integer
            For i = 0 To VirtualGridBackup.RowCount - 1 Step 1
                Dim neto0 As Double = VirtualGridBackup.Item(10, i).Value
                Dim ibruto0 As Double = VirtualGridBackup.Item(11, i).Value
                ' Clearing before each document keeps its lines from merging with lines of earlier
                ' documents.
                VirtualGrid.Rows.Clear()
                ' Mode 4 keeps lines with a positive amount and type 0 or 1. The returned count is
                ' stored as Int16.
                Dim itot As Int16 = TodoVendidoEnRango(VirtualGridBackup.Item(2, i).Value, VirtualGridBackup.Item(4, i).Value, _
                VirtualGridBackup.Item(1, i).Value, _
                VirtualGridBackup.Item(12, i).Value, False, 4, idvendedor, neto0, ibruto0)
                If itot > 0 Then
                    Dim t As Integer
                    Dim iSumaneto As Double = 0
                    Dim iSumaComi As Double = 0
                    ' Adds up the converted amounts (column 4) and commissions (column 11) of this
                    ' document's merged rows.
                    For t = 0 To VirtualGrid.Rows.Count - 1 Step 1
                        Dim impor As Double = 0
                        If IsNumeric(VirtualGrid.Item(4, t).Value) Then
                            impor = VirtualGrid.Item(4, t).Value
                        End If
                        iSumaneto = iSumaneto + impor
                        impor = 0
                        If IsNumeric(VirtualGrid.Item(11, t).Value) Then
                            impor = VirtualGrid.Item(11, t).Value
                        End If
                        iSumaComi = iSumaComi + impor
                    Next
                    ' Copies backup columns 0, 1, 3, 4, 5 and 6 as the document identity. Column 2
                    ' was used only to find the lines.
                    Db2.Rows.Add(VirtualGridBackup.Item(0, i).Value, _
                                    VirtualGridBackup.Item(1, i).Value, _
                                    VirtualGridBackup.Item(3, i).Value, _
                                    VirtualGridBackup.Item(4, i).Value, _
                                    VirtualGridBackup.Item(5, i).Value, _
                                    VirtualGridBackup.Item(6, i).Value, _
                                    My_Formati(iSumaneto, decTot, 1), _
                                    My_Formati(iSumaComi, decTot, 1))
                    icountrows = icountrows + 1
                End If
            Next
            VirtualGrid.Rows.Clear()
            VirtualGridBackup.Rows.Clear()
            Suma_Inf_VentasyComisAgruDoc()
            If Db2.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the total over the backup of column 7, turned into Monex1 when that is the displayed
    ''' currency, less each row's percentage discount from column 12. No Monex2 conversion is done
    ''' here.
    ''' </summary>
    Friend Function Rep_VentasyComisionesAgrupxGrupo_trama(idvendedor As Integer) As Double
        Dim i As Integer
        Dim netom As Double = 0
        For i = 0 To VirtualGridBackup.RowCount - 1 Step 1
            Dim neto0 As Double = VirtualGridBackup.Item(7, i).Value
            Dim neto3 As Double = 0
            If lblmoneda.Text = Monex1.ToString() Then
                neto3 = VirtualGridBackup.Item(10, i).Value
                If neto3 > 0 Then
                    ' For example, 200 at a column 10 rate of 4 gives 50.
                    neto0 = neto0 / neto3
                Else
                    neto0 = neto0 / DevMonedaValorcambioInternaDBL(Monex1.ToString)
                End If
            End If
            Dim ipordctitem As Double = 0
            ' A 10 percent discount on 50 removes 5, which leaves 45 to add to the total.
            ipordctitem = neto0 * CDbl(VirtualGridBackup.Item(12, i).Value) / 100
            neto0 = neto0 - ipordctitem
            netom += neto0
        Next
        Return netom
    End Function

End Class
