' Prints a credit note on the configured fiscal printer by passing the full set of document,
' payment, client and patient data to a driver method chosen for that printer model. Before
' dispatch it may put a prefix in front of the client name. The prefix is a demo marker, or a
' mismatch notice when the tax ID read from the printer differs from the licensed company's; in
' the mismatch case it also shows two blocking warnings and logs the event. The model name string
' picks both the driver class and the method, several models share one method, and some drivers
' receive no IGTF amount or no patient fields. The driver's Boolean result is returned, and an
' unmatched model name returns False.
Option Strict Off
Option Explicit On
'Clinicas
Imports TfhkaNet.IF



Partial Public Class Fiscales

    'Con esta funcion se envian todos los datos para Imprimir la Nota de Credito por X 100% del Pago
    Public Function Set_NotaCreditoPF(ByVal ModelodeImpresionDoc As String, ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean

        ' Keeps the caller's client name unchanged, so the chosen prefix is put in front of it
        ' exactly once, at the single reassignment of clinti further down.
        Dim clinti2 As String
        ' Starts empty, so when neither the demo condition nor the mismatch condition applies, the
        ' client name reaches the printer exactly as given.
        Dim mensajito As String = ""
        ' Holds the mismatch text, which is used both as the first dialog's message and as the
        ' client-name prefix.
        Dim upperText1 As String

        clinti2 = clinti


        ' By VB precedence this reads (Not Ltrue) And (LdemoX <> 2), so an LdemoX of 2 suppresses
        ' the demo marker even when Not Ltrue holds.
        If Not Ltrue And LdemoX <> 2 Then

            ' The marker is joined directly to the name with no space, so a client "CLIENT" is
            ' sent as "DEMO ----- >CLIENT".
            mensajito = "DEMO ----- >"

        End If


        ' The Length is turned into text and then compared with a number, which Option Strict Off
        ' allows. The test passes when the printer's tax ID text has seven or more characters;
        ' shorter values skip the whole license check.
        If Replace(FraudeRif.ToString().Length, "?", "") > 6 Then

            ' Both IDs are uppercased and stripped of dashes before comparing, so "j-123" and
            ' "J123" count as equal and lead to no warning.
            If Not Replace(FraudeRif.ToString().ToUpper(), "-", "") = Replace(RifEmpresa.ToString().ToUpper(), "-", "") Then

                ' Dialogs, the prefix and the log entry happen only when ModoRobot is 0; any other
                ' value lets a mismatched ID through silently.
                If ModoRobot = 0 Then

                    ' A tax ID whose first ten characters are all question marks is treated as an
                    ' unusable reading and skips the warnings.
                    If Not Left(FraudeRif.ToString().ToUpper(), 10) = "??????????" Then

                        ' IDpais supplies the label for the kind of tax ID in both halves of the
                        ' sentence. Dashes are removed from both IDs, but only the licensed one is
                        ' uppercased.
                        upperText1 = "¡El " & IDpais.ToString() & " " & Replace(RifEmpresa.ToString().ToUpper(), "-", "") & " vinculado al Licenciamiento (adquirido) no coincide con el " & IDpais.ToString() & " " & Replace(FraudeRif.ToString(), "-", "") & " de la Impresora Fiscal!"
                        MsgBox(upperText1, MsgBoxStyle.Exclamation, "Verifique que su licencia coincida con su Equipo fiscal")
                        ' MsgBox is modal, so this ten-second pause starts only after the user
                        ' closes the dialog, and it blocks the calling thread.
                        System.Threading.Thread.Sleep(10000)
                        ' This replaces any demo marker set earlier: on a mismatch the printed
                        ' client name begins with this whole warning instead.
                        mensajito = upperText1

                        MsgBox("¡No puede usar esta licencia con este equipo fiscal!", MsgBoxStyle.Critical, "Error por validación incorrecta")
                        ' A second blocking pause, so a mismatch adds at least 23 seconds of
                        ' waiting. Execution then continues to the printer dispatch rather than
                        ' stopping.
                        System.Threading.Thread.Sleep(13000)

                        ' The log entry takes its date and time from the main form's labels, plus
                        ' the user held in memory and -1. Its text carries the printer serial and
                        ' both tax IDs.
                        MarcarAbusoFalla("Equipo fiscal Incorrecto", FechaFormatedYMD(Main.LblFecaja.Text), PrepararFormatoTimeFree(Main.lblhora.Text), UsuarioEnMemoriaTemporal, -1, "Error al procesar la Nota de Crédito con Equipo fiscal " & SerialMaquinaN.ToString() & ", " & IDpais.ToString() & " Nuevo: " & FraudeRif.ToString() & ", " & IDpais.ToString() & " Original: " & RifEmpresa.ToString())

                    End If

                End If

            End If

        End If

        ' This is the only place the prefix is applied; every driver call below receives the
        ' modified clinti.
        clinti = mensajito & clinti2


        ' Model names must match these literals exactly. Each branch creates a fresh driver object
        ' used for one call only, which goes out of scope when the function ends.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            ' This call, like those for the SRP-350, Custom Kube, HKA 112, STAR, OKI and Dascom
            ' Tally 1125, omits NmontoIGTF, so the IGTF amount never reaches these printers.
            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.BIO280_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.BIO_350_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            ' BIO_LegNotaCr is shared by the SRP-812, ACLAS PP9 PLUS, HKA 80, HKA 20 and Dascom
            ' DT230 branches, so changing its parameters affects all five models.
            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.BIO_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.CUST_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.HKA112_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            ' Unlike the neighbouring TheFactory calls for the HKA 112 and STAR, the Pantum method
            ' takes the IGTF amount as its last argument.
            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.Pantum_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.Star7000_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            ' The plain PP9 has its own method, while the PP9 PLUS branch below goes through
            ' BIO_LegNotaCr instead.
            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.ACLPP9_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.BIO_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            ' Two model names share this branch through Or; adding another alias means extending
            ' this condition, not adding a branch.
            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.BIO_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal OKI" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.OKI_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.TAS_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            ' The Tally 1140 receives NmontoIGTF, while the Tally 1125 branch above does not.
            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.Tas1140_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TheFactory

            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.BIO_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Then

            ' The PNP PFII 220 and pnpd DT01 share PNPLegalNotaCr on the Pnp driver. The PFII 300
            ' uses a separate method on the same class.
            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_Pnp

            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.PNPLegalNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then

            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_Pnp

            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.PNPLegalNotaCr300(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then

            ' The only model handled by FiscalPrinters_TorroBex.
            Dim ObjImpresora_Fiscal_28 As New FiscalPrinters_TorroBex

            Set_NotaCreditoPF = ObjImpresora_Fiscal_28.RIGLegalNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then

            ' Three models from two brands all go through the one Bematech method with an
            ' identical argument list.
            Dim ObjImpresora_Fiscal As New FiscalPrinters_Bematech

            Set_NotaCreditoPF = ObjImpresora_Fiscal.BM_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal VmaxNG 221/222" Or ModelodeImpresionDoc = "Impresora Fiscal VmaxNG 280" Then

            Dim ObjImpresora_Fiscal_Vmax As New FiscalPrinters_Vmax

            ' All three Vmax branches call Vx_LegNotaCR and differ only in the integer passed
            ' before NmontoIGTF. It is 40 here, 48 for the 580, ISC-880, Toshiba 6145 and 801, and
            ' 60 for the VmaxNG 300 and Toshiba. A new model must go in the branch whose value it
            ' needs.
            Set_NotaCreditoPF = ObjImpresora_Fiscal_Vmax.Vx_LegNotaCR(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, 40, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Then

            Dim ObjImpresora_Fiscal_Vmax As New FiscalPrinters_Vmax

            Set_NotaCreditoPF = ObjImpresora_Fiscal_Vmax.Vx_LegNotaCR(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, 48, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal VmaxNG 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba" Then

            Dim ObjImpresora_Fiscal_Vmax As New FiscalPrinters_Vmax

            Set_NotaCreditoPF = ObjImpresora_Fiscal_Vmax.Vx_LegNotaCR(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, 60, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then

            Dim ObjImpresora_Fiscal_CorpEcrs As New FiscalPrinters_CorpEcrs

            ' Sewoo, Devtech and LANNEREL calls take no ciipaciente, cpaciente, chistoria or
            ' cintervencion. Patient data never reaches these printers.
            Set_NotaCreditoPF = ObjImpresora_Fiscal_CorpEcrs.QUOLegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            ' Same method name as the Sewoo branch, but on a different driver class, so the two
            ' are separate implementations.
            Dim ObjImpresora_Fiscal_IICorpEcrs As New FiscalPrinters_IICorpEcrs

            Set_NotaCreditoPF = ObjImpresora_Fiscal_IICorpEcrs.QUOLegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" Then

            Dim ObjImpresora_Fiscal_LANNEREL As New FiscalPrinters_Lannerel

            ' There is no Else, so an unrecognized model leaves Set_NotaCreditoPF at its default
            ' False. By then the demo and license checks, with their dialogs and pauses, have
            ' already run.
            Set_NotaCreditoPF = ObjImpresora_Fiscal_LANNEREL.LANNEREL_LegNotaCr(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, MontosPagados, MontosPagadosDet, mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, NmontoIGTF)

        End If

    End Function


End Class
