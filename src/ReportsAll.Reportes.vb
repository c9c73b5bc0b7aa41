Imports MySql.Data.MySqlClient

Partial Public Class ReportsAll
    ''' <summary>
    ''' The name of size bfind, from the sizes table that pairs with the colours' tyccolorvinc.
    ''' An unknown size, or one that can't be read, gives "".
    ''' </summary>
    Private Function DevTallaName(ByVal bfind As Object) As String
        Try
            Using cn As MySqlConnection = NuevaConexionDB(), cmd As New MySqlCommand("Select tatipo from tyctallavinc where taid=@taid", cn)
                cmd.Parameters.AddWithValue("@taid", Val(bfind))
                cn.Open()
                Return If(cmd.ExecuteScalar(), "").ToString
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
