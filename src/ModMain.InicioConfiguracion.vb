' Runs the startup configuration steps against the MySQL database and shares the results through
' module-wide globals. quitarVerificarVerDB and VerificarVerDB read the schema version from the
' fijos table and compare it with MyDBersion: a newer database stops the program, and an older one
' is upgraded through ActualizarBasedeDatos. CargarSetupValues copies the configuration row where
' hdecov=10 into the globals. It then sets up country formats and exchange rates and hands the
' pending-migration list in holddbname to RePararCositas. Seguro sends a security check to the
' fingerprint dialog, the password dialog or Seguridad, and ComisionVende adds a sale to a
' seller's totals.
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Common
Imports System.Drawing
Imports System.Media
Imports System.Net.Mail
Imports System.Text
Imports System.Threading
Imports com.google.zxing.qrcode
Imports com.google.zxing
Imports System.Windows.Forms
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports System.Data.OleDb

Partial Module ModMain
    ' Ltrue: Determina si la Base de Datos es Vigente

    ' LdemoX: 0=por defecto status de empresa 1.activa 2.Demo 

    ' UsarBiometricFingerKey huella digitaL 0=no funciona, o de 1 a 5 indica los dedos a utilizar, 

    ' IlimiteCredit Limite de credito por tercero 

    ' VMaxsaldo1 Valor Maximo en Moneda 1

    ' VMaxsaldo2 Valor Maximo en Moneda 2

    ' ModVpos Modo de Vista del Punto de Venta 

    'decTot decimales en totales

    'Alicuota Fiscal 3

    'Descuento Maximo Permitido para la Empresa


    'Variables String y Constantes
    ''' <summary>
    ''' Set only by Definecolor from the stored hcolormain value.
    ''' </summary>
    Friend MyColorD3xD As Color

    ''' <summary>
    ''' Tests whether files can be written at the prefix mdruta by creating a file with a fixed name
    ''' there, writing one line (company name, today's date, path) and deleting it. mdruta is joined
    ''' to the name directly, so it must end with a separator for the file to land inside the
    ''' folder. The result is True only when the file existed after closing and was then deleted. A
    ''' failed delete gives False, and so does a file that is absent after closing, since no Return
    ''' runs and the Boolean default comes back.
    ''' </summary>
    Friend Function Working_StNetworks(ByVal mdruta As String) As Boolean
        Try
            Dim mlo As String = mdruta & "1.1.18.txt"
            ' OpenMode.Output creates the file or overwrites an earlier one with the same name.
            FileSystem.FileOpen(1, mlo, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
            PrintLine(1, NombreEmpresa.ToString & Space(1) & Today.Date & Space(2) & mdruta)
            FileSystem.FileClose(1)
            If My.Computer.FileSystem.FileExists(mlo) Then
                Try
                    My.Computer.FileSystem.DeleteFile(mlo)
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End If
        Catch exsc As Exception
            ' Closing again here releases file number 1 when the open or PrintLine failed after
            ' the handle was taken.
            FileSystem.FileClose(1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the schema version through the shared CoN, MyCommand, MyAdapter and MyData objects
    ''' after ConectaLe connects. It applies the same version rules as VerificarVerDB but with a
    ''' fixed floor of 26. A failed connection or any exception gives False.
    ''' </summary>
    Friend Function quitarVerificarVerDB() As Boolean
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Return False
        End If

        Try
            ' A new DataTable keeps rows from an earlier query in the shared MyData out of this
            ' result.
            MyData = New DataTable
            MyCommand.Connection = CoN

            ' Comando de verificacion de integridad de la DB
            Dim sb22 As String = "select hdbmysqlversion from fijos;"

            MyCommand.CommandText = sb22
            MyAdapter.SelectCommand = MyCommand
            Dim ok1 As Boolean = False
            MyAdapter.Fill(MyData)
            Dim verfordb As Integer = 0

            If MyData.Rows.Count > 0 Then
                ' Only the first row is read, and Val turns blank or non-numeric text into 0.
                verfordb = Val(Trim(MyData.Rows(0).Item("hdbmysqlversion").ToString))
                ok1 = True
            Else
                MsgBox("No se encuentra la Base de Datos", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "No existe Base de datos")
            End If
            ' The connection is closed before any upgrade runs, so ActualizarBasedeDatos does not
            ' depend on it.
            CN_Close(CoN)

            If ok1 Then
                ' The same limit is used in VerificarVerDB.
                If verfordb > MyDBersion Then
                    MsgBox("¡Debe tener una Versión Superior del Programa a 1.1.18!", MsgBoxStyle.Exclamation, "Incompatibilidad de Base de Datos")
                    End
                Else
                    If verfordb < MyDBersion Then
                        ' With a stored version below 26, a message is shown, the activation
                        ' notice may follow, and End then terminates the process, so the caller
                        ' receives no value.
                        If verfordb < 26 Then
                            MsgBox("Para Actualizar a esta Versión 1.1 es necesario haber actualizado previamente a la versión 1.0.60 o superior", MsgBoxStyle.Exclamation, "Versión incompatible para actualizar a 1.1")
                            ' The activation notice appears only when Ltrue is False and LdemoX is
                            ' not 2.
                            If Not Ltrue And Not LdemoX = 2 Then
                                MsgBox("¡Esta versión Requiere Activacion!", MsgBoxStyle.Exclamation, "Para actualizar es Necesario Activar")
                            End If
                            ok1 = False

                            End
                            Exit Function
                        End If
                        ' The upgrade result becomes the return value; equal versions skip this
                        ' branch and return True.
                        If ActualizarBasedeDatos(verfordb) Then
                            ok1 = True
                        Else
                            ok1 = False
                        End If

                    End If
                End If
            End If
            Return ok1

        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens its own connection and reads every row where hdecov=10, copying each column into
    ''' globals. With several rows the last one wins, and the result is True only if at least one
    ''' row was read. With no rows, TempOLDV stays empty and RePararCositas returns at once. Any
    ''' exception shows the error, returns False, and skips the follow-up calls after the reader.
    ''' </summary>
    Public Function CargarSetupValues() As Boolean

        Dim Connector As New MySqlConnectionStringBuilder
        Connector.Server = Ser_localHost
        Connector.Database = DBGlobal
        Connector.UserID = UserD3xDRoot
        Connector.Password = PassD3xDRoot
        Connector.ConnectionTimeout = TimeOutMainSql
        With Connector
            Dim OKE As Boolean = False
            Dim TempOLDV As String = ""
            Try
                Using Connection As New MySqlConnection(Connector.ToString)
                    Connection.Open()
                    Dim readstring As String = "select * from fijos where hdecov=10"
                    Dim CommandSQL As New MySqlCommand(readstring, Connection)
                    Using Reader As MySqlDataReader = CommandSQL.ExecuteReader
                        While Reader.Read
                            ' The typed getters throw on NULL or mismatched columns, which ends in
                            ' the Catch with False and leaves the globals partly loaded.
                            decTot = Reader.GetInt16("hndect") 'decimales de Calculos
                            CoContribuy(Reader.GetInt32("htipocontribuye")) 'Tipo de Contribuyente
                            Iva1 = Reader.GetDouble("hiva1") 'iva general (Tarifa Principal)
                            Iva2 = Reader.GetDouble("hiva2") 'Iva (Tarifa Reducida)
                            Iva3 = Reader.GetDouble("hiva3") 'Iva (Tarifa Lujo)
                            Unidadtributaria = Reader.GetDouble("hiva4") ' Unidad tributaria 
                            ' Each StringBuilder global is cleared by setting Length to 0 and then
                            ' refilled, so the same instance is kept and any reference held
                            ' elsewhere sees the new text.
                            Mone.Length = 0
                            Mone.Append(Reader.GetString("hfmone1"))    'Moneda1 principal
                            MeRetienenIVA = Reader.GetDouble("hivareten") 'porcentaje de Retencion de IVA
                            VMaxsaldo1 = Reader.GetDouble("hvmone2") 'valor Maximo en Moneda 1
                            VMaxsaldo2 = Reader.GetDouble("hvmone3") 'valor Maximo en Moneda 2
                            PvpEnOtraMOneda = Reader.GetBoolean("hinv19")
                            ParkCrlMdl = Reader.GetBoolean("hse5")
                            yessavepedid = Reader.GetBoolean("hse4")
                            PermiteSMS = Reader.GetBoolean("hse7")
                            PermiteNTE = Reader.GetBoolean("hse8")
                            MdescU = Reader.GetBoolean("hse2")      'permitir descuentos
                            LovenDen = Reader.GetBoolean("hvende")
                            yesIva = Reader.GetBoolean("hinv1")
                            impfindia = Reader.GetBoolean("himprire") ' imprimir iva incluido
                            OtraMonedaFac = Reader.GetBoolean("hinv2")  'Totales en Otra Moneda FActura
                            SerObl = Reader.GetBoolean("hinv3")
                            SinImp = Reader.GetBoolean("hinv4")
                            ParamEmailSends.Length = 0
                            ParamEmailSends.Append(Reader.GetString("hmil"))
                            Max_des = Reader.GetDouble("hmasdesc")                           ' descuento maximo
                            ' A double column becomes a flag here: any nonzero value gives True,
                            ' and 0.0 gives False.
                            Max_ReC = Reader.GetDouble("hvacio1") <> 0.0                     ' receta
                            nMaxdocsaCrdit = Reader.GetInt32("hse9")
                            DevItemsYes = Reader.GetInt32("hse1")
                            maximodia_afact = Reader.GetInt32("hinv7")                       ' maximo dia tolerado para la devolucion
                            IlimiteCredit = Reader.GetInt32("hinv8")                         ' Lim cred tercero Si o No
                            NoCodeRepite = Reader.GetBoolean("hinv5")
                            DesactivarCTRS = Reader.GetBoolean("hinv6")
                            VenderSinExiste = Reader.GetBoolean("hinv9")
                            PredBs2 = Reader.GetBoolean("hinv10")
                            exigeClienteVentas = Reader.GetBoolean("hinv11")                 ' Exige indicar Cliente al Facturar
                            SerIn = Reader.GetBoolean("hinv12")
                            ventasEnPerdida = Reader.GetBoolean("hinv13")                    ' ventas bajo costo
                            claveendday = Reader.GetBoolean("hinv15")
                            FctATercerosSi = Reader.GetBoolean("hinv16")
                            AgruParCnctosSi = Reader.GetBoolean("hinv18")
                            KeyVueltoCambio = Reader.GetBoolean("hback1")
                            SucurYes = Reader.GetInt32("hinv14")
                            AplicarCompraalFinalizar = Reader.GetBoolean("hinv21")
                            ClaveAplicarCompra = Reader.GetBoolean("hinv22") 'Requerir Clave para Aplicar cada Compra
                            LotesInSeccExpired = Reader.GetBoolean("hinv23")
                            KeyToFactaCredit = Reader.GetBoolean("hinv24")
                            SiTasaCambioxprod = Reader.GetBoolean("hinv25")
                            SiDctoGlobalSobreDcTOUni = Reader.GetBoolean("hinv28")
                            PermitirMenuTactil = Reader.GetBoolean("hinv29")

                            EnvMail = Reader.GetBoolean("hinter")
                            EnvMail1 = Reader.GetBoolean("hinter2")
                            EnvMail2 = Reader.GetBoolean("hinter3")
                            lockerrorinventa = Reader.GetBoolean("hse6")
                            FilialEYes = Reader.GetInt32("hinv34")
                            UsarBiometricFingerKey = Reader.GetInt32("hinv35")

                            SobreGiroMax = Reader.GetInt32("hinv17")
                            ModVpos = Reader.GetInt32("hsilotes")
                            CuentasEnDivisasShort = Reader.GetInt32("hinv30")

                            ' Integer columns become flags by the same test, so for example hinv32
                            ' = 3 gives True and 0 gives False.
                            ExigeQtyPiezas = (Reader.GetInt32("hinv32") <> 0)
                            CodigoCountryMain = Reader.GetInt32("hback2")
                            ExigirRefrenciaINDocs = (Reader.GetInt32("hback3") <> 0)
                            CodigoEmpresaX = Reader.GetInt32("hback4")

                            Dim hcountry As String = Reader.GetString("hcountry") 'Country Code from server to start things
                            Dim mod_decR As Integer
                            ' When hback2 holds 0, 1 or less, the code is replaced by the
                            ' Prod_listados lookup of the hcountry text.
                            If CodigoCountryMain <= 1 Then
                                Dim oNe As New Prod_listados
                                CodigoCountryMain = oNe.Dev_Code_Countries_IntegratedINT(hcountry)
                            End If

                            NombreEmpresa.Length = 0
                            ' Question marks are removed from the stored company name before it is
                            ' kept.
                            NombreEmpresa.Append(Replace(Reader.GetString("hempresaf"), "?", ""))
                            RifEmpresa.Length = 0
                            ' A leading "%" marks an encrypted value: "%abc" has the marker
                            ' removed and "abc" is passed to Correo.DesEncriptarCadena. Any other
                            ' value is used as stored.
                            If Left(Reader.GetString("hregistro"), 1) = "%" Then
                                Dim sy As New Correo
                                RifEmpresa.Append(sy.DesEncriptarCadena(Reader.GetString("hregistro").Remove(0, 1)))
                            Else
                                RifEmpresa.Append(Reader.GetString("hregistro"))
                            End If

                            DirEmpresa.Length = 0
                            DirEmpresa.Append(Reader.GetString("hdireccion"))
                            TelEmpresa.Length = 0
                            TelEmpresa.Append(Reader.GetString("htelefono"))
                            mensajeOtro.Length = 0
                            mensajeOtro.Append(Reader.GetString("hotros"))

                            MensajeEnFacturayNotas.Length = 0
                            MensajeEnFacturayNotas.Append(Reader.GetString("hmensaje1"))
                            mensajePre.Length = 0
                            mensajePre.Append(Reader.GetString("hmensaje2"))
                            MensajeGuiaDespacho.Length = 0
                            MensajeGuiaDespacho.Append(Reader.GetString("hamensaje3"))
                            MensajeInAlldocsFiscales.Length = 0
                            MensajeInAlldocsFiscales.Append(Reader.GetString("hmenfiscal1"))
                            MensajeINAlldocs.Length = 0
                            MensajeINAlldocs.Append(Reader.GetString("hmenfiscal2"))
                            ' This compares with the raw column, so a name that contained "?" is
                            ' rebuilt here with the same stripping.
                            If NombreEmpresa.ToString <> Reader.GetString("hempresaf") Then 'update empresa nombre
                                NombreEmpresa.Length = 0
                                NombreEmpresa.Append(Replace(Reader.GetString("hempresaf"), "?", ""))
                            End If

                            ' hcolormain is an integer that is passed on and taken as a packed
                            ' ARGB value.
                            Definecolor(Reader.GetInt32("hcolormain"))
                            mod_decR = Reader.GetInt32("hndecr")
                            ' hndecr values above 1 are reset to 0, while 0, 1 and negative values
                            ' pass unchanged.
                            If mod_decR > 1 Then mod_decR = 0

                            ' holddbname is kept until the reader is closed and then given to
                            ' RePararCositas as the list of pending migrations.
                            TempOLDV = Reader.GetString("holddbname")
                            GarantiaCampo.Length = 0
                            GarantiaCampo.Append(Reader.GetString("hmonsim"))
                            OKE = True
                        End While
                        Connection.Close()
                    End Using
                End Using
                ' These run only after the reader and connection are disposed, in this order:
                ' country formats, exchange rates, then migrations.
                PrepararFormatosdePaises()
                ReCargarTasasdeCambio()

                RePararCositas(TempOLDV)
                Return OKE
            Catch ex As Exception
                ' Err.Description and Err.Number here describe the exception caught above.
                MessageBox.Show(Err.Description, "Error " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
        End With
    End Function


    ''' <summary>
    ''' Reads the schema version with one retry and then applies the version rules. No row or a
    ''' version of 0 or less ends the program, as does a version above MyDBersion. A version below
    ''' MyDBersionLastUpdate also ends it, and anything in between is upgraded.
    ''' </summary>
    Friend Function VerificarVerDB() As Boolean
        Dim Connector As New MySqlConnectionStringBuilder
        Connector.Server = Ser_localHost
        Connector.Database = DBGlobal
        Connector.UserID = UserD3xDRoot
        Connector.Password = PassD3xDRoot
        Connector.ConnectionTimeout = TimeOutMainSql
        With Connector
            Dim ok1 As Boolean = False
            Dim verfordb As Integer = 0
            Dim contadr As Int16 = 0
            While True
                Try
                    Using Connection As New MySqlConnection(Connector.ToString)
                        Connection.Open()
                        Dim readstring As String = "select hdbmysqlversion from fijos where hdecov=10"
                        Dim CommandSQL As New MySqlCommand(readstring, Connection)
                        Using Reader As MySqlDataReader = CommandSQL.ExecuteReader
                            ' If several rows match, the last one wins; with none, verfordb stays
                            ' 0.
                            While Reader.Read
                                verfordb = Reader.GetInt32("hdbmysqlversion")
                            End While
                            Connection.Close()
                            Connection.Dispose()
                        End Using
                    End Using
                    Exit While
                Catch ex As Exception
                    ' contadr allows a single retry. If the first Open fails, TestConecctions
                    ' runs, contadr becomes 1 and the loop repeats; a second failure returns
                    ' False.
                    If contadr = 0 Then
                        TestConecctions()
                        contadr += 1
                    Else
                        Return False
                    End If
                End Try
            End While

            If verfordb <= 0 Then
                MsgBox("No se encuentra la Base de Datos", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "No existe Base de datos")
                End
                Return False
            End If

            ' MyDBersion is the schema version this build works with. A newer database stops the
            ' program, and older ones from MyDBersionLastUpdate on are upgraded in place.
            If verfordb > MyDBersion Then
                MsgBox("¡Debe tener una Versión Superior del Programa a 1.1.18!", MsgBoxStyle.Exclamation, "Incompatibilidad de Base de Datos")
                End
                Return False
            End If

            ok1 = True

            ' For example, a verfordb one below MyDBersion but not below MyDBersionLastUpdate goes
            ' to ActualizarBasedeDatos, and its result is returned.
            If verfordb < MyDBersion Then
                ' Below MyDBersionLastUpdate the program stops instead of upgrading.
                If verfordb < MyDBersionLastUpdate Then
                    MsgBox("Para Actualizar a esta Versión 1.1 es necesario haber actualizado previamente a la versión 1.1.29 o superior", MsgBoxStyle.Exclamation, "Versión incompatible para actualizar a 1.1")
                    ok1 = False
                    End
                    Return False
                End If
                If ActualizarBasedeDatos(verfordb) Then
                    ok1 = True
                Else
                    ok1 = False
                End If
            End If

            Return ok1

        End With
    End Function


    ''' <summary>
    ''' noptp is a list of migration codes separated by "x", run in list order. For example, "01x02"
    ''' calls MigrarCuentasxPagarAnteriores and then MigrarPassswordSettings. Empty pieces such as
    ''' those from "x01" and unknown codes are ignored. An empty list returns without touching the
    ''' database.
    ''' </summary>
    Public Sub RePararCositas(noptp As String)
        If noptp = "" Then Exit Sub
        Dim Cell() As String
        Cell = Split(noptp, "x")
        Dim i As Integer
        For i = 0 To UBound(Cell)
            Select Case Cell(i)
                Case ""

                Case "01"
                    MigrarCuentasxPagarAnteriores()

                Case "02"
                    MigrarPassswordSettings()
            End Select
        Next
        ' holddbname is cleared after the loop whatever codes it held, so the next
        ' CargarSetupValues finds no pending list. The pause runs only when the update reports
        ' success.
        If CrearVarios("UPDATE fijos SET holddbname='' where hdecov=10", 0) Then

            Thread.Sleep(3000)
            i += 1

        End If
    End Sub

    ''' <summary>
    ''' Color.FromArgb(Int32) takes alpha from the high byte, so -16777216 (0xFF000000) gives opaque
    ''' black and a small positive value gives a fully transparent color.
    ''' </summary>
    Public Sub Definecolor(alu1 As Integer)
        If IsNumeric(alu1) Then
            Dim colorBase As Color = Color.FromArgb(alu1)
            MyColorD3xD = colorBase
        Else
            MyColorD3xD = Color.SteelBlue
        End If
    End Sub

    ''' <summary>
    ''' Adds pieces, sale total and cancelled total to the seller row, stamps the date shown in
    ''' Main.LblFecaja, and recomputes vcomision as vtotalventa * vporcnt / 100. MySQL applies
    ''' single-table UPDATE assignments left to right, so vcomision uses the already incremented
    ''' vtotalventa. If the update fails, nothing is logged and False is returned.
    ''' </summary>
    Friend Function ComisionVende(id1 As Integer, totalC As Double, totalA As Double, piezasC As Double, TotalComision As Double) As Boolean
        Dim colcomision As String
        colcomision = "(vtotalventa * vporcnt / 100)"
        ' Replacing "," with "." keeps the SQL numeric literals valid when the current culture
        ' writes decimals with a comma, so 12,5 is sent as 12.5.
        If CrearVarios("UPDATE vendedores SET vvendidopiezas = vvendidopiezas + " & Replace(piezasC, ",", ".") & ", vtotalventa = vtotalventa + " & Replace(totalC, ",", ".") & ", vfecha1 ='" & FechaFormatedYMD(Main.LblFecaja.Text) & "', vcomision = " & colcomision & ", vtotalanulado = vtotalanulado + " & Replace(totalA, ",", ".") & " where vidvende ='" & Val(id1) & "';", 0) Then

            ' When totalA is positive, the entry given to ExactlyVende carries negated values. For
            ' example, id 7, totalC 100 and piezasC 2 become "7<tab>-100<tab>-2", keyed by the
            ' date text with its slashes removed.
            If totalA > 0 Then
                ExactlyVende(Replace(Main.LblFecaja.Text, "/", ""), id1 & vbTab & -totalC & vbTab & -piezasC)
            Else
                ExactlyVende(Replace(Main.LblFecaja.Text, "/", ""), id1 & vbTab & totalC & vbTab & piezasC)
            End If
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Chooses how a security check with code CodEA and text edescribe is presented: the
    ''' fingerprint dialog, the password dialog, or Seguridad directly. The code and text reach each
    ''' dialog through Tag properties set before ShowDialog.
    ''' </summary>
    Friend Function Seguro(ByVal CodEA As Short, ByVal edescribe As String) As Boolean

        HrespA = False

        Dim QuienEs As String = Left(Quien_es, 2)
        Dim QuienEs_diario As String = Left(Quien_esDiarioOper, 2)
        Dim alloke As Boolean = True

        ' And binds tighter than Or, so this reads as WhitoutSafe combined with a Quien_es prefix
        ' of "25" or "24". For those users, only code 22 goes on to a dialog. For example, prefix
        ' "24" with CodEA 5 goes to Seguridad(5, edescribe).
        If WhitoutSafe And QuienEs = "25" Or WhitoutSafe And QuienEs = "24" Then
            If CodEA = 22 Then
                alloke = True
            Else
                alloke = False
            End If
        End If

        If alloke Then
            Dim ShowUserpasone As Boolean = False
            ' The fingerprint dialog is used only when UsarBiometricFingerKey is above 0 and CodEA
            ' is above 1, and neither WhitoutSafe nor NoBiometricHere is set. Every other case
            ' uses the password dialog.
            If UsarBiometricFingerKey > 0 And CodEA > 1 Then
                ShowUserpasone = True
            End If
            If WhitoutSafe Then
                ShowUserpasone = False
            End If
            If NoBiometricHere Then
                ShowUserpasone = False
            End If
            If ShowUserpasone Then
                HuellaReader.Tag = CodEA
                HuellaReader.LblAccion.Text = 0
                HuellaReader.LblAccion.Tag = edescribe
                HuellaReader.ShowDialog()
            Else
                Password.Tag = CodEA
                Password.lblpasw.Tag = edescribe
                Password.ShowDialog()
            End If
        Else
            Seguridad(CodEA, edescribe)
        End If

    End Function

    ' Lee la Huella del Usuario

    Private Function PrepCapturaHuellalUser() As Boolean

        ' The action label is reset to 0 before the dialog is shown, and no code is placed in Tag
        ' here, unlike in Seguro.
        HuellaReader.LblAccion.Text = 0
        HuellaReader.ShowDialog()

    End Function

    ''' <summary>
    ''' listo is a string of digit flags. Mid is 1-based, so ubica picks the zero-based position:
    ''' "0110" with ubica 1 reads "1" and gives True. Only the digit 1 counts as granted. A position
    ''' past the end gives "", and CInt throws on that or on any non-digit.
    ''' </summary>
    Public Function CalcPrivilegios(listo As String, ubica As Integer) As Boolean
        Dim ddr As Integer = CInt(Mid(listo, ubica + 1, 1))
        If ddr = 1 Then
            Return True
        End If
        Return False
    End Function

End Module
