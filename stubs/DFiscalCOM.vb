' Stand-in for DFiscalCOM, the fiscal printer driver library of the CorpEcrs printers (not served by
' any registry): an idle, working printer (CorpEcrs.vb) whose fiscal documents are of kind 0
' invoice and 2 credit note.
Namespace DFiscalCOM
    Public Class DFiscalCOMClass
        Inherits CorpEcrs.ImpresoraFiscal(Of DFiscalCOMClass)

        Public Sub New()
            MyBase.New("CE00000001", "dd/MM/yyyy")
        End Sub

        Public ReadOnly Property isPuertoSerialAbierto As Boolean
            Get
                Return portOpen
            End Get
        End Property

        Public Function AbrirCF(ByVal kind As Integer, ParamArray a() As Object) As Integer
            RetornoAbrirCF = New DatosAbrirCF With {.uiNumeroDocumento = CUInt(Abrir(kind, a))}
            Return 0
        End Function

        Public Function ItemFactura(ParamArray a() As Object) As Integer
            Return Keep("ItemFactura", a)
        End Function
        Public Function ItemNotaCredito(ParamArray a() As Object) As Integer
            Return Keep("ItemNotaCredito", a)
        End Function
        Public Function LineaDNF_TextoEnriquecido(ParamArray a() As Object) As Integer
            Return Keep("LineaDNF_TextoEnriquecido", a)
        End Function
        Public Function DescuentoGlobal(ParamArray a() As Object) As Integer
            Return Keep("DescuentoGlobal", a)
        End Function
        Public Function RecargoGlobal(ParamArray a() As Object) As Integer
            Return Keep("RecargoGlobal", a)
        End Function
        Public Function ReporteMF(ParamArray a() As Object) As Integer
            Return Keep("ReporteMF", a)
        End Function
        Public Function ObtenerReporteZElectronico(ParamArray a() As Object) As Integer
            Return Keep("ObtenerReporteZElectronico", a)
        End Function
        Public Function ConfigurarTasa(ParamArray a() As Object) As Integer
            Return Keep("ConfigurarTasa", a)
        End Function

        Public Function ObtenerContadores() As Integer
            RetornoObtenerContadores = New DatosContadores With {.uiUltimaFactura = CUInt(Counter(0)), .uiUltimaNotaCredito = CUInt(Counter(2))}
            RetornoDatosJornada = New DatosJornada With {.usNumeroZ = CUShort(Counter(-1))}
            Return 0
        End Function

        Public Property RetornoAbrirCF As New DatosAbrirCF
        Public Property RetornoObtenerContadores As New DatosContadores
        Public Property RetornoDatosJornada As New DatosJornada
    End Class

    Public Class DatosAbrirCF
        Public uiNumeroDocumento As UInteger
    End Class
    Public Class DatosContadores
        Public uiUltimaFactura As UInteger
        Public uiUltimaNotaCredito As UInteger
    End Class
    Public Class DatosJornada
        Public usNumeroZ As UShort
    End Class
End Namespace
