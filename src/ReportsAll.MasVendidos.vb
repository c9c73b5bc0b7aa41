' Builds product report grids on the Lreports form from tab-separated .Res files found under
' RutaMain, EmpFolder and Data. Two of the functions follow one path: they fill the grid dbhResult
' with every line whose Salidas field passes a filter, sort that grid descending on the field,
' copy at most its first 81 rows into dbh, then call SumaMostSealed. Inf_RemovidosFromSeald writes
' straight into dbh and then calls SumaInformeRemovidosVenta. All three read through VB file
' number 1 and return False on any exception. Option Strict Off lets the strings from Split be
' used as numbers without explicit casts.
Option Strict Off
Option Explicit On
Partial Public Class ReportsAll
    ''' <summary>
    ''' Prefers the fR-IN file for nfile and falls back to R-IN. If neither exists, FileOpen throws
    ''' and the function returns False, after dbhResult has already been rebuilt with empty columns.
    ''' With condiciona True it keeps lines whose Salidas (field 11) is above zero; with False it
    ''' keeps lines where that field is exactly zero. A negative value is dropped in both modes. It
    ''' returns True only when rows reached dbh and the copy finished.
    ''' </summary>
    Friend Function Inf_ProductosMostSealedMonth(ByVal nfile As String, ByVal condiciona As Boolean) As Boolean
        Dim fontix As Boolean ' para saber si a la ruta la conmuto o no

        Dim wtw As String
        Dim n As Integer
        Dim nn As Integer

        wtw = RutaMain.ToString & EmpFolder & "Data\fR-IN" & nfile & ".Res"
        If My.Computer.FileSystem.FileExists(wtw) = False Then
            wtw = RutaMain.ToString & EmpFolder & "Data\R-IN" & nfile & ".Res"
            fontix = True
        End If

        Dim x As New System.Text.StringBuilder
        Dim lineaReport As String()

        ' Both grids are rebuilt on each call, so column indexes 0 to 16 here line up one to one
        ' with fields 0 to 16 of each file line.
        Lreports.dbhResult.Columns.Clear()
        Lreports.dbhResult.Rows.Clear()
        Lreports.dbhResult.Columns.Add(0, "Codigo")
        Lreports.dbhResult.Columns.Add(1, "Producto")
        Lreports.dbhResult.Columns.Add(2, "ID Depart")
        Lreports.dbhResult.Columns.Add(3, "Departamento")
        Lreports.dbhResult.Columns.Add(4, "ID Provee")
        Lreports.dbhResult.Columns.Add(5, "Proveedor")
        Lreports.dbhResult.Columns.Add(6, "" & IVApais.ToString)
        Lreports.dbhResult.Columns.Add(7, "Inventario Inicial")
        Lreports.dbhResult.Columns.Add(8, "Costo Inicial " & Mone.ToString)
        Lreports.dbhResult.Columns.Add(9, "Costo Promedio " & Mone.ToString)
        Lreports.dbhResult.Columns.Add(10, "Entradas")
        Lreports.dbhResult.Columns.Add(11, "Salidas")
        ' Programmatic mode stops a header click from sorting this column automatically; its order
        ' comes from the explicit Sort call after loading.
        Lreports.dbhResult.Columns(11).SortMode = DataGridViewColumnSortMode.Programmatic
        Lreports.dbhResult.Columns.Add(12, "Ajustado")
        Lreports.dbhResult.Columns.Add(13, "Existencia actual")
        Lreports.dbhResult.Columns.Add(14, "Costo Entradas " & Mone.ToString)
        Lreports.dbhResult.Columns.Add(15, "Total Salidas" & Mone.ToString)
        Lreports.dbhResult.Columns.Add(16, "Costo Salidas" & Mone.ToString)
        Try
            ' If neither candidate file exists this throws, and the Catch closes handle 1 and
            ' returns False.
            FileOpen(1, wtw, OpenMode.Input)
            Do While Not EOF(1)
                ReDim lineaReport(22)
                x.Length = 0
                x.Append(LineInput(1))
                ' Sixteen appended tabs guarantee at least seventeen fields, so indexes 0 to 16
                ' exist even on an empty line.
                lineaReport = Split(x.ToString + Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9), Chr(9))
                ' Lines with a non-numeric Salidas are skipped entirely, such as an empty line,
                ' where field 11 is one of the appended blanks.
                If IsNumeric(lineaReport(11)) Then
                    ' A blank or text Costo Salidas becomes 0, so the later copy into dbh passes a
                    ' number to My_Formati.
                    If Not IsNumeric(lineaReport(16)) Then
                        lineaReport(16) = 0
                    End If

                    If condiciona Then
                        ' Example: a Salidas of "3" is kept here, but "0" and "-1" are not.
                        If CDbl(lineaReport(11)) > 0 Then
                            Lreports.dbhResult.Rows.Add(lineaReport(0), lineaReport(1), lineaReport(2), lineaReport(3), lineaReport(4), lineaReport(5), lineaReport(6), lineaReport(7), lineaReport(8), lineaReport(9), lineaReport(10), lineaReport(11), lineaReport(12), lineaReport(13), lineaReport(14), lineaReport(15), lineaReport(16))
                        End If
                    Else
                        ' This is an exact comparison with zero: "0.00" passes and "-1" is
                        ' dropped.
                        If CDbl(lineaReport(11)) = 0 Then
                            Lreports.dbhResult.Rows.Add(lineaReport(0), lineaReport(1), lineaReport(2), lineaReport(3), lineaReport(4), lineaReport(5), lineaReport(6), lineaReport(7), lineaReport(8), lineaReport(9), lineaReport(10), lineaReport(11), lineaReport(12), lineaReport(13), lineaReport(14), lineaReport(15), lineaReport(16))
                        End If
                    End If


                End If
            Loop
        Catch ex2 As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try

        ' Exit Function leaves the result at its default of False. An empty filtered result
        ' therefore reports failure, and dbh keeps whatever it held before.
        If Lreports.dbhResult.RowCount < 1 Then Exit Function

        ' OrdenarColumnaNumerica is given descending order and column 11 and is used as the row
        ' comparer. The rows sorted to the top are the ones the copy loop below keeps.
        If Lreports.dbhResult.Rows.Count > 0 Then Lreports.dbhResult.Sort(New OrdenarColumnaNumerica(SortOrder.Descending, 11))
        Try
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()

            Lreports.dbh.Columns.Add(0, "Codigo")
            Lreports.dbh.Columns.Add(1, "Producto")
            Lreports.dbh.Columns.Add(2, "ID Depart")
            Lreports.dbh.Columns.Add(3, "Departamento")
            Lreports.dbh.Columns.Add(4, "ID Provee")
            Lreports.dbh.Columns.Add(5, "Proveedor")
            Lreports.dbh.Columns.Add(6, "" & IVApais.ToString)
            Lreports.dbh.Columns.Add(7, "Costo Promedio " & Mone.ToString)
            Lreports.dbh.Columns.Add(8, "Salidas")
            Dim CostoTot2 As String = ""
            ' yesIva only changes the header wording; the values copied into column 9 come from
            ' field 15 either way.
            If yesIva Then
                CostoTot2 = "Total Salidas C/" & IVApais.ToString & " " & Mone.ToString
            Else
                CostoTot2 = "Total Salidas S/" & IVApais.ToString & " " & Mone.ToString
            End If
            Lreports.dbh.Columns.Add(9, CostoTot2)
            Lreports.dbh.Columns.Add(10, "Costo Salidas" & Mone.ToString)
            Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            n = Lreports.dbhResult.RowCount - 1
            ' Caps the copy at 81 rows, indexes 0 to 80. With 200 filtered rows n becomes 80; with
            ' 5 rows n is 4 and all of them are copied.
            If n > 80 Then n = 80
            For nn = 0 To n
                ' Staging columns 0 to 6 map across unchanged, 9 goes to Costo Promedio, 11 to
                ' Salidas, and 15 and 16 to the two totals. The inventory, entry and adjustment
                ' columns stay only in dbhResult.
                Lreports.dbh.Rows.Add(Lreports.dbhResult(0, nn).Value, Lreports.dbhResult(1, nn).Value, Lreports.dbhResult(2, nn).Value, Lreports.dbhResult(3, nn).Value, Lreports.dbhResult(4, nn).Value, Lreports.dbhResult(5, nn).Value, Lreports.dbhResult(6, nn).Value, My_Formati(Lreports.dbhResult(9, nn).Value, decTot, 1), Lreports.dbhResult(11, nn).Value, My_Formati(Lreports.dbhResult(15, nn).Value, decTot, 1), My_Formati(Lreports.dbhResult(16, nn).Value, decTot, 1))
            Next
            ' Runs once dbh holds the copied rows; an exception raised here also makes the
            ' function return False.
            SumaMostSealed()
            Inf_ProductosMostSealedMonth = True
        Catch ex2 As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same flow over the P-IN files, preferring fP-IN, with a ten-column staging
    ''' layout where Salidas is field 7. Unlike the other function, it returns False before touching
    ''' either grid when neither file exists. The Costo Promedio shown in dbh is not read from the
    ''' file but computed for each row from total cost and quantity.
    ''' </summary>
    Friend Function Inf_ProductosMostSealedDay(ByVal nfile As String, ByVal condiciona As Boolean) As Boolean
        Dim fontix As Boolean ' para saber si a la ruta la conmuto o no

        Dim wtw As String
        Dim n As Integer
        Dim nn As Integer

        wtw = RutaMain.ToString & EmpFolder & "Data\fP-IN" & nfile & ".Res"
        If My.Computer.FileSystem.FileExists(wtw) = False Then
            wtw = RutaMain.ToString & EmpFolder & "Data\P-IN" & nfile & ".Res"
            fontix = True
        End If

        If My.Computer.FileSystem.FileExists(wtw) = False Then Exit Function

        Dim x As New System.Text.StringBuilder
        Dim lineaReport As String()

        Lreports.dbhResult.Columns.Clear()
        Lreports.dbhResult.Rows.Clear()
        Lreports.dbhResult.Columns.Add(0, "Codigo")
        Lreports.dbhResult.Columns.Add(1, "Producto")
        Lreports.dbhResult.Columns.Add(2, "ID Depart")
        Lreports.dbhResult.Columns.Add(3, "Departamento")
        Lreports.dbhResult.Columns.Add(4, "ID Provee")
        Lreports.dbhResult.Columns.Add(5, "Proveedor")
        Lreports.dbhResult.Columns.Add(6, "" & IVApais.ToString)
        Lreports.dbhResult.Columns.Add(7, "Salidas")
        Lreports.dbhResult.Columns(7).SortMode = DataGridViewColumnSortMode.Programmatic
        Lreports.dbhResult.Columns.Add(8, "Total Salidas S/" & IVApais.ToString & " " & Mone.ToString)
        Lreports.dbhResult.Columns.Add(9, "Total Costo " & Mone.ToString)
        Lreports.dbhResult.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbhResult.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbhResult.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Try
            FileOpen(1, wtw, OpenMode.Input)
            Do While Not EOF(1)
                ReDim lineaReport(22)
                x.Length = 0
                x.Append(LineInput(1))
                ' Eight appended tabs add nine fields. A row reaches Rows.Add only when field 7 is
                ' numeric, which needs at least eight real fields, so indexes 8 and 9 exist at
                ' that point.
                lineaReport = Split(x.ToString + Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9), Chr(9))
                ' condiciona works as in the other function: True keeps Salidas above zero, and
                ' False keeps exactly zero.
                If IsNumeric(lineaReport(7)) Then
                    If condiciona Then
                        If CDbl(lineaReport(7)) > 0 Then
                            Lreports.dbhResult.Rows.Add(lineaReport(0), lineaReport(1), lineaReport(2), lineaReport(3), lineaReport(4), lineaReport(5), lineaReport(6), lineaReport(7), lineaReport(8), lineaReport(9))
                        End If
                    Else
                        If CDbl(lineaReport(7)) = 0 Then
                            Lreports.dbhResult.Rows.Add(lineaReport(0), lineaReport(1), lineaReport(2), lineaReport(3), lineaReport(4), lineaReport(5), lineaReport(6), lineaReport(7), lineaReport(8), lineaReport(9))
                        End If
                    End If
                End If
            Loop
        Catch ex2 As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try

        If Lreports.dbhResult.RowCount < 1 Then Exit Function

        ' Sorted descending on Salidas, which is column 7 in this layout.
        If Lreports.dbhResult.Rows.Count > 0 Then Lreports.dbhResult.Sort(New OrdenarColumnaNumerica(SortOrder.Descending, 7))
        Try
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Codigo")
            Lreports.dbh.Columns.Add(1, "Producto")
            Lreports.dbh.Columns.Add(2, "ID Depart")
            Lreports.dbh.Columns.Add(3, "Departamento")
            Lreports.dbh.Columns.Add(4, "ID Provee")
            Lreports.dbh.Columns.Add(5, "Proveedor")
            Lreports.dbh.Columns.Add(6, "" & IVApais.ToString)
            Lreports.dbh.Columns.Add(7, "Costo Promedio " & Mone.ToString)
            Lreports.dbh.Columns.Add(8, "Salidas")
            Dim CostoTot2 As String = ""
            If yesIva Then
                CostoTot2 = "Total Salidas C/" & IVApais.ToString & " " & Mone.ToString
            Else
                CostoTot2 = "Total Salidas S/" & IVApais.ToString & " " & Mone.ToString
            End If
            Lreports.dbh.Columns.Add(9, CostoTot2)
            Lreports.dbh.Columns.Add(10, "Costo Salidas" & Mone.ToString)
            Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dim losalidas As Double
            ' Same cap as the other function: at most 81 rows, indexes 0 to 80.
            n = Lreports.dbhResult.RowCount - 1
            If n > 80 Then n = 80
            For nn = 0 To n
                ' If column 9 is not numeric or Salidas is 0, losalidas is 0 for this row.
                losalidas = 0
                ' Column 7 always converts here, since each staged row passed IsNumeric on that
                ' field.
                If IsNumeric(Lreports.dbhResult(9, nn).Value) AndAlso CDbl(Lreports.dbhResult(7, nn).Value) <> 0 Then
                    ' Average cost is total cost divided by quantity, so 150 over 3 gives 50. With
                    ' condiciona False every Salidas is 0, so the division is skipped.
                    losalidas = CDbl(Lreports.dbhResult(9, nn).Value) / CDbl(Lreports.dbhResult(7, nn).Value)
                End If

                ' dbh column 8 takes Salidas unformatted, while the two totals from staging
                ' columns 8 and 9 go through My_Formati with decTot.
                Lreports.dbh.Rows.Add(Lreports.dbhResult(0, nn).Value, Lreports.dbhResult(1, nn).Value, Lreports.dbhResult(2, nn).Value, Lreports.dbhResult(3, nn).Value, Lreports.dbhResult(4, nn).Value, Lreports.dbhResult(5, nn).Value, Lreports.dbhResult(6, nn).Value, My_Formati(losalidas, decTot, 1), Lreports.dbhResult(7, nn).Value, My_Formati(Lreports.dbhResult(8, nn).Value, decTot, 1), My_Formati(Lreports.dbhResult(9, nn).Value, decTot, 1))
            Next
            ' Runs once dbh holds the copied rows; an exception raised here makes the function
            ' return False.
            SumaMostSealed()
            Inf_ProductosMostSealedDay = True
        Catch ex2 As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Lists lines from the PMi-DEV file named by the last seven characters of nfile, writing them
    ''' straight into a fourteen-column dbh. porcomo 1 keeps every line. Any other value keeps only
    ''' lines whose field 0, minus its first character and with slashes turned into hyphens, equals
    ''' nfile. tiposervicio 1 further keeps only lines whose field 13 has the value 1. The function
    ''' returns True only when at least one row was added.
    ''' </summary>
    Friend Function Inf_RemovidosFromSeald(ByVal nfile As String, ByVal porcomo As Short, ByVal tiposervicio As Short) As Boolean
        Dim lineaReport As String()
        Dim wtw As String
        ' Right takes the last seven characters, so only the end of nfile picks the file, while
        ' the whole of nfile is used for matching below.
        wtw = RutaMain.ToString & EmpFolder & "Data\PMi-DEV" & Microsoft.VisualBasic.Right(nfile, 7) & ".Res"
        If My.Computer.FileSystem.FileExists(wtw) = False Then Exit Function
        Dim x As New System.Text.StringBuilder
        ' Cleared only once the file is known to exist; a missing file returns False with the
        ' label and grid untouched.
        Lreports.lblmor.Text = ""
        Try
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Fecha")
            Lreports.dbh.Columns.Add(1, "Hora")
            Lreports.dbh.Columns.Add(2, "Cantidad")
            Lreports.dbh.Columns.Add(3, "Codigo")
            Lreports.dbh.Columns.Add(4, "Producto")
            Lreports.dbh.Columns.Add(5, "Precio UNI " & Mone.ToString)
            Lreports.dbh.Columns.Add(6, "Sub Total " & Mone.ToString)

            Lreports.dbh.Columns.Add(7, "Lugar")
            Lreports.dbh.Columns.Add(8, "Cuenta")
            Lreports.dbh.Columns.Add(9, "Usuario")
            Lreports.dbh.Columns.Add(10, "ID Vend")
            Lreports.dbh.Columns.Add(11, "Equipo")
            Lreports.dbh.Columns.Add(12, "Usario SO")
            Lreports.dbh.Columns.Add(13, "CCE")

            Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            FileOpen(1, wtw, OpenMode.Input)
            Do While Not EOF(1)
                ReDim lineaReport(15)
                x.Length = 0
                x.Append(LineInput(1))
                ' Four appended tabs add five fields, and index 13 is read. A line with fewer than
                ' ten fields is skipped.
                lineaReport = Split(x.ToString + Chr(9) & Chr(9) & Chr(9) & Chr(9), Chr(9))
                If UBound(lineaReport) < 13 Then Continue Do
                Dim nfile2 As String = Replace(nfile, "-", "/")
                Dim sigue As Boolean = False
                ' Field 0 carries one leading character before the value compared with nfile. The
                ' stripped value is also what the Fecha column shows.
                Dim nfile3 As String = Mid(lineaReport(0), 2)
                If porcomo = 1 Then
                    sigue = True
                Else
                    ' Example: nfile "A-B" matches a field 0 of "xA/B", because dropping the first
                    ' character gives "A/B" and its slashes become hyphens.
                    If Replace(nfile3, "/", "-") = nfile Then
                        sigue = True
                    End If
                End If
                ' Val reads leading digits and gives 0 for text, so a blank or non-numeric field
                ' 13 is dropped when tiposervicio is 1.
                If tiposervicio = 1 And Val(lineaReport(13)) <> 1 Then
                    sigue = False
                End If

                If sigue Then
                    ' The prices in columns 5 and 6 go through My_Formati, and column 13 is stored
                    ' as the number from Val rather than as the raw text.
                    Lreports.dbh.Rows.Add(nfile3, lineaReport(1), lineaReport(2), lineaReport(3), lineaReport(4), My_Formati(lineaReport(5), decTot, 1), My_Formati(lineaReport(6), decTot, 1), lineaReport(7), lineaReport(8), lineaReport(9), lineaReport(10), lineaReport(11), lineaReport(12), Val(lineaReport(13)))
                End If
            Loop
            ' Handle 1 is closed before SumaInformeRemovidosVenta runs, so that call sees dbh
            ' fully loaded.
            FileClose(1)
            SumaInformeRemovidosVenta()

            ' A file with no matching lines still leaves dbh with its fourteen headers, but the
            ' function returns False.
            If Lreports.dbh.RowCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Closes handle 1 on failure too, since all three functions reuse file number 1.
            FileClose(1)

            Return False
        End Try
    End Function



End Class
