''' <summary>
''' The outflow that PrepararCtrlEgresos prepares; its value is the movement Egresosmultip posts
''' (7 pays a purchase and hands the result back to Compraspro).
''' </summary>
Friend Enum TipoCtrlEgreso As Short
    Compra = 7
End Enum

''' <summary>
''' What the outflow does to the document: cancelando pays one single document.
''' </summary>
Friend Enum accionEnlace As Short
    cancelando = 1
End Enum
