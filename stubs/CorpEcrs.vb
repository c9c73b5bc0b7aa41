' The part that the stand-ins for the two CorpEcrs fiscal printer driver libraries, DFiscalCOM
' and DTPDFiscalCOM (not served by any registry), share. The printer is a device: it answers as
' an idle, working printer (every call returns 0, no error) and keeps every call it is sent in
' Sent, as "Name|arg|arg...", so the program's own code builds every command and runs to its
' end. A closed fiscal document (AbrirCF ... CerrarCF) moves the counter of its kind, and a Z
' report the Z counter. T is the library's class, which keeps its own calls and counters.
Namespace CorpEcrs
    Public MustInherit Class ImpresoraFiscal(Of T)
        ''' <summary>Every call received, as "Name|arg|arg...", in order.</summary>
        Public Shared ReadOnly Sent As New List(Of String)
        Private Shared ReadOnly Counters As New Dictionary(Of Integer, Integer)
        Private ReadOnly formatoFecha As String
        Private openKind As Integer = -1
        Protected portOpen As Boolean

        Protected Sub New(ByVal serial As String, ByVal formatoFecha As String)
            RetornoObtenerDatosSerializacion = New DatosSerializacion With {.sSerialFiscal = serial}
            Me.formatoFecha = formatoFecha
        End Sub

        Protected Function Keep(ByVal name As String, ByVal args() As Object) As Integer
            Sent.Add(name & String.Concat(args.Select(Function(a) "|" & Convert.ToString(a))))
            Return 0
        End Function

        ''' <summary>The fiscal documents of a kind closed so far; kind -1 counts the Z reports.</summary>
        Protected Shared Function Counter(ByVal kind As Integer) As Integer
            Dim n As Integer = 0
            Counters.TryGetValue(kind, n)
            Return n
        End Function

        ''' <summary>Opens a fiscal document of a kind and gives its number.</summary>
        Protected Function Abrir(ByVal kind As Integer, ByVal a() As Object) As Integer
            openKind = kind
            Keep("AbrirCF|" & kind, a)
            Return Counter(kind) + 1
        End Function

        Public Function AbrirPuerto(ByVal port As String) As Integer
            portOpen = True
            Return Keep("AbrirPuerto", {port})
        End Function

        Public Function CerrarPuerto() As Integer
            portOpen = False
            Return 0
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

        Public Function LineaComentarioCF(ParamArray a() As Object) As Integer
            Return Keep("LineaComentarioCF", a)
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

        Public Function ObtenerEstado() As Integer
            Return 0
        End Function
        Public Function ObtenerFechaHora() As Integer
            RetornoObtenerFechaHora = New DatosFechaHora With {.sFecha = Date.Now.ToString(formatoFecha), .sHora = Date.Now.ToString("HH:mm:ss")}
            Return 0
        End Function
        Public Function ObtenerDatosSerializacion() As Integer
            Return 0
        End Function
        Public Function ObtenerDatosFiscalizacion() As Integer
            Return 0
        End Function

        Public ReadOnly Property RetornoObtenerEstado As New DatosEstado
        Public Property RetornoObtenerFechaHora As New DatosFechaHora
        Public ReadOnly Property RetornoObtenerDatosSerializacion As DatosSerializacion
        Public ReadOnly Property RetornoObtenerDatosFiscalizacion As New DatosFiscalizacion
    End Class

    Public Class DatosEstado
        Public iEstado As Integer
    End Class
    Public Class DatosFechaHora
        Public sFecha As String = ""
        Public sHora As String = ""
    End Class
    Public Class DatosSerializacion
        Public sSerialFiscal As String
    End Class
    Public Class DatosFiscalizacion
        Public sRifContribuyente As String = "J000000000"
    End Class
End Namespace
