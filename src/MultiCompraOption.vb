''' <summary>
''' The debt kinds of DevolverDeudadefineINT: CompraGasto is the debt indexed to the exchange rate.
''' </summary>
Friend Enum MultiCompraOption As Short
    CompraGasto = 2
End Enum
