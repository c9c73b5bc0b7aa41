Partial Module ModMain

    ''' <summary>
    ''' The last number taken of a document sequence (see AumentarNumbers), without taking one; 0
    ''' when it cannot be read.
    ''' </summary>
    Friend Function LoadSecuencial_Numbers(ByVal iSec As Char) As Integer
        Try
            Return CorrelativoEjecutar(iSec, "+0")
        Catch ex As Exception
            Return 0
        End Try
    End Function

End Module
