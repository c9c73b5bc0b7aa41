Partial Module ModMain

    ''' <summary>
    ''' Opens the cash drawer through the printer set up for invoices (ImpFact); False when that
    ''' model drives no drawer.
    ''' </summary>
    Friend Function GavetaOpenIt(ByVal opt1 As Single) As Boolean
        Dim Impresora As New Fiscales
        Return Impresora.Set_GavetaOpen(ImpFact.ToString, opt1)
    End Function

End Module
