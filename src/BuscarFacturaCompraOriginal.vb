Imports MySql.Data.MySqlClient

Partial Module ModMain

    ''' <summary>
    ''' Looks up the purchase or expense document that a credit note affects (its number and
    ''' supplier): 1 when it is registered in lista_compras or lista_gastos, 0 when it is not, -1 when
    ''' the database cannot be read.
    ''' </summary>
    Friend Function BuscarFacturaCompraOriginal(ByVal nfacturaafectada As String, ByVal nidprov As Integer, ByVal ntotalnota As Double, ByVal nnota As String) As Short
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand("select (select count(*) from lista_compras where buy_numerof=@fac and buy_idprov=@prov)+(select count(*) from lista_gastos where gnumerof=@fac and gidprov=@prov)", cn)
                    cmd.Parameters.AddWithValue("@fac", nfacturaafectada)
                    cmd.Parameters.AddWithValue("@prov", nidprov)
                    If CInt(cmd.ExecuteScalar()) > 0 Then Return 1
                    Return 0
                End Using
            End Using
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "BuscarFacturaCompraOriginal")
            Return -1
        End Try
    End Function

End Module
