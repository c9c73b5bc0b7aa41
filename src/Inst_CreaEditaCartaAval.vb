Imports MySql.Data.MySqlClient

Partial Module ModMain
    ''' <summary>
    ''' Saves a guarantee letter: the letter AvalAnterior of patient IdAnterior is updated when it
    ''' exists, otherwise a new one is written. Dates are taken as the screens show them.
    ''' </summary>
    Friend Function Inst_CreaEditaCartaAval(ByVal AvalAnterior As String, ByVal IdAnterior As Integer, ByVal Aval As String, ByVal IdPaciente As Integer,
                                            ByVal Emite As String, ByVal Vence As String, ByVal Interviene As String, ByVal Seguro As String) As Boolean
        Dim Sentencia As String = "insert into acartas(aval,aidpaciente,afecha,vfecha,ainterviene,aseguro) values(@aval,@id,@afecha,@vfecha,@inter,@seguro)"
        If ExisteCartaFind(AvalAnterior, IdAnterior) Then
            Sentencia = "update acartas set aval=@aval,aidpaciente=@id,afecha=@afecha,vfecha=@vfecha,ainterviene=@inter,aseguro=@seguro where aval=@avalant and aidpaciente=@idant"
        End If
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand(Sentencia, cn)
                    cmd.Parameters.AddWithValue("@aval", Aval)
                    cmd.Parameters.AddWithValue("@id", IdPaciente)
                    cmd.Parameters.AddWithValue("@afecha", FechaFormatedYMD(Emite))
                    cmd.Parameters.AddWithValue("@vfecha", FechaFormatedYMD(Vence))
                    cmd.Parameters.AddWithValue("@inter", Interviene)
                    cmd.Parameters.AddWithValue("@seguro", Seguro)
                    cmd.Parameters.AddWithValue("@avalant", AvalAnterior)
                    cmd.Parameters.AddWithValue("@idant", IdAnterior)
                    Return cmd.ExecuteNonQuery() > 0
                End Using
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when patient IdPaciente already has the letter Aval.
    ''' </summary>
    Friend Function ExisteCartaFind(ByVal Aval As String, ByVal IdPaciente As Integer) As Boolean
        Try
            Return ContarFilas("select count(*) from acartas where aval=@p0 and aidpaciente=@p1", Aval, IdPaciente) > 0
        Catch ex As Exception
            Return False
        End Try
    End Function
End Module
