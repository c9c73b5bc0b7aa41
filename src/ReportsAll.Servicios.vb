' Builds report grids for services and products from tab-separated .Res files in the company's
' Data folder, and turns the Talla, Color and Existencia rows of one item code in tycolorfull into
' a flat string. Each report method clears the shared Lreports.dbh grid and defines its own
' columns. It then reads its file through VB file number 1, filters or maps the fields, appends
' rows, and calls a summing routine that works on the same grid. Every report rebuilds
' Lreports.dbh from scratch and all of them use file number 1, so only one report is loaded at a
' time and the file must be closed before another report opens it. DevTallyCol instead queries the
' database through the shared CoN, MyCommand, MyAdapter and MyData objects.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Text
Imports System.Math
Partial Public Class ReportsAll
    ''' <summary>
    ''' Returns one "talla TAB color TAB existence[/]" segment per tycolorfull row of the given
    ''' code, in ascending tcftalla order. For two rows the result is
    ''' "t1&lt;TAB&gt;c1&lt;TAB&gt;e1[/]t2&lt;TAB&gt;c2&lt;TAB&gt;e2[/]", with t and c already
    ''' replaced by DevTallaName and DevColorName. An empty string means the connection failed, no
    ''' rows matched, or an error occurred.
    ''' </summary>
    Private Function DevTallyCol(ByVal bfind As String) As String
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then
            Return ""
        End If
        ' MyData is a fresh table on each call, so rows from an earlier fill of the shared adapter
        ' do not end up in this result.
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim Qry As String = "Select tcftalla, tfccolor, tfexiste from tycolorfull where tcfcod = @tcfcod order by tcftalla ASC;"
        MyCommand.CommandText = Qry
        MyCommand.Parameters.Clear()
        ' A Nothing code is sent as an empty string rather than a null parameter, so the query
        ' then matches only rows whose code is empty.
        MyCommand.Parameters.AddWithValue("@tcfcod", If(bfind, ""))
        Dim dev As String = ""
        Try
            ' An off-screen grid serves as a scratch table: raw codes are stored first and
            ' replaced by display names in a second pass.
            Dim dbh As New DataGridView
            dbh.AllowUserToAddRows = False
            dbh.Columns.Clear()
            dbh.Rows.Clear()
            dbh.Columns.Add(0, "Talla")
            dbh.Columns.Add(1, "Color")
            dbh.Columns.Add(2, "Existencia ")
            Dim i As Integer
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                Dim ewrows As Integer = MyData.Rows.Count - 1
                Dim xif As Double
                For i = 0 To ewrows
                    ' The existence text goes through Reemplazardecimales first, so the third cell
                    ' holds a Double rather than the raw database text.
                    xif = Reemplazardecimales(MyData.Rows(i).Item("tfexiste").ToString)
                    dbh.Rows.Add(MyData.Rows(i).Item("tcftalla").ToString, MyData.Rows(i).Item("tfccolor").ToString, xif)
                Next
            End If
            ' The connection is closed before the name lookups below, so DevTallaName and
            ' DevColorName run after this query's connection is released.
            CN_Close(CoN)
            For i = 0 To dbh.Rows.Count - 1
                dbh(0, i).Value = DevTallaName(dbh(0, i).Value)
                ' Val turns the stored colour code into a number; text that does not start with
                ' digits becomes 0 before DevColorName sees it.
                dbh(1, i).Value = DevColorName(Val(dbh(1, i).Value))
                dev = dev & (dbh(0, i).Value & vbTab & dbh(1, i).Value & vbTab & dbh(2, i).Value & "[/]")
            Next
            Return dev
        Catch ex As Exception
            ' Any failure, including one inside the name lookups, drops the partial string and
            ' returns "".
            CN_Close(CoN)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Fills Lreports.dbh from fS-IN&lt;nfile&gt;.Res. It returns True only if the grid has rows
    ''' after sumaInformeServicios has run, and False if the file cannot be opened or a line fails
    ''' to convert.
    ''' </summary>
    Friend Function Inf_de_Servicios(ByVal nfile As String) As Boolean
        Dim NombredelArchivo As String = RutaMain.ToString + EmpFolder + "Data\fS-IN" + nfile + ".Res"
        Dim Splin As String()
        Dim S1 As New StringBuilder
        Try
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Codigo")
            Lreports.dbh.Columns.Add(1, "Descripción de Servicio")
            Lreports.dbh.Columns.Add(2, "Extras")
            Lreports.dbh.Columns.Add(3, "Costo Uni.")
            Lreports.dbh.Columns.Add(4, "Total Uni.")
            Lreports.dbh.Columns.Add(5, "Costo Salidas")
            Lreports.dbh.Columns.Add(6, "Total Salidas")
            ' The last column's header is whatever IVApais holds when the report is built.
            Lreports.dbh.Columns.Add(7, IVApais.ToString)
            Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' File number 1 is shared by every report here; the Finally block releases it even
            ' when a line fails to parse.
            FileOpen(1, NombredelArchivo, OpenMode.Input)
            While Not EOF(1)
                Dim Datos(8) As String
                S1.Length = 0
                S1.Append(LineInput(1))
                ' Six "0" fields are appended before splitting, so missing trailing amounts read
                ' as 0. A line of five fields, for example, gets "0" at indices 5 through 10, so
                ' Splin(7) always exists by the time it is read.
                Splin = Split(S1.ToString & vbTab & CStr(0) & vbTab & CStr(0) & vbTab & CStr(0) & vbTab & CStr(0) & vbTab & CStr(0) & vbTab & CStr(0), vbTab)
                Dim totalservicios As Double = 0
                ' Only lines whose field 4 is a positive number become rows; zero, negative or
                ' non-numeric totals are skipped silently.
                If IsNumeric(Splin(4)) = True Then
                    totalservicios = CDbl(Splin(4))
                End If
                If totalservicios > 0 Then
                    ' Fields 3, 5 and 6 go through My_Formati with decTot and mode 1, while the
                    ' field-4 total is added as the parsed Double. A non-numeric value in field 3,
                    ' 5 or 6 throws and ends the whole report with False.
                    Lreports.dbh.Rows.Add(Splin(0), Splin(1), Splin(2), My_Formati(CDbl(Splin(3)), decTot, 1), totalservicios, My_Formati(CDbl(Splin(5)), decTot, 1), My_Formati(CDbl(Splin(6)), decTot, 1), Splin(7))
                End If
            End While
            ' Totals are computed after every line is loaded, and the row count is checked
            ' afterwards, so any rows the summing step adds also count toward the result.
            sumaInformeServicios()
            If Lreports.dbh.RowCount > 0 Then
                Return 1
            Else
                Return 0
            End If
        Catch Ex As Exception
            FileClose(1)
            Return 0
        Finally
            FileClose(1)
        End Try
    End Function
    ''' <summary>
    ''' Loads fSCTRLS-IN&lt;nfile&gt;.Res into Lreports.dbh and can keep only the lines of one date
    ''' and one In/Out value. It returns True when at least one row remains after
    ''' SumaServiciosCTRLS.
    ''' </summary>
    Friend Function Inf_de_ServiciosCTRLS(ByVal nfile As String, ByVal fechaexacta As String, ByVal nentraosale As Short) As Boolean
        Dim NombredelArchivo As String = RutaMain.ToString + EmpFolder + "Data\fSCTRLS-IN" + nfile + ".Res"
        Dim Splin As String()
        Dim S1 As New StringBuilder
        Try
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Fecha")
            Lreports.dbh.Columns.Add(1, "Descripción de Servicio")
            Lreports.dbh.Columns.Add(2, "Origen")
            Lreports.dbh.Columns.Add(3, "Documento")
            Lreports.dbh.Columns.Add(4, "Cantidad")
            Lreports.dbh.Columns.Add(5, "Total Bruto" + Mone.ToString)
            Lreports.dbh.Columns.Add(6, "Total " + IVApais.ToString + " " + Mone.ToString)
            Lreports.dbh.Columns.Add(7, "In/Out")
            Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            FileOpen(1, NombredelArchivo, OpenMode.Input)
            While Not EOF(1)
                Dim Datos(8) As String
                S1.Length = 0
                S1.Append(LineInput(1))
                ' One tab is appended so that a line with eight fields still has an empty index 8,
                ' which Val reads as 0.
                Splin = Split(S1.ToString & vbTab, vbTab)
                Dim _contFechas As Boolean = True
                ' The date filter is an exact text comparison with field 0, so the caller must
                ' pass the date in the file's own format; an empty fechaexacta turns the filter
                ' off.
                If fechaexacta <> "" Then
                    If fechaexacta <> Splin(0) Then
                        _contFechas = False
                    End If
                End If
                ' nentraosale 1 keeps lines whose field 8 is 0, and 2 keeps lines whose field 8 is
                ' 1; 0 or any other value applies no filter. Example: with fechaexacta "" and
                ' nentraosale 0, every line is shown.
                If _contFechas = True And nentraosale > 0 Then
                    If nentraosale = 1 Then
                        If Val(Splin(8)) <> 0 Then
                            _contFechas = False
                        End If
                    ElseIf nentraosale = 2 Then
                        If Val(Splin(8)) <> 1 Then
                            _contFechas = False
                        End If
                    End If
                End If
                If _contFechas = True Then
                    ' Field 1 is not displayed. Fields 2–4 fill the description, origin and
                    ' document columns, and the formatted fields 5–7 land under columns 4–6.
                    Lreports.dbh.Rows.Add(Splin(0), Splin(2), Splin(3), Splin(4), My_Formati(CDbl(Splin(5)), decTot, 1), My_Formati(CDbl(Splin(6)), decTot, 1), My_Formati(CDbl(Splin(7)), decTot, 1), Splin(8))
                End If
            End While
            SumaServiciosCTRLS()
            If Lreports.dbh.RowCount > 0 Then
                Return 1
            Else
                Return 0
            End If
        Catch Ex As Exception
            FileClose(1)
            Return 0
        Finally
            FileClose(1)
        End Try
    End Function
    ''' <summary>
    ''' Loads fSP-IN&lt;nfile&gt;.Res into a 20-column grid, maps the product type code to a label
    ''' and computes a commission per line, then runs SumaProductosvendidos. It returns True
    ''' whenever the file is read to the end, even if the file had no lines.
    ''' </summary>
    Friend Function Inf_ServiciosVendidosporDia(ByVal nfile As String) As Boolean
        Dim NombredelArchivo As String = RutaMain.ToString + EmpFolder + "Data\fSP-IN" + nfile + ".Res"
        Dim Splin As String()
        Dim S1 As New StringBuilder
        Try
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Codigo")
            Lreports.dbh.Columns.Add(1, "Producto")
            Lreports.dbh.Columns.Add(2, "ID Depart")
            Lreports.dbh.Columns.Add(3, "Departamento")
            Lreports.dbh.Columns.Add(4, "ID Provee")
            Lreports.dbh.Columns.Add(5, "Proveedor")
            Lreports.dbh.Columns.Add(6, IVApais.ToString)
            Lreports.dbh.Columns.Add(7, "Salidas")
            Lreports.dbh.Columns.Add(8, "Total Salidas S/" + IVApais.ToString + " " + Mone.ToString)
            Lreports.dbh.Columns.Add(9, "Total Costo " + Mone.ToString)
            Lreports.dbh.Columns.Add(10, "Tipo Producto")
            Lreports.dbh.Columns.Add(11, "Existencia Actual")
            Lreports.dbh.Columns.Add(12, "Id Line")
            Lreports.dbh.Columns.Add(13, "Linea")
            Lreports.dbh.Columns.Add(14, "Id Marca")
            Lreports.dbh.Columns.Add(15, "Marca")
            Lreports.dbh.Columns.Add(16, "Referencia")
            Lreports.dbh.Columns.Add(17, "Comisión %")
            Lreports.dbh.Columns.Add(18, "Total Comision " + Mone.ToString)
            Lreports.dbh.Columns.Add(19, "Total " + IVApais.ToString + " " + Mone.ToString)
            Lreports.dbh.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            FileOpen(1, NombredelArchivo, OpenMode.Input)
            While Not EOF(1)
                Dim Datos(22) As String
                S1.Length = 0
                S1.Append(LineInput(1))
                ' Ten empty fields are appended so that short lines still have the indices used
                ' below. Fields 8 and 18 must still hold numbers, because CDbl throws on an empty
                ' string and the report then returns False.
                Splin = Split(S1.ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab, vbTab)
                ' Type "1" and any unknown code overwrite existence (11) and cost (9) with "0";
                ' types "0" and "2" keep the file values and only relabel field 10.
                Select Case Splin(10)
                    Case = "1"
                        Splin(10) = "1 - Compuesto"
                        Splin(11) = "0"
                        Splin(9) = "0"
                    Case = "0"
                        Splin(10) = "0 - Producto"
                    Case = "2"
                        Splin(10) = "2 - Materia Prima"
                    Case Else
                        Splin(10) = "No definido"
                        Splin(11) = "0"
                        Splin(9) = "0"
                End Select
                Dim cominisionmonto As Double = 0
                ' The commission is field 17 times field 8, rounded through My_Formati in mode 0
                ' and converted back to Double. For example, "2" and "150" give 300 before
                ' formatting. If either field is non-numeric, zero or negative, the commission
                ' stays 0.
                If IsNumeric(Splin(17)) And IsNumeric(Splin(8)) = True Then
                    If CDbl(Splin(17)) > 0 And CDbl(Splin(8)) > 0 Then
                        cominisionmonto = CDbl(My_Formati(CDbl(Splin(17)) * CDbl(Splin(8)), decTot, 0))
                    End If
                End If
                ' Field 9 is forced to "0" for types other than 0 and 2; otherwise it must be
                ' numeric, or CDbl throws and the whole report returns False.
                Lreports.dbh.Rows.Add(Splin(0), Splin(1), Splin(2), Splin(3), Splin(4), Splin(5), Splin(6), Splin(7), My_Formati(CDbl(Splin(8)), decTot, 1), My_Formati(CDbl(Splin(9)), decTot, 1), Splin(10), Splin(11), Splin(12), Splin(13), Splin(14), Splin(15), Splin(16), Splin(17), My_Formati(cominisionmonto, decTot, 1), My_Formati(CDbl(Splin(18)), decTot, 1))
            End While
            ' The file is closed before the totals are summed; with no Finally block here, this is
            ' the only close on success.
            FileClose(1)
            SumaProductosvendidos()
            Return 1
        Catch Ex As Exception
            FileClose(1)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Uses the same layout, type mapping and commission rule as the fSP-IN report, with "Anulados"
    ''' headers, reading fSP-EN&lt;nfile&gt;.Res. It also totals through SumaProductosvendidos and
    ''' returns True whenever the file is read to the end.
    ''' </summary>
    Friend Function Inf_ServiciosDevueltosporDia(ByVal nfile As String) As Boolean
        Dim NombredelArchivo As String = RutaMain.ToString + EmpFolder + "Data\fSP-EN" + nfile + ".Res"
        Dim Splin As String()
        Dim S1 As New StringBuilder
        Try
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Codigo")
            Lreports.dbh.Columns.Add(1, "Producto")
            Lreports.dbh.Columns.Add(2, "ID Depart")
            Lreports.dbh.Columns.Add(3, "Departamento")
            Lreports.dbh.Columns.Add(4, "ID Provee")
            Lreports.dbh.Columns.Add(5, "Proveedor")
            Lreports.dbh.Columns.Add(6, IVApais.ToString)
            Lreports.dbh.Columns.Add(7, "Anulados")
            Lreports.dbh.Columns.Add(8, "Total Anulado S/" + IVApais.ToString + " " + Mone.ToString)
            Lreports.dbh.Columns.Add(9, "Total Costo " + Mone.ToString)
            Lreports.dbh.Columns.Add(10, "Tipo Producto")
            Lreports.dbh.Columns.Add(11, "Existencia Actual")
            Lreports.dbh.Columns.Add(12, "Id Line")
            Lreports.dbh.Columns.Add(13, "Linea")
            Lreports.dbh.Columns.Add(14, "Id Marca")
            Lreports.dbh.Columns.Add(15, "Marca")
            Lreports.dbh.Columns.Add(16, "Referencia")
            Lreports.dbh.Columns.Add(17, "Comisión %")
            Lreports.dbh.Columns.Add(18, "Total Comision " + Mone.ToString)
            Lreports.dbh.Columns.Add(19, "Total " + IVApais.ToString + " " + Mone.ToString)
            Lreports.dbh.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            FileOpen(1, NombredelArchivo, OpenMode.Input)
            While Not EOF(1)
                Dim Datos(22) As String
                S1.Length = 0
                S1.Append(LineInput(1))
                Splin = Split(S1.ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab, vbTab)
                Select Case Splin(10)
                    Case = "1"
                        Splin(10) = "1 - Compuesto"
                        Splin(11) = "0"
                        Splin(9) = "0"
                    Case = "0"
                        Splin(10) = "0 - Producto"
                    Case = "2"
                        Splin(10) = "2 - Materia Prima"
                    Case Else
                        Splin(10) = "No definido"
                        Splin(11) = "0"
                        Splin(9) = "0"
                End Select
                Dim cominisionmonto As Double = 0
                If IsNumeric(Splin(17)) And IsNumeric(Splin(8)) = True Then
                    If CDbl(Splin(17)) > 0 And CDbl(Splin(8)) > 0 Then
                        cominisionmonto = CDbl(My_Formati(CDbl(Splin(17)) * CDbl(Splin(8)), decTot, 0))
                    End If
                End If
                ' Unlike the fSP-IN report, the commission in column 18 is added as the raw Double
                ' rather than as a My_Formati string.
                Lreports.dbh.Rows.Add(Splin(0), Splin(1), Splin(2), Splin(3), Splin(4), Splin(5), Splin(6), Splin(7), My_Formati(CDbl(Splin(8)), decTot, 1), My_Formati(CDbl(Splin(9)), decTot, 1), Splin(10), Splin(11), Splin(12), Splin(13), Splin(14), Splin(15), Splin(16), Splin(17), cominisionmonto, My_Formati(CDbl(Splin(18)), decTot, 1))
            End While
            ' SumaProductosvendidos runs while file 1 is still open; the Finally block closes it
            ' afterwards, and does so even after the Catch has already closed it.
            SumaProductosvendidos()
            Return 1
        Catch Ex As Exception
            FileClose(1)
            Return 0
        Finally
            FileClose(1)
        End Try
    End Function
End Class
