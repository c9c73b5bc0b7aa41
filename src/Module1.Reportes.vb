Imports MySql.Data.MySqlClient

Partial Module Module1
    ''' <summary>
    ''' Reads the first row of ntabla whose ncampo equals nvalor on the database ndb of a filial or
    ''' branch server, and returns the fields of ncampos in their order, joined by "|". No row, or
    ''' a server that can't be reached, returns "".
    ''' </summary>
    Friend Function ObtenerDatos_en_SUC(ByVal nservidor As String, ByVal nusuario As String, ByVal nclave As String, ByVal ndb As String,
                                        ByVal ntabla As String, ByVal ncampos As String, ByVal ncampo As String, ByVal nvalor As String) As String
        Dim sb As New MySqlConnectionStringBuilder With {.Server = nservidor, .Database = ndb, .UserID = nusuario, .Password = nclave, .ConnectionTimeout = TimeOutMainSql}
        Try
            Using cn As New MySqlConnection(sb.ToString), cmd As New MySqlCommand("select " & ncampos & " from " & ntabla & " where " & ncampo & "=@valor limit 1", cn)
                cmd.Parameters.AddWithValue("@valor", If(nvalor, ""))
                cn.Open()
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    If Not rd.Read() Then Return ""
                    Dim dev(rd.FieldCount - 1) As String
                    For i = 0 To rd.FieldCount - 1
                        dev(i) = rd(i).ToString
                    Next
                    Return Join(dev, "|")
                End Using
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Module
