Imports MySql.Data.MySqlClient

''' <summary>
''' Stock of the products (productos: pexiste and pdeposito1 to pdeposito10) and of their lots
''' (Lotes: lexiste and lexiste1 to lexiste10). Quantities come in the purchased presentation and
''' are stored in units: each is multiplied by the units per presentation (nderiva).
''' </summary>
Partial Friend Class Stock

    ''' <summary>
    ''' Only ncode, nderiva and the eleven place quantities reach MoverProducto, in the order main
    ''' store then deposits 1 to 10. Example: nd2 3 with nderiva 12 adds 36 units to pdeposito2.
    ''' </summary>
    Friend Function Set_AddIrrelevantProductos(ByVal ncode As String, ByVal ncantidad As Double, ByVal nderiva As Double, ByVal ncosto As Double,
                                               ByVal nexiste As Double, ByVal nd1 As Double, ByVal nd2 As Double, ByVal nd3 As Double, ByVal nd4 As Double,
                                               ByVal nd5 As Double, ByVal nd6 As Double, ByVal nd7 As Double, ByVal nd8 As Double, ByVal nd9 As Double,
                                               ByVal nd10 As Double, ByVal nconcepto As String, ByVal ndocumento As String) As Boolean
        Return MoverProducto(ncode, 1, nderiva, {nexiste, nd1, nd2, nd3, nd4, nd5, nd6, nd7, nd8, nd9, nd10})
    End Function

    ''' <summary>
    ''' Has the same shape with sign -1, so the example above takes 36 units off pdeposito2. It
    ''' gives False when no product has ncode or the update fails.
    ''' </summary>
    Friend Function Set_RemoveIrrelevantProductos(ByVal ncode As String, ByVal ncantidad As Double, ByVal nderiva As Double, ByVal ncosto As Double,
                                                  ByVal nexiste As Double, ByVal nd1 As Double, ByVal nd2 As Double, ByVal nd3 As Double, ByVal nd4 As Double,
                                                  ByVal nd5 As Double, ByVal nd6 As Double, ByVal nd7 As Double, ByVal nd8 As Double, ByVal nd9 As Double,
                                                  ByVal nd10 As Double, ByVal nconcepto As String, ByVal ndocumento As String) As Boolean
        Return MoverProducto(ncode, -1, nderiva, {nexiste, nd1, nd2, nd3, nd4, nd5, nd6, nd7, nd8, nd9, nd10})
    End Function

    ''' <summary>
    ''' MoverLote creates the lot row when needed and writes nprecio as the lot's price on every
    ''' call.
    ''' </summary>
    Friend Function Set_AddIrrlevantLotes(ByVal ncode As String, ByVal nlote As String, ByVal nvence As String, ByVal nderiva As Double, ByVal nprecio As Double,
                                          ByVal nexiste As Double, ByVal nd1 As Double, ByVal nd2 As Double, ByVal nd3 As Double, ByVal nd4 As Double,
                                          ByVal nd5 As Double, ByVal nd6 As Double, ByVal nd7 As Double, ByVal nd8 As Double, ByVal nd9 As Double,
                                          ByVal nd10 As Double) As Boolean
        Return MoverLote(ncode, nlote, nvence, nprecio, 1, nderiva, {nexiste, nd1, nd2, nd3, nd4, nd5, nd6, nd7, nd8, nd9, nd10})
    End Function

    ''' <summary>
    ''' Removal also creates a missing lot row and overwrites lpprecio with nprecio, just as the
    ''' addition does.
    ''' </summary>
    Friend Function Set_RemoveIrrlevantLotes(ByVal ncode As String, ByVal nlote As String, ByVal nvence As String, ByVal nderiva As Double, ByVal nprecio As Double,
                                             ByVal nexiste As Double, ByVal nd1 As Double, ByVal nd2 As Double, ByVal nd3 As Double, ByVal nd4 As Double,
                                             ByVal nd5 As Double, ByVal nd6 As Double, ByVal nd7 As Double, ByVal nd8 As Double, ByVal nd9 As Double,
                                             ByVal nd10 As Double) As Boolean
        Return MoverLote(ncode, nlote, nvence, nprecio, -1, nderiva, {nexiste, nd1, nd2, nd3, nd4, nd5, nd6, nd7, nd8, nd9, nd10})
    End Function

    ' Adds (signo 1) or takes (signo -1) the quantities of the main store and the ten deposits.
    Private Function MoverProducto(ByVal ncode As String, ByVal signo As Integer, ByVal nderiva As Double, ByVal ncantidades() As Double) As Boolean
        ' Builds "pexiste=pexiste+@q0,pdeposito1=pdeposito1+@q1,…,pdeposito10=pdeposito10+@q10",
        ' so ncantidades(i) feeds @qi. The array therefore needs eleven entries in that order;
        ' with fewer, some @q stays unbound and the command fails.
        Dim campos As String = "pexiste=pexiste+@q0"
        For i As Integer = 1 To 10
            campos &= ",pdeposito" & i & "=pdeposito" & i & "+@q" & i
        Next
        ' A single statement means all eleven columns change together or none do.
        Return Ejecutar("UPDATE productos SET " & campos & " WHERE pcode=@code", ncode, signo, nderiva, ncantidades, Nothing) > 0
    End Function

    ' The lot row (lpcode, lpcombo) is created with zero stock the first time it is moved.
    Private Function MoverLote(ByVal ncode As String, ByVal nlote As String, ByVal nvence As String, ByVal nprecio As Double, ByVal signo As Integer, ByVal nderiva As Double, ByVal ncantidades() As Double) As Boolean
        Dim extra As New Dictionary(Of String, Object) From {{"@lote", nlote}, {"@vence", If(IsDate(nvence), CDate(nvence), CObj(DBNull.Value))}, {"@precio", nprecio}}
        ' The insert binds no quantities (signo 0, empty list) and its result is ignored, so the
        ' update finds the row on additions and removals alike.
        Ejecutar("INSERT INTO lotes(lpcode,lpcombo,lpvence,lpprecio) SELECT @code,@lote,@vence,@precio FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM lotes WHERE lpcode=@code AND lpcombo=@lote)", ncode, 0, 0, {}, extra)
        Dim campos As String = "lexiste=lexiste+@q0"
        For i As Integer = 1 To 10
            campos &= ",lexiste" & i & "=lexiste" & i & "+@q" & i
        Next
        ' Uses the same eleven-slot mapping as MoverProducto over lexiste to lexiste10, and
        ' replaces lpprecio with nprecio every time.
        Return Ejecutar("UPDATE lotes SET " & campos & ",lpprecio=@precio WHERE lpcode=@code AND lpcombo=@lote", ncode, signo, nderiva, ncantidades, extra) > 0
    End Function

    Private Function Ejecutar(ByVal nsql As String, ByVal ncode As String, ByVal signo As Integer, ByVal nderiva As Double, ByVal ncantidades() As Double, ByVal extra As Dictionary(Of String, Object)) As Integer
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand(nsql, cn)
                    cmd.Parameters.AddWithValue("@code", ncode)
                    For i As Integer = 0 To ncantidades.Length - 1
                        cmd.Parameters.AddWithValue("@q" & i, signo * ncantidades(i) * nderiva)
                    Next
                    ' The extra pairs are bound under their own names, and Nothing adds none.
                    If extra IsNot Nothing Then
                        For Each par As KeyValuePair(Of String, Object) In extra
                            cmd.Parameters.AddWithValue(par.Key, par.Value)
                        Next
                    End If
                    Return cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Stock")
            ' Logs the exception and returns 0, the same answer as a statement that matched no
            ' row.
            Return 0
        End Try
    End Function

End Class
