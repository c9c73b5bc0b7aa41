Partial Module ModMain

    ''' <summary>
    ''' Reads the weight from the scale on Main's PrTBalanza port: "X" when the port fails, "" on a
    ''' timeout, "XI" for a negative reading, else the weight as sent by the scale.
    ''' </summary>
    Friend Function BalanzaNumber() As String
        Try
            If Not Main.PrTBalanza.IsOpen Then Main.PrTBalanza.Open()
            Main.PrTBalanza.ReadTimeout = 3000
            Dim lectura As String = Main.PrTBalanza.ReadLine().Trim
            If lectura.StartsWith("-") Then Return "XI"
            Return lectura
        Catch ex As TimeoutException
            Return ""
        Catch ex As Exception
            Return "X"
        End Try
    End Function

End Module
