' Sends configuration, report, barcode, payment and cheque commands to a fiscal printer through
' SendCmdToLast, and reads printer flag data into shared fields. Each command is a short code
' followed by text cut to a fixed width, or by numbers with their separators removed. The report,
' rate, date, header, footer and cheque methods open the port with BIO_Iniciopts and close it with
' BIO_Closeport before returning. BIO_MediosdePagos and BIO_ExtraDatosdePagos open and close no
' port themselves. BIO_CodigoBarra shapes its text by the SItipCodBar value that BIO_LeerFlagsAll
' sets from printer flag 43.
Imports Clinicas.ModMain
Imports Clinicas.FiscalPrinters_BematechDLL
Imports Clinicas.FiscalPrinters_HASARDLL

Partial Public Class FiscalPrinters_TheFactory

    ''' <summary>
    ''' Sends report command "R" with the tipa code and a start and end date, each cut to six
    ''' characters. The return value is the SendCmdToLast result, and the port is closed after a 50
    ''' ms pause whatever that result is.
    ''' </summary>
    Friend Function BIO_RepMemAuditoriaFecha(ByVal lfecha1 As String, ByVal lfecha2 As String, ByVal tipa As String) As Boolean
        BIO_Iniciopts()
        Dim lafecha1 As Date = eformatTime(lfecha1)
        Dim lafecha2 As Date = eformatTime(lfecha2)

        ' Slashes are stripped, and Remove(4, 2) drops the two characters after the day and month,
        ' so "01/02/2024" becomes "01022024" and then "010224". If fewer than six characters
        ' remain after stripping, Remove throws, and the exception reaches the caller before
        ' BIO_Closeport runs.
        lfecha1 = Trim(Replace(lfecha1, "/", ""))
        lfecha2 = Trim(Replace(lfecha2, "/", ""))
        lfecha1 = lfecha1.Remove(4, 2)
        lfecha2 = lfecha2.Remove(4, 2)

        BIO_RepMemAuditoriaFecha = SendCmdToLast("R" & tipa & lfecha1 & lfecha2, 50)
        Threading.Thread.Sleep(50)

        BIO_Closeport()

    End Function


    ''' <summary>
    ''' Sends all three rates in one "PT" command and returns whether SendCmdToLast accepted it. The
    ''' port is closed after a 50 ms pause in either case.
    ''' </summary>
    Friend Function BIO_CambiarTasasIva(ByVal t1 As Double, ByVal t2 As Double, ByVal t3 As Double) As Boolean
        ' Both separators are stripped, so 16 gives "16,00" or "16.00", then "1600". Rates of
        ' 100 or more give five digits.
        Dim Ltasa1 As String = Replace(Replace(Format(t1, "00.00"), ",", ""), ".", "")
        Dim Ltasa2 As String = Replace(Replace(Format(t2, "00.00"), ",", ""), ".", "")
        Dim Ltasa3 As String = Replace(Replace(Format(t3, "00.00"), ",", ""), ".", "")
        Dim Respuesta As Boolean
        BIO_Iniciopts()

        ' Each rate is preceded by "0", so rates of 16, 8 and 22 give "PT016000080002200".
        Respuesta = SendCmdToLast("PT" & CStr(0) & Ltasa1 & CStr(0) & Ltasa2 & CStr(0) & Ltasa3, 50)

        Threading.Thread.Sleep(50)
        BIO_Closeport()

        If Respuesta = True Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Sets the printer date with "PG" and then, only if that succeeds, the time with "PF". Returns
    ''' the "PF" result, or False when "PG" fails, and closes the port on both paths.
    ''' </summary>
    Friend Function BIO_CambiarFechaHora(ByVal cfecha As String, ByVal chora As String) As Boolean
        Dim repflag As Boolean
        cfecha = Replace(cfecha, "/", "")
        ' "05/03/2024" loses its slashes to become "05032024", and its first four plus last two
        ' characters give "050324".
        cfecha = Left(cfecha, 4) & Right(cfecha, 2)

        chora = Replace(chora, ":", "")
        ' "14:30:15" becomes "143015". Left keeps at most six digits, and a shorter input such as
        ' "14:30" is sent as "1430".
        chora = Left(chora, 6)
        BIO_Iniciopts()
        repflag = SendCmdToLast("PG" & cfecha, 50)
        Threading.Thread.Sleep(50)
        If repflag Then
            repflag = SendCmdToLast("PF" & chora, 50)
            BIO_Closeport()
            Return repflag
        Else
            BIO_Closeport()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes eight header lines with codes "PH01" to "PH08", each text cut to 40 characters. Only
    ''' the first send decides the outcome: once "PH01" succeeds the method returns True, and the
    ''' results of the later sends are stored in repflag without changing that return value.
    ''' </summary>
    Friend Function BIO_CambiarEncabezados(ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String,
           ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String) As Boolean
        Dim repflag As Boolean

        BIO_Iniciopts()
        ' Left returns a text shorter than 40 characters unchanged, so an empty text sends only
        ' the code.
        repflag = SendCmdToLast("PH01" & Left(t1, 40), 50)
        Threading.Thread.Sleep(50)
        If repflag Then
            repflag = SendCmdToLast("PH02" & Left(t2, 40), 50)
            repflag = SendCmdToLast("PH03" & Left(t3, 40), 50)
            repflag = SendCmdToLast("PH04" & Left(t4, 40), 50)
            repflag = SendCmdToLast("PH05" & Left(t5, 40), 50)
            repflag = SendCmdToLast("PH06" & Left(t6, 40), 50)
            repflag = SendCmdToLast("PH07" & Left(t7, 40), 50)
            repflag = SendCmdToLast("PH08" & Left(t8, 40), 50)
            BIO_Closeport()
            Return True
        Else
            BIO_Closeport()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Works like the header method but uses codes "PH91" to "PH98", with a 50 ms pause between
    ''' lines. Again only the "PH91" result chooses between True and False.
    ''' </summary>
    Friend Function BIO_CambiarPiedePagina(ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String,
           ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String) As Boolean
        Dim repflag As Boolean

        BIO_Iniciopts()
        repflag = SendCmdToLast("PH91" & Left(t1, 40), 50)
        Threading.Thread.Sleep(50)
        If repflag Then
            repflag = SendCmdToLast("PH92" & Left(t2, 40), 50)
            Threading.Thread.Sleep(50)
            repflag = SendCmdToLast("PH93" & Left(t3, 40), 50)
            Threading.Thread.Sleep(50)
            repflag = SendCmdToLast("PH94" & Left(t4, 40), 50)
            Threading.Thread.Sleep(50)
            repflag = SendCmdToLast("PH95" & Left(t5, 40), 50)
            Threading.Thread.Sleep(50)
            repflag = SendCmdToLast("PH96" & Left(t6, 40), 50)
            Threading.Thread.Sleep(50)
            repflag = SendCmdToLast("PH97" & Left(t7, 40), 50)
            Threading.Thread.Sleep(50)
            repflag = SendCmdToLast("PH98" & Left(t8, 40), 50)
            BIO_Closeport()
            Return True
        Else
            BIO_Closeport()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds barcode text: cmd followed by inuma, shaped by the barcode type in SItipCodBar. Types
    ''' 1 to 3 keep up to 20 characters and types 4 and 5 up to 120. Any other type value returns an
    ''' empty string.
    ''' </summary>
    Public Function BIO_CodigoBarra(ByVal inuma As String, ByVal cmd As String) As String
        BIO_CodigoBarra = ""
        If SItipCodBar = 0 Then
            ' Type 0 accepts numbers only. Val and the twelve-zero format pad the value to 12
            ' digits, so "12345" becomes "000000012345", and Left keeps the first 12 digits of a
            ' longer number. Non-numeric text returns "" without the cmd prefix.
            If IsNumeric(inuma) = True Then
                BIO_CodigoBarra = cmd & Left(Format(Val(inuma), "000000000000"), 12)
            Else
                BIO_CodigoBarra = ""
            End If

        ElseIf SItipCodBar = 1 Then
            BIO_CodigoBarra = cmd & Left(inuma, 20)

        ElseIf SItipCodBar = 2 Then
            BIO_CodigoBarra = cmd & Left(inuma, 20)

        ElseIf SItipCodBar = 3 Then
            BIO_CodigoBarra = cmd & Left(inuma, 20)

        ElseIf SItipCodBar = 4 Then
            BIO_CodigoBarra = cmd & Left(inuma, 120)
        ElseIf SItipCodBar = 5 Then
            BIO_CodigoBarra = cmd & Left(inuma, 120)
        End If
    End Function

    ''' <summary>
    ''' Reads the printer's S3 status data and copies selected system flags into shared fields.
    ''' Flags 21 and 50 go to VlFlag21 and VlFlag50. The ImpFact model string then decides whether
    ''' flag 44 sets SItamPapel or flag 43 sets SItipCodBar. Returns True when the whole read
    ''' succeeds and False on any exception.
    ''' </summary>
    Public Function BIO_LeerFlagsAll() As Boolean
        Try
            Dim mydata As TfhkaNet.IF.VE.S3PrinterData = Impr_thfka.GetS3PrinterData()

            Threading.Thread.Sleep(50)
            Dim chh() As Integer = mydata.AllSystemFlags
            ' SIcodigobarra is cleared before the model check and set True only in the branches
            ' that read flag 43. A model string that matches no branch, or the paper-size branch,
            ' leaves it False.
            SIcodigobarra = False

            VlFlag21 = Val(chh(21))
            VlFlag50 = Val(chh(50))
            If ImpFact.ToString = "Impresora Fiscal OKI" Then

                ' For the paper-size model, a flag 44 value other than 0 or 1 leaves SItamPapel at
                ' whatever it held before.
                If chh(44) = 0 Then
                    SItamPapel = 0
                ElseIf chh(44) = 1 Then
                    SItamPapel = 1
                End If

            ElseIf ImpFact.ToString = "Impresora Fiscal Dascom Tally 1125" Or ImpFact.ToString = "Impresora Fiscal Dascom Tally 1125_OLD" Then
                SIcodigobarra = True
                If chh(43) = 0 Then
                    SItipCodBar = 0
                ElseIf chh(43) = 1 Then
                    SItipCodBar = 1
                ElseIf chh(43) = 3 Then
                    SItipCodBar = 3
                Else
                    SItipCodBar = 2
                End If
            ElseIf ImpFact.ToString = "Impresora Fiscal Dascom DT230" Then
                SIcodigobarra = True
                If chh(43) = 0 Then
                    SItipCodBar = 0
                ElseIf chh(43) = 1 Then
                    SItipCodBar = 1
                ElseIf chh(43) = 3 Then
                    SItipCodBar = 3
                ElseIf chh(43) = 4 Then
                    SItipCodBar = 4
                ElseIf chh(43) = 5 Then
                    SItipCodBar = 5
                Else
                    SItipCodBar = 2
                End If

            ElseIf ImpFact.ToString = "Impresora Fiscal BIXOLON SRP-350" Then
                SIcodigobarra = True
                If chh(43) = 0 Then
                    SItipCodBar = 0
                ElseIf chh(43) = 1 Then
                    SItipCodBar = 1
                Else
                    SItipCodBar = 2
                End If

            ElseIf ImpFact.ToString = "Impresora Fiscal BIXOLON SRP-812" Then
                SIcodigobarra = True
                If chh(43) = 0 Then
                    SItipCodBar = 0
                ElseIf chh(43) = 1 Then
                    SItipCodBar = 1
                ElseIf chh(43) = 3 Then
                    SItipCodBar = 3
                ElseIf chh(43) = 4 Then
                    SItipCodBar = 4
                ElseIf chh(43) = 5 Then
                    SItipCodBar = 5
                Else
                    SItipCodBar = 2
                End If
            ElseIf ImpFact.ToString = "Impresora Fiscal HKA 112" Then
                SIcodigobarra = True
                If chh(43) = 0 Then
                    SItipCodBar = 0
                ElseIf chh(43) = 1 Then
                    SItipCodBar = 1
                ElseIf chh(43) = 3 Then
                    SItipCodBar = 3
                ElseIf chh(43) = 4 Then
                    SItipCodBar = 4
                Else
                    SItipCodBar = 2
                End If
            ElseIf ImpFact.ToString = "Impresora Fiscal HKA 80" Then
                SIcodigobarra = True
                If chh(43) = 0 Then
                    SItipCodBar = 0
                ElseIf chh(43) = 1 Then
                    SItipCodBar = 1
                ElseIf chh(43) = 3 Then
                    SItipCodBar = 3
                ElseIf chh(43) = 4 Then
                    SItipCodBar = 4
                ElseIf chh(43) = 5 Then
                    SItipCodBar = 5
                Else
                    SItipCodBar = 2
                End If

            ElseIf ImpFact.ToString = "Impresora Fiscal STAR HSP7000" Then
                SIcodigobarra = True
                If chh(43) = 0 Then
                    SItipCodBar = 0
                ElseIf chh(43) = 1 Then
                    SItipCodBar = 1
                Else
                    SItipCodBar = 2
                End If

            ElseIf ImpFact.ToString = "Impresora Fiscal Custom Kube" Then
                SIcodigobarra = True
                If chh(43) = 0 Then
                    SItipCodBar = 0
                ElseIf chh(43) = 1 Then
                    SItipCodBar = 1
                Else
                    SItipCodBar = 2
                End If

            End If

            Return True
        Catch ex As Exception
            ' An exception here, such as a flags array with 51 or fewer entries, returns False
            ' after SIcodigobarra has already been cleared and possibly after VlFlag21 was set.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends payment commands in one of two modes, chosen from the payment method, the amounts and
    ''' ElIGTF. Single mode sends one three-digit command with no amount. Split mode sends one
    ''' command per positive amount slot and then one more for the positive value read from
    ''' BIO_ReadStatusS2Invoice(0).
    ''' </summary>
    Private Function BIO_MediosdePagos(ByVal MedioP As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago As Double, ByVal MontoPagado As Double, ByVal ElIGTF As Double) As Boolean
        Dim msgerror As String = ""

        Dim Formato As String = DevFormatePayforFlag()
        Dim Bd As New Prod_listados
        Dim mipagochino As String
        Dim Rpp As Boolean = True
        Dim miinte As Byte = 1

        ' miinte selects the mode. It stays 1 (split) when MedioP equals category 11. Otherwise it
        ' becomes 0 (single) unless Mipago exceeds MontoPagado or ElIGTF is positive. For example,
        ' another method with Mipago 100, MontoPagado 100 and no IGTF uses single mode, while
        ' Mipago 120 uses split mode.
        If MedioP <> Bd.DevCategoriaMedioPagoSTR(11) Then
            miinte = 0
            If Mipago > MontoPagado Then miinte = 1
            If ElIGTF > 0 Then
                miinte = 1
            End If
        End If


        If miinte = 0 Then
            ' Each category string from DevCategoriaMedioPagoSTR maps to a fixed three-digit
            ' command. Select Case evaluates the cases in order and takes the first match, and a
            ' MedioP that matches none sends "104".
            Select Case MedioP
                Case Bd.DevCategoriaMedioPagoSTR(0)
                    mipagochino = "109"
                Case Bd.DevCategoriaMedioPagoSTR(1)
                    mipagochino = "101"
                Case Bd.DevCategoriaMedioPagoSTR(2)
                    mipagochino = "102"
                Case Bd.DevCategoriaMedioPagoSTR(3)
                    mipagochino = "103"
                Case Bd.DevCategoriaMedioPagoSTR(4)
                    mipagochino = "104"
                Case Bd.DevCategoriaMedioPagoSTR(5)
                    mipagochino = "107"
                Case Bd.DevCategoriaMedioPagoSTR(6)
                    mipagochino = "106"
                Case Bd.DevCategoriaMedioPagoSTR(7)
                    mipagochino = "108"
                Case Bd.DevCategoriaMedioPagoSTR(8)
                    mipagochino = "113"
                Case Bd.DevCategoriaMedioPagoSTR(9)
                    mipagochino = "112"
                Case Bd.DevCategoriaMedioPagoSTR(10)
                    mipagochino = "105"
                Case Bd.DevCategoriaMedioPagoSTR(10)
                    mipagochino = "111"
                Case Else
                    mipagochino = "104"
            End Select
            Rpp = SendCmdToLast(mipagochino, 50)

            Threading.Thread.Sleep(50)


            ' The wait loop always runs at least once, so a successful send returns after about 50
            ' ms. When Rpp is False, the loop pauses 50 times, about 2.5 seconds, before returning
            ' False.
            Dim Ivc As Integer = 0
            Do
                Threading.Thread.Sleep(50)
                Ivc = Ivc + 1
            Loop Until Rpp = True Or Ivc = 50
            Return Rpp
        Else
            Dim montopagadoenpagos As Double = 0
            Dim ipago As Integer = 0

            ' Adds up all slots and, when the total is below MontoPagado, puts the shortfall into
            ' slot 3, which is sent with "204". For example, slots totalling 80 against a
            ' MontoPagado of 100 add 20 to slot 3. The array is changed in place, so the caller
            ' sees the new slot 3 value.
            For ipago = 0 To UBound(MontosPagados)
                If IsNumeric(MontosPagados(ipago)) = True Then
                    montopagadoenpagos = montopagadoenpagos + MontosPagados(ipago)
                End If
            Next
            If montopagadoenpagos < MontoPagado Then
                MontosPagados(3) += MontoPagado - montopagadoenpagos
            End If
            Dim montopagado3split As Double = 0

            Dim icob As Integer, icmal As Integer
            Dim peg As Boolean

            ' Each split-mode command is a three-digit code followed by the amount, formatted with
            ' DevFormatePayforFlag's format and with both separators removed. With a two-decimal
            ' format, 150.25 is sent as "15025" after the code. The IGTF amount goes first with
            ' "220", then the slots in index order, each only when positive.
            If ElIGTF > 0 Then
                mipagochino = "220" & Replace(Replace(Format(ElIGTF, Formato), ",", ""), ".", "")
                peg = SendCmdToLast(mipagochino, 50)

                Dim Ivc As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Ivc = Ivc + 1
                Loop Until peg = True Or Ivc = 50
                ' icob counts the commands sent, icmal counts those whose send failed, and
                ' montopagado3split adds up the amounts of the failed sends. Each wait loop
                ' behaves like the single-mode one.
                icob = icob + 1
                If peg = False Then
                    icmal = icmal + 1
                    montopagado3split = montopagado3split + ElIGTF
                End If
            End If

            ' Slots are read up to index 11, so MontosPagados needs at least 12 entries; otherwise
            ' an index exception is thrown.
            If MontosPagados(0) > 0 Then
                mipagochino = "201" & Replace(Replace(Format(MontosPagados(0), Formato), ",", ""), ".", "")
                peg = SendCmdToLast(mipagochino, 50)

                Dim Ivc As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Ivc = Ivc + 1
                Loop Until peg = True Or Ivc = 50
                icob = icob + 1
                If peg = False Then
                    icmal = icmal + 1
                    montopagado3split = montopagado3split + MontosPagados(0)
                End If
            End If


            If MontosPagados(1) > 0 Then
                mipagochino = "202" & Replace(Replace(Format(MontosPagados(1), Formato), ",", ""), ".", "")
                peg = SendCmdToLast(mipagochino, 50)

                Dim Ivc As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Ivc = Ivc + 1
                Loop Until peg = True Or Ivc = 50
                icob = icob + 1
                If peg = False Then
                    icmal = icmal + 1
                    montopagado3split = montopagado3split + MontosPagados(1)
                End If
            End If

            If MontosPagados(2) > 0 Then
                mipagochino = "203" & Replace(Replace(Format(MontosPagados(2), Formato), ",", ""), ".", "")
                peg = SendCmdToLast(mipagochino, 50)

                Dim Ivc As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Ivc = Ivc + 1
                Loop Until peg = True Or Ivc = 50
                icob = icob + 1
                If peg = False Then
                    icmal = icmal + 1
                    montopagado3split = montopagado3split + MontosPagados(2)
                End If
            End If

            If MontosPagados(3) > 0 Then
                Dim divi3 As Double = MontosPagados(3)
                mipagochino = "204" & Replace(Replace(Format(MontosPagados(3), Formato), ",", ""), ".", "")
                peg = SendCmdToLast(mipagochino, 50)

                Dim Ivc As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Ivc = Ivc + 1
                Loop Until peg = True Or Ivc = 50
                icob = icob + 1
                If peg = False Then
                    icmal = icmal + 1
                    montopagado3split = montopagado3split + divi3
                End If

            End If

            ' Slot 4 is sent net of ElIGTF, rounded through My_Formati with decTot, and is skipped
            ' when the net amount is not positive. For example, slot 4 at 110 with an IGTF of 3
            ' sends 107. Slot 10 gets the same treatment, so when both are positive the IGTF is
            ' subtracted from each.
            If MontosPagados(4) > 0 Then
                Dim IuF As Double = MontosPagados(4)
                If ElIGTF > 0 Then
                    IuF = My_Formati(MontosPagados(4) - ElIGTF, decTot, 0)
                End If
                If IuF > 0 Then
                    mipagochino = "205" & Replace(Replace(Format(IuF, Formato), ",", ""), ".", "")
                    peg = SendCmdToLast(mipagochino, 50)

                    Dim Ivc As Integer = 0
                    Do
                        Threading.Thread.Sleep(50)
                        Ivc = Ivc + 1
                    Loop Until peg = True Or Ivc = 50
                    icob = icob + 1
                    If peg = False Then
                        icmal = icmal + 1
                        montopagado3split = montopagado3split + IuF
                    End If
                End If

            End If
            If MontosPagados(5) > 0 Then
                mipagochino = "212" & Replace(Replace(Format(MontosPagados(5), Formato), ",", ""), ".", "")
                peg = SendCmdToLast(mipagochino, 50)

                Dim Ivc As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Ivc = Ivc + 1
                Loop Until peg = True Or Ivc = 50
                icob = icob + 1
                If peg = False Then
                    icmal = icmal + 1
                    montopagado3split = montopagado3split + MontosPagados(5)
                End If

            End If

            If MontosPagados(6) > 0 Then
                mipagochino = "207" & Replace(Replace(Format(MontosPagados(6), Formato), ",", ""), ".", "")
                peg = SendCmdToLast(mipagochino, 50)

                Dim Ivc As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Ivc = Ivc + 1
                Loop Until peg = True Or Ivc = 50
                icob = icob + 1
                If peg = False Then
                    icmal = icmal + 1
                    montopagado3split = montopagado3split + MontosPagados(6)
                End If
            End If

            If MontosPagados(7) > 0 Then
                mipagochino = "208" & Replace(Replace(Format(MontosPagados(7), Formato), ",", ""), ".", "")
                peg = SendCmdToLast(mipagochino, 50)

                Dim Ivc As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Ivc = Ivc + 1
                Loop Until peg = True Or Ivc = 50
                icob = icob + 1
                If peg = False Then
                    icmal = icmal + 1
                    montopagado3split = montopagado3split + MontosPagados(7)
                End If
            End If


            If MontosPagados(9) > 0 Then
                mipagochino = "213" & Replace(Replace(Format(MontosPagados(9), Formato), ",", ""), ".", "")
                peg = SendCmdToLast(mipagochino, 50)

                Dim Ivc As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Ivc = Ivc + 1
                Loop Until peg = True Or Ivc = 50
                icob = icob + 1
                If peg = False Then
                    icmal = icmal + 1
                    montopagado3split = montopagado3split + MontosPagados(9)
                End If
            End If

            If MontosPagados(10) > 0 Then
                Dim IuF As Double = MontosPagados(10)
                If ElIGTF > 0 Then
                    IuF = My_Formati(MontosPagados(10) - ElIGTF, decTot, 0)
                End If
                If IuF > 0 Then
                    mipagochino = "211" & Replace(Replace(Format(IuF, Formato), ",", ""), ".", "")
                    peg = SendCmdToLast(mipagochino, 50)

                    Dim Ivc As Integer = 0
                    Do
                        Threading.Thread.Sleep(50)
                        Ivc = Ivc + 1
                    Loop Until peg = True Or Ivc = 50
                    icob = icob + 1
                    If peg = False Then
                        icmal = icmal + 1
                        montopagado3split = montopagado3split + IuF
                    End If
                End If

            End If

            If MontosPagados(11) > 0 Then
                mipagochino = "206" & Replace(Replace(Format(MontosPagados(11), Formato), ",", ""), ".", "")
                peg = SendCmdToLast(mipagochino, 50)

                Dim Ivc As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Ivc = Ivc + 1
                Loop Until peg = True Or Ivc = 50
                icob = icob + 1
                If peg = False Then
                    icmal = icmal + 1
                    montopagado3split = montopagado3split + MontosPagados(11)
                End If
            End If


            ' The final "204" command carries the positive value from BIO_ReadStatusS2Invoice(0),
            ' and its result alone is the split-mode return value. When that value is zero or
            ' less, the method returns True whatever the earlier sends returned.
            Dim mivuelto As Double = BIO_ReadStatusS2Invoice(0)
            If mivuelto > 0 Then
                mipagochino = "204" & Replace(Replace(Format(mivuelto, Formato), ",", ""), ".", "")
                peg = SendCmdToLast(mipagochino, 50)

                Dim Ivc As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Ivc = Ivc + 1
                Loop Until peg = True Or Ivc = 50
                Return peg
            Else
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' Sends each non-empty detail line as "i", a two-digit running number and the first 48
    ''' characters of the line. Numbering continues from dondevoyenI, so starting at 3 with two
    ''' non-empty lines sends "i04" and "i05" lines. The parameter is ByVal, so the caller's counter
    ''' is unchanged.
    ''' </summary>
    Private Sub BIO_ExtraDatosdePagos(ByVal MontosPagadosDet() As String, ByVal dondevoyenI As Integer)

        Dim repflag As Boolean
        Dim Formato As String = DevFormatePayforFlag()
        Dim Bd As New Prod_listados

        Dim i As Integer = 0
        For i = 0 To UBound(MontosPagadosDet)
            Dim LineaPagosdet = MontosPagadosDet(i)
            If LineaPagosdet <> "" Then
                ' Empty strings are skipped without using up a number. Past 99, the "00" format
                ' yields three digits.
                dondevoyenI = dondevoyenI + 1
                repflag = SendCmdToLast("i" & Format(dondevoyenI, "00") & Left(LineaPagosdet, 48), 50)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Prints a cheque in the slip. It opens the port, calls BIO_CancelTR when BIO_GetReadStatus
    ''' returns True, and checks that the S6 data reports the slip as loaded. It then sends ":1",
    ''' the "&lt;" print command and ":0", and returns the print command's result. Inside the Try,
    ''' every exit path closes the port, including the exception handler.
    ''' </summary>
    Friend Function BIO_ChequeSlip(ByVal etotalcheque As Double, ByVal ecliente As String, ByVal lafecha As String) As Boolean
        Dim repflag As Boolean = False
        BIO_Iniciopts()
        If BIO_GetReadStatus() = True Then
            BIO_CancelTR()
        End If
        Try
            Dim mydata As TfhkaNet.IF.VE.S6PrinterData
            mydata = Impr_thfka.GetS6PrinterData()

            ' When Bit_Slip is not 1, the user sees a message box and nothing is sent to the
            ' printer.
            If Val(mydata.Bit_Slip) <> 1 Then
                MsgBox("¡No esta Colocado el Cheque en el Slip de Impresión!", MsgBoxStyle.Exclamation, "No esta el Cheque en el Slip")
                BIO_Closeport()
                Return False
            End If

            repflag = SendCmdToLast(":1", 50)

            ' If ":1" fails, the cheque command is not sent.
            If repflag = False Then
                BIO_Closeport()
                Return False
            End If
            ' The separators are removed from the IdBsFormat output, so an amount formatted as
            ' "1.234,50" is sent as "123450".
            Dim eamontocheque As String = Format(etotalcheque, IdBsFormat)
            ' Payee and date are padded or cut to exactly 50 characters each; both separators are
            ' stripped from the amount.
            repflag = SendCmdToLast("<" & CStr(0) & CStr(2) & CStr(1) & CStr(1) & CStr(3) & Replace(Replace(eamontocheque, ",", ""), ".", "") & Left(ecliente & Space(50), 50) & Left(lafecha & Space(50), 50), 50)
            Threading.Thread.Sleep(50)

            ' ":0" is sent even when the print command failed, and its own result does not affect
            ' the return value.
            SendCmdToLast(":0", 50)

            BIO_Closeport()

            If repflag = True Then Return True Else Return False
        Catch ex As Exception
            BIO_Closeport()
            Return False
        End Try

    End Function


End Class
