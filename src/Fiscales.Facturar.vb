' Routes fiscal-printer work to the driver class that matches a printer model name. Set_PrintText
' sends free text and Set_FacturarPF prints a full invoice; both compare the model string against
' fixed names, create a new driver object for the matching family and return that driver's result,
' or False when no name matches. Before printing, Set_FacturarPF reads shared values in ModMain to
' build a prefix for the client name: a demo marker, or a warning when ModMain.FraudeRif and
' ModMain.RifEmpresa differ. No driver instance is kept between calls, so each call stands on its
' own.
Imports System.Threading
Imports Clinicas.FiscalPrinters_TheFactory
Imports Clinicas.FiscalPrinters_CorpEcrs

Partial Public Class Fiscales


    ''' <summary>
    ''' Sends Ntext unchanged to the driver chosen by ModelodeImpresionDoc and returns that driver's
    ''' Boolean result. A model name that appears in none of the lists below yields False, and
    ''' nothing is printed.
    ''' </summary>
    Public Function Set_PrintText(ByVal ModelodeImpresionDoc As String, ByVal Ntext As String) As Boolean
        ' Nothing assigned to a Boolean result becomes False. The empty Else branch leaves this
        ' value untouched, so it is the result for any unknown model.
        Set_PrintText = Nothing

        ' All models in this list share one text routine in FiscalPrinters_TheFactory.
        ' Set_FacturarPF keeps its own separate list of names, so a model added here must also be
        ' added there to print invoices.
        If ModelodeImpresionDoc = ("Impresora Fiscal BIXOLON SRP-280") Or ModelodeImpresionDoc = ("Impresora Fiscal BIXOLON SRP-350") Or
            ModelodeImpresionDoc = ("Impresora Fiscal BIXOLON SRP-812") Or ModelodeImpresionDoc = ("Impresora Fiscal ACLAS PP9") Or ModelodeImpresionDoc = (
            "Impresora Fiscal ACLAS PP9 PLUS") Or ModelodeImpresionDoc = ("Impresora Fiscal OKI") Or ModelodeImpresionDoc = ("Impresora Fiscal Dascom Tally 1125") Or ModelodeImpresionDoc = (
            "Impresora Fiscal Dascom Tally 1140") Or ModelodeImpresionDoc = ("Impresora Fiscal Dascom Tally 1125_OLD") Or ModelodeImpresionDoc = ("Impresora Fiscal Dascom DT230") Or ModelodeImpresionDoc = (
            "Impresora Fiscal Custom Kube") Or ModelodeImpresionDoc = ("Impresora Fiscal HKA 112") Or ModelodeImpresionDoc = ("Impresora Fiscal HKA 80") Or ModelodeImpresionDoc = (
            "Impresora Fiscal HKA 20") Or ModelodeImpresionDoc = ("Impresora Fiscal Pantum 3100DL") Or ModelodeImpresionDoc = ("Impresora Fiscal STAR HSP7000") Then

            ' A new driver object is created on every call. Nothing from an earlier call carries
            ' over through this class.
            Dim QZ As New FiscalPrinters_TheFactory
            Return QZ.BIO_PrintText(Ntext)

            'PNP 220 --------------------------------------------------
        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal PNP PFII 220") Or ModelodeImpresionDoc = ("Impresora Fiscal pnpd DT01") Or
                    ModelodeImpresionDoc = ("Impresora Fiscal PNP PFII 300") Then

            ' Here the three PNP names share one text routine. For invoices, Set_FacturarPF sends
            ' the PFII 300 to a separate routine.
            Dim QY As New FiscalPrinters_Pnp

            Return QY.PNP_PrintText(Ntext)

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Rigazsa") Then

            ' The Rigazsa name is handled by the FiscalPrinters_TorroBex class.
            Dim QX As New FiscalPrinters_TorroBex

            Return QX.RIGPrintText(Ntext)

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Bematech MP-2100") Or ModelodeImpresionDoc = ("Impresora Fiscal Bematech MP-4000") Or
             ModelodeImpresionDoc = ("Impresora Fiscal Solux SX-MP-4200") Then

            ' Both Bematech models and the Solux model go through the same Bematech driver.
            Dim QX As New FiscalPrinters_Bematech

            Return QX.BM_PrintText(Ntext)

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Vmax 280") Or ModelodeImpresionDoc = ("Impresora Fiscal Vmax 223/224") Or
            ModelodeImpresionDoc = ("Impresora Fiscal Vmax 580") Or
            ModelodeImpresionDoc = ("Impresora Fiscal Vmax ISC-880") Or ModelodeImpresionDoc = ("Impresora Fiscal Vmax Toshiba 6145") Or ModelodeImpresionDoc = ("Impresora Fiscal Vmax 801") Or ModelodeImpresionDoc = ("Impresora Fiscal Vmax 300") Then

            ' Seven Vmax names share Vx_PrintText here. For invoices they are grouped differently,
            ' and each group passes a different integer to Vx_Legal.
            Dim QN As New FiscalPrinters_Vmax

            Return QN.Vx_PrintText(Ntext)

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Sewoo SLK-TS400FP") Or ModelodeImpresionDoc = ("Impresora Fiscal Sewoo SLK-T212FP") Then

            ' The two Sewoo models use QUO_PrintText on FiscalPrinters_CorpEcrs.
            Dim QB As New FiscalPrinters_CorpEcrs

            Return QB.QUO_PrintText(Ntext)


        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Devtech DTP-80I") Then

            ' The Devtech model calls a method with the same name, but on a different class,
            ' FiscalPrinters_IICorpEcrs.
            Dim QZ As New FiscalPrinters_IICorpEcrs

            Return QZ.QUO_PrintText(Ntext)

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal LANNEREL R1") Then

            ' The LANNEREL R1 has its own driver class with its own text routine.
            Dim GIz As New FiscalPrinters_Lannerel

            Return GIz.LANNEREL_PrintText(Ntext)

        Else

        End If

    End Function
    ''' <summary>
    ''' Prints a fiscal invoice on the printer named by ModelodeImpresionDoc. The invoice data,
    ''' payment arrays and totals pass through unchanged to the driver routine. The only exception
    ''' is clinti, which may get a prefix first. Returns the driver's Boolean result, or False when
    ''' no model name matches.
    ''' </summary>
    Public Function Set_FacturarPF(ByVal ModelodeImpresionDoc As String, ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double,
                                            ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
                                            ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String,
                                            ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String,
                                            ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String,
                                            ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double,
                                            ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal NmontoIGTF As Double) As Boolean

        ' Sets the default result to False. It stays False when the final empty Else is reached.
        Set_FacturarPF = Nothing

        ' YD collects the prefix for the client name. When it stays empty, the client name is
        ' printed exactly as passed in.
        Dim YD As String = ""
        ' The original client name is saved here, so the prefix is added only once, at the
        ' assignment of clinti below.
        Dim TEXTOMIA As String = clinti

        ' The demo marker is considered only when ModMain.Ltrue is False.
        If ModMain.Ltrue = False Then

            ' Even when Ltrue is False, an LdemoX value of exactly 2 suppresses the marker.
            If ModMain.LdemoX <> 2 Then
                YD = "DEMO ----- >"

            End If

        End If

        ' The Length value is turned into text and back for the comparison, so in effect this
        ' checks whether FraudeRif has more than six characters. For example, "J-12345678-9" (12
        ' characters) goes on to the comparison, while "J-123" (5 characters) skips it.
        If Replace(ModMain.FraudeRif.ToString().Length, "?", "") > 6 Then

            ' Both values are upper-cased and stripped of dashes before comparing. For example,
            ' "j-12345678-9" and "J123456789" both become "J123456789" and count as equal.
            If Replace(ModMain.FraudeRif.ToString().ToUpper, "-", "") <> Replace(ModMain.RifEmpresa.ToString().ToUpper, "-", "") Then

                ' The warning dialogs, the prefix change and the logging happen only when
                ' ModMain.ModoRobot is 0.
                If ModMain.ModoRobot = 0 Then

                    ' The mismatch handling is skipped when the first ten characters of FraudeRif
                    ' are all question marks.
                    If Left(ModMain.FraudeRif.ToString().ToUpper, 10) <> "??????????" Then

                        ' The message names the country label from ModMain.IDpais, then both RIF
                        ' values without dashes, the licence one first and the printer one second.
                        Dim YX = "¡El " + ModMain.IDpais.ToString + " " + Replace(ModMain.RifEmpresa.ToString().ToUpper, "-", "") + " vinculado al Licenciamiento (adquirido) no coincide con el " + ModMain.IDpais.ToString + " " + Replace(ModMain.FraudeRif.ToString(), "-", "") + " de la Impresora Fiscal!"
                        MsgBox(YX, MsgBoxStyle.Exclamation, "Verifique que su licencia coincida con su Equipo fiscal")
                        ' MsgBox is modal, and this Sleep then blocks the calling thread for
                        ' another 10 seconds. Together with the later pause, the invoice is held
                        ' back about 23 seconds beyond the time the dialogs stay open.
                        Thread.Sleep(10000)
                        ' The whole warning replaces YD, discarding any demo marker set above. The
                        ' printed client name will therefore begin with the mismatch text.
                        YD = YX

                        MsgBox("¡No puede usar esta licencia con este equipo fiscal!", MsgBoxStyle.Critical, "Error por validación incorrecta")
                        Thread.Sleep(13000)
                        ' Logs the event through MarcarAbusoFalla. The date and time come from
                        ' labels on the Main form, together with the current user, -1, and a text
                        ' holding the machine serial and both RIFs. Execution then continues, and
                        ' the invoice is still sent to the printer below.
                        ModMain.MarcarAbusoFalla("Equipo fiscal Incorrecto", ModMain.FechaFormatedYMD(Main.LblFecaja.Text), ModMain.PrepararFormatoTimeFree(Main.lblhora.Text), ModMain.UsuarioEnMemoriaTemporal, -1, "Error al procesar Factura con Equipo fiscal " + ModMain.SerialMaquinaN.ToString + ", " + ModMain.IDpais.ToString + " Nuevo: " + ModMain.FraudeRif.ToString + ", " + ModMain.IDpais.ToString + " Original: " + ModMain.RifEmpresa.ToString)


                    End If

                End If

            End If

        End If

        ' Example: YD "DEMO ----- >" with client "CLIENTE" gives "DEMO ----- >CLIENTE". With an
        ' empty YD, clinti is unchanged.
        clinti = YD + TEXTOMIA

        ' From here, unlike Set_PrintText, most models in the TheFactory family have their own
        ' invoice routine rather than one shared routine.
        If ModelodeImpresionDoc = ("Impresora Fiscal BIXOLON SRP-280") Then

            Dim QZ As New FiscalPrinters_TheFactory

            ' The two empty strings go in the same position for every driver below. This routine,
            ' like a few others here, takes no NmontoIGTF argument.
            Dim Q1 = QZ.BIO280_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "")
            Return Q1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal BIXOLON SRP-350") Then

            Dim QZ As New FiscalPrinters_TheFactory
            ' The SRP-350 has its own routine, with the same argument list as the SRP-280 and no
            ' NmontoIGTF.
            Dim Q1 = QZ.BIO_350_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "")
            Return Q1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal BIXOLON SRP-812") Then

            Dim QZ As New FiscalPrinters_TheFactory
            ' BIO_Legal takes NmontoIGTF as its last argument. The same routine also serves the
            ' ACLAS PP9 PLUS and the HKA 80 and HKA 20 below. CBool converts its result to the
            ' Boolean this function returns.
            Dim Q1 = CBool(QZ.BIO_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", NmontoIGTF))
            Return Q1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Custom Kube") Then

            Dim QZ As New FiscalPrinters_TheFactory
            ' The Custom Kube routine takes no NmontoIGTF.
            Dim Q1 = QZ.CUST_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "")
            Return Q1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal HKA 112") Then

            Dim QZ As New FiscalPrinters_TheFactory
            ' The HKA 112 has its own routine, unlike the HKA 80 and HKA 20, which go through
            ' BIO_Legal.
            Dim Q1 = QZ.HKA112_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "")
            Return Q1


        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Pantum 3100DL") Then

            Dim QZ As New FiscalPrinters_TheFactory
            ' Pantum_Legal receives NmontoIGTF.
            Dim Q1 = CBool(QZ.Pantum_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", NmontoIGTF))
            Return Q1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal STAR HSP7000") Then

            Dim QZ As New FiscalPrinters_TheFactory
            ' The Star HSP7000 routine takes no NmontoIGTF.
            Dim Q1 = QZ.Star7000_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "")
            Return Q1


        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal ACLAS PP9") Then

            Dim QD As New FiscalPrinters_TheFactory
            ' The plain ACLAS PP9 uses ACLPP9_Legal, while the PLUS model below goes through
            ' BIO_Legal.
            Dim Q1 = CBool(QD.ACLPP9_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", NmontoIGTF))
            Return Q1
        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal ACLAS PP9 PLUS") Then

            Dim GI As New FiscalPrinters_TheFactory
            ' The ACLAS PP9 PLUS reuses the BIXOLON SRP-812 routine, with the same arguments.
            Dim GI1 = CBool(GI.BIO_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", NmontoIGTF))
            Return GI1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal HKA 80") Or ModelodeImpresionDoc = ("Impresora Fiscal HKA 20") Then

            Dim GI As New FiscalPrinters_TheFactory
            ' Two HKA names share this branch and the same BIO_Legal call.
            Dim GI1 = CBool(GI.BIO_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", NmontoIGTF))
            Return GI1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal OKI") Then

            Dim QZ As New FiscalPrinters_TheFactory
            ' The OKI routine takes no NmontoIGTF.
            Dim Q1 = QZ.OKI_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                              cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                              chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "")
            Return Q1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Dascom Tally 1125") Then

            Dim QZ As New FiscalPrinters_TheFactory
            ' TAS_Legal, for the Tally 1125, takes no NmontoIGTF, while the Tally 1140 routine
            ' below does.
            Dim Q1 = CBool(QZ.TAS_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                              cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                              chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", ""))
            Return Q1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Dascom Tally 1140") Then

            Dim QZ As New FiscalPrinters_TheFactory
            Dim Q1 = CBool(QZ.Tas1140_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                              cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                              chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", NmontoIGTF))
            Return Q1
        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Dascom DT230") Then

            Dim QZ As New FiscalPrinters_TheFactory

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal PNP PFII 220") Or ModelodeImpresionDoc = ("Impresora Fiscal pnpd DT01") Then

            Dim QY As New FiscalPrinters_Pnp

            ' The PFII 220 and the DT01 share PNPLegal.
            Dim Q1 = QY.PNPLegal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", NmontoIGTF)

            Return Q1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal PNP PFII 300") Then

            Dim QY As New FiscalPrinters_Pnp

            ' The PFII 300 uses PNPLegal300 with the same arguments, even though it shares the PNP
            ' text routine in Set_PrintText.
            Dim Q1 = QY.PNPLegal300(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", NmontoIGTF)

            Return Q1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Rigazsa") Then

            Dim QX As New FiscalPrinters_TorroBex

            ' Rigazsa invoices go through the FiscalPrinters_TorroBex class, as with its text
            ' printing.
            Dim Q1 = QX.RIGLegal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", NmontoIGTF)

            Return Q1


        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Bematech MP-2100") Or ModelodeImpresionDoc = ("Impresora Fiscal Bematech MP-4000") Or
            ModelodeImpresionDoc = ("Impresora Fiscal Solux SX-MP-4200") Then

            Dim QX As New FiscalPrinters_Bematech

            ' The Bematech and Solux models share BM_Legal, matching their shared text routine.
            Dim Q1 = QX.BM_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", NmontoIGTF)

            Return Q1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal VmaxNG 221/222") Or ModelodeImpresionDoc = ("Impresora Fiscal VmaxNG 280") Then

            Dim QN As New FiscalPrinters_Vmax

            ' The three Vmax groups differ only in the integer passed before NmontoIGTF. This
            ' group, VmaxNG 221/222 and VmaxNG 280, passes 40.
            Dim Q1 = QN.Vx_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", 40, NmontoIGTF)

            Return Q1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Vmax 580") Or ModelodeImpresionDoc = ("Impresora Fiscal Vmax ISC-880") Or
            ModelodeImpresionDoc = ("Impresora Fiscal Vmax Toshiba 6145") Or ModelodeImpresionDoc = ("Impresora Fiscal Vmax 801") Then

            Dim QN As New FiscalPrinters_Vmax

            ' This group, Vmax 580, ISC-880, Toshiba 6145 and 801, passes 48.
            Dim Q1 = QN.Vx_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", 48, NmontoIGTF)

            Return Q1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal VmaxNG 300") Or ModelodeImpresionDoc = ("Impresora Fiscal Vmax Toshiba") Then

            Dim QN As New FiscalPrinters_Vmax

            ' This group, VmaxNG 300 and Vmax Toshiba, passes 60.
            Dim Q1 = QN.Vx_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", 60, NmontoIGTF)

            Return Q1


        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Sewoo SLK-TS400FP") Or ModelodeImpresionDoc = ("Impresora Fiscal Sewoo SLK-T212FP") Then

            Dim QB As New FiscalPrinters_CorpEcrs

            ' The Sewoo models call QUOLegal on FiscalPrinters_CorpEcrs.
            Dim Q1 = CBool(QB.QUOLegal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", NmontoIGTF))

            Return Q1

        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal Devtech DTP-80I") Then

            Dim QB As New FiscalPrinters_IICorpEcrs

            ' The Devtech model calls a QUOLegal with the same name and arguments, but on
            ' FiscalPrinters_IICorpEcrs.
            Dim Q1 = CBool(QB.QUOLegal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", NmontoIGTF))

            Return Q1


        ElseIf ModelodeImpresionDoc = ("Impresora Fiscal LANNEREL R1") Then

            Dim GI As New FiscalPrinters_Lannerel

            ' The LANNEREL R1 uses its own driver, and the result is converted with CBool as in
            ' the other branches that convert.
            Dim GI1 = CBool(GI.LANNEREL_Legal(det_Pago, Obji, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                            chistoria, cintervencion, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo, PedNum, "", "", NmontoIGTF))

            Return GI1

        Else


        End If

    End Function
End Class
