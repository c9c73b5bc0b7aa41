' Reprints a credit note on a fiscal printer. It picks a driver class and its copy method from the
' configured printer model name, then passes on the document's header, patient, totals, tax-base
' and note data. Only the Bematech branch reshapes that data. Each branch builds a new driver
' object, so this method keeps no printer state between calls. Most calls also pass a
' model-specific integer constant followed by a 1 in the same argument positions, and the driver's
' Boolean result is returned as the outcome of the reprint.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.Script.Serialization


Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class Fiscales

    ''' <summary>
    ''' Some parameters reach only some drivers. MontosPagados and MontosPagadosDet go only to the
    ''' Bematech call, b4a only to the Rigazsa call, and NmontoIGTF only to the PNP, Rigazsa and
    ''' Bematech calls. Each driver defines its own positional order, so adding or moving a
    ''' parameter means checking every branch.
    ''' </summary>
    Function Set_ReimprimeNotaCREDITO(ByVal nrft As String, ByVal ModelodeImpresionDoc As String, ByVal det_Pago As String, ByVal Obji As Object, ByVal SubTotal As Double, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String,
ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal b1a As Double, ByVal b2a As Double, ByVal b3a As Double, ByVal b4a As Double, ByVal bea As Double, ByVal i1a As Double, ByVal i2a As Double, ByVal i3a As Double, ByVal nota1 As String, ByVal nota2 As String, ByVal Serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean
        ' Stays at the Boolean default False when ModelodeImpresionDoc matches none of the model
        ' names below, so an unknown or misspelled model reports failure without contacting any
        ' printer.
        Dim res As Boolean
        ' Only the Bematech call receives this title; the other drivers are given no document
        ' title from here.
        Dim TituloRpt As String = "NOTA DE CREDITO"
        ' Matching compares the whole model string, so any change in wording or spacing in the
        ' stored configuration falls through every branch to the False result.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Then
            Dim fiscal As New FiscalPrinters_TheFactory
            ' Differs from the other TheFactory calls only in the constant placed before the
            ' trailing 1; 44 appears in this branch alone.
            res = fiscal.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
        FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 44, 1, nota1, nota2, Serialprt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Then
            Dim fiscal As New FiscalPrinters_TheFactory
            ' The SRP-350, SRP-812 and Custom Kube share this exact call, constant 56 included;
            ' the STAR HSP7000 branch below also uses 56.
            res = fiscal.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
        FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 56, 1, nota1, nota2, Serialprt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Then
            Dim fiscal As New FiscalPrinters_TheFactory
            ' Same TheFactory call with constant 61, used only by this model.
            res = fiscal.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
        FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 61, 1, nota1, nota2, Serialprt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Then
            Dim fiscal As New FiscalPrinters_TheFactory
            res = fiscal.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
        FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 78, 1, nota1, nota2, Serialprt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim fiscal As New FiscalPrinters_TheFactory
            res = fiscal.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
        FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 56, 1, nota1, nota2, Serialprt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Then
            Dim fiscal As New FiscalPrinters_TheFactory
            ' The ACLAS PP9 pair and the HKA 80/20 pair below both pass 48, so their calls are
            ' identical.
            res = fiscal.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
        FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 48, 1, nota1, nota2, Serialprt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Then
            Dim fiscal As New FiscalPrinters_TheFactory
            res = fiscal.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
        FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 48, 1, nota1, nota2, Serialprt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal OKI" Then
            Dim fiscal As New FiscalPrinters_TheFactory
            ' The OKI call uses 80, the same constant as the VmaxNG 300 branch, although the two
            ' go to different driver classes.
            res = fiscal.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
        FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 80, 1, nota1, nota2, Serialprt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Then
            Dim fiscal As New FiscalPrinters_TheFactory
            ' Both Dascom Tally models pass 78, as the Pantum branch does, so the three produce
            ' the same TheFactory call.
            res = fiscal.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
        FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 78, 1, nota1, nota2, Serialprt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Then
            Dim fiscal As New FiscalPrinters_TheFactory
            ' 64 appears only in this branch.
            res = fiscal.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
        FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 64, 1, nota1, nota2, Serialprt1)
            'nOTA CREDITO
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Then
            Dim fiscal As New FiscalPrinters_Pnp
            ' The PNP driver gets empty strings in place of nota1, nota2 and Serialprt1, plus
            ' NmontoIGTF as an extra last argument. The two PNP branches differ only in the
            ' constant, 38 here and 78 for the PFII 300.
            res = fiscal.PNPCopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
        FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 38, 1, "", "", "", NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Dim fiscal As New FiscalPrinters_Pnp
            res = fiscal.PNPCopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
        FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 78, 1, "", "", "", NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then '11-08-2021
            Dim fiscal As New FiscalPrinters_TorroBex
            ' Follows the PNP argument layout, empty notes and trailing NmontoIGTF included, but
            ' inserts b4a between b3a and bea. This driver's positional list is therefore one slot
            ' longer, and the slots must stay aligned when editing.
            res = fiscal.RIGCopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
        FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, b4a, bea, i1a, i2a, i3a, 38, 1, "", "", "", NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" _
        Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Dim fiscal As New FiscalPrinters_Bematech
            ' The Bematech method takes a condensed layout. cartaAval and cartafecha become one
            ' text, so "A1" and "F" give "A1, de fecha F", and the next slot gets an empty string.
            ' The four patient fields are joined with hyphens, so "1", "2", "3" and "4" give
            ' "1-2-3-4", and four empty fields give "---". No constant and trailing 1 are passed;
            ' instead this call alone receives the payment arrays and the title, and it also gets
            ' NmontoIGTF.
            res = fiscal.Bm_NCcOPIA(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
       FechaEmite, FechaVence, vendedor, cartaAval & ", de fecha " & cartafecha, "", ciipaciente & "-" & cpaciente & "-" & chistoria & "-" & cintervencion, MontosPagados,
       MontosPagadosDet, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, nota1, nota2, Serialprt1, TituloRpt, NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal VmaxNG 221/222" Or ModelodeImpresionDoc = "Impresora Fiscal VmaxNG 280" Then
            Dim fiscal As New FiscalPrinters_Vmax
            ' The Vmax branches call the same method and differ only in the constant: 40 here, 48
            ' and 80 in the next two.
            res = fiscal.Vx_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
   FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 40, 1, nota1, nota2, Serialprt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Then
            Dim fiscal As New FiscalPrinters_Vmax
            ' Four model names share this call with constant 48.
            res = fiscal.Vx_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
   FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 48, 1, nota1, nota2, Serialprt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal VmaxNG 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba" Then
            Dim fiscal As New FiscalPrinters_Vmax
            ' Constant 80, shared by both names in this condition.
            res = fiscal.Vx_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
       FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 80, 1, nota1, nota2, Serialprt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Dim fiscal As New FiscalPrinters_CorpEcrs
            ' Sewoo models use FiscalPrinters_CorpEcrs, and the Devtech branch below uses
            ' FiscalPrinters_IICorpEcrs. Both call a method named QUO_CopiaFull with the same
            ' arguments and constant 42, so only the driver class differs.
            res = fiscal.QUO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
         FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 42, 1, nota1, nota2, Serialprt1)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim fiscal As New FiscalPrinters_IICorpEcrs
            ' The nota1, nota2 and Serialprt1 values are passed through here, unlike in the PNP
            ' and Rigazsa calls.
            res = fiscal.QUO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
               FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 42, 1, nota1, nota2, Serialprt1)
        End If
        ' Returns the chosen driver's result. No exception handling surrounds the driver calls, so
        ' any exception a driver raises reaches the caller instead of becoming False.
        Return res
    End Function
End Class
