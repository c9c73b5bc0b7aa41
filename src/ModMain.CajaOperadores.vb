' Moves petty-cash and station cash funds, opens and closes operator sessions, checks logins, and
' writes bank, purchase-order and product data, mostly as text built from MySQL queries. Database
' work goes through CrearVarios, or through the shared CoN connection with the module-level
' MyData, MyCommand and MyAdapter objects. Those objects are refilled on each call, so the query
' methods cannot overlap. Most changes to balances are also appended to ".hab", ".res" or ".bnk"
' text files under RutaMain & EmpFolder. File names and dates come from the caja date in
' Main.LblFecaja, not from the system clock.
Imports System.Text
Imports MySql.Data.MySqlClient

Partial Module ModMain

    ''' <summary>
    ''' simbolo is spliced between each column and its amount, so "+" adds to the petty-cash row and
    ''' "-" subtracts from it. For example, "-" with nfondo1 = 50 gives vcash1=vcash1-50. Only the
    ''' row with vdecovi=10 is touched.
    ''' </summary>
    Friend Function AddFondoValor(ByVal simbolo As String, nfondo1 As Double, nfondo2 As Double, nfondo3 As Double, ncerrado As Double, DescribeDatos As String, ingresoEgreso As Byte) As Boolean
        ' Ensures the vdecovi=10 row exists before the update; the result of this call is not
        ' checked here.
        CheckCajaChicaExist()
        Dim Nsql As String = ""
        Nsql &= "Update fondocajachican set vcash1=vcash1" & simbolo & PrepararMontosDBLparaDB(nfondo1) &
            ",vcash2=vcash2" & simbolo & PrepararMontosDBLparaDB(nfondo2) &
            ",vcash3=vcash3" & simbolo & PrepararMontosDBLparaDB(nfondo3) &
            ",vclose=vclose" & simbolo & PrepararMontosDBLparaDB(ncerrado) &
            " where vdecovi=10"

        ' The movement file is written only when the update succeeded, so a failed update leaves
        ' no log lines.
        If CrearVarios(Nsql, 0) Then
            Dim fechamainBk As Date = CDate(Main.LblFecaja.Text)
            ' One file per month of the caja date, with the month padded to two digits: a March
            ' caja date gives a name ending in "fvcce10_03-" plus the year and ".hab".
            Dim rutavouc As String = RutaMain.ToString & EmpFolder & "Servicios\fvcce10_" & Format(fechamainBk.Month, "00") & "-" & CStr(fechamainBk.Year) & ".hab"
            Dim currType As Byte = ingresoEgreso
            ' Each positive amount writes its own line: Ü marker, sign, caja date, description,
            ' currency label, amount and movement type, separated by "|". Zero or negative amounts
            ' write nothing.
            If nfondo1 > 0 Then GuardarCualquierDato_Append(rutavouc, "Ü" & simbolo & "|" & Main.LblFecaja.Text & "|" & DescribeDatos & "|" & Mone.ToString & "|" & nfondo1 & "|" & currType & "|")
            If nfondo2 > 0 Then GuardarCualquierDato_Append(rutavouc, "Ü" & simbolo & "|" & Main.LblFecaja.Text & "|" & DescribeDatos & "|" & Monex1.ToString & "|" & nfondo2 & "|" & currType & "|")
            If nfondo3 > 0 Then GuardarCualquierDato_Append(rutavouc, "Ü" & simbolo & "|" & Main.LblFecaja.Text & "|" & DescribeDatos & "|" & Monex2.ToString & "|" & nfondo3 & "|" & currType & "|")
            If ncerrado > 0 Then GuardarCualquierDato_Append(rutavouc, "Ü" & simbolo & "|" & Main.LblFecaja.Text & "|" & DescribeDatos & "|" & Monex2.ToString & "|" & ncerrado & "|" & currType & "|")
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Any row in fondocajachican counts as present. When the table is empty, a single all-zero row
    ''' keyed vdecovi=10 is inserted, which is the row AddFondoValor updates.
    ''' </summary>
    Private Function CheckCajaChicaExist() As Boolean
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then
            Return False
        Else
            Try
                Dim current As Boolean = False
                MyData = New DataTable
                MyCommand.Connection = CoN
                MyCommand.CommandText = "select vcash1 from fondocajachican"
                MyAdapter.SelectCommand = MyCommand
                MyAdapter.Fill(MyData)
                If MyData.Rows.Count > 0 Then current = True
                ' The shared connection is closed before CrearVarios runs the insert.
                CN_Close(CoN)
                If Not current Then current = CrearVarios("INSERT INTO fondocajachican(vdecovi,vcash1,vcash2,vcash3,vclose) VALUES(10,0,0,0,0)", 0)
                Return current
            Catch ex As Exception
                CN_Close(CoN)
                Return False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Applies the signed amounts to the sesions row for this user and station. It then reports
    ''' each positive currency separately and appends one summary line per call to the daily ".res"
    ''' file, whatever the amounts.
    ''' </summary>
    Friend Function AddFondoaCajaEquipo(ncajaname As String, nusuario As String, simbolo As String, nfondo1 As Double, nfondo2 As Double, nfondo3 As Double, describedatos As String) As Boolean
        ' If(x, "") turns Nothing into an empty string before escaping, so a missing name matches
        ' only an empty column value.
        Dim upfondoInt As String = "update sesions set sfondo1=sfondo1" & simbolo & PrepararMontosDBLparaDB(nfondo1) & ",sfondo2=sfondo2" & simbolo & PrepararMontosDBLparaDB(nfondo2) & ",sfondo3=sfondo3" & simbolo & PrepararMontosDBLparaDB(nfondo3) & " where susuario='" + MySqlHelper.EscapeString(If(nusuario, "")) + "' and sestacion='" & MySqlHelper.EscapeString(If(ncajaname, "")) + "'"
        If CrearVarios(upfondoInt, 0) Then
            'Add Movimiento
            Dim fechamainBk As Date = CDate(Main.LblFecaja.Text)
            Dim archivoref As String = RutaMain.ToString & EmpFolder & "Servicios\Altrxs_" & Format(fechamainBk.Day, "00") & "-" & Format(fechamainBk.Month, "00") & "-" & CStr(fechamainBk.Year) & ".hab"
            If nfondo1 > 0 Then ReportarMovimientoEstationOperador(nusuario, ncajaname, simbolo, nfondo1, Mone.ToString, describedatos)
            If nfondo2 > 0 Then ReportarMovimientoEstationOperador(nusuario, ncajaname, simbolo, nfondo2, Monex1.ToString, describedatos)
            If nfondo3 > 0 Then ReportarMovimientoEstationOperador(nusuario, ncajaname, simbolo, nfondo3, Monex2.ToString, describedatos)
            Dim vourchRes As String = RutaMain.ToString & EmpFolder & "Servicios\rpfullallxf10_" & Format(fechamainBk.Day, "00") & "-" & Format(fechamainBk.Month, "00") & "-" & CStr(fechamainBk.Year) & ".res"
            ' The summary line starts with "Ü**". The last three fields are always written as 0.
            GuardarCualquierDato_Append(vourchRes, "Ü**|" & simbolo & "|" & Main.LblFecaja.Text & "|" & ncajaname & "|" & nusuario & "|" & describedatos & "|" & CStr(nfondo1) & "|" & CStr(nfondo2) & "|" & CStr(nfondo3) & "|" & CStr(0) & "|" & CStr(0) & "|" & CStr(0))
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The session dialog opens only when the operator or the station global is empty. Both are
    ''' checked again after it closes, so the result is True only if both are non-empty at that
    ''' point.
    ''' </summary>
    Friend Function VerificarOperadoresEnTurno() As Boolean
        VerificarOperadoresEnTurno = False
        If OperadorDiariodeTurno = "" Or EstacionDiarioTurno = "" Then
            SessionsFrm.PredefinirParametros("", "", 0)
            SessionsFrm.ShowDialog()
        End If
        If OperadorDiariodeTurno = "" Or EstacionDiarioTurno = "" Then
            VerificarOperadoresEnTurno = False
        Else
            VerificarOperadoresEnTurno = True
        End If
    End Function
    ''' <summary>
    ''' Empty start or end values fall back to DateDefault. Each value is then reformatted as
    ''' year-month-day plus HH:mm:ss for MySQL. A string that CDate cannot parse throws here, before
    ''' any insert runs.
    ''' </summary>
    Friend Function CrearSesionOperadorEstacion(susuario As String, sestacion As String, sfondo1 As Double, sfondo2 As Double, sfondo3 As Double, sstatus As Byte, sinicio As String, sfin As String, skeep As Byte) As Boolean
        If sinicio = "" Then sinicio = DateDefault
        If sfin = "" Then sfin = DateDefault
        sinicio = FechaFormatedYMD(CDate(sinicio)) & " " & Format(CDate(sinicio), "HH:mm:ss")
        sfin = FechaFormatedYMD(CDate(sfin)) & " " & Format(CDate(sfin), "HH:mm:ss")
        Dim se As String = "INSERT INTO sesions (susuario,sestacion,sfondo1,sfondo2,sfondo3,sstatus,sinicio,sfin,skeep) VALUES('" &
            MySqlHelper.EscapeString(If(susuario, "")) & "','" & MySqlHelper.EscapeString(If(sestacion, "")) & "'," & PrepararMontosDBLparaDB(sfondo1) & "," & PrepararMontosDBLparaDB(sfondo2) & "," & PrepararMontosDBLparaDB(sfondo3) & "," & CStr(sstatus) & ",'" & sinicio & "','" & sfin & "'," & CStr(skeep) & ")"
        Return CrearVarios(se, 0)
    End Function
    Friend Function IniciarPausarFinalizarOperadorEstacion(sStatus As Byte, idsession As Integer, susuario As String, sestacion As String, sfecha As String, skeep As Byte) As Boolean
        If sfecha = "" Then sfecha = DateDefault
        sfecha = FechaFormatedYMD(CDate(sfecha)) & " " & Format(CDate(sfecha), "HH:mm:ss")
        Dim sself As String = ""
        ' Status 1 starts a session: it stamps sinicio and resets sfin to the 1999-01-01 marker.
        ' Any other status only stamps sfin. User and station are rewritten on the row selected by
        ' sids in both cases.
        If sStatus = 1 Then
            sself = ",sinicio='" & sfecha & "',sfin='1999-01-01',skeep=" & CStr(skeep)
        Else
            sself = ",sfin='" & sfecha & "',skeep=" & CStr(skeep)
        End If
        Dim se As String = "UPDATE sesions SET susuario='" & MySqlHelper.EscapeString(If(susuario, "")) & "',sestacion='" & MySqlHelper.EscapeString(If(sestacion, "")) & "',sstatus=" & CStr(sStatus) & sself & " where sids=" & CStr(idsession)
        Return CrearVarios(se, 0)
    End Function

    ''' <summary>
    ''' Empty user or key returns False before connecting. The password is hashed with SHA2 on the
    ''' server and compared with the stored value through parameters. Any exception is swallowed, so
    ''' the result stays False.
    ''' </summary>
    Friend Function IngresoSafeKeyPass(suer As String, ekey As String) As Boolean
        LimpiarINjection(suer)
        IngresoSafeKeyPass = False
        If suer = "" Or ekey = "" Then Return False
        Dim m As Correo = New Correo
        Dim add As New MySqlConnectionStringBuilder With {.Server = Ser_localHost, .Database = DBGlobal, .UserID = UserDordaBexRoot, .Password = PassDordaBexRoot, .ConnectionTimeout = TimeOutMainSql}
        Try
            Using connection = New MySqlConnection(add.ToString)
                connection.Open()
                Dim su As String = "select permisos, logsg from usuarios where user=@user and password=SHA2(@pass, 256)"
                Dim comand As New MySqlCommand(su, connection)
                comand.Parameters.AddWithValue("@user", suer)
                comand.Parameters.AddWithValue("@pass", ekey)
                Using reader As MySqlDataReader = comand.ExecuteReader()
                    While reader.Read
                        ' Quien_es joins the numeric logsg with the lowercased permisos: logsg 3
                        ' and permisos "ADM" give "3adm". If several rows match, the last one read
                        ' wins.
                        Quien_es = CStr(reader.GetInt32("logsg")) & LCase(reader.GetString("permisos"))
                        UsuarioEnMemoriaTemporal = suer.ToLower
                        IngresoSafeKeyPass = True
                    End While
                    connection.Close()
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Function

    Friend Sub SetMsgMainTitle()
        ' Station and operator are cut to 15 characters and the company name to 70, which keeps
        ' the title length bounded.
        Dim mstat As String = "Estación:( " & Left(EstacionDiarioTurno, 15) & ")..Usuario:( " & Left(OperadorDiariodeTurno, 15) & ").."
        Main.Text = "Sistemas DordaBex - Clinicas  Ver.  1.1.18  " & Left(NombreEmpresa.ToString, 70) & ".. " & mstat
    End Sub
    ''' <summary>
    ''' Returns nidcaja from the first station whose nequipo matches. It returns 0 when the
    ''' connection fails, when nothing matches, on error, or when Val finds no number, so 0 cannot
    ''' tell these cases apart.
    ''' </summary>
    Friend Function GetIdNombreCaja(nname As String) As Integer
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then
            Return 0
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select nidcaja from stations where nequipo='" & MySqlHelper.EscapeString(If(nname, "")) & "'"
        MyAdapter.SelectCommand = MyCommand
        Try
            Dim ti As Integer = 0
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                Dim il As Integer = 0
                ti = CInt(Val(MyData.Rows(il).Item("nidcaja").ToString))
            End If
            CN_Close(CoN)
            Return ti
        Catch ex As Exception
            CN_Close(CoN)
            Return 0
        End Try
    End Function
    Friend Function PausarTodosLosOperadores() As Boolean
        ' Every active session (status 1) becomes paused (status 2). Only then are old sessions
        ' purged.
        If CrearVarios("Update sesions set sstatus=2 where sstatus=1", 1) Then
            ' The cutoff is one month before the caja date, at midnight. A caja date on the 15th
            ' cuts at the 15th of the previous month. DateAdd clamps a 31st to the last day of a
            ' shorter month.
            Dim fechastr As Date = DateAdd(DateInterval.Month, -1, CDate(Main.LblFecaja.Text))
            Dim newfecha As New DateTime(fechastr.Year, fechastr.Month, fechastr.Day, 0, 0, 0)
            ' Deletes only closed sessions (status 0) whose three funds are all zero and whose
            ' sfin is before the cutoff.
            CrearVarios("delete from sesions where sfin<'" & FechaFormatedYMD(CStr(newfecha)) & "' and sstatus=0 and sfondo1=0 and sfondo2=0 and sfondo3=0", 1)
            Return True
        End If
    End Function
    ''' <summary>
    ''' MasMenos  True es ( - ), False es (+)
    ''' </summary>
    Friend Function Set_Bancos_FeedLine(IDBanco As Integer, MasMenos As Boolean, valorToTal As Double, cfecha As String, ref As String, concept As String, SiModificaelBanco As Boolean, CtrPedido As Integer, DatosExtra As String) As Boolean
        ' Bank 0 is rejected. The balance column changes only when SiModificaelBanco is True, and
        ' a failed balance update stops the method before the file is written.
        If IDBanco = 0 Then Return False
        Dim fchar As Char = "+"
        If MasMenos Then fchar = "-"
        If SiModificaelBanco Then
            If Not CrearVarios("UPDATE banco SET btotal=btotal" & fchar & PrepararMontosDBLparaDB(valorToTal) & " where bid=" & CStr(IDBanco), 0) Then Return False
        End If
        ' Tabs and newlines are removed first because the record uses "|" fields, one line per
        ' entry and a trailing tab.
        concept = LimpiarCaracterStrangeSTR(ReemP(concept.Replace(vbTab, "").Replace(vbNewLine, "")))
        Dim onComposeExtra As String = "{" & cfecha & "|" & concept & "|" & ref & "|" & CStr(valorToTal) & "|" & fchar & "|" & CStr(0) &
            "|" & CStr(CtrPedido) & "|" & DatosExtra
        Dim dtrh As Date = CDate(cfecha)
        ' The file key is the bank id followed by the first three letters of Dev_Mes for the
        ' month, in upper case, then "-" and the year, giving one ".bnk" file per bank per month.
        Dim snombre As String = Left(Dev_Mes(dtrh.Month), 3).ToUpper & "-" & CStr(dtrh.Year)
        Dim savepatchNote As String = RutaMain.ToString & EmpFolder & "Servicios\" & CStr(IDBanco) & snombre & ".bnk"
        ' FreeFile supplies an unused file number, and the file is closed on both the success path
        ' and the error path.
        Dim fileName1 As Object = FreeFile()
        Try
            FileOpen(fileName1, savepatchNote, OpenMode.Append)
            PrintLine(fileName1, onComposeExtra & vbTab & CStr(0))
            FileClose(fileName1)
            Return True
        Catch ex As Exception
            FileClose(fileName1)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' nvual 1 writes to RecpMer, any other value to OrBuy. The file is named after the order
    ''' number and opened in Output mode, so an existing file is replaced. Header lines use the
    ''' markers *, ~ and, when non-empty, £ and Ç.
    ''' </summary>
    Friend Function GuardaOrdenCompraoRecepction(nvual As Short, obji As Object, Nroordenc As Integer,
                                                 headstr As String, footstr As String,
                                                 another1 As String, another2 As String) As Boolean
        Dim dataview As DataGridView = CType(obji, DataGridView)
        Dim svistos As String = RutaMain.ToString & EmpFolder & "OrBuy\"
        If nvual = 1 Then svistos = RutaMain.ToString & EmpFolder & "RecpMer\"
        Try
            FileOpen(1, svistos & CStr(Nroordenc) & ".Ddo", OpenMode.Output)
            PrintLine(1, "*" & headstr)
            PrintLine(1, "~" & footstr)
            If another1 <> "" Then PrintLine(1, "£" & another1)
            If another2 <> "" Then PrintLine(1, "Ç" & another2)
            Dim I As Integer
            ' Each grid row becomes one line starting with "{", with every cell followed by a tab.
            ' A Nothing cell concatenates as an empty field.
            For I = 0 To dataview.Rows.Count - 1
                Dim j As Integer
                Dim xxx As String = ""
                For j = 0 To dataview.ColumnCount - 1
                    xxx = xxx & dataview.Item(j, I).Value & vbTab
                Next
                PrintLine(1, "{" & xxx)
            Next
            FileClose(1)
            Return True
        Catch ex As Exception
            ' Errors are shown to the user and logged before returning False.
            FileClose(1)
            MsgBox(ex.Message)
            Errores_locales(CStr(Err.Number), ex.Message, "Guardando Ordenes de compra o recepciones")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns eleven fields of the first product with this pcode, joined by "|", or an empty
    ''' string when none is found or on failure.
    ''' </summary>
    Friend Function RellenarDatosProducto(bfind As String) As String
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then
            Return ""
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select pdescribe,pdepartamento,psublinea,pmarca,preferencia,pden,piva,pmedida,pmoneydif,pventa1,psublineaa FROM productos where pcode='" & MySqlHelper.EscapeString(If(bfind, "")) & "'"
        MyAdapter.SelectCommand = MyCommand
        Try
            Dim current As String = ""
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                ' Field order differs from the select: pmedida follows pden, and piva comes after
                ' pventa1. Val turns non-numeric values into 0, but CDbl on an empty pventa1
                ' throws, which makes the whole result an empty string.
                current = MyData.Rows(0).Item("pdescribe").ToString & "|" & MyData.Rows(0).Item("pdepartamento").ToString & "|" & MyData.Rows(0).Item("psublinea").ToString & "|" & MyData.Rows(0).Item("pmarca").ToString & "|" & MyData.Rows(0).Item("preferencia").ToString & "|" & Val(MyData.Rows(0).Item("pden").ToString) & "|" & MyData.Rows(0).Item("pmedida").ToString & "|" & Val(MyData.Rows(0).Item("pmoneydif").ToString) & "|" & CDbl(MyData.Rows(0).Item("pventa1").ToString) & "|" & Val(MyData.Rows(0).Item("piva").ToString) & "|" & MyData.Rows(0).Item("psublineaa").ToString
            End If
            CN_Close(CoN)
            Return current
        Catch ex As Exception
            CN_Close(CoN)
            Return ""
        End Try
    End Function
End Module
