Partial Friend Class Stock
    ''' <summary>
    ''' The product's stock in the main store and the ten deposits together; an unknown code, or
    ''' one that can't be read, gives 0.
    ''' </summary>
    Friend Function Get_ExistenceTotal(ByVal ncode As String) As Double
        Dim r As Object = Leer("select pexiste+pdeposito1+pdeposito2+pdeposito3+pdeposito4+pdeposito5+pdeposito6+pdeposito7+pdeposito8+pdeposito9+pdeposito10 from productos where pcode=@code", ncode)
        If r Is Nothing OrElse IsDBNull(r) Then Return 0
        Return CDbl(r)
    End Function
End Class
