Partial Module ModMain

    ''' <summary>
    ''' Opens the help of a screen; the help is the manual that Main's help menu opens.
    ''' </summary>
    Friend Sub showhelp1(ByVal ntema As String, ByVal nseccion As String)
        Main.mnuBuscarHelp.PerformClick()
    End Sub

End Module
