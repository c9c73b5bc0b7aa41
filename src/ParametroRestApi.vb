''' <summary>
''' Holds one key-value pair used as a request header or parameter.
''' </summary>
Public Class ParametroRestApi
    Public Property CLaveX As String
    Public Property ValorX As String
    Public Sub New()

    End Sub
    Public Sub New(_clave As String, _valor As String)
        CLaveX = _clave
        ValorX = _valor
    End Sub
End Class
