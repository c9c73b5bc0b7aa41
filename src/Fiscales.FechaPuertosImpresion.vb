' Routes three printer operations (reading the printer's date and time, closing its port, and
' printing a tabular report) to a driver class chosen by the model name the caller passes. Each
' public method runs its own If/ElseIf chain over model strings, creates a new driver instance for
' the matched family and forwards the call, so this partial class keeps no state between calls.
' The model text must equal one of the listed strings as the = operator compares it. Any other
' value falls through, giving False from the two functions and no action from the port-closing
' routine. Adding a model means adding its string to the right branch in each of the three
' methods.
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports TfhkaNet.IF
Imports TfhkaNet
Imports System.Net.Sockets


Partial Public Class Fiscales

    ''' <summary>
    ''' Passes back only the Boolean that the matched driver's date query returns. No date value
    ''' comes out of this method.
    ''' </summary>
    Public Function Get_fechayhoraPF(ModelodeImpresionDoc As String) As Boolean

        ' Every model in this group shares the FiscalPrinters_TheFactory driver, and the same
        ' group appears again in Set_CerrarPuertos. Keep the two lists aligned so a model that can
        ' be queried can also have its port closed.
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

            ' A new driver object is created on each call, and nothing from it is kept in this
            ' class once the call returns.
            Dim BIOFP As New FiscalPrinters_TheFactory
            Return BIOFP.BIO_fechaPrinter()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or
               ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or
               ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then

            ' All three PNP models use the same driver call, so the date query does not vary by
            ' model within this family.
            Dim PNPFP As New FiscalPrinters_Pnp
            Return PNPFP.EPfechaPrinter()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            ' Rigazsa goes through the TorroBex driver while using the same date method name as
            ' the PNP driver.
            Dim RIGFP As New FiscalPrinters_TorroBex
            Return RIGFP.EPfechaPrinter()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or
             ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or
             ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then

            ' The Solux SX-MP-4200 is handled by the Bematech driver together with the two
            ' Bematech models.
            Dim BemaFP As New FiscalPrinters_Bematech
            Return BemaFP.BM_FechaPrinter()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or
         ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or
         ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or
         ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or
         ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or
         ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Or
         ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Then
            ' Every Vmax variant, including the Toshiba 6145, goes to the single Vmax driver for
            ' the date query.
            Dim Vamx As New FiscalPrinters_Vmax
            Return Vamx.Vx_fechaPrinter()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or
             ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            ' Both Sewoo models use FiscalPrinters_CorpEcrs, while the Devtech model below uses
            ' the separate FiscalPrinters_IICorpEcrs class even though the method name is the
            ' same.
            Dim Corpecr As New FiscalPrinters_CorpEcrs
            Return Corpecr.QUO_fechaPrinter()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim CorpecrII As New FiscalPrinters_IICorpEcrs
            Return CorpecrII.QUO_fechaPrinter()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            ' The Lannerel model has its own driver class with its own method name.
            Dim AEGF As New FiscalPrinters_Lannerel
            Return AEGF.LANNEREL_fechaPrinter()
        End If

        ' Reached only when no branch matched, for example an empty, Nothing or misspelled model
        ' name, so the caller sees the same False as a failed query.
        Return False

    End Function

    ''' <summary>
    ''' Closes the port through the matched model's driver. It returns nothing, so callers get no
    ''' signal of success, and an unlisted model name is ignored without error.
    ''' </summary>
    Public Sub Set_CerrarPuertos(ModelodeImpresionDoc As String)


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

            ' The close goes through a newly created driver instance rather than one held by this
            ' class.
            Dim BIOFP As New FiscalPrinters_TheFactory
            BIOFP.BIO_Closeport()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            ' Rigazsa closes through the TorroBex driver, matching the class used for its date
            ' query.
            Dim RIGFP As New FiscalPrinters_TorroBex
            RIGFP.RIGCierraPuerto()

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or
               ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Or
               ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then

            ' PNP models leave here without any close call, unlike the other families in this
            ' routine.
            Exit Sub

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or
             ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or
             ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Then
            ' Vmax models close through Vx_Closeport, the counterpart of the Vx_fechaPrinter query
            ' above.
            Dim Vamx As New FiscalPrinters_Vmax
            Vamx.Vx_Closeport()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or
            ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            ' The Sewoo models close through FiscalPrinters_CorpEcrs, the same class used for
            ' their date query.
            Dim CorpEcrs As New FiscalPrinters_CorpEcrs
            CorpEcrs.QUO_CerrarPuerto()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim CorpEcrsII As New FiscalPrinters_IICorpEcrs
            ' The Devtech model closes through the FiscalPrinters_IICorpEcrs class rather than the
            ' Sewoo one, even though the method name matches.
            CorpEcrsII.QUO_CerrarPuerto()
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            Dim AEGF As New FiscalPrinters_Lannerel
            ' The Lannerel model closes through its own driver class.
            AEGF.LANNEREL_Closeport()

        End If


    End Sub

    ''' <summary>
    ''' Hands the headers, title, the two integer arrays and the line object unchanged to the
    ''' matched driver, adding only a first numeric argument that each branch sets per model. The
    ''' existing comments pair that number with columns on 80 mm or 130 mm paper. Returns the
    ''' driver's Boolean, or False for an unlisted model.
    ''' </summary>
    Public Function Set_PrintCosas(ByVal ModelodeImpresionDoc As String,
                                  ByVal HeadersSTR As String,
                                  TituloSTR As String,
                                  ByVal MatricesDatos() As Integer,
                                  ByVal MsizesDatos() As Integer, ByVal Dblinea As Object) As Boolean

        ' The first matching branch wins, so branch order matters. The SRP-280 gets 40 here, while
        ' the other Bixolon models in the next branch get 56.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Then

            'Operadores definidos
            'Columnas en 80 mm
            Dim BIOFP As New FiscalPrinters_TheFactory
            Return BIOFP.BIO_PrintCosas(40, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or
        ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or
        ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Or
        ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Or
        ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Then

            Dim BIOFP As New FiscalPrinters_TheFactory
            'Operadores definidos
            'Columnas en 80 mm
            Return BIOFP.BIO_PrintCosas(56, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or
        ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Then

            Dim BIOFP As New FiscalPrinters_TheFactory
            'Operadores definidos
            'Columnas en 80 mm
            Return BIOFP.BIO_PrintCosas(40, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Then
            ' The Tally 1140 matches here with 56 before the later OKI/Tally branch that also
            ' names it. That later listing therefore never applies, and the 1140 prints with 56,
            ' not 78.
            Dim BIOFP As New FiscalPrinters_TheFactory
            'Operadores definidos
            'Columnas en 80 mm
            Return BIOFP.BIO_PrintCosas(56, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or
         ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or
         ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Then
            ' All three HKA models get 48, a value between the 40 used for the narrower models and
            ' the 56 used for the wider 80 mm ones.
            Dim BIOFP As New FiscalPrinters_TheFactory
            'Operadores definidos
            'Columnas en 80 mm
            Return BIOFP.BIO_PrintCosas(48, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Then
            ' The Pantum gets 78, the same value as the models commented as using 130 mm paper.
            Dim BIOFP As New FiscalPrinters_TheFactory
            'Operadores definidos
            Return BIOFP.BIO_PrintCosas(78, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal OKI" Or
        ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or
        ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or
        ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Then
            ' The OKI and the remaining Tally models get 78, the widest value passed anywhere in
            ' this method.
            Dim BIOFP As New FiscalPrinters_TheFactory
            'Operadores definidos
            'Columnas en 130 mm
            Return BIOFP.BIO_PrintCosas(78, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or
        ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Then
            ' The PFII 220 and DT01 use 38 while the PFII 300 below uses 78, so the PNP family is
            ' split by this value even though both branches call the same driver method.
            Dim PNPFP As New FiscalPrinters_Pnp
            Return PNPFP.PNP_PrintCosas(38, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Dim PNPFP As New FiscalPrinters_Pnp
            Return PNPFP.PNP_PrintCosas(78, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then

            ' Rigazsa prints through the TorroBex driver with 38, the same value as the narrower
            ' PNP models.
            Dim RIGFP As New FiscalPrinters_TorroBex
            Return RIGFP.RIG_PrintCosas(38, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or
               ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or
               ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then

            ' The two Bematech models and the Solux all receive 40.
            Dim BemaFP As New FiscalPrinters_Bematech

            'Operadores definidos
            'Columnas en 80 mm
            Return BemaFP.BM_PrintCosas(40, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or
         ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Then
            ' The Vmax driver receives three different values depending on model: 40 for the 280
            ' and 223/224, 48 for the 580, ISC-880, Toshiba 6145 and 801, and 78 for the 300.
            Dim Vamx As New FiscalPrinters_Vmax

            'Operadores definidos
            'Columnas en 80 mm
            Return Vamx.VX_PrintCosas(40, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or
            ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Then
            Dim Vamx As New FiscalPrinters_Vmax

            'Operadores definidos
            Return Vamx.VX_PrintCosas(48, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then
            Dim Vamx As New FiscalPrinters_Vmax

            'Operadores definidos
            'Columnas en 130 mm
            Return Vamx.VX_PrintCosas(78, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or
            ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            ' Both Sewoo models print with 40 through FiscalPrinters_CorpEcrs.
            Dim CorpecrII As New FiscalPrinters_CorpEcrs

            'Operadores definidos
            Return CorpecrII.QUO_PrintCosas(40, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            ' The Devtech model also uses 40 but goes through FiscalPrinters_IICorpEcrs.
            Dim CorpecrIII As New FiscalPrinters_IICorpEcrs

            'Operadores definidos
            Return CorpecrIII.QUO_PrintCosas(40, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            ' The Lannerel model uses 40 through its own driver.
            Dim AEGF As New FiscalPrinters_Lannerel
            Return AEGF.LANNEREL_PrintCosas(40, HeadersSTR, TituloSTR, MatricesDatos, MsizesDatos, Dblinea)

        End If

        ' Any model name not matched above ends here with False and nothing printed. For example,
        ' "Impresora Fiscal Bixolon SRP-280", differing only in letter case, lands here unless the
        ' project compares text case-insensitively.
        Return False

    End Function

End Class
