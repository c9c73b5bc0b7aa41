' Drives a fiscal printer through the Impr_thfka object (TfhkaNet library) for a point-of-sale
' program. It sends raw commands and drives the customer display and cash drawer. It prints X and
' Z reports, reads document counters and the printer date, and shows a message for each printer
' error code. Most entry points wrap their work in BIO_Iniciopts and BIO_Closeport, which skip
' opening and closing while the shared KeepPortFPOpen flag is set. Raw commands go through
' SendCmdToLast, which reads the printer status and retries once on failure. Results land in
' shared fields such as PFNerror, Pfdate and the next document numbers, so BIO_func must run
' before BIO_fechaPrinter compares dates.
Partial Public Class FiscalPrinters_TheFactory
    ''' <summary>
    ''' Amount added to the printer's daily sales total when BIO_LeerTotalventas tests it against
    ''' the sales limit.
    ''' </summary>
    Private TotalWorkBs As Double
    Private IdBsFormat As String = "00000000.00"
    Private SItamPapel, VlFlag21, VlFlag50 As Int32

#Region "Rutinas Comunes "
    ''' <summary>
    ''' Unlike SendCmdToLast, returns the printer's text reply from SendCmdFel rather than a success
    ''' flag; the pause after sending runs before the port is closed.
    ''' </summary>
    Friend Function SendCmdPFPasarela(ByVal cmdStr As String, Optional ByVal ntempMiliSec As Int32 = 50) As String
        BIO_Iniciopts()
        Dim LecDataSocket As String = Impr_thfka.SendCmdFel(cmdStr)
        Threading.Thread.Sleep(ntempMiliSec)
        BIO_Closeport()
        Return LecDataSocket
    End Function
    '------------- Rutina de rutina cmd persistente 
    Private Function SendCmdToLast(ByVal cmdStr As String, Optional ByVal ntempMiliSec As Int32 = 50) As Boolean
        ' Sends one command and reports whether the printer accepted it. SendCmd's result is fixed
        ' before the wait loop, so the loop only pauses. An accepted command exits after one
        ' sleep; a rejected one sleeps five times, 5 × 50 ms = 250 ms by default. After a
        ' rejection the status is read and the command is sent once more, and a second rejection
        ' returns False. The port must already be open.
        Dim okSend As Boolean = False
        Dim contregis As Int32 = 0
        Dim strike As Byte = 0
' strike counts attempts, so the jump back to this label happens only once.
Repit:
        strike += 1
        okSend = Impr_thfka.SendCmd(cmdStr)

        Do
            Threading.Thread.Sleep(ntempMiliSec)
            contregis += 1
        Loop Until okSend Or contregis >= 5
        If contregis >= 5 And Not okSend Then
            ' Reset so the second attempt gets its own full five-sleep wait.
            contregis = 0
            ' The result is ignored; the call shows the message for the current error code and,
            ' for code 80, reopens the port before the retry.
            BIO_GetReadStatus()
            If strike = 1 Then
                GoTo Repit
            Else
                Return False
            End If

        Else
            Return okSend
        End If

    End Function

    ''' <summary>
    ''' PFNerror is cleared on entry and set only when both open attempts fail; the second attempt
    ''' follows a forced close. A port named "IP" is opened as COM9.
    ''' </summary>
    Private Sub BIO_OpenPort()
        PFNerror = False
        Dim okOpen As Boolean
        Dim puertoStr As String = PFpuerto.ToString
        If PFpuerto.ToString = "IP" Then
            puertoStr = "COM9"
        End If
        If Impr_thfka.StatusPort Then Impr_thfka.CloseFpCtrl()
        okOpen = Impr_thfka.OpenFpCtrl(puertoStr)
        If Not okOpen Then
            Impr_thfka.CloseFpCtrl()
            okOpen = Impr_thfka.OpenFpCtrl(puertoStr)
            If Not okOpen Then
                PFNerror = True
            End If
        End If
    End Sub
    Friend Sub BIO_Closeport()
        ' In keep-open mode closing is skipped so the port stays open across calls.
        If KeepPortFPOpen Then Exit Sub ' no debe cerrarse
        Impr_thfka.CloseFpCtrl()
    End Sub
    ''' <summary>
    ''' Forces a real reopen even in keep-open mode. The flag is cleared so BIO_Closeport actually
    ''' closes, then the port is reopened and the flags are read. The caller's flag is restored
    ''' afterwards, and the port is left open either way.
    ''' </summary>
    Friend Sub BIO_IniciarPuertosInForze()
        Dim nKeepPortFPOpen As Boolean = KeepPortFPOpen
        KeepPortFPOpen = False
        BIO_Closeport()
        BIO_OpenPort()
        BIO_LeerFlagsAll()
        KeepPortFPOpen = nKeepPortFPOpen

    End Sub

    Friend Sub BIO_Iniciopts()
        ' In keep-open mode the port is expected to be open already, so nothing is done.
        If KeepPortFPOpen Then Exit Sub
        BIO_OpenPort()
    End Sub

    ''' <summary>
    ''' Opens the port, asks the library whether the printer answers, closes the port and returns
    ''' that answer.
    ''' </summary>
    Friend Function BIO_CheckPrinter() As Boolean

        BIO_Iniciopts()
        Dim compuerta As Boolean = Impr_thfka.CheckFPrinter()
        BIO_Closeport()
        Return compuerta
    End Function
    ''' <summary>
    ''' Same open, ask, close pattern as BIO_CheckPrinter, here for the cash drawer.
    ''' </summary>
    Friend Function BIO_CheckDrawer() As Boolean

        BIO_Iniciopts()
        Dim compuerta As Boolean = Impr_thfka.CheckDrawer
        BIO_Closeport()
        Return compuerta
    End Function
    ''' <summary>
    ''' Does not open or close the port, so callers must have it open. Returns True for codes that
    ''' BIO_StatusErroR treats as blocking.
    ''' </summary>
    Friend Function BIO_GetReadStatus() As Boolean
        Dim PrinStatus As TfhkaNet.IF.PrinterStatus = Impr_thfka.GetPrinterStatus
        Threading.Thread.Sleep(20)
        Return BIO_StatusErroR(PrinStatus.PrinterErrorCode)
    End Function

    ''' <summary>
    ''' The result simply mirrors SendCmdToLast for one command.
    ''' </summary>
    Friend Function BIO_Enviar(ByVal loct As String) As Boolean
        BIO_Iniciopts()
        Dim stenvio As Boolean = SendCmdToLast(loct)
        BIO_Closeport()
        If stenvio Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Writes to the customer display. For options 1 to 3 the second command stays empty, but it is
    ''' still sent after a successful first one.
    ''' </summary>
    Friend Function BIO_Visor(ByVal linea1str As String, ByVal Linea2str As String,
                             Optional ByVal opt As Integer = 4) As Boolean
        Dim linea1cmd As String = ""
        Dim linea2cmd As String = ""
        If opt = 1 Then
            linea1cmd = "a" 'Clean display
        ElseIf opt = 2 Then
            linea1cmd = "PI" + Left(linea1str, 50) 'Write LineRaw to Display
        ElseIf opt = 3 Then
            linea1cmd = "b" 'show time and date 
        ElseIf opt = 4 Then
            ' Each line is padded or cut to exactly 20 characters. For example "Total" becomes
            ' "cU" + "Total" + 15 spaces.
            linea1cmd = "cU" + Left(linea1str + Space(20), 20)
            linea2cmd = "cL" + Left(Linea2str + Space(20), 20)
        End If
        Dim llast1 As Boolean
        Dim ok As Boolean
        Try
            BIO_Iniciopts()
            ok = SendCmdToLast(linea1cmd)
            Threading.Thread.Sleep(50)
            If ok Then
                ok = SendCmdToLast(linea2cmd)
            End If

            BIO_Closeport()
            llast1 = ok
        Catch ex As Exception
            BIO_Closeport()
            llast1 = False
        End Try
        Return llast1

    End Function

    ''' <summary>
    ''' Caches the printer's date, time, machine serial and RIF into the shared StringBuilders. It
    ''' also sets the next document number: hp22 0 is an invoice, 1 a credit note, anything else a
    ''' debit note. NControlft gets the same number, and lAZz becomes the next daily closure number.
    ''' On failure it shows a communication error and sets PFNerror.
    ''' </summary>
    Friend Sub BIO_func(ByVal hp22 As Int16)
        BIO_Iniciopts()
        Try

            Dim CierresStr As TfhkaNet.IF.VE.S1PrinterData = Impr_thfka.GetS1PrinterData()
            Threading.Thread.Sleep(50)
            Pfdate.Length = 0
            ' Keeps the first 10 characters of the date's text form and drops the slashes, so
            ' "dd/mm/yyyy" becomes "ddmmyyyy", the form BIO_fechaPrinter compares.
            Pfdate.Append(Replace(Left(CierresStr.CurrentPrinterDateTime.Date, 10), "/", ""))
            pftime.Length = 0
            pftime.Append(CierresStr.CurrentPrinterDateTime.TimeOfDay)
            SerialMaquinaN.Length = 0
            SerialMaquinaN.Append(CierresStr.RegisteredMachineNumber)
            FraudeRif.Length = 0
            FraudeRif.Append(CierresStr.RIF.ToUpper)

            If hp22 = 0 Then 'factura

                ' Val drops leading zeros, so a last invoice of "00000041" gives 42.
                NFacturaGeneral = Val(CierresStr.LastInvoiceNumber) + 1
                NControlft = NFacturaGeneral
            ElseIf hp22 = 1 Then 'credito

                NCreditoGeneral = Val(CierresStr.LastCreditNoteNumber) + 1
                NControlft = NCreditoGeneral
            Else
                'debito
                NDebitogeneral = Val(CierresStr.LastDebitNoteNumber) + 1
                NControlft = NDebitogeneral
            End If
            lAZz = Val(CierresStr.DailyClosureCounter) + 1
            BIO_Closeport()

        Catch ex As Exception
            BIO_Closeport()

            MsgBox("No hay comunicación con la impresora Fiscal", MsgBoxStyle.Critical, "Error de comunicación")
            PFNerror = True
        End Try

    End Sub
    ''' <summary>
    ''' Reads the port's data on its own open and close. Returns "" when reading fails. The invoice
    ''' number passes through Val, so leading zeros are dropped, while the credit-note number is
    ''' shown as the printer reports it.
    ''' </summary>
    Friend Function BIO_Secnumbers() As String
        Dim monitor As String
        Try
            BIO_Iniciopts()
            Dim CierresStr As TfhkaNet.IF.VE.S1PrinterData = Impr_thfka.GetS1PrinterData()
            Threading.Thread.Sleep(50)
            Dim NFactura As String = Val(CierresStr.LastInvoiceNumber)
            Dim Ncredi As String = CierresStr.LastCreditNoteNumber

            monitor = "Documento FCT: " & NFactura & ", Documento NCD: " & Ncredi
            BIO_Closeport()
            Return monitor

        Catch ex As Exception
            BIO_Closeport()
            monitor = ""
            Return monitor
        End Try
    End Function
    ''' <summary>
    ''' Compares the date cached by BIO_func with the program's date label, with slashes and dashes
    ''' removed, so BIO_func must run first. A mismatch shows a message and returns False. It also
    ''' refreshes the shared Hoyes and AhoraEs values.
    ''' </summary>
    Friend Function BIO_fechaPrinter() As Boolean
        Hoyes.Length = 0
        Hoyes.Append(Replace(Replace(Main.LblFecaja.Text, "/", ""), "-", ""))
        AhoraEs.Length = 0
        AhoraEs.Append(CStr(TimeOfDay))
        ' Splits the cached text as 2+2+4 characters with slashes for display; an empty Pfdate
        ' yields "//", which selects the communication-error message below.
        Dim mes As String = Left(Pfdate.ToString, 2) & "/" & Mid(Pfdate.ToString, 3, 2) & "/" & Mid(Pfdate.ToString, 5, 4)
        If Pfdate.ToString <> Hoyes.ToString Then
            If Left(mes, 2) = "//" Then
                MsgBox("¡No Existe comunicación con la Impresora Fiscal!" & vbCrLf _
                       & "¡Verifique que este encendida y Correctamente conectada!", MsgBoxStyle.Critical, "Error de Comunicación " + Pfdate.ToString)

            Else
                MsgBox("La Fecha de la Impresora fiscal no coincide con la fecha del programa" & vbCrLf _
                   & "Impresora fiscal: " & mes & vbCrLf _
                   & "Fecha de Programa: " & Main.LblFecaja.Text & vbCrLf _
                   & "Deben coincidir las fechas para facturar", MsgBoxStyle.Critical, "Error de Fecha " & Pfdate.ToString)
            End If
            Return False
        End If
        Return True
    End Function
#End Region
#Region "Reportes y Cierres"
    ''' <summary>
    ''' Genera reporte Z por ROLLOS
    ''' </summary>
    Public Function BIO_Report_NuZetaMF(ByVal zeta1 As String, ByVal zeta2 As String, ByVal cmdoRDEN As String) As Boolean
        BIO_Iniciopts()
        ' With no command prefix, the library prints the Z range by number. Otherwise a raw
        ' command is built from the prefix and both numbers, each padded to four digits and
        ' preceded by "00". For example, prefix "X" with 5 and 12 gives "X0000050000012".
        If cmdoRDEN = "" Then
            Try
                Impr_thfka.PrintZReport(CInt(Val(zeta1)), CInt(Val(zeta2)))
                BIO_Closeport()
                Return True
            Catch ex As Exception
                BIO_GetReadStatus()
                BIO_Closeport()
                Return False

            End Try
        Else
            zeta1 = Format(Val(zeta1), "0000")
            zeta2 = Format(Val(zeta2), "0000")
            Try
                Dim cmdxR As String = cmdoRDEN & "00" & zeta1 & "00" & zeta2
                Dim okgo As Boolean = SendCmdToLast(cmdxR)
                BIO_Closeport()
                If okgo Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                BIO_GetReadStatus()
                BIO_Closeport()
                Return False
            End Try
        End If
    End Function
    Friend Function BIO_Report_FechasMF(ByVal lFEcHA1 As String, ByVal lFEcHA2 As String,
                                        ByVal cmdoRDEN As String) As Boolean

        BIO_Iniciopts()
        ' With no prefix, the dates are parsed by eformatTime and passed to the library. Otherwise
        ' the slashes are stripped and two characters at index 4 are removed, so "ddmmyyyy"
        ' becomes "ddmmyy". Each date must be at least 6 characters long after the slashes are
        ' stripped.
        If cmdoRDEN = "" Then
            Dim lfe1 As Date = eformatTime(lFEcHA1)
            Dim lfe2 As Date = eformatTime(lFEcHA2)
            Try
                Impr_thfka.PrintZReport(lfe1, lfe2)
                BIO_Closeport()
                Return True
            Catch ex As Exception
                BIO_GetReadStatus()
                BIO_Closeport()
                Return False
            End Try
        Else
            lFEcHA1 = Trim(Replace(lFEcHA1, "/", ""))
            lFEcHA2 = Trim(Replace(lFEcHA2, "/", ""))
            lFEcHA1 = lFEcHA1.Remove(4, 2)
            lFEcHA2 = lFEcHA2.Remove(4, 2)

            Try
                Dim cmdxR As String = cmdoRDEN & lFEcHA1 & lFEcHA2

                Dim okgo As Boolean = SendCmdToLast(cmdxR)
                Threading.Thread.Sleep(50)

                BIO_Closeport()
                If okgo Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                BIO_GetReadStatus()
                BIO_Closeport()
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' The error path ends without a Return, so the function yields VB's default False.
    ''' </summary>
    Friend Function BIO_CierreZ() As Boolean

        Try
            BIO_Iniciopts()
            Impr_thfka.PrintZReport()
            Threading.Thread.Sleep(50)
            BIO_Closeport()
            Return True
        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly,
                    "Impresora Fiscal")
            BIO_GetReadStatus()
            BIO_Closeport()

        End Try

    End Function
    ''' <summary>
    ''' Same pattern as BIO_CierreZ for the X report; a failure shows a message, reads the status
    ''' and yields the default False.
    ''' </summary>
    Friend Function BIO_CierreX() As Boolean

        Try
            BIO_Iniciopts()
            Impr_thfka.PrintXReport()
            BIO_Closeport()
            Return True
        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre X ", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly,
                    "Impresora Fiscal")
            BIO_GetReadStatus()
            BIO_Closeport()

        End Try

    End Function
    ''' <summary>
    ''' totales en Nivel Personalizado
    ''' </summary>
    Private Function BIO_LeerTotalventas() As Boolean
        ' Tells whether error 50 comes from the sales limit. It adds TotalWorkBs to the printer's
        ' daily total and compares the sum with the limit from GET_Restricci_Money for ImpFact; at
        ' or above the limit returns True. It does not open the port because it runs during a
        ' status read. A non-numeric total reaches no Return and yields False.
        Try
            Dim CierresStr As TfhkaNet.IF.VE.S1PrinterData = Impr_thfka.GetS1PrinterData()
            Threading.Thread.Sleep(50)
            If IsNumeric(CierresStr.TotalDailySales) Then
                Dim VentasAcumuladas As Double = CierresStr.TotalDailySales

                Dim obj As New Fiscales
                Dim MontoLimite As Double = obj.GET_Restricci_Money(ImpFact.ToString, 0, 3)
                If (VentasAcumuladas + TotalWorkBs) >= MontoLimite Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' The code is turned into hexadecimal text before matching, so decimal 80 becomes "50" and 112
    ''' becomes "70". Returns True for blocking errors. It returns False for no error, the paper
    ''' cases 1 and 2, fiscal error 60 and any unknown code.
    ''' </summary>
    Public Function BIO_StatusErroR(ByVal nError As String) As Boolean
        Dim estadoError As String = Hex(nError)
        Select Case estadoError
            Case "0" 'no hay error
                Return False
            Case "1"
                MsgBox("La impresora está mostrando advertencias sobre Papel", vbExclamation + vbOKOnly, "Poco papel")
                Return False
            Case "2" 'paper end

                Return False
            Case "3" 'paper end
                MsgBox("No hay papel en la impresora, Corriga Falla para continuar", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Error de Papel")

                Return True
            Case "50"
                ' The accumulated totals decide which of the two messages explains this code.
                If BIO_LeerTotalventas() Then
                    MsgBox("El monto Total del Item o la Venta supera el Total acumulado en la Memoria Fiscal, Es necesario Realizar un Reporte Zeta para vaciar los Totales Acumulados en Memoria",
                                 MsgBoxStyle.Exclamation, "Valor Excedido")
                Else
                    MsgBox("Comando invalido o Valor de Total invalido" & vbCrLf _
                           & "Revise Comando o Totales Acumulados", MsgBoxStyle.Exclamation, "Error de Comando o Valor Excedido")
                End If
                Return True
            Case "54" 'error de tasa +
                MsgBox("Tasa de Impuesto invalida", MsgBoxStyle.Exclamation, "Error de Parametros")
                Return True
            Case "58"
                MsgBox("No hay Directivas asignadas", MsgBoxStyle.Exclamation, "Error de Parametros")
                Return True
            Case "5C"
                MsgBox("Uno de los comandos recibidos no es valido", MsgBoxStyle.Exclamation, "Error de Comando (5C)")
                Return True
            Case "60"
                MsgBox("Ha ocurrido un Error fiscal", MsgBoxStyle.Exclamation, "Fiscal error")
                Return False
            Case "64"
                'no hay memoria
                MsgBox("Existe un Error al comprobar la memoria fiscal", MsgBoxStyle.Exclamation, "Error de memoria Fiscal (64)")
                Return True
            Case "6C"
                'no hay memoria
                MsgBox("La memoria fiscal está llena, debe ponerse en contacto son servicio técnico", MsgBoxStyle.Exclamation, "Memoria Fiscal llena (6C)")
                Return True
            Case "70"
                MsgBox("¡El Buffer de la impresora esta lleno! ", MsgBoxStyle.Exclamation, "Buffer lleno (70)")
                ' Besides the message, prints an X report, which opens and closes the port on its
                ' own terms.
                BIO_CierreX()
                Return True
            Case "80"
                MsgBox("Posibles Fallas" + vbCrLf + "1. Comando Invalido" + vbCrLf +
                       "2. Error de Comunicación", MsgBoxStyle.Exclamation, "No hay respuesta Error(80)")
                ' Reopens the port so a retry in SendCmdToLast starts on a fresh connection; in
                ' keep-open mode the close is skipped, but BIO_OpenPort closes an open port
                ' itself.
                BIO_Closeport()
                BIO_OpenPort()
                Return True
            Case "89"
                MsgBox("¡Impresora Apagada, o Cable de Datos desconectado!" + vbCrLf +
                       "Apague y prenda el equipo, Verifique conexiones de Datos", MsgBoxStyle.Exclamation, "No hay respuesta del Equipo")
                Return True
            Case "90"
                MsgBox("¡Error en LRC (Desconocido)!Apague la impresora y enciendala nuevamente", MsgBoxStyle.Exclamation, "No hay respuesta (90)")
                Return True
            Case "91"
                MsgBox("¡Error en la Libreria!", MsgBoxStyle.Exclamation, "lerror # 91")
                Return True
            Case "99"
                MsgBox("¡Error en archivo de comando!", MsgBoxStyle.Exclamation, "lerror # 99")
                Return True
            Case Else
                Return False
        End Select
    End Function
    Public Function BIO_GavetaOpenIt(Optional ByVal elcmd As Single = 0) As Boolean
        ' An elcmd of 0 returns False without touching the printer; any other value sends the
        ' command "0".
        If elcmd = 0 Then
            Return False
        End If
        Dim xcmd As String = 0
        BIO_Iniciopts()
        Dim okcmd As Boolean = SendCmdToLast(xcmd)

        Threading.Thread.Sleep(50)
        BIO_Closeport()
        Return okcmd
    End Function

    ''' <summary>
    ''' Sends the payment-method commands PE01 to PE13 and PE20, each followed by text from
    ''' DevCategoriaMedioPagoSTR. The category index does not follow the slot number; for example,
    ''' slot 05 takes category 10 and slot 09 takes category 0. Only PE01 is checked: if it fails
    ''' the port is closed and False returned, while later failures still return True.
    ''' </summary>
    Public Function BIO_AsignarMediosDePago() As Boolean
        Dim addprooduct As New Prod_listados
        BIO_Iniciopts()
        Dim cgg As Boolean = SendCmdToLast("PE01" + addprooduct.DevCategoriaMedioPagoSTR(1))
        If cgg = False Then
            BIO_Closeport()
            Return False
        End If

        SendCmdToLast("PE02" + addprooduct.DevCategoriaMedioPagoSTR(2))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE03" + addprooduct.DevCategoriaMedioPagoSTR(3))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE04" + addprooduct.DevCategoriaMedioPagoSTR(4))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE05" + addprooduct.DevCategoriaMedioPagoSTR(10))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE06" + addprooduct.DevCategoriaMedioPagoSTR(6))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE07" + addprooduct.DevCategoriaMedioPagoSTR(5))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE08" + addprooduct.DevCategoriaMedioPagoSTR(7))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE09" + addprooduct.DevCategoriaMedioPagoSTR(0))
        Threading.Thread.Sleep(200)
        SendCmdToLast("PE10" + addprooduct.DevCategoriaMedioPagoSTR(4))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE11" + addprooduct.DevCategoriaMedioPagoSTR(10))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE12" + addprooduct.DevCategoriaMedioPagoSTR(9))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE13" + addprooduct.DevCategoriaMedioPagoSTR(8))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE20" + addprooduct.DevCategoriaMedioPagoSTR(10))

        BIO_Closeport()
        Return True

    End Function
    ''' <summary>
    ''' Messages are cut to 80 characters across two 40-character commands. For example, 55
    ''' characters sends PH92 with the first 40 and PH93 with characters 41 to 55. Once PH92 is
    ''' accepted the result is True, whatever happens to PH93.
    ''' </summary>
    Public Function BIO_AsignarMensaje(ByVal elMensajel As String) As Boolean
        BIO_Iniciopts()
        Dim okSendSend As Boolean = SendCmdToLast("PH92" + Left(elMensajel, 40))
        Threading.Thread.Sleep(50)
        If okSendSend Then
            If elMensajel.Length > 40 Then
                okSendSend = SendCmdToLast("PH93" + Mid(elMensajel, 41, 40))
            End If
            BIO_Closeport()
            Return True 'retorno al creador

        Else

            BIO_Closeport()
            Return False
        End If
    End Function
    ''' <summary>
    ''' Sends command "7" without opening the port, so the port must already be open; PFNerror is
    ''' cleared only when the command is accepted.
    ''' </summary>
    Friend Sub BIO_CancelTR()
        Dim chgst As String = "7"
        Dim lastgr As Boolean = SendCmdToLast(chgst)
        Threading.Thread.Sleep(50)
        BIO_Closeport()
        If lastgr Then
            PFNerror = False
        End If

    End Sub

    Friend Function BIO_RepMemAuditoriaNro(ByVal desde As String,
                                           ByVal hasta As String, ByVal tipa As String) As Boolean
        BIO_Iniciopts()
        ' A reversed range returns False without sending. Otherwise both numbers are padded to
        ' seven digits, so tipa "S" with 3 to 15 sends "RS00000030000015".
        If Val(desde) <= Val(hasta) Then
            Dim okprint As Boolean = SendCmdToLast("R" + tipa + Format(Val(desde), "0000000") + Format(Val(hasta), "0000000"))
            Threading.Thread.Sleep(50)
            BIO_Closeport()
            Return okprint
        Else
            BIO_Closeport()
            Return False
        End If
    End Function

End Class
