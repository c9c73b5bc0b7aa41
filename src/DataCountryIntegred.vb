''' <summary>
''' Holds thirteen string values and one Boolean, all assigned together by the single constructor.
''' There is no parameterless constructor, so every instance must be given all fourteen values at
''' once. The properties stay publicly writable, so callers can replace any value after
''' construction.
''' </summary>
Class DataCountryIntegred
    Public Property codigoNumPaisSTR As String
    Public Property nombreClienteSTR As String
    Public Property nombrPaisSTR As String
    Public Property nombreIMpuestoSTR As String
    Public Property monedaSimboloCortoPaisSTR As String
    Public Property monedaSimboloLargoPaisSTR As String
    Public Property nombreIdentificaPaisRifNitSTR As String
    Public Property codigoLargoStrPaisSTR As String
    Public Property codigoCortoStrPaisSTR As String
    Public Property tituloInviceDocSTR As String
    Public Property nombreBaseTaxSTR As String
    Public Property fechaIncorrectaFormatSTR As String
    Public Property montoValorFormatoIncorrectoSTR As String
    ''' <summary>
    ''' This is the only non-string member. It is stored as passed, and nothing in this class reads
    ''' it.
    ''' </summary>
    Public Property decimalesconPunto As Boolean

    ''' <summary>
    ''' The argument order differs from the declaration order: the second argument goes to
    ''' nombrPaisSTR and the third to nombreClienteSTR. Each argument is copied without checks, so
    ''' Nothing or empty strings are kept unchanged.
    ''' </summary>
    Sub New(xcodigoPais As String, xnombrePais As String, xnombreCliente As String, xnombreImpuesto As String, xmonedaCortoSimboloSTR As String, xmonedaLargoSimboloPaisSTR As String, xnombreIdentificaPaisRifNitSTR As String, xcodigoLargoStrPaisSTR As String, xcodigoCortoStrPaisSTR As String, xtituloInviceDocSTR As String, xnombreBaseTaxSTR As String, xfechaIncorrectaFormatSTR As String, xmontoValorFormatoIncorrectoSTR As String, xdecimalesconPunto As Boolean)
        codigoNumPaisSTR = xcodigoPais
        nombrPaisSTR = xnombrePais
        nombreClienteSTR = xnombreCliente
        nombreIMpuestoSTR = xnombreImpuesto
        monedaSimboloCortoPaisSTR = xmonedaCortoSimboloSTR
        monedaSimboloLargoPaisSTR = xmonedaLargoSimboloPaisSTR
        nombreIdentificaPaisRifNitSTR = xnombreIdentificaPaisRifNitSTR
        codigoLargoStrPaisSTR = xcodigoLargoStrPaisSTR
        codigoCortoStrPaisSTR = xcodigoCortoStrPaisSTR
        tituloInviceDocSTR = xtituloInviceDocSTR
        nombreBaseTaxSTR = xnombreBaseTaxSTR
        fechaIncorrectaFormatSTR = xfechaIncorrectaFormatSTR
        montoValorFormatoIncorrectoSTR = xmontoValorFormatoIncorrectoSTR
        decimalesconPunto = xdecimalesconPunto
    End Sub

End Class
