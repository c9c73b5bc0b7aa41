Partial Module ModMain
    ''' <summary>
    ''' Converts an amount held in the base currency Mone into the currency named by Moneda, at the
    ''' rate given. The base currency, or a rate of zero, leaves the amount as it is.
    ''' </summary>
    Public Function LTmonedaCH(ByVal Tasa As Double, ByVal Monto As Double, ByVal Moneda As String) As Double
        If Moneda = Mone.ToString Or Tasa <= 0 Then Return Monto
        Return Monto / Tasa
    End Function
End Module
