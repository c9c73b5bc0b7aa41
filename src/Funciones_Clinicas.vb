''' <summary>
''' The lists of Prod_listados called without an instance, as the screens that import this module
''' (PagoNew) and the others that name them plainly call them.
''' </summary>
Friend Module Funciones_Clinicas
    Private ReadOnly Listas As New Prod_listados

    Friend Function DevMedioPagoSTR(ByVal codigo As Integer) As String
        Return Listas.DevMedioPagoSTR(codigo)
    End Function

    Friend Function DevMedioPagpINT(ByVal texto As String) As Integer
        Return Listas.DevMedioPagpINT(texto)
    End Function

    Friend Function DevCategoriaMedioPagoSTR(ByVal codigo As Integer) As String
        Return Listas.DevCategoriaMedioPagoSTR(codigo)
    End Function

    Friend Function DevCategoriaMedioPagoBYTE(ByVal texto As String) As Byte
        Return Listas.DevCategoriaMedioPagoBYTE(texto)
    End Function

    Friend Function DevJuridicoSTR(ByVal codigo As Integer) As String
        Return Listas.DevJuridicoSTR(codigo)
    End Function

    Friend Function DevIdentificaSTR(ByVal codigo As Integer) As String
        Return Listas.DevIdentificaSTR(codigo)
    End Function

    Friend Function DevContribuyeSTR(ByVal codigo As Integer) As String
        Return Listas.DevContribuyeSTR(codigo)
    End Function
End Module
