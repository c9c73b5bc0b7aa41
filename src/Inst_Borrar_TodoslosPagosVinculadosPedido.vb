Imports MySql.Data.MySqlClient

Partial Module ModMain

    ''' <summary>
    ''' Deletes every payment line (ispagos) recorded against one order or document number of one
    ''' document kind. Returns False when the statement fails.
    ''' </summary>
    Friend Function Inst_Borrar_TodoslosPagosVinculadosPedido(ByVal idPedido As Integer, ByVal tipoDoc As Byte) As Boolean
        Try
            Using con As MySqlConnection = NuevaConexionDB()
                con.Open()
                Using cmd As New MySqlCommand("delete from ispagos where sidped=@pedido and stipodoc=@tipo", con)
                    cmd.Parameters.AddWithValue("@pedido", idPedido)
                    cmd.Parameters.AddWithValue("@tipo", tipoDoc)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return True
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Borrando pagos del pedido " & idPedido)
            Return False
        End Try
    End Function

End Module
