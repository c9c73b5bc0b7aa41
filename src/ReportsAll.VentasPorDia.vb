' Builds daily report grids from tab-separated text files under the company folder and loads them
' into the shared grid Lreports.dbh. Each function clears that grid's columns and rows, defines
' its own headers (some labelled with the currency Mone and the tax name IVApais), and reads its
' file line by line through file number 1. It maps fields by position into grid rows, then calls a
' totals routine before reporting whether anything was loaded. All of them share file number 1 and
' the same grid, so only one can run at a time, and each closes file 1 in Finally. Errors are
' caught and returned as False rather than thrown.
Imports Clinicas.ModMain
Imports Clinicas.DataBase
Imports Clinicas.Lreports
Partial Public Class ReportsAll

    ''' <summary>
    ''' Loads per-seller daily totals from Cuentas\&lt;mia&gt;.Ss1. Each line holds seller ID,
    ''' amount sold (passed through My_Formati with decTot), pieces and hour, and fields past the
    ''' fourth are ignored. A missing file, or a line with fewer than four fields, raises and yields
    ''' False.
    ''' </summary>
    Friend Function Inf_VendedoresDiario(ByVal mia As String) As Boolean
        Dim cadena As New System.Text.StringBuilder
        Dim datos As String()
        Try
            ' Clearing columns as well as rows discards the previous report's layout, since each
            ' report in this class defines different columns on the same grid.
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "ID Vendedor")
            Lreports.dbh.Columns.Add(1, "Total Vendido " & Mone.ToString)
            Lreports.dbh.Columns.Add(2, "Total Piezas")
            Lreports.dbh.Columns.Add(3, "Hora")

            FileOpen(1, RutaMain.ToString & EmpFolder & "Cuentas\" & mia & ".Ss1", OpenMode.Input)
            While Not EOF(1)
                ' The ReDim is replaced by the array Split returns on the next line, so the
                ' array's length follows the line's field count, not 7.
                ReDim datos(6)
                cadena.Length = 0
                cadena.Append(LineInput(1))
                datos = Split(cadena.ToString, Chr(9))

                Lreports.dbh.Rows.Add(datos(0), My_Formati(datos(1), decTot, 1), datos(2), datos(3))
            End While

            ' Totals are added only after every data row is in, and the row count below is taken
            ' after this call.
            SumaVendedoresDiario()
            FileClose(1)

            If Lreports.dbh.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            FileClose(1)
        End Try
    End Function
    ''' <summary>
    ''' Lists records from Data\E_A_I&lt;nfile&gt;.Res whose first field equals ehow, optionally
    ''' restricted to one date. Fields are placed by position: date 4, code 1, product 2, quantity
    ''' 3, cost 7, price 6, hour 5, then fields 8 to 10, and a currency name looked up from the
    ''' number in field 11.
    ''' </summary>
    Friend Function Inf_Prod_Ing_Ajus(ByVal nfile As String, ByVal ehow As Short, ByVal efecha As String) As Boolean
        Dim dire As String
        Dim cadena As New System.Text.StringBuilder
        Dim contador As Integer

        dire = RutaMain.ToString & EmpFolder & "Data\E_A_I" & nfile & ".Res"
        Try

            With Lreports.dbh
                .Columns.Clear()
                .Rows.Clear()

                'enca de mostrador
                .Columns.Add(0, "Fecha")
                .Columns.Add(1, "Codigo")
                .Columns.Add(2, "Producto")
                .Columns.Add(3, "Cantidad")
                .Columns.Add(4, "Costo Uni. *")
                .Columns.Add(5, "Precio 1 *")
                .Columns.Add(6, "Hora")
                .Columns.Add(7, "Detalle")
                .Columns.Add(8, "Usuario")
                .Columns.Add(9, "Equipo")
                .Columns.Add(10, "Moneda *")
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With
            FileOpen(1, dire, OpenMode.Input)
            While Not EOF(1)
                Dim dato(22) As String
                Dim busca As String
                Dim busbus As String
                cadena.Length = 0
                cadena.Append(LineInput(1))

                ' The five padding tabs add five empty fields, so a line with seven fields still
                ' reaches index 11, with fields 7 to 11 read as empty strings. A shorter line
                ' raises at Rows.Add, and the whole report returns False.
                dato = Split(cadena.ToString & StrDup(5, Chr(9)), Chr(9))
                Dim ccod As String = ""
                Dim cdoc As String = ""
                busca = ""
                busbus = ""
                ' With efecha empty, busca and busbus both stay empty, so the date test always
                ' passes. Otherwise field 4 must equal efecha as text, so the same date written in
                ' another format does not match.
                If efecha <> "" Then
                    busca = efecha
                    busbus = dato(4)
                End If
                ' Val reads the leading number, so a first field of "02" or "2 " matches an ehow
                ' of 2.
                If Val(dato(0)) = ehow And ccod = cdoc And busca = busbus Then

                    Dim cMonediPlus As String = DevMonedaSTR(Val(dato(11)))
                    ' CDbl makes a non-numeric quantity raise, which ends the whole report with
                    ' False instead of skipping that line.
                    Lreports.dbh.Rows.Add(
                        dato(4),
                        dato(1),
                        dato(2),
                        CDbl(dato(3)),
                        My_Formati(dato(7), decTot, 1),
                        My_Formati(dato(6), decTot, 1),
                        dato(5),
                        dato(8),
                        dato(9),
                        dato(10),
                        cMonediPlus
                        )
                    contador += 1
                End If
            End While
            SumaProd_aj_Ing()
            ' The result rests on contador, not on the grid's row count, so whatever
            ' SumaProd_aj_Ing does to the grid has no effect on it.
            If contador > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try
    End Function
    ''' <summary>
    ''' Lists product outputs from Data\fP-IN&lt;nfile&gt;.Res, or from Data\P-IN&lt;nfile&gt;.Res
    ''' when the first file does not exist. An opciontipo of 1, 2 or 3 keeps product type 0, 1 or 2;
    ''' any other value keeps every line.
    ''' </summary>
    Friend Function Inf_ProdVendidosporDia(ByVal nfile As String, ByVal opciontipo As Short) As Boolean
        Dim checado As Boolean
        Dim dire As String
        dire = RutaMain.ToString & EmpFolder & "Data\fP-IN" & nfile & ".Res"
        ' checado marks that the fallback file is in use, and it is the only switch that enables
        ' tax removal further down.
        If Not My.Computer.FileSystem.FileExists(dire) Then
            dire = RutaMain.ToString & EmpFolder & "Data\P-IN" & nfile & ".Res"
            checado = True
        End If

        Dim cadena As New System.Text.StringBuilder
        Try

            With Lreports.dbh
                .Columns.Clear()
                .Rows.Clear()

                'enca de mostrador
                .Columns.Add(0, "Codigo")
                .Columns.Add(1, "Producto")
                .Columns.Add(2, "ID Depart")
                .Columns.Add(3, "Departamento")
                .Columns.Add(4, "ID Provee")
                .Columns.Add(5, "Proveedor")
                .Columns.Add(6, IVApais.ToString)
                .Columns.Add(7, "Salidas")
                .Columns.Add(8, "Total Salidas S/" & IVApais.ToString & " " & Mone.ToString)
                .Columns.Add(9, "Total Costo " & Mone.ToString)
                .Columns.Add(10, "Tipo Producto")
                .Columns.Add(11, "Existencia Actual")
                .Columns.Add(12, "Id Line")
                .Columns.Add(13, "Linea")
                .Columns.Add(14, "Id Marca")
                .Columns.Add(15, "Marca")
                .Columns.Add(16, "Referencia")
                .Columns.Add(17, "Comisión %")
                .Columns.Add(18, "Total Comision " & Mone.ToString)
                .Columns.Add(19, "Total " & IVApais.ToString & " " & Mone.ToString)

                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With


            FileOpen(1, dire, OpenMode.Input)
            While Not EOF(1)
                Dim dato(22) As String
                cadena.Length = 0
                cadena.Append(LineInput(1))

                ' The eleven padding tabs guarantee indices up to 11. The row still reads fields
                ' up to 18, so a line needs at least eight fields of its own (8 + 11 = 19 fields,
                ' indices 0 to 18).
                dato = Split(cadena.ToString & StrDup(11, Chr(9)), Chr(9))
                Dim busca As String
                Dim verif As Boolean
                Dim tipiprod As String = dato(10)
                ' Field 10 is replaced by a label whose first character is the type code.
                ' Composites and unknown types get stock (field 11) and cost (field 9) set to 0.
                ' For example, "1" becomes "1 - Compuesto" with stock and cost 0.
                Select Case tipiprod
                    Case "1"
                        dato(10) = "1 - Compuesto"
                        dato(11) = "0"
                        dato(9) = "0"

                    Case "0"
                        dato(10) = "0 - Producto"

                    Case "2"
                        dato(10) = "2 - Materia Prima"

                    Case Else
                        dato(10) = "No definido"
                        dato(11) = "0"
                        dato(9) = "0"
                End Select


                If opciontipo = 1 Then
                    verif = True
                    busca = "0"
                ElseIf opciontipo = 2 Then
                    verif = True
                    busca = "1"
                ElseIf opciontipo = 3 Then
                    verif = True
                    busca = "2"
                Else
                    verif = False
                    busca = ""
                End If

                ' The filter compares the first character of the relabelled field 10. With
                ' opciontipo 2, for instance, "1 - Compuesto" is kept. Unknown types begin with
                ' "N", so they appear only when opciontipo is outside 1 to 3.
                If verif = False Or (verif = True And busca = Microsoft.VisualBasic.Left(dato(10), 1)) Then
                    If checado Then
                        Dim tasa As Double = 0
                        ' Without yesIva, fields 8 and 18 keep the values read from the file even
                        ' for the fallback file.
                        If yesIva Then
                            tasa = DevTaxNowValorDbl(dato(6))
                            ' Strips tax from a tax-inclusive total. The divisor is built as text
                            ' so that a rate of 16 gives 1.16 whether Format writes "16.00" or
                            ' "16,00": the separator is dropped and Val reads "1.1600" as 1.16,
                            ' and 12.5 as 1.125. Example: 116 / 1.16 = 100.
                            dato(8) = My_Formati(dato(8) / Val("1." & Replace(Replace(Format(tasa, "00.00"), ",", ""), ".", "")), decTot, 0)
                            ' The tax amount is computed from the tax-free total just stored, so
                            ' 100 at a rate of 16 puts 16 into field 18.
                            dato(18) = My_Formati(dato(8) * Format(tasa, "00.00") / 100, decTot, 0)
                        End If
                    End If
                    Dim totalcom As Double = 0
                    ' Commission is field 17 percent of the total and stays 0 unless both are
                    ' numeric and above zero. When tax was removed above, it is taken from the
                    ' tax-free amount.
                    If IsNumeric(dato(17)) And IsNumeric(dato(8)) Then
                        If dato(17) > 0 And dato(8) > 0 Then totalcom = My_Formati(dato(17) * dato(8) / 100, decTot, 0)
                    End If

                    ' Fields 8, 9 and 18 are passed through My_Formati for display, while the
                    ' commission goes in as the computed number.
                    Lreports.dbh.Rows.Add(dato(0), dato(1), dato(2), dato(3), dato(4), dato(5), dato(6), dato(7),
                                          My_Formati(dato(8), decTot, 1), My_Formati(dato(9), decTot, 1), dato(10), dato(11), dato(12), dato(13), dato(14), dato(15), dato(16), dato(17), totalcom, My_Formati(dato(18), decTot, 1))
                End If
            End While

            SumaProductosvendidos()
            ' Returns True when the grid has any rows once SumaProductosvendidos has run.
            If Lreports.dbh.RowCount > 0 Then Return True Else Return False
        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try
    End Function
    ''' <summary>
    ''' Lists every line of Data\fP-EN&lt;nfile&gt;.Res with the same 20-column layout, type
    ''' relabelling and commission rule as the outputs report, using entries in place of outputs and
    ''' no type filter. It returns True whenever the file is read without an exception, even if the
    ''' file is empty. A missing file gives False.
    ''' </summary>
    Friend Function Inf_ProdDevueltosporDia(ByVal nfile As String) As Boolean
        Dim checado As Boolean
        Dim dire As String
        dire = RutaMain.ToString & EmpFolder & "Data\fP-EN" & nfile & ".Res"


        Dim cadena As New System.Text.StringBuilder
        Try

            With Lreports.dbh
                .Columns.Clear()
                .Rows.Clear()

                'enca de mostrador
                .Columns.Add(0, "Codigo")
                .Columns.Add(1, "Producto")
                .Columns.Add(2, "ID Depart")
                .Columns.Add(3, "Departamento")
                .Columns.Add(4, "ID Provee")
                .Columns.Add(5, "Proveedor")
                .Columns.Add(6, IVApais.ToString)
                .Columns.Add(7, "Entrada")
                .Columns.Add(8, "Total Entrada S/" & IVApais.ToString & " " & Mone.ToString)
                .Columns.Add(9, "Total Costo " & Mone.ToString)
                .Columns.Add(10, "Tipo Producto")
                .Columns.Add(11, "Existencia Actual")
                .Columns.Add(12, "Id Line")
                .Columns.Add(13, "Linea")
                .Columns.Add(14, "Id Marca")
                .Columns.Add(15, "Marca")
                .Columns.Add(16, "Referencia")
                .Columns.Add(17, "Comisión %")
                .Columns.Add(18, "Total Comision " & Mone.ToString)
                .Columns.Add(19, "Total " & IVApais.ToString & " " & Mone.ToString)

                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With


            FileOpen(1, dire, OpenMode.Input)
            While Not EOF(1)
                Dim dato(22) As String
                cadena.Length = 0
                cadena.Append(LineInput(1))

                ' Uses the same padding as the outputs report, so each line needs at least eight
                ' fields of its own to reach index 18.
                dato = Split(cadena.ToString & StrDup(11, Chr(9)), Chr(9))

                Dim tipiprod As String = dato(10)
                Select Case tipiprod
                    Case "1"
                        dato(10) = "1 - Compuesto"
                        dato(11) = "0"
                        dato(9) = "0"

                    Case "0"
                        dato(10) = "0 - Producto"

                    Case "2"
                        dato(10) = "2 - Materia Prima"

                    Case Else
                        dato(10) = "No definido"
                        dato(11) = "0"
                        dato(9) = "0"
                End Select


                If checado Then
                    If yesIva Then
                        Dim tasa As Double
                        If dato(6) = DevTaxNameSTR(1) Then
                            tasa = Iva1
                        ElseIf dato(6) = DevTaxNameSTR(2) Then
                            tasa = Iva2
                        ElseIf dato(6) = DevTaxNameSTR(3) Then
                            tasa = Iva3
                        ElseIf dato(6) = DevTaxNameSTR(4) Then
                            tasa = 0
                        Else
                            tasa = 0
                        End If

                        dato(8) = My_Formati(dato(8) / Val("1." & Replace(Replace(Format(tasa, "00.00"), ",", ""), ".", "")), decTot, 0)
                        dato(18) = My_Formati(dato(8) * Format(tasa, "00.00") / 100, decTot, 0)
                    End If
                End If
                ' The commission is field 17 percent of field 8, and it stays 0 unless both are
                ' positive numbers. For example, 10 percent of 200 gives 20.
                Dim totalcom As Double = 0
                If IsNumeric(dato(17)) And IsNumeric(dato(8)) Then
                    If dato(17) > 0 And dato(8) > 0 Then totalcom = My_Formati(dato(17) * dato(8) / 100, decTot, 0)
                End If

                Lreports.dbh.Rows.Add(dato(0), dato(1), dato(2), dato(3), dato(4), dato(5), dato(6), dato(7),
                                      My_Formati(dato(8), decTot, 1), My_Formati(dato(9), decTot, 1), dato(10), dato(11), dato(12), dato(13), dato(14), dato(15), dato(16), dato(17), totalcom, My_Formati(dato(18), decTot, 1))
            End While

            ' Uses the same totals routine as the outputs report, whose column layout this grid
            ' matches.
            SumaProductosvendidos()
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try
    End Function

End Class
