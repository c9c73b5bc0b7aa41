Partial Module ModMain
    ''' <summary>
    ''' Shows an advertising text on the customer display when Mostrar is True; False leaves the
    ''' display as the sale left it.
    ''' </summary>
    Friend Sub EscribeInVisorPublicity(ByVal Mostrar As Boolean, ByVal Linea1 As String, ByVal Linea2 As String, ByVal Linea3 As String)
        If Not Mostrar Then Exit Sub
        DisplayLCD(Linea1, Linea2 & Linea3)
    End Sub
End Module
