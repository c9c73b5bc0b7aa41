' Routes fiscal printer operations to a driver class chosen by exact match on the full model text
' in ModelodeImpresionDoc. Header and footer changes, cheque slip printing, cheque reading and
' sequence-number queries each create a new driver object per call and return its result
' unchanged. GET_Restricci_Money only looks up per-model amount limits from literals and compares
' an amount against them. No state is kept between calls, so the methods can be called in any
' order. Models with no branch get False, an empty string, a 0.0 limit or a "not defined" text,
' depending on the method.
Option Strict On
Imports System.Data.SqlClient
Imports System
Imports System.Math
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports PrtFiscal_DevPrSeInst
Partial Public Class Fiscales

    ''' <summary>
    ''' Passes the eight header lines t1 to t8 unchanged to the driver for the model group. The
    ''' comparisons use Or, not OrElse, so every equality in a condition is evaluated even after one
    ''' matches. A model text that matches no branch reaches End Function without a Return, so the
    ''' function yields the Boolean default, False. The caller cannot tell that result apart from a
    ''' driver that reported failure.
    ''' </summary>
    Public Function SET_CambiarEncabezados(ByVal ModelodeImpresionDoc As String, ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String, ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String) As Boolean


        ' This group of models shares one driver, FiscalPrinters_TheFactory. SET_CambiarPiePagna
        ' and Get_UltimosSecuenciales list the same models, so adding a model here means adding it
        ' in those conditions too.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or
           ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or
           ModelodeImpresionDoc = "Impresora Fiscal OKI" Or
           ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or
           ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or
           ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or
           ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or
           ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" _
        Then

            ' A new driver object is built on every call, so nothing set up by an earlier call
            ' carries over through this method.
            Dim lfunction As New FiscalPrinters_TheFactory

            Return lfunction.BIO_CambiarEncabezados(t1, t2, t3, t4, t5, t6, t7, t8)

            ''PNP####
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            ' These PNP models return False at once, and no driver object is created.
            Return False

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            ' Rigazsa is treated the same way: immediate False with no driver call.
            Return False

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or
               ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or
               ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            ' The Bematech and Solux models return False here, although Get_UltimosSecuenciales
            ' does reach a Bematech driver for them.
            Return False

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" _
            Then

            Dim lfunction As New FiscalPrinters_Vmax

            ' The Vmax branches differ only in the last argument. This group passes 40, the 580
            ' group passes 48 and the Vmax 300 passes 80.
            Return lfunction.Vx_CambiarEncabezados(t1, t2, t3, t4, t5, t6, t7, t8, 40)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or
               ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" _
            Then

            Dim lfunction As New FiscalPrinters_Vmax

            Return lfunction.Vx_CambiarEncabezados(t1, t2, t3, t4, t5, t6, t7, t8, 48)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then

            Dim lfunction As New FiscalPrinters_Vmax

            Return lfunction.Vx_CambiarEncabezados(t1, t2, t3, t4, t5, t6, t7, t8, 80)


        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or
               ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            ' The two Sewoo models use FiscalPrinters_CorpEcrs, while the Devtech branch below
            ' calls a method of the same name on a different class, FiscalPrinters_IICorpEcrs.
            Dim lfunction As New FiscalPrinters_CorpEcrs

            Return lfunction.QUO_CambiarEncabezados(t1, t2, t3, t4, t5, t6, t7, t8)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim lfunction As New FiscalPrinters_IICorpEcrs

            Return lfunction.QUO_CambiarEncabezados(t1, t2, t3, t4, t5, t6, t7, t8)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim lfunction As New FiscalPrinters_Lannerel

            ' LANNEREL is the last branch; anything after it falls through to the implicit False.
            Return lfunction.LANNEREL_CambiarEncabezados(t1, t2, t3, t4, t5, t6, t7, t8)
        End If

    End Function

    ''' <summary>
    ''' Footer counterpart of SET_CambiarEncabezados, with the same model groups, the same per-call
    ''' driver creation and the same implicit False for unmatched models. The Vmax calls pass the
    ''' same trailing values of 40, 48 and 80 to Vx_CambiarPiedePagina.
    ''' </summary>
    Public Function SET_CambiarPiePagna(ByVal ModelodeImpresionDoc As String, ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String, ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String) As Boolean


        ' This model list must stay in step with the header routing above, or a model could accept
        ' headers but not footers.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or
           ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or
           ModelodeImpresionDoc = "Impresora Fiscal OKI" Or
           ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or
           ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or
           ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or
           ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or
           ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" _
        Then

            Dim lfunction As New FiscalPrinters_TheFactory

            Return lfunction.BIO_CambiarPiedePagina(t1, t2, t3, t4, t5, t6, t7, t8)

            ''PNP####
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            ' PNP, Rigazsa, Bematech and Solux all get False without a driver call, exactly as in
            ' the header routing.
            Return False

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Return False

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or
               ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or
               ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Return False

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" _
            Then

            Dim lfunction As New FiscalPrinters_Vmax

            Return lfunction.Vx_CambiarPiedePagina(t1, t2, t3, t4, t5, t6, t7, t8, 40)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or
               ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" _
            Then

            Dim lfunction As New FiscalPrinters_Vmax

            Return lfunction.Vx_CambiarPiedePagina(t1, t2, t3, t4, t5, t6, t7, t8, 48)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then

            Dim lfunction As New FiscalPrinters_Vmax

            Return lfunction.Vx_CambiarPiedePagina(t1, t2, t3, t4, t5, t6, t7, t8, 80)


        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or
               ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Dim lfunction As New FiscalPrinters_CorpEcrs

            Return lfunction.QUO_CambiarPiedePagina(t1, t2, t3, t4, t5, t6, t7, t8)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim lfunction As New FiscalPrinters_IICorpEcrs

            Return lfunction.QUO_CambiarPiedePagina(t1, t2, t3, t4, t5, t6, t7, t8)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim lfunction As New FiscalPrinters_Lannerel

            Return lfunction.LANNEREL_CambiarPiedePagina(t1, t2, t3, t4, t5, t6, t7, t8)
        End If

    End Function

    ''' <summary>
    ''' Only the STAR HSP7000 can print a cheque slip. Amount, client and date go to BIO_ChequeSlip
    ''' as given; the date stays a string, so its format is whatever the caller supplies.
    ''' </summary>
    Public Function Set_Cheques1(ByVal ModelodeImpresionDoc As String, ByVal etotalcheque As Double, ByVal ecliente As String, ByVal lafecha As String) As Boolean

        If ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim lfunction As New FiscalPrinters_TheFactory

            Return lfunction.BIO_ChequeSlip(etotalcheque, ecliente, lafecha)

        Else
            ' For any other model a modal message box is shown before returning False, so this
            ' method interacts with the user and blocks until the box is closed.
            MsgBox("¡Impresora No compatible con Slip de Cheques", MsgBoxStyle.Exclamation, "Cheques y Endoso")
            Return False
        End If
    End Function

    ''' <summary>
    ''' The nine endorsement lines f1 to f9 are forwarded unchanged to the STAR HSP7000 driver.
    ''' Other models get the same warning box and False as in Set_Cheques1.
    ''' </summary>
    Public Function Set_ChequesEndoso(ByVal ModelodeImpresionDoc As String,
                                      ByVal f1 As String, ByVal f2 As String, ByVal f3 As String,
                                      ByVal f4 As String, ByVal f5 As String, ByVal f6 As String,
                                      ByVal f7 As String, ByVal f8 As String, ByVal f9 As String) As Boolean

        If ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim lfunction As New FiscalPrinters_TheFactory

            Return lfunction.BIO_ChequeEndosoSlip(f1, f2, f3, f4, f5, f6, f7, f8, f9)
        Else
            MsgBox("¡Impresora No compatible con Slip de Cheques", MsgBoxStyle.Exclamation, "Cheques y Endoso")
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns the text read from the cheque by BIO_ChequeRead on the STAR HSP7000. Other models
    ''' see a warning box and get an empty string, which callers must treat as "nothing read".
    ''' </summary>
    Public Function Set_ChequesRead(ByVal ModelodeImpresionDoc As String) As String

        If ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim lfunction As New FiscalPrinters_TheFactory

            Return lfunction.BIO_ChequeRead()

        Else
            MsgBox("¡Impresora No compatible con Lector Magnetico", MsgBoxStyle.Exclamation, "Lectura de Cheques")
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Looks up two limits for the model, e and ich, then uses iluv to pick a result. With iluv 0
    ''' it returns 1 if MontoMax exceeds e and 0 otherwise. With iluv 1 it does the same test
    ''' against ich. With any other iluv it returns ich itself. Example: for the BIXOLON SRP-280
    ''' with MontoMax 100000000 and iluv 0, 100000000 is greater than 99999999.99, so the result is
    ''' 1. With iluv 5 the result is 99999999.99.
    ''' </summary>
    Public Function GET_Restricci_Money(ByVal ModelodeImpresionDoc As String, ByVal MontoMax As Double, ByVal iluv As Integer) As Double
        ' Both limits are Doubles. The .99 literals are therefore binary approximations, and
        ' comparisons right at the boundary depend on Double rounding.
        Dim e, ich As Double
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Then
            ' The SRP-280 allows one digit fewer than the SRP-350 and SRP-812, whose limits are
            ' 999999999.99.
            e = 99999999.99
            ich = 99999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Then
            e = 999999999.99
            ich = 999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Then
            e = 99999999.99
            ich = 99999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Then
            e = 99999999.99
            ich = 99999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            e = 99999999.99
            ich = 99999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal OKI" Then
            ' The OKI has the smallest limits in the table, 9999999.99. An amount of 10000000 with
            ' iluv 0 or 1 already returns 1.
            e = 9999999.99
            ich = 9999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Then
            e = 999999999.99
            ich = 999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Then
            e = 999999999.99
            ich = 999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Then
            e = 999999999.99
            ich = 999999999.99
            GoTo final
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Then
            e = 999999999.99
            ich = 999999999.99
            GoTo final
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Then
            e = 999999999.99
            ich = 999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Then
            e = 999999999.99
            ich = 999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            ' The PNP, Rigazsa, Bematech MP-4000, Solux and most Vmax models share the largest
            ' limits, 9999999999.99.
            e = 9999999999.99
            ich = 9999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            e = 9999999999.99
            ich = 9999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Then
            ' Here e and ich differ by a factor of ten (99999999.99 against 999999999.99), so iluv
            ' 0 and iluv 1 can give different answers for the same amount. The Sewoo, Devtech and
            ' LANNEREL branches below share this split.
            e = 99999999.99
            ich = 999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or
               ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            e = 9999999999.99
            ich = 9999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 221/222" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 221/222 OLD" Then
            ' The Vmax 221/222 models have limits here, but the header and footer routers have no
            ' branch for them, so those methods return False for these models.
            e = 999999999.99
            ich = 999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224 OLD" Then
            ' This group includes "Vmax 223/224 OLD", which the header and footer methods do not
            ' list; only "Vmax 223/224" is routed there.
            e = 9999999999.99
            ich = 9999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Then
            e = 9999999999.99
            ich = 9999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then
            e = 9999999999.99
            ich = 9999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            e = 99999999.99
            ich = 999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            e = 99999999.99
            ich = 999999999.99
            GoTo final

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            e = 99999999.99
            ich = 999999999.99
            GoTo final

        Else
            ' An unknown model gets both limits at 0.0. Then any MontoMax above zero returns 1 for
            ' iluv 0 or 1, an amount of exactly 0 returns 0, and any other iluv returns 0.0.
            e = 0.0
            ich = 0.0

            GoTo final
        End If

' Every branch jumps here after setting both limits, so the decision below runs exactly once with
' e and ich always assigned.
final:
        ' The result is a Double used as a flag for iluv 0 and 1, where 1 means the amount is over
        ' the limit. Callers must compare it with 1 and 0 rather than read it as money.
        If iluv = 0 Then
            If MontoMax > e Then
                Return 1
            Else
                Return 0
            End If
        ElseIf iluv = 1 Then
            If MontoMax > ich Then
                Return 1
            Else
                Return 0
            End If
        Else
            ' Any iluv other than 0 or 1, including negative values, returns the ich limit, never
            ' e. The Bematech MP-2100 with iluv 2 therefore gives 999999999.99.
            Return ich
        End If
    End Function

    ''' <summary>
    ''' Only the shared driver group and the Bematech/Solux group report sequence numbers. Every
    ''' other model, including Vmax, PNP, Sewoo, Devtech and LANNEREL, gets the literal text "Función no
    ''' definida" as its result, so callers must check for that text.
    ''' </summary>
    Public Function Get_UltimosSecuenciales(ByVal ModelodeImpresionDoc As String) As String
        ' The same driver group as the header routing. Its result is whatever text BIO_Secnumbers
        ' produces, returned without parsing.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or
           ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or
           ModelodeImpresionDoc = "Impresora Fiscal OKI" Or
           ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or
           ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or
           ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or
           ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" _
        Then

            Dim lfunction As New FiscalPrinters_TheFactory

            Return lfunction.BIO_Secnumbers()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or
               ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or
               ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            ' The Bematech MP-2100, MP-4000 and Solux SX-MP-4200 use FiscalPrinters_Bematech here,
            ' the only method in this file that reaches that class.
            Dim lfunction As New FiscalPrinters_Bematech

            Return lfunction.BM_Secnumbers()

        Else
            Return "Función no definida"
        End If

        End Function

End Class
