' Sends commands to a fiscal printer over the serial port PuertoFiscalPrinter and turns its
' replies into result strings or Booleans. Each command function builds a byte frame: STX, SEC, a
' command byte, fields separated by SEP, ETX, and then four ASCII hex checksum characters from
' GettheBcc. It writes the frame and then calls RecibirComando, which polls the same port for the
' text between STX and ETX. The reply is split on Chr(28), and its fourth field goes to
' ValidarRespuestas, which uses ErrorCheck to turn an "ERROR" code into a message. Every command
' is a write followed by a blocking read on the one shared port, so commands must run one at a
' time.
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Threading


Partial Public Class FiscalPrinters_TorroBex


    ''' <summary>
    ''' Queries a printer setting chosen by the first character of nNcarac and returns "OK|"
    ''' followed by every reply field from index 3 onward, each ending in "|". A failure reply
    ''' becomes "ER|msg|msg", and any exception becomes the fixed development-error string.
    ''' </summary>
    Private Function ConsultarConfiguraciones(nNcarac As String) As String

        Try


            ' The number becomes the string "77", and assigning it to a Byte converts it back, so
            ' the command byte holds 77.
            Dim ComandoX As String = Convert.ToDecimal(77)

            Dim outputbuffer(9) As Byte
            outputbuffer(0) = STX
            outputbuffer(1) = SEC
            outputbuffer(2) = ComandoX
            outputbuffer(3) = SEP
            ' Only the first character of nNcarac is sent, as its character code; an empty string
            ' makes Asc throw, and the Catch turns that into the development-error string.
            outputbuffer(4) = Asc(nNcarac)
            outputbuffer(5) = ETX


            Dim Resultado() As Byte
            ' The checksum is taken over the whole buffer while slots 6 to 9 are still zero, so in
            ' effect only the bytes up to ETX count.
            Resultado = GettheBcc(outputbuffer)
            outputbuffer(6) = Resultado(0)
            outputbuffer(7) = Resultado(1)
            outputbuffer(8) = Resultado(2)
            outputbuffer(9) = Resultado(3)

            PuertoFiscalPrinter.Write(outputbuffer, 0, outputbuffer.Length)

            Dim Rescomm As String = RecibirComando()
            ' A separator is appended here, so the loop below, which stops one short, still takes
            ' the text after the final separator.
            Dim Separador() As String = Split(Rescomm + Chr(28), Chr(28))
            ' Field index 3 carries the status. Replies of "ER", "TO" or anything with fewer than
            ' four fields have no index 3, so this throws and ends in the Catch.
            Dim Separador2() As String = Split(ValidarRespuestas(Separador(3)), "|")

            If Separador2(0) = "OK" Then

                Dim nret As String = ""
                ' Worked case: a reply with fields a, b, c, d, e gains a trailing empty element,
                ' so UBound is 5, ix runs 3 to 4, and the result is "OK|d|e|".
                For ix = 3 To UBound(Separador) - 1
                    nret = nret + Separador(ix) + "|"
                Next

                ConsultarConfiguraciones = "OK|" + nret
            Else
                ' ValidarRespuestas puts the same message in both parts, so the second and third
                ' fields are identical.
                ConsultarConfiguraciones = "ER|" + Separador2(1) + "|" + Separador2(2)

            End If

        Catch ex As Exception
            ConsultarConfiguraciones = "ER|Error del lado de desarrollo|"
        End Try

    End Function

    ''' <summary>
    ''' Renders each byte as three decimal digits followed by a space, for example {2, 77} gives
    ''' "002 077 ".
    ''' </summary>
    Private Function Mostrarqueenvio(nsum As Byte()) As String

        Dim Rez As String = ""

        For I = 0 To UBound(nsum)
            Rez = Rez + Format(nsum(I), "000") + " "
        Next

        Mostrarqueenvio = Rez


    End Function

    ''' <summary>
    ''' A reply field that starts with "ERROR" yields "ER|msg|msg", with the text after those five
    ''' characters looked up by ErrorCheck. Anything else, including an empty field, yields "OK||",
    ''' which splits into three elements so that callers can always index 1 and 2.
    ''' </summary>
    Private Function ValidarRespuestas(nname As String) As String
        If Left(nname, 5) = "ERROR" Then

            Dim rr As String = Mid(nname, 6)
            Dim RetVal As String = ErrorCheck(rr)

            ValidarRespuestas = "ER|" + RetVal + "|" + RetVal

        Else
            ValidarRespuestas = "OK||"
        End If


    End Function

    ''' <summary>
    ''' Adds every byte of the frame and returns the total as four uppercase hex digits, each stored
    ''' as its ASCII code. Only totals up to FFFF (65535) fit the four characters.
    ''' </summary>
    Private Function GettheBcc(nsum As Byte()) As Byte()
        Dim CheckSum As Integer = 0
        For i = 0 To UBound(nsum)
            CheckSum = CheckSum + (nsum(i))
        Next
        ' Example: a total of 419 gives Hex "1A3", padded to "01A3", and the returned bytes are
        ' 48, 49, 65, 51.
        Dim snum As String = Hex(CheckSum)
        Dim ncero As Integer = 4 - Len(snum)
        Dim nstring As String = StrDup(ncero, "0") + snum

        Dim nResultado(3) As Byte
        Dim sdigito As String
        Dim dc As Decimal
        sdigito = Left(nstring, 1)
        dc = Asc(sdigito)
        nResultado(0) = dc

        sdigito = Mid(nstring, 2, 1)
        dc = Asc(sdigito)
        nResultado(1) = dc

        sdigito = Mid(nstring, 3, 1)
        dc = Asc(sdigito)
        nResultado(2) = dc


        sdigito = Mid(nstring, 4, 1)
        dc = Asc(sdigito)
        nResultado(3) = dc

        GettheBcc = nResultado

    End Function

    ''' <summary>
    ''' Returns one byte per character plus one extra zero element, because the array bound equals
    ''' the length. Callers therefore read UBound as the text length and copy indices 0 to UBound-1;
    ''' an empty string gives a one-element array with UBound 0.
    ''' </summary>
    Private Function DevolverTextoFormateado(Ntexto As String) As Byte()
        Dim t1 As Integer
        t1 = Len(Ntexto)
        Dim nRetorno(t1) As Byte
        Dim d1 As String
        For i = 0 To t1 - 1
            d1 = Mid(Ntexto, i + 1, 1)
            nRetorno(i) = Asc(d1)
        Next
        DevolverTextoFormateado = nRetorno
    End Function

    ''' <summary>
    ''' Maps a printer error code, trimmed, to a Spanish message; an empty or unlisted code gives an
    ''' empty string.
    ''' </summary>
    Public Function ErrorCheck(nerror As String) As String
        Select Case Trim(nerror)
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
            Case "A"
                Return " EN CAMPO 10"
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
    ''' Returns the reply text between the first STX and the following ETX, "ER" if the port is
    ''' closed or no framed text arrived, and "TO" on a read timeout. Any other exception reaches
    ''' the caller.
    ''' </summary>
    Public Function RecibirComando() As String
        Try
            If Not PuertoFiscalPrinter.IsOpen Then
                Return "ER"
            End If

            PuertoFiscalPrinter.ReadTimeout = 1000

            Dim buffer As String = ""
            Dim count As Integer = 0
            Dim Continuar As Boolean = False
            Dim Completo As Boolean = False
            Dim bufferX As String = ""

            Do
                Thread.Sleep(60)
                buffer = PuertoFiscalPrinter.ReadExisting()

                ' The markers are searched in what had been gathered before this read is appended.
                ' A frame is therefore seen as complete only on the pass after its ETX arrives,
                ' which costs one extra 60 ms wait.
                Dim P2 As Short = InStr(bufferX, Chr(2))
                Dim P4 As Short = InStr(bufferX, Chr(3))

                bufferX += buffer

                If P2 > 0 And P4 > 0 Then Completo = True

                ' At most 30 polls of about 60 ms each, so a missing reply is given up on after
                ' roughly 1.8 seconds.
                count += 1
            Loop Until Completo Or count = 30



            Try
                ' Everything before the first STX and after the first ETX is dropped. With no STX,
                ' Data(1) does not exist and the inner Catch returns "ER".
                Dim Data() As String = Split(bufferX, Chr(2))
                Dim Data2() As String = Split(Data(1), Chr(3))

                Return Data2(0)
            Catch ex As Exception
                Return "ER"
            End Try


        Catch ex As TimeoutException
            ' ReadExisting returns whatever is buffered, so this handler only matters if a read on
            ' the port still times out.
            Return "TO"
        End Try

    End Function

    ''' <summary>
    ''' Sends command 88 with the date and time texts as two fields and returns "OK||" or
    ''' "ER|msg|msg".
    ''' </summary>
    Private Function CambioFechaHora(FechaX As String, HoraX As String) As String

        Dim nFechaX As Byte() = DevolverTextoFormateado(FechaX)
        Dim nHoraX As Byte() = DevolverTextoFormateado(HoraX)
        Try
            Dim ComandoX As String = Convert.ToDecimal(88)

            Dim Cf As Integer = UBound(nFechaX)
            Dim Ch As Integer = UBound(nHoraX)

            ' The frame is 10 bytes plus both text lengths: four header bytes, date, SEP, time,
            ' ETX and four checksum bytes. For example, 6-character date and time give 22 bytes,
            ' with ETX at index 17 and the checksum at 18 to 21.
            Dim outputbuffer(9 + Cf + Ch) As Byte
            outputbuffer(0) = STX
            outputbuffer(1) = SEC
            outputbuffer(2) = ComandoX
            outputbuffer(3) = SEP
            Dim PC As Integer = 4
            For i = 0 To Cf - 1
                outputbuffer(PC) = nFechaX(i)
                PC = PC + 1
            Next
            outputbuffer(PC) = SEP
            PC = PC + 1
            For i = 0 To Ch - 1
                outputbuffer(PC) = nHoraX(i)
                PC = PC + 1
            Next

            outputbuffer(PC) = ETX

            Dim Resultado() As Byte
            Resultado = GettheBcc(outputbuffer)
            PC = PC + 1
            outputbuffer(PC) = Resultado(0)
            PC = PC + 1
            outputbuffer(PC) = Resultado(1)
            PC = PC + 1
            outputbuffer(PC) = Resultado(2)
            PC = PC + 1
            outputbuffer(PC) = Resultado(3)

            PuertoFiscalPrinter.Write(outputbuffer, 0, outputbuffer.Length)


            Dim Rescomm As String = RecibirComando()
            Dim Separador() As String = Split(Rescomm + Chr(28), Chr(28))
            Dim Separador2() As String = Split(ValidarRespuestas(Separador(3)), "|")

            If Separador2(0) = "OK" Then
                CambioFechaHora = "OK||"

            Else
                CambioFechaHora = "ER|" + Separador2(1) + "|" + Separador2(2)

            End If


        Catch ex As Exception
            CambioFechaHora = "ER|Error del lado de desarrollo|"
        End Try

    End Function

    ''' <summary>
    ''' Sends the bare command 72, with no fields: STX, SEC, 72, ETX and four checksum bytes.
    ''' </summary>
    Private Function AbrirDNFl() As String

        Try

            Dim ComandoX As String = Convert.ToDecimal(72)
            Dim outputbuffer(7) As Byte
            outputbuffer(0) = STX
            outputbuffer(1) = SEC
            outputbuffer(2) = ComandoX
            outputbuffer(3) = ETX
            Dim Resultado() As Byte
            Resultado = GettheBcc(outputbuffer)
            outputbuffer(4) = Resultado(0)
            outputbuffer(5) = Resultado(1)
            outputbuffer(6) = Resultado(2)
            outputbuffer(7) = Resultado(3)

            PuertoFiscalPrinter.Write(outputbuffer, 0, outputbuffer.Length)
            Dim Rescomm As String = RecibirComando()
            Dim Separador() As String = Split(Rescomm + Chr(28), Chr(28))
            Dim Separador2() As String = Split(ValidarRespuestas(Separador(3)), "|")

            If Separador2(0) = "OK" Then
                AbrirDNFl = "OK||"
            Else
                AbrirDNFl = "ER|" + Separador2(1) + "|" + Separador2(2)

            End If

        Catch ex As Exception
            AbrirDNFl = "ER|Error del lado de desarrollo|"
        End Try

    End Function

    ''' <summary>
    ''' Sends one line of text with command 73. The frame is 9 bytes plus the text length, so a
    ''' 10-character text gives 19 bytes, with ETX at index 14 and the checksum at 15 to 18.
    ''' </summary>
    Private Function TextoDNFl(Ntexto As String) As String

        Dim bTexto As Byte() = DevolverTextoFormateado(Ntexto)

        Try
            Dim ComandoX As String = Convert.ToDecimal(73)

            Dim Cf As Integer = UBound(bTexto)
            Dim outputbuffer(7 + Cf + 1) As Byte

            outputbuffer(0) = STX
            outputbuffer(1) = SEC
            outputbuffer(2) = ComandoX
            outputbuffer(3) = SEP
            Dim PC As Integer = 4

            For i = 0 To Cf - 1
                outputbuffer(PC) = bTexto(i)
                PC = PC + 1
            Next

            outputbuffer(PC) = ETX
            PC = PC + 1


            Dim Resultado() As Byte
            Resultado = GettheBcc(outputbuffer)
            outputbuffer(PC) = Resultado(0)
            PC = PC + 1

            outputbuffer(PC) = Resultado(1)
            PC = PC + 1

            outputbuffer(PC) = Resultado(2)
            PC = PC + 1

            outputbuffer(PC) = Resultado(3)

            PuertoFiscalPrinter.Write(outputbuffer, 0, outputbuffer.Length)

            Dim Rescomm As String = RecibirComando()
            Dim Separador() As String = Split(Rescomm + Chr(28), Chr(28))
            Dim Separador2() As String = Split(ValidarRespuestas(Separador(3)), "|")

            If Separador2(0) = "OK" Then
                TextoDNFl = "OK||"
            Else
                TextoDNFl = "ER|" + Separador2(1) + "|" + Separador2(2)

            End If

        Catch ex As Exception
            TextoDNFl = "ER|Error del lado de desarrollo|"
        End Try


    End Function

    ''' <summary>
    ''' Sends command 74 with a single field holding the value 78.
    ''' </summary>
    Private Function CerrarDNFl() As String
        Try
            Dim ComandoX As String = Convert.ToDecimal(74)
            Dim outputbuffer(9) As Byte

            outputbuffer(0) = STX
            outputbuffer(1) = SEC
            outputbuffer(2) = ComandoX
            outputbuffer(3) = SEP
            ' The string "078" converts to the byte value 78.
            outputbuffer(4) = "078"
            outputbuffer(5) = ETX

            Dim Resultado() As Byte
            Resultado = GettheBcc(outputbuffer)

            ' Write the new Bcc to the Coutputarray.
            outputbuffer(6) = Resultado(0)
            outputbuffer(7) = Resultado(1)
            outputbuffer(8) = Resultado(2)
            outputbuffer(9) = Resultado(3)

            PuertoFiscalPrinter.Write(outputbuffer, 0, outputbuffer.Length)
            Dim Rescomm As String = RecibirComando()
            ' No separator is appended here, which is harmless because only index 3 is read.
            Dim Separador() As String = Split(Rescomm, Chr(28))
            Dim Separador2() As String = Split(ValidarRespuestas(Separador(3)), "|")

            If Separador2(0) = "OK" Then
                CerrarDNFl = "OK||"
            Else
                CerrarDNFl = "ER|" + Separador2(1) + "|" + Separador2(2)

            End If
        Catch ex As Exception
            CerrarDNFl = "ER|Error del lado de desarrollo|"
        End Try

    End Function

    ''' <summary>
    ''' Sends command 64 to start a document with name and tax-id fields. It returns True only when
    ''' the reply's status field is not an error, so any error message is lost.
    ''' </summary>
    Private Function AbrirFactura(Nnombre As String, Nrif As String) As Boolean
        Dim bNombre As Byte() = DevolverTextoFormateado(Nnombre)
        Dim bRif As Byte() = DevolverTextoFormateado(Nrif)
        Try

            Dim ComandoX As String = Convert.ToDecimal(64)
            Dim Cf As Integer = UBound(bNombre)
            Dim Rf As Integer = UBound(bRif)
            ' The frame is 21 bytes plus each text length, with an empty text counted as 1 for its
            ' placeholder. For example, a 3-character name and an empty tax id give 25 bytes.
            Dim outputbuffer(20 + Math.Max(Cf, 1) + Math.Max(Rf, 1)) As Byte

            outputbuffer(0) = STX
            outputbuffer(1) = SEC
            outputbuffer(2) = ComandoX
            outputbuffer(3) = SEP
            Dim PC As Integer = 4
            ' An empty name is sent as the single byte 127, so the field is never empty; the tax
            ' id below is handled the same way.
            If Cf = 0 Then
                outputbuffer(PC) = 127
                PC = PC + 1
            Else
                For i = 0 To Cf - 1
                    outputbuffer(PC) = bNombre(i)
                    PC = PC + 1
                Next

            End If

            outputbuffer(PC) = SEP
            PC = PC + 1
            If Rf = 0 Then
                outputbuffer(PC) = 127
                PC = PC + 1
            Else
                For i = 0 To Rf - 1
                    outputbuffer(PC) = bRif(i)
                    PC = PC + 1
                Next

            End If

            outputbuffer(PC) = SEP
            PC = PC + 1


            ' These fixed fields occupy the same slots that AbrirNotadeCredito fills with document
            ' number, printer serial, date, time and 68. Here they are SEC, three empty fields and
            ' 78.
            outputbuffer(PC) = SEC
            PC = PC + 1
            outputbuffer(PC) = SEP
            PC = PC + 1
            outputbuffer(PC) = SEP
            PC = PC + 1
            outputbuffer(PC) = SEP
            PC = PC + 1
            outputbuffer(PC) = SEP
            PC = PC + 1
            outputbuffer(PC) = "078"
            PC = PC + 1
            outputbuffer(PC) = SEP
            PC = PC + 1
            outputbuffer(PC) = "127"
            PC = PC + 1
            outputbuffer(PC) = SEP
            PC = PC + 1
            outputbuffer(PC) = SEC
            PC = PC + 1

            outputbuffer(PC) = ETX


            Dim Resultado() As Byte
            Resultado = GettheBcc(outputbuffer)
            PC = PC + 1
            outputbuffer(PC) = Resultado(0)
            PC = PC + 1
            outputbuffer(PC) = Resultado(1)
            PC = PC + 1
            outputbuffer(PC) = Resultado(2)
            PC = PC + 1
            outputbuffer(PC) = Resultado(3)

            PuertoFiscalPrinter.Write(outputbuffer, 0, outputbuffer.Length)

            Dim Rescomm As String = RecibirComando()
            Dim Separador() As String = Split(Rescomm + Chr(28), Chr(28))
            Dim Separador2() As String = Split(ValidarRespuestas(Separador(3)), "|")

            If Separador2(0) = "OK" Then
                AbrirFactura = True
            Else
                AbrirFactura = False
            End If

        Catch ex As Exception
            AbrirFactura = False
        End Try

    End Function

    ''' <summary>
    ''' Uses the same command 64 as AbrirFactura but fills the document-number, printer-serial, date
    ''' and time slots and sends 68 where AbrirFactura sends 78. Like AbrirFactura, it reports only
    ''' True or False.
    ''' </summary>
    Private Function AbrirNotadeCredito(Nnombre As String, Nrif As String, Ndocfactura As String, nserialprinter As String, nfechadoc As String, nhoradoc As String) As Boolean
        Dim bNombre As Byte() = DevolverTextoFormateado(Nnombre)
        Dim bRif As Byte() = DevolverTextoFormateado(Nrif)
        Dim bDocFactura As Byte() = DevolverTextoFormateado(Ndocfactura)
        Dim nPrinterSerial As Byte() = DevolverTextoFormateado(nserialprinter)
        Dim nfecha As Byte() = DevolverTextoFormateado(nfechadoc)
        Dim nhora As Byte() = DevolverTextoFormateado(nhoradoc)

        Try

            Dim ComandoX As String = Convert.ToDecimal(64)

            Dim Cf As Integer = UBound(bNombre)
            Dim Rf As Integer = UBound(bRif)
            Dim DocF As Integer = UBound(bDocFactura)
            Dim PsF As Integer = UBound(nPrinterSerial)
            Dim FecF As Integer = UBound(nfecha)
            Dim HorF As Integer = UBound(nhora)
            ' The length is 20 bytes plus each text length, with name, tax id and document number
            ' counting at least 1 for their placeholders. Serial, date and time add nothing when
            ' empty.
            Dim outputbuffer(19 + Math.Max(Cf, 1) + Math.Max(Rf, 1) + Math.Max(DocF, 1) + PsF + FecF + HorF) As Byte

            outputbuffer(0) = STX
            outputbuffer(1) = SEC
            outputbuffer(2) = ComandoX
            outputbuffer(3) = SEP
            Dim PC As Integer = 4
            If Cf = 0 Then
                outputbuffer(PC) = 127
                PC = PC + 1
            Else
                For i = 0 To Cf - 1
                    outputbuffer(PC) = bNombre(i)
                    PC = PC + 1
                Next
            End If

            outputbuffer(PC) = SEP
            PC = PC + 1
            If Rf = 0 Then
                outputbuffer(PC) = 127
                PC = PC + 1
            Else
                For i = 0 To Rf - 1
                    outputbuffer(PC) = bRif(i)
                    PC = PC + 1
                Next
            End If

            outputbuffer(PC) = SEP
            PC = PC + 1


            ' An empty document number is replaced by SEC, unlike name and tax id, which use 127.
            If DocF = 0 Then
                outputbuffer(PC) = SEC
                PC = PC + 1
            Else
                For i = 0 To DocF - 1
                    outputbuffer(PC) = bDocFactura(i)
                    PC = PC + 1
                Next
            End If

            outputbuffer(PC) = SEP
            PC = PC + 1

            ' Empty serial, date or time leave nothing between their separators, so those fields
            ' are sent empty.
            If PsF > 0 Then

                For i = 0 To PsF - 1
                    outputbuffer(PC) = nPrinterSerial(i)
                    PC = PC + 1
                Next

            End If

            outputbuffer(PC) = SEP
            PC = PC + 1
            If FecF > 0 Then

                For i = 0 To FecF - 1
                    outputbuffer(PC) = nfecha(i)
                    PC = PC + 1
                Next

            End If
            outputbuffer(PC) = SEP

            PC = PC + 1
            If HorF > 0 Then

                For i = 0 To HorF - 1
                    outputbuffer(PC) = nhora(i)
                    PC = PC + 1
                Next

            End If
            outputbuffer(PC) = SEP

            PC = PC + 1
            ' The string "068" converts to 68, the value that sets this frame apart from
            ' AbrirFactura's 78.
            outputbuffer(PC) = "068"
            PC = PC + 1
            outputbuffer(PC) = SEP
            PC = PC + 1
            outputbuffer(PC) = "127"
            PC = PC + 1
            outputbuffer(PC) = SEP

            PC = PC + 1
            outputbuffer(PC) = SEC
            PC = PC + 1

            outputbuffer(PC) = ETX
            Dim Resultado() As Byte
            Resultado = GettheBcc(outputbuffer)
            PC = PC + 1
            outputbuffer(PC) = Resultado(0)
            PC = PC + 1
            outputbuffer(PC) = Resultado(1)
            PC = PC + 1
            outputbuffer(PC) = Resultado(2)
            PC = PC + 1
            outputbuffer(PC) = Resultado(3)

            PuertoFiscalPrinter.Write(outputbuffer, 0, outputbuffer.Length)

            Dim Rescomm As String = RecibirComando()
            Dim Separador() As String = Split(Rescomm + Chr(28), Chr(28))
            Dim Separador2() As String = Split(ValidarRespuestas(Separador(3)), "|")

            If Separador2(0) = "OK" Then
                AbrirNotadeCredito = True
            Else
                AbrirNotadeCredito = False
            End If

        Catch ex As Exception
            AbrirNotadeCredito = False
        End Try

    End Function

End Class
