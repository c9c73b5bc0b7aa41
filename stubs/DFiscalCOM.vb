' Stand-in for DFiscalCOM, the fiscal printer driver library of the CorpEcrs printers (not served by
' any registry). The printer is a device: this stand-in answers as an idle, working printer (every
' call returns 0, no error) and keeps every call it is sent in Sent, so the program's own code
' builds every command and runs to its end. A closed fiscal document (AbrirCF ... CerrarCF) moves
' the counter of its kind (0 invoice, 2 credit note), and a Z report the Z counter.
Namespace DFiscalCOM
    Public Class DFiscalCOMClass
        ''' <summary>Every call received, as "Name|arg|arg...", in order.</summary>
        Public Shared ReadOnly Sent As New List(Of String)
        Private Shared ReadOnly Counters As New Dictionary(Of Integer, UInteger)
        Private openKind As Integer = -1
        Private portOpen As Boolean

        Private Function Keep(ByVal name As String, ByVal args() As Object) As Integer
            Sent.Add(name & String.Concat(args.Select(Function(a) "|" & Convert.ToString(a))))
            Return 0
        End Function

        Private Shared Function Counter(ByVal kind As Integer) As UInteger
            Dim n As UInteger = 0
            Counters.TryGetValue(kind, n)
            Return n
        End Function

        Public ReadOnly Property isPuertoSerialAbierto As Boolean
            Get
                Return portOpen
            End Get
        End Property

        Public Function AbrirPuerto(ByVal port As String) As Integer
            portOpen = True
            Return Keep("AbrirPuerto", {port})
        End Function

        Public Function CerrarPuerto() As Integer
            portOpen = False
            Return 0
        End Function

        Public Function AbrirCF(ByVal kind As Integer, ParamArray a() As Object) As Integer
            openKind = kind
            RetornoAbrirCF = New DatosAbrirCF With {.uiNumeroDocumento = Counter(kind) + 1UI}
            Return Keep("AbrirCF|" & kind, a)
        End Function

        Public Function CerrarCF(ParamArray a() As Object) As Integer
            If openKind >= 0 Then Counters(openKind) = Counter(openKind) + 1UI
            openKind = -1
            Return Keep("CerrarCF", a)
        End Function

        Public Function CancelarCF() As Integer
            openKind = -1
            Return Keep("CancelarCF", {})
        End Function

        Public Function ItemFactura(ParamArray a() As Object) As Integer
            Return Keep("ItemFactura", a)
        End Function
        Public Function ItemNotaCredito(ParamArray a() As Object) As Integer
            Return Keep("ItemNotaCredito", a)
        End Function
        Public Function LineaComentarioCF(ParamArray a() As Object) As Integer
            Return Keep("LineaComentarioCF", a)
        End Function
        Public Function DescuentoGlobal(ParamArray a() As Object) As Integer
            Return Keep("DescuentoGlobal", a)
        End Function
        Public Function RecargoGlobal(ParamArray a() As Object) As Integer
            Return Keep("RecargoGlobal", a)
        End Function
        Public Function SubtotalCF(ParamArray a() As Object) As Integer
            Return Keep("SubtotalCF", a)
        End Function
        Public Function PagoCF(ParamArray a() As Object) As Integer
            Return Keep("PagoCF", a)
        End Function
        Public Function AbrirDNF() As Integer
            Return Keep("AbrirDNF", {})
        End Function
        Public Function LineaDNF(ParamArray a() As Object) As Integer
            Return Keep("LineaDNF", a)
        End Function
        Public Function LineaDNF_TextoEnriquecido(ParamArray a() As Object) As Integer
            Return Keep("LineaDNF_TextoEnriquecido", a)
        End Function
        Public Function CerrarDNF() As Integer
            Return Keep("CerrarDNF", {})
        End Function
        Public Function ReporteX(ParamArray a() As Object) As Integer
            Return Keep("ReporteX", a)
        End Function
        Public Function ReporteZ(ParamArray a() As Object) As Integer
            Counters(-1) = Counter(-1) + 1UI
            Return Keep("ReporteZ", a)
        End Function
        Public Function ReporteMF(ParamArray a() As Object) As Integer
            Return Keep("ReporteMF", a)
        End Function
        Public Function ObtenerReporteZElectronico(ParamArray a() As Object) As Integer
            Return Keep("ObtenerReporteZElectronico", a)
        End Function
        Public Function BusquedaReimpresionMa(ParamArray a() As Object) As Integer
            Return Keep("BusquedaReimpresionMa", a)
        End Function
        Public Function AbrirCajonDinero(ParamArray a() As Object) As Integer
            Return Keep("AbrirCajonDinero", a)
        End Function
        Public Function ConfigurarTasa(ParamArray a() As Object) As Integer
            Return Keep("ConfigurarTasa", a)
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

        Public Function ObtenerEstado() As Integer
            RetornoObtenerEstado = New DatosEstado()
            Return 0
        End Function
        Public Function ObtenerFechaHora() As Integer
            RetornoObtenerFechaHora = New DatosFechaHora With {.sFecha = Date.Now.ToString("dd/MM/yyyy"), .shora = Date.Now.ToString("HH:mm:ss")}
            Return 0
        End Function
        Public Function ObtenerContadores() As Integer
            RetornoObtenerContadores = New DatosContadores With {.uiUltimaFactura = Counter(0), .uiUltimaNotaCredito = Counter(2)}
            RetornoDatosJornada = New DatosJornada With {.usNumeroZ = CUShort(Counter(-1))}
            Return 0
        End Function
        Public Function ObtenerDatosSerializacion() As Integer
            Return 0
        End Function
        Public Function ObtenerDatosFiscalizacion() As Integer
            Return 0
        End Function

        Public Property RetornoAbrirCF As New DatosAbrirCF
        Public Property RetornoObtenerEstado As New DatosEstado
        Public Property RetornoObtenerFechaHora As New DatosFechaHora
        Public Property RetornoObtenerContadores As New DatosContadores
        Public Property RetornoDatosJornada As New DatosJornada
        Public ReadOnly Property RetornoObtenerDatosSerializacion As New DatosSerializacion
        Public ReadOnly Property RetornoObtenerDatosFiscalizacion As New DatosFiscalizacion
    End Class

    Public Class DatosAbrirCF
        Public uiNumeroDocumento As UInteger
    End Class
    Public Class DatosEstado
        Public iEstado As Integer
    End Class
    Public Class DatosFechaHora
        Public sFecha As String = ""
        Public shora As String = ""
    End Class
    Public Class DatosContadores
        Public uiUltimaFactura As UInteger
        Public uiUltimaNotaCredito As UInteger
    End Class
    Public Class DatosJornada
        Public usNumeroZ As UShort
    End Class
    Public Class DatosSerializacion
        Public sSerialFiscal As String = "CE00000001"
    End Class
    Public Class DatosFiscalizacion
        Public sRifContribuyente As String = "J000000000"
    End Class
End Namespace
