' Drives a fiscal printer through the shared Impr_thfka object: it opens and closes the port,
' sends raw command strings, reads printer data and prints X, Z and fiscal-memory reports. Most
' operations wrap their work between BIO_Iniciopts and BIO_Closeport, and both do nothing while
' the shared KeepPortFPOpen flag is set, so a caller can keep one session open across many calls.
' Raw commands go through SendCmdToLast, which retries once and, on failure, reads the printer
' status and turns its error code into a message through BIO_StatusErroR. Results travel through
' shared state such as PFNerror, Pfdate and the document counters. BIO_func must fill Pfdate
' before BIO_fechaPrinter can compare it with the program date.
Imports System
Imports System.Collections.Generic
Imports System.Drawing.Printing

Imports MySql.Data.MySqlClient
Imports Clinicas.CMProductosSel
Imports Clinicas.ModMain
Imports TfhkaNet
Imports TfhkaNet.IF.VE

Imports DFiscalCOM
Imports DTPDFiscalCOM

Partial Public Class FiscalPrintres_Lannerel

    Dim TfReporte As ReportData
    Dim TfReporteArray As ReportData()

    Dim TfModeloPais As TfhkaNet.IF.SVPrinterData
    ''' <summary>
    ''' Amount of the sale in progress. BIO_LeerTotalventas adds it to the printer's daily total
    ''' before checking that total against the limit.
    ''' </summary>
    Dim TotalWorkBs As Double
    Dim IdBsFormat As String = "00000000.00"

    Dim SItamPapel As Integer
    Dim VlFlag21 As Integer 'estado de la impresora
    Dim VlFlag50 As Integer 'estado del Fiscal

    Private Declare Function bAbrir_Comunicacion Lib "LANNEREL_COM_FISCAL.dll" (ByVal sPuerto As Short, ByVal strNombre As String) As Boolean
    Private Declare Function bValida_Json Lib "LANNEREL_COM_FISCAL.dll" (ByVal strComando As String) As Boolean
    Private Declare Function bEnviar_Mensaje Lib "LANNEREL_COM_FISCAL.dll" (ByVal strNombre As String) As Boolean
    Private Declare Function bCerrar_Comunicacion Lib "LANNEREL_COM_FISCAL.dll" (ByVal strNombre As String) As Boolean

    ''' <summary>
    ''' Gives a command at most two attempts. A success returns after one pause. A failure waits 40
    ''' pauses, which at the default 50 ms is 2 seconds, then reads the status (which may show a
    ''' message) and retries once. A second failure returns False, so the worst case is about 4
    ''' seconds.
    ''' </summary>
    Private Function SendCmdToLast(ByVal cmdStr As String, Optional ntempMiliSec As Integer = 50) As Boolean
        Dim kresult As Boolean = False
        Dim n As Integer = 0
        Dim Coten As Byte = 0
        Do
            Coten += 1
            kresult = Impr_thfka.SendCmd(cmdStr)
            ' kresult does not change inside this loop, so it only sets the length of the wait:
            ' one pause on success and 40 pauses on failure.
            Do
                Threading.Thread.Sleep(ntempMiliSec)
                n += 1
            Loop Until kresult = True Or n >= 40
            If n >= 40 And Not kresult Then
                ' n is reset so that the retry waits the full 40 pauses again.
                n = 0
                BIO_GetReadStatus()
                If Coten = 1 Then
                    Continue Do
                Else
                    Return False
                End If
            Else
                Return kresult
            End If
        Loop
    End Function

    ''' <summary>
    ''' Sets PFNerror only when both attempts to open the port fail. Every call starts by clearing
    ''' it.
    ''' </summary>
    Private Sub BIO_OpenPort()
        PFNerror = False
        ' Closes any session held by the native DLL so that it cannot hold the device while
        ' Impr_thfka opens the port.
        Dim PFrespcierre As Boolean = bCerrar_Comunicacion("USB")   ' modelo new libreria dipull
        Dim lespe As Boolean
        If Impr_thfka.StatusPort Then
            Impr_thfka.CloseFpCtrl()
        End If
        lespe = Impr_thfka.OpenFpCtrl(PFpuerto.ToString)

        If Not lespe Then
            ' A failed open is closed and tried once more before the error is flagged.
            Impr_thfka.CloseFpCtrl()
            lespe = Impr_thfka.OpenFpCtrl(PFpuerto.ToString)
            If Not lespe Then
                PFNerror = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Leaves the port open while KeepPortFPOpen is set, so one session can serve several calls.
    ''' </summary>
    Friend Sub BIO_Closeport()
        If Not KeepPortFPOpen Then
            Impr_thfka.CloseFpCtrl()
        End If

    End Sub

    ''' <summary>
    ''' Clears KeepPortFPOpen for a moment so that the close and reopen really happen, then restores
    ''' the caller's setting.
    ''' </summary>
    Friend Sub BIO_IniciarPuertosInForze()
        Dim kact As Boolean = KeepPortFPOpen
        KeepPortFPOpen = False
        BIO_Closeport()
        BIO_OpenPort()
        BIO_LeerFlagsAll()
        KeepPortFPOpen = kact

    End Sub

    Friend Sub BIO_Iniciopts()
        If Not KeepPortFPOpen Then
            BIO_OpenPort()
        End If

    End Sub

    Friend Function BIO_CheckPrinter() As Boolean
        Dim logres As Boolean
        BIO_Iniciopts()
        logres = Impr_thfka.CheckFPrinter()
        BIO_Closeport()
        Return logres
    End Function
    Friend Function BIO_CheckDrawer() As Boolean
        Dim logres As Boolean
        BIO_Iniciopts()
        logres = Impr_thfka.CheckDrawer()
        BIO_Closeport()
        Return logres
    End Function

    Friend Function BIO_GetReadStatus() As Boolean
        Dim estadopp As TfhkaNet.IF.PrinterStatus = Impr_thfka.GetPrinterStatus()
        Threading.Thread.Sleep(20)
        Return BIO_StatusErroR(estadopp.PrinterErrorCode)

    End Function

    ''' <summary>
    ''' Sends one raw command inside its own open/close bracket. The return value is simply the
    ''' result of SendCmdToLast.
    ''' </summary>
    Friend Function BIO_Enviar(ByVal loct As String) As Boolean
        BIO_Iniciopts()
        Dim kresult As Boolean = SendCmdToLast(loct)
        BIO_Closeport()
        Return If(kresult, True, False)

    End Function

    ''' <summary>
    ''' opt chooses the command. With opt 4, each line is padded or cut to exactly 20 characters, so
    ''' "Total" becomes "Total" followed by 15 spaces. With opt 2, the text is cut to 50 characters.
    ''' </summary>
    Friend Function BIO_Visor(ByVal linea1str As String, ByVal Linea2str As String, Optional ByVal opt As Integer = 4) As Boolean
        Dim cmd1 As String = ""
        Dim cmd2 As String = ""
        Dim vRu As Boolean

        If opt = 1 Then
            cmd1 = "a"
        ElseIf opt = 2 Then
            cmd1 = "PI" + Microsoft.VisualBasic.Left(linea1str, 50)

        ElseIf opt = 3 Then
            cmd1 = "b"
        ElseIf opt = 4 Then
            cmd1 = "cU" + Microsoft.VisualBasic.Left(linea1str + Space(20), 20)
            cmd2 = "cL" + Microsoft.VisualBasic.Left(Linea2str + Space(20), 20)
        End If

        Try
            BIO_Iniciopts()
            vRu = SendCmdToLast(cmd1)
            Threading.Thread.Sleep(50)
            ' The second line of the display is sent only if the first one was accepted.
            If vRu AndAlso cmd2 <> "" Then
                vRu = SendCmdToLast(cmd2)
            End If
            BIO_Closeport()
            Return vRu
        Catch ex As Exception
            BIO_Closeport()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads the printer's data into the shared buffers: date, time, serial number and RIF. It also
    ''' sets the next document number for the type given by hp22: 0 is an invoice, 1 is a credit
    ''' note and any other value is a debit note.
    ''' </summary>
    Friend Sub BIO_func(ByVal hp22 As Short)
        Dim PrintS1 As S1PrinterData

        Try
            BIO_Iniciopts()
            PrintS1 = Impr_thfka.GetS1PrinterData

            Threading.Thread.Sleep(50)

            ' The buffers are cleared by setting Length to 0 before each Append, so values from an
            ' earlier call never remain.
            Pfdate.Length = 0
            ' Keeps the first 10 characters of the date and removes the slashes, so "dd/mm/yyyy"
            ' becomes "ddmmyyyy". That is the form BIO_fechaPrinter compares.
            Pfdate.Append(Replace(Microsoft.VisualBasic.Left(PrintS1.CurrentPrinterDateTime.Date, 10), "/", ""))
            pftime.Length = 0     'hora de fiscal
            pftime.Append(PrintS1.CurrentPrinterDateTime.TimeOfDay)
            SerialMaquinaN.Length = 0
            SerialMaquinaN.Append(PrintS1.RegisteredMachineNumber)
            FraudeRif.Length = 0
            FraudeRif.Append(PrintS1.RIF.ToUpper)

            If hp22 = 0 Then  ' factura
                ' The next number is the last one plus 1. Val removes leading zeros, so "00000123"
                ' gives 124.
                NFacturaGeneral = Val(PrintS1.LastInvoiceNumber) + 1
                NControlft = NFacturaGeneral
            ElseIf hp22 = 1 Then  ' credito
                NCreditoGeneral = Val(PrintS1.LastCreditNoteNumber) + 1
                NControlft = NCreditoGeneral
            Else   ' Debito
                NDebitogeneral = Val(PrintS1.LastDebitNoteNumber) + 1
                NControlft = NDebitogeneral
            End If
            lAZz = Val(PrintS1.DailyClosureCounter) + 1

            BIO_Closeport()

            Exit Sub
        Catch ex As Exception
            BIO_Closeport()
            MsgBox("No hay comunicación con la impresora Fiscal", MsgBoxStyle.Critical, "Error de comunicación")
            PFNerror = True

        End Try
    End Sub

    Friend Function BIO_Secnumbers() As String
        Dim PrintS1 As S1PrinterData
        Try
            BIO_Iniciopts()
            PrintS1 = Impr_thfka.GetS1PrinterData

            Threading.Thread.Sleep(50)

            ' Only the invoice number goes through Val, so it loses its leading zeros. The
            ' credit-note number is kept exactly as the printer reports it.
            Dim ultnf As String = Val(PrintS1.LastInvoiceNumber)
            Dim ultnc As String = PrintS1.LastCreditNoteNumber
            Dim per As String = "Documento FCT: " + ultnf + ", Documento NCD: " + ultnc
            BIO_Closeport()
            Return per

        Catch ex As Exception
            BIO_Closeport()
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Depends on Pfdate having been filled by BIO_func. The program date has its "/" and "-"
    ''' removed so that both values are in "ddmmyyyy" form before they are compared.
    ''' </summary>
    Friend Function BIO_fechaPrinter() As Boolean ' UBICANDO YA VALIDADA

        Hoyes.Length = 0
        Hoyes.Append(Replace(Replace(Main.LblFecaja.Text, "/", ""), "-", ""))
        AhoraEs.Length = 0
        AhoraEs.Append(CStr(TimeOfDay))
        ' Puts the slashes back into Pfdate for display. When Pfdate is empty, every piece is
        ' empty and the result is just "//".
        Dim pasof = Left(Pfdate.ToString, 2) + "/" + Mid(Pfdate.ToString, 3, 2) + "/" + Mid(Pfdate.ToString, 5, 4)
        If Pfdate.ToString <> Hoyes.ToString Then
            ' A result that starts with "//" means the printer returned no date, so a
            ' communication error is shown instead of a date mismatch.
            If Left(pasof, 2) = "//" Then
                MsgBox("¡No Existe comunicación con la Impresora Fiscal!" & vbNewLine & "¡Verifique que este encendida y Correctamente conectada!", MsgBoxStyle.Critical, "Error de Comunicación " + Pfdate.ToString)
            Else
                MsgBox("La Fecha de la Impresora fiscal no coincide con la fecha del programa" & vbNewLine & "Impresora fiscal: " + pasof + vbNewLine & "Fecha de Programa: " + Main.LblFecaja.Text + vbNewLine & "Deben coincidir las fechas para facturar", MsgBoxStyle.Critical, "Error de Fecha " + Pfdate.ToString)
            End If
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' An empty cmdoRDEN prints the Z reports in the number range through the library. Otherwise a
    ''' raw command is built, so zeta1 "7" and zeta2 "12" add "000007" and "000012" after the
    ''' prefix.
    ''' </summary>
    Public Function BIO_Report_NuZetaMF(ByVal zeta1 As String, ByVal zeta2 As String, ByVal cmdoRDEN As String) As Boolean

        BIO_Iniciopts()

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
                Dim cmnds As String = cmdoRDEN + "00" + zeta1 + "00" + zeta2
                Dim kkrs As Boolean = SendCmdToLast(cmnds)
                BIO_Closeport()
                If kkrs Then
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
    ''' An empty cmdoRDEN converts both texts with eformatTime and prints the report by date through
    ''' the library. Otherwise the dates are sent inside a raw command.
    ''' </summary>
    Friend Function BIO_Report_FechasMF(ByVal lFEcHA1 As String, ByVal lFEcHA2 As String, ByVal cmdoRDEN As String) As Boolean
        Dim mrf1 As Date
        Dim mrf2 As Date
        Dim kkrs As Boolean

        BIO_Iniciopts()


        If cmdoRDEN = "" Then

            mrf1 = eformatTime(lFEcHA1)
            mrf2 = eformatTime(lFEcHA2)

            Try
                Impr_thfka.PrintZReport(mrf1, mrf2)
                BIO_Closeport()
                Return True
            Catch ex As Exception
                BIO_GetReadStatus()
                Return False
            End Try

        Else
            lFEcHA1 = Trim(Replace(lFEcHA1, "/", ""))
            lFEcHA2 = Trim(Replace(lFEcHA2, "/", ""))
            ' After the slashes are removed, "ddmmyyyy" loses positions 4 and 5, leaving "ddmmyy".
            ' A four-digit year keeps only its last two digits.
            lFEcHA1 = lFEcHA1.Remove(4, 2)   'aqui trunca año formato 2001
            lFEcHA2 = lFEcHA2.Remove(4, 2)

            Try
                Dim cmnds As String = cmdoRDEN + lFEcHA1 + lFEcHA2
                kkrs = False
                kkrs = SendCmdToLast(cmnds)
                Threading.Thread.Sleep(50)
                BIO_Closeport()
                If kkrs Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                ' A failure here falls through to the final Return False.
                BIO_GetReadStatus()
                BIO_Closeport()
            End Try
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns True after the Z report. After an exception it shows a message, reads the status and
    ''' reaches the end of the function, which returns the default value False.
    ''' </summary>
    Friend Function BIO_CierreZ() As Boolean

        Try

            BIO_Iniciopts()

            Impr_thfka.PrintZReport()
            Threading.Thread.Sleep(50)
            BIO_Closeport()
            Return True

        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", MsgBoxStyle.Critical, "Impresora Fiscal")
            BIO_GetReadStatus()
            BIO_Closeport()
        End Try
    End Function


    Friend Function BIO_CierreX() As Boolean
        Try
            BIO_Iniciopts()

            Impr_thfka.PrintXReport()

            BIO_Closeport()
            Return True

        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre X ", MsgBoxStyle.Critical, "Impresora Fiscal")
            BIO_GetReadStatus()
            BIO_Closeport()

        End Try
    End Function

    ''' <summary>
    ''' Does not open the port. It runs while a session is already active, because it is called from
    ''' BIO_StatusErroR. It returns True when the daily total plus TotalWorkBs reaches the allowed
    ''' amount, so 900 + 150 against a limit of 1000 gives True. A non-numeric total ends the
    ''' function with False.
    ''' </summary>
    Private Function BIO_LeerTotalventas() As Boolean
        Dim PrintS As S1PrinterData
        Dim TOTE As Double
        Dim TOTO As Double ' permitido
        Try
            PrintS = Impr_thfka.GetS1PrinterData()
            Threading.Thread.Sleep(50)
            If IsNumeric(PrintS.TotalDailySales) Then

                TOTE = PrintS.TotalDailySales
                Dim pruc As New Fiscales()
                TOTO = pruc.GET_Restricci_Money(ImpFact.ToString, 0, 3)

                If TOTE + TotalWorkBs >= TOTO Then
                    Return True
                Else
                    Return False
                End If

            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Hex turns the numeric code into hexadecimal text, so a code of 80 matches "50" and 92
    ''' matches "5C". True means the error blocks the operation. Paper warnings, "2", "60" and any
    ''' code not listed return False.
    ''' </summary>
    Public Function BIO_StatusErroR(ByVal nError As String) As Boolean
        Select Case Hex(nError)
            Case "0"   'no hay erroR
                Return False
            Case "1"
                MsgBox("La impresora está mostrando advertencias sobre Papel", vbExclamation, "Poco papel")
                Return False
            Case "2"
                Return False
            Case "3"
                MsgBox("No hay papel en la impresora, Corriga Falla para continuar", vbExclamation, "Error de Papel")
                Return True

            Case "50"
                ' Uses the total check to decide which message to show: the sales limit has been
                ' reached, or the command or amount is invalid.
                If BIO_LeerTotalventas() Then
                    MsgBox("El monto Total del Item o la Venta supera el Total acumulado en la Memoria Fiscal, Es necesario Realizar un Reporte Zeta para vaciar los Totales Acumulados en Memoria", vbExclamation, "Valor Excedido")
                Else
                    MsgBox("Comando invalido o Valor de Total invalido" & vbNewLine & "Revise Comando o Totales Acumulados", vbExclamation, "Error de Comando o Valor Excedido")
                End If
                Return True
            Case "54"
                MsgBox("Tasa de Impuesto invalida", vbExclamation, "Error de Parametros") 'Tasa de impuesto invalido
                Return True
            Case "58"
                MsgBox("No hay Directivas asignadas", vbExclamation, "Error de Parametros") 'No hay directivas asignadas
                Return True
            Case "5C" 'No se encontro uno de los comandos recibidos
                MsgBox("Uno de los comandos recibidos no es valido", vbExclamation, "Error de Comando (5C)")
                Return True
            Case "60"
                MsgBox("Ha ocurrido un Error fiscal", vbExclamation, "Fiscal error") 'Error fiscal
                Return False
            Case "64"
                MsgBox("Existe un Error al comprobar la memoria fiscal", vbExclamation, "Error de memoria Fiscal (64)") 'Error en memoria fiscal
                Return True
            Case "6C"
                MsgBox("La memoria fiscal está llena, debe ponerse en contacto son servicio técnico", vbExclamation, "Memoria Fiscal llena (6C)") 'Memoria fiscal llena
                Return True
            Case "70" 'Buffer de la impresora lleno
                MsgBox("¡El Buffer de la impresora esta lleno! ", vbExclamation, "Buffer lleno (70)")
                ' A full buffer is handled by printing an X report.
                BIO_CierreX()
                Return True
            Case "80"
                MsgBox("Posibles Fallas" & vbNewLine & "1. Comando Invalido" & vbNewLine & "2. Error de Comunicación", vbExclamation, "No hay respuesta Error(80)")
                ' A missing response reopens the port. When KeepPortFPOpen is set, the close does
                ' nothing.
                BIO_Closeport()
                BIO_OpenPort()
                Return True

            Case "89" 'impresora apagada
                MsgBox("¡Impresora Apagada, o Cable de Datos desconectado!" & vbNewLine & "Apague y prenda el equipo, Verifique conexiones de Datos", vbExclamation, "No hay respuesta del Equipo")
                Return True
            Case "90" 'Error de LRC
                MsgBox("¡Error en LRC (Desconocido)!Apague la impresora y enciendala nuevamente", vbExclamation, "No hay respuesta (90)")
                Return True
            Case "91" 'Error de LIBRERIA
                MsgBox("¡Error en la Libreria!", vbExclamation, "lerror # 91")
                Return True
            Case "99" 'Error de ARCHIVO
                MsgBox("¡Error en archivo de comando!", vbExclamation, "lerror # 99")
                Return True
            Case Else
                Exit Function

        End Select

    End Function

    ''' <summary>
    ''' A zero argument returns False without contacting the printer. Any other value sends the
    ''' command "0" (the number 0 turned into text), so the argument's value matters only in
    ''' choosing whether to send.
    ''' </summary>
    Public Function BIO_GavetaOpenIt(Optional elcmd As Single = 0) As Boolean
        If elcmd = 0 Then
            Return False
        Else
            Dim elcomando As String
            elcomando = 0
            Dim kkrs As Boolean
            BIO_Iniciopts()
            kkrs = SendCmdToLast(elcomando)
            Threading.Thread.Sleep(50)
            BIO_Closeport()
            Return kkrs
        End If
    End Function
    ''' <summary>
    ''' Only the first command is checked. Once it succeeds, the function returns True whatever
    ''' happens to the later commands. The slot numbers do not match the category indexes one to
    ''' one; for example PE05 receives category 10 and PE07 receives category 5.
    ''' </summary>
    Public Function BIO_AsignarMediosDePago() As Boolean
        Dim tmpl As Prod_listados = New Prod_listados() 'solo para el string
        Dim estaop As Boolean
        BIO_Iniciopts()
        estaop = SendCmdToLast("PE01" + tmpl.DevCategoriaMedioPagoSTR(1))
        If Not estaop Then
            BIO_Closeport()
            Return False
        End If
        SendCmdToLast("PE02" + tmpl.DevCategoriaMedioPagoSTR(2))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE03" + tmpl.DevCategoriaMedioPagoSTR(3))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE04" + tmpl.DevCategoriaMedioPagoSTR(4))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE05" + tmpl.DevCategoriaMedioPagoSTR(10))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE06" + tmpl.DevCategoriaMedioPagoSTR(6))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE07" + tmpl.DevCategoriaMedioPagoSTR(5))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE08" + tmpl.DevCategoriaMedioPagoSTR(7))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE09" + tmpl.DevCategoriaMedioPagoSTR(0))
        Threading.Thread.Sleep(200)
        SendCmdToLast("PE10" + tmpl.DevCategoriaMedioPagoSTR(4))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE11" + tmpl.DevCategoriaMedioPagoSTR(10))
        Threading.Thread.Sleep(50)
        SendCmdToLast("PE20" + tmpl.DevCategoriaMedioPagoSTR(10))
        BIO_Closeport()
        Return True

    End Function

    ''' <summary>
    ''' Splits the text into two 40-character commands. A 55-character message sends 40 characters
    ''' with PH92 and 15 with PH93, and anything after character 80 is dropped. The result depends
    ''' only on the first command.
    ''' </summary>
    Public Function BIO_AsignarMensaje(ByVal elMensajel As String) As Boolean

        BIO_Iniciopts()

        Dim ledio As Boolean
        ledio = SendCmdToLast("PH92" + Left(elMensajel, 40))
        Threading.Thread.Sleep(50)
        If ledio Then
            If elMensajel.Length > 40 Then
                ledio = SendCmdToLast("PH93" + Mid(elMensajel, 41, 40))
            End If

            BIO_Closeport()
            Return True
        Else
            BIO_Closeport()
            Return False
        End If

    End Function


    ''' <summary>
    ''' Does not open the port, so it relies on a session that is already open. PFNerror is cleared
    ''' only when the cancel command is accepted.
    ''' </summary>
    Friend Sub BIO_CancelTR()
        Dim kklok As Boolean = SendCmdToLast("7")
        Threading.Thread.Sleep(50)
        BIO_Closeport()
        If kklok Then
            PFNerror = False
        End If

    End Sub

    ''' <summary>
    ''' Sends nothing unless desde is not greater than hasta. Each bound is padded to 7 digits, so
    ''' tipa "A" with 5 to 20 gives "RA00000050000020".
    ''' </summary>
    Friend Function BIO_RepMemAuditoriaNro(ByVal desde As String, ByVal hasta As String, ByVal tipa As String) As Boolean
        BIO_Iniciopts()
        If Val(desde) <= Val(hasta) Then
            Dim ledio As Boolean
            ledio = SendCmdToLast("R" + tipa + Format(Val(desde), "0000000") + Format(Val(hasta), "0000000"))
            ' RMA1 y RMA2
            Threading.Thread.Sleep(50)
            BIO_Closeport()
            Return ledio
        End If
        BIO_Closeport()
        Return False
    End Function

End Class
