' Stand-in for the MerchantPOS library that drives the merchant's card PinPad (MerchantPOS.POS.Cliente).
' The PinPad is a device: this answers as an idle, connected PinPad would.
Namespace MerchantPOS.POS
    Public Class Cliente
        Public Function TestConexion() As Resultado
            Return New Resultado With {.Exito = True}
        End Function

        Public Function ObtenerSerial() As Resultado
            Return New Resultado With {.Exito = True, .Mensaje = "PP-" & Environment.MachineName.ToUpper}
        End Function
    End Class

    Public Class Resultado
        Public Property Exito As Boolean
        Public Property Mensaje As String
    End Class
End Namespace
