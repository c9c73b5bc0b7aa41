#Region "Imports"

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Security.Permissions
Imports Microsoft.VisualBasic

#End Region
Partial Module Module1

#Region "Conectiveness Objets <Global>"

    ''' <summary>
    ''' Main connection shared across the module. ConectaLe, CheckKeyPassConexMyslq and
    ''' VerificarSiExisteLaBasedeDatos each replace it with a new MySqlConnection, so a reference
    ''' taken earlier may point at an object that is already closed and disposed.
    ''' </summary>
    Friend CoN As MySqlConnection = New MySqlConnection()
    ''' <summary>
    ''' MyCommand, MyData and MyAdapter are shared by CheckNcampo. It rebuilds MyData and clears
    ''' MyCommand's parameters on every call, so two calls must not overlap.
    ''' </summary>
    Friend MyCommand As MySqlCommand = New MySqlCommand()
    Friend MyData As DataTable = New DataTable()
    Friend MyAdapter As MySqlDataAdapter = New MySqlDataAdapter()
    ''' <summary>
    ''' Second connection, used for the branch server by ConectaLe3 and replaced by CPruebaBase.
    ''' Because it is a separate object from CoN, branch checks leave the main connection alone.
    ''' </summary>
    Friend CoNsus As MySqlConnection = New MySqlConnection()
    Friend MyCommandsUS As MySqlCommand = New MySqlCommand()
    ''' <summary>
    ''' Connection timeouts in seconds for MySqlConnectionStringBuilder. The local server gets 240
    ''' and the branch in ConectaLe3 gets 100, so an unreachable branch fails sooner.
    ''' </summary>
    Friend Const TimeOutMainSql As Integer = 240
    Friend Const TimeOutMainSqlRemote As Integer = 100
    ''' <summary>
    ''' Root password the recovery code tries first. ChangueKey also sets it on root after a
    ''' fallback password has been accepted.
    ''' </summary>
    Const Password_Global As String = "YOUR_DB_ROOT_PASSWORD"

#End Region

#Region "Funtions CN MySql"
    ''' <summary>
    ''' Startup check that opens a throwaway connection with the app credentials and reads
    ''' hdbmysqlversion from fijos. It returns True only if that query yields at least one row. On
    ''' failure, the MySQL error number picks a recovery path: 1045 and 1049 re-enter the loop once,
    ''' several paths end the process with End, and the rest return False.
    ''' </summary>
    Friend Function TestConecctions() As Boolean

        Dim Conectado As Boolean
        ' Allows exactly one retry. The first 1045, or the first 1049 whose database creation
        ' succeeded, sets it to 1 and re-enters the loop; a second such failure falls through to
        ' return False.
        Dim PreEstado As Short = 0

        Dim SB = New MySqlConnectionStringBuilder() With {
            .Server = Ser_localHost,
            .Database = DBGlobal,
            .UserID = UserD3xDRoot,
            .Password = PassD3xDRoot,
            .ConnectionTimeout = TimeOutMainSql
        }

        ' Stays False when fijos exists but has no rows, so a working connection still reports
        ' False in that case.
        Dim VerQue As Boolean = False
        Do
            Try

                'Abrimos la conexión de datos con la base.
                Using cn As MySqlConnection = New MySqlConnection(SB.ToString())
                    cn.Open()
                    'Creamos el comando para ejecutar
                    Dim query As String = "select hdbmysqlversion from fijos"
                    Dim com As MySqlCommand = New MySqlCommand(query, cn)
                    Using reader As MySqlDataReader = com.ExecuteReader
                        While reader.Read()
                            VerQue = True
                        End While
                        cn.Close()
                        cn.Dispose()
                    End Using
                End Using
                ' Reached only when no exception was raised; Exit Do below then leaves the loop.
                Conectado = VerQue

            Catch ex As MySqlException
                ' Error 0 starts root-level recovery. ConectarMySqlWithRoot returns 0 when root
                ' opens, 1 or 4 for outcomes that end the application, and 2 or 3 when root could
                ' not log in with Password_Global.
                Select Case ex.Number
                    Case 0
                        Dim resu As Short = ConectarMySqlWithRoot(Ser_localHost, "root", Password_Global)
                        CN_Close(CoN)
                        If resu = 0 Then
                            ' Root opens. If DBGlobal already exists, the code treats the failure
                            ' as bad app-user credentials and ends. If it does not exist,
                            ' CrearDBase runs with mode 1 and the method returns True.
                            If VerificarSiExisteLaBasedeDatos(Ser_localHost, "root", Password_Global, DBGlobal) Then
                                ' End terminates the whole application right after the message, so
                                ' no caller sees a return value on this path; the same holds for
                                ' each End below.
                                MsgBox("¡Autenticación fallida por Credenciales de Usuario de Base de Datos MySql Server!", MsgBoxStyle.Critical, "Error al conectar a Base de Datos con credenciales incorrectas")
                                End
                            Else
                                If CrearDBase(DBGlobal, 1) Then
                                    Conectado = True
                                    GoTo HOpexitHP
                                Else
                                    MsgBox("¡Existe un Problema con el servidor de Base de Datos MySql Server!", MsgBoxStyle.Critical, "Error al tratar de Crear las Bases de Datos")
                                    End
                                End If
                            End If
                        ElseIf resu = 1 Or resu = 4 Then
                            MsgBox("¡Existe un Problema con el servidor de Base de Datos MySql Server!", MsgBoxStyle.Critical, "Error al tratar de Crear las Bases de Datos")
                            End
                        ElseIf resu = 2 Or resu = 3 Then
                            Dim nkey As String
                            Dim Vatres As Boolean = False
                            ' Tries Password_Global and then two fixed fallbacks in order,
                            ' stopping at the first that opens. Unlike CorregirKeysMain, this path
                            ' never changes the root password.
                            If CheckKeyPassConexMyslq(Ser_localHost, "root", Password_Global) Then
                                Vatres = True
                            End If
                            If Not Vatres Then
                                If CheckKeyPassConexMyslq(Ser_localHost, "root", "1232") Then
                                    Vatres = True
                                End If
                            End If
                            If Not Vatres Then
                                If CheckKeyPassConexMyslq(Ser_localHost, "root", "123") Then
                                    Vatres = True
                                End If
                            End If
                            ' As a last resort the user types the root password. Single quotes are
                            ' stripped before the check, so a password that contains them cannot
                            ' match.
                            If Not Vatres Then
                                'menu de keys maypores y unicas donde el usuario ingresa por su cuenta y se realiza chequeo de entrada sql
                                nkey = InputBox("¡Por favor introduzca la Clave del Servidor MySql!", "Clave de MySql")
                                If CheckKeyPassConexMyslq(Ser_localHost, "root", Replace(nkey, "'", "")) Then
                                    Vatres = True
                                End If
                            End If
                            If Vatres Then
                                'create base de datos
                                If CrearDBase(DBGlobal, 1) Then
                                    Conectado = True
                                    GoTo HOpexitHP
                                Else
                                    MsgBox("¡Existe un Problema con el servidor de Base de Datos MySql Server!", MsgBoxStyle.Critical, "Error al tratar de Crear las Bases de Datos")
                                    End
                                End If
                            Else
                                MsgBox("¡Existe un Problema con el servidor de Base de Datos MySql Server!", MsgBoxStyle.Critical, "Error al tratar de Crear las Bases de Datos")
                                End
                            End If
                        End If
                    ' 1042 means the host could not be reached. The error is logged through
                    ' Errores_locales and the application ends.
                    Case 1042
                        MessageBox.Show("No se encuentra iniciado el servicio de MySQL en el servidor: (" & Ser_localHost & ")!", "Error E00: No esta iniciado el Servicio de MySql", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Errores_locales(ex.Number, ex.Message, "(" & Ser_localHost & "-" & UserD3xDRoot & "-" & DBGlobal & ")")
                        End
                    ' 1044 means this user may not use the database; the error is logged, then the
                    ' application ends.
                    Case 1044
                        MessageBox.Show("¡No se puede ejecutar la conexión a la Base de Datos Especificada!", "Error E03: Acceso a Datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Errores_locales(ex.Number, ex.Message, "(" & Ser_localHost & "-" & UserD3xDRoot & "-" & DBGlobal & ")")
                        End
                    ' 1045 (access denied): CrearlosUsuariosDB runs and the loop retries once. On
                    ' the second 1045, control falls through to return False.
                    Case 1045
                        'first pass
                        CrearlosUsuariosDB()
                        If PreEstado = 0 Then
                            PreEstado = 1
                            Continue Do
                        End If
                    ' 1049 (unknown database): if CrearDBase with mode 0 succeeds, the connection
                    ' is retried once. If creation fails, the error is shown and logged and False
                    ' is returned without ending.
                    Case 1049
                        'Verificar si existia la base de datos y si no en este punto debe ser creada
                        If CrearDBase(DBGlobal, 0) Then
                            If PreEstado = 0 Then
                                PreEstado = 1
                                Continue Do
                            End If
                        Else
                            MessageBox.Show("No se puede conectar a la Base de Datos", "Error E00: No se encuentra el Servicio de MySql", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Errores_locales(ex.Number, ex.Message, "(" & Ser_localHost & "-" & UserD3xDRoot & "-" & DBGlobal & ")")
                        End If

                    ' 1146 (missing table): ValidateTablas runs only when the description starts
                    ' with "Table ", and the method then returns False without retrying.
                    Case 1146
                        If Left(Err.Description, 6) = "Table " Then
                            ValidateTablas()
                        End If


                    ' Any other number is shown with its text and code, CoN is closed and the
                    ' application ends.
                    Case Else
                        MessageBox.Show("Error de Conexión a la Base de Datos: " & vbNewLine & ex.Message & " (" & ex.Number & ")")
                        CN_Close(CoN)
                        End
                End Select
                ' Every Case that does not End, Continue Do or GoTo lands here and returns False.
                Conectado = False
                GoTo HOpexitHP
            End Try
            Exit Do
        Loop

' Shared exit. The GoTo jumps skip the Conectado = False above, so a successful CrearDBase returns
' True.
HOpexitHP:
        Return Conectado
    End Function

#Region "MySQLConnection"
    ''' <summary>
    ''' Opens the shared CoN and returns True. If CoN is already open it returns True at once
    ''' without comparing the arguments, so callers reuse whatever database CoN points at. Error
    ''' handling mirrors TestConecctions but has no retries. Root recovery goes through
    ''' CorregirKeysMain and checks and creates DBGlobal, not CDataBase.
    ''' </summary>
    Friend Function ConectaLe(ByVal Cserver As String, ByVal Cuser As String, ByVal Cpassword As String, ByVal CDataBase As String) As Boolean
        If CoN.State = ConnectionState.Open Then
            ConectaLe = True
            Exit Function
        End If
        Dim SB = New MySqlConnectionStringBuilder() With {
        .Server = Cserver,
        .Database = CDataBase,
        .UserID = Cuser,
        .Password = Cpassword,
        .ConnectionTimeout = TimeOutMainSql
    }
        ' Reached only when CoN is not open; the previous object is replaced here without being
        ' closed.
        CoN = New MySqlConnection(SB.ToString())
        Try
            CoN.Open()
            ConectaLe = True
        Catch ex As MySqlException
            ' CoN is released before the Select, so each branch starts without an open main
            ' connection.
            CN_Close(CoN)
            Select Case ex.Number
                Case 0
                    Dim resu As Short = ConectarMySqlWithRoot(Cserver, "root", Password_Global)
                    CN_Close(CoN)
                    If resu = 0 Then
                        If VerificarSiExisteLaBasedeDatos(Cserver, "root", Password_Global, DBGlobal) Then
                            MsgBox("¡Autenticación fallida por Credenciales de Usuario de Base de Datos MySql Server!", MsgBoxStyle.Critical, "Error al conectar a Base de Datos con credenciales incorrectas")
                            End
                        Else
                            If CrearDBase(DBGlobal, 1) Then
                                ConectaLe = True
                                GoTo Hopexithp
                            Else
                                MsgBox("¡Existe un Problema con el servidor de Base de Datos MySql Server!", MsgBoxStyle.Critical, "Error al tratar de Crear las Bases de Datos")
                                End
                            End If
                        End If
                    ElseIf resu = 1 Or resu = 4 Then
                        MsgBox("¡Existe un Problema con el servidor de Base de Datos MySql Server!", MsgBoxStyle.Critical, "Error al tratar de Crear las Bases de Datos")
                        End
                    ElseIf resu = 2 Or resu = 3 Then
                        ' CorregirKeysMain both finds a working root password and resets it to
                        ' Password_Global, so later root logins with Password_Global can succeed.
                        Dim Vatres As Boolean = CorregirKeysMain(Cserver)
                        If Vatres Then
                            'create base de datos
                            If CrearDBase(DBGlobal, 1) Then
                                ConectaLe = True
                                GoTo Hopexithp
                            Else
                                MsgBox("¡Existe un Problema con el servidor de Base de Datos MySql Server!", MsgBoxStyle.Critical, "Error al tratar de Crear las Bases de Datos")
                                End
                            End If
                        Else
                            MsgBox("¡Existe un Problema con el servidor de Base de Datos MySql Server!", MsgBoxStyle.Critical, "Error al tratar de Crear las Bases de Datos")
                            End
                        End If
                    End If
                Case 1042
                    MessageBox.Show("No se encuentra el Motor de Base de Datos de MySql" & vbNewLine & "¡No se ha detectado el Servicio en el servidor: (" & Cserver & ")!", "Error E00: No se encuentra el Servicio de MySql", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Errores_locales(ex.Number, ex.Message, "(" & Cserver & "-" & Cuser & "-" & CDataBase & ")")
                    End
                Case 1044
                    MessageBox.Show("¡No se puede ejecutar la conexión a la Base de Datos Especificada!", "Error E03: Acceso a Datos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Errores_locales(ex.Number, ex.Message, "(" & Cserver & "-" & Cuser & "-" & CDataBase & ")")
                    End
                ' 1049 does not end the application here. It is shown and logged, and ConectaLe
                ' returns False; unlike TestConecctions, the database is not created.
                Case 1049
                    MessageBox.Show("No se puede conectar a la Base de Datos", "Error E00: No se encuentra el Servicio de MySql", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Errores_locales(ex.Number, ex.Message, "(" & Cserver & "-" & Cuser & "-" & CDataBase & ")")
                Case Else
                    MessageBox.Show("Error de Conexión a la Base de Datos: " & vbNewLine & ex.Message & " (" & ex.Number & ")")
                    CN_Close(CoN)
                    End
            End Select
            ConectaLe = False
        End Try
' Target of the GoTo after a successful CrearDBase, which skips ConectaLe = False so the earlier
' True stands.
Hopexithp:
    End Function

    ''' <summary>
    ''' Returns True without changes when Password_Global already opens root on Cserver. Otherwise
    ''' it tries three fixed fallbacks in order, and nkey keeps the first that worked. ChangueKey
    ''' then uses that key to set root's password to Password_Global, and its result is returned. If
    ''' no fallback opens, False is returned and nothing is changed.
    ''' </summary>
    Private Function CorregirKeysMain(ByVal Cserver As String) As Boolean
        Dim nkey As String
        Dim Vatres As Boolean = False
        'Clave Universal
        If CheckKeyPassConexMyslq(Cserver, "root", Password_Global) Then
            Vatres = True
        End If
        nkey = "1232"
        If Vatres Then
            Return True
        End If
        'Clave Universal Version 2      1232
        If CheckKeyPassConexMyslq(Cserver, "root", nkey) Then
            Vatres = True
        End If
        'Clave Universal Version 2.3    123
        If Not Vatres Then
            nkey = "123"
            If CheckKeyPassConexMyslq(Cserver, "root", nkey) Then
                Vatres = True
            End If
        End If
        'Clave Universal Version 2.4    1234
        If Not Vatres Then
            nkey = "1234"
            If CheckKeyPassConexMyslq(Cserver, "root", nkey) Then
                Vatres = True
            End If
        End If
        If Vatres Then
            Vatres = ChangueKey(nkey)
        End If
        Return Vatres
    End Function
    ''' <summary>
    ''' Logs in to Ser_localHost as root with the old password, independent of the server
    ''' CorregirKeysMain was given, then runs ALTER USER and FLUSH PRIVILEGES. With no declared
    ''' return type it returns a boxed Boolean. Any exception, including a refused login or a
    ''' failing statement, gives False.
    ''' </summary>
    Private Function ChangueKey(nkeyolder As String)
        Dim sb = New MySqlConnectionStringBuilder() With {
            .Server = Ser_localHost,
            .UserID = "root",
            .Password = nkeyolder,
            .ConnectionTimeout = TimeOutMainSql
        }
        Dim finalyrest As Boolean = False

        ' Construye la consulta SQL para cambiar la clave de usuario
        Dim vltb As String = "ALTER USER 'root'@'" & MySqlHelper.EscapeString(Ser_localHost) & "' IDENTIFIED BY '" & Password_Global & "';"

        Try
            Using cn As MySqlConnection = New MySqlConnection(sb.ToString())
                cn.Open()
                ' Crea un comando para ejecutar la consulta SQL
                Dim cmd As MySqlCommand = New MySqlCommand(vltb, cn)
                ' Ejecuta la consulta para cambiar la clave de usuario
                cmd.ExecuteNonQuery()
                ' Runs on the same open connection after ALTER USER. If ALTER USER throws, this is
                ' never reached and the method returns False.
                cmd = New MySqlCommand("FLUSH PRIVILEGES;", cn)
                cmd.ExecuteNonQuery()
                cn.Close()
                ' Set only after both statements succeed.
                finalyrest = True
            End Using
            Return finalyrest
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Branch counterpart of ConectaLe, working on CoNsus with the shorter remote timeout. An
    ''' already open CoNsus is reused without checking the arguments. Every MySqlException is shown,
    ''' CoNsus is closed and False is returned; nothing ends the application or retries. Other
    ''' exception types are not caught here.
    ''' </summary>
    Friend Function ConectaLe3(ByVal cServer As String, ByVal cuser As String,
                               ByVal cpassword As String, ByVal cDataBase As String) As Boolean
        If CoNsus.State = ConnectionState.Open Then
            ConectaLe3 = True
            Exit Function
        End If
        Dim sb = New MySqlConnectionStringBuilder() With {
            .Server = cServer,
            .Database = cDataBase,
            .UserID = cuser,
            .Password = cpassword,
            .ConnectionTimeout = TimeOutMainSqlRemote
        }
        CoNsus = New MySqlConnection(sb.ToString())
        Try
            CoNsus.Open()
            ConectaLe3 = True
        Catch ex As MySqlException
            Select Case ex.Number
                Case 0
                    CN_Close(CoNsus)
                    MessageBox.Show("Imposible conectar con Sucursal", "Error E01: Conectando con Servidor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case 1045
                    CN_Close(CoNsus)
                    MessageBox.Show("Permiso en (SUCURSAL) denegado para esta Operación", "Error E02: Conectando con Servidor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case 1044
                    CN_Close(CoNsus)
                    MessageBox.Show("No hay Acceso a la Base de Datos Especificada en Sucursal", "Error E03: Conectando con Servidor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case 1049
                    CN_Close(CoNsus)
                    MessageBox.Show("Imposible conectar con Sucursal", "Error E01: Conectando con Servidor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case Else
                    CN_Close(CoNsus)
                    MessageBox.Show("Error de Conexión a Sucursal: " & vbNewLine & ex.Message & " (" & ex.Number, "Error E04: Relacionado con Servidor de Datos")
            End Select
            ConectaLe3 = False
        End Try

    End Function

#Region "checkkey"
    ''' <summary>
    ''' Opens a connection with no database selected and maps the outcome to a code: 0 opened, 1 for
    ''' 1049, 2 for 1045, 3 for error 0, and 4 for other MySQL errors. The outer Catch turns any
    ''' other exception into 4, and Using disposes the connection in every case.
    ''' </summary>
    Friend Function ConectarMySqlWithRoot(ByVal cServer As String, ByVal cuser As String,
                                ByVal cpassword As String) As Short
        Dim SB = New MySqlConnectionStringBuilder() With {
            .Server = cServer,
            .UserID = cuser,
            .Password = cpassword,
            .ConnectionTimeout = TimeOutMainSql
        }
        Dim nesta As Short = 0

        Try
            Using cn As MySqlConnection = New MySqlConnection(SB.ToString())
                Try
                    cn.Open()
                    nesta = 0
                Catch ex As MySqlException
                    Select Case ex.Number
                        Case 0
                            nesta = 3
                        Case 1049
                            nesta = 1
                        Case 1045
                            nesta = 2
                        Case Else
                            nesta = 4
                    End Select
                End Try
            End Using
            ConectarMySqlWithRoot = nesta
        Catch ex As Exception
            ConectarMySqlWithRoot = 4
        End Try


    End Function
    ''' <summary>
    ''' Returns True when the credentials open a connection with no database and False on any
    ''' MySqlException. It stores the test connection in the shared CoN and leaves it closed and
    ''' disposed. ConectaLe then builds a new one because that State is not Open.
    ''' </summary>
    Friend Function CheckKeyPassConexMyslq(ByVal cServer As String, ByVal cuser As String,
                              ByVal cpassword As String) As Boolean
        Dim sb = New MySqlConnectionStringBuilder() With {
            .Server = cServer,
            .UserID = cuser,
            .Password = cpassword,
            .ConnectionTimeout = TimeOutMainSql
        }
        CoN = New MySqlConnection(sb.ToString())
        Dim valbla As Boolean = False

        Try
            If CoN.State = ConnectionState.Open Then CN_Close(CoN)
            CoN.Open()
            valbla = True
            CN_Close(CoN)
            Return valbla
        Catch ex As MySqlException
            CN_Close(CoN)
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Closes, then disposes. If Close throws, the connection is still disposed and the error is
    ''' shown in a message box instead of being rethrown, so callers carry on.
    ''' </summary>
    Friend Sub CN_Close(ByVal cnn As MySqlConnection)
        Try
            cnn.Close()
            cnn.Dispose()
        Catch ex As Exception
            cnn.Dispose()
            MsgBox("Error " & ex.Message, MsgBoxStyle.Critical, "Error al cerrar")
        End Try
    End Sub
    ''' <summary>
    ''' True when the credentials open a connection with Cdatabase selected. Any MySqlException
    ''' gives False, so a missing database and a refused login look the same. TestConecctions and
    ''' ConectaLe call it only after root has opened, where False points to a missing database. It
    ''' also replaces the shared CoN.
    ''' </summary>
    Private Function VerificarSiExisteLaBasedeDatos(ByVal cServer As String, ByVal cuser As String,
    ByVal cpassword As String, Cdatabase As String) As Boolean
        Dim SB = New MySqlConnectionStringBuilder() With {
                .Server = cServer,
                .Database = Cdatabase,
                .UserID = cuser,
                .Password = cpassword,
                .ConnectionTimeout = TimeOutMainSql
            }
        CoN = New MySqlConnection(SB.ToString())
        Try
            If CoN.State = ConnectionState.Open Then CN_Close(CoN)
            CoN.Open()
            CN_Close(CoN)
            Return True
        Catch ex As MySqlException
            CoN.Dispose()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when the server refuses the named database with 1049 (unknown database) or
    ''' 1044 (access denied to it). A successful open returns False, as do all other errors.
    ''' Example: reachable server, missing database gives 1049, so True. It replaces the shared
    ''' CoNsus and leaves it closed.
    ''' </summary>
    Friend Function CPruebaBase(ByVal cServer As String, ByVal cuser As String,
                           ByVal cpassword As String, ByVal cDataBase As String) As Boolean
        Dim SB = New MySqlConnectionStringBuilder() With {
                .Server = cServer,
                .Database = cDataBase,
                .UserID = cuser,
                .Password = cpassword,
                .ConnectionTimeout = TimeOutMainSql
            }
        CoNsus = New MySqlConnection(SB.ToString())

        Try
            If CoNsus.State = ConnectionState.Open Then CN_Close(CoNsus)
            CoNsus.Open()
            CN_Close(CoNsus)
            Return False
        Catch ex As MySqlException
            CN_Close(CoNsus)
            ' The connector hands the server's refusal at login on inside an error of number 0.
            If TypeOf ex.InnerException Is MySqlException Then ex = ex.InnerException
            If ex.Number = 1049 Then
                Return True
            ElseIf ex.Number = 1044 Then
                Return True
            Else
                Return False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Drops DBGlobal and, only if that succeeded, creates it again, both through
    ''' CrearConFullPrivileges with mode 0. preestado counts successful steps and any count above
    ''' zero returns True. A successful drop with a failed create gives 1, still True; a failed drop
    ''' gives 0 and False, and no create is attempted.
    ''' </summary>
    Friend Function Borrate() As Boolean
        Dim preestado As Integer = 0

        If CrearConFullPrivileges("drop database " & DBGlobal, 0) Then
            preestado += 1
            If CrearConFullPrivileges("create database " & DBGlobal, 0) Then
                preestado += 1
            End If
        End If


        If preestado > 0 Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Counts columns named ncampo in ntabla with SHOW COLUMNS filtered on Field, so a present
    ''' column gives 1 and an absent one gives 0. It also returns 0 when ConectaLe fails or the
    ''' query throws. ntabla is placed in the SQL text while the field name is a parameter. CoN is
    ''' closed afterwards, so the next ConectaLe opens a fresh connection.
    ''' </summary>
    Private Function CheckNcampo(ByVal ncampo As String, ByVal ntabla As String) As Integer
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Return 0
        ' A new DataTable on each call keeps rows from earlier queries out of the count.
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "SHOW COLUMNS FROM " & ntabla & _
        " WHERE Field=@campo;"
        ' Clearing first stops @campo values from piling up on the shared MyCommand across calls.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@campo", ncampo)
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            Dim conta As Integer = MyData.Rows.Count
            CN_Close(CoN)
            Return conta
        Catch ex As Exception
            CN_Close(CoN)
            Return 0
        End Try
    End Function
#End Region
#End Region

    'CRON JOB SERVICER ATENCION!!
    Private WithEvents ProcesoSegundoPlano As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Module-level fields: Varx1, Varx2 and RespaldoA start as Nothing and MakeNubeNow as False,
    ''' and each keeps its value across calls for the life of the process.
    ''' </summary>
    Dim Varx1 As String
    Dim Varx2 As String
    Dim RespaldoA As String
    Dim MakeNubeNow As Boolean = False

End Module
