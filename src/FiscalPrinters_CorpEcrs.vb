' Drives a fiscal printer through the shared ModMain.Dfiscal object and keeps all of its state in
' ModMain fields; the class declares no fields of its own. It opens and closes the serial port,
' and reads the date, serial, taxpayer id, counters and Z number into ModMain. It prints fiscal
' invoices and credit notes, non-fiscal copies, orders, receipts, operator reports and coupons,
' and memory, Z and X reports. It also changes the rate, date, and header and footer settings.
' Most printing methods follow one order: QUO_Iniciopts, then an optional QUO_GetReadStatus with
' QUO_CancelTR, then an Abrir call, many Linea calls, a Cerrar call and finally QUO_CerrarPuerto.
' A positive integer returned by any Dfiscal call is treated as an error, and ModMain.PFNerror is
' the error flag shared by the port, query and invoice methods.
Imports System.Text
Public Class FiscalPrinters_CorpEcrs

    '###################################### MODO FISCAL GENERALES ##########################
    Private Sub QUO_OpenPort()
        ' Returns at once when Dfiscal reports the serial port already open, so calling this
        ' repeatedly never reopens a live port. Otherwise it opens the port named by
        ' ModMain.PFpuerto, passed as text.
        If ModMain.Dfiscal.isPuertoSerialAbierto = True Then Exit Sub

        Dim lResp As Integer
        lResp = ModMain.Dfiscal.AbrirPuerto(ModMain.PFpuerto.ToString())
        ' PFNerror is cleared before the result is checked, so a successful open also wipes an
        ' error flag left by an earlier call. Any positive code from AbrirPuerto sets the flag
        ' again, and zero or a negative code leaves it False.
        ModMain.PFNerror = False
        If lResp > 0 Then ModMain.PFNerror = True
    End Sub

    ''' <summary>
    ''' Closes the port only when ModMain.KeepPortFPOpen is False. With the flag set, every printing
    ''' method's closing call leaves the port open for the next method.
    ''' </summary>
    Friend Sub QUO_CerrarPuerto()
        If ModMain.KeepPortFPOpen = True Then
            Exit Sub
        Else
            ModMain.Dfiscal.CerrarPuerto()
        End If
    End Sub

    ''' <summary>
    ''' Forces a close and reopen whatever KeepPortFPOpen holds, by clearing the flag for the
    ''' duration and then restoring the caller's value. The order matters: with the flag still set,
    ''' QUO_CerrarPuerto would return without closing, and QUO_OpenPort would then skip because the
    ''' port still reports open.
    ''' </summary>
    Friend Sub QUO_IniciarPuertosInForze()
        Dim okKeepPort As Boolean
        okKeepPort = ModMain.KeepPortFPOpen
        ModMain.KeepPortFPOpen = False
        QUO_CerrarPuerto()
        QUO_OpenPort()
        ModMain.KeepPortFPOpen = okKeepPort
    End Sub
    ''' <summary>
    ''' Opens the port only in per-call mode. When KeepPortFPOpen is True, this method neither opens
    ''' nor checks the port, so an earlier QUO_IniciarPuertosInForze or similar call is what makes
    ''' the port usable.
    ''' </summary>
    Friend Sub QUO_Iniciopts()

        If ModMain.KeepPortFPOpen = True Then Exit Sub
        QUO_OpenPort()
    End Sub

    ''' <summary>
    ''' Returns True only when the iEstado field read back after ObtenerEstado is zero; the integer
    ''' returned by ObtenerEstado itself does not decide the result. The port is opened before the
    ''' query and released afterwards, subject to KeepPortFPOpen.
    ''' </summary>
    Friend Function QUO_CheckPrinter() As Boolean
        QUO_CheckPrinter = False
        Dim lResp As Integer
        QUO_Iniciopts()
        lResp = ModMain.Dfiscal.ObtenerEstado
        If ModMain.Dfiscal.RetornoObtenerEstado.iEstado = 0 Then QUO_CheckPrinter = True

        QUO_CerrarPuerto()
    End Function

    ''' <summary>
    ''' Does not open the port itself, so every caller runs QUO_Iniciopts first. It returns True
    ''' only when ObtenerEstado returns a positive code and the iEstado value is one of the codes 6
    ''' to 16 that QUO_StatusErroR recognises; in that case a message box is also shown. Otherwise
    ''' the result is False.
    ''' </summary>
    Friend Function QUO_GetReadStatus() As Boolean
        Dim lNumeroError As Integer
        Dim lResp As Integer
        lResp = ModMain.Dfiscal.ObtenerEstado
        If lResp > 0 Then
            Dim cadena As String
            lNumeroError = ModMain.Dfiscal.RetornoObtenerEstado.iEstado
            ' The Integer is converted implicitly to its decimal text, so 7 becomes "7". That is
            ' the exact form the Select Case in QUO_StatusErroR compares against.
            cadena = lNumeroError
            QUO_GetReadStatus = QUO_StatusErroR(cadena)
        Else
            QUO_GetReadStatus = False
        End If


    End Function


    ''' <summary>
    ''' Refreshes the printer date and time, fiscal serial, taxpayer id, next document number and
    ''' next Z number into ModMain fields, in that order. QUO_fechaPrinter and the invoice code rely
    ''' on these fields. hp22 chooses the document: 0 sets the invoice number, 1 the credit-note
    ''' number, and any other value sets the debit-note number to 0.
    ''' </summary>
    Friend Sub QUO_func(hp22 As Short)
        Try
            Dim lresp As Integer
            QUO_Iniciopts()

            lresp = ModMain.Dfiscal.ObtenerFechaHora()
            Dim lFecha, ltiempo As String
            lFecha = ModMain.Dfiscal.RetornoObtenerFechaHora.sFecha
            ltiempo = ModMain.Dfiscal.RetornoObtenerFechaHora.shora

            ' Each StringBuilder is emptied by setting Length to 0 before Append, so it holds only
            ' the new value. Pfdate keeps the first ten characters of the date with '/' removed,
            ' giving the eight-digit form that QUO_fechaPrinter splits back as 2, 2 and 4 digits.
            ModMain.Pfdate.Length = 0
            ModMain.Pfdate.Append(Replace(Left(lFecha, 10), "/", ""))

            ModMain.pftime.Length = 0
            ModMain.pftime.Append(ltiempo)

            ' The serial and fiscalisation queries fill RetornoObtenerDatosSerializacion and
            ' RetornoObtenerDatosFiscalizacion on Dfiscal. The values are then copied out, and the
            ' taxpayer id is trimmed of surrounding spaces.
            lresp = ModMain.Dfiscal.ObtenerDatosSerializacion()

            ModMain.SerialMaquinaN.Length = 0
            ModMain.SerialMaquinaN.Append(ModMain.Dfiscal.RetornoObtenerDatosSerializacion.sSerialFiscal)

            lresp = ModMain.Dfiscal.ObtenerDatosFiscalizacion()


            ModMain.FraudeRif.Length = 0
            ModMain.FraudeRif.Append(ModMain.Dfiscal.RetornoObtenerDatosFiscalizacion.sRifContribuyente.Trim())

            lresp = ModMain.Dfiscal.ObtenerContadores()
            If hp22 = 0 Then
                ' The next invoice number is the printer's last-invoice counter plus one: a
                ' counter of 41 gives 42. NControlft then mirrors whichever number the hp22 branch
                ' chose.
                ModMain.NFacturaGeneral = Val(ModMain.Dfiscal.RetornoObtenerContadores.uiUltimaFactura) + 1
                ModMain.NControlft = ModMain.NFacturaGeneral
            ElseIf hp22 = 1 Then
                ModMain.NCreditoGeneral = Val(ModMain.Dfiscal.RetornoObtenerContadores.uiUltimaNotaCredito) + 1
                ModMain.NControlft = ModMain.NCreditoGeneral
            Else
                ' For any hp22 other than 0 or 1, no counter is read and both the debit-note
                ' number and NControlft become 0.
                ModMain.NDebitogeneral = 0
                ModMain.NControlft = ModMain.NDebitogeneral
            End If

            lresp = ModMain.Dfiscal.ObtenerReporteZElectronico(0)
            ' lAZz is the next Z number, usNumeroZ from the journal data plus one, so 15 gives 16.
            ModMain.lAZz = Val(ModMain.Dfiscal.RetornoDatosJornada.usNumeroZ) + 1

            QUO_CerrarPuerto()
        Catch ex As Exception
            QUO_CerrarPuerto()
            MsgBox("No hay comunicación con la impresora Fiscal", MsgBoxStyle.Critical, "Error de comunicación")
            ModMain.PFNerror = True
        End Try
    End Sub
    ''' <summary>
    ''' Compares the printer date stored in Pfdate by QUO_func with the date label on the main form,
    ''' after stripping '/' and '-' from the label. QUO_func must therefore run first for the
    ''' comparison to mean anything. Hoyes and AhoraEs are refreshed as a side effect on every call.
    ''' </summary>
    Friend Function QUO_fechaPrinter() As Boolean
        Dim lfechapf As String

        ModMain.Hoyes.Length = 0
        ModMain.Hoyes.Append(Replace(Replace(Main.LblFecaja.Text, "/", ""), "-", ""))

        ModMain.AhoraEs.Length = 0
        ModMain.AhoraEs.Append(CStr(TimeOfDay))

        ' lfechapf rebuilds a readable date from Pfdate: characters 1-2, 3-4 and 5-8 joined by
        ' slashes. When Pfdate is empty every piece is empty and the text starts with "//". The
        ' next check uses that to tell a missing printer apart from a date mismatch.
        lfechapf = Left(ModMain.Pfdate.ToString, 2) & "/" & Mid(ModMain.Pfdate.ToString, 3, 2) & "/" & Mid(ModMain.Pfdate.ToString, 5, 4)
        ' Any difference, including an empty Pfdate, shows one of the two messages and returns
        ' False. Only an exact text match returns True.
        If ModMain.Pfdate.ToString <> ModMain.Hoyes.ToString Then
            If Left(lfechapf, 2) = "//" Then
                MsgBox("¡No Existe comunicación con la Impresora Fiscal!" & vbNewLine & "¡Verifique que este encendida y Correctamente conectada!", MsgBoxStyle.Critical, "Error de Comunicación " & ModMain.Pfdate.ToString)
            Else
                MsgBox("La Fecha de la Impresora fiscal no coincide con la fecha del programa" & vbNewLine & "Impresora fiscal: " & lfechapf & vbNewLine & "Fecha de Programa: " & Main.LblFecaja.Text & vbNewLine & "Deben coincidir las fechas para facturar", MsgBoxStyle.Critical, "Error de Fecha " & ModMain.Pfdate.ToString)
            End If
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Prints a fiscal memory report between two Z numbers given as text. Val then CInt turn "12"
    ''' into 12, and non-numeric text into 0. The result is True only when ReporteMF returns 0.
    ''' </summary>
    Public Function QUO_Report_NuZetaMF(ByVal zeta1 As String, ByVal zeta2 As String, ByVal cmdoRDEN As String) As Boolean
        Dim lresp As Integer
        QUO_Iniciopts()
        Try
            lresp = ModMain.Dfiscal.ReporteMF(CInt(Val(zeta1)), CInt(Val(zeta2)))
            ' The port is released before the code is examined, so both outcomes close it. After
            ' an exception, the status is read for a message before the port is closed.
            QUO_CerrarPuerto()
            If lresp = 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            QUO_GetReadStatus()
            QUO_CerrarPuerto()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints a fiscal memory report between two dates. Here cmdoRDEN goes through Val as the first
    ''' argument of the three-argument ReporteMF.
    ''' </summary>
    Friend Function QUO_Report_FechasMF(ByVal lFEcHA1 As String, ByVal lFEcHA2 As String, ByVal cmdoRDEN As String) As Boolean
        Dim lresp As Integer
        QUO_Iniciopts()
        Try
            ' Both '/' and '-' separators are removed and the result is trimmed, so either date
            ' style reaches ReporteMF as digits only.
            lFEcHA1 = Trim(Replace(lFEcHA1, "/", ""))
            lFEcHA2 = Trim(Replace(lFEcHA2, "/", ""))

            lFEcHA1 = Trim(Replace(lFEcHA1, "-", ""))
            lFEcHA2 = Trim(Replace(lFEcHA2, "-", ""))

            lresp = ModMain.Dfiscal.ReporteMF(Val(cmdoRDEN), lFEcHA1, lFEcHA2)

            QUO_CerrarPuerto()
            If lresp = 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            QUO_GetReadStatus()
            QUO_CerrarPuerto()
            Return False
        End Try
    End Function


    Friend Function QUO_CierreZ() As Boolean

        Try
            QUO_Iniciopts()
            ' True means ReporteZ raised no exception and returned no error code. On an exception
            ' a message is shown, status is read, and the function returns its default False.
            Dim lrespz As Integer = ModMain.Dfiscal.ReporteZ()
            ' The port is released before the code is checked, so both the True and False outcomes
            ' close it. The exception path shows a message and reads the status, but does not call
            ' QUO_CerrarPuerto.
            QUO_CerrarPuerto()
            If lrespz > 0 Then Return False
            Return True
        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", MsgBoxStyle.Critical, "Impresora Fiscal")
            QUO_GetReadStatus()

        End Try
    End Function

    ''' <summary>
    ''' Unlike QUO_CierreZ, this method does not examine the code returned by ReporteX: True only
    ''' means that no exception was raised. After an exception, a message is shown, the status is
    ''' read and the function returns its default False.
    ''' </summary>
    Friend Function QUO_CierreX() As Boolean

        Try
            QUO_Iniciopts()
            ModMain.Dfiscal.ReporteX()
            QUO_CerrarPuerto()
            Return True
        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre X ", MsgBoxStyle.Critical, "Impresora Fiscal")
            QUO_GetReadStatus()
        End Try
    End Function


    ''' <summary>
    ''' Maps a status code in text form to a message box. The codes "6" to "16" each show their own
    ''' text and return True; "0" and any other value return False with no message. The comparison
    ''' is on text, so "06" or " 6" would not match.
    ''' </summary>
    Private Function QUO_StatusErroR(ByVal nError As String) As Boolean
        Select Case nError
            Case "0"

            Case "6"
                MsgBox("Error 6 - Time Out en la comunicación de la Impresora", MsgBoxStyle.Exclamation, "Error de Comunicación")
                Return True
            Case "7"
                MsgBox("Error 7 - Error de Comando", MsgBoxStyle.Exclamation, "Error de Comandos")
                Return True
            ' Code 8 is the only case with a generic "error no definido" title rather than a
            ' numbered message.
            Case "8"

                MsgBox("Error en la impresora, Corriga Falla para continuar", MsgBoxStyle.Exclamation, "Error no definido")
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


    ''' <summary>
    ''' An elcmd of 0, the default, returns False before the port is touched. Any other value runs
    ''' the same drawer call with a fixed argument of 0, so the exact elcmd value makes no
    ''' difference.
    ''' </summary>
    Public Function QUO_GavetaOpenIt(Optional ByVal elcmd As Single = 0) As Boolean
        Dim lresp As Integer
        Dim lpuerto As String
        If elcmd = 0 Then Return False
        lpuerto = 0
        QUO_Iniciopts()
        lresp = ModMain.Dfiscal.AbrirCajonDinero(0)
        QUO_CerrarPuerto()
        ' Returns True only when AbrirCajonDinero returns no error code above zero; an error
        ' falls through to the default False.
        If lresp <= 0 Then Return True
    End Function
    ''' <summary>
    ''' Sends CancelarCF without opening the port, so it relies on the port the calling method
    ''' already opened. PFNerror is cleared only when the call returns -1; any other result leaves
    ''' the flag unchanged.
    ''' </summary>
    Friend Sub QUO_CancelTR()
        Dim lresp As Integer
        lresp = ModMain.Dfiscal.CancelarCF()
        If lresp = -1 Then ModMain.PFNerror = False
    End Sub

    ''' <summary>
    ''' Reprints audit-memory documents from a starting number. A non-numeric desde returns False
    ''' before anything else runs.
    ''' </summary>
    Friend Function QUO_RepMemAuditoriaNro(ByVal desde As String, ByVal hasta As String, ByVal tipa As String) As Boolean
        If IsNumeric(desde) = False Then Return False
        '             0|"Factura'
        '            1| "N.Credito"
        '            2| "N.Debito"
        '            3| "Ambos Documentos"
        '            4| "Z (Procesado)"
        '            5| "Z Y Ambos")

        Dim lresp, atipa As Integer
        atipa = 0


        ' The tipa index from the list above is remapped before it is sent: 0, 1 and 3 pass
        ' through, 4 becomes 2, and 2 and 5 return False before the port opens. Any other numeric
        ' value is passed through unchanged.
        If Val(tipa) = 2 Then Return False
        If Val(tipa) = 4 Then
            atipa = 2
        ElseIf Val(tipa) = 5 Then
            Return False
        Else
            atipa = Val(tipa)
        End If
        QUO_Iniciopts()
        ' A recognised error status cancels any open transaction before the search is sent.
        If QUO_GetReadStatus() = True Then QUO_CancelTR()
        Try
            ' The first argument is fixed at 0, and only desde is sent as the search value. True
            ' means only that no exception was raised; lresp is not examined.
            lresp = ModMain.Dfiscal.BusquedaReimpresionMa(0, atipa, desde)
            QUO_CerrarPuerto()
            Return True
        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre X ", MsgBoxStyle.Critical, "Impresora Fiscal")
            QUO_GetReadStatus()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False for any input, and makes no printer call.
    ''' </summary>
    Friend Function QUO_RepMemAuditoriaFecha(ByVal lfecha1 As String, ByVal lfecha2 As String, ByVal tipa As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Prints a grid as a non-fiscal document: a title, then '|'-separated header lines, then one
    ''' fixed-width text line per grid row. MatricesDatos gives the grid column for each output
    ''' field, and MsizesDatos gives that field's width as a percentage of isizes. Both arrays are
    ''' indexed up to the bound of MatricesDatos, so MsizesDatos must be at least as long; a shorter
    ''' array raises an exception that the catch turns into a cancel.
    ''' </summary>
    Friend Function QUO_PrintCosas(ByVal isizes As Short, ByVal HeadersSTR As String, ByVal TituloSTR As String, ByVal MatricesDatos() As Integer, ByVal MsizesDatos() As Integer, ByVal Dblinea As Object) As Boolean

        Dim LineabyLineaDGV As DataGridView
        ' Dblinea is converted by plain assignment, outside the Try. An object that is not a
        ' DataGridView raises an exception that this method's catch does not handle.
        LineabyLineaDGV = Dblinea
        QUO_Iniciopts()


        Try
            Dim lresp As Integer
            lresp = ModMain.Dfiscal.AbrirDNF()
            HeaderDocsPrint(isizes)


            Dim strmat() As String
            strmat = Split(HeadersSTR, "|")
            Dim cc, ff As Integer

            ' The title and each header piece are cut to isizes characters. Empty pieces, such as
            ' the one produced by a trailing '|', are skipped.
            lresp = ModMain.Dfiscal.LineaDNF(Left(TituloSTR, isizes))
            For cc = 0 To UBound(strmat)
                If strmat(cc) <> "" Then lresp = ModMain.Dfiscal.LineaDNF(Left(strmat(cc), isizes))
            Next
            ' mmsizes is the last index of MatricesDatos, and LineDNfvar gets one slot per output
            ' field.
            Dim mmsizes As Integer = UBound(MatricesDatos)

            Dim LineDNfvar(mmsizes) As String
            For ff = 0 To LineabyLineaDGV.Rows.Count - 1 Step 1
                Dim ccc As Integer
                Dim lacadena As String = ""
                For ccc = 0 To mmsizes Step 1
                    Dim msize As Integer = MsizesDatos(ccc)
                    Dim mmarty As Integer = MatricesDatos(ccc)


                    ' The field width is msize percent of isizes, rounded on conversion to
                    ' Integer. With isizes 42 and msize 25, 25 * 0.42 = 10.5, and banker's
                    ' rounding gives 10. A zero width is raised to 1 percent, which at 42 columns
                    ' still rounds to 0 characters.
                    If msize = 0 Then msize = 1
                    Dim artfac As Double = isizes / 100
                    Dim nficha As Integer = msize * artfac

                    Dim va2 As Boolean = True
                    ' Numeric cells are right-aligned by padding with spaces on the left and
                    ' keeping the rightmost nficha characters: width 6 and value 125 give "
                    ' 125", and 1234567 loses its leading digit. Other values are left-aligned and
                    ' cut, and a Nothing cell gives a blank field.
                    If IsNumeric(LineabyLineaDGV.Item(mmarty, ff).Value) = True Then

                        LineDNfvar(ccc) = Right(Space(nficha) & LineabyLineaDGV.Item(mmarty, ff).Value, nficha)
                    Else
                        LineDNfvar(ccc) = Left(LineabyLineaDGV.Item(mmarty, ff).Value & Space(nficha), nficha)

                    End If
                    ' Every field is followed by one space, so the printed row is the sum of the
                    ' widths plus one per field. That total is not capped at isizes.
                    lacadena = lacadena & LineDNfvar(ccc) & Space(1)
                Next ccc
                lresp = ModMain.Dfiscal.LineaDNF(lacadena)

            Next
            lresp = ModMain.Dfiscal.LineaDNF("   ")
            ' Only the CerrarDNF code decides the result; the codes from the individual LineaDNF
            ' calls are overwritten before the check.
            lresp = ModMain.Dfiscal.CerrarDNF()
            Dim mr As Boolean = False
            If lresp > 0 Then
                QUO_GetReadStatus()
                mr = False
            Else
                mr = True
            End If
            QUO_CerrarPuerto()
            Return mr
        Catch ex As Exception
            ' After an exception, a message is shown and QUO_CancelTR is called; the port is not
            ' closed in this path.
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            QUO_CancelTR()
            Return False
        End Try


    End Function


    ''' <summary>
    ''' Prints an operator cash report from parametros, a '|'-separated list read at fixed
    ''' positions. Position 1 is the operator, 2 and 3 are the start and close times, 4-6 the cash
    ''' funds, 7-9 the cash balances, 13-18 the income and outflow totals, and 19-34 the
    ''' payment-type amounts. Positions 36, 10 and 11 are the cuadre totals, and 12 is the grand
    ''' total. The list needs at least 37 pieces; fewer raise an exception that is caught below.
    ''' </summary>
    Friend Function QUO_Operador(ByVal isizes As Short, ByVal parametros As String) As Boolean

        QUO_Iniciopts()

        Try
            Dim x As Integer

            x = ModMain.Dfiscal.AbrirDNF()
            HeaderDocsPrint(isizes)

            Dim strmat() As String
            strmat = Split(parametros, "|")

            ' The title goes through the rich-text line call, cut to isizes. A positive code from
            ' it returns False at once, before any further line is printed.
            x = ModMain.Dfiscal.LineaDNF_TextoEnriquecido(Left("INFORME OPERADOR " & strmat(1), isizes), True, False, False, False, False, False, 0, 0, 0, False)
            If x > 0 Then
                Return False
            End If
            x = ModMain.Dfiscal.LineaDNF("Fecha de Reporte: " & Main.LblFecaja.Text)
            ' Separators are isizes dashes, so they always span the full line width.
            x = ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            x = ModMain.Dfiscal.LineaDNF("Operador: " & strmat(1))
            x = ModMain.Dfiscal.LineaDNF("Inicio: " & strmat(2))
            x = ModMain.Dfiscal.LineaDNF("Cierre: " & strmat(3))
            x = ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))

            ' An exchange-rate line appears only when DevMonedaValorcambioInternaDBL gives a
            ' positive rate for that currency. The separator after them prints when either rate is
            ' positive.
            If ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex1.ToString()) > 0 Then
                ' Report rows pad the label and cut it to isizes - 18, then add a space and an
                ' amount right-aligned in 17. At 42 columns that is 24 + 1 + 17 = 42, which fills
                ' the line exactly.
                x = ModMain.Dfiscal.LineaDNF(Left("TASA DE CAMBIO " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & ModMain.My_Formati(ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex1.ToString), ModMain.decTot, 1), 17))
            End If

            If ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex2.ToString()) > 0 Then
                x = ModMain.Dfiscal.LineaDNF(Left("TASA DE CAMBIO " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & ModMain.My_Formati(ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex2.ToString), ModMain.decTot, 1), 17))
            End If

            If ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex1.ToString()) > 0 Or ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex2.ToString()) > 0 Then
                x = ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            End If

            ' Comparing a text piece with 0 makes Visual Basic convert the text to a number. A
            ' zero amount suppresses its row, and a blank or non-numeric piece raises an exception
            ' that the catch turns into a cancel and a False result.
            If strmat(4) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Fondo de Caja en " & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(4), 17))
            If strmat(5) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Fondo de Caja en " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(5), 17))
            If strmat(6) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Fondo de Caja en " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(6), 17))

            x = ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            If strmat(7) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Saldo Efectivo en " & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(7), 17))
            If strmat(8) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Saldo Efectivo en " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(8), 17))
            If strmat(9) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Saldo Efectivo en " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(9), 17))
            x = ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))

            x = ModMain.Dfiscal.LineaDNF("- TOTAL DE TRANSACIONES -")
            x = ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))

            ' Income and outflow in the base currency ModMain.Mone always print, even at zero. The
            ' two other currencies print only when their amount is positive.
            x = ModMain.Dfiscal.LineaDNF(Left("Total Ingresos " & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(13), 17))

            If strmat(14) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Total Ingresos " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(14), 17))
            If strmat(15) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Total Ingresos " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(15), 17))

            x = ModMain.Dfiscal.LineaDNF(Left("Total Salidas " & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(16), 17))
            If strmat(17) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Total Salidas " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(17), 17))
            If strmat(18) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Total Salidas " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(18), 17))
            x = ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            x = ModMain.Dfiscal.LineaDNF("- CUADRE DE CAJA -")
            x = ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))

            If strmat(19) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Efectivo " & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(19), 17))
            If strmat(20) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Efectivo " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(20), 17))
            If strmat(21) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Efectivo " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(21), 17))

            If strmat(22) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Tarjetas Débito " & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(22), 17))
            If strmat(23) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Tarjetas Débito " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(23), 17))
            If strmat(24) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Tarjetas Débito " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(24), 17))

            If strmat(25) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Tarjetas Crédito " & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(25), 17))
            If strmat(26) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Tarjetas Crédito " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(26), 17))
            If strmat(27) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Tarjetas Crédito " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(27), 17))

            If strmat(28) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Transferencias " & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(28), 17))
            If strmat(29) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Transferencias " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(29), 17))
            If strmat(30) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Transferencias " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(30), 17))

            ' Receivables, credit notes, cheques and withholdings have a row only for the base
            ' currency, and only when positive.
            If strmat(31) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Por Cobrar" & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(31), 17))
            If strmat(32) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Notas de Crédito " & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(32), 17))
            If strmat(33) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Cheques " & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(33), 17))
            If strmat(34) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Retenciones " & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(34), 17))


            x = ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            ' The cuadre totals take their amounts from positions 36, 10 and 11, out of sequence
            ' with the label order. The base-currency row always prints.
            x = ModMain.Dfiscal.LineaDNF(Left("Total cuadre " & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(36), 17))
            If strmat(10) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Total cuadre " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(10), 17))
            If strmat(11) > 0 Then x = ModMain.Dfiscal.LineaDNF(Left("Total cuadre " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(11), 17))

            x = ModMain.Dfiscal.LineaDNF(Left("Totalizado todo en " & ModMain.Mone.ToString() & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & strmat(12), 17))

            ' As with the other non-fiscal printers, only the CerrarDNF code decides True or
            ' False, and the port is released before returning.
            x = ModMain.Dfiscal.CerrarDNF()
            Dim mr As Boolean = False
            If x > 0 Then
                QUO_GetReadStatus()
                mr = False
            Else
                mr = True
            End If
            QUO_CerrarPuerto()
            Return mr

        Catch ex As Exception
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            QUO_CancelTR()
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Prints a text file as a non-fiscal document. detmon is the file path, and each line of the
    ''' file becomes one printed line cut to isizes. An empty or Nothing path exits with the default
    ''' False after the port has been opened and the status read.
    ''' </summary>
    Friend Function QUO_ReciboPOS(ByVal detmon As String, ByVal isizes As Short) As Boolean
        QUO_Iniciopts()
        If QUO_GetReadStatus() = True Then QUO_CancelTR()
        If detmon = Nothing Then Exit Function
        Try
            Dim lretor, Lcontclic, Lcont As Integer
            Dim mypath = detmon
            ' A path that does not exist returns False before any document is opened on the
            ' printer.
            If My.Computer.FileSystem.FileExists(mypath) = False Then Return False
            Dim tetx As New StringBuilder
            tetx.Length = 0
            Try
                Dim NextLine As String
                ' Open file for reading. 
                FileOpen(1, mypath, OpenMode.Input)
                Dim refmat(6) As String
                Do Until EOF(1)
                    NextLine = LineInput(1)
                    ' Lines are joined with '|' so that they can be split again below. A '|'
                    ' inside a file line therefore breaks it into two printed lines.
                    tetx.Append(NextLine & "|")
                Loop
                FileClose(1)
            Catch ex As Exception
                QUO_CerrarPuerto()
                MsgBox("Ocurrió un Error en documento", MsgBoxStyle.Critical, "Error al imprimir")
                Return False
            Finally
                FileClose(1)
            End Try

            ' A file with no lines leaves tetx empty, and an empty string compares equal to
            ' Nothing, so nothing is printed.
            If tetx.ToString = Nothing Then Return False

            ' One more '|' is appended before splitting, so the text "a|b|" becomes a, b and two
            ' empty pieces. The loop stops one short of the end and prints a, b and a single blank
            ' line.
            Dim archi() As String = Split(tetx.ToString & "|", "|")
            Lcontclic = 0
            lretor = ModMain.Dfiscal.AbrirDNF()
            HeaderDocsPrint(isizes)
            lretor = ModMain.Dfiscal.LineaDNF("   ")
            ' A rejected first blank line returns False before any line of the file is sent.
            If lretor > 0 Then Return False
            For Lcont = 0 To UBound(archi) - 1 Step 1
                lretor = ModMain.Dfiscal.LineaDNF(Left(archi(Lcont), isizes))
                If lretor > 0 Then Lcontclic = Lcontclic + 1
            Next Lcont
            lretor = ModMain.Dfiscal.LineaDNF("     ")
            lretor = ModMain.Dfiscal.CerrarDNF()
            Dim mr As Boolean = False
            If lretor > 0 Then
                QUO_GetReadStatus()
                mr = False
            Else
                mr = True
            End If
            QUO_CerrarPuerto()
            Return mr
        Catch ex As Exception
            MsgBox("Ocurrió un Error en documento", MsgBoxStyle.Critical, "Error al imprimir")
            QUO_CancelTR()
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Prints a payment receipt as a non-fiscal document with no company header. Each label comes
    ''' from a new ReciboDatos, and the matching value comes from alldata, which must be a
    ''' ReciboDatosInlude. Another type makes the conversion throw, and the catch cancels and
    ''' returns False.
    ''' </summary>
    Friend Function QUO_ReciboPago(ByVal NroRecibo As Integer, ByVal alldata As Object, ByVal isizes As Short) As Boolean
        QUO_Iniciopts()
        If QUO_GetReadStatus() = True Then QUO_CancelTR()
        Try
            Dim lret As Integer
            lret = ModMain.Dfiscal.AbrirDNF()
            Dim recibito As New ReciboDatos
            Dim palldata As ReciboDatosInlude = alldata

            ' Two of these lines are sent through ModMain.Impr_thfka.SendCmd with the prefix "80*"
            ' rather than through Dfiscal. The receipt number comes from ModMain.NreciboX in
            ' six-digit form, so 57 becomes 000057, and it is cut to isizes.
            ModMain.Impr_thfka.SendCmd("80*" & Left(recibito.reciboNro & Format(Val(ModMain.NreciboX), "000000"), isizes))
            ModMain.Dfiscal.LineaDNF(Left(recibito.nombre, isizes))
            ModMain.Impr_thfka.SendCmd("80*" & Left(palldata.nombre, isizes))
            ModMain.Dfiscal.LineaDNF(Left(recibito.rifCedula & " " & palldata.rifCedula, isizes))
            ModMain.Dfiscal.LineaDNF(Left(recibito.concepto, isizes))
            ModMain.Dfiscal.LineaDNF(Left(palldata.concepto, isizes))
            ModMain.Dfiscal.LineaDNF(Left(recibito.fechaEmite & " " & palldata.fechaEmite, isizes))
            ModMain.Dfiscal.LineaDNF(Left(recibito.horaEmite & " " & palldata.horaEmite, isizes))
            ModMain.Dfiscal.LineaDNF(Left(recibito.ambitoDocumento, isizes))
            ModMain.Dfiscal.LineaDNF(Left(palldata.ambitoDocumentos, isizes))
            ModMain.Dfiscal.LineaDNF(Left(recibito.numeroDocumento, isizes))
            ModMain.Dfiscal.LineaDNF(Left(palldata.numeroDocumento, isizes))
            ModMain.Dfiscal.LineaDNF(Left(recibito.monedaDoc & " " & palldata.monedaDoc, isizes))
            ModMain.Dfiscal.LineaDNF(Left(recibito.tasaCambioMoneda & " " & palldata.tasaCambioMoneda, isizes))
            ' The start date and each total print only when the value text is non-empty. Each is
            ' paired with its label on one line cut to isizes.
            If palldata.fechaInicio <> "" Then ModMain.Dfiscal.LineaDNF(Left(recibito.fechaInicio & " " & palldata.fechaInicio, isizes))
            If palldata.totalDeudaInicial <> "" Then ModMain.Dfiscal.LineaDNF(Left(recibito.totalDeudaInicial & " " & palldata.totalDeudaInicial, isizes))
            If palldata.totalPagosPrevios <> "" Then ModMain.Dfiscal.LineaDNF(Left(recibito.totalPagosPrevios & " " & palldata.totalPagosPrevios, isizes))
            If palldata.totalRecibo <> "" Then ModMain.Dfiscal.LineaDNF(Left(recibito.totalRecibo & " " & palldata.totalRecibo, isizes))
            If palldata.totalDeuda <> "" Then ModMain.Dfiscal.LineaDNF(Left(recibito.totalDeuda & " " & palldata.totalDeuda, isizes))
            ' listadoPagosCodif holds entries separated by " -!>", each with fields separated by
            ' '|'. Every entry prints with its fields joined by '-' and a trailing '-', so
            ' "EFECTIVO|100" prints as "EFECTIVO-100-".
            If palldata.listadoPagosCodif <> "" Then
                ModMain.Dfiscal.LineaDNF(Left(recibito.titulodeMediosPagosCobros, isizes))
                Dim pagoscadena() As String
                pagoscadena = Split(palldata.listadoPagosCodif, " -!>")
                Dim lcl, lcc As Integer
                Dim textao As String
                For lcl = 0 To UBound(pagoscadena) Step 1
                    Dim pagitos() As String = Split(pagoscadena(lcl), "|")
                    textao = ""
                    For lcc = 0 To UBound(pagitos) Step 1
                        textao = textao & pagitos(lcc) & "-"
                    Next
                    If textao <> "" Then
                        ModMain.Dfiscal.LineaDNF(Left(textao, isizes))
                        ' Text longer than isizes continues in isizes-character chunks. ini starts
                        ' at isizes + 1, and a chunk is printed each time nc reaches isizes - 1 or
                        ' the last character is reached. With isizes 10 and 25 characters, the
                        ' first line is 1-10, a chunk prints at position 20 (11-20), and the last
                        ' prints at 25 (21-25).
                        If textao.Length > isizes Then
                            Dim nc As Integer
                            Dim ras As Integer
                            Dim ini As Integer = isizes + 1
                            For ll = isizes + 1 To textao.Length Step 1
                                If nc = isizes - 1 Or ll = textao.Length Then
                                    ras = 1
                                    nc = 0
                                Else
                                    nc = nc + 1
                                End If
                                If ras = 1 Then
                                    ModMain.Dfiscal.LineaDNF(Mid(textao, ini, isizes))
                                    ini = ini + isizes
                                    ras = 0
                                End If
                            Next ll
                        End If
                    End If
                Next
            End If
            ' The total label and amount print again at the end on separate lines, followed by the
            ' company name and RifEmpresa on one line cut to isizes.
            ModMain.Dfiscal.LineaDNF(Left(recibito.totalRecibo, isizes))
            ModMain.Dfiscal.LineaDNF(Left(palldata.totalRecibo, isizes))
            ModMain.Dfiscal.LineaDNF(Left(ModMain.NombreEmpresa.ToString() & " - " & ModMain.RifEmpresa.ToString(), isizes))
            lret = ModMain.Dfiscal.CerrarDNF()
            Dim mr As Boolean = False
            If lret > 0 Then
                QUO_GetReadStatus()
                mr = False
            Else
                mr = True
            End If
            QUO_CerrarPuerto()
            Return mr
        Catch ex As Exception
            MsgBox("Ocurrió un Error en documento", MsgBoxStyle.Critical, "Error al imprimir")
            QUO_CancelTR()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends a new exchange rate without calling QUO_Iniciopts, so it uses whatever port state the
    ''' caller left. Format follows the current culture: 36.5 becomes "000036.50" with a period
    ''' decimal separator. With a comma separator it becomes "000036,50", and removing the comma
    ''' then gives "00003650".
    ''' </summary>
    Friend Function QUO_CambiarTasaCambioUSD(ByVal t1 As Double) As Boolean
        Dim Lt1 As String = Format(t1, "000000.00")
        Dim acheck As Integer = 0
        Lt1 = Replace(Lt1, ",", "")
        Dim lcheck As Integer
        lcheck = ModMain.Dfiscal.ConfigurarTasa(Lt1)
        acheck = acheck + 1
        ' acheck is always 1 here, so the result is True whenever ConfigurarTasa accepts the rate.
        If lcheck > 0 Then Return False
        If acheck > 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Prints textTest uncut as one line of a non-fiscal document under a header fixed at 42
    ''' columns, with blank lines above and below.
    ''' </summary>
    Friend Function QUO_PrintText(ByVal textTest As String) As Boolean
        QUO_Iniciopts()
        If QUO_GetReadStatus() = True Then QUO_CancelTR()
        Try
            Dim lretorf As Integer
            lretorf = ModMain.Dfiscal.AbrirDNF()
            HeaderDocsPrint(42)

            lretorf = ModMain.Dfiscal.LineaDNF("   ")
            ' A rejected first blank line returns False at once. After that, only the CerrarDNF
            ' code decides the result.
            If lretorf > 0 Then Return False
            lretorf = ModMain.Dfiscal.LineaDNF(textTest)
            lretorf = ModMain.Dfiscal.LineaDNF("     ")
            lretorf = ModMain.Dfiscal.CerrarDNF()

            Dim mr As Boolean = False
            If lretorf > 0 Then
                QUO_GetReadStatus()
                mr = False
            Else
                mr = True
            End If
            QUO_CerrarPuerto()
            Return mr
        Catch ex As Exception
            ' This catch shows no message; it only cancels and returns False.
            QUO_CancelTR()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The date loses '/' and '-'. The time is trimmed, stripped of ':' and cut to four characters,
    ''' so "14:05:59" becomes "1405". The result is True only when ConfigurarFechaHora returns 0.
    ''' </summary>
    Friend Function QUO_CambiarFechaHora(ByVal Cfecha As String, ByVal Chora As String) As Boolean
        Cfecha = Replace(Cfecha, "/", "")
        Cfecha = Replace(Cfecha, "-", "")
        Chora = Replace(Chora.Trim(), ":", "")
        Chora = Left(Chora, 4)
        Dim lcheckf As Integer
        lcheckf = ModMain.Dfiscal.ConfigurarFechaHora(Cfecha, Chora)
        If lcheckf = 0 Then Return True
        Return False
    End Function

    Friend Function QUO_CambiarEncabezados(ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String, ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String) As Boolean
        Dim achecke As Integer = 0
        Dim lcheck As Integer
        lcheck = ModMain.Dfiscal.ConfigurarLineasEncabezado(1, t1)
        achecke = achecke + 1
        If lcheck = 0 Then
            lcheck = ModMain.Dfiscal.ConfigurarLineasEncabezado(2, t2)
            achecke = achecke + 1
        End If
        If lcheck = 0 Then
            lcheck = ModMain.Dfiscal.ConfigurarLineasEncabezado(3, t3)
            achecke = achecke + 1
        End If
        If lcheck = 0 Then
            lcheck = ModMain.Dfiscal.ConfigurarLineasEncabezado(4, t4)
            achecke = achecke + 1
        End If
        If lcheck = 0 Then
            lcheck = ModMain.Dfiscal.ConfigurarLineasEncabezado(5, t5)
            achecke = achecke + 1
        End If
        If lcheck = 0 Then
            lcheck = ModMain.Dfiscal.ConfigurarLineasEncabezado(6, t6)
            achecke = achecke + 1
        End If
        If achecke > 0 And lcheck = 0 Then Return True
        Return False
    End Function

    Friend Function QUO_CambiarPiedePagina(ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String, ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String) As Boolean
        Dim achecke As Integer = 0
        Dim lcheck As Integer
        lcheck = ModMain.Dfiscal.ConfigurarLineasCola(1, t1)
        achecke = achecke + 1
        If lcheck = 0 Then
            lcheck = ModMain.Dfiscal.ConfigurarLineasCola(2, t2)
            achecke = achecke + 1
        End If
        If lcheck = 0 Then
            lcheck = ModMain.Dfiscal.ConfigurarLineasCola(3, t3)
            achecke = achecke + 1
        End If
        If lcheck = 0 Then
            lcheck = ModMain.Dfiscal.ConfigurarLineasCola(4, t4)
            achecke = achecke + 1
        End If
        If lcheck = 0 Then
            lcheck = ModMain.Dfiscal.ConfigurarLineasCola(5, t5)
            achecke = achecke + 1
        End If
        If lcheck = 0 Then
            lcheck = ModMain.Dfiscal.ConfigurarLineasCola(6, t6)
            achecke = achecke + 1
        End If
        If achecke > 0 And lcheck = 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Builds a barcode comment by prefixing cmd to inuma, shaped by ModMain.SItipCodBar. Type 0
    ''' needs a numeric value and zero-pads it to 12 digits, so "345" gives cmd &amp;
    ''' "000000000345"; a 13-digit value loses its last digit. Types 1 to 3 cut inuma to 20
    ''' characters and types 4 and 5 to 120. Any other type, or non-numeric input for type 0,
    ''' returns "", which the callers skip.
    ''' </summary>
    Public Function QUO_CodigoBarra(ByVal inuma As String, ByVal cmd As String) As String
        Dim laret As String = ""
        If ModMain.SItipCodBar = 0 Then
            If IsNumeric(inuma) Then
                laret = cmd & Left(Format(Val(inuma), "000000000000"), 12)
            Else
                laret = ""
            End If
        ElseIf ModMain.SItipCodBar = 1 Then
            laret = cmd & Left(inuma, 20)
        ElseIf ModMain.SItipCodBar = 2 Then
            laret = cmd & Left(inuma, 20)
        ElseIf ModMain.SItipCodBar = 3 Then
            laret = cmd & Left(inuma, 20)
        ElseIf ModMain.SItipCodBar = 4 Then
            laret = cmd & Left(inuma, 120)
        ElseIf ModMain.SItipCodBar = 5 Then
            laret = cmd & Left(inuma, 120)
        End If
        Return laret
    End Function

    ''' <summary>
    ''' Registers payments on the open fiscal document. If MedioP differs from payment category 11
    ''' of Prod_listados, the whole Mipago goes in one PagoCF under MedioP, and the result is that
    ''' call's success. For category 11, each positive entry of MontosPagados is sent under a fixed
    ''' category: 0→1, 1→2, 2→3, 3→4, 4→10, 5→6, 6→5, 7→7, 9→4 and 10→10. The array needs at least
    ''' 11 entries.
    ''' </summary>
    Private Function QUO_MediosdePagos(ByVal MedioP As String, ByVal MontosPagados As Double(), ByVal MontosPagadosDet As String(), ByVal Mipago As Double, ByVal MontoPagado As Double) As Boolean

        Dim lresp As Integer
        Dim PIM As New Prod_listados
        Dim lmsell As String
        If MedioP <> PIM.DevCategoriaMedioPagoSTR(11) Then
            ' Amounts are sent as the text from My_Formati with decTot decimals, with commas
            ' removed.
            lmsell = Replace(My_Formati(Mipago, decTot, 0), ",", "")
            lresp = ModMain.Dfiscal.PagoCF(1, MedioP, lmsell, False)
            If lresp > 0 Then Return False
            Return True
        Else
            Dim lcajero As Integer
            Dim Precopag As Double = 0
            ' IsNumeric on a Double element is always True, so Precopag is the plain sum of every
            ' entry.
            For lcajero = 0 To UBound(MontosPagados) Step 1
                If IsNumeric(MontosPagados(lcajero)) = True Then
                    Precopag = Precopag + MontosPagados(lcajero)
                End If
            Next
            ' If the entries fall short of MontoPagado, the gap is added to entry 3: entries that
            ' sum to 80 against 100 add 20. The array is shared with the caller, so the caller's
            ' entry 3 changes too.
            If Precopag < MontoPagado Then
                Dim MontoDif As Double = MontoPagado - Precopag
                MontosPagados(3) += MontoDif
            End If

            Dim moncaja As Double = 0
            Dim nerror As Integer = 0
            Dim ntotal As Integer = 0
            If MontosPagados(0) > 0 Then
                lmsell = Replace(My_Formati(MontosPagados(0), decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.PagoCF(1, PIM.DevCategoriaMedioPagoSTR(1), lmsell, False)
                ntotal = ntotal + 1
                ' A rejected payment is counted in nerror, and its amount is added to moncaja for
                ' the combined resend below.
                If lresp > 0 Then
                    nerror = nerror + 1
                    moncaja = moncaja + MontosPagados(0)
                End If
            End If


            If MontosPagados(1) > 0 Then
                lmsell = Replace(My_Formati(MontosPagados(1), decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.PagoCF(1, PIM.DevCategoriaMedioPagoSTR(2), lmsell, False)
                ntotal = ntotal + 1
                If lresp > 0 Then
                    nerror = nerror + 1
                    moncaja = moncaja + MontosPagados(1)
                End If
            End If


            If MontosPagados(2) > 0 Then
                lmsell = Replace(My_Formati(MontosPagados(2), decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.PagoCF(1, PIM.DevCategoriaMedioPagoSTR(3), lmsell, False)
                ntotal = ntotal + 1
                If lresp > 0 Then
                    nerror = nerror + 1
                    moncaja = moncaja + MontosPagados(2)
                End If
            End If

            If MontosPagados(3) > 0 Then
                lmsell = Replace(My_Formati(MontosPagados(3), decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.PagoCF(1, PIM.DevCategoriaMedioPagoSTR(4), lmsell, False)
                ntotal = ntotal + 1
                If lresp > 0 Then
                    nerror = nerror + 1
                    moncaja = moncaja + MontosPagados(3)
                End If
            End If

            If MontosPagados(4) > 0 Then
                lmsell = Replace(My_Formati(MontosPagados(4), decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.PagoCF(1, PIM.DevCategoriaMedioPagoSTR(10), lmsell, False)
                ntotal = ntotal + 1
                If lresp > 0 Then
                    nerror = nerror + 1
                    moncaja = moncaja + MontosPagados(4)
                End If
            End If

            If MontosPagados(5) > 0 Then
                lmsell = Replace(My_Formati(MontosPagados(5), decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.PagoCF(1, PIM.DevCategoriaMedioPagoSTR(6), lmsell, False)
                ntotal = ntotal + 1
                If lresp > 0 Then
                    nerror = nerror + 1
                    moncaja = moncaja + MontosPagados(5)
                End If
            End If

            If MontosPagados(6) > 0 Then
                lmsell = Replace(My_Formati(MontosPagados(6), decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.PagoCF(1, PIM.DevCategoriaMedioPagoSTR(5), lmsell, False)
                ntotal = ntotal + 1
                If lresp > 0 Then
                    nerror = nerror + 1
                    moncaja = moncaja + MontosPagados(6)
                End If
            End If

            If MontosPagados(7) > 0 Then
                lmsell = Replace(My_Formati(MontosPagados(7), decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.PagoCF(1, PIM.DevCategoriaMedioPagoSTR(7), lmsell, False)
                ntotal = ntotal + 1
                If lresp > 0 Then
                    nerror = nerror + 1
                    moncaja = moncaja + MontosPagados(7)
                End If
            End If

            If MontosPagados(9) > 0 Then
                lmsell = Replace(My_Formati(MontosPagados(9), decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.PagoCF(1, PIM.DevCategoriaMedioPagoSTR(4), lmsell, False)
                ntotal = ntotal + 1
                If lresp > 0 Then
                    nerror = nerror + 1
                    moncaja = moncaja + MontosPagados(9)
                End If
            End If

            If MontosPagados(10) > 0 Then
                lmsell = Replace(My_Formati(MontosPagados(10), decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.PagoCF(1, PIM.DevCategoriaMedioPagoSTR(10), lmsell, False)
                ntotal = ntotal + 1
                If lresp > 0 Then
                    nerror = nerror + 1
                    moncaja = moncaja + MontosPagados(10)
                End If
            End If

            ' The failed amounts are resent together under category 4 only when more than one
            ' payment failed and their sum is above zero; the result then follows that call. With
            ' one failure or none, the method returns True.
            If nerror > 1 And moncaja > 0 Then
                lmsell = Replace(My_Formati(moncaja, decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.PagoCF(1, PIM.DevCategoriaMedioPagoSTR(4), lmsell, False)
                ntotal = ntotal + 1
                If lresp > 0 Then
                    nerror = nerror + 1
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds the text for an item's barcode according to ModMain.CodPartfis. 1 gives the code
    ''' alone; 2 appends the quantity without ',' or '.', so "A1" and "2,500" give "A12500". 3
    ''' appends the order number and row index; 4 does the same and adds a random number padded to
    ''' five digits. 5 appends the row index and a random number padded to six digits. Any other
    ''' value gives "".
    ''' </summary>
    Private Function PrepareCodeClic(ByVal ecode As String, ByVal lacant As String, ByVal elpedid As String, ByVal elitem As Integer) As String
        Dim laret As String = ""
        ' Randomize with no argument reseeds from the system timer on every call, before any of
        ' the Rnd calls below.
        Randomize()
        If ModMain.CodPartfis = 1 Then
            laret = ecode
        ElseIf ModMain.CodPartfis = 2 Then
            laret = ecode & Replace(Replace(lacant, ",", ""), ".", "")
        ElseIf ModMain.CodPartfis = 3 Then
            laret = ecode & elpedid & elitem
        ElseIf ModMain.CodPartfis = 4 Then
            Dim laltr As String = Format(Val(10000 * Rnd()), "00000")
            laret = ecode & elpedid & elitem & laltr
        ElseIf ModMain.CodPartfis = 5 Then
            Dim laltr As String = Format(Val(100000 * Rnd()), "000000")
            laret = ecode & elitem & laltr
        End If
        Return laret
    End Function

    ''' <summary>
    ''' Prints five centred lines into the open non-fiscal document, followed by a blank line: the
    ''' literal "SENIAT", RifEmpresa, and the company name, address and phone. The name, address and
    ''' phone are cut to Isizes first. Centring pads with (Isizes - length) / 2 spaces: 42 and
    ''' "SENIAT" give 18, and an odd gap such as 35 / 2 = 17.5 rounds to 18.
    ''' </summary>
    Private Sub HeaderDocsPrint(ByVal Isizes As Integer)
        ModMain.Dfiscal.LineaDNF(Space((Isizes - "SENIAT".Length) / 2) & "SENIAT")
        ModMain.Dfiscal.LineaDNF(Space((Isizes - ModMain.RifEmpresa.ToString().Length) / 2) & ModMain.RifEmpresa.ToString())
        ModMain.Dfiscal.LineaDNF(Space((Isizes - Left(ModMain.NombreEmpresa.ToString(), Isizes).Length) / 2) & Left(ModMain.NombreEmpresa.ToString(), Isizes))
        ModMain.Dfiscal.LineaDNF(Space((Isizes - Left(ModMain.DirEmpresa.ToString(), Isizes).Length) / 2) & Left(ModMain.DirEmpresa.ToString(), Isizes))
        ModMain.Dfiscal.LineaDNF(Space((Isizes - Left(ModMain.TelEmpresa.ToString(), Isizes).Length) / 2) & Left(ModMain.TelEmpresa.ToString(), Isizes))
        ModMain.Dfiscal.LineaDNF(" ")
    End Sub

    ''' <summary>
    ''' Prints a fiscal invoice from the grid in Obji. The steps run in order: AbrirCF type 0, the
    ''' customer and sale comments, one item per grid row with its comment lines, the global
    ''' discount and surcharge, the subtotal, the closing comments, the payments, then CerrarCF.
    ''' Every step that ends in False cancels through QUO_CancelTR first, and only a complete
    ''' success closes the port.
    ''' </summary>
    Friend Function QUOLegal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal NmontoIGTF As Double)
        Dim LineabyLineaDGV As DataGridView
        LineabyLineaDGV = Obji
        Dim lresp, lcont As Integer
        Dim ltasaIva As Double
        Dim precioUNI, Artcant As Double
        Dim lstatus As UShort
        Dim isize As Integer = 42
        QUO_Iniciopts()
        ' A recognised pending error cancels any open document. PFNerror, set by QUO_OpenPort or
        ' by an earlier failure, stops the invoice before anything is opened.
        If QUO_GetReadStatus() = True Then QUO_CancelTR()
        System.Threading.Thread.Sleep(1)

        If ModMain.PFNerror = True Then
            QUO_CancelTR()
            Return False
        End If
        Try
            Dim isizes As Integer
            isizes = 42
            ' The customer id is cut to 16 characters. The three trailing empty strings take the
            ' places where QUOLegNotaCr passes nota2, nota1 and serialprt1.
            lresp = ModMain.Dfiscal.AbrirCF(0, clinti, Left(cii, 16), "", "", "")
            If lresp > 0 Then
                QUO_CancelTR()
                Return False
            End If
            Dim LnumDocu As UInteger = ModMain.Dfiscal.RetornoAbrirCF.uiNumeroDocumento


            ' The address may use two 42-character comment lines; any text after the 84th
            ' character is dropped.
            If diri <> Nothing Then
                lresp = ModMain.Dfiscal.LineaComentarioCF(Left(diri, isizes))
                If diri.Length > isizes Then lresp = ModMain.Dfiscal.LineaComentarioCF(Mid(diri, isizes + 1, isizes))
            End If
            Dim lcadena As String = ""
            If tili <> Nothing Then lcadena = lcadena & "Tlf: " & tili & " "
            If ModMain.OperadorDiariodeTurno <> "" Then lcadena = lcadena & "Operador: " & ModMain.OperadorDiariodeTurno
            If lcadena <> "" Then lresp = ModMain.Dfiscal.LineaComentarioCF(Left(lcadena, isizes))

            Dim lmycade As String = ""
            ' The order label is cut to 19 characters and followed by two spaces. The seller is
            ' added only when its name is longer than two characters, cut to 23 characters, and
            ' the whole line is then cut to 42.
            lmycade = Left("Pedido: " & CStr(PedNum), 19) & "  "
            If vendedor.Length > 2 Then lmycade = lmycade & Left("Vend: " & vendedor, (isizes - 19))
            lresp = ModMain.Dfiscal.LineaComentarioCF(Left(lmycade, isizes))

            If cartaAval <> Nothing Then lresp = ModMain.Dfiscal.LineaComentarioCF(Left("Carta Aval #: " & cartaAval.ToUpper() & " De Fecha: " & cartafecha, isize))

            ' The patient line depends on cpaciente, but the intervention and history line depends
            ' on ciipaciente.
            If cpaciente <> Nothing Then lresp = ModMain.Dfiscal.LineaComentarioCF(Left("Paciente: " & cpaciente & " " & ModMain.IDpais.ToString & " " & ciipaciente, isize))
            If ciipaciente <> Nothing Then lresp = ModMain.Dfiscal.LineaComentarioCF(Left("Intervencion: " & cintervencion & " Historia: " & chistoria, isize))


            If Cond_pago = True Then
                lresp = ModMain.Dfiscal.LineaComentarioCF(Left("VENTA A CREDITO, Vence: " & FechaVence, isizes))
            Else
                lresp = ModMain.Dfiscal.LineaComentarioCF(Left("VENTA DE CONTADO", isizes))
            End If

            lresp = ModMain.Dfiscal.LineaComentarioCF(Left(StrDup(isizes, "="), isizes))

            System.Threading.Thread.Sleep(1)

            ' PFNerror is checked again after the header comments, so an error flagged meanwhile
            ' stops the invoice before any item is sent.
            If ModMain.PFNerror = True Then
                QUO_CancelTR()
                Return False
            End If

            For lcont = 0 To LineabyLineaDGV.Rows.Count - 1 Step 1

                ' Column 5 holds the tax name. It is matched against DevTaxNameSTR indexes 0, 1,
                ' 2, 3 and 5, which become item status 0 to 4. Anything else, including
                ' DevTaxNameSTR(4), becomes status 5.
                If LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(0) Then
                    lstatus = 0
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(1) Then
                    lstatus = 1
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(2) Then
                    lstatus = 2
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(3) Then
                    lstatus = 3
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(5) Then
                    lstatus = 4
                Else
                    lstatus = 5
                End If
                ' Column 16 is a per-line percentage, and a non-numeric cell counts as 0. Artcant
                ' holds the line total, the column 3 price times the column 0 quantity: 12.5 and 4
                ' give 50.
                If IsNumeric(LineabyLineaDGV.Item(16, lcont).Value) = True Then ltasaIva = LineabyLineaDGV.Item(16, lcont).Value Else ltasaIva = 0
                precioUNI = LineabyLineaDGV.Item(3, lcont).Value
                Artcant = precioUNI * CDbl(LineabyLineaDGV.Item(0, lcont).Value)

                Dim lart As String = LineabyLineaDGV.Item(2, lcont).Value

                If ModMain.Fis1 = True Then lart = LineabyLineaDGV.Item(1, lcont).Value.ToString() & " " & LineabyLineaDGV.Item(2, lcont).Value
                Dim laparti As String = lart
                Dim lpd1 As Double = 0
                ' A row with a quantity of zero or less prints only its description as a comment,
                ' with no item sent.
                If CDbl(LineabyLineaDGV.Item(0, lcont).Value) <= 0 Then
                    lresp = ModMain.Dfiscal.LineaComentarioCF(Left(ModMain.ReemP(laparti), isize))
                Else
                    Dim lup As Double = LineabyLineaDGV.Item(3, lcont).Value
                    ' lupdes, the line total rounded through My_Formati, is the amount later sent
                    ' with the item.
                    Dim lupdes As Double = My_Formati(lup * CDbl(LineabyLineaDGV.Item(0, lcont).Value), decTot, 0)

                    If IsNumeric(LineabyLineaDGV.Item(16, lcont).Value) = True Then
                        Dim ltiva As Double = LineabyLineaDGV.Item(16, lcont).Value
                        Dim lprecid As Double = My_Formati(lup * ltiva / 100, decTot, 0)
                        Dim lpreunidescto As Double = My_Formati(lup - lprecid, decTot, 0)
                        Dim lofertadestnet As Double = My_Formati(lpreunidescto * CDbl(LineabyLineaDGV.Item(0, lcont).Value), decTot, 0)
                        lpd1 = My_Formati(lupdes - lofertadestnet, decTot, 0)

                    End If

                    ' For a quantity other than 1, the description gets a prefix made of the
                    ' quantity, " x ", the currency text and the unit price.
                    If CDbl(LineabyLineaDGV.Item(0, lcont).Value) <> 1 Then
                        laparti = LineabyLineaDGV.Item(0, lcont).Value & " x " & ModMain.Mone.ToString() & lup & " " & lart
                    Else
                        laparti = lart
                    End If
                    laparti = ModMain.ReemP(laparti)
                    ' A description longer than 20 characters is printed in 42-character comment
                    ' lines until 20 or fewer remain, and the remainder becomes the item text.
                    ' With 50 characters, one comment of 42 leaves 8 characters for the item. With
                    ' 30 characters, the whole text goes to one comment and the item text is
                    ' empty.
                    If laparti.Length > 20 Then
                        While laparti.Length > 20
                            lresp = ModMain.Dfiscal.LineaComentarioCF(Left(laparti, isize))
                            Dim oc As Integer = isize
                            If laparti.Length < (isize + 1) Then oc = laparti.Length
                            laparti = Mid(laparti, (oc + 1))
                        End While
                    End If
                    ' Both ',' and '.' are removed, so the amount is sent as digits only: if
                    ' My_Formati returns "1,234.50", the item gets "123450".
                    Dim lastiem As String = Replace(Replace(My_Formati(lupdes, decTot, 0), ",", ""), ".", "")
                    lresp = ModMain.Dfiscal.ItemFactura(0, Left(ModMain.ReemP(laparti), isize), lastiem, lstatus)
                    ' A rejected item reads the status and cancels, but the loop still continues
                    ' with the next row.
                    If lresp > 0 Then
                        QUO_GetReadStatus()
                        QUO_CancelTR()
                    End If
                End If
                ' A nonzero column 16 percentage adds a type 2 item worth that share of the line
                ' total: price 100 at 10 with quantity 3 gives 30. A rejection cancels the
                ' document and returns False.
                If ltasaIva > 0 Then
                    Dim vess As String = Format(ltasaIva, "0.00")
                    Dim lfd As String = Replace(My_Formati(Artcant * vess / 100, decTot, 0), ",", "")
                    lresp = ModMain.Dfiscal.ItemFactura(2, Left(ModMain.ReemP("***DESCUENTO X PRODUCTO***"), isize), lfd, lstatus)
                    If lresp > 0 Then
                        QUO_CancelTR()
                        Return False
                    End If
                End If
                ' With Fis7 set and both columns 18 and 19 filled, a lot comment prefixed with "@"
                ' is added under the item.
                If ModMain.Fis7 = True And CStr(LineabyLineaDGV.Item(18, lcont).Value) <> "" And CStr(LineabyLineaDGV.Item(19, lcont).Value) <> "" Then
                    Dim lobs As String = "Lote # " & LineabyLineaDGV.Item(18, lcont).Value & "-" & LineabyLineaDGV.Item(19, lcont).Value
                    lresp = ModMain.Dfiscal.LineaComentarioCF("@" & Left(lobs, isize))
                End If

                If ModMain.Fis2 = True And LineabyLineaDGV.Item(7, lcont).Value <> Nothing Then lresp = ModMain.Dfiscal.LineaComentarioCF("@ Garantia: " & Left(LineabyLineaDGV.Item(7, lcont).Value, isize))
                ' The serials in column 10 are split on '#', and the last piece is skipped. So
                ' "A#B#" prints A and B, and a value with no '#' prints nothing. A 20 ms pause
                ' follows each serial line.
                If Trim(LineabyLineaDGV.Item(10, lcont).Value) <> Nothing And ModMain.PREPARAsERIAL = False Then
                    Dim seriales() As String = Split(LineabyLineaDGV.Item(10, lcont).Value, "#")
                    Dim lsn As Integer
                    For lsn = LBound(seriales) To (UBound(seriales) - 1)
                        lresp = ModMain.Dfiscal.LineaComentarioCF("@" & Left("S/N: " & seriales(lsn), isize))
                        System.Threading.Thread.Sleep(20)
                    Next
                End If

                ' A per-item barcode comment needs SIcodigobarra, Fis6 and a positive CodPartfis.
                ' PrepareCodeClic builds the code, and QUO_CodigoBarra adds the prefix "Y".
                If ModMain.SIcodigobarra = True Then
                    If ModMain.Fis6 = True And ModMain.CodPartfis > 0 Then
                        Dim elcode As String = PrepareCodeClic(LineabyLineaDGV.Item(1, lcont).Value, LineabyLineaDGV.Item(0, lcont).Value, CStr(PedNum), lcont)
                        Dim elbarra As String = QUO_CodigoBarra(elcode, "Y")
                        If elbarra <> "" Then lresp = ModMain.Dfiscal.LineaComentarioCF(elbarra)
                    End If
                End If
            Next lcont

            ' Discount and surcharge percentages are sent as text with two decimals and commas
            ' removed. 5 becomes "05.00", or "0500" under a comma-decimal culture.
            If prdes > 0 Then
                Dim es_desc As String = Replace(Format(prdes, "00.00"), ",", "")
                lresp = ModMain.Dfiscal.DescuentoGlobal("Descuento Gral", es_desc)
                If lresp > 0 Then
                    QUO_CancelTR()
                    Return False
                End If
            End If
            If prRec > 0 Then
                Dim rec_desc As String = Replace(Format(prRec, "00.00"), ",", "")

                lresp = ModMain.Dfiscal.RecargoGlobal("Recargo Gral", rec_desc)
                If lresp > 0 Then
                    QUO_CancelTR()
                    Return False
                End If
            End If
            ' SubtotalCF receives the NmontoIGTF amount as text when it is positive, and 0
            ' otherwise. The check below applies to whichever of the two calls ran.
            If NmontoIGTF > 0 Then
                Dim ffmyiv As String = Replace(My_Formati(NmontoIGTF, decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.SubtotalCF(ffmyiv)
            Else
                lresp = ModMain.Dfiscal.SubtotalCF(0)
            End If


            If lresp > 0 Then
                QUO_CancelTR()
                Return False
            End If


            ' With Fis5 and SIcodigobarra set, an order barcode with the prefix "y" is added.
            ' PedNum is passed as text, so type 0 pads it to 12 digits.
            If ModMain.Fis5 = True Then
                If ModMain.SIcodigobarra = True Then
                    Dim elbarra As String = QUO_CodigoBarra(PedNum, "y")
                    If elbarra <> "" Then lresp = ModMain.Dfiscal.LineaComentarioCF(elbarra)
                End If

            End If
            If mensajeNuevo.Length > 2 Then lresp = ModMain.Dfiscal.LineaComentarioCF(Left(mensajeNuevo, isizes))
            ' The dynamic message may use two 42-character lines; any text after the 84th
            ' character is dropped.
            If ModMain.FisMsgDynamic.Length > 2 Then
                lresp = ModMain.Dfiscal.LineaComentarioCF(Left(ModMain.FisMsgDynamic.ToString(), isizes))
                If ModMain.FisMsgDynamic.Length > isizes Then lresp = ModMain.Dfiscal.LineaComentarioCF(Mid(ModMain.FisMsgDynamic.ToString(), (isizes + 1), isizes))
            End If

            If NmontoIGTF > 0 Then
                ' Only the amount in this line comes from NmontoIGTF; the percentage text is
                ' fixed.
                lresp = ModMain.Dfiscal.LineaComentarioCF(Left("PAGO DIVISAS IGTF 3,00% " & CStr((NmontoIGTF)), isizes))
            End If
            Dim Mipago As String
            ' A credit sale sends one payment of Mipago1 under det_Pago. A cash sale goes through
            ' QUO_MediosdePagos, and its Boolean is turned into 0 or 1 so that the shared check
            ' below works for both.
            If Cond_pago = True Then
                Mipago = Replace(My_Formati(Mipago1, decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.PagoCF(1, det_Pago, Mipago, False)
            Else
                lresp = If(QUO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar), 0, 1)
            End If


            ' A failed payment cancels the document only when the status read reports a recognised
            ' error, but the method returns False in either case.
            If lresp > 0 Then
                If QUO_GetReadStatus() = True Then QUO_CancelTR()
                Return False
            End If

            ' A rejected CerrarCF cancels the document and sets PFNerror, which sends execution to
            ' the status branch below. Only the branch where PFNerror is False calls
            ' QUO_CerrarPuerto.
            lResp = ModMain.Dfiscal.CerrarCF()
            If lResp > 0 Then
                QUO_CancelTR()
                ModMain.PFNerror = True
            End If
            If ModMain.PFNerror = False Then
                QUO_CerrarPuerto()
                Return True
            Else
                If QUO_GetReadStatus() = True Then QUO_CancelTR()
                Return False
            End If

        Catch ex As Exception
            ' Any exception, such as a non-numeric quantity cell reaching CDbl, shows a message,
            ' cancels and sets PFNerror.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            QUO_CancelTR()
            ModMain.PFNerror = True
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints a fiscal credit note with the same flow as QUOLegal, with these differences. AbrirCF
    ''' uses type 2 and carries nota2, nota1 and serialprt1, and an empty name, id or serial becomes
    ''' "No Aplica". A pending error status sets PFNerror instead of cancelling directly. A packages
    ''' and transport line replaces the guarantee-letter and patient lines. The percentage lines go
    ''' through ItemNotaCredito.
    ''' </summary>
    Friend Function QUOLegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean
        Dim LineabyLineaDGV As DataGridView
        LineabyLineaDGV = Obji
        Dim lresp, lcont As Integer
        Dim ltasaIva As Double
        Dim precioUNI, Artcant As Double
        Dim lstatus As UShort
        Dim isize As Integer = 42
        QUO_Iniciopts()
        ' Here a recognised error status only sets PFNerror; the check just below turns it into a
        ' cancel and a False result.
        If QUO_GetReadStatus() = True Then ModMain.PFNerror = True
        System.Threading.Thread.Sleep(10)

        If ModMain.PFNerror = True Then
            QUO_CancelTR()
            Return False
        End If
        Try
            Dim isizes As Integer
            isizes = 42
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"
            If serialprt1 = "" Then serialprt1 = "No Aplica"
            lresp = ModMain.Dfiscal.AbrirCF(2, clinti, Left(cii, 16), nota2, nota1, serialprt1)
            If lresp > 0 Then
                QUO_CancelTR()
                Return False
            End If
            Dim LnumDocu As UInteger = ModMain.Dfiscal.RetornoAbrirCF.uiNumeroDocumento


            If diri <> Nothing Then
                lresp = ModMain.Dfiscal.LineaComentarioCF(Left(diri, isizes))
                If diri.Length > isizes Then lresp = ModMain.Dfiscal.LineaComentarioCF(Mid(diri, isizes + 1, isizes))
            End If
            Dim lcadena As String = ""
            If tili <> Nothing Then lcadena = lcadena & "Tlf: " & tili & " "
            If ModMain.OperadorDiariodeTurno <> "" Then lcadena = lcadena & "Operador: " & ModMain.OperadorDiariodeTurno
            If lcadena <> "" Then lresp = ModMain.Dfiscal.LineaComentarioCF(Left(lcadena, isizes))

            Dim lmycade As String = ""
            lmycade = Left("Pedido: " & CStr(PedNum), 19) & "  "
            If vendedor.Length > 2 Then lmycade = lmycade & Left("Vend: " & vendedor, (isizes - 19))
            lresp = ModMain.Dfiscal.LineaComentarioCF(Left(lmycade, isizes))
            lmycade = ""
            ' The packages label is cut to 15 characters plus a space, and the transport label to
            ' isizes - 16 = 26, so together they fit 42 columns. The line prints only when one of
            ' them was added.
            If CajasBul <> Nothing Then lmycade = Left("Bultos: " & CajasBul, 15) & " "

            If Transporte <> "" Then lmycade = lmycade & Left("Transp: " & Transporte, (isizes - 16))
            If lmycade.Length > 1 Then lresp = ModMain.Dfiscal.LineaComentarioCF(Left(lmycade, isizes))

            If Cond_pago = True Then
                lresp = ModMain.Dfiscal.LineaComentarioCF(Left("VENTA A CREDITO, Vence: " & FechaVence, isizes))
            Else
                lresp = ModMain.Dfiscal.LineaComentarioCF(Left("VENTA DE CONTADO", isizes))
            End If

            lresp = ModMain.Dfiscal.LineaComentarioCF(Left(StrDup(isizes, "="), isizes))

            System.Threading.Thread.Sleep(1)

            If ModMain.PFNerror = True Then
                QUO_CancelTR()
                Return False
            End If

            For lcont = 0 To LineabyLineaDGV.Rows.Count - 1 Step 1

                ' The tax-status mapping, description wrapping and item amount match QUOLegal for
                ' each row.
                If LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(0) Then
                    lstatus = 0
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(1) Then
                    lstatus = 1
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(2) Then
                    lstatus = 2
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(3) Then
                    lstatus = 3
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(5) Then
                    lstatus = 4
                Else
                    lstatus = 5
                End If
                If IsNumeric(LineabyLineaDGV.Item(16, lcont).Value) = True Then ltasaIva = LineabyLineaDGV.Item(16, lcont).Value Else ltasaIva = 0
                precioUNI = LineabyLineaDGV.Item(3, lcont).Value
                Artcant = precioUNI * CDbl(LineabyLineaDGV.Item(0, lcont).Value)

                Dim lart As String = LineabyLineaDGV.Item(2, lcont).Value

                If ModMain.Fis1 = True Then lart = LineabyLineaDGV.Item(1, lcont).Value.ToString() & " " & LineabyLineaDGV.Item(2, lcont).Value
                Dim laparti As String = lart
                Dim lpd1 As Double = 0
                If CDbl(LineabyLineaDGV.Item(0, lcont).Value) <= 0 Then
                    lresp = ModMain.Dfiscal.LineaComentarioCF(Left(ModMain.ReemP(laparti), isize))
                Else
                    Dim lup As Double = LineabyLineaDGV.Item(3, lcont).Value
                    Dim lupdes As Double = My_Formati(lup * CDbl(LineabyLineaDGV.Item(0, lcont).Value), decTot, 0)

                    If IsNumeric(LineabyLineaDGV.Item(16, lcont).Value) = True Then
                        Dim ltiva As Double = LineabyLineaDGV.Item(16, lcont).Value
                        Dim lprecid As Double = My_Formati(lup * ltiva / 100, decTot, 0)
                        Dim lpreunidescto As Double = My_Formati(lup - lprecid, decTot, 0)
                        Dim lofertadestnet As Double = My_Formati(lpreunidescto * CDbl(LineabyLineaDGV.Item(0, lcont).Value), decTot, 0)
                        lpd1 = My_Formati(lupdes - lofertadestnet, decTot, 0)

                    End If

                    If CDbl(LineabyLineaDGV.Item(0, lcont).Value) <> 1 Then
                        laparti = LineabyLineaDGV.Item(0, lcont).Value & " x " & ModMain.Mone.ToString() & lup & " " & lart
                    Else
                        laparti = lart
                    End If
                    laparti = ModMain.ReemP(laparti)
                    If laparti.Length > 20 Then
                        While laparti.Length > 20
                            lresp = ModMain.Dfiscal.LineaComentarioCF(Left(laparti, isize))
                            Dim oc As Integer = isize
                            If laparti.Length < (isize + 1) Then oc = laparti.Length
                            laparti = Mid(laparti, (oc + 1))
                        End While
                    End If
                    Dim lastiem As String = Replace(Replace(My_Formati(lupdes, decTot, 0), ",", ""), ".", "")
                    ' Main items are sent with ItemFactura, as in QUOLegal, while the percentage
                    ' line below uses ItemNotaCredito.
                    lresp = ModMain.Dfiscal.ItemFactura(0, Left(ModMain.ReemP(laparti), isize), lastiem, lstatus)
                    If lresp > 0 Then
                        QUO_GetReadStatus()
                        QUO_CancelTR()
                    End If
                End If
                If ltasaIva > 0 Then
                    Dim vess As String = Format(ltasaIva, "0.00")
                    Dim lfd As String = Replace(My_Formati(Artcant * vess / 100, decTot, 0), ",", "")
                    lresp = ModMain.Dfiscal.ItemNotaCredito(2, Left(ModMain.ReemP("***DESCUENTO X PRODUCTO***"), isize), lfd, lstatus)
                    If lresp > 0 Then
                        QUO_CancelTR()
                        Return False
                    End If
                End If

                If ModMain.Fis7 = True And CStr(LineabyLineaDGV.Item(18, lcont).Value) <> "" And CStr(LineabyLineaDGV.Item(19, lcont).Value) <> "" Then
                    Dim lobs As String = "Lote # " & LineabyLineaDGV.Item(18, lcont).Value & "-" & LineabyLineaDGV.Item(19, lcont).Value
                    lresp = ModMain.Dfiscal.LineaComentarioCF("@" & Left(lobs, isize))
                End If

                If ModMain.Fis2 = True And LineabyLineaDGV.Item(7, lcont).Value <> Nothing Then lresp = ModMain.Dfiscal.LineaComentarioCF("@ Garantia: " & Left(LineabyLineaDGV.Item(7, lcont).Value, isize))
                ' As in QUOLegal, the last '#' piece of column 10 is skipped, and each serial line
                ' is followed by a 20 ms pause.
                If Trim(LineabyLineaDGV.Item(10, lcont).Value) <> Nothing And ModMain.PREPARAsERIAL = False Then
                    Dim seriales() As String = Split(LineabyLineaDGV.Item(10, lcont).Value, "#")
                    Dim lsn As Integer
                    For lsn = LBound(seriales) To (UBound(seriales) - 1)
                        lresp = ModMain.Dfiscal.LineaComentarioCF("@" & Left("S/N: " & seriales(lsn), isize))
                        System.Threading.Thread.Sleep(20)
                    Next
                End If

                If ModMain.SIcodigobarra = True Then
                    If ModMain.Fis6 = True And ModMain.CodPartfis > 0 Then
                        Dim elcode As String = PrepareCodeClic(LineabyLineaDGV.Item(1, lcont).Value, LineabyLineaDGV.Item(0, lcont).Value, CStr(PedNum), lcont)
                        Dim elbarra As String = QUO_CodigoBarra(elcode, "Y")
                        If elbarra <> "" Then lresp = ModMain.Dfiscal.LineaComentarioCF(elbarra)
                    End If
                End If
            Next lcont

            If prdes > 0 Then
                Dim es_desc As String = Replace(Format(prdes, "00.00"), ",", "")
                lresp = ModMain.Dfiscal.DescuentoGlobal("Descuento Gral", es_desc)
                If lresp > 0 Then
                    QUO_CancelTR()
                    Return False
                End If
            End If
            If prRec > 0 Then
                Dim rec_desc As String = Replace(Format(prRec, "00.00"), ",", "")

                lresp = ModMain.Dfiscal.RecargoGlobal("Recargo Gral", rec_desc)
                If lresp > 0 Then
                    QUO_CancelTR()
                    Return False
                End If
            End If
            If NmontoIGTF > 0 Then
                Dim ffmyiv As String = Replace(My_Formati(NmontoIGTF, decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.SubtotalCF(ffmyiv)
            Else
                lresp = ModMain.Dfiscal.SubtotalCF(0)
            End If
            If lresp > 0 Then
                QUO_CancelTR()
                Return False
            End If


            If ModMain.Fis5 = True Then
                If ModMain.SIcodigobarra = True Then
                    Dim elbarra As String = QUO_CodigoBarra(PedNum, "y")
                    If elbarra <> "" Then lresp = ModMain.Dfiscal.LineaComentarioCF(elbarra)
                End If

            End If
            If mensajeNuevo.Length > 2 Then lresp = ModMain.Dfiscal.LineaComentarioCF(Left(mensajeNuevo, isizes))
            If ModMain.FisMsgDynamic.Length > 2 Then
                lresp = ModMain.Dfiscal.LineaComentarioCF(Left(ModMain.FisMsgDynamic.ToString(), isizes))
                If ModMain.FisMsgDynamic.Length > isizes Then lresp = ModMain.Dfiscal.LineaComentarioCF(Mid(ModMain.FisMsgDynamic.ToString(), (isizes + 1), isizes))
            End If
            If NmontoIGTF > 0 Then lresp = ModMain.Dfiscal.LineaComentarioCF(Left("PAGO DIVISAS IGTF 3,00% " & CStr((NmontoIGTF)), isizes))

            Dim Mipago As String
            If Cond_pago = True Then
                Mipago = Replace(My_Formati(Mipago1, decTot, 0), ",", "")
                lresp = ModMain.Dfiscal.PagoCF(1, det_Pago, Mipago, False)
            Else
                ' As in QUOLegal, cash payments become 0 or 1 so that one check covers both
                ' payment paths.
                lresp = If(QUO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar), 0, 1)
            End If


            If lresp > 0 Then
                If QUO_GetReadStatus() = True Then QUO_CancelTR()
                Return False
            End If

            ' The port is closed only on the success branch. A failed close sets PFNerror and ends
            ' in the status-read branch.
            lResp = ModMain.Dfiscal.CerrarCF()
            If lResp > 0 Then
                QUO_CancelTR()
                ModMain.PFNerror = True
            End If
            If ModMain.PFNerror = False Then
                QUO_CerrarPuerto()
                Return True
            Else
                If QUO_GetReadStatus() = True Then QUO_CancelTR()
                Return False
            End If

        Catch ex As Exception
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            QUO_CancelTR()
            ModMain.PFNerror = True
            Return False
        End Try
    End Function

    '###################################### MODO FISCAL GENERALES ##########################

    Friend Function QUO_CopiaFull(ByVal nrft As Integer, ByVal det_Pago As String, ByVal Obji As Object, ByVal SubTotal As Double, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal Mipago As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal b1 As Double, ByVal b2 As Double, ByVal b3 As Double, ByVal be As Double, ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Double, ByVal isizes As Short, ByVal itipo As Short, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String) As Boolean
        ' Reprints an invoice, credit note or debit note as a non-fiscal copy. It prints a "COPIA"
        ' line, the header, the customer block, a title chosen by itipo (0 invoice, 1 credit note,
        ' anything else debit note), the item rows and the totals from the b, i and be arguments.
        ' Widths above 77 use a single columnar row per item, and smaller widths use the compact
        ' two-line form.
        QUO_Iniciopts()
        Dim LineabyLineaDGV As DataGridView
        LineabyLineaDGV = Obji
        If QUO_GetReadStatus() = True Then QUO_CancelTR()
        Try
            Dim precioUNI, Artcant As Double
            Dim lresp As Integer
            lresp = ModMain.Dfiscal.AbrirDNF()
            lresp = ModMain.Dfiscal.LineaDNF("COPIA")
            ' Only the "COPIA" line is checked before the header; a rejected line returns False at
            ' once.
            If lresp > 0 Then
                Return False
            End If

            HeaderDocsPrint(isizes)
            If clinti <> Nothing Then ModMain.Dfiscal.LineaDNF("CLIENTE: " & Left(clinti, isizes - 9))
            ' A long customer name continues on a second line, upper-cased, from character isizes
            ' - 8. "CLIENTE: " has 9 characters, so the first line fills exactly isizes.
            If clinti <> Nothing AndAlso clinti.Length > (isizes - 9) Then ModMain.Dfiscal.LineaDNF(Mid(UCase(clinti), (isizes - 9 + 1), isizes))
            If cii <> Nothing Then ModMain.Dfiscal.LineaDNF(Left(ModMain.IDpais.ToString & ": " & cii, isizes))
            If diri <> Nothing Then ModMain.Dfiscal.LineaDNF(Left(diri, isizes))
            If diri <> Nothing AndAlso diri.Length > isizes Then ModMain.Dfiscal.LineaDNF(Mid(diri, isizes + 1, isizes))
            If tili <> Nothing Then ModMain.Dfiscal.LineaDNF(Left("Tlf: " & tili, isizes))

            Dim lmycade As String = ""
            lmycade = Left("Pedido: " & CStr(PedNum), 19) & "  "
            ' The seller is cut to isizes - 21 to match the 19-character order label and the two
            ' spaces after it.
            If vendedor.Length > 2 Then lmycade = lmycade & Left("Vend: " & vendedor, (isizes - 21))
            ModMain.Dfiscal.LineaDNF(lmycade)
            lmycade = ""
            ' The guarantee-letter and patient lines print only for widths below 77.
            If isizes < 77 Then
                If cartaAval <> Nothing Then ModMain.Dfiscal.LineaDNF(Left("Carta Aval #: " & cartaAval.ToUpper() & " De Fecha: " & cartafecha, isizes))
                If cpaciente <> Nothing Then ModMain.Dfiscal.LineaDNF(Left("Paciente: " & cpaciente, isizes))
                If ciipaciente <> Nothing Then ModMain.Dfiscal.LineaDNF(Left(ModMain.IDpais.ToString & ": " & ciipaciente & " Historia: " & chistoria, isizes))

                If cintervencion <> Nothing Then ModMain.Dfiscal.LineaDNF(Left("Intervencion: " & cintervencion, isizes))
            End If

            If Cond_pago = True Then
                ModMain.Dfiscal.LineaDNF(Left("VENTA A CREDITO, Vence: " & FechaVence, isizes))
            Else
                ModMain.Dfiscal.LineaDNF("VENTA DE CONTADO")
            End If
            If itipo = 0 Then
                ' The number is padded to eight digits after isizes - 17 spaces. "FACTURA: " has 9
                ' characters, so at 42 columns the line is 9 + 25 + 8 = 42; the 16-character note
                ' titles use isizes - 24 for the same total.
                ModMain.Dfiscal.LineaDNF("FACTURA: " & Space(isizes - 17) & Format(nrft, "00000000"))
                ModMain.Dfiscal.LineaDNF("FECHA: " & FechaEmite)
            ElseIf itipo = 1 Then
                ModMain.Dfiscal.LineaDNF("NOTA DE CREDITO " & Space(isizes - 24) & Format(nrft, "00000000"))
                ModMain.Dfiscal.LineaDNF("FECHA: " & FechaEmite)
                ' Above 77 columns, the affected invoice, its date and the printer serial share
                ' one line; otherwise they take three lines.
                If isizes > 77 Then
                    ModMain.Dfiscal.LineaDNF(Left("FACT. AFECT: " & nota1 & " DE FECHA: " & nota2 & " SERIAL IMPR: " & serialprt1, isizes))
                Else
                    ModMain.Dfiscal.LineaDNF(Left("FACTURA AFECTADA: " & nota1, isizes))
                    ModMain.Dfiscal.LineaDNF(Left("DE FECHA: " & nota2, isizes))
                    ModMain.Dfiscal.LineaDNF(Left("SERIAL IMPRESORA: " & serialprt1, isizes))
                End If

            Else
                ModMain.Dfiscal.LineaDNF("NOTA DE DEBITO: " & Space(isizes - 24) & Format(nrft, "00000000"))
                ModMain.Dfiscal.LineaDNF("FECHA: " & FechaEmite)
                If isizes > 77 Then
                    ModMain.Dfiscal.LineaDNF(Left("FACT. AFECT: " & nota1 & " DE FECHA: " & nota2 & " SERIAL IMPR: " & serialprt1, isizes))
                Else
                    ModMain.Dfiscal.LineaDNF(Left("FACTURA AFECTADA: " & nota1, isizes))
                    ModMain.Dfiscal.LineaDNF(Left("DE FECHA: " & nota2, isizes))
                    ModMain.Dfiscal.LineaDNF(Left("SERIAL IMPRESORA: " & serialprt1, isizes))
                End If
            End If

            Dim lcont As Integer
            ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            For lcont = 0 To LineabyLineaDGV.Rows.Count - 1 Step 1
                Dim lper As String
                ' Tax labels: index 0 gives "(E)", 1-3 give Iva1 to Iva3 with "%", 4 gives "0%", 5
                ' gives "P", and anything else gives "(E)". Only "(E)" lines are marked (E); all
                ' others, including "0%" and "P", are marked (G).
                If LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(0) Then
                    lper = "(E)"
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(1) Then
                    lper = ModMain.Iva1 & "%"
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(2) Then
                    lper = ModMain.Iva2 & "%"
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(3) Then
                    lper = ModMain.Iva3 & "%"
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(4) Then
                    lper = 0 & "%"
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(5) Then
                    lper = "P"
                Else
                    lper = "(E)"
                End If
                Dim lupercent As Double
                If IsNumeric(LineabyLineaDGV.Item(16, lcont).Value) = True Then lupercent = LineabyLineaDGV.Item(16, lcont).Value Else lupercent = 0
                ' Unlike the fiscal methods, the printed unit price here is already reduced by the
                ' column 16 percentage: 100 at 10 gives 90, and Artcant is 90 times the quantity.
                precioUNI = CDbl(LineabyLineaDGV.Item(3, lcont).Value) - (CDbl(LineabyLineaDGV.Item(3, lcont).Value) * lupercent / 100)
                Artcant = precioUNI * CDbl(LineabyLineaDGV.Item(0, lcont).Value)

                Dim lart As String = LineabyLineaDGV.Item(2, lcont).Value

                If ModMain.Fis1 = True Then lart = LineabyLineaDGV.Item(1, lcont).Value.ToString() & "-" & LineabyLineaDGV.Item(2, lcont).Value
                Dim gravad As String = "(G)"
                If lper = "(E)" Then gravad = "(E)"
                If CDbl(LineabyLineaDGV.Item(0, lcont).Value) <= 0 Then
                    ModMain.Dfiscal.LineaDNF(Left(lart, isizes))
                Else
                    If isizes > 77 Then
                        ' Wide row: the quantity right-aligned in 9, the description padded or cut
                        ' to isizes - 44, the tax mark, and the price and total in 14 each. Single
                        ' spaces separate the fields: 9+1+(isizes-44)+1+3+1+14+1+14 = isizes.
                        ModMain.Dfiscal.LineaDNF(Right(Space(9) & My_Formati(LineabyLineaDGV.Item(0, lcont).Value, 3, 0), 9) & " " & Left(lart.ToUpper & Space(isizes - 44), (isizes - 44)) & " " & gravad & " " & Right(Space(14) & Format(precioUNI, "#,##0.00"), 14) & " " & Right(Space(14) & Format(Artcant, "#,##0.00"), 14))
                    Else
                        ' Compact row: the description is padded or cut to isizes - 22, followed
                        ' by a space, the 3-character mark, a space and a 17-character amount. At
                        ' 42 columns that is 20 + 1 + 3 + 1 + 17 = 42, and quantities other than 1
                        ' add a quantity-by-price line above it.
                        If CDbl(LineabyLineaDGV.Item(0, lcont).Value) = 1 Then
                            ModMain.Dfiscal.LineaDNF(Left(lart & Space(isizes), (isizes - 22)) & " " & gravad & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(precioUNI, "#,##0.00"), 17))
                        Else
                            ModMain.Dfiscal.LineaDNF(My_Formati(LineabyLineaDGV.Item(0, lcont).Value, 3, 0) & " x " & ModMain.Mone.ToString() & Format(precioUNI, "#,##0.00"))
                            ModMain.Dfiscal.LineaDNF(Left(lart & Space(isizes), (isizes - 22)) & " " & gravad & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(Artcant, "#,##0.00"), 17))
                        End If
                    End If

                End If
                If ModMain.Fis7 = True And CStr(LineabyLineaDGV.Item(18, lcont).Value) <> "" And CStr(LineabyLineaDGV.Item(19, lcont).Value) <> "" Then
                    Dim lobs As String = "Lote # " & LineabyLineaDGV.Item(18, lcont).Value & "-" & LineabyLineaDGV.Item(19, lcont).Value
                    ModMain.Dfiscal.LineaDNF(Left(lobs, isizes))
                End If

                If ModMain.Fis2 = True And LineabyLineaDGV.Item(7, lcont).Value <> Nothing Then ModMain.Dfiscal.LineaDNF("Garantia: " & Left(LineabyLineaDGV.Item(7, lcont).Value, isizes))
                If lupercent > 0 Then ModMain.Dfiscal.LineaDNF("Descuento en Producto " & lupercent & "% ")

                If Trim(LineabyLineaDGV.Item(10, lcont).Value) <> Nothing And ModMain.PREPARAsERIAL = False Then
                    Dim seriales() As String = Split(LineabyLineaDGV.Item(10, lcont).Value, "#")
                    Dim lsn As Integer
                    ' This loop runs to the last '#' piece, unlike the fiscal methods, so "A#B#"
                    ' also prints an empty "S/N: " line.
                    For lsn = LBound(seriales) To (UBound(seriales))
                        ModMain.Dfiscal.LineaDNF(Left("S/N: " & seriales(lsn), isizes))
                    Next
                End If
            Next lcont
            ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            ' Total rows pad the label to isizes - 18 and right-align the currency and amount in
            ' 17, giving 24 + 1 + 17 = 42 at 42 columns. The TOTAL row uses isizes - 19 and two
            ' spaces for the same width.
            ModMain.Dfiscal.LineaDNF(Left("SUBTTL " & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(SubTotal, "#,##0.00"), 17))
            ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            If prdes > 0 Then
                Dim es_desc As String = Format(prdes, "00.00")
                ModMain.Dfiscal.LineaDNF(Left("DESCUENTO " & es_desc & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(Tot_Desc, "#,##0.00"), 17))
            End If
            If prRec > 0 Then
                Dim rec_desc As String = Format(prRec, "00.00")
                ModMain.Dfiscal.LineaDNF(Left("RECARGO " & rec_desc & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(Tot_Recargo, "#,##0.00"), 17))
            End If
            If be > 0 Then ModMain.Dfiscal.LineaDNF(Left("TOTAL EXENTO " & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(be, "#,##0.00"), 17))
            If b1 > 0 Then
                ModMain.Dfiscal.LineaDNF(Left("BI G (" & Format(ModMain.Iva1, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(b1, "#,##0.00"), 17))
                ModMain.Dfiscal.LineaDNF(Left("IVA G (" & Format(ModMain.Iva1, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(i1, "#,##0.00"), 17))
            End If
            If b2 > 0 Then
                ModMain.Dfiscal.LineaDNF(Left("BI G (" & Format(ModMain.Iva2, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(b2, "#,##0.00"), 17))
                ModMain.Dfiscal.LineaDNF(Left("IVA G (" & Format(ModMain.Iva2, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(i2, "#,##0.00"), 17))
            End If
            If b3 > 0 Then
                ModMain.Dfiscal.LineaDNF(Left("BI G (" & Format(ModMain.Iva3, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(b3, "#,##0.00"), 17))
                ModMain.Dfiscal.LineaDNF(Left("IVA G (" & Format(ModMain.Iva3, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(i3, "#,##0.00"), 17))
            End If

            ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            ModMain.Dfiscal.LineaDNF(Left("TOTAL " & Space(isizes), (isizes - 19)) & "  " & Right(Space(17) & ModMain.Mone.ToString() & Format(MontoApagar, "#,##0.00"), 17))
            ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            If Cond_pago = True Then
                ModMain.Dfiscal.LineaDNF("VENTA CREDITO")
            Else
                ' A cash sale prints det_Pago upper-cased, followed by mensajeNuevo uncut.
                ModMain.Dfiscal.LineaDNF(det_Pago.ToUpper)
            End If
            ModMain.Dfiscal.LineaDNF(mensajeNuevo)
            lresp = ModMain.Dfiscal.CerrarDNF()
            Dim mr As Boolean = False
            If lresp > 0 Then
                QUO_GetReadStatus()
                mr = False
            Else
                mr = True
            End If
            QUO_CerrarPuerto()
            Return mr
        Catch ex As Exception
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            QUO_CancelTR()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints a raffle coupon from Detmon, a '|'-separated record with the eight positions listed
    ''' below. Fewer than eight pieces raise an exception that is caught below. An empty Detmon
    ''' exits with the default False after the port has been opened.
    ''' </summary>
    Friend Function QUO_CuponSorteoPRT(ByVal Detmon As String, ByVal isizes As Short) As Boolean
        QUO_Iniciopts()
        If QUO_GetReadStatus() = True Then QUO_CancelTR()
        If Detmon = Nothing Then Exit Function
        Try
            Dim lretor As Integer
            lretor = ModMain.Dfiscal.AbrirDNF()
            HeaderDocsPrint(isizes)

            Dim matdatos() As String
            matdatos = Split(Detmon, "|")
            ' 0: Nro Documento
            ' 1: Monto
            ' 2: Nombre
            ' 3: RifCedula
            ' 4: dire
            ' 5: tlfs
            ' 6: fecha
            ' 7: serial
            lretor = ModMain.Dfiscal.LineaDNF("   ")
            If lretor > 0 Then Return False
            ModMain.Dfiscal.LineaDNF("CUPON DE SORTEO")

            ModMain.Dfiscal.LineaDNF(Left("CLIENTE: " & matdatos(2), isizes))
            ModMain.Dfiscal.LineaDNF(Left(ModMain.IDpais.ToString & ": " & matdatos(3), isizes))
            ModMain.Dfiscal.LineaDNF(Left("Dirección: " & matdatos(4), isizes))
            ModMain.Dfiscal.LineaDNF(Left("Teléfono: " & matdatos(5), isizes))
            ModMain.Dfiscal.LineaDNF(Left("FACTURA: " & matdatos(0) & " de Fecha: " & matdatos(6), isizes))
            If matdatos(7) <> "" Then ModMain.Dfiscal.LineaDNF(Left("SERIAL IMPRESORA FISCAL: " & matdatos(7), isizes))
            ' The purchase amount in position 1 goes through My_Formati with decTot decimals and
            ' the last argument set to 1, after the base currency text.
            ModMain.Dfiscal.LineaDNF(Left("Monto de la Compra: " & ModMain.Mone.ToString & " " & My_Formati(matdatos(1), decTot, 1), isizes))

            lretor = ModMain.Dfiscal.LineaDNF("     ")
            lretor = ModMain.Dfiscal.CerrarDNF()
            Dim mr As Boolean = False
            If lretor > 0 Then
                QUO_GetReadStatus()
                mr = False
            Else
                mr = True
            End If
            QUO_CerrarPuerto()
            Return mr
        Catch ex As Exception
            MsgBox("Ocurrió un Error en documento", MsgBoxStyle.Critical, "Error al imprimir")
            QUO_CancelTR()
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Prints an order as a non-fiscal document: the header, the order number, n2 as the id and n3
    ''' as the customer, the workstation ModMain.YoSoy, the operator, the item rows in the
    ''' QUO_CopiaFull layout and the totals. Only a rejected order-number line stops the method
    ''' early.
    ''' </summary>
    Friend Function QUO_Pedidos(ByVal npedido As String, ByVal Obji As Object, ByVal n2 As String, ByVal n3 As String, ByVal n4 As String, ByVal n5 As String, ByVal n6 As String, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal SubTotal As Double, ByVal TotalDoc As Double, ByVal b1 As Double, ByVal b2 As Double, ByVal b3 As Double, ByVal be As Double, ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Double, ByVal isizes As Short) As Boolean
        QUO_Iniciopts()
        If QUO_GetReadStatus() = True Then QUO_CancelTR()

        Dim LineabyLineaDGV As DataGridView
        LineabyLineaDGV = Obji

        Try
            Dim precioUNI, Artcant As Double

            Dim lresp As Integer
            lresp = ModMain.Dfiscal.AbrirDNF()

            HeaderDocsPrint(isizes)
            lresp = ModMain.Dfiscal.LineaDNF("PEDIDO #: " & npedido)
            If lresp > 0 Then
                Return False
            End If

            ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            ModMain.Dfiscal.LineaDNF(Left(ModMain.IDpais.ToString & ": " & n2, isizes))
            ModMain.Dfiscal.LineaDNF(Left("CLIENTE: " & n3, isizes))
            ModMain.Dfiscal.LineaDNF("EQUIPO: " & ModMain.YoSoy)
            If ModMain.OperadorDiariodeTurno <> Nothing Then ModMain.Dfiscal.LineaDNF("OPERADOR DE CAJA: " & ModMain.OperadorDiariodeTurno)

            ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            ' The column heading is "Descrip..." in 10 characters, with "Precio" right-aligned in
            ' the remaining isizes - 10.
            ModMain.Dfiscal.LineaDNF(Left("Descrip...", 10) & Right(Space(isizes - 10) & "Precio", (isizes - 10)))
            Dim lcont As Integer
            For lcont = 0 To LineabyLineaDGV.Rows.Count - 1 Step 1
                Dim lper As String
                ' This mapping has no case for DevTaxNameSTR(5), so those lines show "(E)" here,
                ' where QUO_CopiaFull shows "P".
                If LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(0) Then
                    lper = "(E)"
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(1) Then
                    lper = ModMain.Iva1 & "%"
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(2) Then
                    lper = ModMain.Iva2 & "%"
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(3) Then
                    lper = ModMain.Iva3 & "%"
                ElseIf LineabyLineaDGV.Item(5, lcont).Value = ModMain.DevTaxNameSTR(4) Then
                    lper = 0 & "%"
                Else
                    lper = "(E)"
                End If
                Dim Ltotafi As Double = 0
                If IsNumeric(LineabyLineaDGV.Item(16, lcont).Value) = True Then Ltotafi = LineabyLineaDGV.Item(16, lcont).Value
                precioUNI = CDbl(LineabyLineaDGV.Item(3, lcont).Value) - (CDbl(LineabyLineaDGV.Item(3, lcont).Value) * Ltotafi / 100)
                Artcant = precioUNI * CDbl(LineabyLineaDGV.Item(0, lcont).Value)

                Dim lart As String = LineabyLineaDGV.Item(2, lcont).Value

                If ModMain.Fis1 = True Then lart = LineabyLineaDGV.Item(1, lcont).Value.ToString() & "-" & LineabyLineaDGV.Item(2, lcont).Value
                Dim gravad As String = "(G)"
                If lper = "(E)" Then gravad = "(E)"
                If CDbl(LineabyLineaDGV.Item(0, lcont).Value) <= 0 Then
                    ModMain.Dfiscal.LineaDNF(Left(lart, isizes))
                Else
                    If isizes > 77 Then
                        ModMain.Dfiscal.LineaDNF(Right(Space(9) & My_Formati(LineabyLineaDGV.Item(0, lcont).Value, 3, 0), 9) & " " & Left(lart.ToUpper & Space(isizes - 44), (isizes - 44)) & " " & gravad & " " & Right(Space(14) & Format(precioUNI, "#,##0.00"), 14) & " " & Right(Space(14) & Format(Artcant, "#,##0.00"), 14))
                    Else
                        If CDbl(LineabyLineaDGV.Item(0, lcont).Value) = 1 Then
                            ModMain.Dfiscal.LineaDNF(Left(lart & Space(isizes), (isizes - 22)) & " " & gravad & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(precioUNI, "#,##0.00"), 17))
                        Else
                            ModMain.Dfiscal.LineaDNF(My_Formati(LineabyLineaDGV.Item(0, lcont).Value, 3, 0) & " x " & ModMain.Mone.ToString() & Format(precioUNI, "#,##0.00"))
                            ModMain.Dfiscal.LineaDNF(Left(lart & Space(isizes), (isizes - 22)) & " " & gravad & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(Artcant, "#,##0.00"), 17))
                        End If
                    End If

                End If

                If Ltotafi > 0 Then ModMain.Dfiscal.LineaDNF("Descuento en Producto " & CStr(Ltotafi) & "% ")
            Next
            ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            ModMain.Dfiscal.LineaDNF(Left("SUBTTL " & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(SubTotal, "#,##0.00"), 17))
            ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            If prdes > 0 Then
                Dim es_desc As String = Format(prdes, "00.00")
                ModMain.Dfiscal.LineaDNF(Left("DESCUENTO " & es_desc & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(Tot_Desc, "#,##0.00"), 17))
            End If
            If prRec > 0 Then
                Dim rec_desc As String = Format(prRec, "00.00")
                ModMain.Dfiscal.LineaDNF(Left("RECARGO " & rec_desc & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(Tot_Recargo, "#,##0.00"), 17))
            End If
            If be > 0 Then ModMain.Dfiscal.LineaDNF(Left("TOTAL EXENTO " & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(be, "#,##0.00"), 17))
            If b1 > 0 Then
                ModMain.Dfiscal.LineaDNF(Left("BI G (" & Format(ModMain.Iva1, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(b1, "#,##0.00"), 17))
                ModMain.Dfiscal.LineaDNF(Left("IVA G (" & Format(ModMain.Iva1, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(i1, "#,##0.00"), 17))
            End If
            If b2 > 0 Then
                ModMain.Dfiscal.LineaDNF(Left("BI G (" & Format(ModMain.Iva2, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(b2, "#,##0.00"), 17))
                ModMain.Dfiscal.LineaDNF(Left("IVA G (" & Format(ModMain.Iva2, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(i2, "#,##0.00"), 17))
            End If
            If b3 > 0 Then
                ModMain.Dfiscal.LineaDNF(Left("BI G (" & Format(ModMain.Iva3, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(b3, "#,##0.00"), 17))
                ModMain.Dfiscal.LineaDNF(Left("IVA G (" & Format(ModMain.Iva3, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & ModMain.Mone.ToString() & Format(i3, "#,##0.00"), 17))
            End If
            ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            Dim lcompen As String = "800"
            ' The total line starts with the literal "800" before the usual label-and-amount
            ' layout.
            ModMain.Dfiscal.LineaDNF(lcompen & Left("TOTAL " & Space(isizes), (isizes - 19)) & "  " & Right(Space(17) & ModMain.Mone.ToString() & Format(TotalDoc, "#,##0.00"), 17))
            ModMain.Dfiscal.LineaDNF(StrDup(isizes, "-"))
            ' As in the other non-fiscal printers, only the CerrarDNF code decides True or False,
            ' and the port is released before returning.
            lresp = ModMain.Dfiscal.CerrarDNF()

            Dim mr As Boolean = False
            If lresp > 0 Then
                QUO_GetReadStatus()
                mr = False
            Else
                mr = True
            End If
            QUO_CerrarPuerto()
            Return mr
        Catch ex As Exception
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            QUO_CancelTR()
            Return False
        End Try
    End Function

End Class
