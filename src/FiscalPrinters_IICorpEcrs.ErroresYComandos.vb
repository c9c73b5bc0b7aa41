' Wraps calls to the DTPDfiscal driver object for fiscal-printer tasks: turning numeric error
' codes into Spanish message boxes, opening the cash drawer, reprinting audit memory by number,
' reading and setting the Wi-Fi link, and printing a non-fiscal document built from grid rows.
' Most public methods share one sequence: QUO_Iniciopts first, then a driver call whose positive
' result goes to QUO_StatusErroRCMD, then QUO_CerrarPuerto on each exit path. QUO_CancelTR and
' Quo_AnchoCarro open nothing themselves, so they must run while a caller holds the port open.
Imports System.Drawing.Printing
Imports System.IO.Ports
Partial Public Class FiscalPrinters_IICorpEcrs

    ''' <summary>
    ''' Returns False only for "0". Any other code, including ones not listed, shows an exclamation
    ''' box and returns True, so callers read True as "an error was reported". Codes are matched as
    ''' exact strings, so "0257" or " 257" falls to Case Else. The listed codes fall into ranges:
    ''' 257–276 command and field errors, 514–523 print mechanism, 769–771 fiscalization and date,
    ''' 1025–1026 header data, 1281–1287 transaction memory, 1537–1546 fiscal day and memory, and
    ''' single codes for totals and line limits.
    ''' </summary>
    Private Function QUO_StatusErroRCMD(ByVal nError As String) As Boolean
        Select Case nError
            Case "0"
                QUO_StatusErroRCMD = False
            Case "257"
                MsgBox("Error 257 - Comando inválido en el estado actual", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "258"
                MsgBox("Error 258 - Comando inválido en el documento actual", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "259"
                MsgBox("Error " & nError & "  Jumper de programación conectado", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "261"
                MsgBox("Error " & nError & " Comando solo aceptado con el jumper de servicio", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "263"
                MsgBox("Error " & nError & " Comando inválido", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "265"
                MsgBox("Error " & nError & " Falta un campo obligatorio en el comando", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "272"
                MsgBox("Error " & nError & " Longitud de un campo del comando inválida", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "273"
                MsgBox("Error " & nError & " Valor de un campo del comando inválido o fuera de rango", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "274"
                MsgBox("Error " & nError & " Tasa de impuesto inactiva", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "275"
                MsgBox("Error " & nError & " Monto máximo por día excedido", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "276"
                MsgBox("Error " & nError & " Monto máximo por documento excedido", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "514"
                MsgBox("Error " & nError & " Mecanismo impresor fuera de línea", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "516"
                MsgBox("Error " & nError & " Mecanismo impresor sin papel", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "517"
                MsgBox("Error " & nError & " Interrupción por mecanismo impresor sin papel", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "518"
                MsgBox("Error " & nError & " Mecanismo impresor sobrecalentado", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "519"
                MsgBox("Error " & nError & " Interrupción por Mecanismo impresor sobrecalentado", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "520"
                MsgBox("Error " & nError & " Memoria de mecanismo impresor desbordada", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "521"
                MsgBox("Error " & nError & " Interrupción por Memoria de mecanismo impresor desbordada", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "522"
                MsgBox("Error " & nError & " Tapa de impresor abierta", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "523"
                MsgBox("Error " & nError & " Interrupción por Tapa de impresor abierta", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "769"
                MsgBox("Error " & nError & " Error en la fiscalización", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "770"
                MsgBox("Error " & nError & " Error en comando de cambio de fecha", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "771"
                MsgBox("Error " & nError & " Fecha inválida", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1025"
                MsgBox("Error " & nError & " Número de línea de encabezado/cola inválido", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1026"
                MsgBox("Error " & nError & " RIF no puede ser modificado", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1281"
                MsgBox("Error " & nError & " Memoria de transacciones llena", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1283"
                MsgBox("Error " & nError & " Memoria de transacciones desconectada", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1285"
                MsgBox("Error " & nError & " Memoria de transacciones inválida", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1286"
                MsgBox("Error " & nError & " Memoria de transacciones nueva no activada", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1287"
                MsgBox("Error " & nError & " Error de escritura en memoria de transacciones", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True

            ' This range covers the fiscal day and fiscal memory; 1542 asks for a Z report before
            ' work can continue.
            Case "1537"
                MsgBox("Error " & nError & " Comando inválido fuera de la jornada fiscal", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1538"
                MsgBox("Error " & nError & " No se ha iniciado la jornada fiscal", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1539"
                MsgBox("Error " & nError & " Memoria fiscal llena", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1540"
                MsgBox("Error " & nError & " Memoria fiscal desconectada", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1541"
                MsgBox("Error " & nError & " Memoria fiscal inválida", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1542"
                MsgBox("Error " & nError & " Se requiere emitir un reporte Z", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1543"
                MsgBox("Error " & nError & " No se encuentra el documento", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1544"
                MsgBox("Error " & nError & " Periodo fiscal sin datos", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1545"
                MsgBox("Error " & nError & " Periodo auditado sin datos", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1546"
                MsgBox("Error " & nError & " No hay más datos disponibles", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "1793"
                MsgBox("Error " & nError & " Total debe ser mayor a cero", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "2049"
                MsgBox("Error " & nError & " Límite de líneas de comentario en documento fiscal", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
            Case "2305"
                MsgBox("Error " & nError & " Límite de líneas en documento no fiscal", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True

            ' Unknown codes land here with a generic text that does not echo the code, but the
            ' method still returns True.
            Case Else
                MsgBox("Error Desconocido o no tipificado del comando enviado", MsgBoxStyle.Exclamation, "Error de Comando")
                QUO_StatusErroRCMD = True
        End Select
    End Function

    ''' <summary>
    ''' elcmd is converted with CInt, so 1.6 becomes 2. A positive driver result returns
    ''' QUO_StatusErroRCMD's value, which is True. Otherwise the Integer result is converted to
    ''' Boolean: 0 gives False and any negative value gives True.
    ''' </summary>
    Public Function QUO_GavetaOpenIt(Optional ByVal elcmd As Single = 0) As Boolean
        QUO_Iniciopts()
        Dim reserror As Integer = DTPDfiscal.AbrirCajonDinero(CInt(elcmd))
        ' The port is closed on both branches before leaving, so each call opens and closes its
        ' own session.
        If reserror > 0 Then
            QUO_GavetaOpenIt = QUO_StatusErroRCMD(CStr(reserror))
            QUO_CerrarPuerto()
            Exit Function
        Else
            QUO_CerrarPuerto()
        End If
        QUO_GavetaOpenIt = reserror
    End Function

    ''' <summary>
    ''' Only a result of exactly -1 clears PFNerror. Any other result leaves the flag as it was. No
    ''' port handling happens here, so the caller must already have opened it.
    ''' </summary>
    Friend Sub QUO_CancelTR()
        Dim nResult As Integer = DTPDfiscal.CancelarCF()
        If nResult = -1 Then
            PFNerror = False
        End If
    End Sub


    ''' <summary>
    ''' Tipa 2 and 5 are rejected, 4 is sent as code 2, and any other value is passed unchanged. For
    ''' example, Tipa 4 with desde "15" calls BusquedaReimpresionMa(2, 15, True). A non-numeric
    ''' desde returns False before the port is opened.
    ''' </summary>
    Friend Function QUO_RepMemAuditoriaNro(ByVal desde As String, ByVal hasta As String, ByVal Tipa As Byte) As Boolean
        If Not IsNumeric(desde) Then Return False
        Dim CodigoT As Byte = 0
        If Tipa = 2 Then Return False
        If Tipa = 4 Then
            CodigoT = 2
        ElseIf Tipa = 5 Then
            Return False
        Else
            CodigoT = Tipa
        End If
        Dim nresult As Integer
        QUO_Iniciopts()
        ' When the status read reports True, a pending document is cancelled first so the reprint
        ' command is not refused for being in the wrong state.
        If QUO_GetReadStatus() = True Then
            QUO_CancelTR()
        End If

        'impresion del REPORTE X
        Try
            nresult = 0
            nresult = DTPDfiscal.BusquedaReimpresionMa(CodigoT, CInt(desde), True)
            QUO_CerrarPuerto()
            ' A result of 0 is success. Any other value, negative ones included, is shown through
            ' QUO_StatusErroRCMD and gives False.
            If nresult = 0 Then
                Return True
            Else
                QUO_StatusErroRCMD(CStr(nresult))
                Return False
            End If
        Catch ex As Exception
            ' The catch reads status once more before closing the port, so an exception still
            ' leaves the port closed.
            MsgBox("Ocurrio un Error al realizar el cierre X ", MsgBoxStyle.Critical, "Impresora Fiscal")
            QUO_GetReadStatus()
            QUO_CerrarPuerto()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False without opening the port or calling the driver.
    ''' </summary>
    Friend Function QUO_RepMemAuditoriaFecha(ByVal lfecha1 As String, ByVal lfecha2 As String, ByVal tipa As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Returns True only when the Wi-Fi query succeeds (a result of 0 or below) and the IP and SSID
    ''' have been shown. A positive code is reported through QUO_StatusErroRCMD and gives False.
    ''' </summary>
    Friend Function QUO_GetIpPrinterFP() As Boolean
        QUO_Iniciopts()
        Dim nResultado As Integer
        Try

            Dim NError As Boolean = False
            nResultado = DTPDfiscal.ObtenerEstadoWiFi()
            If nResultado > 0 Then
                QUO_StatusErroRCMD(CStr(nResultado))
                NError = False
            Else
                ' The address and SSID are read from the driver's RetornoObtenerEstadoWiFi after
                ' the query call, so they reflect that call.
                Dim output As String = "Ip: " & DTPDfiscal.RetornoObtenerEstadoWiFi.sDireccionIP & vbNewLine & "SSID: " & DTPDfiscal.RetornoObtenerEstadoWiFi.sSSID
                MsgBox(output, MsgBoxStyle.Information, "Dirección Ip de Equipo Fiscal")
                NError = True
            End If
            QUO_CerrarPuerto()
            Return NError
        Catch ex As Exception
            QUO_CerrarPuerto()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' t1 and t2Pass go straight to ConfigurarConexionWiFi. On success it returns True even if the
    ''' follow-up IP display fails, because that call's Boolean result is ignored.
    ''' </summary>
    Friend Function QUO_ConfigurarWifi(ByVal t1 As String, ByVal t2Pass As String) As Boolean
        'ConfigurarWifi
        QUO_Iniciopts()
        Dim nResultado As Integer
        Try

            Dim NError As Boolean = False
            nResultado = DTPDfiscal.ConfigurarConexionWiFi(t1, t2Pass)
            If nResultado > 0 Then
                QUO_StatusErroRCMD(CStr(nResultado))
                NError = False
            Else
                NError = True
                ' QUO_GetIpPrinterFP opens and closes the port itself, so by the time the next
                ' QUO_CerrarPuerto runs, the port has already been closed once.
                QUO_GetIpPrinterFP()
            End If
            QUO_CerrarPuerto()
            Return NError
        Catch ex As Exception
            QUO_CerrarPuerto()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the carriage width in characters from the mechanism status, or 0 when the status
    ''' query returns anything but 0. It needs the port already open.
    ''' </summary>
    Private Function Quo_AnchoCarro() As Integer
        Dim nreserror As Integer
        Dim AnchoC As Integer = 0
        nreserror = DTPDfiscal.ObtenerEstadoMecanismo()
        If nreserror = 0 Then AnchoC = DTPDfiscal.RetornoObtenerEstadoMecanismo.iAnchoCarro
        Return AnchoC
    End Function

    ''' <summary>
    ''' Prints a non-fiscal document. The title and "|"-separated header lines come first, then one
    ''' line per grid row. Columns are chosen by MatricesDatos, and their widths come from the same
    ''' index in MsizesDatos as a percentage of isizes. The CType cast sits before the Try, so a
    ''' Dblinea that is not a DataGridView throws to the caller before the port is opened.
    ''' </summary>
    Friend Function QUO_PrintCosas(ByVal isizes As Short, ByVal HeadersSTR As String, ByVal TituloSTR As String, ByVal MatricesDatos() As Integer, ByVal MsizesDatos() As Integer, ByVal Dblinea As Object) As Boolean
        Dim Dblinea1 As DataGridView = CType(Dblinea, DataGridView)
        QUO_Iniciopts()
        Try
            'Ancho del Carro
            Dim AnchoC As Integer = Quo_AnchoCarro()
            ' A width reported by the printer overrides the isizes passed in. A zero from the
            ' query keeps the caller's value.
            If AnchoC > 0 Then
                isizes = CShort(AnchoC)
            End If
            Dim nreserror As Integer = DTPDfiscal.AbrirDNF()
            If nreserror > 0 Then
                ' Any positive code makes QUO_StatusErroRCMD return True, so the document is
                ' closed on every failed open before returning False.
                If QUO_StatusErroRCMD(CStr(nreserror)) = True Then
                    DTPDfiscal.CerrarDNF()
                End If
                QUO_CerrarPuerto()
                Return False
            End If
            'HEADER---------------------------------------------------------------------------------------
            HeaderDocsPrint(isizes)
            ' Empty pieces, such as those from "A||B" or a trailing "|", are skipped. Each header
            ' line and the title are cut to isizes characters.
            Dim sArrayHead() As String = Split(HeadersSTR, "|")
            DTPDfiscal.LineaDNF(Left(TituloSTR, isizes), 0, 0, 0)

            Dim i As Integer
            For i = 0 To UBound(sArrayHead) Step 1
                If sArrayHead(i) <> "" Then
                    DTPDfiscal.LineaDNF(Left(sArrayHead(i), isizes), 0, 0, 0)
                End If
            Next
            '______________________________________________________________________________________________
            Dim llinea As Integer
            ' MsizesDatos must have at least UX+1 entries. A shorter array raises
            ' IndexOutOfRangeException, which the Catch handles by cancelling and returning False.
            Dim UX As Integer = UBound(MatricesDatos)
            Dim sArrayDatos() As String
            ReDim sArrayDatos(UX)
            For llinea = 0 To Dblinea1.Rows.Count - 1 Step 1
                Dim STRxlinea As String = ""
                Dim i2 As Integer
                For i2 = 0 To UX Step 1
                    Dim misize As Integer = MsizesDatos(i2)
                    Dim COL As Integer = MatricesDatos(i2)
                    ' A 0 percentage is raised to 1, but with small widths CInt can still round
                    ' the cell to 0 characters. With isizes 40, 1% gives 0.4, which rounds to 0,
                    ' and the column prints as just its separating space.
                    If misize = 0 Then misize = 1
                    Dim x As Double = isizes / 100
                    ' Example: isizes 48 and misize 25 give x = 0.48 and XLaT = CInt(12) = 12
                    ' characters.
                    Dim XLaT As Integer = CInt(misize * x)
                    Dim Xgiro As Boolean = True
                    ' Numeric cells are right-aligned by padding on the left and keeping the
                    ' rightmost XLaT characters, so 7.5 in width 6 becomes "   7.5". Text is
                    ' padded on the right and cut with Left, so longer values lose their ending.
                    If IsNumeric(Dblinea1(COL, llinea).Value) Then
                        sArrayDatos(i2) = Right(CStr(Space(XLaT) & Dblinea1(COL, llinea).Value), XLaT)
                    Else
                        sArrayDatos(i2) = Left(CStr(Dblinea1(COL, llinea).Value & Space(XLaT)), XLaT)
                    End If
                    ' Each cell adds one space, so a line is the sum of the widths plus one
                    ' character per column. That total can exceed isizes.
                    STRxlinea = STRxlinea & sArrayDatos(i2) & Space(1)
                Next

                DTPDfiscal.LineaDNF(STRxlinea, 0, 0, 0)

            Next
            ' A blank spacer line is printed after the rows, before the document is closed.
            DTPDfiscal.LineaDNF("   ", 0, 0, 0)
            '______________________________________________________________________________________________
            nreserror = DTPDfiscal.CerrarDNF()
            Dim resu As Boolean = False
            ' On a close error the status is read and the code reported. Since QUO_StatusErroRCMD
            ' returns True for any nonzero code, resu becomes False.
            If nreserror > 0 Then
                QUO_GetReadStatus()
                resu = Not QUO_StatusErroRCMD(CStr(nreserror))
            Else
                resu = True
            End If
            QUO_CerrarPuerto()
            Return resu
        Catch ex As Exception
            ' Any exception mid-print cancels the open document through QUO_CancelTR while the
            ' port is still open, and only then closes the port.
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            QUO_CancelTR()
            QUO_CerrarPuerto()
            Return False
        End Try
    End Function


End Class
