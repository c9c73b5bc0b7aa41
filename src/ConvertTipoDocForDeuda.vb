Partial Module ModMain

    ''' <summary>
    ''' Turns the document kind of a purchase or expense (TipoDocCompraGastosINT: 0 invoice, 1 credit
    ''' note, 2 receipt, 3 other, 4 debit note, 5 delivery note) into the kind a supplier debt stores
    ''' (CodigoTipoDocs). Receipts and other documents are owed as invoices.
    ''' </summary>
    Friend Function ConvertTipoDocForDeuda(ByVal TipoCompraGasto As Integer) As Byte
        Select Case TipoCompraGasto
            Case 1
                Return CodigoTipoDocs.NCD
            Case 4
                Return CodigoTipoDocs.NDB
            Case 5
                Return CodigoTipoDocs.NTE
            Case Else
                Return CodigoTipoDocs.FCT
        End Select
    End Function

End Module
