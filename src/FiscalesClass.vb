' Routes three receipt-printer actions (opening the cash drawer, printing a numbered payment
' receipt, and printing a point-of-sale payment detail) to one of several driver classes, chosen
' by comparing a model description string against fixed literals. Each public method runs its own
' If/ElseIf chain from the top, creates a fresh driver instance for the first branch that matches,
' and returns that driver's Boolean result directly. No fields or state are shared between the
' methods or between calls, so they can be called in any order. A model string that matches no
' branch makes the function end without a Return, which in Visual Basic yields False, the Boolean
' default.
Imports System.Web.UI.WebControls

Partial Public Class Fiscales


    ''' <summary>
    ''' Opens the cash drawer through the driver for the given model. opt1 reaches only the
    ''' FiscalPrinters_TheFactory branch. The PNP, TorroBex, Bematech and Vmax drivers are called
    ''' with no argument, and the CorpEcrs, IICorpEcrs and Lannerel drivers always receive 0, so a
    ''' nonzero opt1 has no effect for those models.
    ''' </summary>
    Public Function Set_GavetaOpen(ByVal ModelodeImpresionDoc As String, Optional ByVal opt1 As Single = 0) As Boolean 'OPEN EL CAJON

        ' Matching is whole-string equality against each literal, so a model string with other
        ' spelling, extra spaces or an added suffix matches nothing and the method returns False.
        ' Adding a model means adding its exact string to the right branch in each of the three
        ' methods, because each method keeps its own lists.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or
           ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or
           ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or
           ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or
           ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or
           ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or
           ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            ' Every model in this list shares one drawer call, even though both receipt methods
            ' below split these same models into groups that pass different numbers.
            Dim Kk As New FiscalPrinters_TheFactory
            Return Kk.BIO_GavetaOpenIt(opt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or
               ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Dim Kk As New FiscalPrinters_Pnp
            Return Kk.PNPGavetaRJ11()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Dim Kk As New FiscalPrinters_TorroBex
            Return Kk.RIGGavetaRJ11()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Dim Kk As New FiscalPrinters_Bematech
            Return Kk.BM_RJ11()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or
               ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or
               ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or
               ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then
            Dim Kk As New FiscalPrinters_Vmax
            Return Kk.Vx_RJ11()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Dim kk As New FiscalPrinters_CorpEcrs
            Return kk.QUO_GavetaOpenIt(0)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            ' FiscalPrinters_IICorpEcrs is a separate class from the CorpEcrs driver in the branch
            ' above, called with the same method name and argument.
            Dim kk As New FiscalPrinters_IICorpEcrs
            Return kk.QUO_GavetaOpenIt(0)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim kk As New FiscalPrinters_Lannerel
            Return kk.LANNEREL_GavetaOpenIt(0)
        End If
    End Function


    ''' <summary>
    ''' Prints a payment receipt for number NroRecibo and passes alldata to the driver as given. The
    ''' third argument of each driver call is a per-model number fixed in this chain. Example:
    ''' "Impresora Fiscal HKA 80" fails the first two conditions, matches the third and returns
    ''' FiscalPrinters_TheFactory.BIO_ReciboPago(NroRecibo, alldata, 61). Unlike Set_RecibosPOS, the
    ''' inputs are not checked before the driver is created.
    ''' </summary>
    Public Function Set_ReciboAll(ByVal ModelodeImpresionDoc As String, ByVal NroRecibo As Integer, alldata As Object) As Boolean

        ' This model has its own branch only because its number, 42, differs from the 56 used by
        ' the next group. Both groups call the same driver method.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Then
            Dim Kk As New FiscalPrinters_TheFactory
            Return Kk.BIO_ReciboPago(NroRecibo, alldata, 42)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or
               ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Then
            Dim Kk As New FiscalPrinters_TheFactory
            Return Kk.BIO_ReciboPago(NroRecibo, alldata, 56)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Then
            Dim Kk As New FiscalPrinters_TheFactory
            Return Kk.BIO_ReciboPago(NroRecibo, alldata, 61)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Then
            Dim Kk As New FiscalPrinters_TheFactory
            Return Kk.BIO_ReciboPago(NroRecibo, alldata, 78)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Then
            Dim Kk As New FiscalPrinters_TheFactory
            Return Kk.BIO_ReciboPago(NroRecibo, alldata, 40)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Then
            Dim Kk As New FiscalPrinters_TheFactory
            Return Kk.BIO_ReciboPago(NroRecibo, alldata, 80)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Then
            Dim Kk As New FiscalPrinters_Pnp
            Return Kk.PNP_ReciboPago(NroRecibo, alldata, 38)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            ' Same driver call and the same 38 as the branch above. The split matters only in
            ' Set_RecibosPOS, where this model is given 78 instead.
            Dim Kk As New FiscalPrinters_Pnp
            Return Kk.PNP_ReciboPago(NroRecibo, alldata, 38)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Dim Kk As New FiscalPrinters_TorroBex
            Return Kk.RIG_ReciboPago(NroRecibo, alldata, 38)


        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or
                ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            ' The Bematech driver receives 40 here, while its POS call further down takes no
            ' number at all.
            Dim kk As New FiscalPrinters_Bematech
            Return kk.BM_ReciboPago(NroRecibo, alldata, 40)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Then

            ' The Vmax models are split across three branches by number: 40 here, 48 for the next
            ' group and 80 for the last single model. Set_RecibosPOS repeats the same grouping and
            ' numbers.
            Dim kk As New FiscalPrinters_Vmax
            Return kk.Vx_ReciboPago(NroRecibo, alldata, 40)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Then

            Dim kk As New FiscalPrinters_Vmax
            Return kk.Vx_ReciboPago(NroRecibo, alldata, 48)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then

            Dim kk As New FiscalPrinters_Vmax
            Return kk.Vx_ReciboPago(NroRecibo, alldata, 80)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Or ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Or
           ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            ' This branch comes before the Sewoo, Devtech and LANNEREL branches further down, and its
            ' condition lists all four models. Their payment receipts are therefore printed
            ' through FiscalPrinters_CorpEcrs at width 48 here. The first matching ElseIf wins, so
            ' the driver for one of these models only changes if it is taken out of this list.
            Dim ddd As New FiscalPrinters_CorpEcrs
            Return ddd.QUO_ReciboPago(NroRecibo, alldata, 48)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Dim kk As New FiscalPrinters_CorpEcrs
            Return kk.QUO_ReciboPago(NroRecibo, alldata, 48)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim kk As New FiscalPrinters_IICorpEcrs
            Return kk.QUO_ReciboPago(NroRecibo, alldata, 48)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim kk As New FiscalPrinters_Lannerel
            Return kk.LANNEREL_ReciboPago(NroRecibo, alldata, 48)
        End If
    End Function

    ''' <summary>
    ''' Prints a point-of-sale payment detail passed as one string, which each driver receives
    ''' unchanged. The model groups and their numbers follow Set_ReciboAll except for the branches
    ''' noted below.
    ''' </summary>
    Public Function Set_RecibosPOS(ByVal ModelodeImpresionDoc As String, ByVal detallepago As String) As Boolean

        ' In Visual Basic a Nothing string compares equal to "", so both an empty detail and a
        ' missing one return False before any model is checked. An unmatched model string also
        ' returns False, so the result alone does not tell a caller which of these cases happened.
        If detallepago = "" Then Return False

        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Then
            Dim Kk As New FiscalPrinters_TheFactory
            Return Kk.BIO_ReciboPOS(detallepago, 42)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or
               ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Then
            Dim Kk As New FiscalPrinters_TheFactory
            Return Kk.BIO_ReciboPOS(detallepago, 56)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Then
            Dim Kk As New FiscalPrinters_TheFactory
            Return Kk.BIO_ReciboPOS(detallepago, 61)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Then
            Dim Kk As New FiscalPrinters_TheFactory
            Return Kk.BIO_ReciboPOS(detallepago, 78)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Then
            Dim Kk As New FiscalPrinters_TheFactory
            Return Kk.BIO_ReciboPOS(detallepago, 40)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Then
            Dim Kk As New FiscalPrinters_TheFactory
            Return Kk.BIO_ReciboPOS(detallepago, 80)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Then
            Dim Kk As New FiscalPrinters_Pnp
            Return Kk.PNP_ReciboPos(detallepago, 38)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            ' This model gets 78 here but 38 in Set_ReciboAll. The two methods keep their numbers
            ' separately, so changing one does not affect the other.
            Dim Kk As New FiscalPrinters_Pnp
            Return Kk.PNP_ReciboPos(detallepago, 78)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Dim Kk As New FiscalPrinters_TorroBex
            Return Kk.RIG_ReciboPos(detallepago, 38)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or
                ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Dim kk As New FiscalPrinters_Bematech
            ' BM_ReciboPos takes no numeric argument, unlike every other driver call in this
            ' chain.
            Return kk.BM_ReciboPos(detallepago)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Then
            Dim kk As New FiscalPrinters_Vmax
            Return kk.Vx_ReciboPos(detallepago, 40)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or
               ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Then
            Dim kk As New FiscalPrinters_Vmax
            Return kk.Vx_ReciboPos(detallepago, 48)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then
            Dim kk As New FiscalPrinters_Vmax
            Return kk.Vx_ReciboPos(detallepago, 80)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Dim kk As New FiscalPrinters_CorpEcrs
            ' Each of the last three branches here is reached by its own models. So for POS
            ' details the IICorpEcrs and Lannerel drivers handle their models, while the payment
            ' receipt chain sends all four of these models to FiscalPrinters_CorpEcrs.
            Return kk.QUO_ReciboPOS(detallepago, 48)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim kk As New FiscalPrinters_IICorpEcrs
            Return kk.QUO_ReciboPOS(detallepago, 48)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim kk As New FiscalPrinters_Lannerel
            ' Uses the same 48 as the other two branches of this group and as the matching branch
            ' in Set_ReciboAll.
            Return kk.LANNEREL_ReciboPOS(detallepago, 48)
        End If
    End Function

End Class
