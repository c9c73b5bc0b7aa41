' Prints a credit note on a fiscal printer by sending a fixed order of text commands through
' SendCmdToLast. The port is opened and checked first, then customer and reference lines are sent,
' then one item command per grid row with its optional extra lines, then a close-of-items command,
' a global discount or surcharge, numbered footer lines and finally the payment. The shared
' PFNerror flag carries failure between the port helpers and this method, and each early abort
' calls BIO_CancelTR before returning False. Flags such as Fis1, Fis2, Fis3, Fis5, Fis7 and
' PREPARAsERIAL choose which extra lines are printed.
Imports System.Threading
Partial Public Class FiscalPrintres_Lannerel

Friend Function Tas_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String) As Boolean

        ' LMC caps item and comment text at 118 characters and L caps header and footer lines at
        ' 38; Contt numbers the header lines and Contc the footer lines, starting from 1.
        Dim g As Double, txi As Double, impns As Char, miStatus As Boolean, IntCounter As Integer, IntCounterPrompt As Byte, iva100 As Double, LMC As Integer = 118, ITface As String = "C+", Contt As Short, Contc As Short


        ' The cast is outside the Try, so an object that is not a DataGridView throws to the
        ' caller instead of reaching the Catch below.
        Dim nccr As DataGridView = CType(Obji, DataGridView)

        Call BIO_Iniciopts()
        ' PFNerror is set only when a status read returns True, so when the first read is False
        ' the flag keeps whatever value it already had.
        If BIO_GetReadStatus() Then
            PFNerror = True
            Threading.Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If

        Call BIO_Checkflagf21()
        Threading.Thread.Sleep(10)

        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If

        Try

            Dim L As Integer = 38

            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"

            ' A failure on the ID or the first part of the name aborts at once, while the sends
            ' that follow only set PFNerror and are checked together before the items.
            miStatus = SendCmdToLast("iR*" & Left(cii, 30), 50)
            If Not miStatus Then BIO_CancelTR() : Return False
            miStatus = SendCmdToLast("iS*" & Left(clinti, L - 13), 50)
            If Not miStatus Then BIO_CancelTR() : Return False

            If clinti.Length > (L - 13) Then
                miStatus = SendCmdToLast("i" & "00" & Mid(UCase(clinti), L - 13 + 1, L), 50)
            End If
            If serialprt1 = "" Then serialprt1 = "N/A"

            miStatus = SendCmdToLast("iF*" & Left(nota1, 15), 50)
            If Not miStatus Then PFNerror = True
            ' Only the first six and last two characters of nota2 are sent.
            miStatus = SendCmdToLast("iD*" & Left(nota2, 6) & Right(nota2, 2), 50)
            If Not miStatus Then PFNerror = True
            miStatus = SendCmdToLast("iI*" & Left(serialprt1, 32), 50)
            If Not miStatus Then PFNerror = True

            If diri <> Nothing Then
                Contt += 1
                ' Header lines are numbered in order, so without an address the phone and operator
                ' line becomes 01 instead of 02.
                miStatus = SendCmdToLast("i" & Format(Contt, "00") & Left(diri, L), 50)
            End If

            Dim pie As String = ""
            If tili <> Nothing Then pie &= "Tlf: " & tili & " "
            If OperadorDiariodeTurno <> "" Then pie &= "Operador: " & OperadorDiariodeTurno

            If pie <> "" Then
                Contt += 1
                miStatus = SendCmdToLast("i" & Format(Contt, "00") & Left(pie, L), 50)
            End If

            Thread.Sleep(50)
            If PFNerror Then BIO_CancelTR() : Return False

            Dim I As Integer

            For I = 0 To nccr.Rows.Count - 1

                ' The tax name in column 5 picks the rate code: entries 0 to 3 of DevTaxNameSTR
                ' give "0" to "3", entry 5 gives "4", and any other text falls back to "0".
                If nccr(5, I).Value = DevTaxNameSTR(0) Then
                    impns = "0"
                ElseIf nccr(5, I).Value = DevTaxNameSTR(1) Then
                    impns = "1"
                ElseIf nccr(5, I).Value = DevTaxNameSTR(2) Then
                    impns = "2"
                ElseIf nccr(5, I).Value = DevTaxNameSTR(3) Then
                    impns = "3"
                ElseIf nccr(5, I).Value = DevTaxNameSTR(5) Then
                    impns = "4"
                Else
                    impns = "0"
                End If

                ' iva100 is declared outside the loop and is reset for each row, so a row with a
                ' non-numeric column 16 gets no percentage.
                iva100 = 0
                If IsNumeric(nccr(16, I).Value) = True Then

                    iva100 = CDbl(nccr(16, I).Value)

                End If

                txi = nccr(3, I).Value
                g = txi * CDbl(nccr(0, I).Value)

                Dim ct2 As String = nccr(2, I).Value

                If Fis1 Then ct2 = "|" & nccr(1, I).Value.ToString & "|" & nccr(2, I).Value


                Dim Enc As String = ""
                ' A row whose quantity (column 0) is zero or negative is printed only as a comment
                ' line, not as a sold item.
                If CDbl(nccr(0, I).Value) <= 0 Then
                    Enc = "@" & Left(ReemP(ct2), LMC)
                Else

                    Dim q4 As String = Format(txi, "0.00"), q6 As String = Format(CDbl(nccr(0, I).Value), "0.000")
                    ' Price from column 3 goes with two decimals and quantity with three, so price
                    ' 12.5, quantity 2, tax "1" and text "Tornillo" give
                    ' "GC+112.50||2.000||Tornillo".
                    Enc = "G" & ITface & impns & q4 & "||" & q6 & "||" & Left(ReemP(ct2), LMC)

                End If
                IntCounter = 0
                IntCounterPrompt = 0

                ' An item is sent at most twice: a failed send waits 40 × 40 ms, and because
                ' IntCounter is not reset before the retry, a second failure ends the wait at once
                ' and cancels.
                Do While Enc <> ""
                    IntCounterPrompt += 1
                    miStatus = SendCmdToLast(Enc, 50)
                    Do
                        Thread.Sleep(40)
                        IntCounter += 1
                    Loop Until miStatus Or (IntCounter >= 40)

                    If (IntCounter >= 40) And (Not miStatus) Then
                        BIO_GetReadStatus()
                        If IntCounterPrompt = 1 Then
                            Continue Do
                        Else
                            BIO_CancelTR()
                            Return False
                        End If
                    End If
                    Exit Do
                Loop


                ' A row percentage from column 16 is sent right after its own item, and a failure
                ' aborts the note.
                If iva100 > 0 Then
                    Dim ivs As String = Format(iva100, "0.00")
                    miStatus = SendCmdToLast("GP-*" & ivs, 50)
                    Thread.Sleep(50)
                    If Not miStatus Then BIO_CancelTR() : Return False
                End If

                ' With Fis3, text longer than 118 characters continues on one comment line with
                ' characters 119 to 236.
                If Fis3 = True And ct2.Length > LMC Then
                    miStatus = SendCmdToLast("@" & Mid(ct2, LMC + 1, LMC), 50)
                End If

                If Fis7 = True And CStr(nccr(18, I).Value) <> "" And CStr(nccr(19, I).Value) <> "" Then
                    Dim vvcc As String = "Lote # " & nccr(18, I).Value & "-" & nccr(19, I).Value
                    miStatus = SendCmdToLast("@" & Left(vvcc, LMC), 50)
                End If

                If Fis2 And nccr(7, I).Value <> Nothing Then
                    miStatus = SendCmdToLast("@ Garantia: " & Left(nccr(7, I).Value, LMC), 50)
                End If

                If Trim(nccr(10, I).Value) <> Nothing And PREPARAsERIAL = False Then

                    ' The loop stops before the last piece, so each serial must be followed by
                    ' "#": "A1#B2#" prints two lines, while "A1#B2" prints only A1.
                    Dim ait() As String = Split(nccr(10, I).Value, "#")
                    For IntCounter = LBound(ait) To UBound(ait) - 1
                        miStatus = SendCmdToLast("@" & Left("S/N: " & ait(IntCounter), LMC), 50)
                        Thread.Sleep(20)
                    Next

                End If


            Next

            ' "3" is sent once after every row, so discounts, surcharges and footer lines all come
            ' after the items.
            miStatus = SendCmdToLast("3", 50)
            Thread.Sleep(50)
            If Not miStatus Then BIO_CancelTR() : Return False

            If Fis5 Then
                If SIcodigobarra Then

                    Dim cb = BIO_CodigoBarra(PedNum, "y")

                    If cb <> "" Then miStatus = SendCmdToLast(cb, 50)

                End If
            End If

            ' prdes and prRec are percentages on the whole note, sent as two-decimal values with
            ' "GP-*" and "GP+*".
            If prdes > 0 Then
                Dim ivs As String = Format(prdes, "0.00")
                miStatus = SendCmdToLast("GP-*" & ivs, 50)
                Thread.Sleep(50)
                If Not miStatus Then BIO_CancelTR() : Return False
            End If

            If prRec > 0 Then
                Dim ivs As String = Format(prRec, "0.00")
                miStatus = SendCmdToLast("GP+*" & ivs, 50)
                Thread.Sleep(50)
                If Not miStatus Then BIO_CancelTR() : Return False
            End If

            Dim tcp As String = "CONTADO"
            ' On credit the payment text includes the due date and is cut to 38 characters.
            If Cond_pago = True Then tcp = Left("CREDITO, Vence: " & FechaVence, L)
            Dim HDR As String = ""
            HDR = "Pedido: " & PedNum & " " & tcp & " "


            Contc += 1
            ' An order and a credit text that pass 38 characters together print on two lines, so the
            ' due date is not cut.
            If RTrim(HDR).Length > L Then miStatus = SendCmdToLast("i" & Format(Contc, "00") & "Pedido: " & PedNum, 50) : Contc += 1 : HDR = tcp
            miStatus = SendCmdToLast("i" & Format(Contc, "00") & Left(HDR, L), 50)

            ' Seller, packages, transport and message lines are printed only when they carry text,
            ' and each one printed takes the next footer number.
            If vendedor.Length > 2 Then
                Contc += 1
                miStatus = SendCmdToLast("i" & Format(Contc, "00") & Left("Vendedor: " & vendedor, L), 50)
            End If

            HDR = ""
            If CajasBul <> Nothing Then HDR = Left("Bultos: " & CajasBul, 15) & " "
            ' Bultos takes at most 15 characters plus a space and the transport text at most 22 (L
            ' - 16), so both fit one 38-character line.
            If Transporte <> "" Then HDR &= Left("Transp: " & Transporte, L - 16)

            If HDR.Length > 1 Then
                Contc += 1
                miStatus = SendCmdToLast("i" & Format(Contc, "00") & Left(HDR, L), 50)
            End If

            If mensajeNuevo.Length > 2 Then
                Contc += 1
                miStatus = SendCmdToLast("i" & Format(Contc, "00") & Left((mensajeNuevo).ToUpper, L), 50)
            End If

            ' On credit only "109" is sent; otherwise BIO_MediosdePagos sends the payment amounts
            ' and a False result cancels the note.
            If Cond_pago Then
                miStatus = SendCmdToLast("109", 50)
                Thread.Sleep(50)
                If Not miStatus Then BIO_CancelTR() : Return False
            Else
                If BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0) = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If


            ' The port is closed only on success; on failure the note is cancelled only if the
            ' status read returns True.
            If PFNerror = False Then
                BIO_Closeport()
                Return True
            Else

                If BIO_GetReadStatus() Then
                    BIO_CancelTR()
                End If

                Return False
            End If

        Catch ex As Exception
            ' Any exception inside the Try cancels the note and leaves PFNerror set for later
            ' calls.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try

    End Function

End Class
