' Routes fiscal-memory and audit-memory report requests to the printer driver class that matches a
' model name chosen by the caller. Each public function compares the model string against fixed
' groups of model names, creates a new driver object for the matching group and translates its
' generic arguments into that driver's own option codes. No state is kept between calls, since
' every driver object is local to one call. A model string that matches no group produces False in
' all three functions.
Option Strict Off
Option Explicit On

Imports TfhkaNet.IF.VE
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Data.OleDb

Partial Public Class Fiscales

    ''' <summary>
    ''' Asks the printer to report Z closures between two closure numbers. cmdorden picks the report
    ''' variant and is turned into a driver-specific code, so the same value can mean different
    ''' codes for different driver classes. Returns the driver's result, or False for an unknown
    ''' model.
    ''' </summary>
    Public Function GET_ReporteZporNumerosMF(ByVal ModelodeImpresionDoc As String, ByVal zeta1 As String, ByVal zeta2 As String, ByVal cmdorden As Short) As Boolean
        ' The model must match one of these strings exactly. All models listed here share
        ' FiscalPrinters_TheFactory and its option codes.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim BIO As New FiscalPrinters_TheFactory
            ' cmdorden 0 sends an empty option, 1 sends "I3S", and any other value, including
            ' negatives, sends "I3M".
            If cmdorden = 0 Then
                Return BIO.BIO_Report_NuZetaMF(zeta1, zeta2, "")
            ElseIf cmdorden = 1 Then
                Return BIO.BIO_Report_NuZetaMF(zeta1, zeta2, "I3S")
            Else
                Return BIO.BIO_Report_NuZetaMF(zeta1, zeta2, "I3M")
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            ' This driver uses single-letter codes: 0 gives "D", 1 gives "C", and anything else
            ' gives "M".
            Dim NTS As New FiscalPrinters_TorroBex
            If cmdorden = 0 Then
                Return NTS.RIGReport_NuZeta(zeta1, zeta2, "D")
            ElseIf cmdorden = 1 Then
                Return NTS.RIGReport_NuZeta(zeta1, zeta2, "C")
            Else
                Return NTS.RIGReport_NuZeta(zeta1, zeta2, "M")
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            ' Uses the same letter table as the FiscalPrinters_TorroBex branch, but calls the
            ' FiscalPrinters_Pnp method.
            Dim PNP As New FiscalPrinters_Pnp
            If cmdorden = 0 Then
                Return PNP.PNPReport_NuZeta(zeta1, zeta2, "D")
            ElseIf cmdorden = 1 Then
                Return PNP.PNPReport_NuZeta(zeta1, zeta2, "C")
            Else
                Return PNP.PNPReport_NuZeta(zeta1, zeta2, "M")
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            ' BM_Report_NuZeta takes no option argument, so all three cmdorden branches make the
            ' identical call.
            Dim BMC As New FiscalPrinters_Bematech
            If cmdorden = 0 Then
                Return BMC.BM_Report_NuZeta(zeta1, zeta2)
            ElseIf cmdorden = 1 Then
                Return BMC.BM_Report_NuZeta(zeta1, zeta2)
            Else
                Return BMC.BM_Report_NuZeta(zeta1, zeta2)
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then
            ' Both 0 and 1 map to "DIA", so only values other than 0 and 1 get "MES". For example,
            ' cmdorden 2 sends "MES".
            Dim VM As New FiscalPrinters_Vmax
            If cmdorden = 0 Then
                Return VM.Vx_Report_NuZeta(zeta1, zeta2, "DIA")
            ElseIf cmdorden = 1 Then
                Return VM.Vx_Report_NuZeta(zeta1, zeta2, "DIA")
            Else
                Return VM.Vx_Report_NuZeta(zeta1, zeta2, "MES")
            End If

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            ' This driver is always given an empty option, whatever cmdorden holds.
            Dim QUO As New FiscalPrinters_CorpEcrs
            If cmdorden = 0 Then
                Return QUO.QUO_Report_NuZetaMF(zeta1, zeta2, "")
            ElseIf cmdorden = 1 Then
                Return QUO.QUO_Report_NuZetaMF(zeta1, zeta2, "")
            Else
                Return QUO.QUO_Report_NuZetaMF(zeta1, zeta2, "")
            End If

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            ' Separate driver class with a method of the same name and the same empty option.
            ' Models in this branch do not share the object used in the previous branch.
            Dim QUO As New FiscalPrinters_IICorpEcrs
            If cmdorden = 0 Then
                Return QUO.QUO_Report_NuZetaMF(zeta1, zeta2, "")
            ElseIf cmdorden = 1 Then
                Return QUO.QUO_Report_NuZetaMF(zeta1, zeta2, "")
            Else
                Return QUO.QUO_Report_NuZetaMF(zeta1, zeta2, "")
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            ' Same pattern as the two previous branches: an empty option for every cmdorden.
            Dim LANNEREL As New FiscalPrinters_Lannerel
            If cmdorden = 0 Then
                Return LANNEREL.LANNEREL_Report_NuZetaMF(zeta1, zeta2, "")
            ElseIf cmdorden = 1 Then
                Return LANNEREL.LANNEREL_Report_NuZetaMF(zeta1, zeta2, "")
            Else
                Return LANNEREL.LANNEREL_Report_NuZetaMF(zeta1, zeta2, "")
            End If
        Else : Return False
        End If
    End Function


    ''' <summary>
    ''' Same routing as GET_ReporteZporNumerosMF, but zeta1 and zeta2 are passed to the date-range
    ''' methods. The result is assigned to the function name rather than returned. When no branch
    ''' matches, the final Else sets it to False.
    ''' </summary>
    Public Function Get_ReporteZporFechasMF(ByVal ModelodeImpresionDoc As String, ByVal zeta1 As String, ByVal zeta2 As String, ByVal cmdorden As Short) As Boolean

        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then

            ' The option codes here are "I2S" and "I2M", not the "I3" codes used by the
            ' number-range report. The empty option for cmdorden 0 is the same.
            Dim BIOS As New FiscalPrinters_TheFactory
            If cmdorden = 0 Then
                Get_ReporteZporFechasMF = BIOS.BIO_Report_FechasMF(zeta1, zeta2, "")
            ElseIf cmdorden = 1 Then
                Get_ReporteZporFechasMF = BIOS.BIO_Report_FechasMF(zeta1, zeta2, "I2S")
            Else
                Get_ReporteZporFechasMF = BIOS.BIO_Report_FechasMF(zeta1, zeta2, "I2M")
            End If

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            ' Same D/C/M table as the number-range report, sent to PNPReport_FechaZeta.
            Dim PNP As New FiscalPrinters_Pnp
            If cmdorden = 0 Then
                Get_ReporteZporFechasMF = PNP.PNPReport_FechaZeta(zeta1, zeta2, "D")
            ElseIf cmdorden = 1 Then
                Get_ReporteZporFechasMF = PNP.PNPReport_FechaZeta(zeta1, zeta2, "C")
            Else
                Get_ReporteZporFechasMF = PNP.PNPReport_FechaZeta(zeta1, zeta2, "M")
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            ' These branches test exclusive model strings, so this one sitting after the
            ' FiscalPrinters_Pnp branch changes no result.
            Dim RIG As New FiscalPrinters_TorroBex
            If cmdorden = 0 Then
                Get_ReporteZporFechasMF = RIG.RIGReport_FechaZeta(zeta1, zeta2, "D")
            ElseIf cmdorden = 1 Then
                Get_ReporteZporFechasMF = RIG.RIGReport_FechaZeta(zeta1, zeta2, "C")
            Else
                Get_ReporteZporFechasMF = RIG.RIGReport_FechaZeta(zeta1, zeta2, "M")
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Dim BM As New FiscalPrinters_Bematech
            If cmdorden = 0 Then
                ' cmdorden does not change the call.
                Get_ReporteZporFechasMF = BM.BM_ReportFechas(zeta1, zeta2)
            ElseIf cmdorden = 1 Then
                Get_ReporteZporFechasMF = BM.BM_ReportFechas(zeta1, zeta2)
            Else
                Get_ReporteZporFechasMF = BM.BM_ReportFechas(zeta1, zeta2)
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224 OLD" Then
            Dim VM As New FiscalPrinters_Vmax
            If cmdorden = 0 Then
                ' As in the number report, 0 and 1 both send "DIA" and every other value sends
                ' "MES".
                Get_ReporteZporFechasMF = VM.Vx_Report_fECHas(zeta1, zeta2, "DIA")
            ElseIf cmdorden = 1 Then
                Get_ReporteZporFechasMF = VM.Vx_Report_fECHas(zeta1, zeta2, "DIA")
            Else
                Get_ReporteZporFechasMF = VM.Vx_Report_fECHas(zeta1, zeta2, "MES")
            End If

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            ' Unlike the number-range report, which always sends an empty option here, this method
            ' receives cmdorden as the digit strings "0", "1" and "2". Any value above 1 becomes
            ' "2".
            Dim QUO As New FiscalPrinters_CorpEcrs
            If cmdorden = 0 Then
                Get_ReporteZporFechasMF = QUO.QUO_Report_FechasMF(zeta1, zeta2, "0")
            ElseIf cmdorden = 1 Then
                Get_ReporteZporFechasMF = QUO.QUO_Report_FechasMF(zeta1, zeta2, "1")
            Else
                Get_ReporteZporFechasMF = QUO.QUO_Report_FechasMF(zeta1, zeta2, "2")
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            ' Same digit mapping as the previous branch, on the separate driver class.
            Dim QUO As New FiscalPrinters_IICorpEcrs
            If cmdorden = 0 Then
                Get_ReporteZporFechasMF = QUO.QUO_Report_FechasMF(zeta1, zeta2, "0")
            ElseIf cmdorden = 1 Then
                Get_ReporteZporFechasMF = QUO.QUO_Report_FechasMF(zeta1, zeta2, "1")
            Else
                Get_ReporteZporFechasMF = QUO.QUO_Report_FechasMF(zeta1, zeta2, "2")
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim LANNEREL As New FiscalPrinters_Lannerel
            If cmdorden = 0 Then
                ' Same digit-string mapping: 0 gives "0", 1 gives "1", and any other value gives
                ' "2".
                Get_ReporteZporFechasMF = LANNEREL.LANNEREL_Report_FechasMF(zeta1, zeta2, "0")
            ElseIf cmdorden = 1 Then
                Get_ReporteZporFechasMF = LANNEREL.LANNEREL_Report_FechasMF(zeta1, zeta2, "1")
            Else
                Get_ReporteZporFechasMF = LANNEREL.LANNEREL_Report_FechasMF(zeta1, zeta2, "2")
            End If

        Else : Get_ReporteZporFechasMF = False
        End If
    End Function

    ''' <summary>
    ''' Requests documents of one type from the printer's audit memory between desde and hasta. ruct
    ''' is a document-type label that is first reduced to TipoDoc, and each driver then gets TipoDoc
    ''' in its own form. ntipoFechaoNum set to 1 selects the drivers' Fecha methods, or lower-case
    ''' codes for FiscalPrinters_TheFactory; any other value selects the number-based path. Some
    ''' branches show a message box and return False for document types the printer cannot report.
    ''' </summary>
    Public Function Get_DOC_FromMemoriaAuditoria(ByVal ModelodeImpresionDoc As String, ByVal desde As String, ByVal hasta As String, ByVal ruct As String, ByVal ntipoFechaoNum As Short) As Boolean

        ' TipoDoc codes are 1 credit note, 2 debit note, 3 non-fiscal document, 4 Z report, 5 X
        ' report, and 0 for anything else.
        Dim TipoDoc As Integer
        ' Labels must match exactly, including the accent in "Débito". A misspelled or empty label
        ' falls to TipoDoc 0.
        If ruct = "Nota de Credito" Then
            TipoDoc = 1
        ElseIf ruct = "Nota de Débito" Then
            TipoDoc = 2
        ElseIf ruct = "Documento No fiscal" Then
            TipoDoc = 3
        ElseIf ruct = "Reporte Z" Then
            TipoDoc = 4
        ElseIf ruct = "Reporte X" Then
            TipoDoc = 5
        Else
            TipoDoc = 0
        End If

        ' The same models as the first group in the other functions, except that "OKI" is left out
        ' and handled in its own branch below.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim BIO As New FiscalPrinters_TheFactory
            ' The If chain ends in an Else, so the initial "@" is always replaced before use.
            Dim TDoc As String = "@"
            If TipoDoc = 5 Then
                TDoc = "X"
            ElseIf TipoDoc = 4 Then
                TDoc = "Z"
            ElseIf TipoDoc = 3 Then
                TDoc = "T"
            ElseIf TipoDoc = 2 Then
                TDoc = "D"
            ElseIf TipoDoc = 1 Then
                TDoc = "C"
            Else
                ' TipoDoc 0, meaning any unrecognised label, is sent as "F".
                TDoc = "F"
            End If
            ' The mode is carried by letter case, not by a separate method. For example, "Reporte
            ' Z" with ntipoFechaoNum 1 sends "z", and with any other value sends "Z".
            If ntipoFechaoNum = 1 Then
                Get_DOC_FromMemoriaAuditoria = BIO.BIO_RepMemAuditoriaNro(desde, hasta, TDoc.ToLower)
            Else
                Get_DOC_FromMemoriaAuditoria = BIO.BIO_RepMemAuditoriaNro(desde, hasta, TDoc.ToUpper)
            End If

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal OKI" Then
            ' No driver is called for this model. The user is warned and the function reports
            ' failure.
            MsgBox("¡Función No permitida para " & ModelodeImpresionDoc & "!", MsgBoxStyle.Exclamation, "Memoria de Auditoria")
            Get_DOC_FromMemoriaAuditoria = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Dim PNP As New FiscalPrinters_Pnp
            ' TipoDoc takes values 0 to 5 only, so every TipoDoc either gets a letter below or
            ' leaves with a message.
            Dim TDoc As String = "T"
            If TipoDoc = 0 Then
                TDoc = "F"
            ElseIf TipoDoc = 1 Then
                TDoc = "C"
            ElseIf TipoDoc = 2 Then
                ' Debit notes are refused before any printer call. Exit Function keeps the False
                ' just assigned.
                MsgBox("¡Esta impresora no Realiza Notas de Debito!", MsgBoxStyle.Exclamation, "Función no disponible")
                Get_DOC_FromMemoriaAuditoria = False
                Exit Function
            ElseIf TipoDoc = 3 Then
                ' Non-fiscal documents use "N" here, where FiscalPrinters_TheFactory uses "T".
                TDoc = "N"
            ElseIf TipoDoc = 4 Then
                ' Z and X reports are refused the same way, because this branch only passes
                ' document letters to the audit methods.
                MsgBox("¡Esta impresora no almacena reportes Z en Memoria de auditoria, solo documentos!", MsgBoxStyle.Exclamation, "Función no disponible")
                Get_DOC_FromMemoriaAuditoria = False
                Exit Function
            ElseIf TipoDoc = 5 Then
                MsgBox("¡Esta impresora no almacena reportes X en Memoria de auditoria, solo documentos!", MsgBoxStyle.Exclamation, "Función no disponible")
                Get_DOC_FromMemoriaAuditoria = False
                Exit Function
            Else
                TDoc = "T"
            End If
            ' ntipoFechaoNum 1 calls the date method. Any other value calls the number method with
            ' the same desde, hasta and TDoc.
            If ntipoFechaoNum = 1 Then
                Get_DOC_FromMemoriaAuditoria = PNP.PNPReport_AuditoriaPFecha(desde, hasta, TDoc)
            Else
                Get_DOC_FromMemoriaAuditoria = PNP.PNPReport_AuditoriaPNumero(desde, hasta, TDoc)
            End If

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Dim RIK As New FiscalPrinters_TorroBex
            ' Uses the same letter table and the same refusals as the FiscalPrinters_Pnp branch.
            Dim TDoc As String = "T"
            If TipoDoc = 0 Then
                TDoc = "F"
            ElseIf TipoDoc = 1 Then
                TDoc = "C"
            ElseIf TipoDoc = 2 Then
                MsgBox("¡Esta impresora no Realiza Notas de Debito!", MsgBoxStyle.Exclamation, "Función no disponible")
                Get_DOC_FromMemoriaAuditoria = False
                Exit Function
            ElseIf TipoDoc = 3 Then
                TDoc = "N"
            ElseIf TipoDoc = 4 Then
                MsgBox("¡Esta impresora no almacena reportes Z en Memoria de auditoria, solo documentos!", MsgBoxStyle.Exclamation, "Función no disponible")
                Get_DOC_FromMemoriaAuditoria = False
                Exit Function
            ElseIf TipoDoc = 5 Then
                MsgBox("¡Esta impresora no almacena reportes X en Memoria de auditoria, solo documentos!", MsgBoxStyle.Exclamation, "Función no disponible")
                Get_DOC_FromMemoriaAuditoria = False
                Exit Function
            Else
                TDoc = "T"
            End If
            If ntipoFechaoNum = 1 Then
                ' ntipoFechaoNum 1 goes to the date method and any other value goes to the number
                ' method, as in the previous branch.
                Get_DOC_FromMemoriaAuditoria = RIK.RIGReport_AuditoriaPFecha(desde, hasta, TDoc)
            Else
                Get_DOC_FromMemoriaAuditoria = RIK.RIGReport_AuditoriaPNumero(desde, hasta, TDoc)
            End If

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Dim BM As New FiscalPrinters_Bematech
            ' The integer TipoDoc is passed unchanged, and ntipoFechaoNum is not used, so the date
            ' and number modes make the same call.
            Get_DOC_FromMemoriaAuditoria = BM.BM_Auditoria(desde, hasta, TipoDoc)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Then
            Dim VM As New FiscalPrinters_Vmax
            ' Only desde and TipoDoc reach the driver, so hasta and ntipoFechaoNum do not affect
            ' this branch. A False from the driver is shown to the user as a disallowed function.
            If VM.Vx_Auditoria(desde, TipoDoc) = False Then
                MsgBox("¡Función No permitida para " & ModelodeImpresionDoc & "!", MsgBoxStyle.Exclamation, "Memoria de Auditoria")
                Get_DOC_FromMemoriaAuditoria = False
                Exit Function
            End If
            ' Reached only when Vx_Auditoria returned True.
            Get_DOC_FromMemoriaAuditoria = True
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Dim CR As New FiscalPrinters_CorpEcrs
            If ntipoFechaoNum = 1 Then
                ' These drivers take the integer TipoDoc directly, so no letter table is needed.
                ' ntipoFechaoNum 1 picks the date method.
                Get_DOC_FromMemoriaAuditoria = CR.QUO_RepMemAuditoriaFecha(desde, hasta, TipoDoc)
            Else
                Get_DOC_FromMemoriaAuditoria = CR.QUO_RepMemAuditoriaNro(desde, hasta, TipoDoc)
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim CR As New FiscalPrinters_IICorpEcrs
            If ntipoFechaoNum = 1 Then
                ' Same calls as the previous branch, on FiscalPrinters_IICorpEcrs.
                Get_DOC_FromMemoriaAuditoria = CR.QUO_RepMemAuditoriaFecha(desde, hasta, TipoDoc)
            Else
                Get_DOC_FromMemoriaAuditoria = CR.QUO_RepMemAuditoriaNro(desde, hasta, TipoDoc)
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim CR As New FiscalPrinters_Lannerel
            If ntipoFechaoNum = 1 Then
                ' The integer TipoDoc is passed as is. When no model matches at all, the function
                ' value is never assigned and keeps its Boolean default of False, with no message
                ' shown.
                Get_DOC_FromMemoriaAuditoria = CR.LANNEREL_RepMemAuditoriaFecha(desde, hasta, TipoDoc)
            Else
                Get_DOC_FromMemoriaAuditoria = CR.LANNEREL_RepMemAuditoriaNro(desde, hasta, TipoDoc)
            End If
        End If
    End Function

End Class
