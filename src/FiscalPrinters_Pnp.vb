Partial Public Class FiscalPrinters_Pnp
    Dim SerialesAdd As New System.Text.StringBuilder
    Dim Yesisopne As Boolean = False


#Region "Manejo de Puertos "
    ''' <summary>
    ''' An "IP" port goes to the network path. Otherwise an open port is reused while Yesisopne is
    ''' set, without checking the port again.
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
            Losopne = OpenPort(PFpuerto.ToString)
            If Losopne = "OK" Then
                Yesisopne = True
                Return True
            Else
                Yesisopne = False
                ' Only "NP" gets one more open attempt. "ER", "TO" and any other code return
                ' False.
                If Losopne = "ER" Then
                ElseIf Losopne = "NP" Then
                    ' No autorizado a cambiar de estatus
                    ' Simplemente ignoramos Y seguimos
                    Losopne = OpenPort(PFpuerto.ToString)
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

    Public Function PNPOpenPortWifi() As Boolean

        Dim XnIP As String = NdataPrintIPFollow.ToString
        Dim Xngoose As String

        Try
            If Yesisopne = True Then
                Return True
            End If
            ' The network path also uses Yesisopne, so a serial open and a network open share one
            ' open flag.
            Xngoose = OpenPortWifi(XnIP, "5000")
            If Xngoose = "OK" Then
                Yesisopne = True
                Return True
            Else
                If Xngoose = "ER" Then
                ElseIf Xngoose = "NP" Then
                    ' No autorizado a cambiar de estatus
                    ' Simplemente ignoramos Y seguimos
                    Xngoose = OpenPortWifi(XnIP, "5000")
                    If Xngoose = "OK" Then
                        Yesisopne = True
                        Return True
                    End If

                ElseIf Xngoose = "TO" Then
                End If
                Yesisopne = False
                Return False
            End If
        Catch ex As Exception
            Yesisopne = False
            Return False
        End Try

    End Function


    Friend Function PNPCierraPuerto() As Boolean
        Dim Pipo As String
        Try
            ' While KeepPortFPOpen is set, the port stays open and Yesisopne keeps its value, so
            ' the next PNPOpenPort returns at once.
            If KeepPortFPOpen = True Then
                Return True
            End If
            Pipo = ClosePort()

            ' The flag is cleared even when ClosePort does not report "OK".
            Yesisopne = False

            If Pipo = "OK" Then
                Return True
            ElseIf Pipo = "ER" Then
            ElseIf Pipo = "NP" Then
            ElseIf Pipo = "TO" Then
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

        Dim RetData As String = "ER"

        Try
            If PuertoFiscalPrinter Is Nothing Then
                'NO ESTA INICIADO LA VARIABEL
            Else
                ' An already open port is kept as it is rather than reopened.
                If PuertoFiscalPrinter.IsOpen Then
                    Return "OK"
                End If
            End If
            ' 9600 baud, no parity, 8 data bits, one stop bit.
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
    ''' With KeepPortFPOpen set, both steps return early and nothing is reset;
    ''' PNPIniciarPuertosInForze is the way to force a real close and reopen.
    ''' </summary>
    Friend Sub PNPiniciaPuerto()

        PNPCierraPuerto()
        PNPOpenPort()
    End Sub

    Friend Sub PNPIniciarPuertosInForze()
        Dim Xjiwee As Boolean = KeepPortFPOpen
        ' The flag is cleared only for this call and restored afterwards, so the caller's
        ' keep-open choice survives.
        KeepPortFPOpen = False
        PNPiniciaPuerto()
        KeepPortFPOpen = Xjiwee
    End Sub


    Friend Function EPfechaPrinter() As Boolean

        Dim Xrate As String


        ' Hoyes is built as ddMMyy so it compares directly with Pfdate, e.g. 05/03/2024 gives
        ' "050324".
        Hoyes.Length = 0
        Hoyes.Append(Format(CDate(eformatTime(Main.LblFecaja.Text)), "dd") & Format(CDate(eformatTime(Main.LblFecaja.Text)), "MM") & Format(CDate(eformatTime(Main.LblFecaja.Text)), "yy"))
        AhoraEs.Length = 0
        AhoraEs.Append(CStr(TimeOfDay))

        ' For display only, e.g. Pfdate "050324" gives "05/03/2024".
        Xrate = Left(Pfdate.ToString, 2) & "/" & Mid(Pfdate.ToString, 3, 2) & "/20" & Mid(Pfdate.ToString, 5, 2)

        If Pfdate.ToString = Hoyes.ToString Then
            Return True
        Else
            ' An empty Pfdate gives "//20", which is read as no printer communication rather than
            ' a date mismatch.
            If Left(Xrate, 2) = "//" Then
                MsgBox("¡No Existe comunicación Activa con la Impresora Fiscal!" & vbNewLine & "¡Verifique que este encendida y correctamente conectada!", 16, "Error de Comunicación")

            Else
                MsgBox("La Fecha de la Impresora fiscal no coincide con la fecha del programa" & vbNewLine & "Impresora fiscal: " & Xrate & vbNewLine & "Fecha de Programa: " & Main.LblFecaja.Text & vbNewLine & "Deben coincidir las fechas para facturar", 16, "Error de Fecha")
            End If
        End If
        Return False

    End Function

#End Region

#Region "Funciones genericas"

    ''' <summary>
    ''' hp22 picks the document: 0 invoice, 1 credit note, anything else debit note. The next number
    ''' is the printer's last number plus one.
    ''' </summary>
    Friend Function PNPFunciones(ByVal hp22 As Short) As Boolean

        PNPiniciaPuerto()
        Try
            Dim allretDATA As String = GetTheStatus("N")
            Dim demoAll As String() = Split(allretDATA, "|")
            If demoAll(0) = "OK" Then
                Pfdate.Length = 0
                ' The status date field comes as yyMMdd and is stored reordered as ddMMyy, e.g.
                ' "240305" becomes "050324".
                Pfdate.Append(Right(demoAll(4), 2) & Mid(demoAll(4), 3, 2) & Left(demoAll(4), 2))
                pftime.Length = 0
                pftime.Append(demoAll(5))
                lAZz = Val(demoAll(10)) + 1
                If hp22 = 0 Then
                    ' FACTURAS
                    NFacturaGeneral = Val(demoAll(8)) + 1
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
                ' Serial and tax id are read only while either is still empty, so the values are
                ' cached once they are known.
                If SerialMaquinaN.ToString = "" Or FraudeRif.ToString = "" Then
                    PNPserialPrinter()
                End If
                Return True

            Else
                MsgBox("Mensaje de Error desde la Maquina fiscal (" & demoAll(0) & ")", 48, "Mensaje de Maquina " & demoAll(0))
                ' Clearing the date makes EPfechaPrinter report lost communication rather than an
                ' old date.
                Pfdate.Length = 0
                pftime.Length = 0
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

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
                ' Dashes and colons are removed from the tax id, e.g. "A-123:4" becomes "A1234".
                FraudeRif.Append(Replace(Replace(demoAll(2).Trim, "-", ""), ":", ""))
                Rtn = True
            End If
            Return Rtn
        Catch ex As Exception
            Return False
        End Try

    End Function

    Friend Function PNPProgramaPrint() As Boolean
        PNPiniciaPuerto()
        Try

            Dim davida = ConsultarConfiguraciones("S")
            Dim vada = Split(davida, "|")
            If vada(0) = "OK" Then
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            Return False
        End Try

    End Function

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
    ''' Closes the open non-fiscal document; PNP_ReciboPago uses it on its failure path.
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
    ''' Every printed line is cut to isizes characters. The result of each text line is ignored, so
    ''' only opening and closing the document decide the return value.
    ''' </summary>
    Friend Function PNP_ReciboPago(ByVal NroRecibo As Integer, ByVal alldata As Object, ByVal isizes As Short) As Boolean

        Dim xngine As ReciboDatos
        Dim xnvr As ReciboDatosInlude
        Dim Xtens As Boolean
        Dim Xngoose As Integer
        Dim Xamp As Integer
        Dim xnines As Integer
        Dim Xcuenta As Integer
        Dim xjeje As Integer


        Xtens = PNPAbrirDNF()

        If Xtens = False Then
            Return False
        End If

        Try
            ' The fresh ReciboDatos provides the leading text of each line, and the matching
            ' values come from alldata.
            xngine = New ReciboDatos
            ' alldata must be a ReciboDatosInlude. Anything else throws and goes to the cancel
            ' path.
            xnvr = CType(alldata, ReciboDatosInlude)
            ' The receipt number is padded to six digits, e.g. 42 becomes "000042".
            PNPTextoNF(Left(xngine.reciboNro & Format(Val(NreciboX), "000000"), isizes))
            PNPTextoNF(Left(xngine.nombre, isizes))
            PNPTextoNF(Left(xnvr.nombre, isizes))
            PNPTextoNF(Left(xngine.rifCedula & " " & xnvr.rifCedula, isizes))
            PNPTextoNF(Left(xngine.concepto, isizes))
            PNPTextoNF(Left(xnvr.concepto, isizes))
            PNPTextoNF(Left(xngine.fechaEmite & " " & xnvr.fechaEmite, isizes))
            PNPTextoNF(Left(xngine.horaEmite & " " & xnvr.horaEmite, isizes))
            PNPTextoNF(Left(xngine.ambitoDocumento, isizes))
            PNPTextoNF(Left(xnvr.ambitoDocumentos, isizes))
            PNPTextoNF(Left(xngine.numeroDocumento, isizes))
            PNPTextoNF(Left(xnvr.numeroDocumento, isizes))
            PNPTextoNF(Left(xngine.monedaDoc & " " & xnvr.monedaDoc, isizes))
            PNPTextoNF(Left(xngine.tasaCambioMoneda & " " & xnvr.tasaCambioMoneda, isizes))
            ' Optional lines are printed only when their value is not empty.
            If xnvr.fechaInicio <> "" Then
                PNPTextoNF(Left(xngine.fechaInicio & " " & xnvr.fechaInicio, isizes))
            End If
            If xnvr.totalDeudaInicial <> "" Then
                PNPTextoNF(Left(xngine.totalDeudaInicial & " " & xnvr.totalDeudaInicial, isizes))
            End If
            If xnvr.totalPagosPrevios <> "" Then
                PNPTextoNF(Left(xngine.totalPagosPrevios & " " & xnvr.totalPagosPrevios, isizes))
            End If
            If xnvr.totalRecibo <> "" Then
                PNPTextoNF(Left(xngine.totalRecibo & " " & xnvr.totalRecibo, isizes))
            End If
            If xnvr.totalDeuda <> "" Then
                PNPTextoNF(Left(xngine.totalDeuda & " " & xnvr.totalDeuda, isizes))
            End If
            If xnvr.listadoPagosCodif <> "" Then
                PNPTextoNF(Left(xngine.titulodeMediosPagosCobros, isizes))
                ' Payment entries are separated by " -!>" and their fields by "|". Fields are
                ' joined with "-", e.g. "A|B" becomes "A-B-".
                Dim Logiw As String() = Split(xnvr.listadoPagosCodif, " -!>")
                For Xngoose = 0 To UBound(Logiw)
                    Dim Xshure As String() = Split(Logiw(Xngoose), "|")
                    Dim xjirr As String = ""
                    For Xamp = 0 To UBound(Xshure)
                        xjirr = xjirr & Xshure(Xamp) & "-"
                    Next
                    If xjirr <> "" Then
                        PNPTextoNF(Left(xjirr, isizes))
                        If xjirr.Length > isizes Then
                            For xnines = isizes + 1 To xjirr.Length
                                If Xcuenta = isizes - 1 Or xnines = xjirr.Length Then
                                    xjeje = 1
                                Else
                                    Xcuenta = Xcuenta + 1
                                End If

                                If xjeje = 1 Then
                                    PNPTextoNF(Mid(xjirr, xnines - Xcuenta, Xcuenta + 1))
                                    xjeje = 0
                                    Xcuenta = 0
                                End If
                            Next
                        End If
                    End If
                Next Xngoose
            End If
            ' The receipt total is printed again at the end of the receipt.
            PNPTextoNF(Left(xngine.totalRecibo, isizes))
            PNPTextoNF(Left(xnvr.totalRecibo, isizes))
            PNPTextoNF(Left(NombreEmpresa.ToString & " - " & RifEmpresa.ToString, isizes))
            Xtens = PNPCerrarDNF()

            If Xtens = False Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            ' Any failure after the document opened closes it so the printer is not left inside a
            ' non-fiscal document.
            PNPCancelDoc()
            Return False
        End Try


    End Function

#End Region


End Class
