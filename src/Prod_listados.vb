''' <summary>
''' Fixed lists that the screens and printers share: payment means and their categories,
''' customer kinds, and the countries the program is set up for. Each STR member turns a code
''' into its text, and each INT/BYTE member turns the text back into its code.
''' </summary>
Partial Public Class Prod_listados

    ' Payment means by code; 10 is a mix of several and 20 none chosen yet.
    Private Shared ReadOnly MediosPago As String() = {"Crédito", "Efectivo", "T.Débito", "T.Crédito", "Transferencia",
        "Efectivo+", "Cheque", "Saldo a Favor", "Retención IVA", "Pago Móvil", "Mixto", "Otros", "Internacional"}
    Private Const SinDefinir As String = "Sin Definir"

    ' Payment categories by code, as the fiscal printers and the payment grid group them.
    Private Shared ReadOnly CategoriasPago As String() = {"Crédito", "Efectivo", "Débito", "Tarjeta de Crédito", "Transferencia",
        "Saldo a Favor", "Cheque", "Retención", "Pago Móvil", "Internacional", "Divisas", "Mixto"}

    Private Shared ReadOnly Juridicos As String() = {"Persona Natural", "Persona Jurídica"}

    Public Function DevMedioPagoSTR(ByVal codigo As Integer) As String
        If codigo >= 0 AndAlso codigo < MediosPago.Length Then Return MediosPago(codigo)
        Return SinDefinir
    End Function

    Public Function DevMedioPagpINT(ByVal texto As String) As Integer
        Dim i As Integer = Array.IndexOf(MediosPago, texto)
        If i < 0 Then Return 20
        Return i
    End Function

    Public Function DevCategoriaMedioPagoSTR(ByVal codigo As Integer) As String
        If codigo >= 0 AndAlso codigo < CategoriasPago.Length Then Return CategoriasPago(codigo)
        Return SinDefinir
    End Function

    Public Function DevCategoriaMedioPagoBYTE(ByVal texto As String) As Byte
        Dim i As Integer = Array.IndexOf(CategoriasPago, texto)
        If i < 0 Then Return 255
        Return CByte(i)
    End Function

    Public Function DevJuridicoSTR(ByVal codigo As Integer) As String
        If codigo = 1 Then Return Juridicos(1)
        Return Juridicos(0)
    End Function

    Public Function DevjuridicoINT(ByVal texto As String) As Integer
        Return Math.Max(Array.IndexOf(Juridicos, texto), 0)
    End Function

    ' The identification and taxpayer lists follow the country, as Pagos fills its combos.
    Private Function Identificaciones() As String()
        Return {IDpais.ToString, "Cédula", "Pasaporte"}
    End Function

    Private Function Contribuyentes() As String()
        If MyCodeCountry = 170 Then Return {"Simplificado", "Común"}
        If MyCodeCountry = 32 Then Return {"I = Responsable Inscripto", "N = No Responsable", "M = Monotributista", "E = Exento",
            "F = Consumidor Final", "T = Monotributista Social", "P = Monotributo Trabajador Independiente Promovido", "U = No Categorizado"}
        Return Juridicos
    End Function

    Public Function DevIdentificaSTR(ByVal codigo As Integer) As String
        Dim l As String() = Identificaciones()
        If codigo >= 0 AndAlso codigo < l.Length Then Return l(codigo)
        Return l(0)
    End Function

    Public Function DevIdentificaINT(ByVal texto As String) As Integer
        Return Math.Max(Array.IndexOf(Identificaciones(), texto), 0)
    End Function

    Public Function DevContribuyeSTR(ByVal codigo As Integer) As String
        Dim l As String() = Contribuyentes()
        If codigo >= 0 AndAlso codigo < l.Length Then Return l(codigo)
        Return l(0)
    End Function

    Public Function DevContribuyeINT(ByVal texto As String) As Integer
        Return Math.Max(Array.IndexOf(Contribuyentes(), texto), 0)
    End Function

    ' The countries the program is set up for; Venezuela (862) is the program's default.
    Private Shared Function Paises() As DataCountryIntegred()
        Return {
            New DataCountryIntegred("862", "Venezuela", "Cliente", "IVA", "Bs", "Bolívares", "RIF", "VEN", "VE", "Factura", "Base Imponible", "dd/MM/yyyy", "1500,15", False),
            New DataCountryIntegred("170", "Colombia", "Cliente", "IVA", "$", "Pesos", "NIT", "COL", "CO", "Factura de Venta", "Base Gravable", "dd/MM/yyyy", "1500,15", False),
            New DataCountryIntegred("32", "Argentina", "Cliente", "IVA", "$", "Pesos", "CUIT", "ARG", "AR", "Factura", "Neto Gravado", "dd/MM/yyyy", "1500,15", False),
            New DataCountryIntegred("218", "Ecuador", "Cliente", "IVA", "$", "Dólares", "RUC", "ECU", "EC", "Factura", "Base Imponible", "dd/MM/yyyy", "1500.15", True)}
    End Function

    Public Sub Country_list_integred(ByVal oblo As Object)
        Dim combo As ComboBox = oblo
        combo.Items.Clear()
        For Each p In Paises()
            combo.Items.Add(p.nombrPaisSTR)
        Next
    End Sub

    ' Takes a country name or its code in letters or digits, in any case.
    Public Function Dev_Code_Countries_IntegratedINT(ByVal pais As String) As Integer
        Dim t As String = Trim(pais).ToUpper
        For Each p In Paises()
            If t = p.nombrPaisSTR.ToUpper OrElse t = p.codigoLargoStrPaisSTR OrElse t = p.codigoCortoStrPaisSTR OrElse t = p.codigoNumPaisSTR Then
                Return CInt(p.codigoNumPaisSTR)
            End If
        Next
        Return CodigosPaises.Vzla
    End Function

    Friend Function Dev_Data_Integrated_Countries(ByVal codigo As Integer) As DataCountryIntegred
        For Each p In Paises()
            If CInt(p.codigoNumPaisSTR) = codigo Then Return p
        Next
        Return Paises()(0)
    End Function
End Class
