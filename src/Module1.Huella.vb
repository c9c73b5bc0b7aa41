' Writes a byte array into the lhuella column of the usuarios row whose user column matches
' ElUser. Returns True when the update runs, and False when ConectaLe fails or the update raises a
' MySqlException.
Imports MySql.Data
Imports MySql.Data.MySqlClient

Partial Module Module1
    Friend Function EditHuellaUsuario(ElUser As String, AImagen As Byte()) As Boolean
        EditHuellaUsuario = False
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            EditHuellaUsuario = False
            Exit Function
        End If
        Dim Actu As New MySqlCommand
        Actu = CoN.CreateCommand
        Actu.CommandText = "Update usuarios set lhuella=? WHERE user=?"
        Actu.Parameters.AddWithValue("lhuella", AImagen)
        Actu.Parameters.AddWithValue("user", ElUser)
        Try
            Actu.ExecuteNonQuery()
            CN_Close(CoN)
            Return True
        Catch ex As MySqlException
            CN_Close(CoN)
            Return False
        End Try
    End Function

End Module
