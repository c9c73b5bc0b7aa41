Imports MySql.Data.MySqlClient

Partial Module ModMain
    ' Version printed at the foot of the sellers' reports.
    Friend Const NumVersion As String = localVert

    ''' <summary>
    ''' Creates, or rewrites when its number already stands, the header of an inventory adjustment
    ''' (an auto-consumption) in trajustes: its number, date, reason and details, who made it, the
    ''' units and cost it moved, and the station and user. True when the row is written.
    ''' </summary>
    Friend Function Inst_CrearEditarAjusteAuto(ByVal nref As Integer, ByVal nfecha As String, ByVal nmotivo As String, ByVal nextras As String,
                                              ByVal nresponsable As String, ByVal nfirma As String, ByVal nfiscal As String, ByVal ntipo As String,
                                              ByVal ndpto As String, ByVal ncant As Double, ByVal ncuantos As Double, ByVal ncosto As Double,
                                              ByVal ntotal As Double, ByVal nestado As String, ByVal nequipo As String, ByVal nusuario As String,
                                              ByVal nvacio As String, ByVal nst As Integer) As Boolean
        Try
            ' Any exception from opening the connection, the delete or the insert lands in the
            ' Catch below. The Using blocks dispose the command and the connection on every exit,
            ' including the early Return.
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                ' An existing number is rewritten by deleting its row first and then inserting it
                ' again. The delete's row count is ignored, so a new number and a rewrite follow
                ' the same path.
                Using cmd As New MySqlCommand("DELETE FROM trajustes WHERE trasref=@ref", cn)
                    cmd.Parameters.AddWithValue("@ref", nref)
                    cmd.ExecuteNonQuery()
                    ' Only the command text is replaced. @ref stays in the Parameters collection
                    ' from the delete, so the insert reuses it, and only the other 17 placeholders
                    ' are added below.
                    cmd.CommandText = "INSERT INTO trajustes(trasref,tras_fecha,trmotivo,trextras,trresponsable,trfirma,trfiscal,trtipo,trdpto,trcant,trcuantos,trcosto,trtotal,trestado,trequipo,trusuario,trvacio,trst) " &
                        "VALUES(@ref,@fecha,@motivo,@extras,@resp,@firma,@fiscal,@tipo,@dpto,@cant,@cuantos,@costo,@total,@estado,@equipo,@usuario,@vacio,@st)"
                    ' The date is bound after passing through FechaFormatedYMD, while every other
                    ' argument is bound as given.
                    cmd.Parameters.AddWithValue("@fecha", FechaFormatedYMD(nfecha))
                    cmd.Parameters.AddWithValue("@motivo", nmotivo)
                    cmd.Parameters.AddWithValue("@extras", nextras)
                    cmd.Parameters.AddWithValue("@resp", nresponsable)
                    cmd.Parameters.AddWithValue("@firma", nfirma)
                    cmd.Parameters.AddWithValue("@fiscal", nfiscal)
                    cmd.Parameters.AddWithValue("@tipo", ntipo)
                    cmd.Parameters.AddWithValue("@dpto", ndpto)
                    cmd.Parameters.AddWithValue("@cant", ncant)
                    cmd.Parameters.AddWithValue("@cuantos", ncuantos)
                    cmd.Parameters.AddWithValue("@costo", ncosto)
                    cmd.Parameters.AddWithValue("@total", ntotal)
                    cmd.Parameters.AddWithValue("@estado", nestado)
                    cmd.Parameters.AddWithValue("@equipo", nequipo)
                    cmd.Parameters.AddWithValue("@usuario", nusuario)
                    cmd.Parameters.AddWithValue("@vacio", nvacio)
                    cmd.Parameters.AddWithValue("@st", nst)
                    ' The result depends only on the insert, so True means its row was written.
                    Return cmd.ExecuteNonQuery() > 0
                End Using
            End Using
        Catch ex As Exception
            ' The failure is logged with the adjustment number before False is returned.
            Errores_locales("SQL", ex.Message, "Creando ajuste " & nref)
            Return False
        End Try
    End Function
End Module
