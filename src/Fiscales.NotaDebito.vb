Imports System
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Printing
Imports TfhkaNet.IF.VE
Imports Clinicas.ModMain
Imports PrtFiscal_DevPrSeInst.Form3
Imports System.Data.SqlClient
Imports DFiscalCOM
Imports DTPDFiscalCOM
Imports DevPrSe.PrinterClass
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Security.Cryptography
Imports ZXing
Imports System.Management
Imports System.Web.Script.Serialization

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Web.UI.WebControls
Imports System.Net.WebRequestMethods
Imports System.Web.Script.Serialization.JavaScriptSerializer
Imports System.Web.UI
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports VmaxComVe.clsDL1
Imports Microsoft.VisualBasic.Devices
Imports Microsoft.VisualBasic.Logging
Imports System.Security.AccessControl
Imports System.Web.Helpers

Partial Public Class Fiscales


    ''' <summary>
    ''' Prepares and prints a debit note on the fiscal printer named by ModelodeImpresionDoc,
    ''' returning True or False from the printer routine that handles that model. It first works out
    ''' a prefix for the customer name: a demo marker, or a warning text when the tax id read from
    ''' the printer differs from the licensed company's id. That prefix is joined to the customer
    ''' name before dispatch, so the printed note carries it. The model string is then matched
    ''' exactly against known names, and only some models are handed to a printer routine; the rest
    ''' return False. The remaining arguments are forwarded unchanged, except that some routines
    ''' receive empty strings in place of the carta aval fields.
    ''' </summary>
    Public Function Set_NotaDebitoPF(ByVal ModelodeImpresionDoc As String, ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double _
                                    , ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String _
                                    , ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String _
                                    , ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String _
                                    , ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String _
                                    , ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean
        ' Prefix placed before the customer name; it stays empty for a licensed, matching setup.
        Dim Nts1 As String = ""
        ' Keeps the customer name as given, because clinti is overwritten with the prefixed value
        ' later.
        Dim NotaCliente As String = clinti


        ' Demo mode is flagged when Ltrue is False and LdemoX is anything other than 2; a later id
        ' mismatch replaces this prefix instead of adding to it.
        If Ltrue = False And LdemoX <> 2 Then Nts1 = "DEMO ----- >"

        ' Compares the character count of FraudeRif's text with 6, so the id check runs only for
        ' ids longer than six characters; a nine-character id such as "J-1234567" passes, a
        ' five-character one skips every check below.
        If Replace(FraudeRif.ToString().Length, "?", "") > 6 Then
            ' Both ids are upper-cased and stripped of hyphens before comparing, so "j-123" and
            ' "J123" count as equal and raise no warning.
            If Replace(FraudeRif.ToString().ToUpper, "-", "") <> Replace(RifEmpresa.ToString.ToUpper, "-", "") Then
                ' The warning path is taken only when ModoRobot is 0; any other mode prints with
                ' no prefix or demo prefix even on a mismatch.
                If ModoRobot = 0 Then


                    ' An id whose first ten characters are all question marks is skipped, so no
                    ' warning, pause or record is made for it.
                    If Left(FraudeRif.ToString().ToUpper, 10) <> "??????????" Then

                        ' The message shows both ids without hyphens; the licensed id is
                        ' upper-cased but the printer's id keeps its case.
                        Dim LogicaafterError As String = "¡El " & IDpais.ToString & " " & Replace(RifEmpresa.ToString.ToUpper, "-", "") & " vinculado al Licenciamiento (adquirido) no coincide con el " & IDpais.ToString & " " & Replace(FraudeRif.ToString, "-", "") & " de la Impresora Fiscal!"
                        MsgBox(LogicaafterError, MsgBoxStyle.Exclamation, "Verifique que su licencia coincida con su Equipo fiscal")
                        ' Blocks the calling thread for ten seconds after the first message box
                        ' closes, before the second message is shown.
                        System.Threading.Thread.Sleep(10000)

                        ' The warning text becomes the prefix, so the mismatch message is printed
                        ' ahead of the customer name on the note.
                        Nts1 = LogicaafterError
                        MsgBox("¡No puede usar esta licencia con este equipo fiscal!", MsgBoxStyle.Critical, "Error por validación incorrecta")
                        ' A further thirteen seconds of blocking, making about twenty-three
                        ' seconds of pauses plus the time the two boxes stay open.
                        System.Threading.Thread.Sleep(13000)
                        ' Records the event with the cash date taken from Main.LblFecaja, the time
                        ' from Main.lblhora, the current user, -1, and a detail line naming the
                        ' printer serial and both ids. Printing still goes ahead afterwards.
                        MarcarAbusoFalla("Equipo fiscal Incorrecto", FechaFormatedYMD(Main.LblFecaja.Text), PrepararFormatoTimeFree(Main.lblhora.Text), UsuarioEnMemoriaTemporal, -1, "Error al procesar la Nota de Dénito con Equipo fiscal " & SerialMaquinaN.ToString & ", " & IDpais.ToString & " Nuevo: " & FraudeRif.ToString & ", " & IDpais.ToString & " Original: " & RifEmpresa.ToString)
                    End If
                End If
            End If
        End If

        ' Example: with the demo prefix and a customer "ANA", clinti becomes "DEMO ----- >ANA";
        ' with no prefix it is unchanged.
        clinti = Nts1 + NotaCliente

        ' The model name must match exactly, including case and spacing; a name matching no branch
        ' leaves the Boolean result at its default, False.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Then
            Set_NotaDebitoPF = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Then
            Set_NotaDebitoPF = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Then
            ' A new printer helper is created for each call and not kept between calls.
            Dim PRO_FiscalPrinters As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory
            ' BIO_LegNotaDebito also serves ACLAS PP9 PLUS, HKA 80 and HKA 20, and Dascom DT230.
            ' Empty strings go where the carta aval number and date would sit.
            Set_NotaDebitoPF = PRO_FiscalPrinters.BIO_LegNotaDebito(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, "", "", MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Then
            Set_NotaDebitoPF = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Then
            Set_NotaDebitoPF = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Then
            Dim PRO_FiscalPrinters As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory
            ' The Pantum routine takes six string slots after vendedor, all filled here with empty
            ' strings.
            Set_NotaDebitoPF = PRO_FiscalPrinters.Pantum_LegNotaDebito(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, "", "", "", "", "", "", MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Set_NotaDebitoPF = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Then
            Dim PRO_FiscalPrinters As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory
            ' Only the plain ACLAS PP9 uses its own routine; the PLUS model goes through
            ' BIO_LegNotaDebito.
            Set_NotaDebitoPF = PRO_FiscalPrinters.ACLPP9_LegNotaDebito(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, "", "", MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Then
            Dim PRO_FiscalPrinters As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory
            Set_NotaDebitoPF = PRO_FiscalPrinters.BIO_LegNotaDebito(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, "", "", MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Then
            Dim PRO_FiscalPrinters As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory
            Set_NotaDebitoPF = PRO_FiscalPrinters.BIO_LegNotaDebito(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, "", "", MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Then
            Set_NotaDebitoPF = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Then
            Dim PRO_FiscalPrinters As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory
            ' The Dascom Tally 1140 has its own routine, while the Tally 1125 shares the False
            ' branch with the OKI.
            Set_NotaDebitoPF = PRO_FiscalPrinters.Tas1140_LegNotaDebito(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, "", "", MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Then
            Dim PRO_FiscalPrinters As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory
            Set_NotaDebitoPF = PRO_FiscalPrinters.BIO_LegNotaDebito(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, "", "", MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Then
            Set_NotaDebitoPF = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Set_NotaDebitoPF = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Set_NotaDebitoPF = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Set_NotaDebitoPF = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal VmaxNG 221/222" Or ModelodeImpresionDoc = "Impresora Fiscal VmaxNG 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Or ModelodeImpresionDoc = "Impresora Fiscal VmaxNG 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba" Then
            Set_NotaDebitoPF = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Or ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            Set_NotaDebitoPF = False
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            Dim PRO_FiscalPrinters As FiscalPrinters_IICorpEcrs = New FiscalPrinters_IICorpEcrs
            Set_NotaDebitoPF = PRO_FiscalPrinters.QUOLegNotaDebito(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then
            ' The LANNEREL routine, like the Devtech one, receives the real cartaAval and
            ' cartafecha values instead of empty strings.
            Dim PRO_FiscalPrinters As FiscalPrinters_Lannerel = New FiscalPrinters_Lannerel
            ' Its Boolean result becomes the function's result directly, so a failure inside that
            ' routine is passed back to the caller as False.
            Set_NotaDebitoPF = PRO_FiscalPrinters.LANNEREL_LegNotaDebito(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)
        End If

    End Function

End Class
