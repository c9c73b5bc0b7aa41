Imports MySql.Data.MySqlClient

Partial Module Module1
    Friend Function NuevaConexionDB() As MySqlConnection
        Dim sb As New MySqlConnectionStringBuilder With {.Server = Ser_localHost, .Database = DBGlobal, .UserID = UserD3xDRoot, .Password = PassD3xDRoot, .ConnectionTimeout = TimeOutMainSql}
        Return New MySqlConnection(sb.ToString)
    End Function

    ''' <summary>
    ''' Runs one statement on its own connection (CoN is left alone). A failure returns False; with
    ''' Nmodo 0 it is also written to the error log, with 1 (schema steps that may already be done)
    ''' it is not. Nvalores, in order, are the statement's parameters @p0, @p1... (Nothing as an
    ''' empty text).
    ''' </summary>
    Friend Function CrearVarios(ByVal Nsql As String, ByVal Nmodo As Int16, ParamArray Nvalores() As Object) As Boolean
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand(Nsql, cn)
                    cmd.CommandTimeout = TimeOutMainSql
                    For i As Integer = 0 To Nvalores.Length - 1
                        cmd.Parameters.AddWithValue("@p" & i, If(Nvalores(i), ""))
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return True
        Catch ex As Exception
            If Nmodo = 0 Then Errores_locales("SQL", ex.Message, Left(Nsql, 200))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs a server statement (create or drop a database, users) as the server's root user, with
    ''' no database selected.
    ''' </summary>
    Friend Function CrearConFullPrivileges(ByVal Nsql As String, ByVal Nmodo As Int16) As Boolean
        Dim sb As New MySqlConnectionStringBuilder With {.Server = Ser_localHost, .UserID = "root", .Password = Password_Global, .ConnectionTimeout = TimeOutMainSql}
        Try
            Using cn As New MySqlConnection(sb.ToString)
                cn.Open()
                Using cmd As New MySqlCommand(Nsql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return True
        Catch ex As Exception
            If Nmodo = 0 Then Errores_locales("SQL", ex.Message, Left(Nsql, 200))
            Return False
        End Try
    End Function

    ' The program's database user gets every right on its database.
    Friend Sub CrearlosUsuariosDB()
        Dim usuario As String = "'" & MySqlHelper.EscapeString(UserD3xDRoot) & "'@'%'"
        CrearConFullPrivileges("CREATE USER IF NOT EXISTS " & usuario & " IDENTIFIED BY '" & MySqlHelper.EscapeString(PassD3xDRoot) & "'", 1)
        CrearConFullPrivileges("GRANT ALL PRIVILEGES ON `" & Replace(DBGlobal, "`", "") & "`.* TO " & usuario, 1)
        CrearConFullPrivileges("FLUSH PRIVILEGES", 1)
    End Sub

    Friend Function CrearDBase(ByVal Ndb As String, ByVal Nmodo As Int16) As Boolean
        If Not CrearConFullPrivileges("CREATE DATABASE IF NOT EXISTS `" & Replace(Ndb, "`", "") & "`", Nmodo) Then Return False
        CrearlosUsuariosDB()
        ValidateTablas()
        Return True
    End Function

    Friend Function Dkill_dBase(ByVal Ndb As String) As Boolean
        Return CrearConFullPrivileges("DROP DATABASE `" & Replace(Ndb, "`", "") & "`", 0)
    End Function

    ''' <summary>
    ''' The statements of the schema files shipped beside the program (schema\*.sql, in name order),
    ''' split at each ";" that ends a line.
    ''' </summary>
    Private Function SentenciasDelEsquema() As List(Of String)
        Dim lista As New List(Of String)
        Dim carpeta As String = RutaLocal.ToString & "schema"
        If Not My.Computer.FileSystem.DirectoryExists(carpeta) Then Return lista
        Dim archivos As New List(Of String)(IO.Directory.GetFiles(carpeta, "*.sql"))
        archivos.Sort()
        For Each archivo As String In archivos
            Dim actual As New System.Text.StringBuilder
            For Each linea As String In IO.File.ReadAllLines(archivo)
                If linea.Trim.StartsWith("--") Then Continue For
                actual.AppendLine(linea)
                If linea.TrimEnd.EndsWith(";") Then
                    lista.Add(actual.ToString.Trim)
                    actual.Length = 0
                End If
            Next
        Next
        Return lista
    End Function

    ''' <summary>
    ''' Creates table Ntabla, and adds its missing columns, from the shipped schema. Returns how many
    ''' of its statements ran.
    ''' </summary>
    Friend Function MakeTableDataBaseAll(ByVal Ntabla As String) As Integer
        Dim hechas As Integer = 0
        For Each sentencia As String In SentenciasDelEsquema()
            Dim cabeza As String = Text.RegularExpressions.Regex.Replace(sentencia.ToLower, "\s+", " ")
            If cabeza.StartsWith("create table if not exists " & Ntabla.ToLower & " ") Or cabeza.StartsWith("create table if not exists " & Ntabla.ToLower & "(") Or
               cabeza.StartsWith("alter table " & Ntabla.ToLower & " ") Then
                If CrearVarios(sentencia, 1) Then hechas += 1
            End If
        Next
        Return hechas
    End Function

    ' Creates every missing table and column of the shipped schema.
    Friend Function ValidateTablas() As Integer
        Dim hechas As Integer = 0
        For Each sentencia As String In SentenciasDelEsquema()
            If CrearVarios(sentencia, 1) Then hechas += 1
        Next
        Return hechas
    End Function
End Module
