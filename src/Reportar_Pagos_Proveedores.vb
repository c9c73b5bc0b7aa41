Imports MySql.Data.MySqlClient

Partial Module ModMain

    ''' <summary>
    ''' Records one payment to (or refund from) a supplier in pagosproveedores and returns its
    ''' number, which the postings of its payment lines carry; 0 when it could not be stored.
    ''' Documentos lists the documents paid as "code***kind***paid~", Ambito says whether there is
    ''' one or several.
    ''' </summary>
    Friend Function Reportar_Pagos_Proveedores(ByVal IdProveedor As String, ByVal Fecha As String, ByVal Concepto As String, ByVal Monto As Double,
                                               ByVal NroDoc As String, ByVal FechaDoc As String, ByVal Estado As String, ByVal Documentos As String,
                                               ByVal Ambito As String) As Integer
        Try
            Using con As MySqlConnection = NuevaConexionDB()
                con.Open()
                Using cmd As New MySqlCommand("INSERT INTO pagosproveedores(ppidprov,ppfecha,ppconcepto,ppmonto,ppdoc,ppfechadoc,ppestado,ppdocumentos,ppambito) " &
                                              "VALUES(@prov,@fecha,@concepto,@monto,@doc,@fechadoc,@estado,@documentos,@ambito); select last_insert_id();", con)
                    cmd.Parameters.AddWithValue("@prov", CInt(Val(IdProveedor)))
                    cmd.Parameters.AddWithValue("@fecha", FechaFormatedYMD(Fecha))
                    cmd.Parameters.AddWithValue("@concepto", Left(Concepto, 100))
                    cmd.Parameters.AddWithValue("@monto", Monto)
                    cmd.Parameters.AddWithValue("@doc", Left(NroDoc, 20))
                    cmd.Parameters.AddWithValue("@fechadoc", FechaFormatedYMD(FechaDoc))
                    cmd.Parameters.AddWithValue("@estado", Left(Estado, 20))
                    cmd.Parameters.AddWithValue("@documentos", Documentos)
                    cmd.Parameters.AddWithValue("@ambito", Left(Ambito, 30))
                    Return CInt(cmd.ExecuteScalar())
                End Using
            End Using
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Registrando pago a proveedor " & IdProveedor)
            Return 0
        End Try
    End Function

End Module
