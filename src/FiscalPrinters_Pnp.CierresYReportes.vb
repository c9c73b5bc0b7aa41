' Drives a serial fiscal printer to close documents, print X and Z reports, print fiscal-memory
' and audit reports by number or date, print barcodes and extra lines, open the cash drawer and
' check printer status. The Boolean wrappers call lower-level routines that return a
' pipe-delimited string whose first field is "OK" or "ER", and map "OK" to True. The frame
' builders assemble STX, SEC, a command byte, optional SEP-separated parameters and ETX, then
' append four check bytes from GettheBcc. Each builder writes the frame to PuertoFiscalPrinter,
' reads the reply with RecibirComando and checks its fourth field with ValidarRespuestas. Report,
' drawer and status wrappers call PNPiniciaPuerto first; the document-closing wrappers do not.
Partial Public Class FiscalPrinters_Pnp
    ''' <summary>
    ''' The constants are strings of decimal codes that become bytes through implicit conversion
    ''' when stored in a frame, so "002" becomes 2. SEP's value 28 is also the ChrW(28) used to
    ''' split replies into fields.
    ''' </summary>
    Private Const STX As String = "002", ETX As String = "003", SEC As String = "032", SEP As String = "028"

    Private Function PNP_CierreParcialIGTF(ncual As Double) As Boolean
        Try
            Dim strngStatus = CerrarDocFiscalParcialmenteConIGTF(ncual)
            ' Split always returns at least one element, so index 0 exists even for an empty
            ' status string.
            Dim arrayRespuesta() = Split(strngStatus, "|")
            If arrayRespuesta(0) = "OK" Then Return True Else Return False
        Catch ex As Exception
            ' Of the closing wrappers, only this partial IGTF close shows a message box on an
            ' exception; PNP_CierreTotal and PNP_CierreTotalIGTF just return False.
            MsgBox("Ha ocurrido un error", vbInformation, "Respuesta de Impresora")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike the report wrappers, this does not call PNPiniciaPuerto, so the port must already be
    ''' prepared by the caller's earlier steps.
    ''' </summary>
    Friend Function PNP_CierreTotal() As Boolean
        Try
            Dim strngStatus = CerrarDocFiscal()
            Dim arrayRespuesta() = Split(strngStatus, "|")
            If arrayRespuesta(0) = "OK" Then Return True Else Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function PNP_CierreTotalIGTF(ncual As Double) As Boolean
        Try
            Dim strngStatus = CerrarDocFiscalConIGTF(ncual)
            Dim arrayRespuesta() = Split(strngStatus, "|")
            If arrayRespuesta(0) = "OK" Then Return True Else Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function PNPReport_AuditoriaPNumero(zeta1 As String, zeta2 As String, cmdoRDEN As String) As Boolean
        ' PNPiniciaPuerto runs outside the Try, so an exception it raises reaches the caller
        ' instead of the message box below.
        PNPiniciaPuerto()
        Try
            ' Numbers are zero-padded to four digits: "12" becomes "0012", non-numeric text gives
            ' Val 0 and "0000", and 12345 stays "12345" because Format does not truncate.
            zeta1 = Format(Val(zeta1), "0000")
            zeta2 = Format(Val(zeta2), "0000")
            Dim strngStatus = RepMemoriaAuditoriaxNumero(zeta1, zeta2, cmdoRDEN)
            'PF LO HACE SOLO POR Z O POR NUMERO
            System.Threading.Thread.Sleep(50)
            ' The 50 ms pause follows the completed call, so this only delays the return to the
            ' caller.
            Dim arrayRespuesta() = Split(strngStatus, "|")
            If arrayRespuesta(0) = "OK" Then Return True Else Return False
        Catch ex As Exception
            MsgBox("Ha ocurrido un error", vbInformation, "Respuesta de Impresora")
            Return False
        End Try
    End Function

    Friend Function PNPReport_AuditoriaPFecha(zeta1 As String, zeta2 As String, cmdoRDEN As String) As Boolean
        PNPiniciaPuerto()
        Try
            zeta1 = Replace(zeta1, "/", "")
            zeta2 = Replace(zeta2, "/", "")

            ' The date's day and year swap around the middle pair: "15/03/24" and "15/03/2024"
            ' both become "240315", because Right takes the last two characters and Left the first
            ' two.
            zeta1 = Right(zeta1, 2) & Mid(zeta1, 3, 2) & Left(zeta1, 2)
            zeta2 = Right(zeta2, 2) & Mid(zeta2, 3, 2) & Left(zeta2, 2)
            Dim strngStatus = RepMemoriaAuditoriaxFecha(zeta1, zeta2, cmdoRDEN)
            'PF LO HACE SOLO POR Z O POR NUMERO
            System.Threading.Thread.Sleep(50)
            Dim arrayRespuesta() = Split(strngStatus, "|")
            If arrayRespuesta(0) = "OK" Then Return True Else Return False
        Catch ex As Exception
            MsgBox("Ha ocurrido un error", vbInformation, "Respuesta de Impresora")
            Return False
        End Try
    End Function

    Function PNPCodigoBarra(inuma As String) As Boolean
        ' epar stays "I" for modes 1, 4 and 5 and for any unlisted mode; only mode 0 uses "C" and
        ' mode 3 uses "E".
        Dim varCodigo As String = "", epar As String = "I", lokSia = False

        If SItipCodBar = 0 Then
            epar = "C"
            If IsNumeric(inuma) Then
                ' Numeric input is padded to twelve digits, so "123" becomes "000000000123"; a
                ' fourteen-digit number keeps only its first twelve digits.
                varCodigo = Left(Format(Val(inuma), "000000000000"), 12)
            Else
                varCodigo = ""
            End If
        ElseIf SItipCodBar = 1 Then
            varCodigo = Left(inuma, 20)
        ElseIf SItipCodBar = 2 Then
            epar = "I"
            varCodigo = Left(inuma, 20)
        ElseIf SItipCodBar = 3 Then
            epar = "E"
            varCodigo = Left(inuma, 20)
        ElseIf SItipCodBar = 4 Then
            varCodigo = Left(inuma, 120)
        ElseIf SItipCodBar = 5 Then
            varCodigo = Left(inuma, 120)
        End If

        ' Whatever varCodigo holds is sent, including "" for non-numeric input in mode 0 or for an
        ' unlisted mode. There is no Try here, so exceptions reach the caller.
        Dim diMensajeFactura = BarraCodePrint(varCodigo, epar, "I")
        If diMensajeFactura = "OK" Then lokSia = True
        Return lokSia
    End Function

    Friend Function PNPCierreZ() As Boolean
        PNPiniciaPuerto()
        Try
            Dim strngStatus = ReporteZ()
            Dim logRespuesta As Boolean = False, arrayRespuesta() = Split(strngStatus, "|")
            If arrayRespuesta(0) = "OK" Then logRespuesta = True
            Return logRespuesta
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function PNPCierreX() As Boolean
        PNPiniciaPuerto()
        Try
            Dim strngStatus = ReporteX()
            Dim logRespuesta As Boolean = False, arrayRespuesta() = Split(strngStatus, "|")
            If arrayRespuesta(0) = "OK" Then logRespuesta = True
            Return logRespuesta
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function PNPCheckPrinter() As Boolean
        PNPiniciaPuerto()
        Dim logsalida As Boolean = False
        Try
            ' The single character "N" is sent as its ASCII code in the status frame's parameter
            ' slot.
            Dim strngStatus = GetTheStatus("N")
            Dim arrayRespuesta() = Split(strngStatus, "|")
            If arrayRespuesta(0) = "OK" Then
                ' arrayRespuesta(2) is the reply's fifth field (index 4), because GetTheStatus
                ' returns "OK|" followed by reply fields 3 onward.
                If PNPStatusError(arrayRespuesta(2)) = True Then
                    logsalida = True
                End If
            End If

            Return logsalida
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function PNPStatusError(respPF As String) As Boolean
        ' Codes 00 to 03 count as usable after any corrective call; 04 and 08 try a Z report; 05
        ' and 10 to 14 refuse.
        Select Case respPF
            Case "00"
                Return True
            Case "01"
                PNPCancelDoc()
                Return True
            Case "02"
                CerrarDNFl()
                Return True
            Case "03"
                Return True
            Case "04"
                MsgBox("Mas de un día desde el último reporte Z." & vbNewLine & "Es necesario realizar un reporte Z", MsgBoxStyle.Exclamation, "Necesario un Reporte Z")
                ' False is returned even if the Z report succeeds, so the caller must check the
                ' printer again before continuing.
                PNPCierreZ()
                Return False
            Case "05"
                Return False
            Case "08"
                MsgBox("Equipo Bloqueado a la espera de impresión de cierre Z" & vbNewLine & "Debe Reiniciar la Impresora fiscal" & vbNewLine & "Imprima un reporte Z al Reiniciar", MsgBoxStyle.Critical, "Reiniciar equipo")
                ' Here the outcome of the Z report decides the result, unlike code 04.
                If PNPCierreZ() = True Then
                    Return True
                Else
                    Return False
                End If
            Case "10"
                MsgBox("Error critico. Error en BCC RAM" & vbNewLine & "Es necesaria la intervención del servicio técnico.", MsgBoxStyle.Critical, "SERVICIO TECNICO")
                Return False
            Case "11"
                MsgBox("Error critico. Error en BCC ROM" & vbNewLine & "Es necesaria la intervención del servicio técnico.", MsgBoxStyle.Critical, "SERVICIO TECNICO")
                Return False
            Case "12"
                MsgBox("Error critico. Error de formato de FECHA en RAM" & vbNewLine & "Es necesaria la intervención del servicio técnico.", MsgBoxStyle.Critical, "SERVICIO TECNICO")
                Return False
            Case "13"
                MsgBox("Error critico. Error de formato de datos al realizar un Z" & vbNewLine & "Es necesaria la intervención del servicio técnico.", MsgBoxStyle.Critical, "SERVICIO TECNICO")
                Return False
            Case "14"
                MsgBox("Error critico. Limite de memoria fiscal" & vbNewLine & "Es necesaria la intervención del servicio técnico.", MsgBoxStyle.Critical, "SERVICIO TECNICO")
                ' Any code not listed falls out of the Select and returns the Boolean default,
                ' False.
                Return False
        End Select
    End Function

    Friend Function PNPReport_NuZeta(zeta1 As String, zeta2 As String, cmdoRDEN As String) As Boolean
        PNPiniciaPuerto()
        Try
            zeta1 = Format(Val(zeta1), "0000")
            zeta2 = Format(Val(zeta2), "0000")
            Dim strngStatus = RepMemoriaFiscalxNumero(zeta1, zeta2, cmdoRDEN)
            'PF LO HACE SOLO POR Z O POR NUMERO
            Dim arrayRespuesta() = Split(strngStatus, "|")
            If arrayRespuesta(0) = "OK" Then Return True Else Return False
        Catch ex As Exception
            MsgBox("Ha ocurrido un error", vbInformation, "Respuesta de Impresora")
            Return False
        End Try
    End Function

    Friend Function PNPReport_FechaZeta(zeta1 As String, zeta2 As String, cmdoRDEN As String) As Boolean
        PNPiniciaPuerto()
        Try
            zeta1 = Replace(zeta1, "/", "")
            zeta2 = Replace(zeta2, "/", "")
            zeta1 = Right(zeta1, 2) & Mid(zeta1, 3, 2) & Left(zeta1, 2)
            zeta2 = Right(zeta2, 2) & Mid(zeta2, 3, 2) & Left(zeta2, 2)
            ' The dates are reordered exactly as in PNPReport_AuditoriaPFecha before being sent.
            Dim strngStatus = RepMemoriaFiscalxFecha(zeta1, zeta2, cmdoRDEN) 'PF LO HACE SOLO POR Z
            Dim harfArreglo() = Split(strngStatus, "|")

            If harfArreglo(0) = "OK" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox("Ha ocurrido un error", vbInformation, "Respuesta de Impresora")
            Return False
        End Try
    End Function

    Friend Function PNPGavetaRJ11() As Boolean
        PNPiniciaPuerto()
        Try
            Dim strngStatus = AbrirGaveta()
            Dim harfArreglo() = Split(strngStatus, "|")
            If harfArreglo(0) = "OK" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function PNP_LineaEXFiscal(nlinea As String) As Boolean
        Try
            ' Lines are cut to 64 characters, so a 70-character line loses its last six.
            Dim strngStatus = ItemExtra(Left(nlinea, 64))
            Dim arrayRespuesta() = Split(strngStatus, "|")
            If arrayRespuesta(0) = "OK" Then Return True Else Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function PrepareCodeClic(ecode As String, lacant As String, elpedid As String, elitem As Integer) As String
        Dim Codeitem As String = ""
        ' Randomize seeds Rnd from the system timer on each call, for modes 4 and 5.
        Randomize()
        If CodPartfis = 1 Then
            Codeitem = ecode
        ElseIf CodPartfis = 2 Then
            ' Separators are stripped from the quantity, so code "A1" with "1,50" gives "A1150".
            Codeitem = ecode & Replace(Replace(lacant, ",", ""), ".", "")
        ElseIf CodPartfis = 3 Then
            ' elitem is converted to text by &, so item 7 of order "P9" after "A1" gives "A1P97".
            Codeitem = ecode & elpedid & elitem
        ElseIf CodPartfis = 4 Then
            ' Rnd is in [0, 1), so 0.0421 * 10000 = 421 formats as "00421"; rounding of values
            ' just under 10000 still fits five digits.
            Dim Randomtres = Format(Val(Rnd() * 10000), "00000")
            Codeitem = ecode & elpedid & elitem & Randomtres
        ElseIf CodPartfis = 5 Then
            Dim Randomtres = Format(Val(Rnd() * 100000), "000000")
            Codeitem = ecode & elitem & Randomtres
        End If
        ' An unlisted CodPartfis value returns an empty string.
        Return Codeitem
    End Function

    Private Function ClosePort() As String
        ' "ER" only when no port object exists. An already closed port returns "OK" because Close
        ' is skipped.
        If PuertoFiscalPrinter Is Nothing Then Return "ER"
        Try
            If PuertoFiscalPrinter.IsOpen Then PuertoFiscalPrinter.Close()
            Return "OK"
        Catch ex As Exception
            Return "ER"
        End Try
    End Function

    Private Function ObtenerSerialyRif() As String
        Try
            Dim nnfh = "128"
            ' The nine-element array leaves one spare slot after the eight-byte frame. Writing
            ' Length - 1 bytes sends indices 0 to 7.
            Dim ByteStx(8) As Byte
            ByteStx(0) = STX
            ByteStx(1) = SEC
            ByteStx(2) = nnfh
            ByteStx(3) = ETX
            Dim elybcc() = GettheBcc(ByteStx)
            ByteStx(4) = elybcc(0)
            ByteStx(5) = elybcc(1)
            ByteStx(6) = elybcc(2)
            ByteStx(7) = elybcc(3)
            PuertoFiscalPrinter.Write(ByteStx, 0, ByteStx.Length - 1)

            Dim pData = RecibirComando()
            ' Reply fields are split on ChrW(28); field 3 carries the status that
            ' ValidarRespuestas judges.
            Dim KG82 = ValidarRespuestas(Split(pData, ChrW(28))(3))
            Dim ELArraykg82() = Split(KG82, "|")

            If ELArraykg82(0) = "OK" Then
                ' On success the result is "OK|field3|field4" of the raw reply, re-split here
                ' rather than taken from the validated string.
                Return "OK" + "|" + Split(pData, ChrW(28))(3) + "|" + Split(pData, ChrW(28))(4)
            Else
                Return "ER" + "|" + ELArraykg82(1) + "|" + ELArraykg82(2)
            End If
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

    Private Function GetTheStatus(ByVal nNcarac As String) As String
        Try
            ' Convert.ToDecimal(56) becomes the string "56" here and the byte 56 when stored in
            ' the frame.
            Dim nfh As String = Convert.ToDecimal(56)
            Dim ByteStx(9) As Byte
            ByteStx(0) = STX
            ByteStx(1) = SEC
            ByteStx(2) = nfh
            ByteStx(3) = SEP
            ByteStx(4) = Asc(nNcarac)
            ByteStx(5) = ETX
            ' GettheBcc is called after ETX is placed and while the four check slots are still
            ' zero.
            Dim elybcc() = GettheBcc(ByteStx)
            ByteStx(6) = elybcc(0)
            ByteStx(7) = elybcc(1)
            ByteStx(8) = elybcc(2)
            ByteStx(9) = elybcc(3)
            ' This array is exactly ten elements, all filled, so the full length is written.
            PuertoFiscalPrinter.Write(ByteStx, 0, ByteStx.Length)

            Dim pData = RecibirComando()
            Dim KG82 = ValidarRespuestas(Split(pData, ChrW(28))(3))
            Dim ELArraykg82() = Split(KG82, "|")

            'Aqui el tema esta que separo los datos extras que si estan bien, los veo una segunda vez
            If ELArraykg82(0) = "OK" Then
                Dim cmpdStatus As String = "", o As Integer
                ' Every reply field from index 3 onward is joined with a trailing "|", giving
                ' "OK|f3|f4|...|" to the caller.
                For o = 3 To UBound(Split(pData, ChrW(28)))
                    cmpdStatus &= Split(pData, ChrW(28))(o) + "|"
                Next
                Return "OK" + "|" + cmpdStatus
            Else
                Return "ER" + "|" + ELArraykg82(1) + "|" + ELArraykg82(2)
            End If

        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

    Private Function AvancedePapel() As String
        Try
            ' Same frame layout as ObtenerSerialyRif, with command 80 and no parameters.
            Dim nfh As String = Convert.ToDecimal(80)
            Dim ByteStx(8) As Byte
            ByteStx(0) = STX
            ByteStx(1) = SEC
            ByteStx(2) = nfh
            ByteStx(3) = ETX
            Dim elybcc() = GettheBcc(ByteStx)
            ByteStx(4) = elybcc(0)
            ByteStx(5) = elybcc(1)
            ByteStx(6) = elybcc(2)
            ByteStx(7) = elybcc(3)
            PuertoFiscalPrinter.Write(ByteStx, 0, ByteStx.Length - 1)
            'Me lo responde
            Dim pData = RecibirComando()
            Dim KG82 = ValidarRespuestas(Split(pData, ChrW(28))(3))
            Dim ELArraykg82() = Split(KG82, "|")
            If ELArraykg82(0) = "OK" Then
                Return "OK||"
            Else
                Return "ER" + "|" + ELArraykg82(1) + "|" + ELArraykg82(2)
            End If
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

    Private Function CortarPapel() As String
        Try
            ' Same layout as AvancedePapel, with command 75.
            Dim nfh As String = Convert.ToDecimal(75)
            Dim ByteStx(8) As Byte
            ByteStx(0) = STX
            ByteStx(1) = SEC
            ByteStx(2) = nfh
            ByteStx(3) = ETX
            Dim elybcc() = GettheBcc(ByteStx)
            ByteStx(4) = elybcc(0)
            ByteStx(5) = elybcc(1)
            ByteStx(6) = elybcc(2)
            ByteStx(7) = elybcc(3)
            PuertoFiscalPrinter.Write(ByteStx, 0, ByteStx.Length - 1)
            'Me lo responde
            Dim pData = RecibirComando()
            Dim KG82 = ValidarRespuestas(Split(pData, ChrW(28))(3))
            Dim ELArraykg82() = Split(KG82, "|")
            If ELArraykg82(0) = "OK" Then
                Return "OK||"
            Else
                Return "ER" + "|" + ELArraykg82(1) + "|" + ELArraykg82(2)
            End If
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

    Private Function ReporteX() As String
        Try
            Dim nfh As String = Convert.ToDecimal(57)
            ' The thirteen-element array holds a twelve-byte frame in indices 0 to 11, which is
            ' what Length - 1 writes.
            Dim ByteStx(12) As Byte
            ByteStx(0) = STX
            ByteStx(1) = SEC
            ByteStx(2) = nfh
            ByteStx(3) = SEP
            ' Two SEP-separated parameters, 88 and 80, sit between the command and ETX.
            ByteStx(4) = CByte("88")
            ByteStx(5) = SEP
            ByteStx(6) = CByte("080")
            ByteStx(7) = ETX
            Dim elybcc() = GettheBcc(ByteStx)
            ByteStx(8) = elybcc(0)
            ByteStx(9) = elybcc(1)
            ByteStx(10) = elybcc(2)
            ByteStx(11) = elybcc(3)
            PuertoFiscalPrinter.Write(ByteStx, 0, ByteStx.Length - 1)
            'Me lo responde
            System.Threading.Thread.Sleep(10)
            ' The reply is read after a 10 ms pause and validated like the other builders'
            ' replies.
            Dim pData = RecibirComando()
            Dim KG82 = ValidarRespuestas(Split(pData, ChrW(28))(3))
            Dim ELArraykg82() = Split(KG82, "|")
            If ELArraykg82(0) = "OK" Then
                Return "OK||"
            Else
                Return "ER" + "|" + ELArraykg82(1) + "|" + ELArraykg82(2)
            End If
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

End Class
