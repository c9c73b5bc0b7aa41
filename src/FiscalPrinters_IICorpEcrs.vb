' Drives a fiscal printer through the DTPDfiscal object: it opens and closes the port, checks
' printer status, reads the printer's date, serial, taxpayer ID and document counters, runs
' fiscal-memory reports and X/Z closings, and turns error codes into message boxes. Most public
' routines follow one order: QUO_Iniciopts to open, the printer calls, then QUO_CerrarPuerto. When
' KeepPortFPOpen is True, both of those calls skip the port, so the port opened earlier stays in
' use. Results are passed to callers through shared fields such as PFNerror, Pfdate, pftime,
' SerialMaquinaN, FraudeRif, the counter fields and lAZz.
Partial Public Class FiscalPrinters_IICorpEcrs

    ''''''''''''''''''''''''fiscalprinters_ecrs


    Private Sub QUO_OpenPort()
        ' When PFpuerto holds "IP", the port string becomes the address in NdataPrintIPFollow, or
        ' the loopback address when that is empty.
        Dim port As String = PFpuerto.ToString()
        If PFpuerto.ToString() = "IP" Then
            port = NdataPrintIPFollow.ToString()
            If port = "" Then port = "127.0.0.1"
        End If

        Dim identificador As Integer
        identificador = DTPDfiscal.AbrirPuerto(port)
        ' A positive AbrirPuerto result counts as a failure here. The port is closed and opened
        ' once more, and PFNerror is set True only if the second attempt is also positive.
        PFNerror = False
        If identificador > 0 Then
            DTPDfiscal.CerrarPuerto()
            identificador = DTPDfiscal.AbrirPuerto(port)
            If identificador > 0 Then
                PFNerror = True
            End If
        End If

    End Sub


    Friend Sub QUO_CerrarPuerto()
        ' With KeepPortFPOpen True, the port is left open so the next command can reuse it.
        If KeepPortFPOpen = False Then
            DTPDfiscal.CerrarPuerto()
        End If
    End Sub

    Friend Sub QUO_IniciarPuertosInForze()
        Dim okKeepPort As Boolean
        ' The flag is cleared only for this close-and-reopen, so the port is really reset, and
        ' then the caller's setting is restored.
        okKeepPort = KeepPortFPOpen
        KeepPortFPOpen = False
        Call QUO_CerrarPuerto()
        Call QUO_OpenPort()
        KeepPortFPOpen = okKeepPort
    End Sub

    Friend Sub QUO_Iniciopts()
        ' Opens the port only when it is not being kept open. In keep-open mode, the port must
        ' already have been opened, for example by QUO_IniciarPuertosInForze.
        If KeepPortFPOpen = False Then Call QUO_OpenPort()

    End Sub

    Friend Function QUO_CheckPrinter() As Boolean
        Dim identificador As Integer
        Dim epOk As Boolean = False
        Call QUO_Iniciopts()
        identificador = DTPDfiscal.ObtenerEstado()
        ' Success depends only on iEstado being 0. On failure, the raw return of ObtenerEstado,
        ' not iEstado, is what gets passed to QUO_StatusErroR.
        If DTPDfiscal.RetornoObtenerEstado.iEstado = 0 Then
            epOk = True
        Else
            Call QUO_StatusErroR(identificador)
        End If

        Call QUO_CerrarPuerto()
        Return epOk
    End Function
    Friend Function QUO_GetReadStatus() As Boolean
        Dim identificador As Integer
        ' Does not open or close the port. It works on whatever port state the caller left, which
        ' is why the Catch blocks call it before closing.
        identificador = DTPDfiscal.ObtenerEstado()
        Dim mPFrError As Integer
        ' Only a positive ObtenerEstado return causes iEstado to be checked and reported. Any
        ' other return gives False with no message.
        If identificador > 0 Then
            mPFrError = DTPDfiscal.RetornoObtenerEstado.iEstado
            Return QUO_StatusErroR(mPFrError)
        End If
        Return False
    End Function

    Friend Sub QUO_func(ByVal hp22 As Short)
        Try
            Dim lFecha As String
            Dim hhour As String
            Dim iRes As Integer
            Call QUO_Iniciopts()
            iRes = DTPDfiscal.ObtenerFechaHora()
            lFecha = DTPDfiscal.RetornoObtenerFechaHora.sFecha
            hhour = DTPDfiscal.RetornoObtenerFechaHora.sHora
            Pfdate.Length = 0
            ' Keeps the first 10 characters of the printer date and removes the slashes.
            ' QUO_fechaPrinter later reads the result as four year digits, then month, then day.
            Pfdate.Append(Replace(Left(lFecha, 10), "/", "", 1, -1, vbBinaryCompare))
            pftime.Length = 0
            pftime.Append(hhour)
            iRes = DTPDfiscal.ObtenerDatosSerializacion(
          )
            ' A failed serial read shows its error but does not stop the routine. The serial field
            ' is still filled from whatever the return object holds.
            If iRes > 0 Then
                Call QUO_StatusErroRCMD(iRes)
            End If
            SerialMaquinaN.Length = 0
            SerialMaquinaN.Append(DTPDfiscal.RetornoObtenerDatosSerializacion.sSerialFiscal)

            iRes = DTPDfiscal.ObtenerDatosFiscalizacion()
            FraudeRif.Length = 0
            FraudeRif.Append(DTPDfiscal.RetornoObtenerDatosFiscalizacion.sRifContribuyente.Trim)

            iRes = DTPDfiscal.ObtenerContadores()
            'Correlativos

            If hp22 = 0 Then

                NFacturaGeneral = Val(DTPDfiscal.RetornoObtenerContadores.iUltimaFactura) + 1
                NControlft = NFacturaGeneral
            ElseIf hp22 = 1 Then

                NCreditoGeneral = Val(DTPDfiscal.RetornoObtenerContadores.iUltimaNotaCredito) + 1
                NControlft = NCreditoGeneral
            Else
                NDebitogeneral = Val(DTPDfiscal.RetornoObtenerContadores.iUltimaNotaDebito) + 1
                NControlft = NDebitogeneral
            End If
            iRes = DTPDfiscal.InformacionJornadaFiscal
            ' lAZz holds the number of the next Z closing: the current Z number plus 1.
            lAZz = Val(DTPDfiscal.RetornoDatosJornada.iNumeroZ) + 1
            Call QUO_CerrarPuerto()
        Catch ex As Exception
            ' Any exception in the sequence closes the port, shows a message and sets PFNerror
            ' True, so callers can block sales.
            Call QUO_CerrarPuerto()
            MsgBox("No hay comunicación con la impresora Fiscal", MsgBoxStyle.Critical, "Error de comunicación")
            PFNerror = True
        End Try
    End Sub

    Friend Function QUO_fechaPrinter() As Boolean
        'ver la fechas
        Hoyes.Length = 0
        ' The program date from the main form loses its slashes and dashes. It must be in
        ' day-month-year order to match fechaF below.
        Hoyes.Append(Replace(Replace(Main.LblFecaja.Text, "/", "", 1, -1, vbBinaryCompare), "-", "", 1, -1, vbBinaryCompare))
        AhoraEs.Length = 0
        AhoraEs.Append(CStr(TimeOfDay))
        Dim fechaA As String
        ' Rebuilds Pfdate as day/month/year from characters 7–8, 5–6 and 1–4. When Pfdate is
        ' empty, every Mid and Left returns "", so fechaA is "//".
        fechaA = Mid(Pfdate.ToString, 7, 2) & "/" &
            Mid(Pfdate.ToString, 5, 2) & "/" & Left(Pfdate.ToString, 4)
        Dim fechaF As String
        fechaF = Replace(fechaA, "/", "", 1, -1, vbBinaryCompare)

        If fechaF <> Hoyes.ToString Then
            ' A result of "//" means no date was read, so a communication error is shown instead
            ' of a date mismatch.
            If Left(fechaA, 2) = "//" Then
                MsgBox("¡No Existe comunicación con la Impresora Fiscal!" & vbNewLine & "¡Verifique que este encendida y Correctamente conectada!", MsgBoxStyle.Critical, "Error de Comunicación " & Pfdate.ToString)
            Else
                MsgBox("La Fecha de la Impresora fiscal no coincide con la fecha del programa" & vbNewLine &
                   "Impresora fiscal: " & fechaA & vbNewLine & "Fecha de Programa: " & Main.LblFecaja.Text & vbNewLine &
                   "Deben coincidir las fechas para facturar", MsgBoxStyle.Critical, "Error de Fecha " & Pfdate.ToString)
            End If

            Return False
        Else
            Return True
        End If
    End Function

    Public Function QUO_Report_NuZetaMF(zeta1 As String, zeta2 As String, cmdoRDEN As String) As Boolean

        Dim identificador As Integer

        Call QUO_Iniciopts()
        Try
            identificador = DTPDfiscal.ObtenerEstado()
            ' Both the call result and the printer's iEstado must be 0 before the report starts.
            ' Otherwise, the port is closed and False is returned without a message.
            If identificador <> 0 Then
                Call QUO_CerrarPuerto()
                Return False
            Else
                identificador = DTPDfiscal.RetornoObtenerEstado.iEstado
                If identificador <> 0 Then
                    Call QUO_CerrarPuerto()
                    Return False
                End If
            End If
            identificador = DTPDfiscal.IniciarReporteMfRangoCierresZ(Val(zeta1), Val(zeta2))
            If identificador = 0 Then
                Dim iCiclo As Integer
                ' The inclusive upper bound means a count of 3 allows up to four
                ' ObtenerDatosReporteMf calls. The loop stops at the first non-zero result.
                For iCiclo = 0 To DTPDfiscal.RetornoIniciarReporte.iCantidadRegistros
                    identificador = DTPDfiscal.ObtenerDatosReporteMf()
                    If identificador <> 0 Then Exit For
                Next
                ' Whenever the start succeeds, the final result comes from FinalizarReporteMf,
                ' because it overwrites any fetch result.
                identificador = DTPDfiscal.FinalizarReporteMf()
            End If
            Call QUO_CerrarPuerto()
            If identificador = 0 Then
                Return True
            Else
                ' A non-zero code is passed to QUO_StatusErroRCMD, and its answer becomes this
                ' function's result.
                Return QUO_StatusErroRCMD(identificador)
            End If
        Catch ex As Exception
            Call QUO_GetReadStatus()
            Call QUO_CerrarPuerto()
            Return False
        End Try

    End Function

    Friend Function QUO_Report_FechasMF(lFEcHA1 As String, lFEcHA2 As String, cmdoRDEN As String) As Boolean

        ' Slashes and dashes are removed so the dates reach the printer as digits only. For
        ' example, 05/06/2024 becomes 05062024.
        lFEcHA1 = Trim(Replace(lFEcHA1, "/", ""))
        lFEcHA2 = Trim(Replace(lFEcHA2, "/", ""))
        lFEcHA1 = Trim(Replace(lFEcHA1, "-", ""))
        lFEcHA2 = Trim(Replace(lFEcHA2, "-", ""))

        Call QUO_Iniciopts()
        Try
            Dim identificador As Integer
            identificador = DTPDfiscal.ObtenerEstado()
            If identificador <> 0 Then
                Call QUO_CerrarPuerto()
                Return False
            Else
                identificador = DTPDfiscal.RetornoObtenerEstado.iEstado
                If identificador <> 0 Then
                    Call QUO_CerrarPuerto()
                    Return False
                End If
            End If
            ' cmdoRDEN is converted with Val and passed as the first argument of the date-range
            ' report.
            identificador = DTPDfiscal.IniciarReporteMfRangoFechas(Val(cmdoRDEN), lFEcHA1, lFEcHA2)
            If identificador = 0 Then
                Dim iCiclo As Integer
                For iCiclo = 0 To DTPDfiscal.RetornoIniciarReporte.iCantidadRegistros
                    identificador = DTPDfiscal.ObtenerDatosReporteMf()
                    If identificador <> 0 Then Exit For
                Next
                identificador = DTPDfiscal.FinalizarReporteMf()
            End If
            Call QUO_CerrarPuerto()
            If identificador = 0 Then
                Return True
            Else
                Return QUO_StatusErroRCMD(identificador)
            End If
        Catch ex As Exception
            Call QUO_GetReadStatus()
            Call QUO_CerrarPuerto()
            Return False
        End Try

    End Function

#Region "SubRutinas Comprobacion de Errores en IFisk2011"

    Friend Function QUO_CierreZ() As Boolean
        Dim i As Integer
        Dim bErr As Boolean
        Dim bErrx As Boolean
        Try
            Call QUO_Iniciopts()
            i = DTPDfiscal.ReporteZ(False)
            ' Waits half a second after the Z report before the result is examined and the port is
            ' closed.
            System.Threading.Thread.Sleep(500) 'asegura un tiempo de espera a la impresora

            bErrx = True
            ' Only results above zero go to QUO_StatusErroRCMD, which shows the error and
            ' answers True for it; zero or negative counts as success.
            If i > 0 Then
                ' The result is inverted here: True means the closing finished without a reported
                ' error.
                bErrx = Not QUO_StatusErroRCMD(i)
            Else
                bErrx = True
            End If
            Call QUO_CerrarPuerto()
            bErr = bErrx
            Return bErr

        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", MsgBoxStyle.Critical, "Impresora Fiscal")
            ' After an exception, the result is whatever QUO_GetReadStatus returns.
            bErr = QUO_GetReadStatus()
            Call QUO_CerrarPuerto()
            Return bErr
        End Try

    End Function

    Friend Function QUO_CierreX() As Boolean
        Dim i As Integer
        Dim bErr As Boolean
        Dim bErrx As Boolean
        Try
            Call QUO_Iniciopts()
            i = DTPDfiscal.ReporteX(False)

            System.Threading.Thread.Sleep(500) 'asegura un tiempo de espera a la impresora

            bErrx = True
            ' Unlike QUO_CierreZ, a positive code returns QUO_StatusErroRCMD's answer as it is,
            ' and a code of zero or less returns True.
            If i > 0 Then
                bErrx = QUO_StatusErroRCMD(i)
            Else
                bErrx = True
            End If
            Call QUO_CerrarPuerto()
            bErr = bErrx
            Return bErr

        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", MsgBoxStyle.Critical, "Impresora Fiscal")
            bErr = QUO_GetReadStatus()
            Call QUO_CerrarPuerto()
            Return bErr
        End Try

    End Function

    ''' <summary>
    ''' The parameter is a String, so integer arguments are converted to text before matching. Codes
    ''' 6 through 16 show a message and return True. "0" and any other value return False with no
    ''' message.
    ''' </summary>
    Private Function QUO_StatusErroR(nError As String) As Boolean
        Select Case nError
            Case "0"
                ' No hay error
            Case "6"
                MsgBox("Error 6 - Time Out en la comunicación de la Impresora", MsgBoxStyle.Exclamation, "Error de Comunicación")
                Return True
            Case "7"
                MsgBox("Error 7 - Error de Comando", MsgBoxStyle.Exclamation, "Error de Comandos")
                Return True
            Case "8"
                MsgBox("Error en la impresora, la misma esta desconectada o fuera de linea, Corriga Falla para continuar", MsgBoxStyle.Exclamation, "Error no Impresora")
                Return True
            Case "9"
                MsgBox("Error 9 - Límite del buffer de envío de datos", MsgBoxStyle.Exclamation, "Error de Buffer")
                Return True
            Case "10"
                MsgBox("Error 10 - Formato del campo de entrada al buffer de comandos inválido", MsgBoxStyle.Exclamation, "Error de Buffer")
                Return True
            Case "11"
                MsgBox("Error 11 - Campo de respuesta solicitado inválido", MsgBoxStyle.Exclamation, "Error de respuesta")
                Return True
            Case "12"
                MsgBox("Error 12 - Campo de respuesta inexistente", MsgBoxStyle.Exclamation, "Error de respuesta")
                Return True
            Case "13"
                MsgBox("Error 13 - Tipo de campo de respuesta inválido", MsgBoxStyle.Exclamation, "Error de respuesta")
                Return True
            Case "14"
                MsgBox("Error 14 - Parámetro pasado por función inválido", MsgBoxStyle.Exclamation, "Error de envio")
                Return True
            Case "15"
                MsgBox("Error 15 - Error interno de la Librería", MsgBoxStyle.Exclamation, "Error Interno del DLL")
                Return True
            Case "16"
                MsgBox("Error 16 - Error de recepción de Nak", MsgBoxStyle.Exclamation, "Error de recepción")
                Return True
        End Select
        Return False
    End Function


#End Region

End Class
