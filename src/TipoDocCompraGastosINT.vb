Partial Module ModMain

    ''' <summary>
    ''' The document kinds of purchases and expenses: 0 invoice, 1 credit note, 2 receipt, 3 other,
    ''' 4 debit note, 5 delivery note. Unknown codes and texts mean 3, "Otro Documento".
    ''' </summary>
    Friend Function TipoDocCompraGastosSTR(ByVal into As Short) As String
        If into = 0 Then Return "Factura"
        If into = 1 Then Return "Nota de Crédito"
        If into = 2 Then Return "Recibo"
        If into = 4 Then Return "Nota de Débito"
        If into = 5 Then Return "Nota de Entrega"
        Return "Otro Documento"
    End Function

    Friend Function TipoDocCompraGastosINT(ByVal into As String) As Integer
        If into = "Factura" Then Return 0
        If into = "Nota de Crédito" Then Return 1
        If into = "Recibo" Then Return 2
        If into = "Nota de Débito" Then Return 4
        If into = "Nota de Entrega" Then Return 5
        Return 3
    End Function

End Module
