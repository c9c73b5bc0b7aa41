Imports MySql.Data.MySqlClient

Partial Module ModMain

    ''' <summary>
    ''' Looks a supplier up by its id (Op 1) or by its RIF, dashes and dots ignored (any other Op),
    ''' and returns "id|name|RIF|address|phone|mail|balance|balance in Monex1|balance in Monex2",
    ''' or "" when there is no such supplier.
    ''' </summary>
    Friend Function ObtenerDatosdeProveedores(ByVal Bfind As String, ByVal Op As Short) As String
        Dim donde As String = "replace(replace(srif,'-',''),'.','')=@bfind"
        If Op = 1 Then donde = "sproid=@bfind"
        Try
            Using con As MySqlConnection = NuevaConexionDB()
                con.Open()
                Using cmd As New MySqlCommand("select sproid,snombre,srif,sdireccion,stelefono,scorreo,ssaldoa,ssaldob,ssaldoc from proveedores where " & donde, con)
                    If Op = 1 Then
                        cmd.Parameters.AddWithValue("@bfind", CInt(Val(Bfind)))
                    Else
                        cmd.Parameters.AddWithValue("@bfind", Replace(Replace(Bfind, "-", ""), ".", ""))
                    End If
                    Using dr As MySqlDataReader = cmd.ExecuteReader()
                        If Not dr.Read() Then Return ""
                        Dim campos(8) As String
                        For i As Integer = 0 To 8
                            campos(i) = If(dr.IsDBNull(i), "", dr(i).ToString)
                        Next
                        Return Join(campos, "|")
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Buscando proveedor " & Bfind)
            Return ""
        End Try
    End Function

End Module
