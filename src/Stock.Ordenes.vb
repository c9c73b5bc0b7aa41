Partial Friend Class Stock
    ''' <summary>
    ''' Stock brought in by a goods reception or a purchase (ntipo 0) or taken out again (ntipo 1):
    ''' the quantities of the main store and the ten deposits, each times the units per
    ''' presentation.
    ''' </summary>
    Friend Function Set_IncluirExcluirExistProducts(ByVal ncode As String, ByVal ncantidad As Double, ByVal nderiva As Double, ByVal ncosto As Double,
                                                    ByVal nexiste As Double, ByVal nd1 As Double, ByVal nd2 As Double, ByVal nd3 As Double, ByVal nd4 As Double,
                                                    ByVal nd5 As Double, ByVal nd6 As Double, ByVal nd7 As Double, ByVal nd8 As Double, ByVal nd9 As Double,
                                                    ByVal nd10 As Double, ByVal nconcepto As String, ByVal ndocumento As String, ByVal ntipo As Short, ByVal nidoc As Integer) As Boolean
        If ntipo = 1 Then Return Set_RemoveIrrelevantProductos(ncode, ncantidad, nderiva, ncosto, nexiste, nd1, nd2, nd3, nd4, nd5, nd6, nd7, nd8, nd9, nd10, nconcepto, ndocumento)
        Return Set_AddIrrelevantProductos(ncode, ncantidad, nderiva, ncosto, nexiste, nd1, nd2, nd3, nd4, nd5, nd6, nd7, nd8, nd9, nd10, nconcepto, ndocumento)
    End Function
End Class
