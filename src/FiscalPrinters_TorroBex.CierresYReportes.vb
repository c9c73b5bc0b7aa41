' Drives a serial fiscal printer. It issues closing reports (X and Z), fiscal-memory and audit
' reports, status checks, barcodes, extra text lines and cash-drawer opening. The Boolean RIG*
' wrappers usually call RIGiniciaPuerto first, then call a low-level method that builds a frame in
' a byte buffer: STX, SEC, command byte, optional SEP-separated parameter bytes, ETX, then four
' BCC bytes from GettheBcc. That method writes the frame to the shared PuertoFiscalPrinter and
' reads the reply with RecibirComando. The reply is split on Chr(28) and its status field is
' checked by ValidarRespuestas. The low-level methods return pipe strings, "OK|..." or
' "ER|code|text", and the wrappers reduce these to True only when the first pipe field is "OK".
Imports System.IO.Ports
Imports System.Threading

Partial Public Class FiscalPrinters_TorroBex


    ''' <summary>
    ''' Asks for the audit-memory report between two dates and returns True only when the reply's
    ''' first pipe field is "OK"; any exception shows a generic message box and returns False.
    ''' </summary>
    Friend Function RIGReport_AuditoriaPFecha(ByVal zeta1 As String, ByVal zeta2 As String, ByVal cmdoRDEN As String) As Boolean
        RIGiniciaPuerto()
        Try
            zeta1 = Replace(zeta1, "/", "")
            zeta2 = Replace(zeta2, "/", "")
            ' Reorders day-month-year into year-month-day: "25/12/23" becomes "251223" and then
            ' "23"+"12"+"25" = "231225". A four-digit year gives the same result, because
            ' Right(...,2) keeps only its last two digits.
            zeta1 = Right(zeta1, 2) + Mid(zeta1, 3, 2) + Left(zeta1, 2)
            zeta2 = Right(zeta2, 2) + Mid(zeta2, 3, 2) + Left(zeta2, 2)
            Dim srespuesa As String = RepMemoriaAuditoriaxFecha(zeta1, zeta2, cmdoRDEN)
            ' Adds a short 50 ms pause after the report call and before the reply is examined.
            Thread.Sleep(50)
            Dim RArraysplit_ As String() = Split(srespuesa, "|")
            If RArraysplit_(0) = "OK" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox("Ha ocurrido un error", MsgBoxStyle.Information, "Respuesta de Impresora")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints a barcode whose symbology comes from SItipCodBar, which also picks the prefix letter
    ''' and the maximum length. The result is True only when BarraCodePrint returns exactly "OK";
    ''' this reply is compared whole, not split on pipes.
    ''' </summary>
    Public Function RIGCodigoBarra(inuma As String) As Boolean
        Dim numa As String = ""
        ' Type codes 1, 4 and 5 and any unlisted SItipCodBar keep this default "I". An unlisted
        ' code also leaves numa empty.
        Dim sprp As String = "I"
        Dim eshecho As Boolean = False
        If SItipCodBar = 0 Then
            sprp = "C"
            If IsNumeric(inuma) Then
                ' Type 0 needs exactly 12 digits: "12345" is zero-padded to "000000012345". A
                ' longer number is cut to its first 12 characters, and non-numeric input sends an
                ' empty string.
                numa = Left(Format(Val(inuma), "000000000000"), 12)
            Else
                numa = ""
            End If
        ElseIf SItipCodBar = 1 Then
            numa = Left(inuma, 20)
        ElseIf SItipCodBar = 2 Then
            sprp = "I"
            numa = Left(inuma, 20)
        ElseIf SItipCodBar = 3 Then
            sprp = "E"
            numa = Left(inuma, 20)
        ElseIf SItipCodBar = 4 Then
            numa = Left(inuma, 120)
        ElseIf SItipCodBar = 5 Then
            numa = Left(inuma, 120)
        End If
        Dim rta As String = BarraCodePrint(numa, sprp, "I")
        If rta = "OK" Then
            eshecho = True
        End If
        Return eshecho
    End Function

    ''' <summary>
    ''' Sends a Z (daily closing) report and returns True on an "OK" reply. Exceptions are swallowed
    ''' and return False, without a message.
    ''' </summary>
    Friend Function RIGCierreZ() As Boolean
        RIGiniciaPuerto()
        Try
            Dim rta As String = ReporteZ()
            Dim segu As Boolean = False
            Dim RArraysplit_ As String() = Split(rta, "|")
            If RArraysplit_(0) = "OK" Then
                segu = True
            End If
            Return segu
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function RIGCierreX() As Boolean
        RIGiniciaPuerto()
        Try
            Dim rta As String = ReporteX()
            Dim segu As Boolean = False
            Dim RArraysplit_ As String() = Split(rta, "|")
            If RArraysplit_(0) = "OK" Then
                segu = True
            End If
            Return segu
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Queries printer status with parameter "N" and is True only when the reply is OK and
    ''' RIGStatusError accepts the status code. RIGStatusError may itself cancel a document or run a
    ''' Z report as a side effect.
    ''' </summary>
    Friend Function RIGCheckPrinter() As Boolean
        RIGiniciaPuerto()
        Dim escorrecr As Boolean = False
        Try
            Dim rta As String = GetTheStatus("N")
            Dim RArraysplit_ As String() = Split(rta, "|")
            If RArraysplit_(0) = "OK" Then
                ' GetTheStatus returns "OK|" followed by raw reply fields 3, 4, … each ending in
                ' "|". Index 2 here is therefore raw field 4: for fields [a,b,c,s3,s4] the string
                ' is "OK|s3|s4|".
                If RIGStatusError(RArraysplit_(2)) = True Then
                    escorrecr = True
                End If
            End If
            Return escorrecr
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Maps a two-character printer status to True (work may continue) or False. Some codes also
    ''' act on the printer or warn the user. Codes not listed, such as "06", "07" or "09", return
    ''' False silently.
    ''' </summary>
    Friend Function RIGStatusError(ByVal respPF As String) As Boolean
        Select Case respPF
            Case "00"
                'sin error
                Return True
            ' An open cover cancels the current document, yet still counts as success.
            Case "01"
                'tapa abierta
                RIGCancelDoc()
                Return True
            Case "02"
                'n de serie invalido
                CerrarDNFl()
                Return True
            Case "03"
                'n rif invalido
                Return True
            ' The Z report is attempted here, but False is returned whatever its outcome, so the
            ' caller still stops.
            Case "04"
                'mas de un día sin z
                MsgBox("Mas de un día desde el último reporte Z." & vbNewLine & "Es necesario realizar un reporte Z", MsgBoxStyle.Exclamation, "Necesario un Reporte Z")
                RIGCierreZ()
                Return False
            Case "05"
                'buffer lleno
                Return False
            ' Unlike code "04", success here depends on whether the Z report just run succeeded.
            Case "08"
                'z bloqueada
                MsgBox("Equipo Bloqueado a la espera de impresión de cierre Z" & vbNewLine & "Debe Reiniciar la Impresora fiscal" & vbNewLine & "Imprima un reporte Z al Reiniciar", MsgBoxStyle.Critical, "Reiniciar equipo")
                If RIGCierreZ() = True Then
                    Return True
                Else
                    Return False
                End If
            Case "10"
                'bcc ram
                MsgBox("Error critico. Error en BCC RAM" & vbNewLine & "Es necesaria la intervención del servicio técnico.", vbCritical, "SERVICIO TECNICO")
                Return False
            Case "11"
                'bcc rom
                MsgBox("Error critico. Error en BCC ROM" & vbNewLine & "Es necesaria la intervención del servicio técnico.", vbCritical, "SERVICIO TECNICO")
                Return False
            Case "12"
                'formato fecha invalido ram
                MsgBox("Error critico. Error de formato de FECHA en RAM" & vbNewLine & "Es necesaria la intervención del servicio técnico.", vbCritical, "SERVICIO TECNICO")
                Return False
            Case "13"
                'formato de datos invalido al hacer Z
                MsgBox("Error critico. Error de formato de datos al realizar un Z" & vbNewLine & "Es necesaria la intervención del servicio técnico.", vbCritical, "SERVICIO TECNICO")
                Return False
            Case "14"
                'limite de memoria fiscal
                MsgBox("Error critico. Limite de memoria fiscal" & vbNewLine & "Es necesaria la intervención del servicio técnico.", vbCritical, "SERVICIO TECNICO")
                Return False
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Requests the fiscal-memory report by Z-number range. Each number is zero-padded to four
    ''' digits: "12" becomes "0012", and non-numeric text becomes "0000". Numbers above 9999 keep
    ''' all their digits, because Format does not truncate.
    ''' </summary>
    Friend Function RIGReport_NuZeta(ByVal zeta1 As String, ByVal zeta2 As String, ByVal cmdoRDEN As String) As Boolean
        RIGiniciaPuerto()
        Try
            zeta1 = Format(Val(zeta1), "0000")
            zeta2 = Format(Val(zeta2), "0000")
            Dim srespuesa As String = RepMemoriaFiscalxNumero(zeta1, zeta2, cmdoRDEN)
            Dim RArraysplit_ As String() = Split(srespuesa, "|")
            If RArraysplit_(0) = "OK" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox("Ha ocurrido un error", MsgBoxStyle.Information, "Respuesta de Impresora")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same date conversion as the audit report (dd/mm/yy to yymmdd) but asks for the fiscal-memory
    ''' report by date, with no pause before the reply is parsed.
    ''' </summary>
    Friend Function RIGReport_FechaZeta(ByVal zeta1 As String, ByVal zeta2 As String, ByVal cmdoRDEN As String) As Boolean
        RIGiniciaPuerto()
        Try
            zeta1 = Replace(zeta1, "/", "")
            zeta2 = Replace(zeta2, "/", "")
            zeta1 = Right(zeta1, 2) + Mid(zeta1, 3, 2) + Left(zeta1, 2)
            zeta2 = Right(zeta2, 2) + Mid(zeta2, 3, 2) + Left(zeta2, 2)
            Dim srespuesa As String = RepMemoriaFiscalxFecha(zeta1, zeta2, cmdoRDEN)
            Dim RArraysplit_ As String() = Split(srespuesa, "|")
            If RArraysplit_(0) = "OK" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox("Ha ocurrido un error", MsgBoxStyle.Information, "Respuesta de Impresora")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the cash drawer through AbrirGaveta, after ensuring the port is set up. Any exception
    ''' gives False.
    ''' </summary>
    Friend Function RIGGavetaRJ11() As Boolean
        RIGiniciaPuerto()
        Try
            Dim srespuesa As String = AbrirGaveta()
            Dim RArraysplit_ As String() = Split(srespuesa, "|")
            If RArraysplit_(0) = "OK" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints one extra non-fiscal line, capped at 64 characters. It does not call RIGiniciaPuerto,
    ''' so the port must already be open from an earlier call.
    ''' </summary>
    Private Function RIG_LineaEXFiscal(ByVal nlinea As String) As Boolean
        Try
            Dim srespuesta__ As String = ItemExtra(Left(nlinea, 64))
            Dim RArraysplit_ As String() = Split(srespuesta__, "|")
            If RArraysplit_(0) = "OK" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the item code sent to the printer according to CodPartfis. Any unlisted value returns
    ''' an empty string.
    ''' </summary>
    Private Function PrepareCodeClic(ByVal ecode As String, ByVal lacant As String, ByVal elpedid As String, ByVal elitem As Integer) As String
        Dim codPRt As String = ""
        ' Seeds Rnd from the system timer, so codes built in modes 4 and 5 differ between runs.
        Randomize()
        If CodPartfis = 1 Then
            codPRt = ecode
        ElseIf CodPartfis = 2 Then
            ' Mode 2 appends the quantity with its separators removed: code "A1" with quantity
            ' "1.500,00" gives "A1150000".
            codPRt = ecode & Replace(Replace(lacant, ",", ""), ".", "")
        ElseIf CodPartfis = 3 Then
            codPRt = ecode & elpedid & elitem
        ElseIf CodPartfis = 4 Then
            ' Rnd() is in [0,1), so this is a value below 10000 formatted to five digits, for
            ' example 0.0423 giving "00423".
            Dim srnd As String = Format(Val(10000 * Rnd()), "00000")
            codPRt = ecode & elpedid & elitem & srnd
        ElseIf CodPartfis = 5 Then
            ' Mode 5 leaves out the order number and appends a six-digit random suffix instead.
            Dim sohther As String = Format(Val(100000 * Rnd()), "000000")
            codPRt = ecode & elitem & sohther
        End If
        Return codPRt
    End Function

    ''' <summary>
    ''' Returns "ER" when no port object exists or closing throws. Otherwise it returns "OK",
    ''' closing the port only if it is open, so repeated calls are harmless.
    ''' </summary>
    Private Function ClosePort() As String
        If PuertoFiscalPrinter Is Nothing Then
            Return "ER"
        End If
        Try
            If PuertoFiscalPrinter.IsOpen Then
                PuertoFiscalPrinter.Close()
            End If
            Return "OK"
        Catch ex As Exception
            Return "ER"
        End Try
    End Function

    Private Function OpenPortWifi(ByVal NIP As String, ByVal Nremoteport As String) As String
        Dim srespuesta As String = "ER"
        Return srespuesta
    End Function

    ''' <summary>
    ''' Reuses an already open port. In every other case, including a missing or closed port object,
    ''' it opens a new one at 9600 baud, 8 data bits, no parity, one stop bit, and replaces
    ''' PuertoFiscalPrinter.
    ''' </summary>
    Private Function OpenPort(ByVal Nport As String) As String
        Dim srespuesta As String = "ER"
        Try
            If PuertoFiscalPrinter Is Nothing Then

            ElseIf PuertoFiscalPrinter.IsOpen Then
                Return "OK"
            End If
            PuertoFiscalPrinter = My.Computer.Ports.OpenSerialPort(Nport, 9600, Parity.None, 8, StopBits.One)
            If PuertoFiscalPrinter.IsOpen Then
                srespuesta = "OK"
            End If
        Catch ex As Exception
            srespuesta = "ER"
        Finally
            ' Covers the case where opening threw before PuertoFiscalPrinter was ever assigned.
            If PuertoFiscalPrinter Is Nothing Then
                srespuesta = "ER"
            End If
        End Try
        Return srespuesta

    End Function

    ''' <summary>
    ''' Sends a parameterless command whose byte comes from the string "128". On success it returns
    ''' "OK|field3|field4" from the raw reply; otherwise it returns the code and text from
    ''' ValidarRespuestas.
    ''' </summary>
    Private Function ObtenerSerialyRif() As String
        Try
            Dim srespuesta As String = "128"
            ' buffer(8) has nine slots, but only indices 0–7 are filled. Writing Length-1 bytes
            ' therefore sends the eight framed bytes and drops the unused last slot. GettheBcc
            ' still sees the whole array, including the trailing zero.
            Dim buffer(8) As Byte
            buffer(0) = STX
            buffer(1) = SEC
            ' Assigning the String to a Byte converts "128" to the numeric byte 128. A string
            ' above 255 would overflow, throw, and end in the catch's "ER" result.
            buffer(2) = srespuesta
            buffer(3) = ETX
            Dim bcc() As Byte = GettheBcc(buffer)
            buffer(4) = bcc(0)
            buffer(5) = bcc(1)
            buffer(6) = bcc(2)
            buffer(7) = bcc(3)
            PuertoFiscalPrinter.Write(buffer, 0, buffer.Length - 1)
            Dim respcom As String = RecibirComando()
            ' If the reply has fewer than four Chr(28) fields, RArraysplit(3) throws and the
            ' method returns the catch's "ER|...|" string.
            Dim RArraysplit() As String = Split(respcom, Chr(28))
            Dim RArraysplit2() As String = Split(ValidarRespuestas(RArraysplit(3)), "|")
            Dim ssalida As String = ""
            If RArraysplit2(0) = "OK" Then
                ssalida = "OK|" & RArraysplit(3) & "|" & RArraysplit(4)
            Else
                ssalida = "ER|" & RArraysplit2(1) & "|" & RArraysplit2(2)
            End If
            Return ssalida
        Catch ex As Exception
            Return "ER|" & "Error del lado de desarrollo" & "|"
        End Try
    End Function

    ''' <summary>
    ''' Sends status command 56 with one character parameter (its Asc code). On success it returns
    ''' every reply field from index 3 onward, each followed by "|".
    ''' </summary>
    Private Function GetTheStatus(ByVal nNcarac As String) As String
        Try
            Dim srespuesta As String = Convert.ToDecimal(56)
            ' Here all ten slots (0–9) are filled, so the whole buffer is written, unlike the
            ' Length-1 writes of the nine- and thirteen-slot buffers.
            Dim buffer(9) As Byte
            buffer(0) = STX
            buffer(1) = SEC
            buffer(2) = srespuesta
            buffer(3) = SEP
            buffer(4) = Asc(nNcarac)
            buffer(5) = ETX
            Dim bcc() As Byte = GettheBcc(buffer)
            buffer(6) = bcc(0)
            buffer(7) = bcc(1)
            buffer(8) = bcc(2)
            buffer(9) = bcc(3)
            PuertoFiscalPrinter.Write(buffer, 0, buffer.Length)
            Dim respcom As String = RecibirComando()
            Dim RArraysplit() As String = Split(respcom, Chr(28))
            Dim RArraysplit2() As String = Split(ValidarRespuestas(RArraysplit(3)), "|")
            Dim ssalida As String = ""
            If RArraysplit2(0) = "OK" Then
                Dim Inde As Integer
                Dim auxnc As String = ""
                For Inde = 3 To UBound(RArraysplit)
                    auxnc = auxnc & RArraysplit(Inde) & "|"
                Next
                ssalida = "OK|" & auxnc
            Else
                ssalida = "ER|" & RArraysplit2(1) & "|" & RArraysplit2(2)
            End If
            Return ssalida
        Catch ex As Exception
            Return "ER|" & "Error del lado de desarrollo" & "|"
        End Try
    End Function

    ''' <summary>
    ''' Paper-advance command 80. It is framed, sent and validated like ObtenerSerialyRif, but
    ''' success returns "OK||" with no data.
    ''' </summary>
    Private Function AvancedePapel() As String
        Try
            Dim srespuesta As String = Convert.ToDecimal(80)
            Dim buffer(8) As Byte
            buffer(0) = STX
            buffer(1) = SEC
            buffer(2) = srespuesta
            buffer(3) = ETX
            Dim bcc() As Byte = GettheBcc(buffer)
            buffer(4) = bcc(0)
            buffer(5) = bcc(1)
            buffer(6) = bcc(2)
            buffer(7) = bcc(3)
            PuertoFiscalPrinter.Write(buffer, 0, buffer.Length - 1)
            Dim respcom As String = RecibirComando()
            Dim RArraysplit() As String = Split(respcom, Chr(28))
            Dim RArraysplit2() As String = Split(ValidarRespuestas(RArraysplit(3)), "|")
            Dim ssalida As String = ""
            If RArraysplit2(0) = "OK" Then
                ssalida = "OK||"
            Else
                ssalida = "ER|" & RArraysplit2(1) & "|" & RArraysplit2(2)
            End If
            Return ssalida
        Catch ex As Exception
            Return "ER|" & "Error del lado de desarrollo" & "|"
        End Try
    End Function

    ''' <summary>
    ''' Paper-cut command 75, handled the same way as AvancedePapel.
    ''' </summary>
    Private Function CortarPapel() As String
        Try
            Dim srespuesta As String = Convert.ToDecimal(75)
            Dim buffer(8) As Byte
            buffer(0) = STX
            buffer(1) = SEC
            buffer(2) = srespuesta
            buffer(3) = ETX
            Dim bcc() As Byte = GettheBcc(buffer)
            buffer(4) = bcc(0)
            buffer(5) = bcc(1)
            buffer(6) = bcc(2)
            buffer(7) = bcc(3)
            PuertoFiscalPrinter.Write(buffer, 0, buffer.Length - 1)
            Dim respcom As String = RecibirComando()
            Dim RArraysplit() As String = Split(respcom, Chr(28))
            Dim RArraysplit2() As String = Split(ValidarRespuestas(RArraysplit(3)), "|")
            Dim ssalida As String = ""
            If RArraysplit2(0) = "OK" Then
                ssalida = "OK||"
            Else
                ssalida = "ER|" & RArraysplit2(1) & "|" & RArraysplit2(2)
            End If
            Return ssalida
        Catch ex As Exception
            Return "ER|" & "Error del lado de desarrollo" & "|"
        End Try
    End Function

    ''' <summary>
    ''' X report: command 57 with two parameter bytes, 88 and 80. The thirteen-slot buffer has its
    ''' BCC at indices 8–11, so Length-1 writes exactly those twelve bytes.
    ''' </summary>
    Private Function ReporteX() As String
        Try
            Dim srespuesta As String = Convert.ToDecimal(57)
            Dim buffer(12) As Byte
            buffer(0) = STX
            buffer(1) = SEC
            buffer(2) = srespuesta
            buffer(3) = SEP
            buffer(4) = "88"
            buffer(5) = SEP
            buffer(6) = "080"
            buffer(7) = ETX
            Dim bcc() As Byte = GettheBcc(buffer)
            buffer(8) = bcc(0)
            buffer(9) = bcc(1)
            buffer(10) = bcc(2)
            buffer(11) = bcc(3)
            PuertoFiscalPrinter.Write(buffer, 0, buffer.Length - 1)
            Dim respcom As String = RecibirComando()
            Dim RArraysplit() As String = Split(respcom, Chr(28))
            Dim RArraysplit2() As String = Split(ValidarRespuestas(RArraysplit(3)), "|")
            Dim ssalida As String = ""
            If RArraysplit2(0) = "OK" Then
                ssalida = "OK||"
            Else
                ssalida = "ER|" & RArraysplit2(1) & "|" & RArraysplit2(2)
            End If
            Return ssalida
        Catch ex As Exception
            Return "ER|" & "Error del lado de desarrollo" & "|"
        End Try
    End Function

    ''' <summary>
    ''' Z report: the same command 57 and frame as ReporteX. The only difference is the first
    ''' parameter byte, 90 instead of 88.
    ''' </summary>
    Private Function ReporteZ() As String
        Try
            Dim srespuesta As String = Convert.ToDecimal(57)
            Dim buffer(12) As Byte
            buffer(0) = STX
            buffer(1) = SEC
            buffer(2) = srespuesta
            buffer(3) = SEP
            buffer(4) = "090"
            buffer(5) = SEP
            buffer(6) = "080"
            buffer(7) = ETX
            Dim bcc() As Byte = GettheBcc(buffer)
            buffer(8) = bcc(0)
            buffer(9) = bcc(1)
            buffer(10) = bcc(2)
            buffer(11) = bcc(3)
            PuertoFiscalPrinter.Write(buffer, 0, buffer.Length - 1)
            Dim respcom As String = RecibirComando()
            Dim RArraysplit() As String = Split(respcom, Chr(28))
            Dim RArraysplit2() As String = Split(ValidarRespuestas(RArraysplit(3)), "|")
            Dim ssalida As String = ""
            If RArraysplit2(0) = "OK" Then
                ssalida = "OK||"
            Else
                ssalida = "ER|" & RArraysplit2(1) & "|" & RArraysplit2(2)
            End If
            Return ssalida
        Catch ex As Exception
            Return "ER|" & "Error del lado de desarrollo" & "|"
        End Try
    End Function

    ''' <summary>
    ''' Cash-drawer command 123, with the same frame and result format as AvancedePapel.
    ''' </summary>
    Public Function AbrirGaveta() As String
        Try
            Dim srespuesta As String = Convert.ToDecimal(123)
            Dim buffer(8) As Byte
            buffer(0) = STX
            buffer(1) = SEC
            buffer(2) = srespuesta
            buffer(3) = ETX
            Dim bcc() As Byte = GettheBcc(buffer)
            buffer(4) = bcc(0)
            buffer(5) = bcc(1)
            buffer(6) = bcc(2)
            buffer(7) = bcc(3)
            PuertoFiscalPrinter.Write(buffer, 0, buffer.Length - 1)
            Dim respcom As String = RecibirComando()
            Dim RArraysplit() As String = Split(respcom, Chr(28))
            ' The reply status is taken from field 2 here, whereas the other commands in this
            ' class validate field 3.
            Dim RArraysplit2() As String = Split(ValidarRespuestas(RArraysplit(2)), "|")
            Dim ssalida As String = ""
            If RArraysplit2(0) = "OK" Then
                ssalida = "OK||"
            Else
                ssalida = "ER|" & RArraysplit2(1) & "|" & RArraysplit2(2)
            End If
            Return ssalida
        Catch ex As Exception
            Return "ER|" & "Error del lado de desarrollo" & "|"
        End Try
    End Function


End Class
