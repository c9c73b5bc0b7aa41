' Loads the transfer history from the traslado table into grid db1, and moves the stock listed row
' by row in grid DbTrasl. VerificarEtapa2 checks stock at each row's origin before any change.
' AplicarTrasladosLocalX then takes each row out of its origin and into its destination, copies
' the rows it sent into DbResultadoTR through IncluirItemPerfecto, and writes a status code for
' each row into DbTrasl column 37. VerificarEtapa3 fills the shared branch connection values and
' rechecks only rows whose status is not 1. Both depots are read from the text in columns 6 and 7,
' and column 16 chooses between combo and product stock calls.
Imports MySql.Data.MySqlClient
Partial Public Class Traslados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds all 18 grid columns on every call, builds a date clause from MyOpcion1 and a type
    ''' clause from CmbElcriterio, queries the records newest first and adds one grid row for each
    ''' record that passes the branch filter.
    ''' </summary>
    Private Function CargarTrasLadosHistorico(ByVal Fecha1 As String, ByVal Fecha2 As String, ByVal MyOpcion1 As String, Optional ByVal ClearRows As Boolean = False) As Boolean

        Dim mysql As String
        db1.Columns.Clear()
        db1.Columns.Add(0, "Fecha")
        db1.Columns.Add(1, "Numero")
        db1.Columns.Add(2, "Tipo/Motivo")
        db1.Columns.Add(3, "Especifico")
        db1.Columns.Add(4, "Responsable")
        db1.Columns.Add(5, "Origen")
        db1.Columns.Add(6, "Destino/Concepto")
        db1.Columns.Add(7, "Recibe")
        db1.Columns.Add(8, "Departamento")
        db1.Columns.Add(9, "Cantidad")
        ' The currency text in Mone is appended directly to the header, with no separator between
        ' them.
        db1.Columns.Add(10, "Total Costo" & Mone.ToString)
        db1.Columns.Add(11, "Total Venta" & Mone.ToString)
        db1.Columns.Add(12, "Estado")
        db1.Columns.Add(13, "Equipo")
        db1.Columns.Add(14, "Firma")
        db1.Columns.Add(15, "Trasnporte")
        db1.Columns.Add(16, "Peso")
        db1.Columns.Add(17, "Bultos")
        '' Formatear las Columnas

        If EF_fechas(Fecha1) = True Then
            ' EF_fechas, given Fecha1, chooses month-first or day-first display. The format takes
            ' effect because the fecha cells are added as Date values below.
            db1.Columns(0).DefaultCellStyle.Format = "MM/dd/yyyy"
        Else
            db1.Columns(0).DefaultCellStyle.Format = "dd/MM/yyyy"
        End If
        db1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(0).Width = 90
        db1.Columns(1).Width = 70
        db1.Columns(2).Width = 220
        db1.Columns(3).Width = 100
        db1.Columns(4).Width = 100

        Dim desdefecha As String
        Dim hastaFecha As String
        Dim fechasqlx As Date
        Dim fechasqly As Date
        Dim dtVentaDev As DataTable
        Dim Fecha1DMY As String
        Dim Fecha2DMY As String
        Dim MyMotivo As String
        Dim HastaMotivo As String
        Dim TrLocal As String
        Dim TRLAuxiliar As String

        ' CDate parses both strings with the current culture. A string it cannot read throws here,
        ' outside the Try block, so the error reaches the caller.
        fechasqlx = CDate(Fecha1)
        fechasqly = CDate(Fecha2)

        '' FECHAS OPCIONES
        If MyOpcion1 = "MES ACTUAL" Or MyOpcion1 = "MES ANTERIOR" Or MyOpcion1 = "MES" Then
            ' Month options force the start to day 01 of Fecha1's month, so month 3 becomes "03"
            ' and gives "01/03/" followed by the year. The end is Fecha2 rebuilt as dd/MM/yyyy and
            ' passed through Fin_del_Mes. FechaFormatedYMD then turns both into year-month-day
            ' text, and BETWEEN includes both ends.
            Fecha1DMY = "01" & "/" & Format(fechasqlx.Month, "00") & "/" & fechasqlx.Year
            Fecha2DMY = Fin_del_Mes(Format(fechasqly.Day, "00") & "/" & Format(fechasqly.Month, "00") & "/" & fechasqly.Year)
            mysql = "tras_fecha BETWEEN '" & FechaFormatedYMD(Fecha1DMY) & "' and '" & FechaFormatedYMD(Fecha2DMY) & "'"
        ElseIf MyOpcion1 = "AÑO ACTUAL" Or MyOpcion1 = "AÑO ANTERIOR" Then
            ' Year options start at 01/01 of Fecha1's year and end at Fin_del_Mes applied to 01/12
            ' of Fecha2's year, so the range spans whole years.
            Fecha1DMY = "01/01/" & fechasqlx.Year
            Fecha2DMY = Fin_del_Mes("01/12/" & fechasqly.Year)
            mysql = "tras_fecha BETWEEN '" & FechaFormatedYMD(Fecha1DMY) & "' and '" & FechaFormatedYMD(Fecha2DMY) & "'"
        ElseIf MyOpcion1 = "POR RANGO" Then
            ' The range option uses both dates as given, changing only their text to
            ' year-month-day.
            mysql = "tras_fecha BETWEEN '" & FechaFormatedYMD(Fecha1) & "' and '" & FechaFormatedYMD(Fecha2) & "'"
        Else
            'hoy
            If cmbmoving.Text = "" Then cmbmoving.Text = "HOY"
            ' Any other option is a single day matched with equality. An empty cmbmoving is first
            ' set to "HOY" so the combo shows the choice that was applied.
            mysql = "tras_fecha ='" & FechaFormatedYMD(Fecha1) & "'"
        End If

        Me.tl1.Text = ""
        TRLAuxiliar = ""
        ' The criterion adds a trtipo filter and sets the title shown in tl1. The default case
        ' excludes only the AUTC type.
        Select Case CmbElcriterio.Text
            Case "Solo Locales"
                TrLocal = "and trtipo ='TRLO'"
                Me.tl1.Text = "Todos los Traslados Locales"
            Case "Solo a Sucursales"
                TrLocal = "and trtipo ='TSUC'"
                Me.tl1.Text = "Todas los Traslados a Sucursales"
            Case "Sucursal específica"
                TrLocal = "and trtipo ='TRLO'"
                TrLocal = "and trtipo ='TSUC'"
                Me.tl1.Text = "Solo a Sucursal " & LblElcriterio.Text
                ' A non-empty TRLAuxiliar turns on the per-record branch filter in the loop below.
                TRLAuxiliar = LblElcriterio.Text
            Case Else
                TrLocal = "and trtipo <>'AUTC'"
                Me.tl1.Text = "Todos los Traslados"
        End Select

        ' When the connection fails, the function leaves with the new columns in place and runs no
        ' query.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' The date and type clauses are joined into the SQL text as literals.
        MyCommand.CommandText = "select trasref, tras_fecha, trtipo, trmotivo, trextras, trresponsable, trfirma, trorigen, trdestino, trdpto, trcant, trcosto, trtotal, trcuantos, trestado, trequipo, trvacio,trpeso,trtrasnp,trst from traslado where " & mysql & " " & TrLocal & " order by tras_fecha Desc;"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            ' Old rows are cleared only after Fill returns.
            db1.Rows.Clear()

            If MyData.Rows.Count > 0 Then
                Dim lx As Integer
                For lx = 0 To MyData.Rows.Count - 1
                    Dim acumula As Boolean = True
                    Dim mydestino As String = MyData.Rows(lx).Item("trdestino").ToString
                    If TRLAuxiliar <> "" Then
                        ' The branch is the text after the first "//" in trfirma. For example "A
                        ' // B" splits into "A " and " B", and the trimmed "B" is compared with
                        ' TRLAuxiliar. A trfirma without "//" yields a single part, and that
                        ' record is kept.
                        Dim Myfirma2 As String() = Split(MyData.Rows(lx).Item("trfirma").ToString, "//")
                        If UBound(Myfirma2) > 0 Then
                            If TRLAuxiliar <> Trim(Myfirma2(1)) Then
                                acumula = False
                            End If
                        End If
                    End If
                    If acumula = True Then
                        ' Values are placed by position, so this argument order must follow the 18
                        ' columns added at the top. Quantity, cost and total are formatted by
                        ' My_Formati with decTot decimals, and trst is shown through DevValorBusy.
                        db1.Rows.Add(CDate(MyData.Rows(lx).Item("tras_fecha").ToString), MyData.Rows(lx).Item("trasref").ToString, MyData.Rows(lx).Item("trmotivo").ToString, MyData.Rows(lx).Item("trextras").ToString, MyData.Rows(lx).Item("trresponsable").ToString, MyData.Rows(lx).Item("trorigen").ToString, MyData.Rows(lx).Item("trdestino").ToString, MyData.Rows(lx).Item("trfirma").ToString, MyData.Rows(lx).Item("trdpto").ToString, My_Formati(MyData.Rows(lx).Item("trcant").ToString, decTot, 1), My_Formati(MyData.Rows(lx).Item("trcosto").ToString, decTot, 1), My_Formati(MyData.Rows(lx).Item("trtotal").ToString, decTot, 1), DevValorBusy(Val(MyData.Rows(lx).Item("trst").ToString)), MyData.Rows(lx).Item("trequipo").ToString, MyData.Rows(lx).Item("trvacio").ToString, MyData.Rows(lx).Item("trtrasnp").ToString, MyData.Rows(lx).Item("trpeso").ToString, MyData.Rows(lx).Item("trestado").ToString)
                    End If
                Next
            End If
            ' The connection is closed on both the success path and the error path.
            CN_Close(CoN)
        Catch ex As Exception
            ' The error is shown, and the grid may hold only the rows added before the failure.
            CN_Close(CoN)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")
        End Try
    End Function
    ''' <summary>
    ''' Checks that every DbTrasl row passes the origin stock check before anything changes. Failing
    ''' rows get red text in column 0, and if any fail a message is shown and the result is False.
    ''' </summary>
    Function VerificarEtapa2() As Boolean
        Dim myprof As Integer
        Dim sumerr As Integer
        Dim MyObject1 As New Stock
        For myprof = 0 To DbTrasl.Rows.Count - 1
            Dim midep As Integer = 0
            ' Origin text starting with "Deposito" carries the depot number in its last two
            ' characters. "Deposito 3" gives " 3", trimmed to "3", so myDep is "D3", while
            ' "Deposito 12" gives "D12". Any other text, or a number Val reads as 0, leaves "EX".
            If Microsoft.VisualBasic.Left(DbTrasl.Item(6, myprof).Value, 8) = "Deposito" Then
                Dim midepx As String = Trim(Microsoft.VisualBasic.Right(DbTrasl.Item(6, myprof).Value, 2))
                midep = Val(midepx)
            End If
            Dim myDep As String = "EX"
            If midep > 0 Then myDep = "D" & midep
            Dim sinok As Integer
            ' A value of 1 in column 16 marks a combo, checked with Get_ExisteCombos; any other
            ' value uses Get_ExisteProducts. Both calls receive the values in columns 0 and 2 plus
            ' the depot code.
            If Val(DbTrasl.Item(16, myprof).Value) = 1 Then
                sinok = MyObject1.Get_ExisteCombos(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(2, myprof).Value, myDep)
            Else
                sinok = MyObject1.Get_ExisteProducts(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(2, myprof).Value, myDep)
            End If
            ' Only a result of exactly 1 counts as passing.
            If sinok <> 1 Then
                sumerr = sumerr + 1
                ' Passing rows are not reset to another color, so a row marked red by an earlier
                ' check stays red.
                DbTrasl.Item(0, myprof).Style.ForeColor = Color.Red
            End If
        Next
        If sumerr > 0 Then
            MsgBox("¡Existen existencias incorrectas en el inventario, No se realizaron los cambios!", MsgBoxStyle.Exclamation, "Existencias Incorrectas")
            VerificarEtapa2 = False
        Else
            'se puede continuar
            VerificarEtapa2 = True
        End If
    End Function
    ''' <summary>
    ''' Applies each row as send from the origin and then receive at the destination. Returns the
    ''' number of rows whose send succeeded, also when an exception stops the loop. Rows already
    ''' applied before that point are not undone here.
    ''' </summary>
    Function AplicarTrasladosLocalX(ByVal ElNdoc As String) As Integer
        Dim MyStock As New Stock
        Dim midepo As Short = 0
        Dim ctdok As Integer = 0
        ' Clearing the result grid first means it holds only rows sent in this run.
        DbResultadoTR.Rows.Clear()
        Me.LblNroTrasladoOK.Text = ElNdoc
        Me.Label157.Text = "Preparando " & Me.LblFinalDestino.Text & " - Número " & ElNdoc
        ReportPreparing.PreparaEntornoBar(DbTrasl.Rows.Count, "Aplicando los productos al inventario")
        ReportPreparing.Show()
        Try
            Dim myprof As Integer
            For myprof = 0 To DbTrasl.Rows.Count - 1
                midepo = 0
                If Microsoft.VisualBasic.Left(DbTrasl.Item(6, myprof).Value, 8) = "Deposito" Then
                    Dim midepx As String = Trim(Microsoft.VisualBasic.Right(DbTrasl.Item(6, myprof).Value, 2))
                    midepo = Val(midepx)
                End If
                Dim myDep As String = "EX"
                If midepo > 0 Then myDep = "D" & midepo
                Dim midepoD As Short = 0
                ' The destination depot comes from column 7 by the same rule as the origin. It
                ' feeds the receive calls and the lot and size/color additions.
                If Microsoft.VisualBasic.Left(DbTrasl.Item(7, myprof).Value, 8) = "Deposito" Then
                    Dim midepxD As String = Trim(Microsoft.VisualBasic.Right(DbTrasl.Item(7, myprof).Value, 2))
                    midepoD = Val(midepxD)
                End If
                Dim myDestino As String = "EX"
                If midepoD > 0 Then myDestino = "D" & midepoD
                Dim Cuenta1, cuentaEntrada As Integer
                ' Both results start at 1, so cuentaEntrada stays 1 whenever the receive step is
                ' never reached. In that case Cuenta1 holds the failing code.
                Cuenta1 = 1 : cuentaEntrada = 1
                If Val(DbTrasl.Item(16, myprof).Value) = 1 Then
                    ' Each row goes through up to three steps, stopping at the first result other
                    ' than 1: a stock check at the origin, a send from the origin, then a receive
                    ' at the destination. A row counts as applied once its send returns 1, even if
                    ' the receive then fails.
                    Cuenta1 = MyStock.Get_ExisteCombos(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(2, myprof).Value, myDep)
                    If Cuenta1 = 1 Then
                        Cuenta1 = MyStock.Set_TRasladosEnviados_CombosLocal(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(2, myprof).Value, myDep)
                        If Cuenta1 = 1 Then cuentaEntrada = MyStock.Set_TRasladosRecibidos_Combos(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(2, myprof).Value, myDestino)
                    End If
                Else
                    Cuenta1 = MyStock.Get_ExisteProducts(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(2, myprof).Value, myDep)
                    If Cuenta1 = 1 Then
                        Cuenta1 = MyStock.Set_TRasladosEnviadosLocal(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(2, myprof).Value, myDep)
                        If Cuenta1 = 1 Then cuentaEntrada = MyStock.Set_TRasladosRecibidos(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(2, myprof).Value, myDestino)
                    End If
                End If
                ' A sent row is copied to DbResultadoTR, counted, colored green and given status 1
                ' in column 37, which makes VerificarEtapa3 skip it.
                If Cuenta1 = 1 Then
                    'trasladoOK 
                    IncluirItemPerfecto(myprof)
                    ctdok = ctdok + 1
                    ColorearUnaLinea(DbTrasl, myprof, Color.LightGreen)
                    DbTrasl.Item(37, myprof).Value = Cuenta1

                    If DbTrasl.Item(12, myprof).Value <> "" And DbTrasl.Item(12, myprof).Value <> "" Then
                        ' Lot data (column 12) and size/color data (columns 14 and 15, only when
                        ' 14 is above zero) are removed at the origin. These calls use the numeric
                        ' depot midepo rather than the "EX"/"D" code.
                        MyStock.SET_Remover_lote(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(12, myprof).Value, DbTrasl.Item(2, myprof).Value, midepo)
                    End If
                    If Val(DbTrasl.Item(14, myprof).Value) > 0 Then
                        MyStock.SET_Remove_TallaColor(DbTrasl.Item(0, myprof).Value, Val(DbTrasl.Item(14, myprof).Value), Val(DbTrasl.Item(15, myprof).Value), DbTrasl.Item(2, myprof).Value, midepo)
                    End If
                    If cuentaEntrada = 1 Then
                        ' Only when the receive returned 1 are the lot data (columns 12 and 13)
                        ' and size/color data added at the destination depot midepoD.
                        If DbTrasl.Item(12, myprof).Value <> "" And DbTrasl.Item(13, myprof).Value <> "" Then MyStock.SET_Add_lotes(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(12, myprof).Value, DbTrasl.Item(13, myprof).Value, DbTrasl.Item(2, myprof).Value, False, 0, midepoD)
                        If Val(DbTrasl.Item(14, myprof).Value) > 0 Then
                            MyStock.SET_Add_TallaColor(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(14, myprof).Value, DbTrasl.Item(15, myprof).Value, DbTrasl.Item(2, myprof).Value, 0, 0, midepoD)
                        End If
                    Else
                        ' Status 4 marks a row sent but not received. It stays counted in ctdok
                        ' and in DbResultadoTR; only its color and status change.
                        DbTrasl.Item(37, myprof).Value = 4
                        ColorearUnaLinea(DbTrasl, myprof, Color.LightSlateGray)
                    End If
                    System.Threading.Thread.Sleep(50)
                Else
                    'traslado con ERROR
                    ColorearUnaLinea(DbTrasl, myprof, Color.LightPink)
                    ' A failed row keeps its failing result in column 37, so VerificarEtapa3
                    ' checks it again.
                    DbTrasl.Item(37, myprof).Value = Cuenta1
                End If
                ReportPreparing.ProgresoBar(myprof)
            Next
            ' Totals and good items are recalculated after the loop, and the Catch block does the
            ' same, so both reflect the rows applied before any error.
            Suma_trasladoOK()

            RecalcularLosItemsBuenos()
            ReportPreparing.Terminar()
            AplicarTrasladosLocalX = ctdok
        Catch ex As Exception
            ReportPreparing.Terminar()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")
            Suma_trasladoOK()
            RecalcularLosItemsBuenos()
            AplicarTrasladosLocalX = ctdok
        End Try
    End Function
    ''' <summary>
    ''' Copies row Nrowl of DbTrasl into DbResultadoTR by column position, one value a column.
    ''' </summary>
    Sub IncluirItemPerfecto(ByVal Nrowl As Integer)
        Dim myprof As Integer
        ' The array is sized to DbTrasl's column count, and each cell value is converted to String
        ' on assignment. DbResultadoTR must have at least as many columns for Rows.Add to accept
        ' the row.
        Dim valores(DbTrasl.Columns.Count - 1) As String
        For myprof = 0 To DbTrasl.Columns.Count - 1
            valores(myprof) = DbTrasl.Item(myprof, Nrowl).Value
        Next
        DbResultadoTR.Rows.Add(valores)
    End Sub
    ''' <summary>
    ''' Loads the branch host and database from the labels, decides between an online and a manual
    ''' transfer, then rechecks origin stock for rows not yet marked 1.
    ''' </summary>
    Public Function VerificarEtapa3() As Boolean
        ' Suc_localHost and Suc_Global are shared builders, emptied before Append so earlier
        ' values are not joined on. The host is stored upper-case, and the database name trimmed
        ' and lower-case.
        Suc_localHost.Length = 0
        Suc_localHost.Append(LblIpaddersuc.Text.ToUpper)
        Suc_Global.Length = 0
        Suc_Global.Append(Trim(LblDatabasenamesuc.Text.ToLower))
        ' This method only sets TRLlSinConex to True and never back to False, so a True left from
        ' an earlier call remains.
        If LblModoSuc.Text <> "En Linea" Then TRLlSinConex = True
        Dim MyRsp As String = VerificarSucursal(Suc_localHost.ToString, UserD3xDRoot, PassD3xDRoot, Suc_Global.ToString)
        ' An empty reply from VerificarSucursal means no connection. Continuing then needs a Yes
        ' from the user and a passing Seguro(65, "") check, seen as HrespA becoming True. After
        ' that, TRLlSinConex marks the transfer as manual.
        If MyRsp = "" Then
            MsgBox("¡No hay comunicación con la Sucursal!", MsgBoxStyle.Exclamation, "Sucursal  - Sin Conexión")
            Dim MyRpt As Short = MsgBox("¿Desea realizar un traslado a Sucursal (" & Val(n1.Text) & ") Sin conexión (Forma Manual)?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Traslado Manual")
            If MyRpt = vbNo Then Return False
            MsgBox("¡Para confirmar esta operación debe agregar su contraseña!" & vbCrLf & "¡Los productos saldran del inventario, y deberá darle entrada manualmente en la Sucursal!", MsgBoxStyle.Information, "Traslado Manual")
            HrespA = False : Seguro(65, "") : If HrespA = False Then Return False
            TRLlSinConex = True
        End If
        Dim myprof As Integer
        Dim MyObject1 As New Stock
        Dim sumerr As Integer
        For myprof = 0 To DbTrasl.Rows.Count - 1
            ' Rows with status 1 were already sent by AplicarTrasladosLocalX and are skipped. Rows
            ' that are empty, have status 4 or hold an error code are checked again.
            If Val(DbTrasl.Item(37, myprof).Value) <> 1 Then
                Dim midep As Integer = 0
                If Microsoft.VisualBasic.Left(DbTrasl.Item(6, myprof).Value, 8) = "Deposito" Then
                    Dim midepx As String = Trim(Microsoft.VisualBasic.Right(DbTrasl.Item(6, myprof).Value, 2))
                    midep = Val(midepx)
                End If
                Dim myDep As String = "EX"
                If midep > 0 Then myDep = "D" & midep
                Dim sinok As Integer = 1
                If Val(DbTrasl.Item(16, myprof).Value) = 1 Then
                    sinok = MyObject1.Get_ExisteCombos(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(2, myprof).Value, myDep)
                Else
                    sinok = MyObject1.Get_ExisteProducts(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(2, myprof).Value, myDep)
                End If
                If sinok <> 1 Then
                    sumerr = sumerr + 1
                    DbTrasl.Item(0, myprof).Style.ForeColor = Color.Red
                End If
            End If
        Next
        ' Any failing row stops the process with False. The shared branch values set above stay
        ' filled either way.
        If sumerr > 0 Then
            MsgBox("¡Existen existencias incorrectas en el inventario!", MsgBoxStyle.Exclamation, "Existencias Incorrectas")
            Return False
        End If

        Return True
    End Function

End Class
