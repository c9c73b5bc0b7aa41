Namespace InternosInst
    ''' <summary>
    ''' Local checks of this station: the program's settings folder must accept writes.
    ''' </summary>
    Friend Class VlocinfNK
        Friend Function CheckRutaWrite() As Boolean
            Return Working_StNetworks(RutaLocal.ToString & "Center\")
        End Function
    End Class
End Namespace
