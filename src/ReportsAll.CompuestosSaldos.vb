' Builds two reports in the shared Lreports.dbh grid from database queries.
' Rep_ProdCompuestos_List reads every row of combosS into one grid row per component. It then
' makes a second pass over the grid to fill in names, departments and costs through lookup
' helpers. Rep_SaldosInventariosDiarios reads daily inventory balances between two dates from
' iestainvent and can convert the money columns by each day's exchange rate. Both methods share
' the class-level MyData, MyCommand, MyAdapter and CoN objects, and once connected they close CoN
' through CN_Close on both the success and exception paths.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports ZXing

Partial Public Class ReportsAll

    ''' <summary>
    ''' Returns True only when the grid ends up with at least one row. Returns False if the
    ''' connection fails, the query returns nothing or any step throws.
    ''' </summary>
    Friend Function Rep_ProdCompuestos_List() As Boolean

        ' A failed connection returns before the grid is touched, so the previous report stays
        ' visible.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then : Return False : End If

        ' Columns are rebuilt before the query runs, so a later failure leaves the headers with no
        ' data rows. The integer names are converted to the strings "0" to "8", matching the
        ' string names given to columns 9 to 11, and the code below addresses columns by position.
        With Lreports.dbh
            .Columns.Clear()
            .Rows.Clear()
            .Columns.Add(0, "Codigo/Compuesto")
            .Columns.Add(1, "Producto/Compuesto")
            .Columns.Add(2, "Departamento/Compuesto")
            .Columns.Add(3, "Codigo/Componente")
            .Columns.Add(4, "Producto/Componente")
            .Columns.Add(5, "Departamento/Componente")
            .Columns.Add(6, "Tipo/Unidad")
            .Columns.Add(7, "Cantidad")
            .Columns.Add(8, "Costo Unitario " & Mone.ToString)
            .Columns.Add("9", "Total Costo " & Mone.ToString)
            .Columns.Add("10", "Costo Unitario " & Monex1.ToString)
            .Columns.Add("11", "Total Costo " & Monex1.ToString)
            .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        MyData = New DataTable
        MyCommand.Connection = CoN
        ' wh is empty, so the query takes every row of combosS without filtering.
        Dim cadena As String = "Select * FROM combosS"
        Dim wh As String = ""
        MyCommand.CommandText = cadena & wh & ";"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim f As Integer = 0
            Dim qc As New Stock
            Dim Tof As String() = Nothing
            If MyData.Rows.Count > 0 Then

                Lreports.BorrarAqui()

                For f = 0 To MyData.Rows.Count - 1
                    ' ReDim Tof(11) creates a fresh 12-element array for each row, one entry per
                    ' grid column.
                    ReDim Tof(11)
                    Tof(0) = MyData.Rows(f).Item("ccode1").ToString
                    ' Columns 1, 2 and 5 start blank and are filled in the second pass from the
                    ' product lookups.
                    Tof(1) = ""
                    Tof(2) = ""
                    Tof(3) = MyData.Rows(f).Item("ccode2").ToString
                    Tof(4) = MyData.Rows(f).Item("cdescribe").ToString
                    Tof(5) = ""
                    Tof(6) = MyData.Rows(f).Item("cdepartamento").ToString
                    ' cporc1 goes through ReemplazarDecimales before CDbl. A value CDbl cannot
                    ' parse throws, which makes the whole method return False.
                    Tof(7) = CDbl(ReemplazarDecimales(MyData.Rows(f).Item("cporc1").ToString))
                    ' The cost columns hold zero placeholders until the second pass computes them.
                    Tof(8) = 0
                    Tof(9) = 0
                    Tof(10) = 0
                    Tof(11) = 0

                    Lreports.dbh.Rows.Add(Tof)

                Next
            End If
            ' The connection is closed before the second pass, which reads only from grid cells,
            ' not from MyData.
            CN_Close(CoN)
            For i = 0 To Lreports.dbh.Rows.Count - 1
                ' Rows with an empty compound code are skipped entirely, so their component name
                ' and costs keep the placeholders.
                If Lreports.dbh.Item(0, i).Value <> "" Then
                    ' The lookup result is split on "|", and UBound > 0 requires at least two
                    ' fields: a result like "Name|Dept" gives UBound 1, with the name in column 1
                    ' and the department in column 2.
                    Dim parts3() As String = Split(RellenarDatosProducto(Lreports.dbh.Item(0, i).Value), "|")
                    If UBound(parts3) > 0 Then
                        Lreports.dbh.Item(1, i).Value = parts3(0)
                        Lreports.dbh.Item(2, i).Value = parts3(1)
                    End If
                    Dim parts As String() = Split(RellenarDatosProducto(Lreports.dbh.Item(3, i).Value), "|")
                    ' When the component lookup yields fewer than two fields, its name, department
                    ' and all four cost cells stay at their placeholder values.
                    If UBound(parts) > 0 Then
                        Lreports.dbh.Item(4, i).Value = parts(0)
                        Lreports.dbh.Item(5, i).Value = parts(1)

                        Dim vartx As Double = 0

                        'costo
                        Dim cost As Double = DevPcostoProducto(Lreports.dbh.Item(3, i).Value)
                        ' A non-numeric quantity leaves vartx at 0, so both totals become 0 while
                        ' the unit cost still shows.
                        If IsNumeric(Lreports.dbh.Item(7, i).Value) Then
                            vartx = CDbl(Lreports.dbh.Item(7, i).Value)
                        End If
                        ' Example: a cost of 2.5 with a quantity of 4 gives a total of 10 in the
                        ' Mone currency.
                        Dim tot_cost_mone1 As Double = cost * vartx 'mone1
                        ' The unit cost and the total are converted separately with the same
                        ' Monex1 rate, filling columns 10 and 11.
                        Dim cost_mone0 As Double = PriceInDifMoneyDownS(cost, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                        Dim tot_cost_mone0 As Double = PriceInDifMoneyDownS(tot_cost_mone1, DevMonedaValorcambioInternaDBL(Monex1.ToString))

                        ' Mode 1 of My_Formati is used for values shown in cells. The second
                        ' method uses mode 0 where the result is stored back into a Double.
                        Lreports.dbh.Item(8, i).Value = My_Formati(cost, decTot, 1) 'mone1
                        Lreports.dbh.Item(9, i).Value = My_Formati(tot_cost_mone1, decTot, 1) 'mone1
                        Lreports.dbh.Item(10, i).Value = My_Formati(cost_mone0, decTot, 1) 'mone monex1
                        Lreports.dbh.Item(11, i).Value = My_Formati(tot_cost_mone0, decTot, 1) 'mone monex1

                    End If
                End If
            Next

            ' The result depends only on the grid row count, so an empty combosS table returns
            ' False.
            If Lreports.dbh.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' Any exception from the fill, a conversion or a lookup lands here. Rows already added
            ' remain in the grid.
            CN_Close(CoN)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' fecha1 and fecha2 are date strings bounding the range inclusively, and Nmoneda is the
    ''' currency name for the money columns. Returns True only when at least one day was found and
    ''' written.
    ''' </summary>
    Public Function Rep_SaldosInventariosDiarios(fecha1 As String, fecha2 As String, ByVal Nmoneda As String) As Boolean
        ' Exit Function in a Boolean function returns the default value False.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then : Exit Function : End If

        ' Dashes become slashes before the dates are passed to FechaFormatedYMD.
        fecha1 = Replace(fecha1, "-", "/")
        fecha2 = Replace(fecha2, "-", "/")

        ' Only this fixed text is concatenated into the SQL. The dates themselves are bound as
        ' parameters below.
        Dim sql As String = " idate BETWEEN @fecha1 and @fecha2"

        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select idate, istarinv, istarinv_qty,
ifinalinv, ifinalinv_qty,iininv, iininv_qty,ioutvinv, ioutvinv_qty,ioutajinv, ioutajinv_qty,
iinprodinv, iinprodinv_qty,ioutprodinv, ioutprodinv_qty,isendsuc, isendsuc_qty, itasacambio from iestainvent where" & sql & " Order By idate Desc;"
        ' MyCommand is shared, so leftover parameters from other queries are cleared first. They
        ' are cleared again after the fill so later users do not inherit these two.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@fecha1", FechaFormatedYMD(fecha1))
        MyCommand.Parameters.AddWithValue("@fecha2", FechaFormatedYMD(fecha2))

        Dim logS As Boolean = False 'si se generaron datos para el informe

        Try

            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            ' The grid is rebuilt only when rows exist. With an empty range, this method does not
            ' reset the grid's columns or rows.
            If MyData.Rows.Count > 0 Then
                With Lreports.dbh
                    .Columns.Clear()
                    .Rows.Clear()

                    .Columns.Add(0, "Fecha")
                    .Columns.Add(1, "Inv. Inicial")
                    .Columns.Add(2, "Tot. Inv. Inicial " & Nmoneda)
                    .Columns.Add(3, "Inv. Ingresos")
                    .Columns.Add(4, "Tot. Ingresos " & Nmoneda)
                    .Columns.Add(5, "Inv. Ingres. produc")
                    .Columns.Add(6, "Tot. Ingres. produc " & Nmoneda)
                    .Columns.Add(7, "Inv. Salidas Ventas")
                    .Columns.Add(8, "Tot. Salidas ventas " & Nmoneda)
                    .Columns.Add(9, "Inv. Salidas produc")
                    .Columns.Add(10, "Tot. Salidas produc " & Nmoneda)
                    .Columns.Add(11, "Inv. Ajustes")
                    .Columns.Add(12, "Tot. Ajustes " & Nmoneda)
                    .Columns.Add(13, "Inv. Enviado a Suc")
                    .Columns.Add(14, "Tot. Enviado a Suc " & Nmoneda)
                    .Columns.Add(15, "Inv. Final")
                    .Columns.Add(16, "Tot. Inv. Final " & Nmoneda)
                    .Columns.Add(17, "Tasa cambio del día " & Mone.ToString)

                    .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                End With
                Dim g As Integer = 0
                ' Rows arrive ordered by idate descending, so the newest day is written first.
                For g = 0 To MyData.Rows.Count - 1

                    ' Each value goes through ToString then CDbl. A null column yields an empty
                    ' string, CDbl throws on it, and the method returns False.
                    Dim istarinv As Double = CDbl(MyData.Rows(g).Item("istarinv").ToString)
                    Dim istarinv_qty As Double = CDbl(MyData.Rows(g).Item("istarinv_qty").ToString)
                    Dim ifinalinv As Double = CDbl(MyData.Rows(g).Item("ifinalinv").ToString)
                    Dim ifinalinv_qty As Double = CDbl(MyData.Rows(g).Item("ifinalinv_qty").ToString)
                    Dim iininv As Double = CDbl(MyData.Rows(g).Item("iininv").ToString)
                    Dim iininv_qty As Double = CDbl(MyData.Rows(g).Item("iininv_qty").ToString)
                    Dim ioutvinv As Double = CDbl(MyData.Rows(g).Item("ioutvinv").ToString)
                    Dim ioutvinv_qty As Double = CDbl(MyData.Rows(g).Item("ioutvinv_qty").ToString)
                    Dim ioutajinv As Double = CDbl(MyData.Rows(g).Item("ioutajinv").ToString)
                    Dim ioutajinv_qty As Double = CDbl(MyData.Rows(g).Item("ioutajinv_qty").ToString)
                    Dim iinprodinv As Double = CDbl(MyData.Rows(g).Item("iinprodinv").ToString)
                    Dim iinprodinv_qty As Double = CDbl(MyData.Rows(g).Item("iinprodinv_qty").ToString)
                    Dim ioutprodinv As Double = CDbl(MyData.Rows(g).Item("ioutprodinv").ToString)
                    Dim ioutprodinv_qty As Double = CDbl(MyData.Rows(g).Item("ioutprodinv_qty").ToString)
                    Dim isendsuc As Double = CDbl(MyData.Rows(g).Item("isendsuc").ToString)
                    Dim isendsuc_qty As Double = CDbl(MyData.Rows(g).Item("isendsuc_qty").ToString)
                    Dim itasacambio As Double = CDbl(MyData.Rows(g).Item("itasacambio").ToString)

                    ' Money columns are converted only when the requested currency differs from
                    ' Mone. Quantity columns and itasacambio are never converted.
                    If Nmoneda <> Mone.ToString Then
                        Dim tasac As Double = itasacambio
                        ' A stored rate of 0 falls back to the current internal rate for Nmoneda,
                        ' which avoids dividing by zero with that day's rate.
                        If tasac = 0 Then
                            tasac = DevMonedaValorcambioInternaDBL(Nmoneda)
                        End If
                        ' Zero amounts are skipped and stay 0. Example: istarinv of 1000 with
                        ' tasac 4 becomes 250, rounded to decTot by My_Formati mode 0.
                        If istarinv <> 0 Then : istarinv = My_Formati((istarinv / tasac), decTot, 0) : End If
                        If ifinalinv <> 0 Then : ifinalinv = My_Formati((ifinalinv / tasac), decTot, 0) : End If
                        If iininv <> 0 Then : iininv = My_Formati((iininv / tasac), decTot, 0) : End If
                        If ioutvinv <> 0 Then : ioutvinv = My_Formati((ioutvinv / tasac), decTot, 0) : End If
                        If ioutajinv <> 0 Then : ioutajinv = My_Formati((ioutajinv / tasac), decTot, 0) : End If
                        If iinprodinv <> 0 Then : iinprodinv = My_Formati((iinprodinv / tasac), decTot, 0) : End If
                        If ioutprodinv <> 0 Then : ioutprodinv = My_Formati((ioutprodinv / tasac), decTot, 0) : End If
                        If isendsuc <> 0 Then : isendsuc = My_Formati((isendsuc / tasac), decTot, 0) : End If
                    End If

                    ' Cells follow the grid's column order, not the SELECT order: initial,
                    ' ingresos, production ingresos, sales, production salidas, ajustes, branch
                    ' shipments, final, then the rate. Quantities are formatted to 3 decimals and
                    ' then passed through FormatearTotalesenCantidades, while amounts use decTot.
                    Lreports.dbh.Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(g).Item("idate").ToString), FormatearTotalesenCantidades(My_Formati(istarinv_qty, 3, 0)),
My_Formati(istarinv, decTot, 1), FormatearTotalesenCantidades(My_Formati(iininv_qty, 3, 0)), My_Formati(iininv, decTot, 1), FormatearTotalesenCantidades(My_Formati(iinprodinv_qty, 3, 0)),
My_Formati(iinprodinv, decTot, 1), FormatearTotalesenCantidades(My_Formati(ioutvinv_qty, 3, 0)), My_Formati(ioutvinv, decTot, 1), FormatearTotalesenCantidades(My_Formati(ioutprodinv_qty, 3, 0)),
My_Formati(ioutprodinv, decTot, 1), FormatearTotalesenCantidades(My_Formati(ioutajinv_qty, 3, 0)), My_Formati(ioutajinv, decTot, 1),
FormatearTotalesenCantidades(My_Formati(isendsuc_qty, 3, 0)),
My_Formati(isendsuc, decTot, 1), FormatearTotalesenCantidades(My_Formati(ifinalinv_qty, 3, 0)), My_Formati(ifinalinv, decTot, 1), My_Formati(itasacambio, decTot, 1))
                Next

                ' logS becomes True only after every row has been added without an exception.
                logS = True
            End If


            CN_Close(CoN)
            ' This method calls BorrarAqui after filling the grid, while Rep_ProdCompuestos_List
            ' calls it before adding rows.
            Lreports.BorrarAqui()
            Return logS

        Catch ex As Exception
            ' An exception after the fill returns False, and any rows already added stay in the
            ' grid.
            CN_Close(CoN)
            Return False
        End Try

    End Function

End Class
