' Stand-in for DTPDFiscalCOM, the fiscal printer driver library of the IICorpEcrs printers (not
' served by any registry): an idle, working printer (CorpEcrs.vb) with nothing left to pay, whose
' fiscal documents are of kind 0 invoice, 1 credit note and 2 debit note.
Namespace DTPDFiscalCOM
    Public Class DTPDFiscalCOMClass
        Inherits CorpEcrs.ImpresoraFiscal(Of DTPDFiscalCOMClass)

        Public Sub New()
            MyBase.New("DT00000001", "yyyy/MM/dd")
        End Sub

        Public Function AbrirCF(ByVal kind As Integer, ParamArray a() As Object) As Integer
            RetornoAbrirCF = New DatosAbrirCF With {.iNumeroDocumento = Abrir(kind, a)}
            Return 0
        End Function

        Public Function ItemCF(ParamArray a() As Object) As Integer
            Return Keep("ItemCF", a)
        End Function
        Public Function ModificacionGlobalCF(ParamArray a() As Object) As Integer
            Return Keep("ModificacionGlobalCF", a)
        End Function
        Public Function PagoDivisaCF(ParamArray a() As Object) As Integer
            Return Keep("PagoDivisaCF", a)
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
        Public Function ConfigurarFormaPago(ParamArray a() As Object) As Integer
            Return Keep("ConfigurarFormaPago", a)
        End Function
        Public Function ConfigurarConexionWiFi(ParamArray a() As Object) As Integer
            Return Keep("ConfigurarConexionWiFi", a)
        End Function

        Public Function ObtenerEstadoWiFi() As Integer
            Return 0
        End Function
        Public Function ObtenerEstadoMecanismo() As Integer
            Return 0
        End Function
        Public Function ObtenerContadores() As Integer
            RetornoObtenerContadores = New DatosContadores With {.iUltimaFactura = Counter(0), .iUltimaNotaCredito = Counter(1), .iUltimaNotaDebito = Counter(2)}
            Return 0
        End Function
        Public Function InformacionJornadaFiscal() As Integer
            Return 0
        End Function

        Public Property RetornoAbrirCF As New DatosAbrirCF
        Public Property RetornoObtenerContadores As New DatosContadores
        Public ReadOnly Property RetornoPagoCF As New DatosPago
        Public ReadOnly Property RetornoDatosJornada As DatosJornada
            Get
                Return New DatosJornada With {.iNumeroZ = Counter(-1)}
            End Get
        End Property
        Public ReadOnly Property RetornoIniciarReporte As New DatosReporte
        Public ReadOnly Property RetornoObtenerEstadoWiFi As New DatosWiFi
        Public ReadOnly Property RetornoObtenerEstadoMecanismo As New DatosMecanismo
    End Class

    Public Class DatosAbrirCF
        Public iNumeroDocumento As Integer
    End Class
    Public Class DatosPago
        Public lMontoPorPagar As Long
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
End Namespace
