' Routes cash-closing requests to the driver class for a fiscal printer model, which is given as
' the exact display string the caller holds. Each of the four public functions follows one
' pattern. It compares the model string against fixed literals in an If/ElseIf chain, creates a
' new driver object in the first matching branch, calls one method on it and returns that method's
' Boolean. Set_CierreOperador also forwards a number that varies by model, a parameter string and,
' for some drivers, two grids. These functions read or write no fields of the class, so nothing
' here ties them to a calling order.
Imports System.Xml.XPath
Imports System.Web.Script.Serialization
Imports System.IO.Ports
Partial Public Class Fiscales

#Region "METODOS PARA CIERRE DE CAJA"

    ''' <summary>
    ''' Sends the operator closing for the given model. The integer passed first to each driver
    ''' method is fixed per model group. For example, a BIXOLON SRP-350 leads to BIO_Operador(56,
    ''' parametros), while an SRP-280 leads to BIO_Operador(40, parametros) on the same driver
    ''' class. parametros is forwarded untouched in every branch, but objtt1 and objtt2 reach only
    ''' the Pnp, TorroBex, Bematech and Vmax drivers.
    ''' </summary>
    Public Function Set_CierreOperador(ByVal ModelodeImpresionDoc As String, ByVal parametros As String, ByVal objtt1 As DataGridView, ByVal objtt2 As DataGridView) As Boolean
        ' Stays at its default False when no branch matches, which is what the caller gets for an
        ' unknown or misspelled model name.
        Dim result As Boolean

        ' Each test is plain string equality under the project's Option Compare setting, so the
        ' model text must match the literal including spacing and punctuation, e.g. "Impresora
        ' Fiscal Vmax 223/224".
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Then

            Dim fiscal As New FiscalPrinters_TheFactory
            ' The SRP-280 uses the same driver class as the SRP-350 group below, but it passes 40
            ' rather than 56.
            result = fiscal.BIO_Operador(40, parametros)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or
            ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or
            ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or
            ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Then

            ' Reached by any of the five models in the condition above. Or evaluates every
            ' comparison, but with plain string tests that affects only cost, not which branch
            ' runs.
            Dim fiscal As New FiscalPrinters_TheFactory
            result = fiscal.BIO_Operador(56, parametros)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or
            ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Then

            ' ACLAS PP9 and PP9 PLUS pass 40, the same value and method as the SRP-280.
            Dim fiscal As New FiscalPrinters_TheFactory
            result = fiscal.BIO_Operador(40, parametros)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Then

            ' ElseIf stops at the first true condition, so a Dascom Tally 1140 is handled here
            ' with 56. The later branch that also lists the 1140 is never reached for it.
            Dim fiscal As New FiscalPrinters_TheFactory
            result = fiscal.BIO_Operador(56, parametros)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or
            ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or
            ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Then

            ' The three HKA models pass 61 to the same TheFactory method.
            Dim fiscal As New FiscalPrinters_TheFactory
            result = fiscal.BIO_Operador(61, parametros)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Then

            ' Pantum 3100DL also goes through FiscalPrinters_TheFactory, passing 78.
            Dim fiscal As New FiscalPrinters_TheFactory
            result = fiscal.BIO_Operador(78, parametros)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal OKI" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Then

            ' Because the 1140 is caught earlier, only OKI, Tally 1125 and Tally 1125_OLD arrive
            ' here, and all pass 80.
            Dim fiscal As New FiscalPrinters_TheFactory
            result = fiscal.BIO_Operador(80, parametros)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or
            ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Then

            ' The PNP branches are the first in this chain that also hand over both grids. PFII
            ' 220 and pnpd DT01 pass 38.
            Dim fiscal As New FiscalPrinters_Pnp
            result = fiscal.PNP_OPERADOR(38, parametros, objtt1, objtt2)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then

            ' PFII 300 calls the same PNP_OPERADOR method as the other PNP models, but passes 78
            ' instead of 38.
            Dim fiscal As New FiscalPrinters_Pnp
            result = fiscal.PNP_OPERADOR(78, parametros, objtt1, objtt2)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then

            ' Rigazsa is driven through FiscalPrinters_TorroBex. The class name does not follow the
            ' model name, so look up the class here rather than guessing it.
            Dim fiscal As New FiscalPrinters_TorroBex

            ' Passes 38, the same value as the PFII 220 group, together with both grids.
            result = fiscal.RIG_OPERADOR(38, parametros, objtt1, objtt2)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or
            ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or
            ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then

            ' Bematech MP-2100, MP-4000 and the Solux SX-MP-4200 share FiscalPrinters_Bematech,
            ' the value 40 and both grids.
            Dim fiscal As New FiscalPrinters_Bematech
            result = fiscal.BM_Operador(40, parametros, objtt1, objtt2)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Then

            ' Vmax models are split into three groups by the first argument: 40 here, then 48 and
            ' 80 in the next two branches, all going to Vx_OPERADOR with both grids.
            Dim fiscal As New FiscalPrinters_Vmax
            result = fiscal.Vx_OPERADOR(40, parametros, objtt1, objtt2)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Then

            ' Vmax 580, ISC-880, Toshiba 6145 and 801 pass 48.
            Dim fiscal As New FiscalPrinters_Vmax
            result = fiscal.Vx_OPERADOR(48, parametros, objtt1, objtt2)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then

            ' Vmax 300 is the only Vmax model that passes 80.
            Dim fiscal As New FiscalPrinters_Vmax
            result = fiscal.Vx_OPERADOR(80, parametros, objtt1, objtt2)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or
            ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then

            ' The Sewoo models and the Devtech below call a method with the same name,
            ' QUO_Operador, on two different classes. Moving a model between these branches
            ' changes which class handles it.
            Dim fiscal As New FiscalPrinters_CorpEcrs
            result = fiscal.QUO_Operador(40, parametros)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then

            ' Devtech DTP-80I goes to FiscalPrinters_IICorpEcrs, also with 40 and no grids.
            Dim fiscal As New FiscalPrinters_IICorpEcrs
            result = fiscal.QUO_Operador(40, parametros)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then

            ' LANNEREL R1 passes 40 and the parameter string only.
            Dim fiscal As New FiscalPrinters_Lannerel
            result = fiscal.LANNEREL_Operador(40, parametros)

        End If

        ' Returns the chosen driver's Boolean unchanged. Nothing here retries or falls back to
        ' another driver when it reports False.
        Return result

    End Function

    ''' <summary>
    ''' Requests an X reading for the model. Unlike the operator closing, every model of one driver
    ''' class shares a single branch and no arguments are passed. Supporting another model therefore
    ''' means adding its literal to the condition of the right driver.
    ''' </summary>
    Public Function Set_CierreX(ByVal ModelodeImpresionDoc As String) As Boolean
        ' Stays False unless a branch runs, so an unlisted model reports failure.
        Dim result As Boolean

        '************************************************************************************************************
        'COMANDO PARA LA IMPRESION DE LECTURA X
        '************************************************************************************************************
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or
            ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or
            ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or
            ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or
            ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or
            ModelodeImpresionDoc = "Impresora Fiscal OKI" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or
            ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or
            ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or
            ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or
            ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or
            ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or
            ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then

            ' All sixteen models in this condition, including the HKA, Pantum and STAR models, use
            ' FiscalPrinters_TheFactory for the X reading.
            Dim fiscal As New FiscalPrinters_TheFactory
            result = fiscal.BIO_CierreX()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or
            ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or
            ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then

            ' All three PNP models share PNPCierreX, whatever value they pass in the operator
            ' closing.
            Dim fiscal As New FiscalPrinters_Pnp
            result = fiscal.PNPCierreX()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or
            ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or
            ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then

            ' Bematech and Solux models use BM_CierreX with no arguments.
            Dim fiscal As New FiscalPrinters_Bematech
            result = fiscal.BM_CierreX()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then

            Dim fiscal As New FiscalPrinters_TorroBex

            ' Rigazsa again goes to FiscalPrinters_TorroBex, this time through RIGCierreX.
            result = fiscal.RIGCierreX()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then

            ' All seven Vmax models share this one branch here, although the operator closing
            ' splits them into three groups by value.
            Dim fiscal As New FiscalPrinters_Vmax
            result = fiscal.Vx_CierreX()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or
            ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then

            ' The Sewoo models use FiscalPrinters_CorpEcrs, and the Devtech below uses
            ' FiscalPrinters_IICorpEcrs, with the same method name on both.
            Dim fiscal As New FiscalPrinters_CorpEcrs
            result = fiscal.QUO_CierreX()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then

            Dim fiscal As New FiscalPrinters_IICorpEcrs
            result = fiscal.QUO_CierreX()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then

            Dim fiscal As New FiscalPrinters_Lannerel
            ' LANNEREL R1 has its own driver class and method.
            result = fiscal.LANNEREL_CierreX()

        End If

        ' Each call creates a new driver object, and this function keeps no reference to it after
        ' returning.
        Return result

    End Function

    ''' <summary>
    ''' Requests the daily Z closing. It maps models to drivers exactly as Set_CierreX and
    ''' Get_CheckPF do. A model listed in only some of these functions returns False from the others
    ''' without contacting any printer.
    ''' </summary>
    Public Function Set_CierreZ(ByVal ModelodeImpresionDoc As String) As Boolean
        Dim result As Boolean

        '************************************************************************************************************
        'COMANDO PARA LA IMPRESION DE CIERRE DEL DIA
        '************************************************************************************************************
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or
            ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or
            ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or
            ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or
            ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or
            ModelodeImpresionDoc = "Impresora Fiscal OKI" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or
            ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or
            ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or
            ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or
            ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or
            ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or
            ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then

            Dim fiscal As New FiscalPrinters_TheFactory
            ' The sixteen TheFactory models share BIO_CierreZ with no arguments.
            result = fiscal.BIO_CierreZ()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or
            ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or
            ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then

            Dim fiscal As New FiscalPrinters_Pnp
            ' The three PNP models share PNPCierreZ.
            result = fiscal.PNPCierreZ()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then

            Dim fiscal As New FiscalPrinters_TorroBex

            ' Rigazsa's Z closing is RIGCierreZ on FiscalPrinters_TorroBex.
            result = fiscal.RIGCierreZ()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or
            ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or
            ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then

            Dim fiscal As New FiscalPrinters_Bematech
            ' Bematech and Solux models call BM_CierreZ.
            result = fiscal.BM_CierreZ()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then

            Dim fiscal As New FiscalPrinters_Vmax
            ' All seven Vmax models call Vx_CierreZ in one branch.
            result = fiscal.Vx_CierreZ()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or
            ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then

            Dim fiscal As New FiscalPrinters_CorpEcrs
            ' Sewoo models reach QUO_CierreZ on FiscalPrinters_CorpEcrs.
            result = fiscal.QUO_CierreZ()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then

            Dim fiscal As New FiscalPrinters_IICorpEcrs
            ' The Devtech reaches a method of the same name on FiscalPrinters_IICorpEcrs.
            result = fiscal.QUO_CierreZ()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then

            Dim fiscal As New FiscalPrinters_Lannerel
            ' LANNEREL R1 calls LANNEREL_CierreZ.
            result = fiscal.LANNEREL_CierreZ()

        End If

        ' Returns False for an unlisted model, otherwise the driver's own result.
        Return result

    End Function

    ''' <summary>
    ''' Queries the printer for the given model and returns the driver's Boolean. It uses the same
    ''' branches as Set_CierreZ, but Bematech and Solux models answer through BM_NumeroFCT instead
    ''' of a method named as a printer check.
    ''' </summary>
    Public Function Get_CheckPF(ByVal ModelodeImpresionDoc As String) As Boolean
        Dim result As Boolean

        ' The model list matches the TheFactory list in Set_CierreX and Set_CierreZ, literal for
        ' literal.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or
            ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or
            ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or
            ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or
            ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or
            ModelodeImpresionDoc = "Impresora Fiscal OKI" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or
            ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or
            ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or
            ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or
            ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or
            ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or
             ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or
             ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then

            Dim fiscal As New FiscalPrinters_TheFactory
            ' The TheFactory models call BIO_CheckPrinter with no arguments.
            result = fiscal.BIO_CheckPrinter()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or
            ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or
            ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then

            Dim fiscal As New FiscalPrinters_Pnp
            ' The three PNP models call PNPCheckPrinter.
            result = fiscal.PNPCheckPrinter()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then

            Dim fiscal As New FiscalPrinters_TorroBex

            ' Rigazsa calls RIGCheckPrinter on FiscalPrinters_TorroBex.
            result = fiscal.RIGCheckPrinter()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or
            ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or
            ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then

            Dim fiscal As New FiscalPrinters_Bematech
            ' For this group the result is whatever BM_NumeroFCT returns, so True or False here
            ' reflects that call's outcome.
            result = fiscal.BM_NumeroFCT()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then

            Dim fiscal As New FiscalPrinters_Vmax
            ' All Vmax models call Vx_CheckPrinter.
            result = fiscal.Vx_CheckPrinter()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or
            ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then

            Dim fiscal As New FiscalPrinters_CorpEcrs
            ' Sewoo models call QUO_CheckPrinter on FiscalPrinters_CorpEcrs.
            result = fiscal.QUO_CheckPrinter()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then

            Dim fiscal As New FiscalPrinters_IICorpEcrs
            ' The Devtech calls QUO_CheckPrinter on FiscalPrinters_IICorpEcrs.
            result = fiscal.QUO_CheckPrinter()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then

            Dim fiscal As New FiscalPrinters_Lannerel
            ' LANNEREL R1 calls LANNEREL_CheckPrinter.
            result = fiscal.LANNEREL_CheckPrinter()

        End If

        ' A caller cannot tell an unknown model from a driver that returned False, since both give
        ' the same result.
        Return result

    End Function

#End Region
End Class
