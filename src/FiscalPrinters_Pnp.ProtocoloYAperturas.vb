Partial Public Class FiscalPrinters_Pnp


    ''' <summary>
    ''' Sends command 57 with two one-byte fields and reduces the reply to "OK||" or
    ''' "ER|description|description". The frame layout is STX, SEC, command, SEP, field, SEP, field,
    ''' ETX, then four checksum bytes.
    ''' </summary>
    Private Function ReporteZ() As String
        Try
            ' Converting 57 to a decimal and then to a string gives "57", which CByte parses back
            ' to the byte 57. Every builder in this file turns its command number into a byte this
            ' way.
            Dim comando As String = CStr(Convert.ToDecimal(57))
            Dim trama(12) As Byte
            trama(0) = CByte(STX)
            trama(1) = CByte(SEC)
            trama(2) = CByte(comando)
            trama(3) = CByte(SEP)
            ' CByte parses the string as a number, so "090" becomes the byte 90 and "080" becomes
            ' the byte 80.
            trama(4) = CByte("090")
            trama(5) = CByte(SEP)
            trama(6) = CByte("080")
            trama(7) = CByte(ETX)
            ' ETX must already be in place before the checksum is taken, because GettheBcc sums
            ' every byte of the array. The four checksum slots are still zero at this point, so
            ' they add nothing to the sum.
            Dim bcc As Byte() = GettheBcc(trama)
            trama(8) = bcc(0)
            trama(9) = bcc(1)
            trama(10) = bcc(2)
            trama(11) = bcc(3)
            ' The count passed is trama.Length - 1, so Write sends the first twelve of the
            ' thirteen array elements, from STX through the last checksum byte.
            ModMain.PuertoFiscalPrinter.Write(trama, 0, trama.Length - 1)
            Threading.Thread.Sleep(10)
            Dim respuesta As String = RecibirComando()
            ' Chr(28) separates the fields of the reply. No separator is appended here, so a reply
            ' with fewer than four fields makes campos(3) throw, and the Catch turns that into the
            ' generic error string.
            Dim campos As String() = Split(respuesta, Chr(28))
            Dim estado As String() = Split(ValidarRespuestas(campos(3)), "|")
            Dim resultado As String
            If estado(0) = "OK" Then
                resultado = "OK||"
            Else
                ' When the reply is an error, ValidarRespuestas has already put the description in
                ' both positions 1 and 2.
                resultado = "ER|" & estado(1) & "|" & estado(2)
            End If
            Return resultado
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

    ''' <summary>
    ''' Sends command 123 with no fields. Unlike the other commands, it reads the status from reply
    ''' field 2 instead of field 3.
    ''' </summary>
    Public Function AbrirGaveta() As String
        Try
            Dim comando As String = CStr(Convert.ToDecimal(123))
            ' trama(8) declares nine elements. The frame fills 0 through 7, and Write with Length
            ' - 1 sends exactly those eight bytes.
            Dim trama(8) As Byte
            trama(0) = CByte(STX)
            trama(1) = CByte(SEC)
            trama(2) = CByte(comando)
            trama(3) = CByte(ETX)
            Dim bcc As Byte() = GettheBcc(trama)
            trama(4) = bcc(0)
            trama(5) = bcc(1)
            trama(6) = bcc(2)
            trama(7) = bcc(3)
            ModMain.PuertoFiscalPrinter.Write(trama, 0, trama.Length - 1)
            Dim respuesta As String = RecibirComando()
            Dim campos As String() = Split(respuesta, Chr(28))
            Dim estado As String() = Split(ValidarRespuestas(campos(2)), "|")
            Dim resultado As String
            If estado(0) = "OK" Then
                resultado = "OK||"
            Else
                resultado = "ER|" & estado(1) & "|" & estado(2)
            End If
            Return resultado
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

    ''' <summary>
    ''' Sends command 77 with one parameter, the character code of the first character of nNcarac.
    ''' An empty nNcarac makes Asc throw, which ends in the generic error string.
    ''' </summary>
    Private Function ConsultarConfiguraciones(ByVal nNcarac As String) As String
        Try
            Dim comando As String = CStr(Convert.ToDecimal(77))
            Dim trama(9) As Byte
            trama(0) = CByte(STX)
            trama(1) = CByte(SEC)
            trama(2) = CByte(comando)
            trama(3) = CByte(SEP)
            trama(4) = CByte(Asc(nNcarac))
            trama(5) = CByte(ETX)
            Dim bcc As Byte() = GettheBcc(trama)
            trama(6) = bcc(0)
            trama(7) = bcc(1)
            trama(8) = bcc(2)
            trama(9) = bcc(3)
            ModMain.PuertoFiscalPrinter.Write(trama, 0, trama.Length)
            Dim respuesta As String = RecibirComando()
            ' The appended Chr(28) always leaves an empty last element, so campos(3) exists only
            ' if the reply has at least three separators.
            Dim campos As String() = Split(respuesta & Chr(28), Chr(28))
            Dim estado As String() = Split(ValidarRespuestas(campos(3)), "|")
            Dim resultado As String
            If estado(0) = "OK" Then
                Dim indice As Integer
                Dim datos As String = ""
                ' Looping to UBound - 1 skips the empty element added by the appended separator.
                ' Field 3 is both the status that was checked and the first data field returned.
                ' For example, fields 3 and 4 "A" and "B" give "OK|A|B|".
                For indice = 3 To UBound(campos, 1) - 1
                    datos = datos & campos(indice) & "|"
                Next
                resultado = "OK|" & datos
            Else
                resultado = "ER|" & estado(1) & "|" & estado(2)
            End If
            Return resultado
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

    ''' <summary>
    ''' Formats each byte as three decimal digits followed by a space, so {2, 57} becomes "002 057
    ''' ".
    ''' </summary>
    Private Function Mostrarqueenvio(ByVal nsum As Byte()) As String
        Dim texto As String = ""
        Dim indice As Integer
        For indice = 0 To UBound(nsum, 1)
            texto = texto & Format(nsum(indice), "000") & " "
        Next
        Return texto
    End Function

    ''' <summary>
    ''' A reply field that begins with "ERROR" carries a code after those five characters. For
    ''' example, "ERROR1E" passes "1E" to ErrorCheck and returns "ER|  ERROR COMANDO |  ERROR
    ''' COMANDO ". Any other text, including an empty field, counts as success.
    ''' </summary>
    Private Function ValidarRespuestas(ByVal nname As String) As String
        If Left(nname, 5) = "ERROR" Then
            Dim codigo As String = Mid(nname, 6)
            Dim descripcion As String = ErrorCheck(codigo)
            Return "ER|" & descripcion & "|" & descripcion
        Else
            Return "OK||"
        End If
    End Function

    ''' <summary>
    ''' Builds the four-byte checksum. It adds up every byte in the array, writes the total as
    ''' uppercase hex padded to four digits, and returns the ASCII code of each digit. For example,
    ''' a total of 419 is hex 1A3, which pads to "01A3" and gives the bytes 48, 49, 65 and 51.
    ''' </summary>
    Private Function GettheBcc(ByVal nsum As Byte()) As Byte()
        Dim suma As Integer = 0
        Dim indice As Integer
        Dim hexadecimal As String
        Dim faltantes As Integer
        Dim relleno As String
        Dim bcc As Byte()
        Dim caracter As String
        Dim valor As Decimal
        For indice = 0 To UBound(nsum, 1)
            suma = suma + nsum(indice)
        Next
        hexadecimal = Hex(suma)
        ' The total must stay below 65536. A fifth hex digit makes faltantes negative, which
        ' StrDup rejects with an exception.
        faltantes = 4 - Len(hexadecimal)
        relleno = StrDup(faltantes, "0") & hexadecimal
        bcc = New Byte(3) {}
        caracter = Left(relleno, 1)
        valor = Asc(caracter)
        bcc(0) = Convert.ToByte(valor)
        caracter = Mid(relleno, 2, 1)
        valor = Asc(caracter)
        bcc(1) = Convert.ToByte(valor)
        caracter = Mid(relleno, 3, 1)
        valor = Asc(caracter)
        bcc(2) = Convert.ToByte(valor)
        caracter = Mid(relleno, 4, 1)
        valor = Asc(caracter)
        bcc(3) = Convert.ToByte(valor)
        Return bcc
    End Function

    ''' <summary>
    ''' Turns each character into the byte returned by Asc. The array is declared with upper bound
    ''' largo, so it holds one extra element left at zero. Callers rely on this, using UBound as the
    ''' text length. CByte throws if Asc returns a code above 255.
    ''' </summary>
    Private Function DevolverTextoFormateado(ByVal Ntexto As String) As Byte()
        Dim largo As Integer = Len(Ntexto)
        Dim indice As Integer
        Dim bytes(largo) As Byte
        For indice = 0 To largo - 1
            Dim caracter As String = Mid(Ntexto, indice + 1, 1)
            bytes(indice) = CByte(Asc(caracter))
        Next
        Return bytes
    End Function

    ''' <summary>
    ''' Maps a trimmed error code to a description. The empty code and any unlisted code both return
    ''' "". The returned texts keep their leading and trailing spaces, and those spaces pass into
    ''' the "ER|" strings unchanged.
    ''' </summary>
    Public Function ErrorCheck(ByVal nerror As String) As String
        Dim codigo As String = Trim(nerror)
        Select Case codigo
            Case ""
                Return ""
            Case "0"
                Return "ERRORES EN CAMPO DE DATOS "
            Case "01"
                Return " EN CAMPO 1 "
            Case "02"
                Return " EN CAMPO 2 "
            Case "03"
                Return " EN CAMPO 3 "
            Case "04"
                Return " EN CAMPO 4 "
            Case "05"
                Return " EN CAMPO 5 "
            Case "06"
                Return " EN CAMPO 6 "
            Case "07"
                Return " EN CAMPO 7 "
            Case "08"
                Return " EN CAMPO 8 "
            Case "09"
                Return " EN CAMPO 9 "
            Case "10"
                Return " EN CAMPO 10 "
            Case "11"
                Return " EN CAMPO 11 "
            Case "12"
                Return " EN CAMPO 12 "
            Case "13"
                Return " EN CAMPO 19 "
            Case "14"
                Return " ERRORES BUS L2C "
            Case "15"
                Return " LINEA L2C "
            Case "16"
                Return " BCC RAM "
            Case "17"
                Return " BCC ROM 0 "
            Case "18"
                Return " BCC ROM 4 "
            Case "1E"
                Return "  ERROR COMANDO "
            Case "1F"
                Return " 1F ERROR AL VERIFICAR COMANDO "
            Case "21"
                Return "COMANDO NO VALIDO PARA ESTADO FISCAL "
            Case "3D"
                Return " EN CANTIDAD ITEM "
            Case "5F"
                Return "EN TRAMA DE DATOS (BCC)"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Polls the port for a reply framed by Chr(2) (STX) and Chr(3) (ETX) and returns only the text
    ''' between them. It returns "ER" when the port is closed or the frame cannot be split, and "TO"
    ''' on a TimeoutException.
    ''' </summary>
    Public Function RecibirComando() As String
        Try
            If Not ModMain.PuertoFiscalPrinter.IsOpen Then
                Return "ER"
            End If
            ModMain.PuertoFiscalPrinter.ReadTimeout = 3000
            Dim lectura As String = ""
            Dim intentos As Integer = 0
            Dim completo As Boolean = False
            Dim acumulado As String = ""
            Do
                ' There are at most 60 passes of 60 ms each, so the wait is about 3.6 seconds plus
                ' the time spent reading.
                Threading.Thread.Sleep(60)
                lectura = ModMain.PuertoFiscalPrinter.ReadExisting()
                ' Both marker positions are looked up in the text gathered before this read is
                ' appended. Because of that, a frame is seen as complete only on the pass after
                ' both STX and ETX have arrived.
                Dim posicionInicio As Short = CShort(InStr(acumulado, Chr(2)))
                Dim posicionFin As Short = CShort(InStr(acumulado, Chr(3)))
                acumulado &= lectura
                If posicionInicio > 0 And posicionFin > 0 Then completo = True
                intentos = intentos + 1
            Loop Until completo Or intentos = 60
            Try
                ' When no complete frame arrived, an STX is inserted between two copies of the
                ' buffer, so the split below always has an element 1. If the buffer held no STX,
                ' that element is the whole buffer, which is then cut at its first ETX.
                If Not completo Then acumulado = acumulado & Chr(2) & acumulado
                Dim partes As String() = Split(acumulado, Chr(2))
                Dim trama As String() = Split(partes(1), Chr(3))
                Return trama(0)
            Catch ex As Exception
                Return "ER"
            End Try
        Catch exTiempo As TimeoutException
            Return "TO"
        End Try
    End Function

    ''' <summary>
    ''' Sends command 88 with a date field and a time field.
    ''' </summary>
    Private Function CambioFechaHora(ByVal FechaX As String, ByVal HoraX As String) As String
        ' These conversions run outside the Try, so an exception here reaches the caller instead
        ' of becoming an "ER|" string.
        Dim fecha As Byte() = DevolverTextoFormateado(FechaX)
        Dim hora As Byte() = DevolverTextoFormateado(HoraX)
        Try
            Dim comando As String = CStr(Convert.ToDecimal(88))
            Dim largoFecha As Integer = UBound(fecha, 1)
            Dim largoHora As Integer = UBound(hora, 1)
            ' UBound of each converted array equals its text length, so the frame has 4 header
            ' bytes, the date, SEP, the time, ETX and 4 checksum bytes, which is 10 + date length
            ' + time length elements. For example, 8 date characters and 6 time characters give
            ' 24.
            Dim trama(9 + largoFecha + largoHora) As Byte
            trama(0) = CByte(STX)
            trama(1) = CByte(SEC)
            trama(2) = CByte(comando)
            trama(3) = CByte(SEP)
            Dim posicion As Integer = 4
            Dim indice As Integer
            Dim bcc As Byte()
            Dim respuesta As String
            Dim campos, estado As String()
            Dim resultado As String
            For indice = 0 To largoFecha - 1
                trama(posicion) = fecha(indice)
                posicion = posicion + 1
            Next
            trama(posicion) = CByte(SEP)
            posicion = posicion + 1
            For indice = 0 To largoHora - 1
                trama(posicion) = hora(indice)
                posicion = posicion + 1
            Next
            trama(posicion) = CByte(ETX)
            bcc = GettheBcc(trama)
            posicion = posicion + 1
            trama(posicion) = bcc(0)
            posicion = posicion + 1
            trama(posicion) = bcc(1)
            posicion = posicion + 1
            trama(posicion) = bcc(2)
            posicion = posicion + 1
            trama(posicion) = bcc(3)
            ModMain.PuertoFiscalPrinter.Write(trama, 0, trama.Length)
            respuesta = RecibirComando()
            campos = Split(respuesta & Chr(28), Chr(28))
            ' The appended Chr(28) guarantees an empty last field, but a reply with fewer than
            ' three separators still makes campos(3) throw.
            estado = Split(ValidarRespuestas(campos(3)), "|")
            If estado(0) = "OK" Then
                resultado = "OK||"
            Else
                resultado = "ER|" & estado(1) & "|" & estado(2)
            End If
            Return resultado
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

    ''' <summary>
    ''' Sends command 72 with no fields. The eight-byte frame is STX, SEC, command, ETX and the
    ''' checksum, and it is written in full.
    ''' </summary>
    Private Function AbrirDNFl() As String
        Try
            Dim comando As String = CStr(Convert.ToDecimal(72))
            Dim trama(7) As Byte
            trama(0) = CByte(STX)
            trama(1) = CByte(SEC)
            trama(2) = CByte(comando)
            trama(3) = CByte(ETX)
            Dim bcc As Byte() = GettheBcc(trama)
            trama(4) = bcc(0)
            trama(5) = bcc(1)
            trama(6) = bcc(2)
            trama(7) = bcc(3)
            ModMain.PuertoFiscalPrinter.Write(trama, 0, trama.Length)
            Dim respuesta As String = RecibirComando()
            Dim campos As String() = Split(respuesta & Chr(28), Chr(28))
            Dim estado As String() = Split(ValidarRespuestas(campos(3)), "|")
            Dim resultado As String
            If estado(0) = "OK" Then
                resultado = "OK||"
            Else
                resultado = "ER|" & estado(1) & "|" & estado(2)
            End If
            Return resultado
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

    ''' <summary>
    ''' Sends command 73 with one text field. The frame has 9 + text length bytes, so "HOLA" gives
    ''' 13.
    ''' </summary>
    Private Function TextoDNFl(ByVal Ntexto As String) As String
        Dim texto As Byte() = DevolverTextoFormateado(Ntexto)
        Try
            Dim comando As String = CStr(Convert.ToDecimal(73))
            Dim largoTexto As Integer = UBound(texto, 1)
            Dim trama(8 + largoTexto) As Byte
            trama(0) = CByte(STX)
            trama(1) = CByte(SEC)
            trama(2) = CByte(comando)
            trama(3) = CByte(SEP)
            Dim posicion As Integer = 4
            Dim indice As Integer
            Dim bcc As Byte()
            Dim respuesta As String
            Dim campos, estado As String()
            Dim resultado As String
            For indice = 0 To largoTexto - 1
                trama(posicion) = texto(indice)
                posicion = posicion + 1
            Next
            trama(posicion) = CByte(ETX)
            ' The position moves past ETX before the checksum is computed. This is safe because
            ' GettheBcc sums the whole array, not only the bytes up to posicion.
            posicion = posicion + 1
            bcc = GettheBcc(trama)
            trama(posicion) = bcc(0)
            posicion = posicion + 1
            trama(posicion) = bcc(1)
            posicion = posicion + 1
            trama(posicion) = bcc(2)
            posicion = posicion + 1
            trama(posicion) = bcc(3)
            ModMain.PuertoFiscalPrinter.Write(trama, 0, trama.Length)
            respuesta = RecibirComando()
            campos = Split(respuesta & Chr(28), Chr(28))
            estado = Split(ValidarRespuestas(campos(3)), "|")
            If estado(0) = "OK" Then
                resultado = "OK||"
            Else
                resultado = "ER|" & estado(1) & "|" & estado(2)
            End If
            Return resultado
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

    ''' <summary>
    ''' Sends command 74 with the single field "078", which CByte parses to the byte 78.
    ''' </summary>
    Private Function CerrarDNFl() As String
        Try
            Dim comando As String = CStr(Convert.ToDecimal(74))
            Dim trama(9) As Byte
            trama(0) = CByte(STX)
            trama(1) = CByte(SEC)
            trama(2) = CByte(comando)
            trama(3) = CByte(SEP)
            trama(4) = CByte("078")
            trama(5) = CByte(ETX)
            Dim bcc As Byte() = GettheBcc(trama)
            trama(6) = bcc(0)
            trama(7) = bcc(1)
            trama(8) = bcc(2)
            trama(9) = bcc(3)
            ModMain.PuertoFiscalPrinter.Write(trama, 0, trama.Length)
            Dim respuesta As String = RecibirComando()
            ' This split has no appended separator, so a reply shorter than four fields ends in
            ' the generic error string through the Catch.
            Dim campos As String() = Split(respuesta, Chr(28))
            Dim estado As String() = Split(ValidarRespuestas(campos(3)), "|")
            Dim resultado As String
            If estado(0) = "OK" Then
                resultado = "OK||"
            Else
                resultado = "ER|" & estado(1) & "|" & estado(2)
            End If
            Return resultado
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

    ''' <summary>
    ''' Sends command 64 with a name field, an identifier field and a fixed tail of separators and
    ''' single-byte fields. It returns True only when reply field 3 is not an "ERROR" status. Any
    ''' exception, including a short reply, returns False.
    ''' </summary>
    Private Function AbrirFactura(ByVal Nnombre As String, ByVal Nrif As String) As Boolean
        Dim nombre As Byte() = DevolverTextoFormateado(Nnombre)
        Dim rif As Byte() = DevolverTextoFormateado(Nrif)
        Try
            Dim comando As String = CStr(Convert.ToDecimal(64))
            Dim largoNombre As Integer = UBound(nombre, 1)
            Dim largoRif As Integer = UBound(rif, 1)
            ' The tail after the identifier takes 12 bytes and the checksum takes 4, so the frame
            ' has 21 + name length + identifier length elements. Math.Max counts an empty field as
            ' one byte, so the array size matches the frame in both cases.
            Dim trama(20 + Math.Max(largoNombre, 1) + Math.Max(largoRif, 1)) As Byte
            trama(0) = CByte(STX)
            trama(1) = CByte(SEC)
            trama(2) = CByte(comando)
            trama(3) = CByte(SEP)
            Dim posicion As Integer = 4
            Dim bcc As Byte()
            Dim respuesta As String
            Dim campos, estado As String()
            Dim resultado As Boolean
            ' An empty name is sent as the single byte 127, so the field between the separators
            ' always has at least one byte. The identifier below is handled the same way.
            If largoNombre = 0 Then
                trama(posicion) = 127
                posicion = posicion + 1
            Else
                Dim indice As Integer
                For indice = 0 To largoNombre - 1
                    trama(posicion) = nombre(indice)
                    posicion = posicion + 1
                Next
            End If
            trama(posicion) = CByte(SEP)
            posicion = posicion + 1
            If largoRif = 0 Then
                trama(posicion) = 127
                posicion = posicion + 1
            Else
                Dim indice As Integer
                For indice = 0 To largoRif - 1
                    trama(posicion) = rif(indice)
                    posicion = posicion + 1
                Next
            End If
            trama(posicion) = CByte(SEP)
            posicion = posicion + 1
            trama(posicion) = CByte(SEC)
            posicion = posicion + 1
            trama(posicion) = CByte(SEP)
            posicion = posicion + 1
            trama(posicion) = CByte(SEP)
            posicion = posicion + 1
            trama(posicion) = CByte(SEP)
            posicion = posicion + 1
            trama(posicion) = CByte(SEP)
            posicion = posicion + 1
            trama(posicion) = CByte("078")
            posicion = posicion + 1
            trama(posicion) = CByte(SEP)
            posicion = posicion + 1
            ' CByte parses "127" as the number 127, so this is the same byte written for an empty
            ' field.
            trama(posicion) = CByte("127")
            posicion = posicion + 1
            trama(posicion) = CByte(SEP)
            posicion = posicion + 1
            trama(posicion) = CByte(SEC)
            posicion = posicion + 1
            trama(posicion) = CByte(ETX)
            bcc = GettheBcc(trama)
            posicion = posicion + 1
            trama(posicion) = bcc(0)
            posicion = posicion + 1
            trama(posicion) = bcc(1)
            posicion = posicion + 1
            trama(posicion) = bcc(2)
            posicion = posicion + 1
            trama(posicion) = bcc(3)
            ModMain.PuertoFiscalPrinter.Write(trama, 0, trama.Length)
            respuesta = RecibirComando()
            ' Appending "" adds nothing, so campos(3) exists only if the reply itself has at least
            ' three Chr(28) separators.
            campos = Split(respuesta & "", Chr(28))
            estado = Split(ValidarRespuestas(campos(3)), "|")
            If estado(0) = "OK" Then
                resultado = True
            Else
                resultado = False
            End If
            Return resultado
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
