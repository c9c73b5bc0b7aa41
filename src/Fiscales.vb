' Routes fiscal-printer operations to a per-model driver class, chosen by exact comparison of the
' model name string against fixed lists. Each method repeats the same chain of model families and
' creates a new driver instance inside the matching branch, so no state is shared between calls.
' Only some families do real work in each operation; the rest return False or exit without
' contacting a driver. A model name that matches no list falls through to the end of the method
' and gets the same result as an unsupported family.
Imports System.Drawing.Printing

Imports System.Drawing.Imaging
Imports ZXing
Imports ZXing.Common

Partial Public Class Fiscales

    ''' <summary>
    ''' Only the Devtech DTP-80I and LANNEREL R1 models ask their driver whether the printer is
    ''' reachable. Every other listed model returns False without contacting the printer, so False
    ''' here does not prove the printer is offline.
    ''' </summary>
    Public Function Get_IpPrinterPF(ByVal ModelodeImpresionDoc As String) As Boolean
        ' The sixteen names in this first group form one family, and the same list opens every
        ' method here. Adding a model to this family means adding it to each method's first
        ' condition. Because VB's Or does not short-circuit, every comparison is evaluated even
        ' after one matches, but the branch result is the same.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Return False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Return False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Return False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Return False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Then
            Dim aspx_vv As New FiscalPrinters_Vmax
            Return False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Dim aspx_ss As New FiscalPrinters_CorpEcrs
            Return False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            ' The driver's answer is returned unchanged. This branch and the LANNEREL one are the only
            ' paths that can yield True.
            Dim aspx_ss As New FiscalPrinters_IICorpEcrs
            Return aspx_ss.QUO_GetIpPrinterFP()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim aspx_ss As New FiscalPrinters_Lannerel
            Return aspx_ss.LANNEREL_GetIpPrinterFP()
        End If
        ' Unlisted names end up here, and so do empty and Nothing model names, because VB compares
        ' a Nothing string as an empty string rather than throwing.
        Return False
    End Function


    ''' <summary>
    ''' Passes mensajea to BIO_AsignarMensaje on a new FiscalPrinters_TheFactory instance, but only
    ''' for the first family. Every other listed family exits at once. LANNEREL R1 and unlisted
    ''' names also end without any action. Because the sub returns nothing, a caller cannot tell
    ''' whether the message reached a printer. For example, "Impresora Fiscal HKA 80" is forwarded,
    ''' while "Impresora Fiscal Rigazsa" is silently skipped.
    ''' </summary>
    Public Sub SET_AsignarMensaje(ByVal ModelodeImpresionDoc As String, ByVal mensajea As String)
        ' This is the same sixteen-model family as in Get_IpPrinterPF. Only these models reach a
        ' driver call in this sub.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim aspx_tf As New FiscalPrinters_TheFactory
            aspx_tf.BIO_AsignarMensaje(mensajea)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224 OLD" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
        End If
    End Sub


    
    ''' <summary>
    ''' For the first family, sends mensajea and then the literal "A" through two BIO_Enviar calls
    ''' on one FiscalPrinters_TheFactory instance. All other families, and unlisted names, return
    ''' without sending anything.
    ''' </summary>
    Public Sub SET_AsignarFlats(ByVal ModelodeImpresionDoc As String, ByVal mensajea As String)
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim aspx_tf As New FiscalPrinters_TheFactory
            ' The order matters: mensajea goes out before "A". The Boolean results of both calls
            ' are discarded, so a failed first send does not stop the second. If the first call
            ' throws, "A" is never sent.
            aspx_tf.BIO_Enviar(mensajea)
            ' This is a separate call on the same instance, rather than mensajea with "A"
            ' appended. Whatever the driver does per call happens twice.
            aspx_tf.BIO_Enviar("A")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224 OLD" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
        End If
    End Sub

    ''' <summary>
    ''' Returns a driver's Boolean result for three families only: the first family via
    ''' BIO_Enviar("D"), Rigazsa via FiscalPrinters_TorroBex, and Bematech MP-2100/MP-4000 plus
    ''' Solux SX-MP-4200 via FiscalPrinters_Bematech. Every other listed family, and any unlisted
    ''' name, returns False. A False result is therefore ambiguous between a driver reporting
    ''' failure and a model with no such operation. For example, "Impresora Fiscal Solux SX-MP-4200"
    ''' returns BM_ProgramaImprime(), while "Impresora Fiscal Vmax 300" returns False without a
    ''' call.
    ''' </summary>
    Public Function SET_ImprimirProgram(ByVal ModelodeImpresionDoc As String) As Boolean
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim aspx_tf As New FiscalPrinters_TheFactory
            ' This method passes on the Boolean that BIO_Enviar returns, whereas SET_AsignarFlats
            ' discards it for its own sends.
            Return aspx_tf.BIO_Enviar("D")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Dim aspx_ss As New FiscalPrinters_TorroBex
            ' The Rigazsa model is served by FiscalPrinters_TorroBex rather than a class named
            ' after it. Changing this mapping affects only this method, since the other methods
            ' exit for Rigazsa.
            Return aspx_ss.RIGProgramaPrint()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Return False 'No hay operacion
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Dim aspx_bmt As New FiscalPrinters_Bematech
            ' Solux SX-MP-4200 shares the Bematech driver with the two Bematech models.
            Return aspx_bmt.BM_ProgramaImprime()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224 OLD" Then
            Return False 'No hay operacion
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Dim aspx_ss As New FiscalPrinters_CorpEcrs
            Return False 'No hay operacion
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim aspx_ss As New FiscalPrinters_IICorpEcrs
            Return False 'No hay operacion
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim aspx_ss As New FiscalPrinters_Lannerel
            Return False 'No hay operacion
        End If
        ' This line is reached only by names that match no branch above, because every listed
        ' branch returns on its own.
        Return False
    End Function
End Class
