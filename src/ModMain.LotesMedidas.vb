' Shared helpers for the ModMain module. They cover exchange-rate reloading into module-level
' slots, date-string normalisation, a privilege gate, unit-of-measure code mapping, highest-id
' lookups, expiry-ordered lot allocation for sales, debt-type label mapping and end-of-session
' tasks. Every database helper follows the same order: ConectaLe must succeed, the module-wide
' MyCommand, MyAdapter and MyData are pointed at CoN and filled, then CN_Close runs on both the
' success and the exception path. Because those command, adapter and table objects are shared,
' each call overwrites whatever MyData held from the previous helper.
Imports System.Text

Partial Module ModMain
    ''' <summary>
    ''' Reloads the five currency slots (name builder, type and two rates each) from the first
    ''' otrmoney row with vdecov=10. If the connection cannot be opened it returns at once and
    ''' leaves every slot untouched.
    ''' </summary>
    Public Sub ReCargarTasasdeCambio()
        Dim jrow As Int32
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Sub
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN
            Dim Lsql As String = "select * from otrmoney where vdecov=10;"
            MyCommand.CommandText = Lsql
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim flag As Boolean = False
            ' The slots are cleared only after Fill succeeds, so a failing query keeps the
            ' previously loaded rates instead of zeroing them.
            Monex1.Length = 0
            Monex2.Length = 0
            Monex3.Length = 0
            Monex4.Length = 0
            Monex5.Length = 0
            TipMone1 = 0
            TipMone2 = 0
            TipMone3 = 0
            TipMone4 = 0
            TipMone5 = 0
            Vmonexa1 = 0
            Vmonexa2 = 0
            Vmonexa3 = 0
            Vmonexa4 = 0
            Vmonexa5 = 0
            Vmonexb1 = 0
            Vmonexb2 = 0
            Vmonexb3 = 0
            Vmonexb4 = 0
            Vmonexb5 = 0
            ' Only row 0 is read. With no matching row, all five names end empty and every type
            ' and rate stays 0.
            If MyData.Rows.Count > 0 Then
                jrow = 0
                Monex1.Append(MyData.Rows(jrow).Item("vnomb1").ToString)
                TipMone1 = Val(MyData.Rows(jrow).Item("otipo1").ToString)
                Vmonexa1 = Reemplazardecimales(MyData.Rows(jrow).Item("vcambioa1").ToString)
                Vmonexb1 = Reemplazardecimales(MyData.Rows(jrow).Item("vcambiob1").ToString)
                Monex2.Append(MyData.Rows(jrow).Item("vnomb2").ToString)
                TipMone2 = Val(MyData.Rows(jrow).Item("otipo2").ToString)
                Vmonexa2 = Reemplazardecimales(MyData.Rows(jrow).Item("vcambioa2").ToString)
                Vmonexb2 = Reemplazardecimales(MyData.Rows(jrow).Item("vcambiob2").ToString)
                Monex3.Append(MyData.Rows(jrow).Item("vnomb3").ToString)
                TipMone3 = Val(MyData.Rows(jrow).Item("otipo3").ToString)
                Vmonexa3 = Reemplazardecimales(MyData.Rows(jrow).Item("vcambioa3").ToString)
                Vmonexb3 = Reemplazardecimales(MyData.Rows(jrow).Item("vcambiob3").ToString)
                Monex4.Append(MyData.Rows(jrow).Item("vnomb4").ToString)
                TipMone4 = Val(MyData.Rows(jrow).Item("otipo4").ToString)
                Vmonexa4 = Reemplazardecimales(MyData.Rows(jrow).Item("vcambioa4").ToString)
                Vmonexb4 = Reemplazardecimales(MyData.Rows(jrow).Item("vcambiob4").ToString)
                Monex5.Append(MyData.Rows(jrow).Item("vnomb5").ToString)
                TipMone5 = Val(MyData.Rows(jrow).Item("otipo5").ToString)
                Vmonexa5 = Reemplazardecimales(MyData.Rows(jrow).Item("vcambioa5").ToString)
                Vmonexb5 = Reemplazardecimales(MyData.Rows(jrow).Item("vcambiob5").ToString)
            End If
            CN_Close(CoN)
        Catch ex As Exception
            CN_Close(CoN)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Returns the input unchanged when IsDate accepts it; otherwise it rebuilds it as
    ''' part0/part1/part2 with "/" separators, applying Format with "00", "00" and "0000" patterns.
    ''' </summary>
    Friend Function FechaFormatedFixStrToDate(ByVal nfecha As String) As String
        Dim rFecha As String = nfecha
        If Not IsDate(nfecha) Then
            Try
                ' A "/" is appended and dashes become slashes before splitting. For example,
                ' "5-3-2024" becomes "5/3/2024/" and splits into four parts, of which only the
                ' first three are used.
                nfecha = Replace(nfecha & "/", "-", "/")
                Dim gfecha() As String = Split(nfecha, "/")
                If UBound(gfecha) > 0 Then
                    Dim m2 = Format(gfecha(1), "00")
                    Dim m1 = Format(gfecha(0), "00")
                    Dim m3 = Format(gfecha(2), "0000")
                    Dim sep As String = "/"
                    rFecha = m1 & sep & m2 & sep & m3
                End If
            Catch ex As Exception
                ' Input with fewer than three parts, such as "abc" splitting into only two, fails
                ' on gfecha(2) and lands here, so the result falls back to the text of
                ' Main.LblFecaja.
                rFecha = Main.LblFecaja.Text
            End Try
        End If
        Return rFecha
    End Function
    ''' <summary>
    ''' Users whose Quien_es starts with 22, 23, 21 or 19 are checked through ValidarPrivilegios for
    ''' the given ncimand. Every other prefix is allowed and gets True.
    ''' </summary>
    Friend Function LimitarUsuarios(ncimand As Short) As Boolean
        Dim img As Boolean = True
        Dim fdos As String = Left(Quien_es, 2)
        If fdos = "22" Then
            img = ValidarPrivilegios(ncimand)
        ElseIf fdos = "23" Then
            img = ValidarPrivilegios(ncimand)
        ElseIf fdos = "21" Then
            img = ValidarPrivilegios(ncimand)
        ElseIf fdos = "19" Then
            img = ValidarPrivilegios(ncimand)
        End If
        Return img
    End Function

    ''' <summary>
    ''' Fills any late-bound control exposing Items with codes 0 to 10 in order. The list index
    ''' therefore equals the numeric unit code, with index 0 showing "UNI", the text DevUniMedidaStr
    ''' gives for code 0.
    ''' </summary>
    Friend Sub Dev_Medidad_ListAdd(oblo As Object)
        With oblo
            .Items.Clear()
            .Items.Add(DevUniMedidaStr(0))
            .Items.Add(DevUniMedidaStr(1))
            .Items.Add(DevUniMedidaStr(2))
            .Items.Add(DevUniMedidaStr(3))
            .Items.Add(DevUniMedidaStr(4))
            .Items.Add(DevUniMedidaStr(5))
            .Items.Add(DevUniMedidaStr(6))
            .Items.Add(DevUniMedidaStr(7))
            .Items.Add(DevUniMedidaStr(8))
            .Items.Add(DevUniMedidaStr(9))
            .Items.Add(DevUniMedidaStr(10))
        End With
    End Sub
    ''' <summary>
    ''' Inverse of DevUniMedidaStr for codes 1 to 10. "UNI" and any unrecognised text both map to 0,
    ''' so a round trip through the two functions is stable.
    ''' </summary>
    Friend Function DevUniMedidaInt(ename As String) As Integer
        If ename = "GR" Then
            Return 1
        ElseIf ename = "GAL" Then
            Return 2
        ElseIf ename = "KG" Then
            Return 3
        ElseIf ename = "LIT" Then
            Return 4
        ElseIf ename = "ML" Then
            Return 5
        ElseIf ename = "MTS" Then
            Return 6
        ElseIf ename = "OZ" Then
            Return 7
        ElseIf ename = "M2" Then
            Return 8
        ElseIf ename = "M3" Then
            Return 9
        ElseIf ename = "TON" Then
            Return 10
        Else
            Return 0
        End If
    End Function
    Friend Function DevUniMedidaStr(ename As Integer) As String
        If ename = 1 Then
            Return "GR"
        ElseIf ename = 2 Then
            Return "GAL"
        ElseIf ename = 3 Then
            Return "KG"
        ElseIf ename = 4 Then
            Return "LIT"
        ElseIf ename = 5 Then
            Return "ML"
        ElseIf ename = 6 Then
            Return "MTS"
        ElseIf ename = 7 Then
            Return "OZ"
        ElseIf ename = 8 Then
            Return "M2"
        ElseIf ename = 9 Then
            Return "M3"
        ElseIf ename = 10 Then
            Return "TON"
        Else
            Return "UNI"
        End If
    End Function
    ''' <summary>
    ''' Decimal places for a unit given by text: code 0 (UNI or unknown) gives 0, MTS gives 2, and
    ''' every other known unit gives 3. For example, "KG" maps to 3 and so yields 3 decimals.
    ''' </summary>
    Friend Function DevFormatoUnidadINT(nforma1 As String) As Integer
        Dim nunid As Short = DevUniMedidaInt(nforma1)
        Dim NMax As Short = 0
        If nunid = 0 Then 'Entero
            NMax = 0
        ElseIf nunid = 6 Then '2 Deci
            NMax = 2
        Else '3 Deci
            NMax = 3
        End If
        Return NMax
    End Function
    ''' <summary>
    ''' Returns, as text, the highest current id of the table chosen by iSec (pedido, ajuste, trasl,
    ''' gastos or compras), or "0" when the connection fails, the query throws or nothing is found.
    ''' Any other iSec leaves the query text unset.
    ''' </summary>
    Friend Function VerificarEstabilidadCorre(iSec As String) As String
        Dim Lsql As String = Nothing
        If iSec = "pedido" Then
            Lsql = "select max(dv_idpedido) as id from docventas where dv_freenow=0;"
        ElseIf iSec = "ajuste" Then
            Lsql = "select max(trasref) as id from trajustes;"
        ElseIf iSec = "trasl" Then
            Lsql = "select max(trasref) as id from traslado;"
        ElseIf iSec = "gastos" Then
            Lsql = "select max(gref) as id from lista_gastos;"
        ElseIf iSec = "compras" Then
            Lsql = "select max(buy_codigo) as id from lista_compras;"
        End If
        Dim Nelem As String
        'buscar si esta vacio ok hacer mysql
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Return 0
        Else
            MyData = New DataTable
            MyCommand.Connection = CoN
            MyCommand.CommandText = Lsql
            MyAdapter.SelectCommand = MyCommand
            Try
                MyAdapter.Fill(MyData)
                If MyData.Rows.Count > 0 Then
                    ' On an empty table MAX returns NULL, whose ToString is "". Val("") is 0, so
                    ' the result is "0". Texts longer than a million characters are also treated
                    ' as 0 instead of being parsed.
                    Dim xCan As String = MyData.Rows(0).Item(0).ToString
                    If Len(xCan) > 1000000 Then
                        Nelem = 0
                    Else
                        Nelem = Val(xCan)
                    End If
                Else
                    Nelem = 0
                End If
                CN_Close(CoN)
                Return Nelem
            Catch ex As Exception
                CN_Close(CoN)
                Return 0
            End Try
        End If
    End Function
    ''' <summary>
    ''' Counts the lugarprod rows whose ljid equals the given id; the ljfechavence values themselves
    ''' are not read. An id of 0, a failed connection or a query error all return 0.
    ''' </summary>
    Friend Function BuscarTotaldeFacturasaCredito(IdCliente As Integer) As Integer
        If IdCliente = 0 Then
            Return 0
        End If
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Return 0
        Else
            MyData = New DataTable
            MyCommand.Connection = CoN
            MyCommand.CommandText = "select ljfechavence from lugarprod where ljid=" & IdCliente & ";"
            MyAdapter.SelectCommand = MyCommand
            Dim Nelem As Integer = 0
            Try
                MyAdapter.Fill(MyData)
                Nelem = MyData.Rows.Count
                CN_Close(CoN)
                Return Nelem
            Catch ex As Exception
                CN_Close(CoN)
                Return 0
            End Try
        End If
    End Function
    ''' <summary>
    ''' Splits a requested quantity of product Bfind across its lots, earliest lpvence first, and on
    ''' success stores the plan in ventas.lblnlote.Tag as repeated "lpcombo;lpvence;price;qty|~|"
    ''' entries. It returns False (the default) when the connection fails, stock is short or nothing
    ''' could be allocated.
    ''' </summary>
    Friend Function SeudoLotesXAll(Bfind As String, NQuanty As Double, NmaxEmpaque As Double, Nmoneda As Integer, Lubica As Short) As Boolean
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim Lsql = "Select * from Lotes where lpcode=@lpcode order by lpvence asc;"
        MyCommand.CommandText = Lsql
        ' MyCommand is shared, so stale parameters are cleared before adding @lpcode and again
        ' after Fill.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@lpcode", Bfind)
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            Dim jxFind As Boolean = False
            If MyData.Rows.Count > 0 Then
                Dim Totalemxa As Double = 0
                Dim KN As Integer = 0
                ' VB array bounds are inclusive, giving Rows.Count+1 slots. Lots with no stock are
                ' not stored, so trailing slots keep an empty lpcombo and the loops below skip
                ' them.
                Dim vecVencx(MyData.Rows.Count, 3)
                For Jrow As Integer = 0 To MyData.Rows.Count - 1
                    Dim Infoz As Boolean = True
                    Dim Nsdp As Double = Reemplazardecimales(MyData.Rows(Jrow).Item("lexiste").ToString)
                    ' Lubica selects a per-location stock column, for example lexiste2 when Lubica
                    ' is 2. At 0 the general lexiste column is used.
                    If Lubica > 0 Then
                        Nsdp = Reemplazardecimales(MyData.Rows(Jrow).Item("lexiste" & Lubica).ToString)
                    End If

                    Dim NPrecioX As Double = Reemplazardecimales(MyData.Rows(Jrow).Item("lpprecio").ToString)
                    If Nsdp <= 0 Then
                        Infoz = False
                    End If
                    If Infoz Then

                        vecVencx(KN, 0) = MyData.Rows(Jrow).Item("lpcombo").ToString
                        vecVencx(KN, 1) = MyData.Rows(Jrow).Item("lpvence").ToString
                        vecVencx(KN, 2) = Nsdp
                        vecVencx(KN, 3) = My_Formati(NPrecioX, decTot, 1)
                        Totalemxa += Nsdp

                        KN += 1
                    End If
                Next
                ' Allocation is attempted only when the summed positive stock covers NQuanty packs
                ' of NmaxEmpaque units each.
                If Totalemxa >= (NQuanty * NmaxEmpaque) Then
                    Dim saliv As Integer = 0
                    Dim CadenaLo = ""
                    ' Pack mode: each entry records a number of whole packs. A lot that cannot
                    ' hold every remaining unit gives up the largest whole pack count below the
                    ' remaining pack count that still fits its stock.
                    If NmaxEmpaque > 1 Then
                        Dim inFlat As Double = NQuanty * NmaxEmpaque
                        Dim inxEmpaques = NQuanty
                        For saliv = 0 To UBound(vecVencx)
                            If vecVencx(saliv, 0) <> "" Then
                                If inFlat > 0 Then
                                    Dim Nexistencia As Double = vecVencx(saliv, 2)
                                    Dim CanTotal As Double = 0
                                    Dim NumeEm As Double = 0
                                    If inFlat > Nexistencia Then
                                        Dim I As Integer = inxEmpaques - 1
                                        Do Until I = 0 Or CanTotal > 0
                                            Dim ickNa = I * NmaxEmpaque
                                            If Nexistencia >= ickNa Then
                                                CanTotal = ickNa
                                                inxEmpaques -= I
                                                NumeEm = I
                                            End If
                                            I -= 1
                                        Loop
                                    Else
                                        CanTotal = inFlat
                                        NumeEm = inxEmpaques
                                    End If
                                    If CanTotal > 0 Then
                                        CadenaLo &= vecVencx(saliv, 0) & ";" & vecVencx(saliv, 1) & ";" & vecVencx(saliv, 3) & ";" & NumeEm & "|~|"
                                        inFlat -= CanTotal
                                        If inFlat = 0 Then
                                            Exit For
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Else
                        ' Unit mode: each lot gives min(remaining, stock) units. For 10 units over
                        ' lots of 6 and 8, the entries become 6 and 4.
                        Dim inFlat As Double = NQuanty * NmaxEmpaque
                        For saliv = 0 To UBound(vecVencx)
                            If vecVencx(saliv, 0) <> "" Then
                                If inFlat > 0 Then
                                    Dim Nexistencia As Double = vecVencx(saliv, 2)
                                    Dim CanTotal As Double = inFlat
                                    If inFlat > Nexistencia Then
                                        CanTotal = Nexistencia
                                    End If
                                    CadenaLo &= vecVencx(saliv, 0) & ";" & vecVencx(saliv, 1) & ";" & vecVencx(saliv, 3) & ";" & CanTotal & "|~|"
                                    inFlat -= CanTotal
                                    If inFlat = 0 Then
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    End If
                    If CadenaLo <> "" Then
                        ' The Tag holds the allocation, the label text is set to "Ekay", and the
                        ' lot date is taken from Main.LblFecaja.
                        ventas.lblnlote.Tag = CadenaLo
                        ventas.lblnlote.Text = "Ekay"
                        ventas.lblfechalote.Text = Main.LblFecaja.Text
                        jxFind = True
                    End If
                End If
            End If
            CN_Close(CoN)
            Return jxFind
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks, without touching any form, whether NQuanty packs of NmaxEmpaque units can be taken
    ''' from the lots of Bfind in whole packs using the same expiry-ordered rule as SeudoLotesXAll.
    ''' A pack size of 1 returns False right after connecting.
    ''' </summary>
    Friend Function CheckSeudoLoteXEmpaque(Bfind As String, NQuanty As Double, NmaxEmpaque As Double, Nmoneda As Integer, Lubica As Short) As Boolean
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Function
        If NmaxEmpaque = 1 Then
            CN_Close(CoN)
            Return False
        End If
        Dim Totalemxa As Double = 0
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN
            Dim Lsql = "Select * from Lotes where lpcode=@lpcode order by lpvence asc;"
            MyCommand.CommandText = Lsql
            MyCommand.Parameters.Clear()
            MyCommand.Parameters.AddWithValue("@lpcode", Bfind)
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            If MyData.Rows.Count = 0 Then
                CN_Close(CoN)
                Return False
            End If
            Dim KN As Integer = 0
            Dim vecVencx(MyData.Rows.Count, 3)
            For Jrow As Integer = 0 To MyData.Rows.Count - 1
                Dim Infoz As Boolean = True
                Dim Nsdp As Double = Reemplazardecimales(MyData.Rows(Jrow).Item("lexiste").ToString)
                If Lubica > 0 Then
                    Nsdp = Reemplazardecimales(MyData.Rows(Jrow).Item("lexiste" & Lubica).ToString)
                End If

                Dim NPrecioX As Double = Reemplazardecimales(MyData.Rows(Jrow).Item("lpprecio").ToString)
                If Nsdp <= 0 Then
                    Infoz = False
                End If
                If Infoz Then
                    vecVencx(KN, 0) = MyData.Rows(Jrow).Item("lpcombo").ToString
                    vecVencx(KN, 1) = MyData.Rows(Jrow).Item("lpvence").ToString
                    vecVencx(KN, 2) = Nsdp
                    vecVencx(KN, 3) = My_Formati(NPrecioX, decTot, 1)
                    Totalemxa += Nsdp
                    KN += 1
                End If
            Next
            ' All lot rows are already copied into vecVencx, so the connection is closed before
            ' the in-memory allocation runs.
            CN_Close(CoN)
            Dim cantOfEmpax As Double = NQuanty * NmaxEmpaque
            If Totalemxa < cantOfEmpax Then
                Return False
            End If

            Dim secCancant As Boolean = False
            Dim saliv As Integer = 0
            Dim CadenaLo = ""
            Dim inFlat As Double = NQuanty
            Dim TotSumatorio As Double = 0
            For saliv = 0 To UBound(vecVencx)
                If vecVencx(saliv, 0) <> "" Then
                    If cantOfEmpax > 0 Then
                        Dim Nexistencia As Double = vecVencx(saliv, 2)
                        Dim CanTotal As Double = 0
                        If cantOfEmpax > Nexistencia Then
                            Dim I As Integer = inFlat - 1
                            ' Example: 2 packs of 10 from three lots of 9 each give a total of 27,
                            ' which passes the stock check. Every lot fails I=1 (10 > 9), so
                            ' nothing is taken and the result is False. Lots of 15 and 15 would
                            ' give 10+10=20 and the result would be True.
                            Do Until I = 0 Or CanTotal > 0
                                Dim ickNa = I * NmaxEmpaque
                                If Nexistencia >= ickNa Then
                                    CanTotal = ickNa
                                    inFlat -= I
                                End If
                                I -= 1
                            Loop
                        Else
                            CanTotal = cantOfEmpax
                        End If
                        If CanTotal > 0 Then
                            TotSumatorio += CanTotal
                            cantOfEmpax -= CanTotal
                            If cantOfEmpax = 0 Then
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
            ' True only when the whole-pack allocation sums exactly to NQuanty*NmaxEmpaque.
            If TotSumatorio = (NQuanty * NmaxEmpaque) Then
                secCancant = True
            End If
            Return secCancant
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Maps the debt-type label back to its code. "No Genera Deuda" and any unknown text both map
    ''' to 0, which keeps it consistent with DevolverDeudadefineSTR.
    ''' </summary>
    Friend Function DevolverDeudadefineINT(alol As String) As Short
        If alol = "Deuda indexada a Tasa de cambio" Then
            Return 2
        ElseIf alol = "Deuda en Moneda Principal" Then
            Return 1
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Code 1 means main-currency debt and 2 means exchange-rate-indexed debt. Any other value
    ''' gives the no-debt label.
    ''' </summary>
    Friend Function DevolverDeudadefineSTR(alol As Short) As String
        If alol = 1 Then
            Return "Deuda en Moneda Principal"
        ElseIf alol = 2 Then
            Return "Deuda indexada a Tasa de cambio"
        Else
            Return "No Genera Deuda"
        End If
    End Function
    Friend Function AplicarTareaAlFinalizar() As Boolean
        ' Writes the marker '1c' to dailydat.dotros through CrearVarios and reports whether that
        ' call succeeded.
        If CrearVarios("UPDATE dailydat SET dotros='1c';", 0) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Warns the user, runs the pending-purchase and delayed exchange-rate tasks in that order, and
    ''' returns the total number of tasks they report.
    ''' </summary>
    Friend Function EjecutarTareasFinales() As Integer
        Dim varTx As Integer = 0
        MsgBox("¡No cierre el sistema hasta que termine de aplicar las tareas adicionales!", vbExclamation + vbOKOnly, "Tareas adicionales en curso")
        ' The compraspro form is used only for its pending-purchase routine and is then closed and
        ' disposed, so later code must not reuse this instance.
        varTx += compraspro.LeerComprasPorAplicarCompletas()
        compraspro.Close()
        compraspro.Dispose()
        varTx += AplicTasaCambioRetarda()
        ' The summary message appears only when at least one task was applied; zero applied tasks
        ' return 0 silently.
        If varTx > 0 Then
            MsgBox("¡Se realizaron " & varTx & " Tareas adicionales satisfactoriamente!", vbInformation, "Cumplidas las tareas")
        End If
        Return varTx
    End Function
End Module
