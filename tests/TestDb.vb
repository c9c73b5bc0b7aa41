Imports System.IO

' The tests share one database and the program's default form instances, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The test database: D3CLINIC_TEST on this machine's MariaDB, built once per run from
''' src/schema/*.sql, with the program's connection settings pointed at it.
''' </summary>
Public Module TestDb
    Public Const Server As String = "127.0.0.1"
    ' CLINICAS_TEST_DB names another database, so that two test runs can share the server.
    Public ReadOnly Database As String = If(Environment.GetEnvironmentVariable("CLINICAS_TEST_DB"), "D3CLINIC_TEST")
    Public Const User As String = "clinicas"
    Public Const Password As String = "clinicas"
    Private built As Boolean = False

    Public Function ConnectionString(Optional ByVal db As String = Nothing) As String
        If db Is Nothing Then db = Database
        Return "server=" & Server & ";user id=" & User & ";password=" & Password & ";database=" & db & ";Allow User Variables=True"
    End Function

    Public Sub Open()
        If Not built Then
            Using c As New MySqlConnection(ConnectionString(""))
                c.Open()
                Call New MySqlCommand("DROP DATABASE IF EXISTS " & Database & "; CREATE DATABASE " & Database, c).ExecuteNonQuery()
                c.ChangeDatabase(Database)
                For Each f In Directory.GetFiles(SchemaFolder(), "*.sql").OrderBy(Function(x) x, StringComparer.Ordinal)
                    Call New MySqlScript(c, File.ReadAllText(f)).Execute()
                Next
            End Using
            built = True
        End If
        Global.Clinicas.ModMain.Ser_localHost = Server
        Global.Clinicas.ModMain.DBGlobal = Database
        Global.Clinicas.ModMain.UserDordaBexRoot = User
        Global.Clinicas.ModMain.PassDordaBexRoot = Password
    End Sub

    ''' <summary>Runs one statement on the test database and returns the first column of the first row.</summary>
    Public Function Scalar(ByVal sql As String) As Object
        Using c As New MySqlConnection(ConnectionString())
            c.Open()
            Return New MySqlCommand(sql, c).ExecuteScalar()
        End Using
    End Function

    Public Sub Exec(ByVal sql As String)
        Using c As New MySqlConnection(ConnectionString())
            c.Open()
            Call New MySqlCommand(sql, c).ExecuteNonQuery()
        End Using
    End Sub

    Private Function SchemaFolder() As String
        Dim d As New DirectoryInfo(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location))
        While d IsNot Nothing
            Dim s As String = Path.Combine(d.FullName, "src", "schema")
            If Directory.Exists(s) Then Return s
            d = d.Parent
        End While
        Throw New DirectoryNotFoundException("src/schema")
    End Function
End Module
