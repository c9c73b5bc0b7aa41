' Stand-in for DTPDFiscalCOM, the fiscal printer driver library of the IICorpEcrs printers (not
' served by any registry). The printer is a device: this stand-in answers as an idle, working
' printer (every call returns 0, no error, nothing left to pay) and keeps every call it is sent in
' Sent, so the program's own code builds every command and runs to its end. A closed fiscal
' document (AbrirCF ... CerrarCF) moves the counter of its kind (0 invoice, 1 credit note,
' 2 debit note), and a Z report the Z counter.
Namespace DTPDFiscalCOM
    Public Class DTPDFiscalCOMClass
        ''' <summary>Every call received, as "Name|arg|arg...", in order.</summary>
        Public Shared ReadOnly Sent As New List(Of String)
        Private Shared ReadOnly Counters As New Dictionary(Of Integer, Integer)
        Private openKind As Integer = -1

        Private Function Keep(ByVal name As String, ByVal args() As Object) As Integer
            Sent.Add(name & String.Concat(args.Select(Function(a) "|" & Convert.ToString(a))))
            Return 0
        End Function

        Private Shared Function Counter(ByVal kind As Integer) As Integer
            Dim n As Integer = 0
            Counters.TryGetValue(kind, n)
            Return n
        End Function

        Public Function AbrirPuerto(ByVal port As String) As Integer
            Return Keep("AbrirPuerto", {port})
        End Function

        Public Function CerrarPuerto() As Integer
            Return 0
        End Function

        Public Function AbrirCF(ByVal kind As Integer, ParamArray a() As Object) As Integer
            openKind = kind
            RetornoAbrirCF = New DatosAbrirCF With {.iNumeroDocumento = Counter(kind) + 1}
            Return Keep("AbrirCF|" & kind, a)
        End Function

        Public Function CerrarCF(ParamArray a() As Object) As Integer
            If openKind >= 0 Then Counters(openKind) = Counter(openKind) + 1
            openKind = -1
            Return Keep("CerrarCF", a)
        End Function

        Public Function CancelarCF() As Integer
            openKind = -1
            Return Keep("CancelarCF", {})
        End Function

        Public Function ItemCF(ParamArray a() As Object) As Integer
            Return Keep("ItemCF", a)
        End Function
        Public Function LineaComentarioCF(ParamArray a() As Object) As Integer
            Return Keep("LineaComentarioCF", a)
        End Function
        Public Function ModificacionGlobalCF(ParamArray a() As Object) As Integer
            Return Keep("ModificacionGlobalCF", a)
        End Function
        Public Function SubtotalCF(ParamArray a() As Object) As Integer
            Return Keep("SubtotalCF", a)
        End Function
        Public Function PagoCF(ParamArray a() As Object) As Integer
            Return Keep("PagoCF", a)
        End Function
        Public Function PagoDivisaCF(ParamArray a() As Object) As Integer
            Return Keep("PagoDivisaCF", a)
        End Function
        Public Function AbrirDNF() As Integer
            Return Keep("AbrirDNF", {})
        End Function
        Public Function LineaDNF(ParamArray a() As Object) As Integer
            Return Keep("LineaDNF", a)
        End Function
        Public Function CerrarDNF() As Integer
            Return Keep("CerrarDNF", {})
        End Function
        Public Function ReporteX(ParamArray a() As Object) As Integer
            Return Keep("ReporteX", a)
        End Function
        Public Function ReporteZ(ParamArray a() As Object) As Integer
            Counters(-1) = Counter(-1) + 1
            Return Keep("ReporteZ", a)
        End Function
        Public Function IniciarReporteMfRangoFechas(ParamArray a() As Object) As Integer
            Return Keep("IniciarReporteMfRangoFechas", a)
        End Function
        Public Function IniciarReporteMfRangoCierresZ(ParamArray a() As Object) As Integer
            Return Keep("IniciarReporteMfRangoCierresZ", a)
        End Function
        Public Function ObtenerDatosReporteMf() As Integer
            Return 0
        End Function
        Public Function FinalizarReporteMf() As Integer
            Return Keep("FinalizarReporteMf", {})
        End Function
        Public Function BusquedaReimpresionMa(ParamArray a() As Object) As Integer
            Return Keep("BusquedaReimpresionMa", a)
        End Function
        Public Function AbrirCajonDinero(ParamArray a() As Object) As Integer
            Return Keep("AbrirCajonDinero", a)
        End Function
        Public Function ConfigurarFechaHora(ParamArray a() As Object) As Integer
            Return Keep("ConfigurarFechaHora", a)
        End Function
        Public Function ConfigurarLineasEncabezado(ParamArray a() As Object) As Integer
            Return Keep("ConfigurarLineasEncabezado", a)
        End Function
        Public Function ConfigurarLineasCola(ParamArray a() As Object) As Integer
            Return Keep("ConfigurarLineasCola", a)
        End Function
        Public Function ConfigurarFormaPago(ParamArray a() As Object) As Integer
            Return Keep("ConfigurarFormaPago", a)
        End Function
        Public Function ConfigurarConexionWiFi(ParamArray a() As Object) As Integer
            Return Keep("ConfigurarConexionWiFi", a)
        End Function

        Public Function ObtenerEstado() As Integer
            Return 0
        End Function
        Public Function ObtenerEstadoWiFi() As Integer
            Return 0
        End Function
        Public Function ObtenerEstadoMecanismo() As Integer
            Return 0
        End Function
        Public Function ObtenerFechaHora() As Integer
            RetornoObtenerFechaHora = New DatosFechaHora With {.sFecha = Date.Now.ToString("yyyy/MM/dd"), .sHora = Date.Now.ToString("HH:mm:ss")}
            Return 0
        End Function
        Public Function ObtenerContadores() As Integer
            RetornoObtenerContadores = New DatosContadores With {.iUltimaFactura = Counter(0), .iUltimaNotaCredito = Counter(1), .iUltimaNotaDebito = Counter(2)}
            Return 0
        End Function
        Public Function InformacionJornadaFiscal() As Integer
            Return 0
        End Function
        Public Function ObtenerDatosSerializacion() As Integer
            Return 0
        End Function
        Public Function ObtenerDatosFiscalizacion() As Integer
            Return 0
        End Function

        Public Property RetornoAbrirCF As New DatosAbrirCF
        Public Property RetornoObtenerFechaHora As New DatosFechaHora
        Public Property RetornoObtenerContadores As New DatosContadores
        Public ReadOnly Property RetornoObtenerEstado As New DatosEstado
        Public ReadOnly Property RetornoPagoCF As New DatosPago
        Public ReadOnly Property RetornoDatosJornada As DatosJornada
            Get
                Return New DatosJornada With {.iNumeroZ = Counter(-1)}
            End Get
        End Property
        Public ReadOnly Property RetornoIniciarReporte As New DatosReporte
        Public ReadOnly Property RetornoObtenerEstadoWiFi As New DatosWiFi
        Public ReadOnly Property RetornoObtenerEstadoMecanismo As New DatosMecanismo
        Public ReadOnly Property RetornoObtenerDatosSerializacion As New DatosSerializacion
        Public ReadOnly Property RetornoObtenerDatosFiscalizacion As New DatosFiscalizacion
    End Class

    Public Class DatosAbrirCF
        Public iNumeroDocumento As Integer
    End Class
    Public Class DatosEstado
        Public iEstado As Integer
    End Class
    Public Class DatosPago
        Public lMontoPorPagar As Long
    End Class
    Public Class DatosFechaHora
        Public sFecha As String = ""
        Public sHora As String = ""
    End Class
    Public Class DatosContadores
        Public iUltimaFactura As Integer
        Public iUltimaNotaCredito As Integer
        Public iUltimaNotaDebito As Integer
    End Class
    Public Class DatosJornada
        Public iNumeroZ As Integer
    End Class
    Public Class DatosReporte
        Public iCantidadRegistros As Integer
    End Class
    Public Class DatosWiFi
        Public sDireccionIP As String = "127.0.0.1"
        Public sSSID As String = ""
    End Class
    Public Class DatosMecanismo
        Public iAnchoCarro As Integer = 80
    End Class
    Public Class DatosSerializacion
        Public sSerialFiscal As String = "DT00000001"
    End Class
    Public Class DatosFiscalizacion
        Public sRifContribuyente As String = "J000000000"
    End Class
End Namespace
