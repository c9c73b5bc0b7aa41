Imports MySql.Data.MySqlClient

''' <summary>
''' Stock moved by transfers. A place is "EX" (the main store, pexiste) or "D1" to "D10" (the
''' deposits, pdeposito1 to pdeposito10); lots and sizes take the deposit's number (0 the main
''' store). The checks answer 1 when the stock is there, 0 for an unknown code, 2 for too little
''' stock and 3 when the database can't be read; the moves answer 1 when a row moved, else 0.
''' </summary>
Partial Friend Class Stock

    ''' <summary>
    ''' Maps a place code to its productos column: the number after the first character picks the
    ''' deposit, so "D1" gives pdeposito1 and "D10" gives pdeposito10. "EX", "D0", "D11" and any
    ''' code not starting with "D" fall back to pexiste. The result is pasted into the SQL text, not
    ''' bound as a parameter.
    ''' </summary>
    Private Function ColumnaProducto(ByVal ndep As String) As String
        Dim n As Integer = CInt(Val(Mid(ndep, 2)))
        If ndep.StartsWith("D") And n > 0 And n < 11 Then Return "pdeposito" & n
        Return "pexiste"
    End Function

    ''' <summary>
    ''' Gives the lot stock column for a deposit number: 1 to 10 give lexiste1 to lexiste10, and 0,
    ''' negatives and anything above 10 give lexiste, the main store.
    ''' </summary>
    Private Function ColumnaLote(ByVal ndepo As Integer) As String
        If ndepo > 0 And ndepo < 11 Then Return "lexiste" & ndepo
        Return "lexiste"
    End Function

    ' The first column of the first row, Nothing when there is none, DBNull.Value when it fails.
    Private Function Leer(ByVal nsql As String, ByVal ncode As String, ParamArray nvalores() As Object) As Object
        ' ncode binds @code, with an absent code binding "". The extra values bind @p0, @p1 and so
        ' on in order, so the SQL must name its extra parameters that way.
        Try
            Using cn As MySqlConnection = NuevaConexionDB(), cmd As New MySqlCommand(nsql, cn)
                cmd.Parameters.AddWithValue("@code", If(ncode, ""))
                For i As Integer = 0 To nvalores.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, nvalores(i))
                Next
                cn.Open()
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    If Not rd.Read() Then Return Nothing
                    ' A NULL first column reads as 0, so a NULL stock counts as empty stock and
                    ' not as a failed read.
                    Return If(rd.IsDBNull(0), 0, rd.GetValue(0))
                End Using
            End Using
        Catch ex As Exception
            ' The exception is logged before DBNull.Value is returned, which callers read as
            ' answer 3 or as False.
            Errores_locales("SQL", ex.Message, "Stock")
            Return DBNull.Value
        End Try
    End Function

    ''' <summary>
    ''' Checks one product at one place: no row gives 0, a failed read gives 3, less stock than
    ''' asked gives 2, and anything else gives 1. Example: pdeposito2 holds 5, so asking 8 units at
    ''' "D2" gives 2. Asking 5 gives 1, because the comparison is strict.
    ''' </summary>
    Friend Function Get_ExisteProducts(ByVal ncode As String, ByVal ncantidad As Double, ByVal ndep As String) As Integer
        Dim existe As Object = Leer("select " & ColumnaProducto(ndep) & " from productos where pcode=@code", ncode)
        If existe Is Nothing Then Return 0
        If IsDBNull(existe) Then Return 3
        If CDbl(existe) < ncantidad Then Return 2
        Return 1
    End Function

    ' Each component (combosS: ccode2, cporc1 units a combo) must have its share in the place.
    Friend Function Get_ExisteCombos(ByVal ncode As String, ByVal ncantidad As Double, ByVal ndep As String) As Integer
        ' A code with no combosS rows is answered 0, the same as an unknown code, and a failed
        ' count is answered 3.
        Dim total As Object = Leer("select count(*) from comboss where ccode1=@code", ncode)
        If total Is Nothing OrElse IsDBNull(total) Then Return 3
        If CDbl(total) = 0 Then Return 0
        ' Counts the components that are short at the place: each needs cporc1 × ncantidad units,
        ' and a component missing from productos counts as holding 0. Example: cporc1 2 and
        ' ncantidad 3 need 6 units, so a component holding 5 makes the count 1 and the answer 2.
        Dim faltan As Object = Leer("select count(*) from comboss c left join productos p on p.pcode=c.ccode2 where c.ccode1=@code and ifnull(p." & ColumnaProducto(ndep) & ",0)<c.cporc1*@p0", ncode, ncantidad)
        If faltan Is Nothing OrElse IsDBNull(faltan) Then Return 3
        If CDbl(faltan) > 0 Then Return 2
        Return 1
    End Function

    Friend Function Set_TRasladosEnviadosLocal(ByVal ncode As String, ByVal ncantidad As Double, ByVal ndep As String) As Integer
        Dim col As String = ColumnaProducto(ndep)
        Return If(Ejecutar("UPDATE productos SET " & col & "=" & col & "+@q0, ptrasladoenviado=ptrasladoenviado-@q0 WHERE pcode=@code", ncode, -1, 1, {ncantidad}, Nothing) > 0, 1, 0)
    End Function

    ''' <summary>
    ''' Sign 1 makes the place column and ptrasladorecibido both rise by ncantidad. The answer is 1
    ''' only when the product row was updated.
    ''' </summary>
    Friend Function Set_TRasladosRecibidos(ByVal ncode As String, ByVal ncantidad As Double, ByVal ndep As String) As Integer
        Dim col As String = ColumnaProducto(ndep)
        Return If(Ejecutar("UPDATE productos SET " & col & "=" & col & "+@q0, ptrasladorecibido=ptrasladorecibido+@q0 WHERE pcode=@code", ncode, 1, 1, {ncantidad}, Nothing) > 0, 1, 0)
    End Function

    ''' <summary>
    ''' One UPDATE over the join changes every component of combo ncode: each component's place
    ''' column drops by cporc1 × ncantidad and its ptrasladoenviado rises by the same amount.
    ''' Example: cporc1 3 and sending 2 takes 6 units of that component. The answer 1 means at least
    ''' one component row changed.
    ''' </summary>
    Friend Function Set_TRasladosEnviados_CombosLocal(ByVal ncode As String, ByVal ncantidad As Double, ByVal ndep As String) As Integer
        Dim col As String = "p." & ColumnaProducto(ndep)
        Return If(Ejecutar("UPDATE productos p JOIN comboss c ON p.pcode=c.ccode2 SET " & col & "=" & col & "+c.cporc1*@q0, p.ptrasladoenviado=p.ptrasladoenviado-c.cporc1*@q0 WHERE c.ccode1=@code", ncode, -1, 1, {ncantidad}, Nothing) > 0, 1, 0)
    End Function

    ''' <summary>
    ''' Works like the sending counterpart, but each component's place column and ptrasladorecibido
    ''' both rise by cporc1 × ncantidad.
    ''' </summary>
    Friend Function Set_TRasladosRecibidos_Combos(ByVal ncode As String, ByVal ncantidad As Double, ByVal ndep As String) As Integer
        Dim col As String = "p." & ColumnaProducto(ndep)
        Return If(Ejecutar("UPDATE productos p JOIN comboss c ON p.pcode=c.ccode2 SET " & col & "=" & col & "+c.cporc1*@q0, p.ptrasladorecibido=p.ptrasladorecibido+c.cporc1*@q0 WHERE c.ccode1=@code", ncode, 1, 1, {ncantidad}, Nothing) > 0, 1, 0)
    End Function

    ''' <summary>
    ''' Sign -1 takes ncantidad off the lot's stock at deposit ndepo. Nothing here creates the lot,
    ''' so an unknown code and lot pair gives False.
    ''' </summary>
    Friend Function SET_Remover_lote(ByVal ncode As String, ByVal nlote As String, ByVal ncantidad As Double, ByVal ndepo As Integer) As Boolean
        Dim col As String = ColumnaLote(ndepo)
        Return Ejecutar("UPDATE lotes SET " & col & "=" & col & "+@q0 WHERE lpcode=@code AND lpcombo=@lote", ncode, -1, 1, {ncantidad}, New Dictionary(Of String, Object) From {{"@lote", nlote}}) > 0
    End Function

    ' The lot is created at the place the first time it arrives; ncambiaprecio also sets its price.
    Friend Function SET_Add_lotes(ByVal ncode As String, ByVal nlote As String, ByVal nvence As String, ByVal ncantidad As Double, ByVal ncambiaprecio As Boolean, ByVal nprecio As Double, ByVal ndepo As Integer) As Boolean
        ' A vence text that is not a date stores NULL as the expiry. @precio is bound even when
        ' ncambiaprecio is False, because the insert uses it.
        Dim extra As New Dictionary(Of String, Object) From {{"@lote", nlote}, {"@vence", If(IsDate(nvence), CObj(CDate(nvence)), DBNull.Value)}, {"@precio", nprecio}}
        ' Creates the row only when the lpcode and lpcombo pair is absent. The list is empty, so
        ' no @q is bound, and the result is ignored; success rests on the update below.
        Ejecutar("INSERT INTO lotes(lpcode,lpcombo,lpvence,lpprecio) SELECT @code,@lote,@vence,@precio FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM lotes WHERE lpcode=@code AND lpcombo=@lote)", ncode, 0, 0, {}, extra)
        Dim col As String = ColumnaLote(ndepo)
        ' The stock column of deposit ndepo rises by ncantidad. lpprecio changes only when
        ' ncambiaprecio is set, since a lot's first arrival already took nprecio from the insert.
        Return Ejecutar("UPDATE lotes SET " & col & "=" & col & "+@q0" & If(ncambiaprecio, ",lpprecio=@precio", "") & " WHERE lpcode=@code AND lpcombo=@lote", ncode, 1, 1, {ncantidad}, extra) > 0
    End Function

    ' Sizes and colours (tycolorfull) keep one stock for every place.
    Friend Function SET_Remove_TallaColor(ByVal ncode As String, ByVal ntalla As Integer, ByVal ncolor As Integer, ByVal ncantidad As Double, ByVal ndepo As Integer) As Boolean
        ' tfexiste drops by ncantidad for the size and colour pair, and nothing here creates that
        ' row, so a missing pair gives False.
        Return Ejecutar("UPDATE tycolorfull SET tfexiste=tfexiste+@q0 WHERE tcfcod=@code AND tcftalla=@talla AND tfccolor=@color", ncode, -1, 1, {ncantidad}, New Dictionary(Of String, Object) From {{"@talla", ntalla}, {"@color", ncolor}}) > 0
    End Function

    Friend Function SET_Add_TallaColor(ByVal ncode As String, ByVal ntalla As Integer, ByVal ncolor As Integer, ByVal ncantidad As Double, ByVal nprecio As Double, ByVal ncosto As Double, ByVal ndepo As Integer) As Boolean
        Dim extra As New Dictionary(Of String, Object) From {{"@talla", ntalla}, {"@color", ncolor}}
        ' Creates the pair with zero stock when it is missing, so the update below finds a row
        ' unless this insert failed.
        Ejecutar("INSERT INTO tycolorfull(tcfcod,tcftalla,tfccolor,tfexiste) SELECT @code,@talla,@color,0 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM tycolorfull WHERE tcfcod=@code AND tcftalla=@talla AND tfccolor=@color)", ncode, 0, 0, {}, extra)
        Return Ejecutar("UPDATE tycolorfull SET tfexiste=tfexiste+@q0 WHERE tcfcod=@code AND tcftalla=@talla AND tfccolor=@color", ncode, 1, 1, {ncantidad}, extra) > 0
    End Function

    ' Whether the product has lot nlote ("" any lot).
    Friend Function Get_SearchLote(ByVal ncode As String, ByVal nlote As String) As Boolean
        ' count(*) always returns a row, so False means no matching lot or a failed read, which
        ' Leer reports as DBNull.
        Dim n As Object = Leer("select count(*) from lotes where lpcode=@code and (@p0='' or lpcombo=@p0)", ncode, nlote)
        Return n IsNot Nothing AndAlso Not IsDBNull(n) AndAlso CDbl(n) > 0
    End Function

    ' Whether the product has size ntalla and colour ncolor (0 any).
    Friend Function Get_SearchTallaColor(ByVal ncode As String, ByVal ntalla As Integer, ByVal ncolor As Integer) As Boolean
        ' As in Get_SearchLote, a failed read answers False, the same as not found.
        Dim n As Object = Leer("select count(*) from tycolorfull where tcfcod=@code and (@p0=0 or tcftalla=@p0) and (@p1=0 or tfccolor=@p1)", ncode, ntalla, ncolor)
        Return n IsNot Nothing AndAlso Not IsDBNull(n) AndAlso CDbl(n) > 0
    End Function
End Class
