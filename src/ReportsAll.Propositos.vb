' Loads inventory movement report files from the company's Data folder into the shared
' Lreports.dbhResult grid, with one function for monthly files and one for daily files. Each
' function clears the grid and defines the same 36 columns. It then reads its tab-separated file
' line by line through file number 1, maps each line's fields to a row, and keeps or drops the row
' by a type field and the VeroImprimir filter. Both look for an "f"-prefixed file first and fall
' back to the plain name. Both return True only when at least one row was added, and any exception
' closes the file and returns False.
Imports System.Text
Imports MySql.Data.MySqlClient
Imports PrtFiscal_DevPrSeInst
Imports System
Imports System.IO.Ports
Imports TfhkaNet.IF
Imports org.xpertline.jpa
Imports System.Data.Odbc
Imports ZXing

Partial Public Class ReportsAll
    ''' <summary>
    ''' Builds the monthly report from "fR-IN&lt;nfile&gt;.Res" or, if that file is missing, from
    ''' "R-IN&lt;nfile&gt;.Res". Only the fallback file gets the tax split on field 15.
    ''' </summary>
    Friend Function Rep_EpropositoMensual(ByVal nfile As String, Optional ByVal VeroImprimir As Single = 0) As Boolean
        Dim T_Is4Lines_o_4Columns As Boolean
        Dim Tname As String = RutaMain.ToString & EmpFolder & "Data\" & "fR-IN" & nfile & ".Res"
        ' T_Is4Lines_o_4Columns stays False when the "f" file exists, so the tax block below runs
        ' only for the plain "R-IN" file.
        If My.Computer.FileSystem.FileExists(Tname) = False Then
            Tname = RutaMain.ToString & EmpFolder & "Data\" & "R-IN" & nfile & ".Res"
            T_Is4Lines_o_4Columns = True
        End If
        Dim TextLineA As New System.Text.StringBuilder()
        Try
            ' Clearing columns and rows first leaves only this report in the grid. The column
            ' order 0 to 35 must match the order of the values passed to Rows.Add further down.
            Lreports.dbhResult.Columns.Clear()
            Lreports.dbhResult.Rows.Clear()
            Lreports.dbhResult.Columns.Add(CStr(0), "Codigo")
            Lreports.dbhResult.Columns.Add(CStr(1), "Producto")
            Lreports.dbhResult.Columns.Add(CStr(2), "ID Depart")
            Lreports.dbhResult.Columns.Add(CStr(3), "Departamento")
            Lreports.dbhResult.Columns.Add(CStr(4), "ID Provee")
            Lreports.dbhResult.Columns.Add(CStr(5), "Proveedor")
            Lreports.dbhResult.Columns.Add(CStr(6), IVApais.ToString)
            Lreports.dbhResult.Columns.Add(CStr(7), "Inventario Inicial")
            Lreports.dbhResult.Columns.Add(CStr(8), "Costo Inicial " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(9), "Costo Promedio " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(10), "Entradas")
            Lreports.dbhResult.Columns.Add(CStr(11), "Salidas")
            Lreports.dbhResult.Columns.Add(CStr(12), "Ajustado")
            Lreports.dbhResult.Columns.Add(CStr(13), "Existencia actual")
            Lreports.dbhResult.Columns.Add(CStr(14), "Costo Entradas " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(15), "Total Salidas S/" & IVApais.ToString & " " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(16), "Costo Salidas " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(17), "Costo Autoconsumo " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(18), "Costo Actual " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(19), "Enviado a Sucursal")
            Lreports.dbhResult.Columns.Add(CStr(20), "Recibido desde Sede")
            Lreports.dbhResult.Columns.Add(CStr(21), "Tipo")

            Lreports.dbhResult.Columns.Add(CStr(22), "Id Line")
            Lreports.dbhResult.Columns.Add(CStr(23), "Linea")
            Lreports.dbhResult.Columns.Add(CStr(24), "Id Marca")
            Lreports.dbhResult.Columns.Add(CStr(25), "Marca")
            Lreports.dbhResult.Columns.Add(CStr(26), "Referencia")
            Lreports.dbhResult.Columns.Add(CStr(27), "Comisión %")
            Lreports.dbhResult.Columns.Add(CStr(28), "Total Comisión " & Mone.ToString)

            Lreports.dbhResult.Columns.Add(CStr(29), "Total " & IVApais.ToString & " " & Mone.ToString)

            Lreports.dbhResult.Columns.Add(CStr(30), "Ex. Producida")
            Lreports.dbhResult.Columns.Add(CStr(31), "Total Producido " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(32), "Ex. en Producción")
            Lreports.dbhResult.Columns.Add(CStr(33), "Total en Producción " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(34), "Precio 1 " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(35), "Moneda Tipo")

            ' File number 1 is closed on both the normal path and the error path, so it is free
            ' again after the call.
            FileOpen(1, Tname, OpenMode.Input)
            Do While Not EOF(1)
                Dim TextLine() As String = New String(40) {}
                TextLineA.Length = 0 : TextLineA.Append(LineInput(1))
                ' The 20 padding tabs make a line with 30 fields split into 50 entries. Missing
                ' trailing fields then read as empty strings instead of raising an index error, as
                ' long as the index stays below the field count plus 20.
                TextLine = Split(TextLineA.ToString & StrDup(20, vbTab), vbTab)
                If T_Is4Lines_o_4Columns Then
                    If yesIva Then
                        Dim dIva As Double
                        ' The tax name in field 6 selects the rate. The fourth name and any
                        ' unknown name both give 0, so field 15 is divided by 1 and field 28
                        ' becomes 0.
                        If TextLine(6) = DevTaxNameSTR(1) Then
                            dIva = Iva1
                        ElseIf TextLine(6) = DevTaxNameSTR(2) Then
                            dIva = Iva2
                        ElseIf TextLine(6) = DevTaxNameSTR(3) Then
                            dIva = Iva3
                        ElseIf TextLine(6) = DevTaxNameSTR(4) Then
                            dIva = 0
                        Else
                            dIva = 0
                        End If
                        TextLine(15) = My_Formati(TextLine(15) / (1 + Format(dIva, "00.00") / 100), decTot, 0)
                        ' This runs after the line above, so the tax is taken on the net amount.
                        ' For example, 116 at a rate of 16 becomes 100, and field 28 becomes 16.
                        TextLine(28) = My_Formati((TextLine(15) * Format(dIva, "00.00")) / 100, decTot, 0)
                    End If
                End If
                Dim comision As Double = 0
                ' Commission is computed only when both fields are numeric and positive, otherwise
                ' it stays 0. For example, a rate of 5 on 200 gives 10. In the fallback file,
                ' field 15 already has the tax removed at this point.
                If IsNumeric(TextLine(27)) And IsNumeric(TextLine(15)) Then
                    If TextLine(27) > 0 And TextLine(15) > 0 Then comision = My_Formati(TextLine(27) * TextLine(15) / 100, decTot, 0)
                End If
                Dim dProdEx As Double = 0
                Dim dProdCost As Double = 0
                Dim dProdEx_pro As Double = 0
                Dim dProdCost_pro As Double = 0
                Dim dProd_Prec1 As Double = 0

                Dim iDecCostos As Integer = 0
                ' The file has two layouts. When fields 29 to 33 are all numeric, they hold
                ' production quantities, production costs and price 1, and field 34 is read with
                ' Val, so non-numeric text gives 0. Otherwise field 29 alone is price 1 and the
                ' production values stay 0.
                If IsNumeric(TextLine(29)) And IsNumeric(TextLine(30)) And IsNumeric(TextLine(31)) And IsNumeric(TextLine(32)) And IsNumeric(TextLine(33)) Then
                    dProdEx = TextLine(29)
                    dProdCost = TextLine(30)
                    dProdEx_pro = TextLine(31)
                    dProdCost_pro = TextLine(32)
                    dProd_Prec1 = TextLine(33)
                    iDecCostos = Val(TextLine(34))
                Else
                    If IsNumeric(TextLine(29)) Then dProd_Prec1 = TextLine(29)
                End If

                Dim Tvero_Add_Tolv As Boolean = False
                ' With VeroImprimir 0, rows whose type field 21 is not 1 are kept. With 1, only
                ' type 1 rows are kept. Any other value adds no rows.
                If VeroImprimir = 0 Then
                    If Not Val(TextLine(21)) = 1 Then Tvero_Add_Tolv = True
                ElseIf VeroImprimir = 1 Then
                    If Val(TextLine(21)) = 1 Then Tvero_Add_Tolv = True
                End If
                If Tvero_Add_Tolv Then
                    ' Column 28 receives the computed commission and column 29 (tax total)
                    ' receives field 28, so file fields from 28 onward land one column to the
                    ' right. Quantities are formatted to 3 decimals and money values to decTot.
                    Lreports.dbhResult.Rows.Add(TextLine(0), TextLine(1), TextLine(2), TextLine(3), TextLine(4), TextLine(5), TextLine(6), TextLine(7), My_Formati(TextLine(8), decTot, 1), My_Formati(TextLine(9), decTot, 1),
                                                TextLine(10), TextLine(11), TextLine(12), TextLine(13),
                                                My_Formati(TextLine(14), decTot, 1), My_Formati(TextLine(15), decTot, 1), My_Formati(TextLine(16), decTot, 1), My_Formati(TextLine(17), decTot, 1), My_Formati(TextLine(18), decTot, 1),
                                                TextLine(19), My_Formati(TextLine(20), decTot, 1), Val(TextLine(21)), TextLine(22), TextLine(23), TextLine(24), TextLine(25), TextLine(26), TextLine(27), comision, My_Formati(TextLine(28), decTot, 1),
                                                My_Formati(dProdEx, 3, 0), My_Formati(dProdCost, decTot, 1), My_Formati(dProdEx_pro, 3, 0), My_Formati(dProdCost_pro, decTot, 1), My_Formati(dProd_Prec1, decTot, 1), iDecCostos)
                End If
            Loop
            FileClose(1)
            ' An empty file or a file whose rows were all filtered out returns False, the same
            ' result as an error.
            If Lreports.dbhResult.RowCount > 0 Then Return True Else Return False
        Catch ex As Exception
            ' Any exception ends here, such as a missing file or non-numeric text used in
            ' arithmetic. Rows added before the failure stay in the grid.
            FileClose(1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the daily report into the same 36-column layout as the monthly one, so the grid looks
    ''' the same for both. The daily file has fewer fields and gets no tax or commission processing.
    ''' </summary>
    Friend Function Rep_PrepararPropositoDiario(ByVal nfile As String, Optional ByVal VeroImprimir As Single = 0) As Boolean
        Dim T_Is4Lines_o_4Columns As Boolean
        Dim Tname As String = RutaMain.ToString & EmpFolder & "Data\" & "fP-IN" & nfile & ".Res"
        ' Falls back from "fP-IN<nfile>.Res" to "P-IN<nfile>.Res".
        If My.Computer.FileSystem.FileExists(Tname) = False Then
            Tname = RutaMain.ToString & EmpFolder & "Data\" & "P-IN" & nfile & ".Res"
            T_Is4Lines_o_4Columns = True
        End If
        Dim TextLineA As New System.Text.StringBuilder()
        Try
            Lreports.dbhResult.Columns.Clear()
            ' Any rows from a previous report are dropped before the columns are rebuilt.
            Lreports.dbhResult.Rows.Clear()
            Lreports.dbhResult.Columns.Add(CStr(0), "Codigo")
            Lreports.dbhResult.Columns.Add(CStr(1), "Producto")
            Lreports.dbhResult.Columns.Add(CStr(2), "ID Depart")
            Lreports.dbhResult.Columns.Add(CStr(3), "Departamento")
            Lreports.dbhResult.Columns.Add(CStr(4), "ID Provee")
            Lreports.dbhResult.Columns.Add(CStr(5), "Proveedor")
            Lreports.dbhResult.Columns.Add(CStr(6), IVApais.ToString)
            Lreports.dbhResult.Columns.Add(CStr(7), "Inventario Inicial")
            Lreports.dbhResult.Columns.Add(CStr(8), "Costo Inicial " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(9), "Costo Promedio " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(10), "Entradas")
            Lreports.dbhResult.Columns.Add(CStr(11), "Salidas")
            Lreports.dbhResult.Columns.Add(CStr(12), "Ajustado")
            Lreports.dbhResult.Columns.Add(CStr(13), "Existencia actual")
            Lreports.dbhResult.Columns.Add(CStr(14), "Costo Entradas " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(15), "Total Salidas S/" & IVApais.ToString & " " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(16), "Costo Salidas " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(17), "Costo Autoconsumo " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(18), "Costo Actual " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(19), "Enviado a Sucursal")
            Lreports.dbhResult.Columns.Add(CStr(20), "Recibido desde Sede")
            Lreports.dbhResult.Columns.Add(CStr(21), "Tipo")

            Lreports.dbhResult.Columns.Add(CStr(22), "Id Line")
            Lreports.dbhResult.Columns.Add(CStr(23), "Linea")
            Lreports.dbhResult.Columns.Add(CStr(24), "Id Marca")
            Lreports.dbhResult.Columns.Add(CStr(25), "Marca")
            Lreports.dbhResult.Columns.Add(CStr(26), "Referencia")
            Lreports.dbhResult.Columns.Add(CStr(27), "Comisión %")
            Lreports.dbhResult.Columns.Add(CStr(28), "Total Comisión " & Mone.ToString)

            Lreports.dbhResult.Columns.Add(CStr(29), "Total " & IVApais.ToString & " " & Mone.ToString)

            Lreports.dbhResult.Columns.Add(CStr(30), "Ex. Producida")
            Lreports.dbhResult.Columns.Add(CStr(31), "Total Producido " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(32), "Ex. en Producción")
            Lreports.dbhResult.Columns.Add(CStr(33), "Total en Producción " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(34), "Precio 1 " & Mone.ToString)
            Lreports.dbhResult.Columns.Add(CStr(35), "Moneda Tipo")

            ' The same fixed file number 1 is used here, and it is closed on every exit path.
            FileOpen(1, Tname, OpenMode.Input)
            Do While Not EOF(1)
                Dim TextLine() As String = New String(22) {}
                TextLineA.Length = 0 : TextLineA.Append(LineInput(1))
                ' The padding is 11 tabs here because this layout is read only up to field 16. A
                ' line with 6 fields splits into 17 entries.
                TextLine = Split(TextLineA.ToString & StrDup(11, vbTab), vbTab)

                Dim Tvero_Add_Tolv As Boolean = False
                If VeroImprimir = 0 Then
                    ' The type field is field 10 in the daily layout. The filter rules are the
                    ' same as in the monthly report: 0 excludes type 1 and 1 keeps only type 1.
                    If Not Val(TextLine(10)) = 1 Then Tvero_Add_Tolv = True
                ElseIf VeroImprimir = 1 Then
                    If Val(TextLine(10)) = 1 Then Tvero_Add_Tolv = True
                End If
                ' Daily field 7 fills "Salidas", field 8 "Total Salidas", field 9 "Costo Salidas",
                ' field 12 "Id Line", field 14 "Id Marca" and field 16 "Referencia". Opening
                ' inventory, costs, entries, adjusted and current stock show 0, and the remaining
                ' columns are left empty.
                Dim Rowe() As String = {TextLine(0), TextLine(1), TextLine(2), TextLine(3), TextLine(4), TextLine(5), TextLine(6), 0, 0, 0, 0, TextLine(7), 0, 0, 0,
                         TextLine(8), TextLine(9), Nothing, Nothing, Nothing, Nothing, Nothing, TextLine(12), Nothing, TextLine(14), Nothing, TextLine(16),
                         Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing}
                If Tvero_Add_Tolv Then Lreports.dbhResult.Rows.Add(Rowe)
            Loop
            FileClose(1)
            ' True means at least one daily line passed the type filter.
            If Lreports.dbhResult.RowCount > 0 Then Return True Else Return False
        Catch ex As Exception
            ' On any exception the file is closed and rows already added remain in the grid.
            FileClose(1)
            Return False
        End Try
    End Function

End Class
