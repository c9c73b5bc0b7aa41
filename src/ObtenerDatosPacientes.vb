Imports MySql.Data.MySqlClient

Partial Module ModMain
    ''' <summary>
    ''' A patient as "|"-separated fields: 0 cid, 1 name, 2 cédula, 6 history number (3 to 5 are
    ''' left empty). Op True finds by cédula with dashes and dots ignored, False by cid. An empty
    ''' text means no patient or no connection.
    ''' </summary>
    Friend Function ObtenerDatosPacientes(ByVal Bfind As String, ByVal Op As Boolean) As String
        If Bfind = "" Then Return ""
        Dim Donde As String = " where cid=@bfind"
        If Op Then
            Donde = " where replace(replace(crif,'-',''),'.','')=@bfind"
            Bfind = Replace(Replace(Trim(Bfind), "-", ""), ".", "")
        End If
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand("select cid, crif, cnombre, chistoria from pacientes" & Donde, cn)
                    cmd.Parameters.AddWithValue("@bfind", Bfind)
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        If Not rd.Read() Then Return ""
                        Return rd("cid").ToString & "|" & rd("cnombre").ToString.ToUpper & "|" & rd("crif").ToString.ToUpper & "||||" & rd("chistoria").ToString.ToUpper
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Module
