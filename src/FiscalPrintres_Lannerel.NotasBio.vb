' Prints a document on a printer from a DataGridView of items by sending text commands through
' SendCmdToLast. Each of the two functions runs the same fixed order: port setup and status check,
' client header lines, one item command per grid row with its optional discount and extra text
' lines, the "3" command, document-level discount and surcharge, a message line, payment and then
' close. PFNerror is class state shared with the BIO_ helpers: a startup problem or a failed
' header or payment command sets it, and it decides the final result. Any abort calls
' BIO_CancelTR, and only the success path calls BIO_Closeport.
Imports System.Threading

Partial Public Class FiscalPrintres_Lannerel

    ''' <summary>
    ''' Returns True only when PFNerror is still False after the payment step. Every earlier failure
    ''' path calls BIO_CancelTR and returns False, and TotalWorkBs is set only when an item command
    ''' fails.
    ''' </summary>
    Friend Function BIO_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double,
                                 ByVal prdes As Double, ByVal Tot_Desc As Double,
                                 ByVal prRec As Double, ByVal Tot_Recargo As Double,
                                 ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String,
                               ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String,
                               ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double,
                                 ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String,
                                 ByVal NmontoIGTF As Double) As Boolean
        ' Millares caps the description text in each item command at 127 characters; with Fis3 on,
        ' the overflow goes out on a separate "@" line.
        Dim Millares As Integer = 127
        ' Inserted after "G" in every item command; this prefix and the retry timing are the only
        ' differences from BIO_LegNotaDebito.
        Dim TPrint As String = "C+"
        ' This line sits outside the Try, so a non-grid Obji throws InvalidCastException to the
        ' caller instead of reaching the Catch below.
        Dim Grid_detalles As DataGridView = CType(Obji, DataGridView)
        Dim RespCmd As Boolean

        BIO_Iniciopts()
        ' A True status read is treated as an error. The port is forced open again once after 100
        ' ms, and PFNerror is cleared only if the second read is False.
        If BIO_GetReadStatus() = True Then
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() = True Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If

        ' Aborting here means no document data has been sent yet.
        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        End If

        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(20)
        Try
            Dim MillaresCab As Integer = 40
            ' Empty client name or id becomes "No Aplica", so the header commands never carry an
            ' empty field.
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"
            ' Name is cut to 40 characters and id to 30. A failure on either aborts at once, while
            ' the next three fields only set PFNerror, which is checked after the header lines.
            RespCmd = SendCmdToLast("iS*" & Strings.Left(clinti, MillaresCab), 50)
            If RespCmd = False Then
                BIO_CancelTR()
                Return False
            End If

            RespCmd = SendCmdToLast("iR*" & Strings.Left(cii, 30), 50)
            If RespCmd = False Then
                BIO_CancelTR()
                Return False
            End If
            If serialprt1 = "" Then serialprt1 = "No Aplica"
            ' Only the first 15 characters of nota1 are sent.
            RespCmd = SendCmdToLast("iF*" & Strings.Left(nota1, 15), 50)
            If RespCmd = False Then
                PFNerror = True
            End If
            RespCmd = SendCmdToLast("iI*" & Strings.Left(serialprt1, 32), 50)
            If RespCmd = False Then
                PFNerror = True
            End If
            ' Sends the first 6 and last 2 characters of nota2. "ABCDEFGH12" gives "ABCDEF12",
            ' while a short value repeats characters: "1234" gives "123434".
            RespCmd = SendCmdToLast("iD*" & Strings.Left(nota2, 6) & Strings.Right(nota2, 2), 50)
            If RespCmd = False Then
                PFNerror = True
            End If
            ' contc numbers the free header lines as "i01", "i02" and so on. A 55-character
            ' address sends characters 1-40 as i01 and 41-55 as i02, and anything past 80
            ' characters is dropped. Replies to these lines are not checked.
            Dim contc As Short
            If diri <> Nothing Then
                contc += 1
                RespCmd = SendCmdToLast("i" & Format(contc, "00") & Strings.Left(diri, MillaresCab), 50)
                If diri.Length > MillaresCab Then
                    contc += 1
                    RespCmd = SendCmdToLast("i" & Format(contc, "00") & Mid(diri, MillaresCab + 1, MillaresCab), 50)
                End If
            End If

            ' Phone and operator share one line cut to 40 characters, so a long phone can push the
            ' operator name off the end.
            Dim Ftelec As String = ""
            If tili <> Nothing Then
                Ftelec = Ftelec & "Tlf: " & tili & " "
            End If
            If OperadorDiariodeTurno <> "" Then
                Ftelec = Ftelec & "Operador: " & OperadorDiariodeTurno
            End If
            If Ftelec <> "" Then
                ' Continues the address numbering, so this is i01 with no address, i02 after one
                ' address line and i03 after two.
                contc = contc + 1
                RespCmd = SendCmdToLast("i" & Format(contc, "00") & Strings.Left(Ftelec, MillaresCab), 50)
            End If

            System.Threading.Thread.Sleep(50)

            ' Catches a failure from the iF, iI or iD commands before any item is sent.
            If PFNerror = True Then
                BIO_CancelTR()
                Return False
            End If

            For xj As Integer = 0 To Grid_detalles.Rows.Count - 1
                Dim Alicuota As String

                ' Column 5 holds the tax name. Matching DevTaxNameSTR entries 0-3 gives codes
                ' "0"-"3", entry 5 gives "4", and any other value falls back to "0".
                If Grid_detalles.Item(5, xj).Value = DevTaxNameSTR(0) Then
                    Alicuota = "0"
                ElseIf Grid_detalles.Item(5, xj).Value = DevTaxNameSTR(1) Then
                    Alicuota = "1"
                ElseIf Grid_detalles.Item(5, xj).Value = DevTaxNameSTR(2) Then
                    Alicuota = "2"
                ElseIf Grid_detalles.Item(5, xj).Value = DevTaxNameSTR(3) Then
                    Alicuota = "3"
                ElseIf Grid_detalles.Item(5, xj).Value = DevTaxNameSTR(5) Then
                    Alicuota = "4"
                Else
                    Alicuota = "0"
                End If
                Dim MiMonDes As Double = 0
                ' Column 16 is the per-item discount. A non-numeric cell leaves it at zero
                ' here.
                If IsNumeric(Grid_detalles.Item(16, xj).Value) Then
                    ' The value is converted implicitly to Double here.
                    MiMonDes = Grid_detalles.Item(16, xj).Value
                End If

                ' Column 3 is the unit price and column 0 the quantity. A non-numeric cell throws
                ' here and ends in the Catch.
                Dim PrecBase As Double = Grid_detalles.Item(3, xj).Value
                Dim pRc As Double

                ' Example: price 12.5 times quantity 2 gives 25. The value is only used as
                ' TotalWorkBs when the item command fails.
                pRc = PrecBase * CDbl(Grid_detalles.Item(0, xj).Value)
                Dim Text_det As String = Grid_detalles.Item(2, xj).Value

                ' With Fis1 on, column 1 is wrapped in bars before the description, e.g.
                ' "|A1|Widget".
                If Fis1 = True Then
                    Text_det = "|" & Grid_detalles.Item(1, xj).Value.ToString & "|" & Grid_detalles.Item(2, xj).Value
                End If
                ' Rows with quantity zero or less send no item command, yet their discount and
                ' extra lines below are still sent.
                If CDbl(Grid_detalles.Item(0, xj).Value) > 0 Then
                    Dim NmPre2 As String = Format(PrecBase, "0.00")
                    Dim NmCant2 As String = Format(CDbl(Grid_detalles.Item(0, xj).Value), "0.000")

                    Dim lmcnj As String
                    ' Example: price 12.5, quantity 2, tax code "1" and text "Widget" give
                    ' "GC+112.50||2.000||Widget". Format follows the current culture, so the
                    ' decimal separator can be a comma.
                    lmcnj = "G" & TPrint & Alicuota & NmPre2 & "||" & NmCant2 & "||" & Strings.Left(ReemP(Text_det), Millares)

                    ' RespCmd is not reassigned inside the loop. A True reply exits after one 60
                    ' ms pause, and a False reply waits all 15 cycles (about 900 ms) before
                    ' aborting.
                    Dim Cicli As Integer = 0
                    RespCmd = SendCmdToLast(lmcnj, 50)
                    Do
                        System.Threading.Thread.Sleep(60)
                        Cicli = Cicli + 1
                    Loop Until RespCmd = True Or Cicli = 15
                    If Cicli = 15 And RespCmd = False Then
                        ' The failing line's amount is stored before the status read and the
                        ' cancel.
                        TotalWorkBs = pRc
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' The item discount goes right after its item line, e.g. 3 becomes "GP-*3.00", and
                ' a failure aborts the whole document.
                If MiMonDes > 0 Then
                    Dim NmMon As String = Format(MiMonDes, "0.00")
                    RespCmd = SendCmdToLast("GP-*" & NmMon, 50)
                    System.Threading.Thread.Sleep(50)
                    If RespCmd = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' The continuation is characters 128-254 of the raw text, not the ReemP result
                ' used in the item command.
                If Fis3 = True And Text_det.Length > Millares Then
                    RespCmd = SendCmdToLast("@" & Mid(Text_det, Millares + 1, Millares), 50)
                End If
                ' The lot line needs both columns 18 and 19 to be non-empty, e.g. "Lote # A7-B2".
                If Fis7 = True And CStr(Grid_detalles.Item(18, xj).Value) <> "" And CStr(Grid_detalles.Item(19, xj).Value) <> "" Then
                    Dim Ltras_Grid As String = "Lote # " & Grid_detalles.Item(18, xj).Value & "-" & Grid_detalles.Item(19, xj).Value
                    RespCmd = SendCmdToLast("@" & Strings.Left(Ltras_Grid, Millares), 50)
                End If
                ' Column 7 is printed as warranty text when Fis2 is on.
                If Fis2 = True And Grid_detalles.Item(7, xj).Value <> Nothing Then
                    RespCmd = SendCmdToLast("@ Garantia: " & Strings.Left(Grid_detalles.Item(7, xj).Value, Millares), 50)
                End If
                ' Column 10 is split on "#", and the loop stops before the last piece: "S1#S2#"
                ' prints S1 and S2, while "S1#S2" prints only S1. Nothing is printed when
                ' PREPARAsERIAL is True.
                If Trim(Grid_detalles.Item(10, xj).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim NMSer() As String = Split(Grid_detalles.Item(10, xj).Value, "#")
                    For nsc As Integer = LBound(NMSer) To UBound(NMSer) - 1
                        RespCmd = SendCmdToLast("@" & Strings.Left("S/N: " & NMSer(nsc), Millares), 50)
                        System.Threading.Thread.Sleep(20)
                    Next
                End If
            Next
            ' Sent once after all rows. The document-level discount and surcharge must follow it,
            ' and a failure here aborts.
            RespCmd = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(50)
            If RespCmd = False Then
                BIO_CancelTR()
                Return False

            End If

            ' The barcode needs both Fis5 and SIcodigobarra, plus a non-empty string from
            ' BIO_CodigoBarra; its reply is not checked.
            If Fis5 = True Then
                If SIcodigobarra = True Then
                    Dim BrCodeTmp As String = BIO_CodigoBarra(PedNum, "y")
                    If BrCodeTmp <> "" Then
                        RespCmd = SendCmdToLast(BrCodeTmp, 50)
                    End If
                End If
            End If

            ' Document-level amounts use the same command with a sign: prdes 5 gives "GP-*5.00"
            ' and prRec 1.5 gives "GP+*1.50".
            If prdes > 0 Then
                Dim NmMon As String = Format(prdes, "0.00")
                RespCmd = SendCmdToLast("GP-*" & NmMon, 50)
                System.Threading.Thread.Sleep(50)
                If RespCmd = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            If prRec > 0 Then
                Dim NmMon As String = Format(prRec, "0.00")
                RespCmd = SendCmdToLast("GP+*" & NmMon, 50)
                System.Threading.Thread.Sleep(50)
                If RespCmd = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            ' contK is a fresh local, so the message always goes out as line i01, cut to 40
            ' characters. A Nothing message throws and ends in the Catch.
            If mensajeNuevo.Length > 2 Then
                Dim contK As Short
                contK += 1
                RespCmd = SendCmdToLast("i" & Format(contK, "00") & Strings.Left(mensajeNuevo, MillaresCab), 50)
            End If
            ' "109" is sent only when Cond_pago is True and there is no IGTF amount; every other
            ' case passes the payment arrays to BIO_MediosdePagos.
            If Cond_pago = True Then

                If NmontoIGTF > 0 Then
                    RespCmd = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(50)
                Else
                    RespCmd = SendCmdToLast("109", 50)
                    System.Threading.Thread.Sleep(50)
                End If

            Else
                'ingresar el monto a la condicon de pago

                RespCmd = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)
            End If
            ' Only this payment reply feeds PFNerror here; the earlier unchecked commands never
            ' do.
            If Not RespCmd Then PFNerror = True

            ' Sent after payment when VlFlag50 is 1, and its reply does not affect the result.
            If VlFlag50 = 1 Then
                RespCmd = SendCmdToLast("199", 50)
            End If

            ' BIO_Closeport runs only on success. On failure the transaction is cancelled only if
            ' a new status read comes back True.
            If PFNerror = False Then
                BIO_Closeport()
                Return True
            Else
                If BIO_GetReadStatus() = True Then
                    BIO_CancelTR()
                End If
                Return False
            End If

        Catch eX As Exception
            ' Any exception, such as a bad grid cell value, shows this message, cancels the
            ' transaction and leaves PFNerror set for the next call.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Same steps and commands as BIO_LegNotaCr, except the "D+" item prefix and a wait of 30
    ''' cycles of 20 ms on a failed item command.
    ''' </summary>
    Friend Function BIO_LegNotaDebito(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double,
                                 ByVal prdes As Double, ByVal Tot_Desc As Double,
                                 ByVal prRec As Double, ByVal Tot_Recargo As Double,
                                 ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String,
                               ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String,
                               ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double,
                                 ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String,
                                 ByVal NmontoIGTF As Double) As Boolean
        Dim Millares As Integer = 127
        ' Example item command: "GD+112.50||2.000||Widget".
        Dim TPrint As String = "D+"
        ' Cast outside the Try, so a wrong Obji type reaches the caller as an exception.
        Dim Grid_detalles As DataGridView = CType(Obji, DataGridView)
        Dim RespCmd As Boolean

        BIO_Iniciopts()
        ' A True read means trouble; after one forced re-init, a second True read keeps PFNerror
        ' set.
        If BIO_GetReadStatus() = True Then
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() = True Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If

        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        End If

        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(20)
        Try
            Dim MillaresCab As Integer = 40
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"
            ' Only the name and id failures abort at once; the next three fields set PFNerror,
            ' which is checked after the header lines.
            RespCmd = SendCmdToLast("iS*" & Strings.Left(clinti, MillaresCab), 50)
            If RespCmd = False Then
                BIO_CancelTR()
                Return False
            End If

            RespCmd = SendCmdToLast("iR*" & Strings.Left(cii, 30), 50)
            If RespCmd = False Then
                BIO_CancelTR()
                Return False
            End If
            If serialprt1 = "" Then serialprt1 = "No Aplica"
            RespCmd = SendCmdToLast("iF*" & Strings.Left(nota1, 15), 50)
            If RespCmd = False Then
                PFNerror = True
            End If
            RespCmd = SendCmdToLast("iI*" & Strings.Left(serialprt1, 32), 50)
            If RespCmd = False Then
                PFNerror = True
            End If
            ' Keeps the first 6 and last 2 characters of nota2.
            RespCmd = SendCmdToLast("iD*" & Strings.Left(nota2, 6) & Strings.Right(nota2, 2), 50)
            If RespCmd = False Then
                PFNerror = True
            End If
            Dim contc As Short
            ' A long address takes two numbered lines of up to 40 characters each.
            If diri <> Nothing Then
                contc += 1
                RespCmd = SendCmdToLast("i" & Format(contc, "00") & Strings.Left(diri, MillaresCab), 50)
                If diri.Length > MillaresCab Then
                    contc += 1
                    RespCmd = SendCmdToLast("i" & Format(contc, "00") & Mid(diri, MillaresCab + 1, MillaresCab), 50)
                End If
            End If

            Dim Ftelec As String = ""
            If tili <> Nothing Then
                Ftelec = Ftelec & "Tlf: " & tili & " "
            End If
            If OperadorDiariodeTurno <> "" Then
                Ftelec = Ftelec & "Operador: " & OperadorDiariodeTurno
            End If
            ' The phone and operator line takes the next free number after the address lines.
            If Ftelec <> "" Then
                contc = contc + 1
                RespCmd = SendCmdToLast("i" & Format(contc, "00") & Strings.Left(Ftelec, MillaresCab), 50)
            End If

            System.Threading.Thread.Sleep(50)

            If PFNerror = True Then
                BIO_CancelTR()
                Return False
            End If

            For xj As Integer = 0 To Grid_detalles.Rows.Count - 1
                Dim Alicuota As String

                ' Unmatched tax names fall back to code "0", the same as entry 0.
                If Grid_detalles.Item(5, xj).Value = DevTaxNameSTR(0) Then
                    Alicuota = "0"
                ElseIf Grid_detalles.Item(5, xj).Value = DevTaxNameSTR(1) Then
                    Alicuota = "1"
                ElseIf Grid_detalles.Item(5, xj).Value = DevTaxNameSTR(2) Then
                    Alicuota = "2"
                ElseIf Grid_detalles.Item(5, xj).Value = DevTaxNameSTR(3) Then
                    Alicuota = "3"
                ElseIf Grid_detalles.Item(5, xj).Value = DevTaxNameSTR(5) Then
                    Alicuota = "4"
                Else
                    Alicuota = "0"
                End If
                Dim MiMonDes As Double = 0
                ' A non-numeric column 16 leaves the item discount at zero.
                If IsNumeric(Grid_detalles.Item(16, xj).Value) Then
                    MiMonDes = Grid_detalles.Item(16, xj).Value
                End If

                Dim PrecBase As Double = Grid_detalles.Item(3, xj).Value
                Dim pRc As Double

                pRc = PrecBase * CDbl(Grid_detalles.Item(0, xj).Value)
                Dim Text_det As String = Grid_detalles.Item(2, xj).Value

                If Fis1 = True Then
                    Text_det = "|" & Grid_detalles.Item(1, xj).Value.ToString & "|" & Grid_detalles.Item(2, xj).Value
                End If
                ' Only positive quantities send an item command.
                If CDbl(Grid_detalles.Item(0, xj).Value) > 0 Then
                    Dim NmPre2 As String = Format(PrecBase, "0.00")
                    Dim NmCant2 As String = Format(CDbl(Grid_detalles.Item(0, xj).Value), "0.000")

                    Dim lmcnj As String
                    lmcnj = "G" & TPrint & Alicuota & NmPre2 & "||" & NmCant2 & "||" & Strings.Left(ReemP(Text_det), Millares)

                    Dim Cicli As Integer = 0
                    RespCmd = SendCmdToLast(lmcnj, 50)
                    ' With RespCmd unchanged inside the loop, a False reply waits about 600 ms
                    ' before aborting; ">= 30" and "= 30" end the same way.
                    Do
                        System.Threading.Thread.Sleep(20)
                        Cicli = Cicli + 1
                    Loop Until RespCmd = True Or Cicli = 30
                    If Cicli >= 30 And RespCmd = False Then
                        TotalWorkBs = pRc
                        BIO_GetReadStatus()
                        BIO_CancelTR()

                        Return False
                    End If
                End If

                ' The item discount must follow its own item command.
                If MiMonDes > 0 Then
                    Dim NmMon As String = Format(MiMonDes, "0.00")
                    RespCmd = SendCmdToLast("GP-*" & NmMon, 50)
                    System.Threading.Thread.Sleep(50)
                    If RespCmd = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' Continuation text is cut from the raw description, not the ReemP result.
                If Fis3 = True And Text_det.Length > Millares Then
                    RespCmd = SendCmdToLast("@" & Mid(Text_det, Millares + 1, Millares), 50)
                End If
                If Fis7 = True And CStr(Grid_detalles.Item(18, xj).Value) <> "" And CStr(Grid_detalles.Item(19, xj).Value) <> "" Then
                    Dim Ltras_Grid As String = "Lote # " & Grid_detalles.Item(18, xj).Value & "-" & Grid_detalles.Item(19, xj).Value
                    RespCmd = SendCmdToLast("@" & Strings.Left(Ltras_Grid, Millares), 50)
                End If
                If Fis2 = True And Grid_detalles.Item(7, xj).Value <> Nothing Then
                    RespCmd = SendCmdToLast("@ Garantia: " & Strings.Left(Grid_detalles.Item(7, xj).Value, Millares), 50)
                End If
                ' The piece after the last "#" is not printed.
                If Trim(Grid_detalles.Item(10, xj).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim NMSer() As String = Split(Grid_detalles.Item(10, xj).Value, "#")
                    For nsc As Integer = LBound(NMSer) To UBound(NMSer) - 1
                        RespCmd = SendCmdToLast("@" & Strings.Left("S/N: " & NMSer(nsc), Millares), 50)
                        System.Threading.Thread.Sleep(20)
                    Next
                End If
            Next
            ' The "3" command must come after all rows and before the document discount, surcharge
            ' and payment.
            RespCmd = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(50)
            If RespCmd = False Then
                BIO_CancelTR()
                Return False

            End If

            If Fis5 = True Then
                If SIcodigobarra = True Then
                    Dim BrCodeTmp As String = BIO_CodigoBarra(PedNum, "y")
                    If BrCodeTmp <> "" Then
                        RespCmd = SendCmdToLast(BrCodeTmp, 50)
                    End If
                End If
            End If

            ' A failed document discount or surcharge cancels and aborts.
            If prdes > 0 Then
                Dim NmMon As String = Format(prdes, "0.00")
                RespCmd = SendCmdToLast("GP-*" & NmMon, 50)
                System.Threading.Thread.Sleep(50)
                If RespCmd = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            If prRec > 0 Then
                Dim NmMon As String = Format(prRec, "0.00")
                RespCmd = SendCmdToLast("GP+*" & NmMon, 50)
                System.Threading.Thread.Sleep(50)
                If RespCmd = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            ' Always numbered i01 because contK starts at zero here.
            If mensajeNuevo.Length > 2 Then
                Dim contK As Short
                contK += 1
                RespCmd = SendCmdToLast("i" & Format(contK, "00") & Strings.Left(mensajeNuevo, MillaresCab), 50)
            End If
            ' Payment follows the same rule as in BIO_LegNotaCr.
            If Cond_pago = True Then
                If NmontoIGTF > 0 Then
                    RespCmd = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(50)
                Else
                    RespCmd = SendCmdToLast("109", 50)
                    System.Threading.Thread.Sleep(50)
                End If

            Else
                'ingresar el monto a la condicon de pago

                RespCmd = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)
            End If
            ' A False payment reply marks the document as failed.
            If Not RespCmd Then PFNerror = True

            If VlFlag50 = 1 Then
                RespCmd = SendCmdToLast("199", 50)
            End If

            ' Only success closes the port.
            If PFNerror = False Then
                BIO_Closeport()
                Return True
            Else
                If BIO_GetReadStatus() = True Then
                    BIO_CancelTR()
                End If
                Return False
            End If

        Catch eX As Exception
            ' Exceptions cancel the transaction and leave PFNerror set.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try

    End Function


End Class
