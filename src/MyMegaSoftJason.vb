''' <summary>
''' Holds a flat set of String auto-properties and nothing else, with no constructor, methods or
''' validation, so every member starts as Nothing and keeps whatever text a caller assigns; Friend
''' scope keeps the type visible only within its own assembly.
''' </summary>
Friend Class MyMegaSoftJason
    Public Property codRespuesta As String
    Public Property mensajeRespuesta As String
    Public Property nombreVoucher As String
    Public Property numSeq As String
    Public Property numeroTarjeta As String
    Public Property cedula As String
    ''' <summary>
    ''' Like every property here, this amount is a String, so no numeric range, sign or decimal
    ''' separator is checked, and a reader must handle Nothing and text that does not parse.
    ''' </summary>
    Public Property montoTransaccion As String
    Public Property montoAvance As String
    Public Property montoServicios As String
    Public Property montoServiciosAprobado As String
    Public Property montoDonativo As String
    Public Property tipoCuenta As String
    Public Property tipoTarjeta As String
    Public Property fechaExpiracion As String
    Public Property existeCopiaVoucher As String
    ''' <summary>
    ''' fechaTransaccion and horaTransaccion are separate Strings, and no format or link between
    ''' them is enforced here.
    ''' </summary>
    Public Property fechaTransaccion As String
    Public Property horaTransaccion As String
    Public Property terminalVirtual As String
    Public Property tipoTransaccion As String
    Public Property numeroAutorizacion As String
    Public Property codigoAfiliacion As String
    Public Property tid As String
    Public Property numeroReferencia As String
    Public Property nombreAutorizador As String
    Public Property codigoAdquiriente As String
    Public Property numeroLote As String
    Public Property tipoProducto As String
    Public Property bancoEmisorCheque As String
    Public Property numeroCuenta As String
    Public Property numeroCheque As String
    Public Property tipoMonedaFiat As String
    Public Property descrMonedaFiat As String
    Public Property montoCriptomoneda As String
    Public Property tipoCriptomoneda As String
    Public Property descrCriptomoneda As String
    Public Property tipoMoneda As String
    Public Property montoDivisa As String
    Public Property descrMoneda As String
    Public Property archivoCierre As String
    Public Property flagImpresion As String
    Public Property medioPago As String
    Public Property voucherServicios As String
    Public Property listaTransServiciosOLB As String
    Public Property numeroTarjetaEnmascarado As String
    Public Property listaSaldosPrepago As String
    Public Property saldoDisponible As String
    Public Property numSeqOrden As String
    Public Property idOrden As String
    Public Property montoTransaccionDolares As String
    Public Property montoFinanciado As String
    ''' <summary>
    ''' Nothing ties this value to the other amount properties, so no consistency between them is
    ''' checked.
    ''' </summary>
    Public Property montoFinanciadoDolares As String
End Class
