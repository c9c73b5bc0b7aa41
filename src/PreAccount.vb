''' <summary>
''' The three balances of a supplier account (ssaldoa, ssaldob, ssaldoc) that
''' Saldo_ProveedoresAmount reads.
''' </summary>
Friend Enum PreAccount As Short
    Mayor = 0
    Intermedio = 1
    menor = 2
End Enum

''' <summary>
''' How Saldo_ProveedoresAmount finds the supplier: CxPagar looks it up by its id.
''' </summary>
Friend Enum PreaccountID As Short
    CxPagar = 1
End Enum
