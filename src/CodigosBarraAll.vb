Imports ZXing
Imports ZXing.Common

''' <summary>
''' Draws the barcodes that labels and printed documents carry (Code 128, Code 39, EAN-13 and QR)
''' as images, through ZXing.
''' </summary>
Partial Public Class CodigosBarraAll

    Private Function Dibujar(ByVal Formato As BarcodeFormat, ByVal Texto As String, ByVal ConTexto As Boolean, ByVal Ancho As Integer, ByVal Alto As Integer) As Image
        Dim Escritor As New BarcodeWriter
        Escritor.Format = Formato
        Escritor.Options = New EncodingOptions With {.Width = Ancho, .Height = Alto, .Margin = 0, .PureBarcode = Not ConTexto}
        Return Escritor.Write(Texto)
    End Function

    Public Function ReturnCodeBarCode128(ByVal Texto As String, ByVal ConTexto As Boolean) As Image
        Return Dibujar(BarcodeFormat.CODE_128, Texto, ConTexto, 300, 80)
    End Function

    Public Function ReturnCodeBarCode39(ByVal Texto As String, ByVal ConTexto As Boolean) As Image
        Return Dibujar(BarcodeFormat.CODE_39, UCase(Texto), ConTexto, 300, 80)
    End Function

    Public Function ReturnCodeBarEan13(ByVal Texto As String) As Image
        Return Dibujar(BarcodeFormat.EAN_13, Texto, True, 300, 80)
    End Function

    Public Function ReturnCodeBarQR(ByVal Texto As String) As Image
        Return Dibujar(BarcodeFormat.QR_CODE, Texto, False, 200, 200)
    End Function

End Class
