' Sends cash-drawer checks, customer-display text, tax-rate changes and clock changes to the
' printer driver class that matches a fiscal printer model name. Each method compares the model
' string against fixed lists of names, one list per printer family, and creates a new driver
' object inside the matching branch, so calls share no state here. Where a family has no support
' for an operation, the method returns False or leaves without doing anything. A model name that
' is in no list matches no branch: the functions then return the Boolean default False and the Sub
' does nothing.
Option Strict Off
Option Explicit On
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports System.Data.Common
Partial Public Class Fiscales

    ''' <summary>
    ''' Returns the drawer state only for the first family, which is the only branch that asks the
    ''' printer. Every other branch sets False, and so does an unknown model. The caller therefore
    ''' cannot tell an unsupported model from a drawer reading of False.
    ''' </summary>
    Function Get_StatusGaveta(ByVal ModelodeImpresionDoc As String) As Boolean
        ' Matching is exact and case-sensitive, because no Option Compare Text is set. For
        ' example, "Impresora Fiscal hka 80" fails here and in every later branch, so the result
        ' is False. Or does not short-circuit, so all sixteen comparisons run, which costs nothing
        ' more than time.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim Printer As New FiscalPrinters_TheFactory
            ' The result is whatever BIO_CheckDrawer reports, passed through unchanged.
            Get_StatusGaveta = Printer.BIO_CheckDrawer
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            ' For the PNP family, False is returned without any contact with the printer.
            Get_StatusGaveta = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Get_StatusGaveta = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            ' The Bematech and Solux models give the same fixed False.
            Get_StatusGaveta = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224 OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then
            Get_StatusGaveta = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Dim Printer As New FiscalPrinters_CorpEcrs
            ' For the Sewoo models the result is set to False and the driver object is never
            ' called.
            Get_StatusGaveta = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim Printer As New FiscalPrinters_IICorpEcrs
            ' The Devtech model also gets a fixed False.
            Get_StatusGaveta = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim Printer As New FiscalPrinters_Lannerel
            ' The LANNEREL model also gets a fixed False.
            Get_StatusGaveta = False
        End If
    End Function

    ''' <summary>
    ''' Shows two lines of text on the customer display. Only the first family and the Vmax family
    ''' send anything to the printer. Every other listed model, and any model that is in no list,
    ''' returns without doing anything, and the caller gets no signal either way.
    ''' </summary>
    Sub SET_DisplayVisor(ByVal ModelodeImpresionDoc As String, ByVal linea1str As String, ByVal Linea2str As String)
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim Printer As New FiscalPrinters_TheFactory
            ' Both lines go through unchanged with a fixed third argument of 4, the same value the
            ' Vmax branch passes.
            Printer.BIO_Visor(linea1str, Linea2str, 4)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            ' Exit Sub here acts the same as falling through, since nothing follows End If.
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224 OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then
            ' The Vmax family can show text on the display, but SET_CambiarTasaIva returns False
            ' for the same models.
            Dim Printer As New FiscalPrinters_Vmax
            Printer.Vx_Visor(linea1str, Linea2str, 4)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Exit Sub
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Sets three tax rates, passing t1, t2 and t3 unchanged to the driver for the first family,
    ''' the PNP family and the Rigazsa model. Whether the values are valid is left to each driver;
    ''' no range check happens here. Every other model gets False.
    ''' </summary>
    Function SET_CambiarTasaIva(ByVal ModelodeImpresionDoc As String, ByVal t1 As Double, ByVal t2 As Double, ByVal t3 As Double) As Boolean
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim Printer As New FiscalPrinters_TheFactory
            ' The Boolean returned by BIO_CambiarTasasIva becomes this function's result.
            SET_CambiarTasaIva = Printer.BIO_CambiarTasasIva(t1, t2, t3)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Dim Printer As New FiscalPrinters_Pnp
            ' The PNP driver method is PNP_CambiatasasIval. Its name differs from the BIO
            ' method's, but it takes the same three arguments.
            SET_CambiarTasaIva = Printer.PNP_CambiatasasIval(t1, t2, t3)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Dim Printer As New FiscalPrinters_TorroBex
            ' The Rigazsa model is handled by FiscalPrinters_TorroBex, not by a class carrying the
            ' model's name.
            SET_CambiarTasaIva = Printer.RIG_CambiatasasIval(t1, t2, t3)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            ' The Bematech/Solux and Vmax families return False without creating a driver.
            SET_CambiarTasaIva = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224 OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then
            SET_CambiarTasaIva = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Dim Printer As New FiscalPrinters_CorpEcrs
            ' The Sewoo, Devtech and LANNEREL branches create their driver but set the result to a
            ' fixed False.
            SET_CambiarTasaIva = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim Printer As New FiscalPrinters_IICorpEcrs
            SET_CambiarTasaIva = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim Printer As New FiscalPrinters_Lannerel
            SET_CambiarTasaIva = False
        End If
    End Function

    ''' <summary>
    ''' Sets the printer's date and time. tfecha and thora are passed as strings without parsing, so
    ''' they must already be in the format each driver expects. Every family except Bematech/Solux
    ''' reaches a driver here, which gives this method the widest support in the file.
    ''' </summary>
    Function SET_CambiarFechaHora(ByVal ModelodeImpresionDoc As String, ByVal tfecha As String, ByVal thora As String) As Boolean
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Or ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Or ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Or ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim Printer As New FiscalPrinters_TheFactory
            ' The first family returns the Boolean from BIO_CambiarFechaHora.
            SET_CambiarFechaHora = Printer.BIO_CambiarFechaHora(tfecha, thora)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Dim Printer As New FiscalPrinters_Pnp
            ' PNP and Rigazsa use driver methods named CambiarFecha, which still take both the
            ' date and the time.
            SET_CambiarFechaHora = Printer.PNP_CambiarFecha(tfecha, thora)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Dim Printer As New FiscalPrinters_TorroBex
            SET_CambiarFechaHora = Printer.RIG_CambiarFecha(tfecha, thora)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            ' The Bematech and Solux models are the only listed models that return False for this
            ' operation.
            SET_CambiarFechaHora = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224 OLD" Then
            Dim Printer As New FiscalPrinters_Vmax
            ' Vx_CambiarFecha receives both strings, and its Boolean becomes the result.
            SET_CambiarFechaHora = Printer.Vx_CambiarFecha(tfecha, thora)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Dim Printer As New FiscalPrinters_CorpEcrs
            ' The Sewoo driver and the Devtech driver on the next branch are different classes,
            ' but both expose QUO_CambiarFechaHora with the same two arguments.
            SET_CambiarFechaHora = Printer.QUO_CambiarFechaHora(tfecha, thora)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim Printer As New FiscalPrinters_IICorpEcrs
            SET_CambiarFechaHora = Printer.QUO_CambiarFechaHora(tfecha, thora)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim print As New FiscalPrinters_Lannerel
            ' The LANNEREL branch calls its driver's own LANNEREL_CambiarFechaHora.
            SET_CambiarFechaHora = print.LANNEREL_CambiarFechaHora(tfecha, thora)
        End If
    End Function

End Class
