Imports MySql.Data.MySqlClient
Imports System.Text

Partial Module ModMain
    ' Document kinds in the codes the payment and sales tables store (dv_freenow, stipodoc).
    Friend Enum CodigoTipoDocs As Byte
        FCT = 0
        NCD = 1
        NDB = 2
        COB = 3
        ADM = 4
        PAG = 5
        NTE = 6
        ErrorEn = 99
    End Enum

    ' Product lines; MyOwnCode "5" is this program's line.
    Friend Enum CodigoVersion
        Limited = 0
        Restaurantes = 1
        Motos = 2
        Repuestos = 3
        Inventario = 4
        Seguro = 5
        Construccion = 6
        ARepuestos = 7
        Banco = 8
        EBooks = 9
    End Enum

    Friend Enum CodigosPaises
        Vzla = 862
    End Enum

    Friend yumanyitemp As String = ""

    Friend Function GuardarCualquierDato_Append(ByVal Nruta As String, ByVal Ndato As String) As Boolean
        Try
            Dim carpeta As String = IO.Path.GetDirectoryName(Nruta)
            If carpeta <> "" Then My.Computer.FileSystem.CreateDirectory(carpeta)
            ' Written as the program's own readers (FileOpen and LineInput) read it: no byte order mark.
            Dim n As Integer = FreeFile()
            FileOpen(n, Nruta, OpenMode.Append)
            PrintLine(n, Ndato)
            FileClose(n)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' One line per error in the local error log: date, time, number, message and where it happened.
    Friend Sub Errores_locales(ByVal Nnumero As String, ByVal Nmensaje As String, ByVal Ndonde As String)
        GuardarCualquierDato_Append(RutaLocal.ToString & "Center\Errores.log", Today.ToString("dd/MM/yyyy") & vbTab & TimeOfDay.ToString("HH:mm:ss") & vbTab & Nnumero & vbTab & Replace(Nmensaje, vbCrLf, " ") & vbTab & Ndonde)
    End Sub

    ' Trace line read back by Inf_TrazasLog: date|time|action|internal|details|machine|Windows user|station|operator.
    Friend Sub TrazasLogs(ByVal Ntexto As String)
        Dim fecha As Date = Today
        If IsDate(Main.LblFecaja.Text) Then fecha = CDate(Main.LblFecaja.Text)
        Dim campos() As String = Split(Ntexto & "||", "|")
        GuardarCualquierDato_Append(RutaLocal.ToString & EmpFolder & "Data\Lhohg" & CStr(fecha.Month) & CStr(fecha.Year) & "5.log",
            fecha.ToString("dd/MM/yyyy") & "|" & TimeOfDay.ToString("HH:mm:ss") & "|" & campos(0) & "|" & campos(1) & "|" & campos(2) & "|" & YoSoy & "|" & UsuarioWin & "|" & EstacionDiarioTurno & "|" & OperadorDiariodeTurno)
    End Sub

    ' Seller sales journal of one day, one tab-separated line per sale or void: seller, total, pieces.
    Friend Sub ExactlyVende(ByVal Ndia As String, ByVal Nlinea As String)
        GuardarCualquierDato_Append(RutaMain.ToString & EmpFolder & "Cuentas\Vende" & Ndia & ".dat", Nlinea)
    End Sub

    Friend Function Dev_Mes(ByVal Nmes As Integer) As String
        Dim meses() As String = {"", "Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"}
        If Nmes < 1 Or Nmes > 12 Then Return ""
        Return meses(Nmes)
    End Function

    ' Taxpayer kind of the company (htipocontribuye): 1 is a special taxpayer, who withholds VAT.
    Friend Sub CoContribuy(ByVal Ntipo As Int32)
        MyContribuyentE = Ntipo
        IsAgenteRetIva = (Ntipo = 1)
        IsContribuyente = True
    End Sub

    ''' <summary>
    ''' Reads this station's local settings (printers, ports, copies and its permissions) from
    ''' conflocal. The row named after this machine wins over the default row with an empty name.
    ''' </summary>
    Friend Sub CONF_LOCAL_OPEN()
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand("select * from conflocal where cequipo='' or cequipo=@equipo order by cequipo", cn)
                    cmd.Parameters.AddWithValue("@equipo", YoSoy)
                    Using rd As MySqlDataReader = cmd.ExecuteReader
                        While rd.Read
                            Dim cols() As String = {"cimpfact", "ctipofact", "cimporde", "ctipoorde", "cimpguia", "ctipoguia", "cimppedi", "ctipopedi", "cimppres",
                                                    "cimpreci", "ctiporecibo", "cpfpuerto", "cgavpuerto", "cgavtipo", "cdispuerto", "cdistipo", "chuellastipo", "cnombrecaja", "cipfollow", "ctipoordencompra"}
                            Dim vars() As StringBuilder = {ImpFact, tipoFact, ImpOrde, tipoOrde, ImpGuia, tipoguia, ImpPedi, tipoPedi, ImpPres,
                                                           ImpReci, tipoRecibo, PFpuerto, GavPuerto, GavTipo, DisPuerto, DisTipo, HuellasTipo, NombreCajaLocal, NdataPrintIPFollow, TipoOrdenCompra}
                            For i As Integer = 0 To cols.Length - 1
                                vars(i).Length = 0
                                vars(i).Append(rd.GetString(cols(i)))
                            Next
                            ncopias1 = rd.GetInt32("cncopias1")
                            ncopias2 = rd.GetInt32("cncopias2")
                            claveBeginDay = rd.GetBoolean("cclavebeginday")
                            OperaStar = rd.GetBoolean("coperastar")
                            StartEmpresa = rd.GetBoolean("cstartempresa")
                            WhitoutSafe = rd.GetBoolean("cwhitoutsafe")
                            prohibirfact = rd.GetBoolean("cprohibirfact")
                            exigecontrolN = rd.GetBoolean("cexigecontrol")
                            guiaObli = rd.GetBoolean("cguiaobli")
                            Serfact = rd.GetBoolean("cserfact")
                            PREPARAsERIAL = rd.GetBoolean("cpreparaserial")
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Errores_locales("CONF", ex.Message, "Leyendo configuración local")
        End Try
    End Sub

    ' Locks (True) or frees (False) the working menus and the toolbar of the main window; the
    ' cash desk menu (with exit), the advanced menu (server data) and help stay available.
    Friend Sub DeteneryBloquear(ByVal Nbloquear As Boolean)
        For Each menu As ToolStripItem In {Main.mnuventas, Main.mnubuscarT, Main.mnuctas, Main.mnureportes, Main.mnumisce}
            menu.Enabled = Not Nbloquear
        Next
        Main.Tlmain.Enabled = Not Nbloquear
    End Sub

    ' Shows the activation menu from the stored licence state.
    Friend Sub ElprotoMilaloncito()
        Main.Check_()
    End Sub

    ' Opens the business day with the given date.
    Friend Function StarDayInit(ByVal Nfecha As Date) As Boolean
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand("UPDATE dailydat SET destadodia=0, dfecha1=@fecha where ddecovi=10", cn)
                    cmd.Parameters.AddWithValue("@fecha", Nfecha.Date)
                    If cmd.ExecuteNonQuery() > 0 Then Return True
                End Using
                Using cmd As New MySqlCommand("INSERT INTO dailydat(ddecovi,destadodia,dfecha1,dstranscc,dotros) VALUES(10,0,@fecha,'','')", cn)
                    cmd.Parameters.AddWithValue("@fecha", Nfecha.Date)
                    Return cmd.ExecuteNonQuery() > 0
                End Using
            End Using
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Iniciando el día")
            Return False
        End Try
    End Function

    Private Function ContarFilas(ByVal Nsql As String, ParamArray Nvalores() As Object) As Integer
        Using cn As MySqlConnection = NuevaConexionDB()
            cn.Open()
            Using cmd As New MySqlCommand(Nsql, cn)
                For i As Integer = 0 To Nvalores.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, Nvalores(i))
                Next
                Return CInt(Val(cmd.ExecuteScalar().ToString))
            End Using
        End Using
    End Function

    ' Delivery notes (NTE) that no invoice has taken yet.
    Friend Function ListarOrdenesEntregaPorFacturar() As Integer
        Try
            Return ContarFilas("select count(*) from ventas where ftipo='NTE' and (fncd='' or fncd is null or fncd='0')")
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Friend Function VerificarSiexisteMediodePagoPrevio(ByVal Npedido As Integer, ByVal Ntipodoc As Integer) As Boolean
        Try
            Return ContarFilas("select count(*) from ispagos where sidped=@p0 and stipodoc=@p1", Npedido, Ntipodoc) > 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Records a critical event in nauditoria; rows with nregistros -1 make the critical report.
    ''' </summary>
    Friend Function MarcarAbusoFalla(ByVal Nevento As String, ByVal Nfecha As String, ByVal Nhora As String, ByVal Nusuario As String, ByVal Nregistros As Integer, ByVal Ndetalle As String) As Boolean
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand("INSERT INTO nauditoria(nfecha,ntime,ntabla,nregistros,nusuarioguardia,ntabaudithas) VALUES(@f,@h,@t,@r,@u,@d)", cn)
                    cmd.Parameters.AddWithValue("@f", Nfecha)
                    cmd.Parameters.AddWithValue("@h", Left(Nhora, 10))
                    cmd.Parameters.AddWithValue("@t", Left(Nevento, 50))
                    cmd.Parameters.AddWithValue("@r", Nregistros)
                    cmd.Parameters.AddWithValue("@u", Left(Nusuario, 30))
                    cmd.Parameters.AddWithValue("@d", Left(Ndetalle, 150))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return True
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Registrando auditoría")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks the seal (SHA-256 of "fpedid_ftotal") of the sealed sales documents of the date range
    ''' and marks each altered one as a critical event.
    ''' </summary>
    Friend Sub ChcekMark_Abuse(ByVal Nfecha1 As String, ByVal Nfecha2 As String)
        Dim sello As New Correo
        Try
            Dim tabla As New DataTable
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand("select fpedid,ftipo,ftotal,fdetallepago from ventas where fempty3=256 and fdate between @f1 and @f2", cn)
                    cmd.Parameters.AddWithValue("@f1", FechaFormatedYMD(Nfecha1))
                    cmd.Parameters.AddWithValue("@f2", FechaFormatedYMD(Nfecha2))
                    Using da As New MySqlDataAdapter(cmd)
                        da.Fill(tabla)
                    End Using
                End Using
            End Using
            For Each fila As DataRow In tabla.Rows
                Dim clave As String = fila("fpedid").ToString & "_" & Replace(fila("ftotal").ToString, ",", ".")
                If sello.ObtenerHashSHA256(clave) <> fila("fdetallepago").ToString Then
                    MarcarAbusoFalla("Documento Alterado", FechaFormatedYMD(Main.LblFecaja.Text), PrepararFormatoTimeFree(Main.lblhora.Text), UsuarioEnMemoriaTemporal, -1,
                                     fila("ftipo").ToString & " Pedido " & fila("fpedid").ToString & " no coincide con su sello")
                End If
            Next
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Revisando documentos sellados")
        End Try
    End Sub

    ' Keeps today's product movements in their history table before they are cleared.
    Friend Function Hist_MoveSaves() As Boolean
        CrearVarios("CREATE TABLE IF NOT EXISTS histmoveproducts LIKE moveproducts", 1)
        Return CrearVarios("INSERT INTO histmoveproducts SELECT * FROM moveproducts", 0)
    End Function

    ' Stores the pending exchange rates: buy and sell rate of each of the five currencies, then the tax unit.
    Friend Function DefinirTasaCambioAllMonedas(ByVal a1 As Double, ByVal b1 As Double, ByVal a2 As Double, ByVal b2 As Double, ByVal a3 As Double, ByVal b3 As Double,
                                                ByVal a4 As Double, ByVal b4 As Double, ByVal a5 As Double, ByVal b5 As Double, ByVal nunidad As Double) As Boolean
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand("UPDATE otrmoney SET vcambioa1=@a1,vcambiob1=@b1,vcambioa2=@a2,vcambiob2=@b2,vcambioa3=@a3,vcambiob3=@b3,vcambioa4=@a4,vcambiob4=@b4,vcambioa5=@a5,vcambiob5=@b5 where vdecov=10", cn)
                    Dim vals() As Double = {a1, b1, a2, b2, a3, b3, a4, b4, a5, b5}
                    For i As Integer = 0 To 4
                        cmd.Parameters.AddWithValue("@a" & (i + 1), vals(i * 2))
                        cmd.Parameters.AddWithValue("@b" & (i + 1), vals(i * 2 + 1))
                    Next
                    cmd.ExecuteNonQuery()
                End Using
                If nunidad > 0 Then
                    Using cmd As New MySqlCommand("UPDATE fijos SET hiva4=@u where hdecov=10", cn)
                        cmd.Parameters.AddWithValue("@u", nunidad)
                        cmd.ExecuteNonQuery()
                    End Using
                    Unidadtributaria = nunidad
                End If
            End Using
            ReCargarTasasdeCambio()
            Return True
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Definiendo tasas de cambio")
            Return False
        End Try
    End Function

    ' Upgrade step: purchase codes that are not whole numbers become 0 before buy_codigo turns INT.
    Friend Sub EvaluarErroresEnComprasTable()
        CrearVarios("UPDATE lista_compras SET buy_codigo='0' where buy_codigo not regexp '^[0-9]+$'", 1)
    End Sub

    ' Upgrade step: deleted sales documents leave a row in nauditoria.
    Friend Sub ImplementTrigers()
        CrearVarios("DROP TRIGGER IF EXISTS trg_ventas_borra", 1)
        CrearVarios("CREATE TRIGGER trg_ventas_borra AFTER DELETE ON ventas FOR EACH ROW INSERT INTO nauditoria(nfecha,ntime,ntabla,nregistros,nusuarioguardia,ntabaudithas) " &
                    "VALUES(CURDATE(),DATE_FORMAT(NOW(),'%H:%i:%s'),'ventas',1,LEFT(CURRENT_USER(),30),CONCAT(OLD.ftipo,' ',OLD.fpedid))", 1)
    End Sub

    ' Upgrade step: the old customer debts of lugarprod move to deudacustomerlist.
    Friend Function MigrarCuentasporCobrarAnteriores() As Boolean
        Return CrearVarios("INSERT INTO deudacustomerlist(lidtipodeuda,lidcliente,lpedidodoc,ltipodoc,ldocnumber,lfecha,lfechavence,lmonedeuda,ltotaldeuda,ltotalpagado,ltasacambio,lstatus) " &
                           "SELECT 0,ljid,0,0,ljdoc,ljfecha,ljfechavence,0,ljdebe,0,0,0 FROM lugarprod", 0)
    End Function

    ' Migration "01": each supplier's balance becomes one open debt in deudasupplierlist.
    Friend Function MigrarCuentasxPagarAnteriores() As Boolean
        Return CrearVarios("INSERT INTO deudasupplierlist(lidtipodeuda,lidcliente,lpedidodoc,ltipodoc,ldocnumber,lfecha,lfechavence,lmonedeuda,ltotaldeuda,ltotalpagado,ltasacambio,lstatus) " &
                           "SELECT 0,sproid,0,0,'',CURDATE(),CURDATE(),0,ssaldo,0,0,0 FROM proveedores where ssaldo>0", 0)
    End Function

    ' Migration "02": plain passwords become their SHA-256 hash, as the login compares them.
    Friend Function MigrarPassswordSettings() As Boolean
        Return CrearVarios("UPDATE usuarios SET password=SHA2(password,256) where length(password)<64", 0)
    End Function

    ''' <summary>
    ''' Amount in Spanish words with the cents as a fraction, for example 1250.5 gives
    ''' "MIL DOSCIENTOS CINCUENTA CON 50/100".
    ''' </summary>
    Friend Function Num2Text(ByVal Nvalor As Object) As String
        Dim monto As Double = Math.Round(Math.Abs(If(TypeOf Nvalor Is String, CDbl(Reemplazardecimales(CStr(Nvalor))), CDbl(Nvalor))), 2)
        Dim entero As Long = Math.Floor(monto)
        Dim centimos As Integer = CInt(Math.Round((monto - entero) * 100))
        Return (EnLetras(entero) & " CON " & Format(centimos, "00") & "/100").Trim
    End Function

    Private Function EnLetras(ByVal n As Long) As String
        Dim unidades() As String = {"CERO", "UN", "DOS", "TRES", "CUATRO", "CINCO", "SEIS", "SIETE", "OCHO", "NUEVE", "DIEZ", "ONCE", "DOCE", "TRECE", "CATORCE", "QUINCE",
                                    "DIECISEIS", "DIECISIETE", "DIECIOCHO", "DIECINUEVE", "VEINTE", "VEINTIUN", "VEINTIDOS", "VEINTITRES", "VEINTICUATRO", "VEINTICINCO",
                                    "VEINTISEIS", "VEINTISIETE", "VEINTIOCHO", "VEINTINUEVE"}
        Dim decenas() As String = {"", "", "", "TREINTA", "CUARENTA", "CINCUENTA", "SESENTA", "SETENTA", "OCHENTA", "NOVENTA"}
        Dim centenas() As String = {"", "CIENTO", "DOSCIENTOS", "TRESCIENTOS", "CUATROCIENTOS", "QUINIENTOS", "SEISCIENTOS", "SETECIENTOS", "OCHOCIENTOS", "NOVECIENTOS"}
        If n < 30 Then Return unidades(n)
        If n < 100 Then Return decenas(n \ 10) & If(n Mod 10 > 0, " Y " & unidades(n Mod 10), "")
        If n = 100 Then Return "CIEN"
        If n < 1000 Then Return centenas(n \ 100) & If(n Mod 100 > 0, " " & EnLetras(n Mod 100), "")
        If n < 2000 Then Return "MIL" & If(n Mod 1000 > 0, " " & EnLetras(n Mod 1000), "")
        If n < 1000000 Then Return EnLetras(n \ 1000) & " MIL" & If(n Mod 1000 > 0, " " & EnLetras(n Mod 1000), "")
        If n < 2000000 Then Return "UN MILLON" & If(n Mod 1000000 > 0, " " & EnLetras(n Mod 1000000), "")
        Return EnLetras(n \ 1000000) & " MILLONES" & If(n Mod 1000000 > 0, " " & EnLetras(n Mod 1000000), "")
    End Function

    ''' <summary>
    ''' Dumps database Ndb with mysqldump (RutaMysqlS) into Nruta, or the backup folder when Nruta
    ''' is empty, as Nnombre plus the date and .sql. Returns the file written, or "" on failure.
    ''' </summary>
    Friend Function MakeAccionBackup(ByVal Nruta As String, ByVal Ndb As String, ByVal Nnombre As String) As String
        If Nruta = "" Then Nruta = RutaBackup.ToString
        ' The folder ends with a separator; the tool and the file go to another program, which takes
        ' them with the platform's separators only.
        Dim archivo As String = IO.Path.Combine(Nruta.Replace("\"c, IO.Path.DirectorySeparatorChar).TrimEnd("\"c, "/"c), Replace(Nnombre, "/", "") & "-" & Today.ToString("yyyyMMdd") & dataBback)
        Try
            My.Computer.FileSystem.CreateDirectory(Nruta)
            Dim pinfo As New ProcessStartInfo(Replace(RutaMysqlS.ToString & "mysqldump.exe", "\", IO.Path.DirectorySeparatorChar),
                "--host=" & Ser_localHost & " --user=" & UserD3xDRoot & " --password=" & PassD3xDRoot & " --routines --result-file=""" & archivo & """ " & Ndb)
            pinfo.UseShellExecute = False
            pinfo.CreateNoWindow = True
            Using proc As Process = Process.Start(pinfo)
                proc.WaitForExit()
                If proc.ExitCode <> 0 Then Return ""
            End Using
            Return archivo
        Catch ex As Exception
            Errores_locales("Backup", ex.Message, archivo)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Fills a grid with the rows of a query (parameters @p0, @p1... take Nvalores in order) and
    ''' returns how many rows came back; a failed query leaves the grid empty and is logged.
    ''' </summary>
    Friend Function LlenarListado(ByVal Ngrid As DataGridView, ByVal Nsql As String, ParamArray Nvalores() As Object) As Integer
        Dim tabla As New DataTable
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand(Nsql, cn)
                    For i As Integer = 0 To Nvalores.Length - 1
                        cmd.Parameters.AddWithValue("@p" & i, Nvalores(i))
                    Next
                    Using da As New MySqlDataAdapter(cmd)
                        da.Fill(tabla)
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, Left(Nsql, 200))
        End Try
        Ngrid.DataSource = tabla
        Return tabla.Rows.Count
    End Function

    ' Shows only the grid rows where some text column contains Ntexto.
    Friend Sub FiltrarListado(ByVal Ngrid As DataGridView, ByVal Ntexto As String)
        Dim tabla As DataTable = TryCast(Ngrid.DataSource, DataTable)
        If tabla Is Nothing Then Exit Sub
        Dim filtro As New List(Of String)
        If Ntexto.Trim <> "" Then
            For Each col As DataColumn In tabla.Columns
                filtro.Add("CONVERT([" & col.ColumnName & "], 'System.String') LIKE '%" & Replace(Replace(Replace(Ntexto.Trim, "'", "''"), "[", "[[]"), "*", "[*]") & "%'")
            Next
        End If
        tabla.DefaultView.RowFilter = String.Join(" OR ", filtro)
    End Sub
    ' Keys of a company block of the settings file, in the order LeerInicio reads them.
    Friend ReadOnly ClavesDeInicio() As String = {"NAME", "TYPE", "SERVER", "DBASE", "PASSDB", "PATH1", "PATH2", "PATH3", "PREF", "PATH4", "PATH5", "PATH6", "TASK", "UDBMN", "PSDBM", "PDFRE"}

    ''' <summary>
    ''' The company blocks of the settings file as key/value pairs; each value line is stored as
    ''' "#KEY=value" between "[EMP]" and "[/EMP]".
    ''' </summary>
    Friend Function BloquesDeInicio() As List(Of Dictionary(Of String, String))
        Dim bloques As New List(Of Dictionary(Of String, String))
        Dim archivo As String = RutaLocal.ToString & Tnfileinfo
        If Not My.Computer.FileSystem.FileExists(archivo) Then Return bloques
        Dim actual As Dictionary(Of String, String) = Nothing
        For Each linea As String In IO.File.ReadAllLines(archivo)
            Dim l As String = Trim(linea)
            If l = "[EMP]" Then
                actual = New Dictionary(Of String, String)
            ElseIf l = "[/EMP]" Then
                If actual IsNot Nothing Then bloques.Add(actual)
                actual = Nothing
            ElseIf actual IsNot Nothing AndAlso Left(l, 2) <> "//" AndAlso InStr(l, "=") > 0 Then
                actual(Split(Mid(l, 2), "=")(0)) = Mid(l, InStr(l, "=") + 1)
            End If
        Next
        Return bloques
    End Function

    Friend Sub GuardarBloquesDeInicio(ByVal Nbloques As List(Of Dictionary(Of String, String)))
        Dim texto As New StringBuilder
        texto.AppendLine("// Empresas de este equipo")
        For Each bloque In Nbloques
            texto.AppendLine("[EMP]")
            For Each clave As String In ClavesDeInicio
                texto.AppendLine("#" & clave & "=" & If(bloque.ContainsKey(clave), bloque(clave), ""))
            Next
            texto.AppendLine("[/EMP]")
        Next
        My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(RutaLocal.ToString & Tnfileinfo))
        IO.File.WriteAllText(RutaLocal.ToString & Tnfileinfo, texto.ToString)
    End Sub
End Module
