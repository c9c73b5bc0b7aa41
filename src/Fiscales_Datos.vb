' Picks a fiscal-printer driver class by matching a model name against fixed lists of printer
' names, then forwards one operation to it. Every method here repeats the same If/ElseIf chain.
' The matching branch builds a new driver object, makes one call on it and then lets it go, so
' Fiscales keeps no printer state between calls. A name that matches no list does nothing, and the
' function returns False for it. Apart from driver calls and message boxes, the code changes only
' the shared variables NDebitogeneral and NControlft, and only in Get_FuncionesPF.
Imports System.Data.OleDb.OleDbConnection
Imports Clinicas.ModMain
Imports MySql.Data.MySqlClient
Imports clinicas.VariablesPublicas


Partial Public Class Fiscales
    ''' <summary>
    ''' Three groups get a driver call: the sixteen models handled by FiscalPrinters_TheFactory, the
    ''' Devtech DTP-80I and the LANNEREL R1. Each asks its driver to reassign payment methods and
    ''' shows an information box only when the driver returns True. A False result shows nothing, so
    ''' the user sees no message when the step fails.
    ''' </summary>
    Sub Set_Configurar(ModelodeImpresionDoc As String)
        ' Or evaluates every comparison instead of stopping at the first match. With plain string
        ' tests that only costs time, and the branch chosen is the same as with OrElse.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim Obj_BioFiscales As New FiscalPrinters_TheFactory
            If (Obj_BioFiscales.BIO_AsignarMediosDePago = True) Then
                MsgBox("Medios de Pagos reasignados", MsgBoxStyle.Information, "Medios de Pagos Fiscales")
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then

            ' The PNP models have no payment-method step in this method, so it returns without
            ' building a driver. The Rigazsa, Bematech, Solux, Vmax and Sewoo branches below do
            ' the same.
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then

            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224 OLD" Then

            ' Vmax 223/224 OLD is listed here and in Set_ConfigurarWifi but not in Set_IniciaPF or
            ' Get_FuncionesPF. For that name those two methods match nothing and have no effect.
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Exit Sub

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            ' The Devtech model uses FiscalPrinters_IICorpEcrs. The Sewoo models use
            ' FiscalPrinters_CorpEcrs in Set_IniciaPF and Get_FuncionesPF, so the two classes must
            ' not be swapped when models are added.
            Dim Obj_QuoFiscales As New FiscalPrinters_IICorpEcrs
            If (Obj_QuoFiscales.QUO_AsignarMediosDePago = True) Then
                MsgBox("Medios de Pagos reasignados", MsgBoxStyle.Information, "Medios de Pagos Fiscales")
            End If

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            ' Same pattern as the Devtech branch: the message appears only when
            ' LANNEREL_AsignarMediosDePago returns True.
            Dim Obj_Lannerel As New FiscalPrinters_Lannerel
            If (Obj_Lannerel.LANNEREL_AsignarMediosDePago = True) Then
                MsgBox("Medios de Pagos reasignados", MsgBoxStyle.Information, "Medios de Pagos Fiscales")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the Devtech DTP-80I or LANNEREL R1 driver reports success. Every other
    ''' listed model returns False. A name that matches no branch also returns False, because the
    ''' Boolean keeps its default. T1 and t2 go to the driver unchanged, and this method adds no
    ''' check of its own.
    ''' </summary>
    Function Set_ConfigurarWifi(ModelodeImpresionDoc As String, T1 As String, t2 As String) As Boolean
        Dim Configuracionresult As Boolean
        ' None of the branches before the Devtech one builds a driver, so for those models no
        ' printer is contacted and the caller gets False straight away.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Configuracionresult = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Configuracionresult = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Configuracionresult = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Configuracionresult = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224 OLD" Then

            Configuracionresult = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then

            Configuracionresult = False

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            ' A new driver is built for this one call, and its Boolean is returned unchanged. For
            ' example, True from QUO_ConfigurarWifi makes this function return True.
            Dim Obj_QuoFiscales As New FiscalPrinters_IICorpEcrs
            Configuracionresult = Obj_QuoFiscales.QUO_ConfigurarWifi(T1, t2)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim Obj_Lannerel As New FiscalPrinters_Lannerel
            Configuracionresult = Obj_Lannerel.LANNEREL_ConfigurarWifi(T1, t2)
        End If
        Return Configuracionresult
    End Function

    ''' <summary>
    ''' Builds the driver for the model and calls its port-start method. Bematech, Solux and the
    ''' listed Vmax names return without starting anything. An unmatched name, including Vmax
    ''' 223/224 OLD, which this chain omits, passes through with no effect.
    ''' </summary>
    Sub Set_IniciaPF(ModelodeImpresionDoc As String)
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim Obj_BioFiscales As New FiscalPrinters_TheFactory
            ' The whole FiscalPrinters_TheFactory group of sixteen models shares this single call,
            ' so it is the same for each of them.
            Obj_BioFiscales.BIO_IniciarPuertosInForze()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Dim Obj_PNP As New FiscalPrinters_Pnp
            Obj_PNP.PNPiniciaPuerto()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Dim Obj_RIG As New FiscalPrinters_TorroBex
            Obj_RIG.RIGIniciarPuertosInForze()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then

            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Then

            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            ' The two Sewoo models go to FiscalPrinters_CorpEcrs, while the Devtech branch below
            ' calls a method of the same name on FiscalPrinters_IICorpEcrs.
            Dim Obj_CORP As New FiscalPrinters_CorpEcrs
            Obj_CORP.QUO_IniciarPuertosInForze()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim Obj_QUO As New FiscalPrinters_IICorpEcrs
            Obj_QUO.QUO_IniciarPuertosInForze()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim Obj_QUO As New FiscalPrinters_Lannerel
            Obj_QUO.LANNEREL_IniciarPuertosInForze()
        End If
    End Sub

    ''' <summary>
    ''' casa picks the function. Values 0 and 1 reach the driver, and any other Short, negatives
    ''' included, takes the Else branch. In that branch only the FiscalPrinters_TheFactory group
    ''' still calls its driver, with 2. Every other group calls no driver method and sets
    ''' NDebitogeneral to the string "0", then copies it to NControlft. For example, a PNP PFII 300
    ''' with casa = 5 leaves both variables at "0", while a BIXOLON SRP-350 with casa = 5 runs
    ''' BIO_func(2).
    ''' </summary>
    Sub Get_FuncionesPF(ModelodeImpresionDoc As String, casa As Short)
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim Obj_BioFiscales As New FiscalPrinters_TheFactory
            ' casa is mapped to a literal 0, 1 or 2 rather than passed on. So casa = 7 or casa =
            ' -3 both reach BIO_func as 2.
            If casa = 0 Then
                Obj_BioFiscales.BIO_func(0)
            ElseIf casa = 1 Then
                Obj_BioFiscales.BIO_func(1)
            Else
                Obj_BioFiscales.BIO_func(2)
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            ' The driver object is built before casa is tested, so it is created even when the
            ' Else branch makes no call on it.
            Dim Obj_PNP As New FiscalPrinters_Pnp
            If casa = 0 Then
                Obj_PNP.PNPFunciones(0)
            ElseIf casa = 1 Then
                Obj_PNP.PNPFunciones(1)
            Else
                ' CStr(0) yields "0". NControlft takes its value from NDebitogeneral, so both hold
                ' the same string afterwards; the same two steps repeat in each later branch.
                NDebitogeneral = CStr(0)
                NControlft = NDebitogeneral
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Dim Obj_RIG As New FiscalPrinters_TorroBex
            If casa = 0 Then
                Obj_RIG.RIGFunciones(0)
            ElseIf casa = 1 Then
                Obj_RIG.RIGFunciones(1)
            Else
                ' This Else branch matches the PNP one: the Rigazsa driver is not called, and only
                ' the two shared variables change.
                NDebitogeneral = CStr(0)
                NControlft = NDebitogeneral
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Dim Obj_BM As New FiscalPrinters_Bematech
            If casa = 0 Then
                ' BM_Funciones takes no argument, so casa 0 and casa 1 run exactly the same call
                ' for the Bematech and Solux models.
                Obj_BM.BM_Funciones()
            ElseIf casa = 1 Then
                Obj_BM.BM_Funciones()
            Else
                NDebitogeneral = CStr(0)
                NControlft = NDebitogeneral
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Then
            ' This list lacks Vmax 223/224 OLD, so that name reaches no branch and leaves even the
            ' shared variables untouched.
            Dim Obj_Vx As New FiscalPrinters_Vmax
            If casa = 0 Then
                Obj_Vx.Vx_Funciones(0)
            ElseIf casa = 1 Then
                Obj_Vx.Vx_Funciones(1)
            Else
                NDebitogeneral = CStr(0)
                NControlft = NDebitogeneral
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            ' The Sewoo models call QUO_func on FiscalPrinters_CorpEcrs, and the Devtech branch
            ' below calls QUO_func on FiscalPrinters_IICorpEcrs. The method name is the same, but
            ' the instance class differs.
            Dim Obj_CorpEcrs As New FiscalPrinters_CorpEcrs
            If casa = 0 Then
                Obj_CorpEcrs.QUO_func(0)
            ElseIf casa = 1 Then
                Obj_CorpEcrs.QUO_func(1)
            Else
                NDebitogeneral = CStr(0)
                NControlft = NDebitogeneral
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim Obj_IICorpEcrs As New FiscalPrinters_IICorpEcrs
            If casa = 0 Then
                Obj_IICorpEcrs.QUO_func(0)
            ElseIf casa = 1 Then
                Obj_IICorpEcrs.QUO_func(1)
            Else
                NDebitogeneral = CStr(0)
                NControlft = NDebitogeneral
            End If
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            ' LANNEREL follows the same 0/1 forwarding, and any other casa value resets the shared
            ' variables to "0".
            Dim Obj_lannerel As New FiscalPrinters_Lannerel
            If casa = 0 Then
                Obj_lannerel.LANNEREL_func(0)
            ElseIf casa = 1 Then
                Obj_lannerel.LANNEREL_func(1)
            Else
                NDebitogeneral = CStr(0)
                NControlft = NDebitogeneral
            End If
        End If
    End Sub


End Class
