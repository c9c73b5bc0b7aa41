' Sends configuration, report, barcode and payment commands to a fiscal printer, mostly as text
' commands through SendCmdToLast with 50 ms pauses between steps. The public configuration methods
' and the cheque method call BIO_Iniciopts before sending and BIO_Closeport on every exit path
' they take. BIO_MediosdePagos and BIO_ExtraDatosdePagos make neither call, so they run inside a
' port session the caller has already opened. BIO_LeerFlagsAll reads the printer's flag array into
' shared fields such as SItipCodBar, and BIO_CodigoBarra reads SItipCodBar, so the flags must be
' read before barcode data is built.
Partial Public Class FiscalPrintres_Lannerel

    ''' <summary>
    ''' Builds the command "R" + tipa + start date + end date; the parsed Date values diai and diaf
    ''' do not feed into the command.
    ''' </summary>
    Friend Function BIO_RepMemAuditoriaFecha(ByVal lfecha1 As String, ByVal lfecha2 As String, ByVal tipa As String) As Boolean
        Dim RetSts As Boolean
        BIO_Iniciopts()


        Dim diai As Date
        diai = eformatTime(lfecha1)
        Dim diaf As Date
        diaf = eformatTime(lfecha2)

        '26/01/05
        lfecha1 = Trim(Replace(lfecha1, "/", ""))
        lfecha2 = Trim(Replace(lfecha2, "/", ""))
        ' With "dd/mm/yyyy" input, removing the slashes gives "26012005"; Remove(4, 2) then drops
        ' the first two year digits, leaving "260105". String.Remove throws if the cleaned text is
        ' shorter than six characters.
        lfecha1 = lfecha1.Remove(4, 2)
        lfecha2 = lfecha2.Remove(4, 2)
        ' For example, 26/01/2005 to 31/01/2005 gives "R" & tipa & "260105310105".
        RetSts = SendCmdToLast("R" & tipa & lfecha1 & lfecha2, 50)
        System.Threading.Thread.Sleep(50)

        BIO_Closeport()
        Return RetSts
    End Function

    ''' <summary>
    ''' Sends all three tax rates in one command, so they are changed together or not at all.
    ''' </summary>
    Friend Function BIO_CambiarTasasIva(ByVal t1 As Double, ByVal t2 As Double, ByVal t3 As Double) As Boolean

        Dim RetSts As Boolean
        Dim ctsa1 As String
        Dim ctsa2 As String
        Dim ctsa3 As String
        ' The decimal separator is stripped before sending, so under a culture with a comma decimal separator
        ' 16 becomes "16,00" and then "1600".
        ctsa1 = Replace(Replace(Format(t1, "00.00"), ",", ""), ".", "")
        ctsa2 = Replace(Replace(Format(t2, "00.00"), ",", ""), ".", "")
        ctsa3 = Replace(Replace(Format(t3, "00.00"), ",", ""), ".", "")
        BIO_Iniciopts()
        ' Each rate is written as "0" followed by its four digits, so 16, 8 and 31 give
        ' "PT016000080003100". A rate of 100 or more formats to five digits and shifts the fields
        ' after it.
        RetSts = SendCmdToLast("PT" & 0 & ctsa1 & 0 & ctsa2 & 0 & ctsa3, 50)
        System.Threading.Thread.Sleep(50)

        BIO_Closeport()
        If RetSts = True Then
            BIO_CambiarTasasIva = True
        Else
            BIO_CambiarTasasIva = False
        End If
    End Function

    ''' <summary>
    ''' Sets the printer's date first and its time second, each as a separate command.
    ''' </summary>
    Friend Function BIO_CambiarFechaHora(ByVal cfecha As String, ByVal chora As String) As Boolean

        cfecha = Replace(cfecha, "/", "")
        ' "26/01/2025" becomes "26012025", and then "2601" + "25" = "260125". A date already in
        ' "dd/mm/yy" form gives the same result.
        cfecha = Left(cfecha, 4) + Right(cfecha, 2)
        chora = Replace(chora, ":", "")
        ' "14:30:15" becomes "143015". Seconds are kept only when the caller supplies them.
        chora = Left(chora, 6)
        Dim RetSts As Boolean
        BIO_Iniciopts()
        RetSts = SendCmdToLast("PG" & cfecha, 50)
        System.Threading.Thread.Sleep(50)
        ' The time command is sent only after the printer accepts the date command.
        If RetSts = True Then
            RetSts = SendCmdToLast("PF" & chora, 50)
            BIO_Closeport()
            BIO_CambiarFechaHora = True
        Else
            BIO_Closeport()
            BIO_CambiarFechaHora = False
        End If
    End Function

    ''' <summary>
    ''' Writes eight header lines, numbered 01 to 08, each cut to 40 characters by Left. Shorter or
    ''' empty lines are sent as they are.
    ''' </summary>
    Friend Function BIO_CambiarEncabezados(ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String, ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String) As Boolean

        Dim RetSts As Boolean

        BIO_Iniciopts()
        RetSts = SendCmdToLast("PH01" & Left(t1, 40), 50)
        System.Threading.Thread.Sleep(50)
        If RetSts = True Then
            RetSts = SendCmdToLast("PH02" & Left(t2, 40), 50)
            RetSts = SendCmdToLast("PH03" & Left(t3, 40), 50)
            RetSts = SendCmdToLast("PH04" & Left(t4, 40), 50)
            RetSts = SendCmdToLast("PH05" & Left(t5, 40), 50)
            RetSts = SendCmdToLast("PH06" & Left(t6, 40), 50)
            RetSts = SendCmdToLast("PH07" & Left(t7, 40), 50)
            RetSts = SendCmdToLast("PH08" & Left(t8, 40), 50)
            BIO_Closeport()
            BIO_CambiarEncabezados = True
        Else
            BIO_Closeport()
            BIO_CambiarEncabezados = False
        End If
    End Function

    ''' <summary>
    ''' Writes eight footer lines using numbers 91 to 98, in the same way as the headers but with a
    ''' 50 ms pause after each line.
    ''' </summary>
    Friend Function BIO_CambiarPiedePagina(ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String, ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String) As Boolean

        Dim RetSts As Boolean

        BIO_Iniciopts()
        RetSts = SendCmdToLast("PH91" & Left(t1, 40), 50)
        System.Threading.Thread.Sleep(50)
        If RetSts = True Then
            RetSts = SendCmdToLast("PH92" & Left(t2, 40), 50)
            System.Threading.Thread.Sleep(50)
            RetSts = SendCmdToLast("PH93" & Left(t3, 40), 50)
            System.Threading.Thread.Sleep(50)
            RetSts = SendCmdToLast("PH94" & Left(t4, 40), 50)
            System.Threading.Thread.Sleep(50)
            RetSts = SendCmdToLast("PH95" & Left(t5, 40), 50)
            System.Threading.Thread.Sleep(50)
            RetSts = SendCmdToLast("PH96" & Left(t6, 40), 50)
            System.Threading.Thread.Sleep(50)
            RetSts = SendCmdToLast("PH97" & Left(t7, 40), 50)
            System.Threading.Thread.Sleep(50)
            RetSts = SendCmdToLast("PH98" & Left(t8, 40), 50)
            BIO_Closeport()
            BIO_CambiarPiedePagina = True
        Else
            BIO_Closeport()
            BIO_CambiarPiedePagina = False
        End If
    End Function
    ''' <summary>
    ''' Prefixes cmd to barcode data shaped for the barcode type that BIO_LeerFlagsAll stored in
    ''' SItipCodBar. If SItipCodBar is outside 0 to 5, the result is an empty string.
    ''' </summary>
    Function BIO_CodigoBarra(ByVal inuma As String, ByVal cmd As String) As String
        Dim cadena As String
        cadena = ""

        ' Type 0 accepts only numeric input and pads it to 12 digits, so "123" becomes cmd +
        ' "000000000123". Non-numeric input returns an empty string, which lets callers skip the
        ' command.
        If SItipCodBar = 0 Then
            '"No tiene codigo barra"
            If IsNumeric(inuma) = True Then
                cadena = cmd + Left(Format(Val(inuma), "000000000000"), 12)
            Else
                cadena = ""
            End If
        ElseIf SItipCodBar = 1 Then
            '"Code 39"
            cadena = cmd + Left(inuma, 20)
        ElseIf SItipCodBar = 2 Then
            '"UPC-A"
            cadena = cmd + Left(inuma, 20)
        ElseIf SItipCodBar = 3 Then
            '"EAN-13"
            cadena = cmd + Left(inuma, 20)
        ElseIf SItipCodBar = 4 Then
            '"PDF417"
            cadena = cmd + Left(inuma, 120)
        ElseIf SItipCodBar = 5 Then
            '"QR"
            cadena = cmd + Left(inuma, 120)
        End If

        BIO_CodigoBarra = cadena
    End Function
    ''' <summary>
    ''' Reads the printer's flag array and caches the values that other methods depend on. It
    ''' returns False if the status read or any array index throws; fields assigned before the
    ''' exception keep their new values.
    ''' </summary>
    Function BIO_LeerFlagsAll() As Boolean
        Try
            Dim VarFlags As TfhkaNet.IF.VE.S3PrinterData = Impr_thfka.GetS3PrinterData
            System.Threading.Thread.Sleep(50)
            Dim VlFlags() As System.Int32 = VarFlags.AllSystemFlags
            ' SIcodigobarra is cleared first, so only the printer models listed below switch it
            ' back on. For a model not listed, SItipCodBar keeps whatever value it had before.
            SIcodigobarra = False

            VlFlag21 = Val(VlFlags(21))
            VlFlag50 = Val(VlFlags(50))

            ' ImpFact is compared by its exact display text, so a model name that differs in any
            ' character matches no branch.
            If ImpFact.ToString = "Impresora Fiscal OKI" Then
                ' For this model only the paper size is read, from flag 44. A value other than 0
                ' or 1 leaves SItamPapel unchanged.
                If VlFlags(44) = 0 Then
                    SItamPapel = 0
                ElseIf VlFlags(44) = 1 Then
                    SItamPapel = 1
                End If
            ElseIf ImpFact.ToString = "Impresora Fiscal Dascom Tally 1125" Or ImpFact.ToString = "Impresora Fiscal Dascom Tally 1125_OLD" Then
                SIcodigobarra = True
                If VlFlags(43) = 0 Then '"No tiene codigo barra"
                    SItipCodBar = 0
                ElseIf VlFlags(43) = 1 Then '"Code 39"
                    SItipCodBar = 1
                ElseIf VlFlags(43) = 3 Then '"EAN-13"
                    SItipCodBar = 3
                Else
                    SItipCodBar = 2 '"UPC-A"
                End If
            ElseIf ImpFact.ToString = "Impresora Fiscal Dascom DT230" Then
                SIcodigobarra = True
                If VlFlags(43) = 0 Then '"No tiene codigo barra"
                    SItipCodBar = 0
                ElseIf VlFlags(43) = 1 Then '"Code 39"
                    SItipCodBar = 1
                ElseIf VlFlags(43) = 3 Then '"EAN-13"
                    SItipCodBar = 3
                ElseIf VlFlags(43) = 4 Then '"PDF417"
                    SItipCodBar = 4
                ElseIf VlFlags(43) = 5 Then '"QR"
                    SItipCodBar = 5
                Else
                    SItipCodBar = 2 '"UPC-A"
                End If
            ElseIf ImpFact.ToString = "Impresora Fiscal BIXOLON SRP-350" Then
                SIcodigobarra = True
                If VlFlags(43) = 0 Then '"No tiene codigo barra"
                    SItipCodBar = 0
                ElseIf VlFlags(43) = 1 Then '"Code 39"
                    SItipCodBar = 1
                Else
                    SItipCodBar = 2 '"UPC-A"
                End If
            ElseIf ImpFact.ToString = "Impresora Fiscal BIXOLON SRP-812" Then
                SIcodigobarra = True
                If VlFlags(43) = 0 Then '"No tiene codigo barra"
                    SItipCodBar = 0
                ElseIf VlFlags(43) = 1 Then '"Code 39"
                    SItipCodBar = 1
                ElseIf VlFlags(43) = 3 Then '"EAN-13"
                    SItipCodBar = 3
                ElseIf VlFlags(43) = 4 Then '"PDF417"
                    SItipCodBar = 4
                ElseIf VlFlags(43) = 5 Then '"QR"
                    SItipCodBar = 5
                Else
                    SItipCodBar = 2 '"UPC-A"
                End If
            ElseIf ImpFact.ToString = "Impresora Fiscal HKA 112" Then
                SIcodigobarra = True
                If VlFlags(43) = 0 Then '"No tiene codigo barra"
                    SItipCodBar = 0
                ElseIf VlFlags(43) = 1 Then '"Code 39"
                    SItipCodBar = 1
                ElseIf VlFlags(43) = 3 Then '"EAN-13"
                    SItipCodBar = 3
                ElseIf VlFlags(43) = 4 Then '"PDF417"
                    SItipCodBar = 4
                Else
                    SItipCodBar = 2 '"UPC-A"
                End If
            ElseIf ImpFact.ToString = "Impresora Fiscal HKA 80" Then
                SIcodigobarra = True
                If VlFlags(43) = 0 Then '"No tiene codigo barra"
                    SItipCodBar = 0
                ElseIf VlFlags(43) = 1 Then '"Code 39"
                    SItipCodBar = 1
                ElseIf VlFlags(43) = 3 Then '"EAN-13"
                    SItipCodBar = 3
                ElseIf VlFlags(43) = 4 Then '"PDF417"
                    SItipCodBar = 4
                ElseIf VlFlags(43) = 5 Then '"QR"
                    SItipCodBar = 5
                Else
                    SItipCodBar = 2 '"UPC-A"
                End If
            ElseIf ImpFact.ToString = "Impresora Fiscal STAR HSP7000" Then
                SIcodigobarra = True
                If VlFlags(43) = 0 Then '"No tiene codigo barra"
                    SItipCodBar = 0
                ElseIf VlFlags(43) = 1 Then '"Code 39"
                    SItipCodBar = 1
                Else
                    SItipCodBar = 2 '"UPC-A"
                End If
            ElseIf ImpFact.ToString = "Impresora Fiscal Custom Kube" Then
                SIcodigobarra = True
                If VlFlags(43) = 0 Then '"No tiene codigo barra"
                    SItipCodBar = 0
                ElseIf VlFlags(43) = 1 Then '"Code 39"
                    SItipCodBar = 1
                Else
                    SItipCodBar = 2 '"UPC-A"
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Sends the payment part of a document. In single mode it sends one payment code with no
    ''' amount. In itemized mode it sends one amount command per non-zero slot of MontosPagados,
    ''' plus any IGTF amount, and finishes with the value returned by BIO_ReadStatusS2Invoice(0).
    ''' </summary>
    Private Function BIO_MediosdePagos(ByVal MedioP As String, ByVal MontosPagados As Double(), ByVal MontosPagadosDET As String(), ByVal Mipago As Double, ByVal MontoPagado As Double, ByVal ElIGTF As Double) As Boolean

        Dim cmd As String
        Dim RetSts As Boolean
        Dim reintento As Integer
        Dim cf As Integer
        Dim canti_er_error As Integer 'clsFiscalPrinter.FPrinterEvent '17/04/08
        Dim cantidadError As Integer 'clsFiscalPrinter.FPrinterEvent '17/04/08
        Dim MontosPagadosTotal As Double
        Dim ElmontoIGTF As Double

        Dim elformato As String
        elformato = DevFormatePayforFlag()

        Dim cli1 As New Prod_listados
        Dim PorCaso As Byte
        ' Itemized mode (PorCaso = 1) is chosen when MedioP matches category 11, when Mipago
        ' exceeds MontoPagado, or when ElIGTF is positive. Every other case uses a single payment
        ' code.
        PorCaso = 1
        If MedioP <> cli1.DevCategoriaMedioPagoSTR(11) Then
            PorCaso = 0
            If Mipago > MontoPagado Then
                PorCaso = 1
            End If
            If ElIGTF > 0 Then
                PorCaso = 1
            End If
        End If

        If PorCaso = 0 Then
            ' The payment name is matched against the category texts in order, so the first Case
            ' that matches decides the code. A name that matches none of them is sent as "104".
            Select Case MedioP
                Case cli1.DevCategoriaMedioPagoSTR(0)
                    '"Efectivo"
                    cmd = "109"
                Case cli1.DevCategoriaMedioPagoSTR(1)
                    '"cheque"
                    cmd = "101"
                Case cli1.DevCategoriaMedioPagoSTR(2)
                    '"Tarjeta de Credito"
                    cmd = "102"
                Case cli1.DevCategoriaMedioPagoSTR(3)
                    '"tarjeta de debito"
                    cmd = "103"
                Case cli1.DevCategoriaMedioPagoSTR(4)
                    '"deposito"
                    cmd = "104"
                Case cli1.DevCategoriaMedioPagoSTR(10)
                    '"Mix"
                    cmd = "105"
                Case cli1.DevCategoriaMedioPagoSTR(6)
                    '"PermutaR"
                    cmd = "106"
                Case cli1.DevCategoriaMedioPagoSTR(5)
                    '"PermutaC"
                    cmd = "107"
                Case cli1.DevCategoriaMedioPagoSTR(7)
                    '"NotadeCredito"
                    cmd = "108"
                Case cli1.DevCategoriaMedioPagoSTR(4)
                    '"transferencia"
                    cmd = "110"
                Case cli1.DevCategoriaMedioPagoSTR(10)
                    '"mix"
                    cmd = "111"
                Case Else
                    cmd = "104"
            End Select
            RetSts = SendCmdToLast(cmd, 50)
            System.Threading.Thread.Sleep(50)
            reintento = 0
            Do
                System.Threading.Thread.Sleep(50)
                reintento = reintento + 1
            Loop Until (RetSts) Or reintento = 50
            Return RetSts
        Else
            Dim lcantelementos As Integer
            Dim lcant_err As Integer
            Dim sumadoTotal As Integer
            ' The slots in MontosPagados are summed. If the total is less than MontoPagado, the
            ' difference is added to slot 3. The caller's array is changed, because an array
            ' passed ByVal still refers to the same array. For example, with slots 0 and 3 holding
            ' 50 and 20 and MontoPagado at 100, slot 3 becomes 50.
            MontosPagadosTotal = 0
            For lcantelementos = 0 To UBound(MontosPagados)
                If IsNumeric(MontosPagados(lcantelementos)) Then
                    MontosPagadosTotal = MontosPagadosTotal + MontosPagados(lcantelementos)
                End If
            Next
            If MontosPagadosTotal < MontoPagado Then
                Dim Sumafalta As Double
                Sumafalta = MontoPagado - MontosPagadosTotal
                MontosPagados(3) += Sumafalta
            End If
            ElmontoIGTF = 0
            ' The IGTF amount is sent first with code 220. All amounts are formatted with
            ' DevFormatePayforFlag's format and their separators are removed, so 12.50 under a
            ' two-decimal format is sent as "2201250".
            If ElIGTF > 0 Then
                cmd = "220" & Replace(Replace(Format(ElIGTF, elformato), ",", ""), ".", "")

                RetSts = SendCmdToLast(cmd, 50)
                reintento = 0
                Do
                    System.Threading.Thread.Sleep(50)
                    reintento = reintento + 1
                Loop Until (RetSts) Or reintento = 50
                sumadoTotal = sumadoTotal + 1
                ' Each rejected amount command adds one to lcant_err and adds its amount to
                ' ElmontoIGTF.
                If RetSts = False Then
                    lcant_err = lcant_err + 1
                    ElmontoIGTF = ElmontoIGTF + ElIGTF
                End If
            End If

            ' Slot n is sent with code 201 + n, from slot 0 (201) to slot 7 (208) and then slots 9
            ' (210) and 10 (211). Slot 8 is never sent.
            If MontosPagados(0) > 0 Then
                cmd = "201" & Replace(Replace(Format(MontosPagados(0), elformato), ",", ""), ".", "")

                RetSts = SendCmdToLast(cmd, 50)
                reintento = 0
                Do
                    System.Threading.Thread.Sleep(50)
                    reintento = reintento + 1
                Loop Until (RetSts) Or reintento = 50
                sumadoTotal = sumadoTotal + 1
                If RetSts = False Then
                    lcant_err = lcant_err + 1
                    ElmontoIGTF = ElmontoIGTF + MontosPagados(0)
                End If
            End If
            If MontosPagados(1) > 0 Then
                cmd = "202" & Replace(Replace(Format(MontosPagados(1), elformato), ",", ""), ".", "")
                RetSts = SendCmdToLast(cmd, 50)
                reintento = 0
                Do
                    System.Threading.Thread.Sleep(50)
                    reintento = reintento + 1
                Loop Until (RetSts) Or reintento = 50
                sumadoTotal = sumadoTotal + 1
                If RetSts = False Then
                    lcant_err = lcant_err + 1
                    ElmontoIGTF = ElmontoIGTF + MontosPagados(1)
                End If
            End If
            If MontosPagados(2) > 0 Then
                cmd = "203" & Replace(Replace(Format(MontosPagados(2), elformato), ",", ""), ".", "")
                RetSts = SendCmdToLast(cmd, 50)
                reintento = 0
                Do
                    System.Threading.Thread.Sleep(50)
                    reintento = reintento + 1
                Loop Until (RetSts) Or reintento = 50
                sumadoTotal = sumadoTotal + 1
                If RetSts = False Then
                    lcant_err = lcant_err + 1
                    ElmontoIGTF = ElmontoIGTF + MontosPagados(2)
                End If
            End If
            If MontosPagados(3) > 0 Then
                Dim pasamonto As Double
                pasamonto = MontosPagados(3)

                cmd = "204" & Replace(Replace(Format(MontosPagados(3), elformato), ",", ""), ".", "")
                RetSts = SendCmdToLast(cmd, 50)
                reintento = 0
                Do
                    System.Threading.Thread.Sleep(50)
                    reintento = reintento + 1
                Loop Until (RetSts) Or reintento = 50
                sumadoTotal = sumadoTotal + 1
                If RetSts = False Then
                    lcant_err = lcant_err + 1
                    ElmontoIGTF = ElmontoIGTF + pasamonto
                End If
            End If
            If MontosPagados(4) > 0 Then
                Dim pasamonto As Double
                pasamonto = MontosPagados(4)
                ' When IGTF is charged, it is subtracted from slot 4 and the result is rounded by
                ' My_Formati to decTot. For example, 30 with an IGTF of 1.20 is sent as 28.80, and
                ' a result of zero or less skips the slot.
                If ElIGTF > 0 Then
                    pasamonto = My_Formati(MontosPagados(4) - ElIGTF, decTot, 0)
                End If
                If pasamonto > 0 Then
                    cmd = "205" & Replace(Replace(Format(pasamonto, elformato), ",", ""), ".", "")
                    RetSts = SendCmdToLast(cmd, 50)
                    reintento = 0
                    Do
                        System.Threading.Thread.Sleep(50)
                        reintento = reintento + 1
                    Loop Until (RetSts) Or reintento = 50
                    sumadoTotal = sumadoTotal + 1
                    If RetSts = False Then
                        lcant_err = lcant_err + 1
                        ElmontoIGTF = ElmontoIGTF + pasamonto
                    End If
                End If
            End If
            If MontosPagados(5) > 0 Then
                cmd = "206" & Replace(Replace(Format(MontosPagados(5), elformato), ",", ""), ".", "")
                RetSts = SendCmdToLast(cmd, 50)
                reintento = 0
                Do
                    System.Threading.Thread.Sleep(50)
                    reintento = reintento + 1
                Loop Until (RetSts) Or reintento = 50
                sumadoTotal = sumadoTotal + 1
                If RetSts = False Then
                    lcant_err = lcant_err + 1
                    ElmontoIGTF = ElmontoIGTF + MontosPagados(5)
                End If
            End If
            If MontosPagados(6) > 0 Then
                cmd = "207" & Replace(Replace(Format(MontosPagados(6), elformato), ",", ""), ".", "")
                RetSts = SendCmdToLast(cmd, 50)
                reintento = 0
                Do
                    System.Threading.Thread.Sleep(50)
                    reintento = reintento + 1
                Loop Until (RetSts) Or reintento = 50
                sumadoTotal = sumadoTotal + 1
                If RetSts = False Then
                    lcant_err = lcant_err + 1
                    ElmontoIGTF = ElmontoIGTF + MontosPagados(6)
                End If
            End If
            If MontosPagados(7) > 0 Then
                cmd = "208" & Replace(Replace(Format(MontosPagados(7), elformato), ",", ""), ".", "")
                RetSts = SendCmdToLast(cmd, 50)
                reintento = 0
                Do
                    System.Threading.Thread.Sleep(50)
                    reintento = reintento + 1
                Loop Until (RetSts) Or reintento = 50
                sumadoTotal = sumadoTotal + 1
                If RetSts = False Then
                    lcant_err = lcant_err + 1
                    ElmontoIGTF = ElmontoIGTF + MontosPagados(7)
                End If
            End If

            If MontosPagados(9) > 0 Then
                cmd = "210" & Replace(Replace(Format(MontosPagados(9), elformato), ",", ""), ".", "")
                RetSts = SendCmdToLast(cmd, 50)
                reintento = 0
                Do
                    System.Threading.Thread.Sleep(50)
                    reintento = reintento + 1
                Loop Until (RetSts) Or reintento = 50
                sumadoTotal = sumadoTotal + 1
                If RetSts = False Then
                    lcant_err = lcant_err + 1
                    ElmontoIGTF = ElmontoIGTF + MontosPagados(9)
                End If
            End If

            If MontosPagados(10) > 0 Then
                Dim pasamonto As Double
                pasamonto = MontosPagados(10)
                ' Slot 10 has its IGTF amount subtracted and is skipped on a non-positive result,
                ' in the same way as slot 4.
                If ElIGTF > 0 Then
                    pasamonto = My_Formati(MontosPagados(10) - ElIGTF, decTot, 0)
                End If
                If pasamonto > 0 Then
                    cmd = "211" & Replace(Replace(Format(pasamonto, elformato), ",", ""), ".", "")
                    RetSts = SendCmdToLast(cmd, 50)
                    reintento = 0
                    Do
                        System.Threading.Thread.Sleep(50)
                        reintento = reintento + 1
                    Loop Until (RetSts) Or reintento = 50
                    sumadoTotal = sumadoTotal + 1
                    If RetSts = False Then
                        lcant_err = lcant_err + 1
                        ElmontoIGTF = ElmontoIGTF + pasamonto
                    End If
                End If
            End If
            Dim Lavari As Double
            ' After the slots, the printer's S2 status value is read. If it is positive, it is
            ' sent with code 204, the same code as slot 3, and only this command's result is
            ' returned. Otherwise the method returns True whatever the earlier commands returned.
            Lavari = BIO_ReadStatusS2Invoice(0)
            If Lavari > 0 Then
                cmd = "204" & Replace(Replace(Format(Lavari, elformato), ",", ""), ".", "")
                RetSts = SendCmdToLast(cmd, 50)
                reintento = 0
                Do
                    System.Threading.Thread.Sleep(50)
                    reintento = reintento + 1
                Loop Until (RetSts) Or reintento = 50
                BIO_MediosdePagos = RetSts
            Else
                BIO_MediosdePagos = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Sends each non-empty detail text as "i", a two-digit line number, and the first 48
    ''' characters of the text. Numbering continues after dondevoyenI, so a start of 3 with {"",
    ''' "Ref 123"} sends "i04Ref 123". Empty entries use no number, and because the counter is ByVal
    ''' the caller's value does not change.
    ''' </summary>
    Private Sub BIO_ExtraDatosdePagos(ByVal MontosPagadosDET As String(), ByVal dondevoyenI As Integer)

        Dim cmd As String
        Dim RetSts As Boolean

        Dim elformato As String
        elformato = DevFormatePayforFlag()
        Dim cli1 As New Prod_listados
        Dim reintento As Integer
        Dim ili As Integer
        For ili = 0 To UBound(MontosPagadosDET)
            cmd = MontosPagadosDET(ili)
            If cmd <> "" Then
                dondevoyenI = dondevoyenI + 1
                RetSts = SendCmdToLast("i" & Format(dondevoyenI, "00") & Left(cmd, 48), 50)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Prints a cheque on the slip station. It returns True only when the cheque data command is
    ''' accepted, and it closes the port on every path, including exceptions.
    ''' </summary>
    Friend Function BIO_ChequeSlip(ByVal etotalcheque As Double, ByVal ecliente As String, ByVal lafecha As String) As Boolean
        Dim RetSts As Boolean
        RetSts = False
        BIO_Iniciopts()
        ' A read status of True leads to BIO_CancelTR before anything is printed.
        If BIO_GetReadStatus() = True Then
            BIO_CancelTR()
        End If
        Try
            Dim nuevotp As TfhkaNet.IF.VE.S6PrinterData = Impr_thfka.GetS6PrinterData
            ' The S6 status must report Bit_Slip = 1. Otherwise the user is warned and the method
            ' returns before any cheque command is sent.
            If Val(nuevotp.Bit_Slip) <> 1 Then
                MsgBox("¡No esta Colocado el Cheque en el Slip de Impresión!", MsgBoxStyle.Exclamation, "No esta el Cheque en el Slip")
                BIO_Closeport()
                Return False
            End If
            '1 control de comando imprimir cheque
            RetSts = SendCmdToLast(":1", 50)
            If RetSts = False Then
                BIO_Closeport()
                Return False
            End If
            'envio el comando 
            Dim CtxEtotalcheque As String
            ' The amount is formatted with IdBsFormat, and its separators are removed in the next
            ' command.
            CtxEtotalcheque = Format(etotalcheque, IdBsFormat)
            ' The data is "<02113", then the amount with separators removed, then the customer and the
            ' date. The customer and the date are each cut or space-padded to exactly 50
            ' characters; for example, "Ana" is followed by 47 spaces.
            RetSts = SendCmdToLast("<" & 0 & 2 & 1 & 1 & 3 & Replace(Replace(CtxEtotalcheque, ",", ""), ".", "") + Left(ecliente + Space(50), 50) + Left(lafecha + Space(50), 50), 50)

            System.Threading.Thread.Sleep(50)

            'le coloco el fin
            SendCmdToLast(":0", 50)

            'cierro comando imprimir cheque
            BIO_Closeport()
            If RetSts = True Then
                Return True
            Else
                Return False
            End If
        Catch Mw As Exception
            BIO_Closeport()
            Return False
        End Try
    End Function

End Class
