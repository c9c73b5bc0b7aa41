' These ReportsAll methods fill the shared grid Lreports.dbh with sales-exit reports. Two of them
' read tab-separated .Res files that group exits by brand, provider, sub-department or department,
' for a monthly or a daily period. The third queries the MySQL table docventas for one product
' code over a date range. Each method clears the grid's columns and rows, rebuilds the headers,
' adds rows and then calls a summing routine. Each returns True only when the grid ends up with
' rows. The file readers use file number 1, and the query uses the shared CoN, MyCommand,
' MyAdapter and MyData objects, closing CoN through CN_Close.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Partial Public Class ReportsAll


    ''' <summary>
    ''' hp1 chooses the grouping: 1 is brand, 2 is provider, 3 is sub-department and any other value
    ''' is department. nfile is appended to the file name.
    ''' </summary>
    Friend Function Inf_DepMarProv_mensual(ByVal nfile As String, hp1 As Int16) As Boolean

        ' TNM is set when the fallback file without the leading "f" is used. Its only effect is to
        ' change the column 3 header from "S/" to "Con/".
        Dim TNM = False
        Dim filer As String
        If hp1 = 1 Then
            ' For example, hp1 = 1 with nfile "0325" tries Data\fMM-RC0325.Res first and then
            ' Data\MM-RC0325.Res. The fallback is not checked, so if it is also missing, FileOpen
            ' raises and the method returns False.
            filer = RutaMain.ToString + EmpFolder + "Data\fMM-RC" + nfile + ".Res"
            If My.Computer.FileSystem.FileExists(filer) = False Then
                filer = RutaMain.ToString + EmpFolder + "Data\MM-RC" + nfile + ".Res"
                TNM = True
            End If
        ElseIf hp1 = 2 Then
            filer = RutaMain.ToString + EmpFolder + "Data\fPP-SR" + nfile + ".Res"
            If My.Computer.FileSystem.FileExists(filer) = False Then
                filer = RutaMain.ToString + EmpFolder + "Data\PP-SR" + nfile + ".Res"
                TNM = True
            End If
        ElseIf hp1 = 3 Then
            filer = RutaMain.ToString + EmpFolder + "Data\fDS-UB" + nfile + ".Res"
            If My.Computer.FileSystem.FileExists(filer) = False Then
                filer = RutaMain.ToString + EmpFolder + "Data\DS-UB" + nfile + ".Res"
                TNM = True
            End If
        Else
            filer = RutaMain.ToString + EmpFolder + "Data\fDD-SA" + nfile + ".Res"
            If My.Computer.FileSystem.FileExists(filer) = False Then
                filer = RutaMain.ToString + EmpFolder + "Data\DD-SA" + nfile + ".Res"
                TNM = True
            End If
        End If

        Dim bufer As New System.Text.StringBuilder()
        Try
            ' Columns are cleared as well as rows because every report in this class rebuilds its
            ' own header set on the same grid.
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Dim cl As Boolean = False

            Dim namecolu1, nametitulo As String
            If hp1 = 1 Then
                namecolu1 = "ID Marca"
                nametitulo = "Marcas"
            ElseIf hp1 = 2 Then
                namecolu1 = "ID Provee."
                nametitulo = "Proveedor"
            ElseIf hp1 = 3 Then
                namecolu1 = "ID Sub Depart."
                nametitulo = "Sub Departamento"
            Else
                namecolu1 = "ID Depart."
                nametitulo = "Departamento"
            End If

            Lreports.dbh.Columns.Add(0, namecolu1)
            Lreports.dbh.Columns.Add(1, nametitulo)
            Lreports.dbh.Columns.Add(2, "Salidas")
            Dim namex As String = "Total Salidas S/" & IVApais.ToString & " " & Mone.ToString

            If TNM = True Then
                namex = "Total Salidas Con/" & IVApais.ToString & " " & Mone.ToString
            End If

            Lreports.dbh.Columns.Add(3, namex)
            Lreports.dbh.Columns.Add(4, "Costo Salidas " & Mone.ToString)

            Lreports.dbh.Columns.Add(5, "Total " & IVApais.ToString & " " & Mone.ToString)
            Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' File number 1 is fixed. FileClose in both Catch and Finally releases it, so the next
            ' report can open number 1 again.
            FileOpen(1, filer, OpenMode.Input)
            While Not EOF(1)
                Dim p1() As String = New String(6) {}
                bufer.Length = 0
                bufer.Append(LineInput(1))
                ' The appended tab adds one empty trailing element. A line still needs six fields
                ' (indexes 0 to 5), or the indexing raises and the whole load returns False. For
                ' example, "7\tACME\t3\t120\t80\t19" splits into seven elements, the last one
                ' empty.
                p1 = Split(bufer.ToString & Chr(9), Chr(9))
                ' Fields 2, 4 and 5 are forced to 0 when they are not numeric, so the comparison
                ' and formatting below accept them. Field 3 has no such guard and goes straight
                ' through CDbl.
                If IsNumeric(p1(4)) = False Then p1(4) = 0
                If IsNumeric(p1(2)) = False Then p1(2) = 0
                If IsNumeric(p1(5)) = False Then p1(5) = 0
                ' An empty name gets a label built from the title. For example, hp1 = 2 gives "SIN
                ' PROVEEDOR".
                If p1(1) = "" Then p1(1) = "SIN " & nametitulo.ToUpper
                ' Only groups with a positive exit count become rows, so a line whose field 2 is 0
                ' or non-numeric is skipped. Amounts are formatted by My_Formati with decTot
                ' decimals.
                If p1(2) > 0 Then Lreports.dbh.Rows.Add(p1(0), p1(1), p1(2), My_Formati(CDbl(p1(3)), decTot, 1), My_Formati(p1(4), decTot, 1), My_Formati(p1(5), decTot, 1))
            End While
            ' The summary runs once, after the whole file is read, whether or not any row was
            ' added.
            suma_DepMarProv_mensual()
            If Lreports.dbh.RowCount > 0 Then
                cl = True
            End If
            Return cl
        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try
    End Function

    ''' <summary>
    ''' Daily variant with the same six-column layout. It reads files whose names triple the first
    ''' letter and end in X, and its column 3 header always says "S/".
    ''' </summary>
    Friend Function Inf_DepMarProv_diario(ByVal nfile As String, hp1 As Int16) As Boolean

        Dim filer As String
        If hp1 = 1 Then
            filer = RutaMain.ToString + EmpFolder + "Data\fMMM-RCX" + nfile + ".Res"
            If My.Computer.FileSystem.FileExists(filer) = False Then
                filer = RutaMain.ToString + EmpFolder + "Data\MMM-RCX" + nfile + ".Res"
            End If
        ElseIf hp1 = 2 Then
            filer = RutaMain.ToString + EmpFolder + "Data\fPPP-SRX" + nfile + ".Res"
            If My.Computer.FileSystem.FileExists(filer) = False Then
                filer = RutaMain.ToString + EmpFolder + "Data\PPP-SRX" + nfile + ".Res"
            End If
        ElseIf hp1 = 3 Then
            filer = RutaMain.ToString + EmpFolder + "Data\fDDS-UBX" + nfile + ".Res"
            If My.Computer.FileSystem.FileExists(filer) = False Then
                filer = RutaMain.ToString + EmpFolder + "Data\DDS-UBX" + nfile + ".Res"
            End If
        Else
            filer = RutaMain.ToString + EmpFolder + "Data\fDDD-SAX" + nfile + ".Res"
            If My.Computer.FileSystem.FileExists(filer) = False Then
                filer = RutaMain.ToString + EmpFolder + "Data\DDD-SAX" + nfile + ".Res"
            End If
        End If

        Dim bufer As New System.Text.StringBuilder()
        Try
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Dim cl As Boolean = False

            Dim namecolu1, nametitulo As String
            If hp1 = 1 Then
                namecolu1 = "ID Marca"
                nametitulo = "Marcas"
            ElseIf hp1 = 2 Then
                namecolu1 = "ID Provee."
                nametitulo = "Proveedor"
            ElseIf hp1 = 3 Then
                namecolu1 = "ID Sub Depart."
                nametitulo = "Sub Departamento"
            Else
                namecolu1 = "ID Depart."
                nametitulo = "Departamento"
            End If

            Lreports.dbh.Columns.Add(0, namecolu1)
            Lreports.dbh.Columns.Add(1, nametitulo)
            Lreports.dbh.Columns.Add(2, "Salidas")
            Dim namex As String = "Total Salidas S/" & IVApais.ToString & " " & Mone.ToString
            Lreports.dbh.Columns.Add(3, namex)
            Lreports.dbh.Columns.Add(4, "Costo Salidas " & Mone.ToString)

            Lreports.dbh.Columns.Add(5, "Total " & IVApais.ToString & " " & Mone.ToString)
            Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            FileOpen(1, filer, OpenMode.Input)
            While Not EOF(1)
                bufer.Length = 0
                ' CR and LF are appended to each line, and the extra tab, "0", tab on the next
                ' line adds two fields. A five-field line therefore gets "0" as field 5. The CR
                ' and LF stay attached to the last original field.
                bufer.Append(LineInput(1) & Chr(13) & Chr(10))
                If bufer.ToString <> "" Then
                    Dim p1() As String = New String(8) {}
                    p1 = Split(bufer.ToString & Chr(9) & CStr(0) & Chr(9), Chr(9))
                    If IsNumeric(p1(4)) = False Then p1(4) = 0
                    If IsNumeric(p1(2)) = False Then p1(2) = 0
                    ' Unlike the monthly reader, this one does not replace an empty name and does
                    ' not guard fields 3 and 5, so an unusable value there raises and the method
                    ' returns False.
                    If p1(2) > 0 Then Lreports.dbh.Rows.Add(p1(0), p1(1), p1(2), My_Formati(CDbl(p1(3)), decTot, 1), My_Formati(p1(4), decTot, 1), My_Formati(p1(5), decTot, 1))
                End If
            End While
            ' This shares the monthly summary routine, since both grids have the same column
            ' layout.
            suma_DepMarProv_mensual()
            FileClose(1)
            If Lreports.dbh.RowCount > 0 Then
                cl = True
            End If
            Return cl
        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try
    End Function


    ''' <summary>
    ''' Lists every sale of one product code between two dates, with unit prices shown in the
    ''' currency named by Nmonedax.
    ''' </summary>
    Friend Function Inf_ProductoVendidoenRango(ByVal fecha1 As String, ByVal fecha2 As String, ByVal ncodeprod As String, ByVal Nmonedax As String) As Boolean
        ' Opens the shared connection CoN with the global database credentials. If that fails, the
        ' method returns False before the grid is touched.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Return False
        End If

        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select * from docventas where dv_dateseals BETWEEN @fecha1 and @fecha2 and dv_code=@ncodeprod order by dv_dateseals asc"
        ' Parameters are cleared because MyCommand is shared between calls. Dates pass through
        ' FechaFormatedYMD, and BETWEEN includes both ends.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@fecha1", FechaFormatedYMD(fecha1))
        MyCommand.Parameters.AddWithValue("@fecha2", FechaFormatedYMD(fecha2))
        MyCommand.Parameters.AddWithValue("@ncodeprod", ncodeprod)
        MyAdapter.SelectCommand = MyCommand

        Try
            MyAdapter.Fill(MyData)
            Dim tqx As Boolean = False
            ' When no sale matches, the grid keeps whatever report it showed before and the method
            ' returns False.
            If MyData.Rows.Count = 0 Then
                CN_Close(CoN)
                Return False
            End If

            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()

            Lreports.dbh.Columns.Add(0, "Codigo")
            Lreports.dbh.Columns.Add(1, "Producto")
            Lreports.dbh.Columns.Add(2, "ID Depart")
            Lreports.dbh.Columns.Add(3, "Departamento")
            Lreports.dbh.Columns.Add(4, "Id Sub Dpto")
            Lreports.dbh.Columns.Add(5, "Sub Dpto")
            Lreports.dbh.Columns.Add(6, "Tipo Unidad")
            Lreports.dbh.Columns.Add(7, "Salidas")
            Lreports.dbh.Columns.Add(8, "Precio Venta " & Nmonedax)
            Lreports.dbh.Columns.Add(9, "Tasa Cambio")
            Lreports.dbh.Columns.Add(10, "Fecha Venta")
            Lreports.dbh.Columns.Add(11, "Pedido Nro.")

            Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            For i As Integer = 0 To MyData.Rows.Count - 1
                Dim ne As String = ""
                Dim bufx() As String = New String(8) {}
                ' Rows with dv_freenow equal to 1 get a "-" in front of their price text.
                Dim nfree As Int16 = Val(MyData.Rows(i).Item("dv_freenow").ToString)
                If nfree = 1 Then ne = "-"

                Dim ncodigox As String = MyData.Rows(i).Item("dv_code").ToString
                ' These values are converted from string to Double directly, so an empty field
                ' raises and the method returns False through the Catch.
                Dim cant As Double = MyData.Rows(i).Item("dv_qty").ToString
                Dim producto As String = MyData.Rows(i).Item("dv_details").ToString
                Dim iddpto As Integer = Val(MyData.Rows(i).Item("dv_iddeparta").ToString)
                Dim preciountx As Double = MyData.Rows(i).Item("dv_priceunit").ToString

                Dim nids As Integer = Val(MyData.Rows(i).Item("dv_idsupdep").ToString)
                Dim uniddes As Integer = Val(MyData.Rows(i).Item("dv_medida").ToString)
                Dim nmonedarow As Byte = Val(MyData.Rows(i).Item("dv_moneda").ToString)
                Dim ntasax As Double = MyData.Rows(i).Item("dv_tasac1").ToString
                Dim fechax As String = FechaFormatedCustomFromYMD(MyData.Rows(i).Item("dv_dateseals").ToString)
                Dim nidpedido As Integer = Val(MyData.Rows(i).Item("dv_idpedido").ToString)

                Dim PrecioiVAx As Double = preciountx
                ' The price is converted only when the requested currency differs from Mone, and
                ' the conversion uses that row's own rate dv_tasac1. When Nmonedax equals Mone,
                ' the stored unit price is shown unchanged.
                If Nmonedax <> Mone.ToString Then
                    PrecioiVAx = PriceInDifMoneyDownS(preciountx, ntasax)
                End If

                ' Columns 3 and 5 start empty and are filled in a second pass, after the
                ' connection is closed.
                Lreports.dbh.Rows.Add(ncodigox, producto, iddpto, "", nids, "", DevUniMedidaStr(uniddes), cant, ne & My_Formati(PrecioiVAx, decTot, 1), My_Formati(ntasax, decTot, 1), fechax, nidpedido)
            Next
            CN_Close(CoN)

            Dim bufdpto, bufsubd As String
            bufdpto = "" : bufsubd = ""

            ' Names come from DevolverDepartayMarcaSTR, with 0 for department and 1 for
            ' sub-department. Each name is looked up only once: the first row with a positive id
            ' sets it and every later row reuses it. For example, if row 0 has id 0 and row 1 has
            ' id 4, row 0 shows "" and rows 1 onward show the name for id 4.
            For hp1 As Integer = 0 To Lreports.dbh.RowCount - 1
                Dim iddp As Integer = Val(Lreports.dbh.Item(2, hp1).Value)
                Dim idsupd As Integer = Val(Lreports.dbh.Item(4, hp1).Value)
                If bufdpto = "" And iddp > 0 Then bufdpto = DevolverDepartayMarcaSTR(0, iddp)
                Lreports.dbh.Item(3, hp1).Value = bufdpto
                If bufsubd = "" And idsupd > 0 Then bufsubd = DevolverDepartayMarcaSTR(1, idsupd)
                Lreports.dbh.Item(5, hp1).Value = bufsubd
            Next

            ' Totals are computed after the names are filled, and the currency is passed so the
            ' summary matches the shown prices.
            SumaRepProdgetsSeals(Nmonedax)
            If Lreports.dbh.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' The connection is closed on any failure, including failures raised after it was
            ' already closed.
            CN_Close(CoN)
            Return False
        End Try

    End Function


End Class
