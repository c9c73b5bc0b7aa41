' Drives a fiscal printer through string-returning device calls whose replies carry "OK" in the
' first "|"-separated field when they succeed. The flag Yesisopne and KeepPortFPOpen are shared by
' the open and close routines, so that RIGiniciaPuerto either reuses or really reopens the link.
' RIGFunciones queries the printer's status and copies its date, time and next document numbers
' into ModMain. EPfechaPrinter compares that stored date with the program date, so it relies on a
' prior RIGFunciones call. Non-fiscal printouts follow the sequence RIGAbrirDNF, then one
' RIGTextoNF per line, then RIGCerrarDNF, and they close or cancel the document when an error
' occurs.
#Region "Francotirador"

Imports System.Drawing.Printing
Imports System.Text

Partial Public Class FiscalPrinters_TorroBex

#Region "Impresora Fiscal RAGU, Verifone, Virtual"

#Region "Variables de Impresoras Ragu"

    Private SerialesAdd As New StringBuilder
    ''' <summary>
    ''' Set to True only after an "OK" open reply. Both open routines return True immediately while
    ''' it is set. It is reset by every failed open, by every exception during an open, and by
    ''' RIGCierraPuerto once ClosePort has returned.
    ''' </summary>
    Private Yesisopne As Boolean = False
#End Region

#Region "Funciones adaptadas y Compatibles con RIGV4.72"

    ''' <summary>
    ''' A PFpuerto value of "IP" is handed to the network variant. Only the reply "NP" gets a single
    ''' retry. Any other non-"OK" reply, or an exception, returns False with Yesisopne cleared.
    ''' </summary>
    Public Function RIGOpenPort() As Boolean

        If ModMain.PFpuerto.ToString = "IP" Then
            Return RIGOpenPortWifi()
        End If

        Dim PtrFis As String = ""

        Try
            If Yesisopne = True Then
                Return True
            End If

            PtrFis = OpenPort(ModMain.PFpuerto.ToString)

            If PtrFis = "OK" Then
                Yesisopne = True
                Return True
            Else
                Yesisopne = False

                If PtrFis = "ER" Then

                ElseIf PtrFis = "NP" Then
                    PtrFis = OpenPort(ModMain.PFpuerto.ToString)
                    If PtrFis = "OK" Then
                        Yesisopne = True
                        Return True
                    End If

                ElseIf PtrFis = "TO" Then

                End If

            End If

            Return False


        Catch ex As Exception
            Yesisopne = False
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Follows the same flag rules as RIGOpenPort, but connects to the address in
    ''' NdataPrintIPFollow on the fixed port "5000".
    ''' </summary>
    Public Function RIGOpenPortWifi() As Boolean

        Dim PrtFiscal As String = ""

        Dim MyIP As String = ModMain.NdataPrintIPFollow.ToString

        Try
            If Yesisopne = True Then
                Return True
            End If

            PrtFiscal = OpenPortWifi(MyIP, "5000")

            If PrtFiscal = "OK" Then
                Yesisopne = True
                Return True
            Else
                If PrtFiscal = "ER" Then

                ElseIf PrtFiscal = "NP" Then

                    PrtFiscal = OpenPortWifi(MyIP, "5000")
                    If PrtFiscal = "OK" Then
                        Yesisopne = True
                        Return True
                    End If

                ElseIf PrtFiscal = "TO" Then

                End If

            End If

            Yesisopne = False
            Return False

        Catch ex As Exception
            Yesisopne = False
            Return False
        End Try

    End Function

    ''' <summary>
    ''' While KeepPortFPOpen is True, nothing is closed and Yesisopne stays set, so the next open
    ''' call reuses the existing link. Otherwise only an "OK" reply returns True.
    ''' </summary>
    Friend Function RIGCierraPuerto() As Boolean

        Try
            If KeepPortFPOpen = True Then
                Return True
            End If

            Dim PtrFis As String = ""

            PtrFis = ClosePort()


            ' The flag is cleared whatever the reply is, so the next RIGOpenPort really reopens
            ' the port.
            Yesisopne = False
            If PtrFis = "OK" Then Return True
            If PtrFis = "ER" Then
            ElseIf PtrFis = "NP" Then
            ElseIf PtrFis = "TO" Then
            End If

            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Both results are ignored, so callers only see a failure through their next printer command.
    ''' When KeepPortFPOpen is True, the close is skipped and the open returns at once because
    ''' Yesisopne is still set.
    ''' </summary>
    Friend Sub RIGiniciaPuerto()
        RIGCierraPuerto()
        RIGOpenPort()
    End Sub

    ''' <summary>
    ''' Clears KeepPortFPOpen for a single close-and-open cycle to force a real reconnection, then
    ''' restores the caller's setting.
    ''' </summary>
    Friend Sub RIGIniciarPuertosInForze()

        Dim KEEPPORT As Boolean = KeepPortFPOpen
        KeepPortFPOpen = False
        RIGiniciaPuerto()
        KeepPortFPOpen = KEEPPORT

    End Sub

    ''' <summary>
    ''' Hoyes gets the program date as ddMMyy, which matches the order RIGFunciones stores in
    ''' Pfdate. For example, Pfdate "150324" is shown as "15/03/2024". When Pfdate is empty,
    ''' lfechapf becomes "//20", and its "//" prefix selects the communication-error message. Every
    ''' mismatch returns False after a message.
    ''' </summary>
    Friend Function EPfechaPrinter() As Boolean
        ModMain.Hoyes.Length = 0
        ModMain.Hoyes.Append(Format(CDate(ModMain.eformatTime(Main.LblFecaja.Text)), "dd") & Format(CDate(ModMain.eformatTime(Main.LblFecaja.Text)), "MM") & Format(CDate(ModMain.eformatTime(Main.LblFecaja.Text)), "yy"))
        ModMain.AhoraEs.Length = 0
        ModMain.AhoraEs.Append(CStr(TimeOfDay))

        Dim lfechapf As String = Left(ModMain.Pfdate.ToString, 2) & "/" & Mid(ModMain.Pfdate.ToString, 3, 2) & "/20" & Mid(ModMain.Pfdate.ToString, 5, 2)
        Dim resultadoRR As Boolean

        If ModMain.Pfdate.ToString = ModMain.Hoyes.ToString Then
            resultadoRR = True
        Else

            If Left(lfechapf, 2) = "//" Then

                MsgBox("¡No Existe comunicación Activa con la Impresora Fiscal!" & vbNewLine & _
                   "¡Verifique que este encendida y correctamente conectada!", MsgBoxStyle.Critical + vbOKOnly, "Error de Comunicación")

            Else

                MsgBox("La Fecha de la Impresora fiscal no coincide con la fecha del programa" & vbNewLine & _
                               "Impresora fiscal: " & lfechapf & vbNewLine & _
                               "Fecha de Programa: " & Main.LblFecaja.Text & vbNewLine & _
                               "Deben coincidir las fechas para facturar", MsgBoxStyle.Critical + vbOKOnly, "Error de Fecha")

            End If


        End If

        Return resultadoRR

    End Function

    ''' <summary>
    ''' Reopens the port and reads status "N". hp22 chooses which counter feeds NControlft: 0 uses
    ''' field 8 plus one as the next invoice number, and 1 runs a second query "T" and uses its
    ''' field 6 plus one. Any other value fixes NDebitogeneral at 1. Val turns a non-numeric field
    ''' into 0, which gives 1.
    ''' </summary>
    Friend Function RIGFunciones(ByVal hp22 As Short) As Boolean

        RIGiniciaPuerto()

        Dim n As Short = 0

        Try
            Dim status As String = GetTheStatus("N")
            ' A reply with fewer fields than the indexes used below throws, and the Catch turns
            ' that into a message and False.
            Dim cadena() As String = Split(status, "|")
            If cadena(0) = "OK" Then
                ModMain.Pfdate.Length = 0
                ' Reorders the six characters of field 4 by swapping its outer pairs. For example,
                ' "240315" becomes "150324", the ddMMyy layout that EPfechaPrinter compares.
                ModMain.Pfdate.Append(Right(cadena(4), 2) & Mid(cadena(4), 3, 2) & Left(cadena(4), 2))
                ModMain.pftime.Length = 0
                ModMain.pftime.Append(cadena(5))
                ModMain.lAZz = CStr(Val(cadena(10)) + 1)

                If hp22 = 0 Then
                    ModMain.NFacturaGeneral = CStr(Val(cadena(8)) + 1)
                    ModMain.NControlft = ModMain.NFacturaGeneral

                ElseIf hp22 = 1 Then

                    status = GetTheStatus("T")
                    cadena = Split(status, "|")
                    If cadena(0) = "OK" Then
                        ModMain.NCreditoGeneral = CStr(Val(cadena(6)) + 1)
                        ModMain.NControlft = ModMain.NCreditoGeneral
                    Else
                        Return False
                    End If

                Else
                    ModMain.NDebitogeneral = 1
                    ModMain.NControlft = ModMain.NDebitogeneral
                End If

                ' The serial and RIF are fetched only while either buffer is still empty, so later
                ' calls skip that query.
                If ModMain.SerialMaquinaN.ToString = "" Or ModMain.FraudeRif.ToString = "" Then
                    RIGserialPrinter()
                End If

                Return True

            Else

                MsgBox("Mensaje de Error desde la Maquina fiscal (" & cadena(0) & ")", MsgBoxStyle.Exclamation + vbOKOnly, "Mensaje de Maquina " & cadena(0))
                ' Emptying Pfdate makes EPfechaPrinter report a communication error instead of a
                ' date mismatch.
                ModMain.Pfdate.Length = 0
                ModMain.pftime.Length = 0
                Return False


            End If

        Catch EXCE As Exception
            MsgBox(EXCE.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Stores field 1 as the serial and field 2, trimmed and with its hyphens removed, as the RIF.
    ''' For example, " J-123-4 " becomes "J1234". A non-"OK" reply returns False and leaves both
    ''' buffers untouched.
    ''' </summary>
    Private Function RIGserialPrinter() As Boolean
        Try
            Dim resultados As Boolean = False

            Dim status As String = ObtenerSerialyRif()
            Dim cadena() As String = Split(status, "|")

            If cadena(0) = "OK" Then
                ModMain.SerialMaquinaN.Length = 0
                ModMain.SerialMaquinaN.Append(cadena(1))
                ModMain.FraudeRif.Length = 0
                ModMain.FraudeRif.Append(Replace(cadena(2).Trim, "-", ""))
                resultados = True
            End If

            Return resultados

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the first field of the configuration reply to "S" is "OK".
    ''' </summary>
    Friend Function RIGProgramaPrint() As Boolean

        RIGiniciaPuerto()

        Try
            Dim estados As String = ConsultarConfiguraciones("S")
            Dim cadena() As String = Split(estados, "|")

            If cadena(0) = "OK" Then
                Return True
            Else
                Return False
            End If

        Catch EXCE As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Compares the whole reply with "OK", so any reply with extra fields counts as a failure.
    ''' </summary>
    Private Function RIGCancelDocFiscal() As Boolean

        Try
            Dim estados As String = CancelarDoc()
            If estados = "OK" Then
                Return True
            Else
                Return False
            End If

        Catch EXCE As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends the same command as RIGCerrarDNF, but tests the whole reply instead of its first
    ''' field.
    ''' </summary>
    Private Function RIGCancelDoc() As Boolean

        Try
            Dim estados As String = CerrarDNFl()
            If estados = "OK" Then
                Return True
            Else
                Return False
            End If

        Catch EXCE As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reopens the port first, so RIGTextoNF and RIGCerrarDNF rely on this call having succeeded.
    ''' </summary>
    Private Function RIGAbrirDNF() As Boolean

        RIGiniciaPuerto()

        Try
            Dim estados As String = AbrirDNFl()
            Dim cad() As String = Split(estados, "|")
            If cad(0) = "OK" Then
                Return True
            Else
                Return False
            End If

        Catch EXCE As Exception
            Return False
        End Try

    End Function

    Private Function RIGCerrarDNF() As Boolean

        Try
            Dim estados As String = CerrarDNFl()
            Dim cadEna() As String = Split(estados, "|")
            If cadEna(0) = "OK" Then
                Return True
            Else
                Return False
            End If

        Catch EXCE As Exception
            Return False
        End Try

    End Function

    Private Function RIGTextoNF(ByVal edlinea As String) As Boolean

        Try
            Dim estados As String = TextoDNFl(edlinea)
            Dim Cadena() As String = Split(estados, "|")
            If Cadena(0) = "OK" Then
                Return True
            Else
                Return False
            End If

        Catch EXCE As Exception
            Return False
        End Try

    End Function

#End Region

#Region "Printers Solo Facturas en Texto"

    ''' <summary>
    ''' Prints the serial sheet for the current NFacturaGeneral from the grid. Column 0 holds the
    ''' quantity, column 2 the description, column 7 the value after "Gtia:", and column 10 the
    ''' serials separated by "#". Rows with a blank column 10 are skipped.
    ''' </summary>
    Private Function RIG_hojaseriales(ByVal Obji As Object, ByVal clinti As String, ByVal cii As String, ByVal isizes As Integer) As Boolean

        Dim dblinea As DataGridView = CType(Obji, DataGridView)
        Dim SizeView As Short

        If isizes > 70 Then
            SizeView = 20
        Else
            SizeView = 40
        End If

        ' A close is still sent before returning False when the document could not be opened.
        If Not RIGAbrirDNF() Then
            RIGCerrarDNF()
            Return False
        End If

        Try

            Dim hojaOk As Boolean = True
            ' Because And evaluates both sides, every line is printed even after an earlier
            ' failure, and a single failed line makes the result False.
            hojaOk = RIGTextoNF("HOJA DE SERIALES SEGUN FACTURA N. " & ModMain.NFacturaGeneral) And hojaOk
            hojaOk = RIGTextoNF(" ") And hojaOk
            hojaOk = RIGTextoNF(Left(ModMain.NombreEmpresa.ToString, 40)) And hojaOk
            hojaOk = RIGTextoNF(ModMain.RifEmpresa.ToString) And hojaOk
            hojaOk = RIGTextoNF(Left(ModMain.DirEmpresa.ToString, 40)) And hojaOk
            hojaOk = RIGTextoNF(" ") And hojaOk

            If clinti <> Nothing Then
                hojaOk = RIGTextoNF(Left("CLIENTE: " & Left(clinti, 31), 40)) And hojaOk
            End If

            ' Names longer than 31 characters continue on a second line from character 32,
            ' upper-cased and cut to 40.
            If clinti <> Nothing AndAlso clinti.Length > 31 Then
                hojaOk = RIGTextoNF(Mid(UCase(clinti), 32, 40)) And hojaOk
            End If

            If cii <> Nothing Then
                hojaOk = RIGTextoNF(Left(ModMain.IVApais.ToString & " " & cii, 30) & "") And hojaOk
            End If

            hojaOk = RIGTextoNF("----------------------------------------") And hojaOk

            Dim iY As Integer
            For iY = 0 To dblinea.Rows.Count - 1

                If Trim(dblinea.Item(10, iY).Value) <> Nothing Then
                    hojaOk = RIGTextoNF(CDbl(dblinea.Item(0, iY).Value) & "  " & ModMain.ReemP(Left(dblinea.Item(2, iY).Value, 30))) And hojaOk
                    Dim seriales() As String = Split(dblinea.Item(10, iY).Value, "#")
                    ' Stops one item short of the end, so text after the last "#" is not printed.
                    ' For example, "A1#B2#" prints A1 and B2.
                    For iseriales As Integer = LBound(seriales) To UBound(seriales) - 1
                        hojaOk = RIGTextoNF(ModMain.ReemP(Left(" S/N: " & seriales(iseriales) & " Gtia: " & dblinea.Item(7, iY).Value, 40))) And hojaOk
                    Next
                End If

            Next

            hojaOk = RIGTextoNF("----------------------------------------") And hojaOk
            hojaOk = RIGTextoNF("  Fin de Hoja de Seriales ") And hojaOk

            hojaOk = RIGCerrarDNF() And hojaOk

            SerialesAdd.Length = 0

            Return hojaOk

        Catch EXCE As Exception
            MsgBox("Ocurrió un Error al copiar la factura", MsgBoxStyle.Critical + vbOKOnly, "Error al imprimir")
            RIGCerrarDNF()
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Each line pairs a label from a fresh ReciboDatos with the matching value from alldata, cut
    ''' to isizes characters. The results of the individual lines are ignored, so only the close
    ''' result decides the return value. An exception ends the document through RIGCancelDoc.
    ''' </summary>
    Friend Function RIG_ReciboPago(ByVal detmon As String, ByVal alldata As Object, ByVal isizes As Short) As Boolean

        Dim SizeView As Short
        If isizes > 70 Then
            SizeView = 20
        Else
            SizeView = 40
        End If

        If Not RIGAbrirDNF() Then
            Return False
        End If

        Try

            ' RECIBO is a fresh instance, so its fields hold the type's defaults. palldata
            ' carries the data of this receipt.
            Dim RECIBO As New ReciboDatos
            Dim palldata As ReciboDatosInlude = CType(alldata, ReciboDatosInlude)

            RIGTextoNF(Left(RECIBO.reciboNro & Format(Val(ModMain.NreciboX), "000000"), isizes))
            RIGTextoNF(Left(RECIBO.nombre, isizes))
            RIGTextoNF(Left(palldata.nombre, isizes))
            RIGTextoNF(Left(RECIBO.rifCedula & " " & palldata.rifCedula, isizes))
            RIGTextoNF(Left(RECIBO.concepto, isizes))
            RIGTextoNF(Left(palldata.concepto, isizes))
            RIGTextoNF(Left(RECIBO.fechaEmite & " " & palldata.fechaEmite, isizes))
            RIGTextoNF(Left(RECIBO.horaEmite & " " & palldata.horaEmite, isizes))
            RIGTextoNF(Left(RECIBO.ambitoDocumento, isizes))
            RIGTextoNF(Left(palldata.ambitoDocumentos, isizes))
            RIGTextoNF(Left(RECIBO.numeroDocumento, isizes))
            RIGTextoNF(Left(palldata.numeroDocumento, isizes))
            RIGTextoNF(Left(RECIBO.monedaDoc & " " & palldata.monedaDoc, isizes))
            RIGTextoNF(Left(RECIBO.tasaCambioMoneda & " " & palldata.tasaCambioMoneda, isizes))
            ' Optional amounts are printed only when their text is non-empty.
            If palldata.fechaInicio <> "" Then
                RIGTextoNF(Left(RECIBO.fechaInicio & " " & palldata.fechaInicio, isizes))
            End If
            'Deuda inicial
            If palldata.totalDeudaInicial <> "" Then
                RIGTextoNF(Left(RECIBO.totalDeudaInicial & " " & palldata.totalDeudaInicial, isizes))
            End If
            'TOTAL Pagos Previos 
            If palldata.totalPagosPrevios <> "" Then
                RIGTextoNF(Left(RECIBO.totalPagosPrevios & " " & palldata.totalPagosPrevios, isizes))
            End If
            'Total Recibo
            If palldata.totalRecibo <> "" Then
                RIGTextoNF(Left(RECIBO.totalRecibo & " " & palldata.totalRecibo, isizes))
            End If
            'Total Saldo actual
            If palldata.totalDeuda <> "" Then
                RIGTextoNF(Left(RECIBO.totalDeuda & " " & palldata.totalDeuda, isizes))
            End If

            If palldata.listadoPagosCodif <> "" Then
                RIGTextoNF(Left(RECIBO.titulodeMediosPagosCobros, isizes))
                Dim i As Integer
                ' Payments are separated by " -!>". The fields inside each payment are joined with
                ' "-", which leaves a trailing dash.
                Dim Pagodef() As String = Split(palldata.listadoPagosCodif, " -!>")
                For i = 0 To UBound(Pagodef)
                    Dim Pagodet() As String = Split(Pagodef(i), "|")
                    Dim sim As Integer
                    Dim msg As String = ""
                    For sim = 0 To UBound(Pagodet)
                        msg &= Pagodet(sim) & "-"
                    Next

                    If msg <> "" Then
                        RIGTextoNF(Left(msg, isizes))

                        Dim zm As Integer
                        Dim cb As Integer
                        Dim ras As Integer

                        ' Prints the text beyond the first isizes characters in chunks of isizes.
                        ' For example, with isizes 10 and a first wrapped payment of 25
                        ' characters, cb 20 prints characters 11–20 and cb 25 prints characters
                        ' 21–25.
                        If msg.Length > isizes Then
                            For cb = isizes + 1 To msg.Length
                                If zm = isizes - 1 Or cb = msg.Length Then
                                    ras = 1
                                    zm = 0
                                Else
                                    zm = zm + 1
                                End If
                                If ras = 1 Then
                                    RIGTextoNF(Mid(msg, cb - ((cb - isizes - 1) Mod isizes), isizes))
                                    ras = 0
                                End If
                            Next
                        End If
                    End If

                Next
            End If

            RIGTextoNF(Left(RECIBO.totalRecibo, isizes))
            RIGTextoNF(Left(palldata.totalRecibo, isizes))
            RIGTextoNF(Left(ModMain.NombreEmpresa.ToString & " - " & ModMain.RifEmpresa.ToString, isizes))

            If Not RIGCerrarDNF() Then
                Return False
            Else
                Return True
            End If


        Catch EXCE As Exception
            RIGCancelDoc()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints the title, each non-empty header, and then one line per grid row. MatricesDatos lists
    ''' the grid columns to print, and MsizesDatos gives each column's width as a percentage of
    ''' isizes. Both arrays are indexed up to UBound(MatricesDatos).
    ''' </summary>
    Friend Function RIG_PrintCosas(ByVal isizes As Short, ByVal HeadersSTR As String, ByVal TituloSTR As String, ByVal MatricesDatos() As Integer, ByVal MsizesDatos() As Integer, ByVal Dblinea As Object) As Boolean

        Dim dblinea1 As DataGridView = CType(Dblinea, DataGridView)

        If Not RIGAbrirDNF() Then
            Return False
        End If

        Try

            Dim headers() As String = Split(HeadersSTR, "|")

            RIGTextoNF(Left(TituloSTR, isizes))

            Dim h As Integer

            For h = 0 To headers.Length - 1
                If headers(h) <> "" Then
                    RIGTextoNF(Left(headers(h), isizes))
                End If
            Next

            Dim ajust As Integer
            Dim j As Integer
            Dim nuevadata() As String

            ajust = UBound(MatricesDatos)
            ReDim nuevadata(ajust)

            For h = 0 To dblinea1.Rows.Count - 1

                Dim nueva As String = ""

                For j = 0 To ajust

                    Dim zz As Integer = MsizesDatos(j)
                    Dim kk As Integer = MatricesDatos(j)

                    ' A zero percentage becomes 1. With isizes 40, that gives CInt(0.4) = 0
                    ' characters, so the column prints empty but its separator space remains. A
                    ' percentage of 25 gives 10 characters.
                    If zz = 0 Then zz = 1
                    Dim porcent As Double = isizes / 100
                    Dim cant As Integer = CInt(zz * porcent)
                    Dim onetwo As Boolean = True

                    ' Numeric cells are right-aligned in their width, and all other cells are
                    ' left-aligned and padded with spaces.
                    If IsNumeric(dblinea1.Item(kk, h).Value) = True Then

                        nuevadata(j) = Right(Space(cant) & dblinea1.Item(kk, h).Value, cant)

                    Else

                        nuevadata(j) = Left(dblinea1.Item(kk, h).Value & Space(cant), cant)

                    End If

                    nueva &= nuevadata(j) & Space(1)

                Next

                RIGTextoNF(nueva)

            Next

            ' A blank line is sent before the document is closed.
            RIGTextoNF("   ")

            If Not RIGCerrarDNF() Then
                Return False
            Else
                Return True
            End If


        Catch EXCE As Exception
            RIGCerrarDNF()
            Return False
        End Try

    End Function


#End Region

#End Region


End Class
#End Region
