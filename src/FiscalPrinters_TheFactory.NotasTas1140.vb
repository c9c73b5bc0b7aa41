' Drives a fiscal printer through a complete credit or debit note by sending text commands through
' Impr_thfka.SendCmd, and returns True only when the document went through without a recorded
' error. Both functions follow the same order: port check, customer and reference header, one or
' more commands per row of the DataGridView passed as Obji, the "3" command, an optional barcode,
' whole-document adjustments, footer lines and then payment. They share class-level state such as
' PFNerror, the Fis flags, DevTaxNameSTR and TotalWorkBs. Each early return calls BIO_CancelTR
' before returning False. The two functions differ in the item prefix, "C+" versus "D+", and in
' part of their parameter lists.
Partial Public Class FiscalPrinters_TheFactory

#Region "Variables"

#End Region

#Region "Toshiba Tasoft 1140"
    ''' <summary>
    ''' Prints a credit note from the rows of the grid and returns False on any early failure. From
    ''' each row it reads columns 0, 1, 2, 3, 5, 7, 10, 16, 18 and 19. nota1, nota2 and Serialprt1
    ''' go into the reference header. det_Pago, MontosPagados, MontosPagadosDet, Mipago1,
    ''' MontoApagar and NmontoIGTF are only passed on to the payment step.
    ''' </summary>
    Friend Function Tas1140_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double,
                                      ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
                                      ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String,
                                      ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String,
                                      ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String,
                                      ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String,
                                      PedNum As Integer, nota1 As String, nota2 As String,
                                      Optional Serialprt1 As String = "", Optional ByVal NmontoIGTF As Double = 0) As Boolean

        ' The implicit conversion runs before the Try block. If Obji is not a DataGridView, the
        ' exception therefore reaches the caller instead of the Catch below.
        Dim Wdg As DataGridView = Obji
        Dim i As Double
        ' Lengline caps the text of every item and comment line at 127 characters. The header and
        ' footer lines use the 40-character limit set in the Try block instead.
        Dim PMonto As Double, Tasa As Double, IndTasa As Char, RTX As String, Lengline As Integer = 127
        Dim Status As Boolean
        ' VTIVA is placed right after "G" in every item command, and it is the only difference
        ' from the debit-note version.
        Dim VTIVA As String = "C+"

        BIO_Iniciopts()
        ' When the first status read after BIO_Iniciopts reports a problem, the ports are forced
        ' open once after a 100 ms pause and the status is read again. PFNerror is cleared only
        ' when that second read succeeds.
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
        ' PFNerror is assigned only inside the branch above. Here it also reflects any value it
        ' already held when the method was called.
        If PFNerror Then
            BIO_CancelTR()

            Return False
        End If
        BIO_Checkflagf21()

        Threading.Thread.Sleep(20)
        Try
            Dim line As Integer = 40


            ' In VB a Nothing string compares equal to "", so a missing name or ID also becomes
            ' "No Aplica". The header commands therefore always carry text.
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"

            ' The name is cut to 40 characters and the ID to 30. A failure on either of these two
            ' commands cancels at once.
            Status = Impr_thfka.SendCmd("iS*" & Left(clinti, line))
            If Not Status Then
                BIO_CancelTR()

                Return False
            End If
            Status = Impr_thfka.SendCmd("iR*" & Left(cii, 30))
            If Not Status Then
                BIO_CancelTR()

                Return False
            End If
            If Serialprt1 = "" Then Serialprt1 = "No Aplica"

            ' Failures of the next three commands only set PFNerror. The cancel is deferred to the
            ' check after the address and phone lines.
            Status = Impr_thfka.SendCmd("iF*" & Left(nota1, 15))
            If Not Status Then
                PFNerror = True
            End If

            Status = Impr_thfka.SendCmd("iI*" & Left(Serialprt1, 32))
            If Not Status Then
                PFNerror = True
            End If

            ' Sends the first six and the last two characters of nota2. For example, "1234567890"
            ' becomes "12345690", while an eight-character value is sent whole.
            Status = Impr_thfka.SendCmd("iD*" & Left(nota2, 6) & Right(nota2, 2))
            If Not Status Then
                PFNerror = True
            End If
            Dim Nlin As Short

            ' Header lines are numbered "i01", "i02" and so on through Format(Nlin, "00"). The
            ' second address line holds characters 41 to 80 and is sent only when the address is
            ' longer than 40 characters.
            If diri <> Nothing Then
                Nlin = Nlin + 1
                Status = Impr_thfka.SendCmd("i" & Format(Nlin, "00") & Left(diri, line))
                If diri.Length > line Then
                    Nlin = Nlin + 1
                    Status = Impr_thfka.SendCmd("i" & Format(Nlin, "00") & Mid(diri, line + 1, line))
                End If
            End If
            ' The "Tlf: " prefix counts toward the 40-character limit, so only the first 35
            ' characters of the phone number are printed.
            If tili <> Nothing Then
                Nlin = Nlin + 1
                Status = Impr_thfka.SendCmd("i" & Format(Nlin, "00") & Left("Tlf: " & tili, line))
            End If

            ' This catches a failed nota1, serial or nota2 command before any item is sent. The
            ' results of the address and phone commands are not checked.
            If PFNerror Then
                BIO_CancelTR()

                Return False
            End If
            For C As Integer = 0 To Wdg.Rows.Count - 1
                ' The text in column 5 is compared with the four entries of DevTaxNameSTR to pick
                ' a one-character tax index. For example, a match with DevTaxNameSTR(2) gives "2",
                ' and a value that matches none falls back to "0".
                If Wdg.Item(5, C).Value = DevTaxNameSTR(0) Then
                    IndTasa = "0"
                ElseIf Wdg.Item(5, C).Value = DevTaxNameSTR(1) Then
                    IndTasa = "1"
                ElseIf Wdg.Item(5, C).Value = DevTaxNameSTR(2) Then
                    IndTasa = "2"
                ElseIf Wdg.Item(5, C).Value = DevTaxNameSTR(3) Then
                    IndTasa = "3"
                Else
                    IndTasa = "0"
                End If

                PMonto = 0
                ' An empty or non-numeric column 16 leaves PMonto at 0, so no per-item "GP-*"
                ' command is sent for that row.
                If IsNumeric(Wdg.Item(16, C).Value) Then
                    PMonto = Wdg.Item(16, C).Value
                End If

                Tasa = CDbl(Wdg.Item(3, C).Value)

                ' i is kept only to be reported in TotalWorkBs if the item command fails. For
                ' example, 12.5 in column 3 times 2 in column 0 gives 25.
                i = (Tasa * CDbl(Wdg.Item(0, C).Value))
                RTX = Wdg.Item(2, C).Value
                ' With Fis1 set, the description becomes "|code|text", built from columns 1 and 2.
                If Fis1 Then
                    RTX = "|" & Wdg.Item(1, C).Value.ToString & "|" & Wdg.Item(2, C).Value
                End If
                RTX = RTX

                ' A row with zero or negative column 0 is printed as a plain "@" text line instead
                ' of a sold item.
                If CDbl(Wdg.Item(0, C).Value) <= 0 Then
                    Status = Impr_thfka.SendCmd("@" & Left(RTX, Lengline))
                Else

                    Dim var5 As String = Format(Tasa, "0.00")
                    Dim var6 As String = Format(CDbl(Wdg.Item(0, C).Value), "0.000")
                    ' For example, Tasa 12.5, column 0 equal to 2 and tax index "1" give
                    ' "GC+112.50||2.000||" followed by the first 127 characters of ReemP(RTX).
                    ' ReemP is applied only here, not to the "@" text lines.
                    Dim Clau As String = "G" & VTIVA & IndTasa & var5 & "||" & var6 & "||" & Left(ReemP(RTX), Lengline)
                    Dim cont As Integer = 0
                    Status = Impr_thfka.SendCmd(Clau)

                    ' When the send succeeded, the loop ends after one 60 ms pause. When it
                    ' failed, it pauses 15 times, about 900 ms in total, and then the failure
                    ' branch below runs.
                    Do
                        System.Threading.Thread.Sleep(60)
                        cont = cont + 1
                    Loop Until Status Or cont = 15

                    If cont = 15 And Status = False Then
                        TotalWorkBs = i
                        BIO_GetReadStatus()
                        BIO_CancelTR()

                        Return False
                    End If
                End If
                ' PMonto is sent right after its item, formatted with two decimals; for example,
                ' 10 gives "GP-*10.00". A failure cancels the whole note.
                If PMonto > 0 Then
                    Dim var3 As String = Format(PMonto, "0.00")
                    Status = Impr_thfka.SendCmd("GP-*" & var3)
                    Threading.Thread.Sleep(50)
                    If Status = False Then
                        BIO_CancelTR()

                        Return False
                    End If
                End If
                ' With Fis3 set, a description longer than 127 characters continues on one extra
                ' text line. For a 200-character RTX, that line holds characters 128 to 200, and
                ' anything past character 254 is not printed.
                If Fis3 And RTX.Length > Lengline Then
                    Status = Impr_thfka.SendCmd("@" & Mid(RTX, Lengline + 1, Lengline))
                End If
                ' The "Lote # a-b" line is printed only when columns 18 and 19 are both non-empty.
                If CStr(Wdg.Item(18, C).Value) <> "" And CStr(Wdg.Item(19, C).Value) <> "" Then
                    Dim RT2 As String = "Lote # " & Wdg.Item(18, C).Value & "-" & Wdg.Item(19, C).Value
                    Status = Impr_thfka.SendCmd("@" & Left(RT2, Lengline))
                End If
                If Fis2 And Wdg.Item(7, C).Value <> Nothing Then
                    Status = Impr_thfka.SendCmd("@ Garantia: " & Left(Wdg.Item(7, C).Value, Lengline))
                End If

                ' Serials in column 10 are separated by "#", and the loop stops one element before
                ' the last. "A#B#" prints A and B, while "A#B" prints only A.
                If Trim(Wdg.Item(10, C).Value) <> Nothing And Not PREPARAsERIAL Then
                    Dim TmpSerial As String = Wdg.Item(10, C).Value
                    Dim serialList() As String = Split(TmpSerial, "#")
                    Dim indS As Integer
                    For indS = LBound(serialList) To UBound(serialList) - 1
                        Status = Impr_thfka.SendCmd("@" & Left("S/N: " & serialList(indS), Lengline))
                        Threading.Thread.Sleep(20)
                    Next
                End If
            Next
            ' "3" is sent once, after every row has been processed. It has to come before the
            ' barcode, the document-wide adjustments, the footer and the payment, and a failure
            ' here cancels the note.
            Status = Impr_thfka.SendCmd("3")
            Threading.Thread.Sleep(50)
            If Status = False Then
                BIO_CancelTR()

                Return False
            End If
            'impresion de codigo de barra
            If Fis5 = True Then
                ' The barcode is printed only when both Fis5 and SIcodigobarra are set. An empty
                ' string from BIO_CodigoBarra is skipped, and the send result is not checked.
                If SIcodigobarra = True Then
                    Dim auxBb As String = BIO_CodigoBarra(PedNum, "y")
                    If auxBb <> "" Then Status = Impr_thfka.SendCmd(auxBb)
                End If
            End If

            ' prdes is sent as "GP-*" and prRec as "GP+*", each with two decimals, and they apply
            ' to the whole document after "3". Either failure cancels the note.
            If prdes > 0 Then
                Dim cant9 As String = Format(prdes, "0.00")
                Status = Impr_thfka.SendCmd("GP-*" & cant9)
                Threading.Thread.Sleep(50)
                If Status = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            If prRec > 0 Then
                Dim cant10 As String = Format(prRec, "0.00")
                Status = Impr_thfka.SendCmd("GP+*" & cant10)
                Threading.Thread.Sleep(50)
                If Status = False Then
                    BIO_CancelTR()

                    Return False
                End If
            End If

            ' NlinMsg starts at zero, separate from Nlin, so footer lines are numbered again from
            ' "i01".
            Dim NlinMsg As Short

            ' A Nothing mensajeNuevo throws here and ends up in the Catch block. Messages of two
            ' characters or fewer are skipped.
            If mensajeNuevo.Length() > 2 Then
                NlinMsg = NlinMsg + 1
                Status = Impr_thfka.SendCmd("i" & Format(NlinMsg, "00") & Left(mensajeNuevo, line))
            End If
            If Fis8 = True Then
                NlinMsg = NlinMsg + 1
                ' The exchange-rate line becomes "i02" when a message line was printed and "i01"
                ' otherwise.
                Status = Impr_thfka.SendCmd("i" & Format(NlinMsg, "00") & Left(ColetillaTasaCambioFiscal(MontoApagar, 0), line))
            End If
            ' A Cond_pago document with no IGTF amount sends only "109". Every other case goes
            ' through BIO_MediosdePagos, which receives the payment arrays and the IGTF amount.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    Status = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    Threading.Thread.Sleep(50)
                Else
                    Status = Impr_thfka.SendCmd("109")
                    Threading.Thread.Sleep(50)
                End If

            Else
                Status = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                Threading.Thread.Sleep(50)
            End If
            ' Only the payment result is recorded here. The results of the footer lines and the
            ' barcode do not affect the outcome.
            If Not Status Then PFNerror = True
            ' The result of "199" overwrites Status but is never read, so it does not change what
            ' the method returns.
            If VlFlag50 = 1 Then
                Status = Impr_thfka.SendCmd("199")
            End If


            ' On error, the cancel is sent only when a fresh status read reports a problem. Either
            ' way the method returns False.
            If Not PFNerror Then
                Return True
            Else
                If BIO_GetReadStatus() Then BIO_CancelTR()

                Return False
            End If



        Catch ex As Exception
            ' Any exception shows the message box, cancels the document and sets PFNerror, so
            ' callers that read the flag see the failure.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()

            PFNerror = True
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints a debit note by the same sequence as Tas1140_LegNotaCr. It differs only in the "D+"
    ''' item prefix and in taking Transporte and CajasBul where the credit note takes the letter and
    ''' patient fields.
    ''' </summary>
    Friend Function Tas1140_LegNotaDebito(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double,
                                      ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
                                      ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String,
                                      ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String,
                                      ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String,
                                      PedNum As Integer, nota1 As String, nota2 As String,
                                      Optional Serialprt1 As String = "", Optional ByVal NmontoIGTF As Double = 0) As Boolean

        Dim Wdg As DataGridView = Obji
        Dim i As Double
        Dim PMonto As Double, Tasa As Double, IndTasa As Char, RTX As String, Lengline As Integer = 127
        Dim Status As Boolean
        ' "D+" follows "G" in every item command; for example, price 5, column 0 equal to 1 and
        ' index "0" give "GD+05.00||1.000||" followed by the text.
        Dim VTIVA As String = "D+"

        BIO_Iniciopts()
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
        If PFNerror Then
            BIO_CancelTR()

            Return False
        End If
        ' As in the credit note, the flag check runs only after the port check has passed and
        ' before the first header command.
        BIO_Checkflagf21()

        Threading.Thread.Sleep(20)
        Try
            Dim line As Integer = 40


            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"

            Status = Impr_thfka.SendCmd("iS*" & Left(clinti, line))
            If Not Status Then
                BIO_CancelTR()

                Return False
            End If
            Status = Impr_thfka.SendCmd("iR*" & Left(cii, 30))
            If Not Status Then
                BIO_CancelTR()

                Return False
            End If
            If Serialprt1 = "" Then Serialprt1 = "No Aplica"

            Status = Impr_thfka.SendCmd("iF*" & Left(nota1, 15))
            If Not Status Then
                PFNerror = True
            End If

            Status = Impr_thfka.SendCmd("iI*" & Left(Serialprt1, 32))
            If Not Status Then
                PFNerror = True
            End If

            Status = Impr_thfka.SendCmd("iD*" & Left(nota2, 6) & Right(nota2, 2))
            If Not Status Then
                PFNerror = True
            End If
            Dim Nlin As Short

            If diri <> Nothing Then
                Nlin = Nlin + 1
                Status = Impr_thfka.SendCmd("i" & Format(Nlin, "00") & Left(diri, line))
                If diri.Length > line Then
                    Nlin = Nlin + 1
                    Status = Impr_thfka.SendCmd("i" & Format(Nlin, "00") & Mid(diri, line + 1, line))
                End If
            End If
            If tili <> Nothing Then
                Nlin = Nlin + 1
                Status = Impr_thfka.SendCmd("i" & Format(Nlin, "00") & Left("Tlf: " & tili, line))
            End If

            If PFNerror Then
                BIO_CancelTR()

                Return False
            End If
            ' Each grid row goes through the same steps as in the credit note: tax index, item or
            ' text line, per-item "GP-*", overflow text, lot, guarantee and serial lines.
            For C As Integer = 0 To Wdg.Rows.Count - 1
                If Wdg.Item(5, C).Value = DevTaxNameSTR(0) Then
                    IndTasa = "0"
                ElseIf Wdg.Item(5, C).Value = DevTaxNameSTR(1) Then
                    IndTasa = "1"
                ElseIf Wdg.Item(5, C).Value = DevTaxNameSTR(2) Then
                    IndTasa = "2"
                ElseIf Wdg.Item(5, C).Value = DevTaxNameSTR(3) Then
                    IndTasa = "3"
                Else
                    IndTasa = "0"
                End If

                PMonto = 0
                If IsNumeric(Wdg.Item(16, C).Value) Then
                    PMonto = Wdg.Item(16, C).Value
                End If

                Tasa = CDbl(Wdg.Item(3, C).Value)

                i = (Tasa * CDbl(Wdg.Item(0, C).Value))
                RTX = Wdg.Item(2, C).Value
                If Fis1 Then
                    RTX = "|" & Wdg.Item(1, C).Value.ToString & "|" & Wdg.Item(2, C).Value
                End If
                RTX = RTX

                If CDbl(Wdg.Item(0, C).Value) <= 0 Then
                    Status = Impr_thfka.SendCmd("@" & Left(RTX, Lengline))
                Else

                    Dim var5 As String = Format(Tasa, "0.00")
                    Dim var6 As String = Format(CDbl(Wdg.Item(0, C).Value), "0.000")
                    Dim Clau As String = "G" & VTIVA & IndTasa & var5 & "||" & var6 & "||" & Left(ReemP(RTX), Lengline)
                    Dim cont As Integer = 0
                    Status = Impr_thfka.SendCmd(Clau)

                    ' A failed item send waits about 900 ms in total before the note is cancelled
                    ' and TotalWorkBs receives price times quantity.
                    Do
                        System.Threading.Thread.Sleep(60)
                        cont = cont + 1
                    Loop Until Status Or cont = 15

                    If cont = 15 And Status = False Then
                        TotalWorkBs = i
                        BIO_GetReadStatus()
                        BIO_CancelTR()

                        Return False
                    End If
                End If
                If PMonto > 0 Then
                    Dim var3 As String = Format(PMonto, "0.00")
                    Status = Impr_thfka.SendCmd("GP-*" & var3)
                    Threading.Thread.Sleep(50)
                    If Status = False Then
                        BIO_CancelTR()

                        Return False
                    End If
                End If
                If Fis3 And RTX.Length > Lengline Then
                    Status = Impr_thfka.SendCmd("@" & Mid(RTX, Lengline + 1, Lengline))
                End If
                If CStr(Wdg.Item(18, C).Value) <> "" And CStr(Wdg.Item(19, C).Value) <> "" Then
                    Dim RT2 As String = "Lote # " & Wdg.Item(18, C).Value & "-" & Wdg.Item(19, C).Value
                    Status = Impr_thfka.SendCmd("@" & Left(RT2, Lengline))
                End If
                If Fis2 And Wdg.Item(7, C).Value <> Nothing Then
                    Status = Impr_thfka.SendCmd("@ Garantia: " & Left(Wdg.Item(7, C).Value, Lengline))
                End If

                If Trim(Wdg.Item(10, C).Value) <> Nothing And Not PREPARAsERIAL Then
                    Dim TmpSerial As String = Wdg.Item(10, C).Value
                    Dim serialList() As String = Split(TmpSerial, "#")
                    Dim indS As Integer
                    For indS = LBound(serialList) To UBound(serialList) - 1
                        Status = Impr_thfka.SendCmd("@" & Left("S/N: " & serialList(indS), Lengline))
                        Threading.Thread.Sleep(20)
                    Next
                End If
            Next
            ' "3" closes the item section, and a failure cancels before any barcode or adjustment
            ' is sent.
            Status = Impr_thfka.SendCmd("3")
            Threading.Thread.Sleep(50)
            If Status = False Then
                BIO_CancelTR()

                Return False
            End If

            'impresion de codigo de barra
            If Fis5 = True Then

                If SIcodigobarra = True Then
                    Dim auxBb As String = BIO_CodigoBarra(PedNum, "y")
                    If auxBb <> "" Then Status = Impr_thfka.SendCmd(auxBb)
                End If

            End If
            If prdes > 0 Then
                Dim cant9 As String = Format(prdes, "0.00")
                Status = Impr_thfka.SendCmd("GP-*" & cant9)
                Threading.Thread.Sleep(50)
                If Status = False Then
                    BIO_CancelTR()

                    Return False
                End If
            End If
            If prRec > 0 Then
                Dim cant10 As String = Format(prRec, "0.00")
                Status = Impr_thfka.SendCmd("GP+*" & cant10)
                Threading.Thread.Sleep(50)
                If Status = False Then
                    BIO_CancelTR()

                    Return False
                End If
            End If

            Dim NlinMsg As Short

            If mensajeNuevo.Length() > 2 Then
                NlinMsg = NlinMsg + 1
                Status = Impr_thfka.SendCmd("i" & Format(NlinMsg, "00") & Left(mensajeNuevo, line))
            End If
            If Fis8 = True Then
                NlinMsg = NlinMsg + 1
                Status = Impr_thfka.SendCmd("i" & Format(NlinMsg, "00") & Left(ColetillaTasaCambioFiscal(MontoApagar, 0), line))
            End If
            ' Payment is chosen exactly as in the credit note, and its result alone decides
            ' whether PFNerror is set at this point.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    Status = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    Threading.Thread.Sleep(50)
                Else
                    Status = Impr_thfka.SendCmd("109")
                    Threading.Thread.Sleep(50)
                End If
            Else
                Status = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                Threading.Thread.Sleep(50)
            End If
            If Not Status Then PFNerror = True
            If VlFlag50 = 1 Then
                Status = Impr_thfka.SendCmd("199")
            End If

            ' True means none of the deferred checks or the payment set PFNerror during this call.
            If Not PFNerror Then
                Return True
            Else
                If BIO_GetReadStatus() Then BIO_CancelTR()

                Return False
            End If



        Catch ex As Exception
            ' The message text and the cleanup are the same as in the credit note, so callers
            ' cannot tell from the dialog which document type failed.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()

            PFNerror = True
            Return False
        End Try
    End Function

#End Region

End Class
