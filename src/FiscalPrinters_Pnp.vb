' Drives a fiscal printer through status strings: each step opens or reuses a port, sends a
' command through helpers such as GetTheStatus or TextoDNFl, splits the reply on "|" and treats a
' first field of "OK" as success. The Yesisopne flag records whether this class believes the port
' is open, so the open functions return early once it is set and PNPCierraPuerto clears it.
' PNPFunciones reads the printer date, time and next document numbers into shared builders and
' counters, and EPfechaPrinter later compares that stored date with the program's date.
' PNP_ReciboPago prints a payment receipt as a non-fiscal document: open, many text lines, close,
' and cancel on an exception.
Partial Public Class FiscalPrinters_Pnp
    Dim SerialesAdd As New System.Text.StringBuilder
    ''' <summary>
    ''' Set True only after an "OK" open, and reset to False by failed opens, exceptions and any
    ''' close that PNPCierraPuerto really performs.
    ''' </summary>
    Dim Yesisopne As Boolean = False


#Region "Manejo de Puertos "
    ''' <summary>
    ''' Returns True when the port is usable. When PFpuerto reads "IP" the network path is taken
    ''' instead; otherwise a set flag short-circuits, and a serial open is tried once, or twice when
    ''' the first reply is "NP".
    ''' </summary>
    Public Function PNPOpenPort() As Boolean

        Dim Losopne As String

        If PFpuerto.ToString = "IP" Then
            Return PNPOpenPortWifi()

        End If

        Try
            If Yesisopne = True Then
                Return True
            End If
            ' OpenPort also answers "OK" when the serial port is already open, so a cleared flag
            ' is recovered here without reopening.
            Losopne = OpenPort(PFpuerto.ToString)
            If Losopne = "OK" Then
                Yesisopne = True
                Return True
            Else
                Yesisopne = False
                ' Only "NP" earns a second attempt; "ER", "TO" and any other code fall through to
                ' Return False with the flag already cleared.
                If Losopne = "ER" Then
                ElseIf Losopne = "NP" Then
                    ' No autorizado a cambiar de estatus
                    ' Simplemente ignoramos Y seguimos
                    Losopne = OpenPort(PFpuerto.ToString)
                    ' Both the flag update and the Return sit on the single-line If, so they run
                    ' only when the retry answers "OK".
                    If Losopne = "OK" Then Yesisopne = True : Return True

                ElseIf Losopne = "TO" Then

                End If
                Return False
            End If
        Catch ex As Exception
            Yesisopne = False
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Network counterpart of PNPOpenPort, using NdataPrintIPFollow as the address and the fixed
    ''' remote port "5000", with the same early return and single retry on "NP".
    ''' </summary>
    Public Function PNPOpenPortWifi() As Boolean

        Dim XnIP As String = NdataPrintIPFollow.ToString
        Dim Losopne As String

        Try
            If Yesisopne = True Then
                Return True
            End If
            Losopne = OpenPortWifi(XnIP, "5000")
            If Losopne = "OK" Then
                Yesisopne = True
                Return True
            Else
                If Losopne = "ER" Then
                ElseIf Losopne = "NP" Then
                    ' No autorizado a cambiar de estatus
                    ' Simplemente ignoramos Y seguimos
                    Losopne = OpenPortWifi(XnIP, "5000")
                    If Losopne = "OK" Then
                        Yesisopne = True
                        Return True
                    End If

                ElseIf Losopne = "TO" Then
                End If
                ' Reached for every non-OK result, including a failed retry, so the flag never
                ' stays True after a failure.
                Yesisopne = False
                Return False
            End If
        Catch ex As Exception
            Yesisopne = False
            Return False
        End Try

    End Function


    ''' <summary>
    ''' When KeepPortFPOpen is True nothing is closed and Yesisopne stays as it was, so the next
    ''' open call can return early.
    ''' </summary>
    Friend Function PNPCierraPuerto() As Boolean
        Dim PtrFis As String
        Try
            If KeepPortFPOpen = True Then
                Return True
            End If
            PtrFis = ClosePort()

            ' The flag is cleared whatever ClosePort reports, so the next PNPOpenPort calls
            ' OpenPort again, which answers "OK" at once if the serial port is in fact still open.
            Yesisopne = False

            ' Only "OK" counts as closed; every other code falls through to False.
            If PtrFis = "OK" Then
                Return True
            ElseIf PtrFis = "ER" Then
            ElseIf PtrFis = "NP" Then
            ElseIf PtrFis = "TO" Then
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function OpenPortWifi(ByVal NIP As String, ByVal Nremoteport As String) As String

        Dim RetData As String = "ER"

        '  ABRIENDO MODO WIFI

        Return RetData
    End Function
    ''' <summary>
    ''' Abre el puerto serial Modo USB
    ''' </summary>
    ''' <param name="Nport"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OpenPort(ByVal Nport As String) As String

        ' Default result; the Finally block also forces "ER" when no port object exists, so an
        ' exception raised before assignment still reports failure.
        Dim RetData As String = "ER"

        Try
            If PuertoFiscalPrinter Is Nothing Then
                'NO ESTA INICIADO LA VARIABEL
            Else
                ' An already open port is reused and reported as "OK" without being reopened.
                If PuertoFiscalPrinter.IsOpen Then
                    Return "OK"
                End If
            End If
            ' Opened at 9600 baud, no parity, 8 data bits and one stop bit; the new port object
            ' replaces the shared PuertoFiscalPrinter reference.
            PuertoFiscalPrinter = My.Computer.Ports.OpenSerialPort(Nport, 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
            If PuertoFiscalPrinter.IsOpen Then
                RetData = "OK"
            End If
        Catch ex As Exception
            RetData = "ER"
        Finally
            If PuertoFiscalPrinter Is Nothing Then
                RetData = "ER"
            End If
        End Try
        Return RetData
    End Function

    ''' <summary>
    ''' Closes and then reopens; with KeepPortFPOpen True the close is skipped, so the existing
    ''' connection stays in place.
    ''' </summary>
    Friend Sub PNPiniciaPuerto()

        PNPCierraPuerto()
        PNPOpenPort()
    End Sub

    ''' <summary>
    ''' Forces a real close and reopen by clearing KeepPortFPOpen only for the duration of
    ''' PNPiniciaPuerto, then restores the caller's setting.
    ''' </summary>
    Friend Sub PNPIniciarPuertosInForze()
        Dim okKeepPort As Boolean = KeepPortFPOpen
        KeepPortFPOpen = False
        PNPiniciaPuerto()
        KeepPortFPOpen = okKeepPort
    End Sub


    ''' <summary>
    ''' Compares the printer date that PNPFunciones stored in Pfdate with the program's date from
    ''' Main.LblFecaja, both as ddMMyy; on a mismatch it shows a message and returns False.
    ''' </summary>
    Friend Function EPfechaPrinter() As Boolean

        Dim lfechapf As String


        Hoyes.Length = 0
        ' Builds ddMMyy from the program date, e.g. 5 March 2024 gives "050324", the same layout
        ' PNPFunciones writes into Pfdate.
        Hoyes.Append(Format(CDate(eformatTime(Main.LblFecaja.Text)), "dd") & Format(CDate(eformatTime(Main.LblFecaja.Text)), "MM") & Format(CDate(eformatTime(Main.LblFecaja.Text)), "yy"))
        AhoraEs.Length = 0
        AhoraEs.Append(CStr(TimeOfDay))

        ' Reformats the six-character Pfdate for display, e.g. "050324" becomes "05/03/2024"; an
        ' empty Pfdate gives "//20", which the check below treats as lost communication.
        lfechapf = Left(Pfdate.ToString, 2) & "/" & Mid(Pfdate.ToString, 3, 2) & "/20" & Mid(Pfdate.ToString, 5, 2)

        If Pfdate.ToString = Hoyes.ToString Then
            Return True
        Else
            If Left(lfechapf, 2) = "//" Then
                MsgBox("¡No Existe comunicación Activa con la Impresora Fiscal!" & vbNewLine & "¡Verifique que este encendida y correctamente conectada!", 16, "Error de Comunicación")

            Else
                MsgBox("La Fecha de la Impresora fiscal no coincide con la fecha del programa" & vbNewLine & "Impresora fiscal: " & lfechapf & vbNewLine & "Fecha de Programa: " & Main.LblFecaja.Text & vbNewLine & "Deben coincidir las fechas para facturar", 16, "Error de Fecha")
            End If
        End If
        Return False

    End Function

#End Region

#Region "Funciones genericas"

    ''' <summary>
    ''' Refreshes printer state before a document: date, time, the lAZz counter, and the next number
    ''' for the kind selected by hp22 (0 invoices, 1 credit notes, any other value debit notes),
    ''' copied into NControlft as well.
    ''' </summary>
    Friend Function PNPFunciones(ByVal hp22 As Short) As Boolean

        PNPiniciaPuerto()
        Try
            ' The "N" reply is pipe-separated: field 0 is the result code, fields 4 and 5 the date
            ' and time, field 8 the counter that plus one becomes the invoice number, and field 10
            ' the counter that plus one goes to lAZz.
            Dim allretDATA As String = GetTheStatus("N")
            Dim cadena As String() = Split(allretDATA, "|")
            If cadena(0) = "OK" Then
                Pfdate.Length = 0
                ' Swaps the first and last pairs of field 4 so Pfdate matches the ddMMyy layout
                ' used by EPfechaPrinter, e.g. "240305" becomes "050324".
                Pfdate.Append(Right(cadena(4), 2) & Mid(cadena(4), 3, 2) & Left(cadena(4), 2))
                pftime.Length = 0
                pftime.Append(cadena(5))
                ' Val returns 0 for a non-numeric field, so the counter becomes 1 in that case.
                lAZz = Val(cadena(10)) + 1
                If hp22 = 0 Then
                    ' FACTURAS
                    NFacturaGeneral = Val(cadena(8)) + 1
                    NControlft = NFacturaGeneral
                ElseIf (hp22 = 1) Then
                    'NOTAS DE CREDITO
                    allretDATA = GetTheStatus("T")
                    Dim retAllData2() As String = Split(allretDATA, "|")
                    If retAllData2(0) = "OK" Then
                        NCreditoGeneral = Val(retAllData2(6)) + 1
                        NControlft = NCreditoGeneral
                    Else
                        Return False
                    End If
                Else
                    'NOTAS DEB.
                    NDebitogeneral = 1
                    NControlft = NDebitogeneral
                End If
                ' Serial and RIF are fetched only when either builder is empty, then reused on
                ' later calls.
                If SerialMaquinaN.ToString = "" Or FraudeRif.ToString = "" Then
                    PNPserialPrinter()
                End If
                Return True

            Else
                ' A non-OK code clears date and time, so a later EPfechaPrinter reports no
                ' communication. A reply with too few fields throws and ends in the Catch instead.
                MsgBox("Mensaje de Error desde la Maquina fiscal (" & cadena(0) & ")", 48, "Mensaje de Maquina " & cadena(0))
                Pfdate.Length = 0
                pftime.Length = 0
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads the printer serial and RIF from a pipe-separated reply; field 2 is stored trimmed and
    ''' without dashes or colons, e.g. "J-12345678-9" becomes "J123456789".
    ''' </summary>
    Private Function PNPserialPrinter() As Boolean
        Dim Rtn As Boolean

        Try
            Rtn = False
            Dim answser = ObtenerSerialyRif()
            Dim demoAll = Split(answser, "|")
            If demoAll(0) = "OK" Then
                SerialMaquinaN.Length = 0

                SerialMaquinaN.Append(demoAll(1))
                FraudeRif.Length = 0
                FraudeRif.Append(Replace(Replace(demoAll(2).Trim, "-", ""), ":", ""))
                Rtn = True
            End If
            Return Rtn
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reopens the port and queries settings with "S", reporting only whether the reply code was
    ''' "OK".
    ''' </summary>
    Friend Function PNPProgramaPrint() As Boolean
        PNPiniciaPuerto()
        Try

            Dim estados = ConsultarConfiguraciones("S")
            Dim cadena = Split(estados, "|")
            If cadena(0) = "OK" Then
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Only a reply that is exactly "OK" counts here, unlike the split-based checks elsewhere.
    ''' </summary>
    Private Function PNPCancelDocFiscal() As Boolean

        Try
            Dim resp As String = CancelarDoc()
            If resp = "OK" Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Ends the open non-fiscal document through CerrarDNFl; PNP_ReciboPago calls it when printing
    ''' throws.
    ''' </summary>
    Private Function PNPCancelDoc() As Boolean
        Try
            Dim resp As String = CerrarDNFl()
            If resp = "OK" Then
                Return True

            End If
            Return False
        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Reopens the port before opening the non-fiscal document, which is why it runs first in a
    ''' receipt.
    ''' </summary>
    Private Function PNPAbrirDNF() As Boolean
        PNPiniciaPuerto()
        Try
            Dim resp As String = AbrirDNFl()
            Dim adf1 As String() = Split(resp, "|")
            If adf1(0) = "OK" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function PNPCerrarDNF() As Boolean
        Try
            Dim resp As String = CerrarDNFl()
            Dim adf1 As String() = Split(resp, "|")
            If adf1(0) = "OK" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends one line of text; PNP_ReciboPago does not look at this result, so printing carries on
    ''' after a rejected line.
    ''' </summary>
    Private Function PNPTextoNF(ByVal edlinea As String) As Boolean
        Try

            Dim resp As String = TextoDNFl(edlinea)
            Dim adf1 As String() = Split(resp, "|")
            If adf1(0) = "OK" Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints a payment receipt: labels come from a new ReciboDatos and values from alldata cast to
    ''' ReciboDatosInlude, each line cut to isizes characters. Optional amounts print only when
    ''' non-empty, and each payment in the list may span several lines.
    ''' </summary>
    Friend Function PNP_ReciboPago(ByVal NroRecibo As Integer, ByVal alldata As Object, ByVal isizes As Short) As Boolean

        Dim recibito As ReciboDatos
        Dim palldata As ReciboDatosInlude
        Dim okDnf As Boolean
        Dim lcl As Integer
        Dim lcc As Integer
        Dim ll As Integer
        Dim nc As Integer
        Dim ras As Integer


        okDnf = PNPAbrirDNF()

        If okDnf = False Then
            Return False
        End If

        Try
            recibito = New ReciboDatos
            ' An object of another type throws here, and the Catch then ends the open document.
            palldata = CType(alldata, ReciboDatosInlude)
            ' The receipt number comes from NreciboX padded to six digits, e.g. 42 gives "000042".
            PNPTextoNF(Left(recibito.reciboNro & Format(Val(NreciboX), "000000"), isizes))
            PNPTextoNF(Left(recibito.nombre, isizes))
            PNPTextoNF(Left(palldata.nombre, isizes))
            PNPTextoNF(Left(recibito.rifCedula & " " & palldata.rifCedula, isizes))
            PNPTextoNF(Left(recibito.concepto, isizes))
            PNPTextoNF(Left(palldata.concepto, isizes))
            PNPTextoNF(Left(recibito.fechaEmite & " " & palldata.fechaEmite, isizes))
            PNPTextoNF(Left(recibito.horaEmite & " " & palldata.horaEmite, isizes))
            PNPTextoNF(Left(recibito.ambitoDocumento, isizes))
            PNPTextoNF(Left(palldata.ambitoDocumentos, isizes))
            PNPTextoNF(Left(recibito.numeroDocumento, isizes))
            PNPTextoNF(Left(palldata.numeroDocumento, isizes))
            PNPTextoNF(Left(recibito.monedaDoc & " " & palldata.monedaDoc, isizes))
            PNPTextoNF(Left(recibito.tasaCambioMoneda & " " & palldata.tasaCambioMoneda, isizes))
            If palldata.fechaInicio <> "" Then
                PNPTextoNF(Left(recibito.fechaInicio & " " & palldata.fechaInicio, isizes))
            End If
            If palldata.totalDeudaInicial <> "" Then
                PNPTextoNF(Left(recibito.totalDeudaInicial & " " & palldata.totalDeudaInicial, isizes))
            End If
            If palldata.totalPagosPrevios <> "" Then
                PNPTextoNF(Left(recibito.totalPagosPrevios & " " & palldata.totalPagosPrevios, isizes))
            End If
            If palldata.totalRecibo <> "" Then
                PNPTextoNF(Left(recibito.totalRecibo & " " & palldata.totalRecibo, isizes))
            End If
            If palldata.totalDeuda <> "" Then
                PNPTextoNF(Left(recibito.totalDeuda & " " & palldata.totalDeuda, isizes))
            End If
            If palldata.listadoPagosCodif <> "" Then
                PNPTextoNF(Left(recibito.titulodeMediosPagosCobros, isizes))
                ' Payments are separated by " -!>" and fields within a payment by "|"; each
                ' payment's fields are rejoined with "-", so "Cash|10.00" becomes "Cash-10.00-".
                Dim pagoscadena As String() = Split(palldata.listadoPagosCodif, " -!>")
                For lcl = 0 To UBound(pagoscadena)
                    Dim pagitos As String() = Split(pagoscadena(lcl), "|")
                    Dim textao As String = ""
                    For lcc = 0 To UBound(pagitos)
                        textao = textao & pagitos(lcc) & "-"
                    Next
                    If textao <> "" Then
                        PNPTextoNF(Left(textao, isizes))
                        ' Text beyond isizes goes out in further chunks: nc counts pending
                        ' characters, and a chunk is sent when nc reaches isizes-1 or the last
                        ' character is reached, after which nc starts again at 0.
                        If textao.Length > isizes Then
                            For ll = isizes + 1 To textao.Length
                                If nc = isizes - 1 Or ll = textao.Length Then
                                    ras = 1
                                Else
                                    nc = nc + 1
                                End If

                                If ras = 1 Then
                                    ' For example, isizes 10 and a 25-character line print
                                    ' characters 1-10 above, then 11-20 when ll reaches 20, then
                                    ' 21-25 when ll reaches the end.
                                    PNPTextoNF(Mid(textao, ll - nc, nc + 1))
                                    ras = 0
                                    nc = 0
                                End If
                            Next
                        End If
                    End If
                Next lcl
            End If
            ' The total is printed again as label and value on separate lines, followed by the
            ' company name and RIF.
            PNPTextoNF(Left(recibito.totalRecibo, isizes))
            PNPTextoNF(Left(palldata.totalRecibo, isizes))
            PNPTextoNF(Left(NombreEmpresa.ToString & " - " & RifEmpresa.ToString, isizes))
            okDnf = PNPCerrarDNF()

            If okDnf = False Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            ' Any exception after the document was opened ends it through PNPCancelDoc before
            ' returning False.
            PNPCancelDoc()
            Return False
        End Try


    End Function

#End Region


End Class
