Imports MySql.Data.MySqlClient

Partial Module ModMain
    ''' <summary>
    ''' Departments (line kind 0), sub-departments (1) and the other line kinds of the mlinea table.
    ''' DevolverDepartayMarcaSTR gives the name of a code and DevolverDepartayMarcaINT the code of a
    ''' name; what is not there gives "" and 0.
    ''' </summary>
    Private Function LineaConsultar(ByVal Sentencia As String, ByVal TipoLinea As Integer, ByVal Valor As Object) As Object
        Try
            Using con As MySqlConnection = NuevaConexionDB()
                con.Open()
                Dim micommand As New MySqlCommand(Sentencia, con)
                micommand.Parameters.AddWithValue("@valor", Valor)
                micommand.Parameters.AddWithValue("@tipo", TipoLinea)
                Return micommand.ExecuteScalar()
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Friend Function DevolverDepartayMarcaSTR(ByVal TipoLinea As Integer, ByVal Codigo As Integer) As String
        Dim nombre As Object = LineaConsultar("select llinea from mlinea where lcodigo=@valor and ltipolinea=@tipo", TipoLinea, Codigo)
        If nombre Is Nothing OrElse IsDBNull(nombre) Then Return ""
        Return nombre.ToString
    End Function

    Friend Function DevolverDepartayMarcaINT(ByVal TipoLinea As Integer, ByVal Nombre As String) As Integer
        Dim codigo As Object = LineaConsultar("select lcodigo from mlinea where llinea=@valor and ltipolinea=@tipo", TipoLinea, Nombre)
        If codigo Is Nothing OrElse IsDBNull(codigo) Then Return 0
        Return CInt(codigo)
    End Function
End Module
