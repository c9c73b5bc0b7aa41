' Loads three kinds of tab-separated text files, found under RutaMain and EmpFolder in the
' Servicios folder, into the shared Lreports.dbh grid: cheque lines, special currency operations
' and per-cashbox money summaries. Each loader builds its path from a fixed prefix plus nfile,
' resets the grid columns, then reads the file line by line through legacy file number 1. Each
' line is split on tabs, and its fields are mapped to columns, with amounts passed through
' My_Formati. Because all three use file number 1, one must close it before another opens it. Each
' returns True only when the grid ends with at least one row.
Imports System.Text
Imports System.Web.Script.Serialization
Imports MySql.Data.MySqlClient
Imports TfhkaNet.IF.VE
Imports System.Drawing.Printing
Imports VmaxComVe

Partial Public Class ReportsAll


    ''' <summary>
    ''' Fills a six-column grid from CHK&lt;nfile&gt;.cqs. Fields 0 and 2 to 6 become date,
    ''' reference, bank, formatted amount, order and concept. Field 1 is read only by the intlo
    ''' test.
    ''' </summary>
    Friend Function Inf_ChequesInt(ByVal nfile As String, ByVal intlo As Short) As Boolean
        Dim Rutarc As String
        Dim LineString As StringBuilder = New StringBuilder
        ' For nfile "5" the path ends in Servicios\CHK5.cqs.
        Rutarc = RutaMain.ToString & EmpFolder & "Servicios\CHK" & nfile & ".cqs"

        Try

            Lreports.BorrarAqui()
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Fecha")
            Lreports.dbh.Columns.Add(1, "Referencia")
            Lreports.dbh.Columns.Add(2, "Banco")
            Lreports.dbh.Columns.Add(3, "Monto " & Mone.ToString)
            Lreports.dbh.Columns.Add(4, "Pedido")
            Lreports.dbh.Columns.Add(5, "Concepto")

            Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            FileOpen(1, Rutarc, OpenMode.Input)


            While Not EOF(1)
                Dim paCQ(8) As String
                ' Emptying the builder on each pass keeps only the current line in it.
                LineString.Length = 0
                LineString.Append(LineInput(1))
                ' Split replaces the nine-slot array with one sized to the line. A line with fewer
                ' than seven fields makes paCQ(6) throw, and the Catch turns that into False,
                ' though rows added earlier stay in the grid.
                paCQ = Split(LineString.ToString(), vbTab)

                ' And does not short-circuit, so paCQ(1) is converted and compared with 2 on every
                ' line whatever intlo is. A non-numeric field 1 raises an exception and ends the
                ' read through the Catch.
                If intlo = 1 And paCQ(1) = 2 Then
                    Lreports.dbh.Rows.Add(paCQ(0), paCQ(2), paCQ(3), My_Formati(paCQ(4), decTot, 1), paCQ(5), paCQ(6))

                Else

                    Lreports.dbh.Rows.Add(paCQ(0), paCQ(2), paCQ(3), My_Formati(paCQ(4), decTot, 1), paCQ(5), paCQ(6))

                End If

            End While

            ' An empty file leaves zero rows and returns False.
            If Lreports.dbh.RowCount > 0 Then
                Return True

            Else
                Return False

            End If

        Catch ex As Exception
            ' Finally also runs FileClose(1), after either return path.
            FileClose(1)
            Return False
        Finally
            FileClose(1)

        End Try



    End Function

    ''' <summary>
    ''' Loads SpDifMoney&lt;nfile&gt;.dat into a seven-column grid and, when fechaexacta is given,
    ''' keeps only lines with that date. It then calls Suma_Especial before judging the result.
    ''' </summary>
    Friend Function Inf_EspecialesAll(ByVal nfile As String, ByVal fechaexacta As String) As Boolean
        Dim Rutarc As String, LineString As StringBuilder = New StringBuilder
        Rutarc = RutaMain.ToString & EmpFolder & "Servicios\SpDifMoney" & nfile & ".dat"

        Try
            Lreports.BorrarAqui()
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Fecha")
            Lreports.dbh.Columns.Add(1, "Moneda")
            Lreports.dbh.Columns.Add(2, "Valor Moneda")
            Lreports.dbh.Columns.Add(3, "Valor Cambio " & Mone.ToString)
            Lreports.dbh.Columns.Add(4, "Valor Total " & Mone.ToString)
            Lreports.dbh.Columns.Add(5, "Operación")
            Lreports.dbh.Columns.Add(6, "Concepto")

            Lreports.dbh.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            FileOpen(1, Rutarc, OpenMode.Input)

            While Not EOF(1)
                Dim paCQ(8) As String
                Dim comparacion As Boolean
                LineString.Length = 0
                LineString.Append(LineInput(1))
                ' Mid(..., 2) drops the first character of the line before splitting, so field 0
                ' begins at the second character.
                paCQ = Split(Mid(LineString.ToString, 2), vbTab)

                comparacion = True
                ' An empty fechaexacta keeps every line. Otherwise the test is an exact string
                ' comparison, so a date written in another format does not match.
                If fechaexacta <> "" Then
                    If fechaexacta = paCQ(0) Then
                        comparacion = True
                    Else
                        comparacion = False
                    End If

                End If


                If comparacion = True Then

                    ' Fields 3 to 5 are the three formatted amounts. Field 1, the operation, is
                    ' shown after them in column 5.
                    Lreports.dbh.Rows.Add(paCQ(0), paCQ(2), My_Formati(paCQ(3), decTot, 1), My_Formati(paCQ(4), decTot, 1), My_Formati(paCQ(5), decTot, 1), paCQ(1), paCQ(6))

                End If

            End While

            FileClose(1)

            ' This call comes after the file is closed and every matching row is added. The
            ' RowCount test below runs after it, so it counts whatever the grid holds at that
            ' point.
            Suma_Especial()

            If Lreports.dbh.RowCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            FileClose(1)

            Return False
        End Try


    End Function

    ''' <summary>
    ''' Loads Nsicpall&lt;nfile&gt;.Res into a 27-column grid that has one three-currency block per
    ''' payment type. It handles two line layouts: lines whose field 0 is "*", and lines without
    ''' that marker.
    ''' </summary>
    Friend Function Inf_RepTranscajasMoney(ByVal nfile As String, ByVal fechaexacta As String) As Boolean
        'En caso de ser todos los pagos anteriores a la apertura de caja 
        Dim Rutarc As String, LineString As StringBuilder = New StringBuilder

        Rutarc = RutaMain.ToString & EmpFolder & "Servicios\Nsicpall" & nfile & ".Res"
        ' When the file is missing, the method returns False before touching the label or grid, so
        ' the previous report stays on screen.
        If Not My.Computer.FileSystem.FileExists(Rutarc) Then
            Return False
        End If

        Lreports.lblmor.Text = ""

        ' BorrarAqui is not called here, unlike in the other two loaders. Only the label, columns
        ' and rows are reset.
        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.dbh.Columns.Add(0, "Fecha")
        Lreports.dbh.Columns.Add(1, "Equipo")
        Lreports.dbh.Columns.Add(2, "Operador")
        Lreports.dbh.Columns.Add(3, "Fondo Caja " & Mone.ToString)
        Lreports.dbh.Columns.Add(4, "Fondo Caja " & Monex1.ToString)
        Lreports.dbh.Columns.Add(5, "Fondo Caja " & Monex2.ToString)
        Lreports.dbh.Columns.Add(6, "Efectivo " & Mone.ToString)
        Lreports.dbh.Columns.Add(7, "Efectivo " & Monex1.ToString)
        Lreports.dbh.Columns.Add(8, "Efectivo " & Monex2.ToString)
        Lreports.dbh.Columns.Add(9, "T. Débito " & Mone.ToString)
        Lreports.dbh.Columns.Add(10, "T. Débito " & Monex1.ToString)
        Lreports.dbh.Columns.Add(11, "T. Débito " & Monex2.ToString)
        Lreports.dbh.Columns.Add(12, "T. Crédito " & Mone.ToString)
        Lreports.dbh.Columns.Add(13, "T. Crédito " & Monex1.ToString)
        Lreports.dbh.Columns.Add(14, "T. Crédito " & Monex2.ToString)
        Lreports.dbh.Columns.Add(15, "Transferencias " & Mone.ToString)
        Lreports.dbh.Columns.Add(16, "Transferencias " & Monex1.ToString)
        Lreports.dbh.Columns.Add(17, "Transferencias " & Monex2.ToString)
        Lreports.dbh.Columns.Add(18, "Pago Movil " & Mone.ToString)
        Lreports.dbh.Columns.Add(19, "Pago Movil " & Monex1.ToString)
        Lreports.dbh.Columns.Add(20, "Pago Movil " & Monex2.ToString)
        Lreports.dbh.Columns.Add(21, "Por Cobrar " & Mone.ToString)
        Lreports.dbh.Columns.Add(22, "Notas de Crédito " & Mone.ToString)
        Lreports.dbh.Columns.Add(23, "Cheques " & Mone.ToString)
        Lreports.dbh.Columns.Add(24, "Retenciones " & Mone.ToString)
        Lreports.dbh.Columns.Add(25, "No definido " & Mone.ToString)
        Lreports.dbh.Columns.Add(26, "Process ")

        ' Columns 3 to 25 are right-aligned, and the Process column keeps the default alignment.
        Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(21).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(22).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(23).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(24).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(25).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The column setup sits outside the Try, so only file and parsing errors become a False
        ' return.
        Try

            FileOpen(1, Rutarc, OpenMode.Input)
            While Not EOF(1)
                Dim paCQ(30) As String
                Dim bandera1 As Boolean
                Dim comparacion As Boolean, CadFecha As String
                LineString.Length = 0
                ' Six empty fields are appended before the split so short lines still reach the
                ' highest index read. For example, a starred line with fields 0 to 23 gains empty
                ' fields 24 to 29, so paCQ(24) to paCQ(26) are empty strings and no index error
                ' occurs.
                LineString.Append(LineInput(1) & StrDup(6, vbTab))
                paCQ = Split(LineString.ToString, vbTab)
                bandera1 = False
                comparacion = True
                CadFecha = paCQ(0)
                ' A "*" in field 0 marks the layout where the date is in field 1 and every later
                ' field sits one place to the right. CadFecha follows that shift so the date
                ' filter compares the right field.
                If paCQ(0) = "*" Then
                    bandera1 = True
                    CadFecha = paCQ(1)
                End If

                ' An empty fechaexacta keeps every line. Otherwise only an exact string match on
                ' CadFecha is shown.
                If fechaexacta <> "" Then
                    If fechaexacta <> CadFecha Then
                        comparacion = False
                    End If

                End If

                If comparacion = True Then
                    If bandera1 = True Then
                        ' In the starred layout, fields 1 to 3 give date, Equipo and Operador, and
                        ' fields 4 to 18 fill the five blocks through Transferencias. Fields 24 to
                        ' 26 fill Pago Movil, and fields 19 to 23 fill Por Cobrar through No
                        ' definido. That makes 26 values, so Process stays empty.
                        Lreports.dbh.Rows.Add(paCQ(1), paCQ(2), paCQ(3), My_Formati(paCQ(4), decTot, 1), My_Formati(paCQ(5), decTot, 1), My_Formati(paCQ(6), decTot, 1),
                                     My_Formati(paCQ(7), decTot, 1), My_Formati(paCQ(8), decTot, 1), My_Formati(paCQ(9), decTot, 1),
                                     My_Formati(paCQ(10), decTot, 1), My_Formati(paCQ(11), decTot, 1), My_Formati(paCQ(12), decTot, 1),
                                     My_Formati(paCQ(13), decTot, 1), My_Formati(paCQ(14), decTot, 1), My_Formati(paCQ(15), decTot, 1),
                                     My_Formati(paCQ(16), decTot, 1), My_Formati(paCQ(17), decTot, 1), My_Formati(paCQ(18), decTot, 1),
                                     My_Formati(paCQ(24), decTot, 1), My_Formati(paCQ(25), decTot, 1), My_Formati(paCQ(26), decTot, 1),
                                     My_Formati(paCQ(19), decTot, 1), My_Formati(paCQ(20), decTot, 1), My_Formati(paCQ(21), decTot, 1),
                                        My_Formati(paCQ(22), decTot, 1), My_Formati(paCQ(23), decTot, 1))

                    Else

                        ' In the unstarred layout, fields 0 to 17 map straight to columns 0 to 17
                        ' and Pago Movil gets three formatted zeros. Fields 18 to 23 fill columns
                        ' 21 to 26, so field 18 appears under Por Cobrar and field 23 under
                        ' Process.
                        Lreports.dbh.Rows.Add(paCQ(0), paCQ(1), paCQ(2), My_Formati(paCQ(3), decTot, 1), My_Formati(paCQ(4), decTot, 1), My_Formati(paCQ(5), decTot, 1),
                                    My_Formati(paCQ(6), decTot, 1), My_Formati(paCQ(7), decTot, 1), My_Formati(paCQ(8), decTot, 1),
                                     My_Formati(paCQ(9), decTot, 1), My_Formati(paCQ(10), decTot, 1), My_Formati(paCQ(11), decTot, 1),
                                     My_Formati(paCQ(12), decTot, 1), My_Formati(paCQ(13), decTot, 1), My_Formati(paCQ(14), decTot, 1),
                                     My_Formati(paCQ(15), decTot, 1), My_Formati(paCQ(16), decTot, 1), My_Formati(paCQ(17), decTot, 1),
                                     My_Formati(0, decTot, 1), My_Formati(0, decTot, 1), My_Formati(0, decTot, 1),
                                     My_Formati(paCQ(18), decTot, 1), My_Formati(paCQ(19), decTot, 1), My_Formati(paCQ(20), decTot, 1),
                                     My_Formati(paCQ(21), decTot, 1), My_Formati(paCQ(22), decTot, 1), My_Formati(paCQ(23), decTot, 1))
                    End If

                End If

            End While

            FileClose(1)

            ' This runs after the file is closed and all rows are loaded. The result below counts
            ' the grid as it stands afterwards.
            SumaRepTrMoney()

            If Lreports.dbh.RowCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' A read or parse error closes file number 1 and returns False, and rows added before
            ' the failure remain in the grid.
            FileClose(1)

            Return False
        End Try

    End Function


End Class
