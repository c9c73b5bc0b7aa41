Partial Public Class dPdf

    Private maxItems As Integer

    ''' <summary>
    ''' Legal wording printed verbatim on the vouchers.
    ''' </summary>
    Private Const Tit_ret_IVA As String = "COMPROBANTE DE RETENCIÓN DE IMPUESTO AL VALOR AGREGADO I.V.A."
    Private Const Law_ret_mcpal As String = "Ley Orgánica de Coordinación y Armonización de las Potestades Tributarias de los estados y municipios, publicada en Gaceta Oficial No. 6.755 Extraordinario del 10 de agosto de 2023"


    ' iTextSharp.LGPLv2.Core leaves open the stream that a PdfWriter writes to when its document
    ' closes, so each PDF's file is kept here and closed when the function that writes it ends.
    Private pdfArchivo As IO.FileStream

    Public Sub New()
    End Sub

    Private Function NuevoArchivo(ByVal NombreArchivo As String) As IO.FileStream
        pdfArchivo = New IO.FileStream(NombreArchivo, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
        Return pdfArchivo
    End Function

    Private Sub CerrarArchivo()
        If pdfArchivo IsNot Nothing Then pdfArchivo.Dispose()
        pdfArchivo = Nothing
    End Sub

    ''' <summary>
    ''' Scales a measurement by 0.74375 and rounds to the nearest integer, e.g. 100 gives 74.375,
    ''' printed as 74. The result never exceeds the input in size, so CInt cannot overflow.
    ''' </summary>
    Private Function calcularmed(ByVal lico As Integer) As Integer
        Dim superficie As Double = lico * 0.74375
        Return CInt(superficie)
    End Function

End Class
