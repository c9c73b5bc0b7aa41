' Upgrades the application's MySQL schema in steps, from the version number passed in up to
' version 77, after warning the user, asking for confirmation when not run on the server host, and
' requesting a backup. Each block runs only when the starting version is below its threshold, so
' blocks apply in ascending order and later ones place or rename columns that earlier ones create.
' The work goes through shared helpers: CrearVarios runs a statement, CheckNcampo looks for a
' column, and MakeTableDataBaseAll builds a table by name. Module-level values for the host,
' database and company identifier feed the host check and the backup. Most steps that report
' success raise a counter, which decides the message shown and the Boolean returned after the
' version is stamped into the fijos table.
Imports System.Security.Cryptography
Imports System.Data.Odbc
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.DateTime
Imports Microsoft.VisualBasic.FileIO
Imports System.IO.Ports
Imports System.Math
Imports System.Management
Imports System.Media
Imports DPFPShared
Imports DPFPShared.Processing
Imports DPFPVer
Imports System.Web
Imports ZXing
Imports iTextSharp.text.pdf
Imports iTextSharp.text

Partial Module Module1
    ''' <summary>
    ''' Applies every schema step whose threshold is above localver. The thresholds rise from 49 to
    ''' 77, so a database at 57 runs blocks 58 through 77 in one call, while one at 76 runs only the
    ''' block for 77. Keep the blocks in ascending order, because later ones place columns AFTER
    ''' columns that earlier ones add or rename. Returns True when at least one counted step
    ''' reported success, and the final version stamp is one of those steps.
    ''' </summary>
    Friend Function ActualizarBasedeDatos(localver As Integer) As Boolean
        Dim resp As Boolean
        ' num_act counts the steps whose helper reported success. It is shown in the closing
        ' message and decides the return value.
        Dim num_act As Integer
        ' PasarHoyDia collects short markers from particular steps. It is written into
        ' fijos.holddbname at the end only when it is not empty.
        Dim PasarHoyDia As String

        resp = False : num_act = 0 : PasarHoyDia = ""
        '2022-04-01
        MsgBox("¡Se Realizarán una serie de cambios en la Base de datos, esto tardará un momento y es Recomendable Aplicarla desde el equipo Servidor!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Versión actual " & localver)

        ' The comparison ignores case, so any casing of localhost counts as the server. Any other
        ' host name leads to the confirmation below.
        If Ser_localHost.ToUpper <> "LOCALHOST" Then
            ' Only an explicit No stops the run. Yes falls through to the backup and the schema
            ' changes.
            Select Case MsgBox("¿Desea continuar con la actualización de la Base de Datos desde este Equipo aunque no es el servidor principal?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Actualización de Base de Datos")
                Case MsgBoxResult.No
                    ' The End that follows terminates the whole process at once, before the backup
                    ' or any schema change, so nothing has been modified at that point.
                    MsgBox("¡El programa se cerrará!", MsgBoxStyle.Exclamation, "Proceso No Autorizado")
                    End
            End Select
        End If

        ' The backup is requested before any change, so a copy exists if a later step leaves the
        ' schema half-upgraded. The return of MakeAccionBackup is not checked, so the upgrade goes
        ' on either way.
        MessageBox.Show("¡Se realizará una copia de seguridad antes de continuar!", "Modificación de Base de Datos en proceso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ' The backup name joins RifEmpresa, a fixed label and the first three characters of the
        ' current time with its colons removed. When the time converts to text as 14:35:07, the
        ' stripped text is 143507 and the suffix is 143. The first argument is passed empty and
        ' DBGlobal names the database.
        MakeAccionBackup("", DBGlobal, RifEmpresa.ToString & "ANTES-Actualizar-time-" & Left(Replace(DateAndTime.TimeOfDay, ":", ""), 3))
        System.Threading.Thread.Sleep(400)

        '2022-05-28
        If Val(localver) < 49 Then
            ' Retypes civacio1 as varchar(10). The result is neither checked nor added to num_act.
            CrearVarios("ALTER TABLE clientes CHANGE civacio1 civacio1 varchar(10)", 1)
        End If

        '2022-07-08
        If Val(localver) < 50 Then
            ' Pattern used throughout: CheckNcampo is asked for the column in the table, and a
            ' result of 0 is treated as the column being absent. The column is then added at a
            ' fixed position and existing rows, which receive NULL, are backfilled with a default.
            ' Each success adds one to num_act, so a missing column can contribute 2.
            Dim ntabla2 As String = "docventas"
            Dim ncampo2 As String = "dv_globaldesc"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            ' For a docventas table missing all four columns of this block, num_act grows by 8
            ' when every statement succeeds.
            If rdata4 = 0 Then
                ' dv_globaldesc goes after dv_freenow. The next three columns chain after it:
                ' dv_tasac1 needs dv_globaldesc, dv_tasac2 needs dv_tasac1, and dv_ndocstyle needs
                ' dv_tasac2.
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after dv_freenow", 1) Then
                    num_act = num_act + 1
                End If
                ' The pause and the backfill happen even when the ALTER reported failure, because
                ' they sit outside the ALTER's If.
                System.Threading.Thread.Sleep(3000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL;", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            ' Reusing ncampo2 and rdata4 keeps ntabla2 pointing at docventas for the remaining
            ' columns of this block.
            ncampo2 = "dv_tasac1"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after dv_globaldesc", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(3000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL;", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            ncampo2 = "dv_tasac2"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after dv_tasac1", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(3000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL;", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            ' dv_ndocstyle is an INT placed after dv_tasac2. Later blocks also place dv_idthirds
            ' and dv_qtypiezas directly after it.
            ncampo2 = "dv_ndocstyle"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after dv_tasac2", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(3000)
                ' Unlike its neighbours, dv_ndocstyle is backfilled with 9 rather than 0 for
                ' existing rows.
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=9 where " & ncampo2 & " is NULL;", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
        End If

        If Val(localver) < 51 Then
            'mdocinternal
            Dim ntabla2 As String = "moveproducts"
            ' mdocinternal goes into moveproducts after mprser, and existing rows get 0.
            Dim ncampo2 As String = "mdocinternal"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after mprser", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(3000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL;", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
        End If


        If Val(localver) < 52 Then
            ' Creates trasladomain without a primary key. Only when the CREATE reports success is
            ' every product's ptrasladorecibido reset, so running this against an existing table
            ' leaves productos untouched.
            If CrearVarios("CREATE TABLE trasladomain(ts_idorder INT,ts_dateorder Date,ts_tipotras INT,ts_code VARCHAR(15),ts_describe VARCHAR(100),ts_quanty DOUBLE,ts_costofct DOUBLE,ts_costodirecto DOUBLE,ts_costoindirecto DOUBLE,ts_costofull double,ts_ubicfrom INT,ts_ubiclocal INT,ts_lotes VARCHAR(20),ts_fechalote Date,ts_talla INT,ts_color INT,ts_tipodoc INT,ts_userfrom VARCHAR(50),ts_pcfrom VARCHAR(50),ts_userlocal VARCHAR(50),ts_pclocal VARCHAR(50),ts_dateprocess Date,ts_pv1 DOUBLE,ts_pr1 DOUBLE,ts_pv2 DOUBLE,ts_pr2 DOUBLE,ts_pv3 DOUBLE,ts_pr3 DOUBLE,ts_pv4 DOUBLE,ts_pr4 DOUBLE,ts_pv5 DOUBLE,ts_pr5 DOUBLE,ts_moneda INT,ts_d0 DOUBLE,ts_d1 DOUBLE,ts_d2 DOUBLE,ts_d3 DOUBLE,ts_d4 DOUBLE,ts_d5 DOUBLE,ts_d6 DOUBLE,ts_d7 DOUBLE,ts_d8 DOUBLE,ts_d9 DOUBLE,ts_d10 DOUBLE,ts_fail DOUBLE)", 1) Then
                num_act = num_act + 1
                System.Threading.Thread.Sleep(3000)
                ' There is no WHERE clause, so every row of productos gets 0. The second argument
                ' here is 0, unlike the 1 used by most calls; what that changes is decided inside
                ' CrearVarios.
                If CrearVarios("Update productos set ptrasladorecibido=0", 0) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
        End If

        If Val(localver) < 53 Then
            'pwneg
            Dim ntabla2 As String = "productos"
            ' pwneg is added to productos after ptasac as an INT that starts at 0.
            Dim ncampo2 As String = "pwneg"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after ptasac", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(3000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL;", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
        End If
        '2022-09-02
        If Val(localver) < 54 Then
            ' lcode is the primary key, so each code can appear in invlogist only once. The step
            ' is counted when the CREATE succeeds.
            If CrearVarios("CREATE TABLE invlogist(lcode VARCHAR(15) PRIMARY KEY NOT NULL,ldpto VARCHAR(100),ldescribe VARCHAR(100),lexit DOUBLE,lexitini DOUBLE,lexistrepo DOUBLE,lexistestadis DOUBLE,lmoneda INT,lcosto DOUBLE,lfechabuy DATE,lfechaajust DATE,lfree INT)", 1) Then
                num_act = num_act + 1
            End If
        End If

        If Val(localver) < 55 Then
            ' Makes nusuario the primary key of fondocaja at width 40. MySQL accepts this only
            ' when the existing values are unique and not null.
            If CrearVarios("ALTER TABLE fondocaja CHANGE nusuario nusuario varchar(40) PRIMARY KEY NOT NULL;", 1) Then
                System.Threading.Thread.Sleep(3000)
                num_act = num_act + 1
            End If
        End If

        If Val(localver) < 56 Then
            ' Both pmaxp2 and pmaxp3 become double. Neither result is checked or counted.
            CrearVarios("ALTER TABLE productos CHANGE pmaxp2 pmaxp2 double", 1)
            CrearVarios("ALTER TABLE productos CHANGE pmaxp3 pmaxp3 double", 1)

            'fpropina2
            Dim ntabla2 As String = "ventas"
            ' fpropina2 goes into ventas after fdatepago and is backfilled with 0.
            Dim ncampo2 As String = "fpropina2"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after fdatepago", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(3000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL;", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
        End If

        If Val(localver) < 57 Then
            '57
            If CrearVarios("CREATE TABLE ispagos(sidpayme INT AUTO_INCREMENT PRIMARY KEY, sidped INT, sidvinccpay TINYINT,stipopago TINYINT,smoneda TINYINT,smontoa DOUBLE,smontob DOUBLE,stcambio DOUBLE,sambito BOOL,sdatepayme DATE,sdatepay DATE,sstatuspayme BOOL,sdebehaber BOOL,scontar TINYINT,sref VARCHAR(20),stime_reg VARCHAR(8),sidbank TINYINT,sidbankget TINYINT,sdeta VARCHAR(20),sdetb VARCHAR(20),sphone VARCHAR(12),sfree TINYINT,sinborrable BOOL,stipodoc TINYINT,sidcomplent INT,sidrelation INT,suser VARCHAR(50),sidequipo INT)", 1) Then
                System.Threading.Thread.Sleep(3000)
                num_act = num_act + 1
            End If
        End If

        If Val(localver) < 58 Then
            'sinborrable
            Dim ntabla2 As String = "ispagos"
            Dim ncampo2 As String = "sinborrable"

            ' Tries the full CREATE first. When it reports success the table is new and already
            ' has every column, so the Else branch is skipped. When it returns False, for example
            ' for a table made by the previous block, the Else branch adds whichever of the six
            ' trailing columns are missing, each placed AFTER the one before it.
            If CrearVarios("CREATE TABLE ispagos(sidpayme INT AUTO_INCREMENT PRIMARY KEY, sidped INT, sidvinccpay TINYINT,stipopago TINYINT,smoneda TINYINT,smontoa DOUBLE,smontob DOUBLE,stcambio DOUBLE,sambito BOOL,sdatepayme DATE,sdatepay DATE,sstatuspayme BOOL,sdebehaber BOOL,scontar TINYINT,sref VARCHAR(20),stime_reg VARCHAR(8),sidbank TINYINT,sidbankget TINYINT,sdeta VARCHAR(20),sdetb VARCHAR(20),sphone VARCHAR(12),sfree TINYINT,sinborrable BOOL,stipodoc TINYINT,sidcomplent INT,sidrelation INT,suser VARCHAR(50),sidequipo INT)", 1) Then
                System.Threading.Thread.Sleep(3000)
                num_act = num_act + 1
            Else
                ' rdata4 is declared inside the Else, so it goes out of scope at End If. The later
                ' checks in this block use rdata4b and rdata4c for that reason.
                Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
                If rdata4 = 0 Then
                    If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " BOOL after sfree", 1) Then
                        num_act = num_act + 1
                    End If
                    System.Threading.Thread.Sleep(3000)
                    ' The BOOL column sinborrable is backfilled with FALSE rather than 0.
                    If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=FALSE where " & ncampo2 & " is NULL;", 1) Then
                        System.Threading.Thread.Sleep(3000)
                        num_act = num_act + 1
                    End If
                End If

                ' stipodoc, sidcomplent and sidrelation follow the same add-then-zero pattern,
                ' each placed after the column added just before it.
                ncampo2 = "stipodoc"
                rdata4 = CheckNcampo(ncampo2, ntabla2)
                If rdata4 = 0 Then
                    If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " TINYINT after sinborrable", 1) Then
                        num_act = num_act + 1
                    End If
                    System.Threading.Thread.Sleep(3000)
                    If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL;", 1) Then
                        System.Threading.Thread.Sleep(3000)
                        num_act = num_act + 1
                    End If
                End If

                ncampo2 = "sidcomplent"
                rdata4 = CheckNcampo(ncampo2, ntabla2)
                If rdata4 = 0 Then
                    If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after stipodoc", 1) Then
                        num_act = num_act + 1
                    End If
                    System.Threading.Thread.Sleep(3000)
                    If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL;", 1) Then
                        System.Threading.Thread.Sleep(3000)
                        num_act = num_act + 1
                    End If
                End If

                ncampo2 = "sidrelation"
                rdata4 = CheckNcampo(ncampo2, ntabla2)
                If rdata4 = 0 Then
                    If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after sidcomplent", 1) Then
                        num_act = num_act + 1
                    End If
                    System.Threading.Thread.Sleep(3000)
                    If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL;", 1) Then
                        System.Threading.Thread.Sleep(3000)
                        num_act = num_act + 1
                    End If
                End If

                ncampo2 = "suser"
                rdata4 = CheckNcampo(ncampo2, ntabla2)
                If rdata4 = 0 Then
                    If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " VARCHAR(50) after sidrelation", 1) Then
                        num_act = num_act + 1
                    End If
                    System.Threading.Thread.Sleep(3000)
                    ' suser is text, so existing rows get an empty string instead of 0.
                    If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "='' where " & ncampo2 & " is NULL;", 1) Then
                        System.Threading.Thread.Sleep(3000)
                        num_act = num_act + 1
                    End If
                End If

                ncampo2 = "sidequipo"
                rdata4 = CheckNcampo(ncampo2, ntabla2)
                If rdata4 = 0 Then
                    ' sidequipo closes the chain after suser and defaults to 0.
                    If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after suser", 1) Then
                        num_act = num_act + 1
                    End If
                    System.Threading.Thread.Sleep(3000)
                    If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL;", 1) Then
                        System.Threading.Thread.Sleep(3000)
                        num_act = num_act + 1
                    End If
                End If
            End If

            ' A MakeTableDataBaseAll call counts when it returns more than 0. The table layouts
            ' come from that helper by table name.
            If MakeTableDataBaseAll("elpaquete") > 0 Then
                num_act = num_act + 1
            End If
            If MakeTableDataBaseAll("elpaqueteprod") > 0 Then
                num_act = num_act + 1
            End If
            If MakeTableDataBaseAll("fmediospagos") > 0 Then
                num_act = num_act + 1
            End If

            'buypagoscode
            ntabla2 = "lista_compras"
            ncampo2 = "buypagoscode"
            Dim rdata4b = CheckNcampo(ncampo2, ntabla2)
            If rdata4b = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after buy_otrsaldoajustado", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(3000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL;", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

            'bpagoscode
            ntabla2 = "lista_gastos"
            ncampo2 = "bpagoscode"
            Dim rdata4c = CheckNcampo(ncampo2, ntabla2)
            If rdata4c = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after gigtf", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(3000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL;", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

        End If

        ' From here the checks use localver directly instead of Val(localver). Since localver is
        ' already an Integer, both forms compare the same number.
        If localver < 59 Then
            'deudas de clientes >>datecuentas
            If CrearVarios("CREATE TABLE deudacustomerlist(lyo INT AUTO_INCREMENT PRIMARY KEY,lidtipodeuda TINYINT,lidcliente INT,lpedidodoc int,ltipodoc TINYINT,ldocnumber varchar(20),lfecha date,lfechavence date,lmonedeuda TINYINT,ltotaldeuda double,ltotalpagado double,ltasacambio DOUBLE,lstatus TINYINT,lidvendedor INT,lfechapagoultima date,lidcaja TINYINT,loperador VARCHAR(50),lobservaciones VARCHAR(30), lvinculo INT)", 1) Then
                ' The three steps are nested. Earlier receivables are migrated only when
                ' deudacustomerlist was just created, and lugarprod is dropped only when the
                ' migration returns True. Only the DROP is counted, so a successful CREATE alone
                ' adds nothing to num_act.
                If MigrarCuentasporCobrarAnteriores() Then
                    If CrearVarios("DROP TABLE lugarprod", 0) Then
                        num_act = num_act + 1
                    End If
                End If
            End If
            '2022-12-21
            Dim ntabla2 As String = "correlos"
            ' corre21 to corre27 are added to correlos one after another, starting after corre20,
            ' each AFTER the previous one. Each missing column is backfilled with 0 and can add 2
            ' to num_act, up to 14 for all seven.
            Dim ncampo2 As String = "corre21"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after corre20", 1) Then
                    num_act = num_act + 1
                End If
                ' This group pauses 1000 ms between the ALTER and the UPDATE, against 3000 ms in
                ' the earlier blocks.
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            '2022-12-21
            ncampo2 = "corre22"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after corre21", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            '2022-12-21
            ncampo2 = "corre23"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after corre22", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            '2022-12-21
            ncampo2 = "corre24"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after corre23", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            '2022-12-21
            ncampo2 = "corre25"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after corre24", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            '2022-12-21
            ncampo2 = "corre26"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after corre25", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            '2022-12-21
            ncampo2 = "corre27"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after corre26", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            '2022-12-21
            If CrearVarios("CREATE TABLE sesions(sids INT AUTO_INCREMENT PRIMARY KEY, susuario varchar(30),sestacion varchar(30),sfondo1 double,sfondo2 double,sfondo3 double,sstatus TINYINT,sinicio datetime,sfin datetime,skeep TINYINT)", 0) Then
                num_act = num_act + 1
            End If
            System.Threading.Thread.Sleep(1000)
            ' Widens permisos in usuarios to 200 characters, counted on success.
            If CrearVarios("ALTER TABLE usuarios CHANGE permisos permisos VARCHAR(200)", 1) Then
                num_act = num_act + 1
            End If
        End If

        If localver < 60 Then
            ' When deudasupplierlist is created, the marker 01x is appended to PasarHoyDia, which
            ' later ends up in fijos.holddbname.
            If MakeTableDataBaseAll("deudasupplierlist") > 0 Then
                System.Threading.Thread.Sleep(500)
                PasarHoyDia = PasarHoyDia & "01x"
                num_act = num_act + 1
            End If
            ' stations is built by name, and afecha and vfecha in acartas are then retyped to
            ' date. Each success is counted on its own.
            If MakeTableDataBaseAll("stations") > 0 Then
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE acartas CHANGE afecha afecha date", 1) Then
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE acartas CHANGE vfecha vfecha date", 1) Then
                num_act = num_act + 1
            End If
        End If

        If localver < 61 Then
            'sql 8.1
            If MakeTableDataBaseAll("preten") > 0 Then 'sql 8.1
                ' Each of the four tables built by name in this block pauses 500 ms after a
                ' success and adds one to num_act.
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If
            If MakeTableDataBaseAll("pivva") > 0 Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If
            If MakeTableDataBaseAll("peislr") > 0 Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If
            If MakeTableDataBaseAll("nauditoria") > 0 Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If
            ' Widening password to 64 characters also appends 02x to PasarHoyDia. If 01x was set
            ' earlier in the same run, the value becomes 01x02x.
            If CrearVarios("ALTER TABLE usuarios CHANGE password password VARCHAR(64)", 1) Then
                num_act = num_act + 1
                PasarHoyDia = PasarHoyDia & "02x"
            End If
        End If
        'Modificado mayo de 2023 (migmultidivisas) contribuyente especial primera actualizacion es 62
        If localver < 62 Then
            ' Each CHANGE renames an existing ventas column and retypes it as DOUBLE. Only when
            ' that succeeds is the new column zeroed for every row, so the old contents are not
            ' carried over. After a success the old name no longer exists, so a repeated run fails
            ' the CHANGE and does not zero the column again.
            If CrearVarios("ALTER TABLE ventas CHANGE fiva4 fbase1t DOUBLE", 1) Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
                ' The result of the zeroing is neither checked nor counted; only the rename adds
                ' to num_act.
                CrearVarios("update ventas set fbase1t=0", 1)
            End If
            If CrearVarios("ALTER TABLE ventas CHANGE fvaliv4 fbase2t DOUBLE", 1) Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
                CrearVarios("update ventas set fbase2t=0", 1)
            End If
            If CrearVarios("ALTER TABLE ventas CHANGE fmaster fbase3t DOUBLE", 1) Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
                CrearVarios("update ventas set fbase3t=0", 1)
            End If
            If CrearVarios("ALTER TABLE ventas CHANGE fefe fbase4t DOUBLE", 1) Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
                CrearVarios("update ventas set fbase4t=0", 1)
            End If
            If CrearVarios("ALTER TABLE ventas CHANGE ftr1 fexentot DOUBLE", 1) Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
                CrearVarios("update ventas set fexentot=0", 1)
            End If
            If CrearVarios("ALTER TABLE ventas CHANGE ftasac ftotalthirds DOUBLE", 1) Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
                CrearVarios("update ventas set ftotalthirds=0", 1)
            End If
            ' ftr2 becomes fempty1 here, and the block for 63 renames fempty1 again to
            ' idnamethirds. A database below 62 therefore goes through both renames in one call,
            ' in this order.
            If CrearVarios("ALTER TABLE ventas CHANGE ftr2 fempty1 DOUBLE", 1) Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
                CrearVarios("update ventas set fempty1=0", 1)
            End If
            If CrearVarios("ALTER TABLE ventas CHANGE fotr fempty2 DOUBLE", 1) Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
                CrearVarios("update ventas set fempty2=0", 1)
            End If
            If CrearVarios("ALTER TABLE ventas CHANGE fdetallef fempty3 DOUBLE", 1) Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
                CrearVarios("update ventas set fempty3=0", 1)
            End If
            'Modificado mayo de 2023 (migmultidivisas)
            If CrearVarios("ALTER TABLE ventas CHANGE fmonid fmonid INT", 1) Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If

            'Modificado mayo de 2023 (migmultidivisas) >>usar fdetallepago-mvarchivonavega
            CrearVarios("update ventas set fdetallepago=''", 1)
            If CrearVarios("ALTER TABLE ventas CHANGE fdetallepago fdetallepago VARCHAR(64)", 1) Then
                System.Threading.Thread.Sleep(500)
                ' Only after the width change succeeds does each row get SHA2 of fpedid, an
                ' underscore and ftotal. A 256-bit SHA2 is 64 hexadecimal characters, exactly the
                ' new width; for fpedid 15 and ftotal 100 the hashed text is 15_100. This step is
                ' not counted.
                CrearVarios("update ventas set fdetallepago=SHA2(CONCAT(fpedid, '_', ftotal), 256)", 1)
            End If
            'jidthird
            Dim ntabla2 As String = "pedidos"
            ' jidthird goes into pedidos after jprout. jiditem and jqtypiezas, in the block for
            ' 68, chain after it.
            Dim ncampo2 As String = "jidthird"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after jprout", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            'dv_idthirds
            ntabla2 = "docventas"
            ' dv_idthirds goes directly after dv_ndocstyle, which the block for 50 created.
            ncampo2 = "dv_idthirds"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after dv_ndocstyle", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            'debe recargar info fijos
            ntabla2 = "fijos"
            ' hisdone is added to fijos after holddbname, the column the final stamp may write to,
            ' and defaults to 0.
            ncampo2 = "hisdone"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after holddbname", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
        End If

        'Modificado mayo de 2023 (migmultidivisas) idnamethirds
        If localver < 63 Then
            ' Renames fempty1, created by the block for 62, to idnamethirds as INT. Every row is
            ' set to 0, but only when the rename succeeded.
            If CrearVarios("ALTER TABLE ventas CHANGE fempty1 idnamethirds INT", 1) Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
                CrearVarios("update ventas set idnamethirds=0", 1)
            End If
        End If

        If localver < 64 Then
            'sql.8
            If CorregirKeysMain(Ser_localHost) Then
                num_act = num_act + 1
            End If
            System.Threading.Thread.Sleep(500)
        End If

        If localver < 65 Then
            'sql 8.
            If MakeTableDataBaseAll("especialities") > 0 Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If
            If MakeTableDataBaseAll("medicosprof") > 0 Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If
        End If

        'fidvende int
        If localver < 66 Then
            ' Empty-string fidvende values become 0 before the column is retyped to int, so the
            ' conversion meets only numeric text. Keep this order.
            If CrearVarios("UPDATE ventas SET fidvende=0 where fidvende=''", 1) Then
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE ventas CHANGE fidvende fidvende int", 1) Then
                num_act = num_act + 1
            End If
        End If

        If localver < 67 Then
            'sql 8.
            If CrearVarios("UPDATE ventas SET fidvende=0 where fidvende=''", 1) Then
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE ventas CHANGE fidvende fidvende int", 1) Then
                num_act = num_act + 1
            End If
            ' Adds descending BTREE indexes on ventas, docventas, lbcompras and ispagos. MySQL
            ' refuses an index name that already exists on the table, so a rerun adds nothing to
            ' num_act.
            If CrearVarios("ALTER TABLE ventas ADD INDEX inx_fpedid(fpedid DESC) USING BTREE", 1) Then
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE ventas ADD INDEX inx_fdate(fdate DESC) USING BTREE", 1) Then
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE docventas ADD INDEX inx_id(dv_idpedido DESC) USING BTREE;", 1) Then
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE lbcompras ADD INDEX inx_lbfecha(lbfecha DESC) USING BTREE", 1) Then
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE ispagos ADD INDEX idx_sidped(sidped) USING BTREE", 1) Then
                num_act = num_act + 1
            End If
        End If

        If localver < 68 Then
            ' nauditoria gains ntime and then nusuarioguardia after it. Both are text columns
            ' backfilled with empty strings, and a descending index on nfecha follows.
            Dim ntabla2 As String = "nauditoria"
            Dim ncampo2 As String = "ntime"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " VARCHAR(10) after nfecha", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "='' where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            'nusuarioguardia
            ncampo2 = "nusuarioguardia"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " VARCHAR(30) after ntime", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "='' where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            If CrearVarios("ALTER TABLE nauditoria ADD INDEX idx_nfecha(nfecha DESC) USING BTREE", 1) Then
                num_act = num_act + 1
            End If
            ' costosfijos is built by name and is counted on a return above 0.
            If MakeTableDataBaseAll("costosfijos") > 0 Then 'sql 8.1
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If

            'jiditem
            ntabla2 = "pedidos"
            ncampo2 = "jiditem"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " VARCHAR(20) after jidthird", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                ' jiditem is backfilled with the text NA rather than an empty string or 0.
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "='NA' where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If


            'jqtypieza
            ncampo2 = "jqtypiezas"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            ' jqtypiezas is a DOUBLE that starts at 0 for existing orders.
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after jiditem", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
        End If

        If localver < 69 Then
            ' dv_qtypiezas is also placed directly after dv_ndocstyle. Because AFTER inserts right
            ' behind the named column, it lands ahead of dv_idthirds, which was added earlier at
            ' the same spot.
            Dim ntabla2 As String = "docventas"
            Dim ncampo2 As String = "dv_qtypiezas"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after dv_ndocstyle", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            ' retmcpal is created here. The block for 71 renames two of its columns, and the block
            ' for 73 adds a column after the renamed pdateentrega.
            If MakeTableDataBaseAll("retmcpal") > 0 Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If
            If MakeTableDataBaseAll("retpermcpal") > 0 Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If
        End If

        If localver < 70 Then
            ' ImplementTrigers runs only when widening ntabaudithas to 150 characters succeeds.
            ' Neither step changes num_act.
            If CrearVarios("ALTER TABLE nauditoria CHANGE ntabaudithas ntabaudithas VARCHAR(150)", 1) Then
                ImplementTrigers()
            End If


            ' lista_compras gains buyplanilla after buypagoscode, then buyexpediente after it.
            Dim ntabla2 As String = "lista_compras"
            Dim ncampo2 As String = "buyplanilla"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " varchar(20) after buypagoscode", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "='' where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            ncampo2 = "buyexpediente"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " varchar(20) after buyplanilla", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "='' where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            ' lbcompras gains lplanilla after lgasto, then lexpediente after it. All four columns
            ' in this block are varchar(20) backfilled with empty strings.
            ntabla2 = "lbcompras"
            ncampo2 = "lplanilla"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " varchar(20) after lgasto", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "='' where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            ncampo2 = "lexpediente"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " varchar(20) after lplanilla", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "='' where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

        End If

        If localver < 71 Then
            'sql8.
            If CrearVarios("ALTER TABLE retmcpal CHANGE pecode pedir VARCHAR(100)", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE retmcpal CHANGE peempty pdateentrega date", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If
        End If

        If localver < 72 Then
            ' gestado becomes INT; its contents must be convertible for MySQL to accept the
            ' change.
            If CrearVarios("ALTER TABLE gruposcl CHANGE gestado gestado INT", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If
            ' Every gcontacto is overwritten with today's date before the column is renamed gdate
            ' and retyped DATE. The conversion then meets only valid dates, and the earlier
            ' contents are lost.
            If CrearVarios("update gruposcl Set gcontacto=CURDATE()", 1) Then
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE gruposcl CHANGE gcontacto gdate DATE", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If
            ' Names are cut to 100 characters first, so shrinking gnombre to VARCHAR(100) meets no
            ' longer values.
            If CrearVarios("update gruposcl Set gnombre=left(gnombre,100)", 1) Then
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE gruposcl CHANGE gnombre gnombre VARCHAR(100)", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If
            ' Four columns are dropped from gruposcl, each counted on success. Their data is gone
            ' once this block has run.
            If CrearVarios("ALTER TABLE gruposcl DROP grif", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE gruposcl DROP gdireccion", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE gruposcl DROP gtelefono", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE gruposcl DROP gvalor", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If
        End If

        If localver < 73 Then
            'realiza actualizacion e.029 SQL
            EvaluarErroresEnComprasTable()
            If CrearVarios("ALTER TABLE lista_compras CHANGE buy_codigo buy_codigo INT", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE lista_gastos CHANGE gref gref INT", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE lbcompras CHANGE lbref lbref INT", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If
            ' Eight DOUBLE columns are appended to lista_compras in a chain that starts after
            ' buyexpediente from the block for 70: buyb1 to buyb4, buybex, then buyiva1 to
            ' buyiva3. Each defaults to 0. If all eight are missing and every statement succeeds,
            ' this adds 16 to num_act.
            Dim ntabla2 As String = ""
            Dim ncampo2 As String = ""
            ntabla2 = "lista_compras"
            ncampo2 = "buyb1"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after buyexpediente", 1) Then
                    num_act = num_act + 1
                End If
                ' This group pauses 2000 ms before each backfill, then 3000 ms after it.
                System.Threading.Thread.Sleep(2000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            ncampo2 = "buyb2"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after buyb1", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(2000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            ncampo2 = "buyb3"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after buyb2", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(2000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

            ncampo2 = "buyb4"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after buyb3", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(2000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

            ' buybex goes after buyb4, and the three buyiva columns chain after buybex.
            ncampo2 = "buybex"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after buyb4", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(2000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

            ncampo2 = "buyiva1"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after buybex", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(2000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

            ncampo2 = "buyiva2"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after buyiva1", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(2000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

            ncampo2 = "buyiva3"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after buyiva2", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(2000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

            ' Link columns for the retention tables: pvinculoivaid goes into pivva after piempty,
            ' pvinculoislrid into peislr after peempty, and pvinculomcpalid into retmcpal after
            ' pdateentrega. pdateentrega exists only after the rename done for 71 or 74.
            ntabla2 = "pivva"
            ncampo2 = "pvinculoivaid"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after piempty", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

            ntabla2 = "peislr"
            ncampo2 = "pvinculoislrid"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after peempty", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

            ntabla2 = "retmcpal"
            ncampo2 = "pvinculomcpalid"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after pdateentrega", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

            'pagos por descargo de inventario 2024-06-08
            If MakeTableDataBaseAll("paysmain") > 0 Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If
            If MakeTableDataBaseAll("paysinvoice") > 0 Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If
        End If
        'realiza actualizacion e.074 SQL
        If localver < 74 Then
            'pagos por descargo de inventario 2024-06-08
            If MakeTableDataBaseAll("paysmain") > 0 Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If
            If MakeTableDataBaseAll("paysinvoice") > 0 Then
                System.Threading.Thread.Sleep(500)
                num_act = num_act + 1
            End If

            'sql8.
            If CrearVarios("ALTER TABLE retmcpal CHANGE pecode pedir VARCHAR(100)", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE retmcpal CHANGE peempty pdateentrega date", 1) Then
                System.Threading.Thread.Sleep(1000)
                num_act = num_act + 1
            End If

            'imcplestadodia pret IMCIN
            Dim ntabla2 As String = "preten"
            ' preten gains imcplestadodia after isrlfecha2, as a tinyint that defaults to 0.
            ' imcplfecha1 and imcplfecha2 then chain after it.
            Dim ncampo2 As String = "imcplestadodia"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " tinyint after isrlfecha2", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            'imcplfecha1 pret IMCIN
            ncampo2 = "imcplfecha1"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " date after imcplestadodia", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                ' Existing rows receive a fixed literal date rather than NULL, and imcplfecha2
                ' below gets its own fixed literal in the same way.
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "='2011-04-15' where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            'imcplfecha2 pret IMCIN
            ncampo2 = "imcplfecha2"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " date after imcplfecha1", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "='2011-04-30' where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
        End If
        'realiza actualizacion e.075 SQL
        If localver < 75 Then
            'pctrldig pivva IVA
            Dim ntabla2 As String = "pivva"
            ' pctrldig, a varchar(20) with an empty-string default, is added to pivva, peislr and
            ' retmcpal. In each table it goes after the link column that the block for 73 added.
            Dim ncampo2 As String = "pctrldig"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " VARCHAR(20) after pvinculoivaid", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "='' where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            'pctrldig peislr ISLR
            ntabla2 = "peislr"
            ncampo2 = "pctrldig"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " VARCHAR(20) after pvinculoislrid", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "='' where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

            'pctrldig retmcpal iva RetMcPal
            ntabla2 = "retmcpal"
            ncampo2 = "pctrldig"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " VARCHAR(20) after pvinculomcpalid", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "='' where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
        End If

        If localver < 76 Then
            ' servicios gains sthirdcheck after stasac, as a BOOL that defaults to false, then
            ' sthirdid as an INT after it.
            Dim ntabla2 As String = "servicios"
            Dim ncampo2 As String = "sthirdcheck"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " BOOL after stasac", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=false where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

            ncampo2 = "sthirdid"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " INT after sthirdcheck", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If

            ' Adds descending indexes on mcode and mdate in moveproducts, then builds the
            ' inproducts table by name.
            If CrearVarios("ALTER TABLE moveproducts ADD INDEX inx_mcode(mcode DESC) USING BTREE", 1) Then
                num_act = num_act + 1
            End If
            If CrearVarios("ALTER TABLE moveproducts ADD INDEX inx_mdate(mdate DESC) USING BTREE", 1) Then
                num_act = num_act + 1
            End If
            If MakeTableDataBaseAll("inproducts") > 0 Then
                num_act = num_act + 1
            End If
        End If
        '2025-02-20
        If localver < 77 Then 'EVA 73 SQLMODE
            'mautopago
            Dim ntabla2 As String = "fmediospagos"
            ' mautopago, a BOOL that defaults to false, goes into fmediospagos after
            ' mpemiteorecibe. fmediospagos is the table built by name in the block for 58.
            Dim ncampo2 As String = "mautopago"
            Dim rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " BOOL after mpemiteorecibe", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=false where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            'peislr
            ntabla2 = "peislr"
            ncampo2 = "petotglobal"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after pctrldig", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                ' The backfill copies each row's own petotope into petotglobal instead of using a
                ' constant; a row with petotope 250 gets petotglobal 250.
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=petotope where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            'pesustraendo
            ncampo2 = "pesustraendo"
            rdata4 = CheckNcampo(ncampo2, ntabla2)
            If rdata4 = 0 Then
                ' pesustraendo goes after petotglobal and starts at 0.
                If CrearVarios("ALTER TABLE " & ntabla2 & " ADD " & ncampo2 & " DOUBLE after petotglobal", 1) Then
                    num_act = num_act + 1
                End If
                System.Threading.Thread.Sleep(1000)
                If CrearVarios("UPDATE " & ntabla2 & " SET " & ncampo2 & "=0 where " & ncampo2 & " Is NULL", 1) Then
                    System.Threading.Thread.Sleep(3000)
                    num_act = num_act + 1
                End If
            End If
            ' Second call of EvaluarErroresEnComprasTable, made after the schema changes of this
            ' block and with its return ignored.
            EvaluarErroresEnComprasTable()
        End If


        ' ChChan stays empty unless a marker was collected. With PasarHoyDia equal to 01x02x it
        ' becomes ,holddbname='01x02x' and is appended to the SET list below.
        Dim ChChan As String = ""
        If PasarHoyDia <> "" Then
            ChChan = ",holddbname='" & PasarHoyDia & "'"
        End If

        ' Stamps version 77 into the fijos row where hdecov is 10, whatever the starting version
        ' was, and counts it on success. When a block with a higher threshold is added, this
        ' literal and the one in the message below have to match it.
        If CrearVarios("UPDATE fijos SET hdbmysqlversion ='" & 77 & "'" & ChChan & " where hdecov=10", 0) Then
            System.Threading.Thread.Sleep(500)
            num_act = num_act + 1
        End If

        ' The stamp is itself counted, so a run where only that statement succeeds still returns
        ' True. Zero means no counted step reported success, including the stamp.
        If num_act > 0 Then
            MsgBox("¡Base de Datos actualizada (" & num_act & ")!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Vers. " & 77)
            resp = True
        Else
            resp = False
        End If
        Return resp
    End Function


End Module
