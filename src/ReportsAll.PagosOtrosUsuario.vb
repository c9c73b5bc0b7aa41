' Loads a user's payment records from a delimited text file into the shared report grid
' Lreports.dbh and fills the footer labels of Lreports with totals. Inf_RepPayOtherListUser
' rebuilds the grid's columns, keeps only lines that pass an optional exact match on the first
' field and a movement-code filter chosen by ilop, then calls SumaRepPayListUser. Suma_DIGTF and
' Suma_Inf_InvMensual read whatever rows are already in dbh by fixed column index, so the grid
' must first be filled with the matching column layout. Both totals routines exit without touching
' the labels when the grid is empty.
Imports System.IO
Imports System.Text

Partial Public Class ReportsAll

#Region "CUENTAS POR PAGAR - NOTAS DE CREDITO/DEBITO VENDEDOR"
    ''' <summary>
    ''' Returns False when the file is missing, when reading or converting any line fails, or when
    ''' no line passes the filters. An empty nexacta disables the first-field match, and an ilop
    ''' outside 0 to 2 disables the code filter.
    ''' </summary>
    Friend Function Inf_RepPayOtherListUser(ByVal nfile As String, ByVal nuserm As String, ByVal nexacta As String, ByVal ilop As Short) As Boolean
        Dim filn As String = RutaMain.ToString & EmpFolder & "Cuentas\VitUs\"
        If Not My.Computer.FileSystem.DirectoryExists(filn) Then My.Computer.FileSystem.CreateDirectory(filn)
        ' Slashes and dashes are removed from nfile, so A/B-C becomes ABC, before nuserm and the
        ' fixed suffix are appended.
        filn += Replace(Replace(nfile, "/", ""), "-", "") & nuserm & "pvitus.pvt"
        If Not My.Computer.FileSystem.FileExists(filn) Then
            Return False
        End If
        Dim linea As New StringBuilder
        Lreports.lblmor.Text = ""
        Try
            With Lreports.dbh
                ' Columns and rows are cleared so the grid takes this report's 13-column layout
                ' whatever report was shown before.
                .Columns.Clear()
                .Rows.Clear()
                .Columns.Add(0, "Fecha")
                .Columns.Add(1, "Hora")
                .Columns.Add(2, "Ingreso/Egreso")
                .Columns.Add(3, "Fecha trans.")
                .Columns.Add(4, "Transacción")
                .Columns.Add(5, "Banco")
                .Columns.Add(6, "Referencia")
                .Columns.Add(7, "Moneda")
                .Columns.Add(8, "Monto")
                .Columns.Add(9, "T. Cambio " & Mone.ToString)
                .Columns.Add(10, "T. al Cambio " & Mone.ToString)
                .Columns.Add(11, "Pedido")
                .Columns.Add(12, "Descripción")
                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' File number 1 is closed both on the normal path and in the Catch, so the handle
                ' is freed even when a line fails.
                FileOpen(1, filn, OpenMode.Input)
                Do While Not EOF(1)
                    Dim Rowt(15) As String
                    linea.Length = 0
                    linea.Append(LineInput(1))
                    ' The first character of each line is dropped before splitting. The result
                    ' replaces the array declared above, so a line with fewer than 15 fields makes
                    ' a later index throw and the whole load returns False.
                    Rowt = Split(Mid(linea.ToString, 2), "|i¢|")
                    Dim chk As Boolean = True
                    ' chk starts True and any failed filter clears it, so a line is kept only when
                    ' every active filter passes.
                    If nexacta <> "" Then If nexacta <> Rowt(0) Then chk = False
                    ' ilop picks the required code in field 2: 0 keeps 12, 1 keeps 13 and 2 keeps
                    ' 14.
                    If ilop = 0 Then
                        If Val(Rowt(2)) <> 12 Then chk = False
                    ElseIf ilop = 1 Then
                        If Val(Rowt(2)) <> 13 Then chk = False
                    ElseIf ilop = 2 Then
                        If Val(Rowt(2)) <> 14 Then chk = False
                    End If
                    If chk Then
                        Dim lt As String = "Ingreso"
                        Dim sm As String = ""
                        ' A minus in field 3 marks an outflow. The row is labelled Egreso and only
                        ' the formatted amount gets a leading minus, while the exchange columns
                        ' stay unsigned.
                        If Rowt(3) = "-" Then
                            sm = "-"
                            lt = "Egreso"
                        End If
                        ' Fields are not in grid order; for example, field 9 fills Transacción and
                        ' field 7 fills Banco, and field 6 is never shown.
                        .Rows.Add(Rowt(0), Rowt(1), lt, Rowt(4), Rowt(9), Rowt(7), Rowt(5), Rowt(10),
                                  sm & My_Formati(CDbl(Rowt(8)), decTot, 1), My_Formati(CDbl(Rowt(11)), decTot, 1),
                                  My_Formati(CDbl(Rowt(12)), decTot, 1), Rowt(13), Rowt(14))
                    End If
                Loop
                FileClose(1)
                ' Totals are computed only after the file is closed and every kept row is in the
                ' grid.
                SumaRepPayListUser()
                If .RowCount > 0 Then Return True
                Return False
            End With
        Catch ex As Exception
            ' Rows added before the failure stay in the grid even though False is returned.
            FileClose(1)
            Return False
        End Try
    End Function

#End Region

#Region "SUMA DE TOTALES CUENTAS POR COBRAR"
    ''' <summary>
    ''' Sums grid columns 7 and 8, counting rows whose column 5 is NCD as negative, and shows the
    ''' IGTF as 3% of the column 8 total.
    ''' </summary>
    Private Sub Suma_DIGTF(ByVal Nmoneda As String)
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim kol As Integer
        Dim Total(3) As Double
        Lreports.BorrarAqui()
        For kol = 0 To Lreports.dbh.Rows.Count - 1
            Dim tot1 As Double = 0
            Dim tot2 As Double = 0
            ' IsNumeric skips blank or text cells so that they add zero instead of throwing.
            If IsNumeric(Lreports.dbh.Item(7, kol).Value) Then tot1 = Lreports.dbh.Item(7, kol).Value
            If IsNumeric(Lreports.dbh.Item(8, kol).Value) Then tot2 = Lreports.dbh.Item(8, kol).Value
            ' Only positive values are negated, so an NCD amount already stored as negative stays
            ' negative.
            If Lreports.dbh.Item(5, kol).Value = "NCD" Then
                If tot1 > 0 Then tot1 = -tot1
                If tot2 > 0 Then tot2 = -tot2
            End If
            Total(0) += tot1
            Total(1) += tot2
        Next
        Lreports.lbl1.Text = "Nro. Operaciones"
        Lreports.lbl3.Text = "Total Documentos " & Nmoneda
        Lreports.lbl4.Text = "Total Base Imp. IGTF " & Nmoneda
        Lreports.lbl5.Text = "Total IGTF " & Nmoneda
        ' After the For loop kol equals Rows.Count, so this shows how many rows were summed.
        Lreports.lblp1.Text = kol
        Lreports.lblp3.Text = My_Formati(Total(0), decTot, 1)
        Lreports.lblp4.Text = My_Formati(Total(1), decTot, 1)
        ' For example, a column 8 value of 100 and an NCD row of 40 give a base of 60 and an IGTF
        ' of 1.80.
        Lreports.lblp5.Text = My_Formati(Total(1) * 0.03, decTot, 1)
    End Sub

#End Region

#Region "SUMA DE TOTALES INVENTARIO"

    ''' <summary>
    ''' Adds columns 7 to 18 of every row into Total(0) to Total(11), plus the branch and extra
    ''' columns when they apply, then writes labels and formatted totals.
    ''' </summary>
    Private Sub Suma_Inf_InvMensual()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim kol As Integer
        Dim Total(18) As Double
        Lreports.BorrarAqui()
        For kol = 0 To Lreports.dbh.Rows.Count - 1
            If IsNumeric(Lreports.dbh.Item(7, kol).Value) Then Total(0) += Lreports.dbh.Item(7, kol).Value
            If IsNumeric(Lreports.dbh.Item(8, kol).Value) Then Total(1) += Lreports.dbh.Item(8, kol).Value
            If IsNumeric(Lreports.dbh.Item(9, kol).Value) Then Total(2) += Lreports.dbh.Item(9, kol).Value
            If IsNumeric(Lreports.dbh.Item(10, kol).Value) Then Total(3) += Lreports.dbh.Item(10, kol).Value
            If IsNumeric(Lreports.dbh.Item(11, kol).Value) Then Total(4) += Lreports.dbh.Item(11, kol).Value
            If IsNumeric(Lreports.dbh.Item(12, kol).Value) Then Total(5) += Lreports.dbh.Item(12, kol).Value
            If IsNumeric(Lreports.dbh.Item(13, kol).Value) Then Total(6) += Lreports.dbh.Item(13, kol).Value
            If IsNumeric(Lreports.dbh.Item(14, kol).Value) Then Total(7) += Lreports.dbh.Item(14, kol).Value
            If IsNumeric(Lreports.dbh.Item(15, kol).Value) Then Total(8) += Lreports.dbh.Item(15, kol).Value
            If IsNumeric(Lreports.dbh.Item(16, kol).Value) Then Total(9) += Lreports.dbh.Item(16, kol).Value
            If IsNumeric(Lreports.dbh.Item(17, kol).Value) Then Total(10) += Lreports.dbh.Item(17, kol).Value
            If IsNumeric(Lreports.dbh.Item(18, kol).Value) Then Total(11) += Lreports.dbh.Item(18, kol).Value
            ' Columns 19 and 20 are summed only when SucurYes is positive; otherwise Total(12) and
            ' Total(13) stay zero.
            If SucurYes > 0 Then
                If IsNumeric(Lreports.dbh.Item(19, kol).Value) Then Total(12) += Lreports.dbh.Item(19, kol).Value
                If IsNumeric(Lreports.dbh.Item(20, kol).Value) Then Total(13) += Lreports.dbh.Item(20, kol).Value
            End If
            ' Columns 27 and 28 are summed only when the grid has more than 27 columns; otherwise
            ' Total(14) and Total(15) stay zero.
            If Lreports.dbh.ColumnCount > 27 Then
                If IsNumeric(Lreports.dbh.Item(27, kol).Value) Then Total(14) += Lreports.dbh.Item(27, kol).Value
                If IsNumeric(Lreports.dbh.Item(28, kol).Value) Then Total(15) += Lreports.dbh.Item(28, kol).Value
            End If
        Next
        Lreports.lbl1.Text = "Inv. Inicial Uni"
        Lreports.lbl2.Text = "Costo Inicial " & Mone.ToString
        Lreports.lbl4.Text = "Entradas Uni"
        Lreports.lbl5.Text = "Salidas Uni"
        Lreports.lbl6.Text = "Ajustado Uni"
        Lreports.lbl7.Text = "Exis. Actual Uni"
        Lreports.lbl8.Text = "Costo Entradas " & Mone.ToString
        Lreports.lbl9.Text = "Total Salidas " & Mone.ToString
        Lreports.lbl10.Text = "Costo Salidas " & Mone.ToString
        Lreports.lbl11.Text = "Costo Autocons " & Mone.ToString
        Lreports.lbl12.Text = "Costo Actual " & Mone.ToString
        Lreports.lbl13.Text = "Total " & IVApais.ToString & " " & Mone.ToString
        Lreports.lbl14.Text = "Total Salidas + " & IVApais.ToString & " " & Mone.ToString
        Lreports.lbl15.Text = "Enviado a Suc. "
        Lreports.lbl16.Text = "Recibido desde Sede"
        Lreports.lbl17.Text = "Total Comisión " & Mone.ToString
        ' Unit totals use 3 decimals and pass through FormatearTotalesenCantidades, while money
        ' totals use decTot.
        Lreports.lblp1.Text = FormatearTotalesenCantidades(My_Formati(Total(0), 3, 1))
        Lreports.lblp2.Text = My_Formati(Total(1), decTot, 1)
        Lreports.lblp4.Text = FormatearTotalesenCantidades(My_Formati(Total(3), 3, 1))
        Lreports.lblp5.Text = FormatearTotalesenCantidades(My_Formati(Total(4), 3, 1))
        Lreports.lblp6.Text = FormatearTotalesenCantidades(My_Formati(Total(5), 3, 1))
        Lreports.lblp7.Text = FormatearTotalesenCantidades(My_Formati(Total(6), 3, 1))
        Lreports.lblp8.Text = My_Formati(Total(7), decTot, 1)
        Lreports.lblp9.Text = My_Formati(Total(8), decTot, 1)
        Lreports.lblp10.Text = My_Formati(Total(9), decTot, 1)
        Lreports.lblp11.Text = My_Formati(Total(10), decTot, 1)
        Lreports.lblp12.Text = My_Formati(Total(11), decTot, 1)
        Lreports.lblp13.Text = My_Formati(Total(15), decTot, 1)
        ' Adds the column 15 total to the column 28 total; for example, 500 and 80 show as 580.
        Lreports.lblp14.Text = My_Formati(Total(8) + Total(15), decTot, 1)
        Lreports.lblp15.Text = FormatearTotalesenCantidades(My_Formati(Total(12), 3, 1))
        Lreports.lblp16.Text = My_Formati(Total(13), decTot, 1)
        Lreports.lblp17.Text = My_Formati(Total(14), decTot, 1)
    End Sub

#End Region

End Class
