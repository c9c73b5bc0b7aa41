Partial Module ModMain
    ''' <summary>
    ''' The text of a taxpayer kind in the lists of the given country, as the fiscal printers print
    ''' it under a document of a company that is not a registered taxpayer.
    ''' </summary>
    Friend Function ElTipo_Contribuyente(ByVal Ntipo As Integer, ByVal Npais As Integer) As String
        ' Prod_listados follows the country in MyCodeCountry, which is what the callers pass.
        Return New Prod_listados().DevContribuyeSTR(Ntipo)
    End Function

    ''' <summary>
    ''' Shows two lines on the customer display of the fiscal printer that invoices, when there is
    ''' one (Pfiscal); SET_DisplayVisor picks the models that have a display.
    ''' </summary>
    Friend Sub DisplayLCD(ByVal linea1 As String, ByVal linea2 As String)
        If Not Pfiscal Then Exit Sub
        Dim visor As New Fiscales
        visor.SET_DisplayVisor(ImpFact.ToString, linea1, linea2)
    End Sub
End Module
